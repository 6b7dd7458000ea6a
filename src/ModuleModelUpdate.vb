Imports System.Data.OleDb
''' <summary>
''' Each routine here builds one parameterised UPDATE, runs it on gadoConnection inside
''' gadoTransaction and reports any failure only as False, so committing or rolling back is left to
''' the caller.
''' </summary>
Module ModuleModelUpdate
    ''' <summary>
    ''' key and id together name the lookup entry to change, as in ModelDeleteGeneral.
    ''' </summary>
    Public Structure TypeM_UpdateGeneral
        Dim key As String
        ''' <summary>
        ''' It is used only in the WHERE clause together with key, and neither is changed, so this
        ''' update cannot move an entry to another key or id.
        ''' </summary>
        Dim id As Integer
        Dim item1 As String
        Dim item2 As String
        Dim item3 As String
        Dim sortno As Integer
    End Structure

    ''' <summary>
    ''' One dive record as ControlFormEntryOk fills it; Id names the row to change.
    ''' </summary>
    Public Structure TypeM_UpdateDivelog
        ''' <summary>
        ''' It is used only in the WHERE clause, so the row's ID itself is never rewritten.
        ''' </summary>
        Dim Id As Integer
        Dim DiveDate As DateTime
        Dim Location As String
        Dim Entry As Integer
        Dim Map1 As Decimal
        Dim Map2 As Decimal
        Dim StartTime As DateTime
        Dim EndTime As DateTime
        Dim DiveTime As Integer
        Dim StartPressue As Decimal
        Dim EndPressue As Decimal
        Dim AveDepth As Decimal
        Dim MaxDepth As Decimal
        Dim SafetyFlag As Boolean
        Dim SafetyDepth As Decimal
        Dim SafetyTime As Decimal
        Dim Weather As Integer
        Dim Temperature As Decimal
        Dim MinWaterTemp As Decimal
        Dim MaxWaterTemp As Decimal
        Dim Transparency As Decimal
        Dim Wave As Boolean
        Dim Flow As Boolean
        Dim Surf As Boolean
        Dim Swell As Boolean
        Dim OthersFlag As Boolean
        Dim Others As String
        Dim TankType As Integer
        Dim TankCapacity As Decimal
        Dim AirType As Integer
        Dim Suit As Integer
        Dim Weight As Decimal
        Dim Buddy As String
        Dim Service As String
        Dim Guide As String
        Dim Comment As String
        Dim MapUrl As String
    End Structure

    ''' <summary>
    ''' Runs inside the shared gadoTransaction. Any error shows up only as False.
    ''' </summary>
    Public Function ModelUpdateGeneral(ByVal ArgData As TypeM_UpdateGeneral) As Boolean
        Dim command As OleDbCommand = New OleDbCommand
        Dim sqlString As String = ""

        Try
            ' All four item columns are overwritten, so the caller must fill every field, not just
            ' the ones that changed.
            sqlString = "update MSTGENERAL set "
            sqlString &= "ITEM1 = ?, "
            sqlString &= "ITEM2 = ?, "
            sqlString &= "ITEM3 = ?, "
            sqlString &= "SORTNO = ? "
            sqlString &= "where MASTERKEY = ? and ID = ?"
            ' OLE DB matches ? placeholders by position: the values follow the order of the marks.
            command.Parameters.AddWithValue("?", ArgData.item1)
            command.Parameters.AddWithValue("?", ArgData.item2)
            command.Parameters.AddWithValue("?", ArgData.item3)
            command.Parameters.AddWithValue("?", ArgData.sortno)
            ' key and id come last because their marks are in the WHERE clause, after the four SET
            ' marks.
            command.Parameters.AddWithValue("?", ArgData.key)
            command.Parameters.AddWithValue("?", ArgData.id)

            ' gadoConnection must already be open; if gadoTransaction is not a transaction of that
            ' connection, ExecuteNonQuery throws and the function returns False.
            command.Connection = gadoConnection
            command.Transaction = gadoTransaction

            command.CommandText = sqlString
            command.ExecuteNonQuery()
            command.Dispose()
            ' True only means the statement ran, so a key and id with no row change nothing and
            ' still give True.
            Return True
        Catch ex As Exception
            ' The exception is discarded, so the caller sees only False and decides whether to
            ' roll back gadoTransaction.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes every column of the TRNDIVELOG row with ArgData.Id, under the column names that
    ''' ModelInsertDivelog uses.
    ''' </summary>
    Public Function ModelUpdateDivelog(ByVal ArgData As TypeM_UpdateDivelog) As Boolean
        Dim command As OleDbCommand = New OleDbCommand
        Dim sqlString As String = ""

        Try
            ' The 36 SET marks plus the ID mark in the WHERE clause make 37 marks, matched one for
            ' one by the 37 AddWithValue calls below.
            sqlString = "update TRNDIVELOG set "
            sqlString &= "DIVEDATE = ?, "
            sqlString &= "LOCATION = ?, "
            sqlString &= "ENTRY = ?, "
            sqlString &= "MAP1 = ?, "
            sqlString &= "MAP2 = ?, "
            sqlString &= "STTTIME = ?, "
            sqlString &= "ENTIME = ?, "
            sqlString &= "DIVETIME = ?, "
            sqlString &= "STPRESSUE = ?, "
            sqlString &= "ENPRESSURE = ?, "
            sqlString &= "AVEDEPTH = ?, "
            sqlString &= "MAXDEPTH = ?, "
            sqlString &= "SAFETYFLAG = ?, "
            sqlString &= "SAFETYDEPTH = ?, "
            sqlString &= "SAFETYTIME = ?, "
            sqlString &= "WEATHER = ?, "
            sqlString &= "TEMPERATURE = ?, "
            sqlString &= "MINWATERTEMP = ?, "
            sqlString &= "MAXWATERTEMP = ?, "
            sqlString &= "TRANSPARENCY = ?, "
            sqlString &= "WAVE = ?, "
            sqlString &= "FLOW = ?, "
            sqlString &= "SURF = ?, "
            sqlString &= "SWELL = ?, "
            sqlString &= "OTHERSFLAG = ?, "
            sqlString &= "OTHERS = ?, "
            sqlString &= "TANKTYPE = ?, "
            sqlString &= "TANKCAPACITY = ?, "
            sqlString &= "AIRTYPE = ?, "
            sqlString &= "SUIT = ?, "
            sqlString &= "WEIGHT = ?, "
            sqlString &= "BUDDY = ?, "
            sqlString &= "SERVICE = ?, "
            sqlString &= "GUIDE = ?, "
            sqlString &= "COMMENT = ?, "
            sqlString &= "MAPURL = ? "
            sqlString &= "where ID = ?"
            ' The values must follow the order of the ? marks above.
            command.Parameters.AddWithValue("?", ArgData.DiveDate)
            ' Text goes in as a parameter, so quotes need no doubling here, unlike the
            ' gstrFncReplaceString step used by the insert routines.
            command.Parameters.AddWithValue("?", ArgData.Location)
            command.Parameters.AddWithValue("?", ArgData.Entry)
            command.Parameters.AddWithValue("?", ArgData.Map1)
            command.Parameters.AddWithValue("?", ArgData.Map2)
            ' StartTime and EndTime are full DateTime values, so whatever date part they carry is
            ' written along with the time.
            command.Parameters.AddWithValue("?", ArgData.StartTime)
            command.Parameters.AddWithValue("?", ArgData.EndTime)
            command.Parameters.AddWithValue("?", ArgData.DiveTime)
            command.Parameters.AddWithValue("?", ArgData.StartPressue)
            command.Parameters.AddWithValue("?", ArgData.EndPressue)
            command.Parameters.AddWithValue("?", ArgData.AveDepth)
            command.Parameters.AddWithValue("?", ArgData.MaxDepth)
            ' Flags are bound as Boolean parameters here, whereas ModelInsertDivelog writes them
            ' into the SQL text.
            command.Parameters.AddWithValue("?", ArgData.SafetyFlag)
            command.Parameters.AddWithValue("?", ArgData.SafetyDepth)
            command.Parameters.AddWithValue("?", ArgData.SafetyTime)
            command.Parameters.AddWithValue("?", ArgData.Weather)
            command.Parameters.AddWithValue("?", ArgData.Temperature)
            command.Parameters.AddWithValue("?", ArgData.MinWaterTemp)
            command.Parameters.AddWithValue("?", ArgData.MaxWaterTemp)
            command.Parameters.AddWithValue("?", ArgData.Transparency)
            command.Parameters.AddWithValue("?", ArgData.Wave)
            command.Parameters.AddWithValue("?", ArgData.Flow)
            command.Parameters.AddWithValue("?", ArgData.Surf)
            command.Parameters.AddWithValue("?", ArgData.Swell)
            command.Parameters.AddWithValue("?", ArgData.OthersFlag)
            command.Parameters.AddWithValue("?", ArgData.Others)
            command.Parameters.AddWithValue("?", ArgData.TankType)
            command.Parameters.AddWithValue("?", ArgData.TankCapacity)
            command.Parameters.AddWithValue("?", ArgData.AirType)
            command.Parameters.AddWithValue("?", ArgData.Suit)
            command.Parameters.AddWithValue("?", ArgData.Weight)
            command.Parameters.AddWithValue("?", ArgData.Buddy)
            command.Parameters.AddWithValue("?", ArgData.Service)
            command.Parameters.AddWithValue("?", ArgData.Guide)
            command.Parameters.AddWithValue("?", ArgData.Comment)
            command.Parameters.AddWithValue("?", ArgData.MapUrl)
            ' Id is added last to fill the single WHERE mark.
            command.Parameters.AddWithValue("?", ArgData.Id)

            command.Connection = gadoConnection
            command.Transaction = gadoTransaction

            command.CommandText = sqlString
            command.ExecuteNonQuery()
            command.Dispose()
            ' As in ModelUpdateGeneral, the row count from ExecuteNonQuery is not checked, so an
            ' Id with no matching row still returns True.
            Return True
        Catch ex As Exception
            ' Any failure, such as a closed connection or a value the column rejects, becomes
            ' False, and the transaction is left for the caller.
            Return False
        End Try
    End Function

End Module
