Imports System.Windows.Forms

Public Class EntryTests
    Inherits DatabaseTest

    <Fact>
    Public Sub NewDiveIsStoredUnderTheNextIdWithItsEquipmentAndPhotos()
        ' This first save sets the baseline id. Its 09:00 to 09:40 also gives the 40 minutes that
        ' the blank form reports below as total dive time.
        Dim first As Integer = Save(NewDive("Osezaki", #5/1/2026#, "09:00", "09:40"))

        ' INSERT with ids 0 and 0 loads the blank entry form. It brings the master lists of the
        ' shipped database, the locations already used, and the dive time summed over the stored
        ' dives.
        Dim form As TypeC_FormEntryLoad = ControlFormEntryLoad("INSERT", 0, 0)
        Assert.Equal(msysNOERROR, form.status)
        Assert.Equal({"ビーチ", "ボート"}, form.EntryList.AllKeys.Select(Function(k) form.EntryList(k)).ToArray())
        Assert.Equal(3, form.WeatherList.Count)
        Assert.Equal({"マスク", "フィン"}, form.EquiomentList.AllKeys.Select(Function(k) form.EquiomentList(k)).ToArray())
        Assert.Equal(40, form.DiveTotalTime)
        Assert.Equal({"Osezaki"}, Texts(form.LocationList))

        ' The apostrophe in the location would end a quoted SQL literal. The test expects the name
        ' to be stored and listed back unchanged.
        Dim dive As TypeC_FormEntryOk_in = NewDive("Ken's reef", #5/2/2026#, "10:00", "10:30")
        ' Every equipment key is selected, so the stored selection should read back as keys 1 and
        ' 2 in that order.
        dive.SelectEquipmentKey.AddRange(form.EquiomentList.AllKeys)
        dive.DivePhotoPath.AddRange({"/photos/a.jpg", "/photos/b.jpg"})
        dive.DivePhotoFlag = True
        Dim id As Integer = Save(dive)

        ' Ids are handed out in sequence, so the second saved dive gets the first id plus one.
        Assert.Equal(first + 1, id)
        Assert.Equal({"Osezaki", "Ken's reef"}, Texts(ControlMainListRefresh().Location))
        ' UPDATE with a stored id loads that dive, including its selected equipment keys and its
        ' photo paths.
        Dim stored As TypeC_FormEntryLoad = ControlFormEntryLoad("UPDATE", id, 0)
        Assert.Equal({"1", "2"}, Texts(stored.EquiomentSelectList))
        Assert.Equal({"/photos/a.jpg", "/photos/b.jpg"}, Texts(stored.DivePhotoList))
    End Sub

    <Fact>
    Public Sub EditChangesFieldsReplacesEquipmentAndReplacesPhotosOnlyWhenFlagged()
        Dim dive As TypeC_FormEntryOk_in = NewDive("Osezaki", #5/1/2026#, "09:00", "09:40")
        dive.SelectEquipmentKey.AddRange({"1", "2"})
        dive.DivePhotoPath.Add("/photos/a.jpg")
        dive.DivePhotoFlag = True
        Dim id As Integer = Save(dive)

        ' The edit is built like a new dive and then switched to UPDATE with the stored id. Its
        ' photo flag stays False, so this save should keep the old photo while replacing the
        ' equipment with key 2 alone.
        Dim edit As TypeC_FormEntryOk_in = NewDive("Ito", #6/2/2026#, "11:00", "11:45")
        edit.EntryFlag = "UPDATE"
        edit.Id = id
        edit.Weather = 3
        edit.MaxDepth = 18.5D
        edit.SafetyFlag = True
        ' The comment holds both a quote and a #. TranslateJetSql treats these as SQL syntax when
        ' they stand outside quotes, yet the text must come back exactly.
        edit.Comment = "Dive #3 'great'"
        edit.SelectEquipmentKey.Add("2")
        edit.DivePhotoPath.Add("/photos/b.jpg")
        Assert.Equal(id, Save(edit))

        Dim stored As TypeC_FormEntryLoad = ControlFormEntryLoad("UPDATE", id, 0)
        Assert.Equal("Ito", stored.Location)
        Assert.Equal(#6/2/2026#, stored.DiveDate.Date)
        Assert.Equal("11:00", gstrFncFormatTime(stored.StartTime))
        ' StartTime carries the dive date as well as the clock time, so after the edit it falls on
        ' June 2.
        Assert.Equal(#6/2/2026#, stored.StartTime.Date)
        Assert.Equal({3, 18.5D, True}, {stored.Weather, stored.MaxDepth, stored.SafetyFlag})
        Assert.Equal("Dive #3 'great'", stored.Comment)
        ' 11:00 to 11:45 gives the 45 minutes of dive time.
        Assert.Equal(45, ControlFormMainListViewMainClick(id).DiveTime)
        Assert.Equal({"2"}, Texts(stored.EquiomentSelectList))
        Assert.Equal({"/photos/a.jpg"}, Texts(stored.DivePhotoList))

        ' With the flag set, the same edit now swaps the stored photo list for b.jpg alone.
        edit.DivePhotoFlag = True
        Save(edit)
        Assert.Equal({"/photos/b.jpg"}, Texts(ControlFormEntryLoad("UPDATE", id, 0).DivePhotoList))
    End Sub

    <Fact>
    Public Sub EntryFormShowsTheStoredSelectionsAndSavesThemBack()
        Dim dive As TypeC_FormEntryOk_in = NewDive("Osezaki", #5/1/2026#, "09:00", "09:40")
        dive.Weather = 2
        dive.Suit = 2
        dive.SelectEquipmentKey.Add("2")
        Dim id As Integer = Save(dive)
        ' FormEntry takes its mode and dive ids from gLinkFormEntry, so these are set before the
        ' form is created.
        gLinkFormEntry.EntryFlag = "UPDATE"
        gLinkFormEntry.LogId = id
        gLinkFormEntry.CopyLogId = 0

        Using form As New FormEntry
            form.Show()
            ' Weather 2, suit 2 and entry 1 show as master texts. Equipment key 2 is the checked
            ' item at index 1.
            Assert.Equal({"曇り", "ドライ", "ビーチ"}, {form.ComboBoxWeather.Text, form.ComboBoxSuit.Text, form.ComboBoxEntry.Text})
            Assert.Equal({1}, form.CheckedListBoxEquioment.CheckedIndices.Cast(Of Integer)().ToArray())
            form.ComboBoxLocation.Text = "Ito"
            ' Only the location is changed in the form. The OK click should store Ito and keep the
            ' loaded weather, suit and equipment.
            form.ButtonOk.PerformClick()
        End Using

        Assert.True(gLinkFormEntry.Status)
        Dim stored As TypeC_FormEntryLoad = ControlFormEntryLoad("UPDATE", id, 0)
        Assert.Equal({"Ito", "2", "2"}, {stored.Location, CStr(stored.Weather), CStr(stored.Suit)})
        Assert.Equal({"2"}, Texts(stored.EquiomentSelectList))
    End Sub

    <Fact>
    Public Sub EndBeforeStartStoresNoDiveTime()
        ' The end, 00:20, is earlier than the start, 23:50. The test expects 0 minutes of dive
        ' time, not 30 and not a negative value.
        Dim id As Integer = Save(NewDive("Night", #5/1/2026#, "23:50", "00:20"))
        Assert.Equal(0, ControlFormMainListViewMainClick(id).DiveTime)
    End Sub

    <Fact>
    Public Sub CopyAddsANewDiveWithTheSourceValuesAndLeavesTheSource()
        Dim dive As TypeC_FormEntryOk_in = NewDive("Osezaki", #5/1/2026#, "09:00", "09:40")
        dive.Temperature = 28.5D
        dive.Buddy = "Ken"
        dive.SelectEquipmentKey.Add("1")
        Dim source As Integer = Save(dive)

        ' COPY loads the source dive's values with id 0. The later save with the COPY flag
        ' therefore adds a new row instead of changing the source.
        Dim copy As TypeC_FormEntryLoad = ControlFormEntryLoad("COPY", 0, source)
        Assert.Equal(msysNOERROR, copy.status)
        Assert.Equal(40, copy.DiveTotalTime)
        ' The loaded times go through gstrFncFormatTime into the string form that NewDive takes,
        ' such as 09:00.
        Dim again As TypeC_FormEntryOk_in = NewDive(copy.Location, copy.DiveDate, gstrFncFormatTime(copy.StartTime), gstrFncFormatTime(copy.EndTime))
        again.EntryFlag = "COPY"
        again.Temperature = copy.Temperature
        again.Buddy = copy.Buddy
        again.SelectEquipmentKey = copy.EquiomentSelectList
        Dim id As Integer = Save(again)

        Assert.Equal(source + 1, id)
        Dim stored As TypeC_FormEntryLoad = ControlFormEntryLoad("UPDATE", id, 0)
        Assert.Equal({"Osezaki", "Ken", "28.5", "09:00"}, {stored.Location, stored.Buddy, gstrFncFormatNumeric(stored.Temperature), gstrFncFormatTime(stored.StartTime)})
        Assert.Equal({"1"}, Texts(stored.EquiomentSelectList))
        Assert.Equal({"Osezaki", "Osezaki"}, Texts(ControlMainListRefresh().Location))
        ' The source keeps its own equipment row after the copy received one of its own.
        Assert.Equal({"1"}, Texts(ControlFormEntryLoad("UPDATE", source, 0).EquiomentSelectList))
    End Sub

    <Fact>
    Public Sub MapLinkGivesLatitudeAndLongitude()
        ' Latitude and longitude are the two numbers of the ll parameter, wherever it stands in
        ' the query. Without ll, or with an empty link, the result is 0.
        Assert.Equal(13.4, gdblFncLatitude("https://maps.example/maps?ll=13.4,144.6&z=12"))
        Assert.Equal(144.6, gdblFncLongitude("https://maps.example/maps?ll=13.4,144.6&z=12"))
        Assert.Equal(-33.85, gdblFncLatitude("https://maps.example/?z=3&ll=-33.85,151.2"))
        Assert.Equal(0, gdblFncLatitude(""))
        Assert.Equal(0, gdblFncLongitude("https://maps.example/maps?q=Osezaki"))
    End Sub

    <Fact>
    Public Sub LeavingABoxRewritesGoodInput()
        ' The expected rewrites are these: 9:5 is padded to 09:05, 152.6 rounds to 153, 18.25
        ' rounds to one decimal as 18.3, 20.0 drops its zero decimal to become 20, and an empty
        ' box stays empty.
        Dim box As New TextBox With {.Text = "9:5"}
        gSubLeaveCheckTime(box)
        Assert.Equal("09:05", box.Text)
        box.Text = "152.6"
        gSubLeaveCheckNumeric(box)
        Assert.Equal("153", box.Text)
        box.Text = "18.25"
        gSubLeaveCheckNumericV9(box)
        Assert.Equal("18.3", box.Text)
        box.Text = "20.0"
        gSubLeaveCheckNumericV9(box)
        Assert.Equal("20", box.Text)
        box.Text = ""
        gSubLeaveCheckNumericV9(box)
        Assert.Equal("", box.Text)
    End Sub

    <Fact>
    Public Sub MapWindowReturnsTheLinkOnOkOnly()
        ' FormMap reads its starting link from gLinkFormMap and writes Status back. Cancel leaves
        ' Status False.
        gLinkFormMap.MapUrl = "https://maps.example/maps?ll=13.4,144.6&z=12"
        Using window As New FormMap
            window.Show()
            Assert.Equal(gLinkFormMap.MapUrl, window.TextBoxMapUrl.Text)
            window.ButtonCancel.PerformClick()
        End Using
        Assert.False(gLinkFormMap.Status)

        Using window As New FormMap
            window.Show()
            window.TextBoxMapUrl.Text = "https://maps.example/maps?ll=35.1,138.9"
            window.ButtonOk.PerformClick()
        End Using
        Assert.True(gLinkFormMap.Status)
        ' On OK, the link is stored and the coordinates 35.1 and 138.9 are taken from its ll
        ' parameter.
        Assert.Equal({"https://maps.example/maps?ll=35.1,138.9", "35.1", "138.9"},
                     {gLinkFormMap.MapUrl, CStr(gLinkFormMap.Latitude), CStr(gLinkFormMap.Longitude)})
    End Sub

End Class
