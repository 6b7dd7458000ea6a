' Adds rows to the same four tables that the delete functions clear. Each function takes a
' structure of field values, assembles an INSERT statement and runs it on gadoConnection within
' gadoTransaction. Whole numbers, Booleans, and text passed through gstrFncReplaceString and
' quoted are written into the SQL text. Dates, decimals and the equipment ID are bound as
' positional ? parameters. Three functions return False on any exception, while ModelInsertGeneral
' has no handler, so its errors reach the caller.
Imports System.Data.OleDb
Module ModuleModelInsert
    ''' <summary>
    ''' Values for one TRNDIVELOG row. ModelInsertDivelog maps members to columns one by one, and Id
    ''' is supplied by the caller as the row key rather than generated during the insert.
    ''' </summary>
    Public Structure TypeM_InsertDivelog
        Dim status As Integer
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
    ''' One TRNEQUIPMENT row that pairs a log Id with an EquipmentId. ModelDeleteEquipment removes
    ''' every row with a given Id at once.
    ''' </summary>
    Public Structure TypeM_InsertEquipment
        Dim Id As Integer
        Dim EquipmentId As String
    End Structure

    ''' <summary>
    ''' One MSTGENERAL row. The key and id members together form the pair that ModelDeleteGeneral
    ''' matches on.
    ''' </summary>
    Public Structure TypeM_InsertGeneral
        Dim key As String
        Dim id As Integer
        Dim item1 As String
        Dim item2 As String
        Dim item3 As String
        Dim sortno As Integer
    End Structure

    ''' <summary>
    ''' LogId is stored in the ID column of TRNDIVEPHOTO, the column that ModelDeleteDivePhoto
    ''' filters on.
    ''' </summary>
    Public Structure TypeM_InsertDivePhoto
        Dim LogId As Integer
        Dim FilePath As String
    End Structure

    ''' <summary>
    ''' Builds the column list and the values list in the same order, 37 entries each. Adding,
    ''' removing or moving a column means changing both lists at the same position, and for a ?
    ''' value also moving its AddWithValue call.
    ''' </summary>
    Public Function ModelInsertDivelog(ByVal ArgData As TypeM_InsertDivelog) As Boolean
        Dim command As OleDbCommand = New OleDbCommand
        Dim sqlString As String = ""

        Try
            sqlString = "insert into TRNDIVELOG ("
            sqlString &= "ID,"
            sqlString &= "DIVEDATE,"
            sqlString &= "LOCATION,"
            sqlString &= "ENTRY,"
            sqlString &= "MAP1,"
            sqlString &= "MAP2,"
            sqlString &= "STTTIME, "
            sqlString &= "ENTIME, "
            sqlString &= "DIVETIME, "
            sqlString &= "STPRESSUE, "
            sqlString &= "ENPRESSURE, "
            sqlString &= "AVEDEPTH, "
            sqlString &= "MAXDEPTH, "
            sqlString &= "SAFETYFLAG, "
            sqlString &= "SAFETYDEPTH, "
            sqlString &= "SAFETYTIME, "
            sqlString &= "WEATHER, "
            sqlString &= "TEMPERATURE, "
            sqlString &= "MINWATERTEMP, "
            sqlString &= "MAXWATERTEMP, "
            sqlString &= "TRANSPARENCY, "
            sqlString &= "WAVE, "
            sqlString &= "FLOW, "
            sqlString &= "SURF, "
            sqlString &= "SWELL, "
            sqlString &= "OTHERSFLAG, "
            sqlString &= "OTHERS, "
            sqlString &= "TANKTYPE, "
            sqlString &= "TANKCAPACITY, "
            sqlString &= "AIRTYPE, "
            sqlString &= "SUIT, "
            sqlString &= "WEIGHT, "
            sqlString &= "BUDDY, "
            sqlString &= "SERVICE, "
            sqlString &= "GUIDE, "
            sqlString &= "COMMENT, "
            sqlString &= "MAPURL "
            sqlString &= ") values ("
            ' Whole numbers are appended as digits, so Id 5 starts the values list with "5,".
            sqlString &= ArgData.Id & ","
            ' Dates, times and decimals go in as ? parameters, bound by position, so that no
            ' culture writes them as text (a day-first date or a decimal comma).
            sqlString &= "?,"
            ' OleDb binds ? markers by position, not by name, so the 17 AddWithValue calls must
            ' follow the ? markers exactly: DiveDate is first, Map1 second and Weight last.
            ' Swapping two calls would store each value in the other's column, or fail when the
            ' types differ.
            command.Parameters.AddWithValue("?", ArgData.DiveDate)
            sqlString &= "'" & gstrFncReplaceString(ArgData.Location) & "',"
            sqlString &= ArgData.Entry & ","
            sqlString &= "?,"
            command.Parameters.AddWithValue("?", ArgData.Map1)
            sqlString &= "?,"
            command.Parameters.AddWithValue("?", ArgData.Map2)
            sqlString &= "?,"
            command.Parameters.AddWithValue("?", ArgData.StartTime)
            sqlString &= "?,"
            command.Parameters.AddWithValue("?", ArgData.EndTime)
            sqlString &= ArgData.DiveTime & ","
            sqlString &= "?,"
            command.Parameters.AddWithValue("?", ArgData.StartPressue)
            sqlString &= "?,"
            command.Parameters.AddWithValue("?", ArgData.EndPressue)
            sqlString &= "?,"
            command.Parameters.AddWithValue("?", ArgData.AveDepth)
            sqlString &= "?,"
            command.Parameters.AddWithValue("?", ArgData.MaxDepth)
            ' A Boolean joined with & becomes the bare word True or False, so a set SafetyFlag
            ' adds "True," to the statement. Wave through OthersFlag below work the same way.
            sqlString &= ArgData.SafetyFlag & ","
            sqlString &= "?,"
            command.Parameters.AddWithValue("?", ArgData.SafetyDepth)
            sqlString &= "?,"
            command.Parameters.AddWithValue("?", ArgData.SafetyTime)
            sqlString &= ArgData.Weather & ","
            sqlString &= "?,"
            command.Parameters.AddWithValue("?", ArgData.Temperature)
            sqlString &= "?,"
            command.Parameters.AddWithValue("?", ArgData.MinWaterTemp)
            sqlString &= "?,"
            command.Parameters.AddWithValue("?", ArgData.MaxWaterTemp)
            sqlString &= "?,"
            command.Parameters.AddWithValue("?", ArgData.Transparency)
            sqlString &= ArgData.Wave & ","
            sqlString &= ArgData.Flow & ","
            sqlString &= ArgData.Surf & ","
            sqlString &= ArgData.Swell & ","
            sqlString &= ArgData.OthersFlag & ","
            ' Text values go through gstrFncReplaceString and are wrapped in single quotes, the
            ' same pattern used for Location above and for the five text columns at the end.
            sqlString &= "'" & gstrFncReplaceString(ArgData.Others) & "',"
            sqlString &= ArgData.TankType & ","
            sqlString &= "?,"
            command.Parameters.AddWithValue("?", ArgData.TankCapacity)
            sqlString &= ArgData.AirType & ","
            sqlString &= ArgData.Suit & ","
            sqlString &= "?,"
            command.Parameters.AddWithValue("?", ArgData.Weight)
            sqlString &= "'" & gstrFncReplaceString(ArgData.Buddy) & "',"
            sqlString &= "'" & gstrFncReplaceString(ArgData.Service) & "',"
            sqlString &= "'" & gstrFncReplaceString(ArgData.Guide) & "',"
            sqlString &= "'" & gstrFncReplaceString(ArgData.Comment) & "',"
            ' This last value closes the parentheses, and every earlier value ends with a comma.
            sqlString &= "'" & gstrFncReplaceString(ArgData.MapUrl) & "')"

            command.Connection = gadoConnection
            command.Transaction = gadoTransaction

            command.CommandText = sqlString
            ' The returned row count is ignored, so reaching Return True means only that no
            ' exception was raised.
            command.ExecuteNonQuery()
            command.Dispose()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unlike the text fields of the other inserts, EquipmentId is bound as a parameter rather than
    ''' quoted into the SQL, while Id is still written as digits.
    ''' </summary>
    Public Function ModelInsertEquipment(ByVal ArgData As TypeM_InsertEquipment) As Boolean
        Dim command As OleDbCommand = New OleDbCommand
        Dim sqlString As String = ""

        Try
            sqlString = "insert into TRNEQUIPMENT ("
            sqlString &= "ID,"
            sqlString &= "EQUIPMENTID "
            sqlString &= ") values ("
            sqlString &= ArgData.Id & ","
            sqlString &= "?)"
            command.Parameters.AddWithValue("?", ArgData.EquipmentId)

            command.Connection = gadoConnection
            command.Transaction = gadoTransaction

            command.CommandText = sqlString
            command.ExecuteNonQuery()
            command.Dispose()
        Catch ex As Exception
            Return False
        End Try

        ' Reached only when the Try block finishes without an exception, because the Catch returns
        ' False first.
        Return True
    End Function

    ''' <summary>
    ''' There is no Try block here, so a failed ExecuteNonQuery raises its exception to the caller
    ''' instead of returning False. This function therefore either returns True or throws.
    ''' </summary>
    Public Function ModelInsertGeneral(ByVal ArgData As TypeM_InsertGeneral) As Boolean
        Dim command As OleDbCommand = New OleDbCommand
        Dim sqlString As String = ""

        sqlString = "insert into MSTGENERAL ("
        sqlString &= "MASTERKEY,"
        sqlString &= "ID,"
        sqlString &= "ITEM1,"
        sqlString &= "ITEM2,"
        sqlString &= "ITEM3,"
        sqlString &= "SORTNO "
        sqlString &= ") values ("
        sqlString &= "'" & gstrFncReplaceString(ArgData.key) & "',"
        sqlString &= ArgData.id & ","
        sqlString &= "'" & gstrFncReplaceString(ArgData.item1) & "',"
        sqlString &= "'" & gstrFncReplaceString(ArgData.item2) & "',"
        sqlString &= "'" & gstrFncReplaceString(ArgData.item3) & "',"
        ' sortno closes the values list, giving six columns and six values, with the first two
        ' values forming the MASTERKEY and ID pair.
        sqlString &= ArgData.sortno & ")"

        command.Connection = gadoConnection
        command.Transaction = gadoTransaction

        command.CommandText = sqlString
        command.ExecuteNonQuery()
        command.Dispose()
        Return True

    End Function

    ''' <summary>
    ''' Every value is written into the SQL text, with FilePath quoted after gstrFncReplaceString,
    ''' so no parameters are added to this command.
    ''' </summary>
    Public Function ModelInsertDivePhoto(ByVal ArgData As TypeM_InsertDivePhoto) As Boolean
        Dim command As OleDbCommand = New OleDbCommand
        Dim sqlString As String = ""

        Try
            sqlString = "insert into TRNDIVEPHOTO ("
            sqlString &= "ID,"
            sqlString &= "IMAGEPATH "
            sqlString &= ") values ("
            sqlString &= ArgData.LogId & ","
            sqlString &= "'" & gstrFncReplaceString(ArgData.FilePath) & "')"

            command.Connection = gadoConnection
            command.Transaction = gadoTransaction

            command.CommandText = sqlString
            command.ExecuteNonQuery()
            command.Dispose()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
