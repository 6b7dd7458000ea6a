''' <summary>
''' Tests deleting dives, saving master lists, checking whether a master value is still in use,
''' keeping options across a restart, and restoring backups. Each test runs on the fresh database
''' copy that DatabaseTest prepares and calls the Control and Model functions as the forms would.
''' MakeBackup ends the system, copies the database file into the work folder and restarts, so a
''' test can go on saving after taking a backup. Each restore test then checks the main list, which
''' must match the backup or, when the restore is refused, the current data.
''' </summary>
Public Class MaintenanceTests
    Inherits DatabaseTest

    <Fact>
    Public Sub DeleteRemovesDivesWithTheirPhotosAndEquipment()
        Dim ids As New List(Of Integer)
        For Each location As String In {"A", "B", "C"}
            Dim dive As TypeC_FormEntryOk_in = NewDive(location, #5/1/2026#, "09:00", "09:40")
            dive.SelectEquipmentKey.Add("1")
            dive.DivePhotoPath.Add("/photos/" & location & ".jpg")
            dive.DivePhotoFlag = True
            ids.Add(Save(dive))
        Next

        ' Deleting the first and third dives returns the remaining list. Their photo and equipment
        ' rows go with them, while the middle dive keeps its own.
        Dim result As TypeC_FormMainDivelogDelete = ControlFormMainDivelogDelete(New ArrayList From {ids(0), ids(2)})

        Assert.Equal(msysNOERROR, result.status)
        Assert.Equal({"B"}, Texts(result.Location))
        Assert.Equal({CStr(ids(1))}, Texts(result.LogId))
        Assert.Equal(msysNODATA, ModelSelectDivePhotoList(ids(0)).status)
        Assert.Equal(msysNODATA, ModelSelectEquiomentSelectList(ids(2)).status)
        Assert.Equal(msysNOERROR, ModelSelectDivePhotoList(ids(1)).status)
    End Sub

    <Fact>
    Public Sub MasterSaveStoresInsertsUpdatesDeletesAndOrder()
        Dim master As New TypeC_FormMasterOk
        master.Master = "WEATHER"
        master.MasterValue = New ArrayList From {"曇り", "快晴", "雪"}
        ' ID 0 with INSERT marks a new row. The existing rows come back in the order given, and
        ' the new row gets id 4, the next after 3, which the same save deletes.
        master.MasterID = New ArrayList From {2, 1, 0}
        master.MasterFlag = New ArrayList From {"UPDATE", "UPDATE", "INSERT"}
        master.MasterDeleteID = New ArrayList From {3}

        Assert.True(ControlFormMasterOk(master))

        Dim stored As TypeC_FormMasterLoad = ControlFormMasterLoad("WEATHER")
        Assert.Equal({"曇り", "快晴", "雪"}, Texts(stored.item1))
        Assert.Equal({"2", "1", "4"}, Texts(stored.id))

        ' Deletes above an unflagged row move it up: the stored order is still the one shown.
        master.MasterValue = New ArrayList From {"雪", "霧", "靄"}
        master.MasterID = New ArrayList From {4, 0, 0}
        master.MasterFlag = New ArrayList From {"", "INSERT", "INSERT"}
        master.MasterDeleteID = New ArrayList From {2, 1}
        Assert.True(ControlFormMasterOk(master))
        Assert.Equal({"雪", "霧", "靄"}, Texts(ControlFormMasterLoad("WEATHER").item1))
        ' An unknown master key gives NODATA.
        Assert.Equal(msysNODATA, ControlFormMasterLoad("NOSUCHKEY").status)
    End Sub

    <Fact>
    Public Sub DeleteCheckReportsAValueThatADiveStillUses()
        Dim dive As TypeC_FormEntryOk_in = NewDive("Osezaki", #5/1/2026#, "09:00", "09:40")
        dive.Weather = 2
        dive.SelectEquipmentKey.Add("1")
        Dim id As Integer = Save(dive)

        ' The dive uses weather 2, so the check returns NODATA with that dive's location. Passing
        ' the dive's own id as the third argument excludes it, and the check then passes.
        ' Equipment 1 is selected by the dive; equipment 2 is not.
        Dim used As TypeC_FormMasterDeleteCheck = ControlFormMasterDeleteCheck("WEATHER", 2, 0)
        Assert.Equal(msysNODATA, used.status)
        Assert.Equal("Osezaki", used.location)
        Assert.Equal(msysNOERROR, ControlFormMasterDeleteCheck("WEATHER", 1, 0).status)
        Assert.Equal(msysNOERROR, ControlFormMasterDeleteCheck("WEATHER", 2, id).status)
        Assert.Equal(msysNODATA, ControlFormMasterDeleteCheck("EQUIPMENT", 1, 0).status)
        Assert.Equal(msysNOERROR, ControlFormMasterDeleteCheck("EQUIPMENT", 2, 0).status)
    End Sub

    <Fact>
    Public Sub OptionsComeBackAfterARestart()
        Dim options As New TypeC_FormOptionOk_in
        options.UnitPressure = "bar"
        options.UnitTemperature = "°F"
        options.UnitWeight = "lb"
        options.HtmlFont = "IPAGothic"
        options.HtmlH1Color = "#112233"
        options.HtmlTHBKColor = "#445566"

        Assert.Equal(msysNOERROR, ControlFormOptionOk(options).status)
        ' End, restart, then end again and load fresh, so the values read come from the stored
        ' settings.
        ControlSystemEnd()
        ControlSystemReStart()
        ControlSystemEnd()

        Dim again As TypeC_FormMainLoad = ControlFormMainLoad()
        Assert.Equal({"bar", "°F", "lb", "IPAGothic", "#112233", "#445566"},
                     {again.UnitPressure, again.UnitTemperature, again.UnitWeight, again.HtmlFont, again.HtmlH1Color, again.HtmlTHBKColor})
    End Sub

    <Fact>
    Public Sub RestoreBringsBackTheDivesOfABackup()
        ' The culture is kept so the Finally block can restore it even when a save or the restore
        ' throws.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim id As Integer
        Dim dive As TypeC_FormEntryOk_in = NewDive("Ken's reef", #5/1/2026#, "09:00", "09:40")
        dive.Comment = "Dive #3 'great'"
        dive.SafetyFlag = True
        dive.MaxDepth = 18.5D
        dive.DivePhotoPath.Add("/photos/a.jpg")
        dive.DivePhotoFlag = True
        ' Saved and restored under a culture that writes 01.05.2026 and 18,5.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            id = Save(dive)
            ' The backup holds only the first dive, so the dive saved after it should be gone once
            ' the restore succeeds.
            Dim backup As String = MakeBackup()
            Save(NewDive("After the backup", #5/2/2026#, "09:00", "09:40"))

            Assert.True(ControlRestore(backup))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try

        Assert.Equal({"Ken's reef"}, Texts(ControlMainListRefresh().Location))
        Dim stored As TypeC_FormEntryLoad = ControlFormEntryLoad("UPDATE", id, 0)
        ' The save and the restore ran under de-DE, yet the comment, the flag, 18.5 and the start
        ' time must read back as written.
        Assert.Equal({"Dive #3 'great'", "True", "18.5", "09:00"},
                     {stored.Comment, CStr(stored.SafetyFlag), gstrFncFormatNumeric(stored.MaxDepth), gstrFncFormatTime(stored.StartTime)})
        Assert.Equal(#5/1/2026#, stored.DiveDate.Date)
        Assert.Equal({"/photos/a.jpg"}, Texts(stored.DivePhotoList))
    End Sub

    <Fact>
    Public Sub RestoreRefusesOtherVersionsMissingFilesAndNonDatabases()
        Save(NewDive("Kept", #5/1/2026#, "09:00", "09:40"))
        Dim otherVersion As String = MakeBackup()
        ' The backup is opened directly, and its DLOGVER row is set to 101, so this file counts as
        ' another version and the restore must refuse it.
        Dim connection As New System.Data.OleDb.OleDbConnection
        connection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & otherVersion
        connection.Open()
        Dim command As System.Data.OleDb.OleDbCommand = connection.CreateCommand()
        command.CommandText = "update MSTGENERAL set ITEM1 = '101' where MASTERKEY = 'DLOGVER'"
        command.ExecuteNonQuery()
        connection.Close()
        ' This dive is saved after the backup. It must survive, which shows that none of the
        ' refused restores touched the data.
        Save(NewDive("Added", #5/2/2026#, "09:00", "09:40"))
        Dim text As String = Path.Combine(WorkFolder, "notes.bak")
        File.WriteAllText(text, "not a database")

        Assert.False(ControlRestore(otherVersion))
        Assert.False(ControlRestore(Path.Combine(WorkFolder, "missing.bak")))
        Assert.False(ControlRestore(text))

        Assert.Equal({"Kept", "Added"}, Texts(ControlMainListRefresh().Location))
    End Sub

    ''' <summary>A copy of the database file, as File > バックアップ makes it.</summary>
    Private Function MakeBackup() As String
        Dim backup As String = Path.Combine(WorkFolder, "divelog.bak")
        ' The system is ended before the copy and restarted after it, so the test goes on with an
        ' open database.
        ControlSystemEnd()
        File.Copy(gstrFncDataBasePath(), backup, True)
        ControlSystemReStart()
        Return backup
    End Function

End Class
