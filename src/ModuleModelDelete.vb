' Deletes rows from four tables of an OLE DB database. Each function builds one DELETE statement,
' runs it on gadoConnection inside gadoTransaction, and reports the result as a Boolean. Any
' exception is caught and turned into False, so callers learn that a delete failed but not why.
Imports System.Data.OleDb
Module ModuleModelDelete
    ''' <summary>
    ''' The log ID is appended as digits, so LogId 12 gives "delete * from TRNDIVELOG where ID =
    ''' 12". True means only that the statement ran. The affected-row count from ExecuteNonQuery is
    ''' discarded, so an ID with no matching row still returns True.
    ''' </summary>
    Public Function ModelDeleteDivelog(ByVal LogId As Integer) As Boolean
        Dim command As OleDbCommand = New OleDbCommand
        Dim sqlString As String = ""

        Try
            sqlString = "delete * from TRNDIVELOG where ID = " & LogId

            command.Connection = gadoConnection
            ' Setting Transaction ties the delete to the outcome of gadoTransaction. ADO.NET
            ' rejects a command on a connection that has a pending transaction unless this
            ' property is set.
            command.Transaction = gadoTransaction

            command.CommandText = sqlString
            command.ExecuteNonQuery()
            command.Dispose()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rows are matched on MASTERKEY and ID together, the same pair that ModelInsertGeneral writes.
    ''' The key text goes through gstrFncReplaceString before it is quoted.
    ''' </summary>
    Public Function ModelDeleteGeneral(ByVal Key As String, ByVal id As Integer) As Boolean
        Dim command As OleDbCommand = New OleDbCommand
        Dim sqlString As String = ""

        Try
            sqlString = "delete * from MSTGENERAL where MASTERKEY = '" & gstrFncReplaceString(Key) & "' and ID = " & id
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

    Public Function ModelDeleteEquipment(ByVal Logid As Integer) As Boolean
        Dim command As OleDbCommand = New OleDbCommand
        Dim sqlString As String = ""

        Try
            sqlString = "delete * from TRNEQUIPMENT where ID = " & Logid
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

    ''' <summary>
    ''' Matches every TRNDIVEPHOTO row whose ID equals Logid, the column that ModelInsertDivePhoto
    ''' fills with the log ID.
    ''' </summary>
    Public Function ModelDeleteDivePhoto(ByVal Logid As Integer) As Boolean
        Dim command As OleDbCommand = New OleDbCommand
        Dim sqlString As String = ""

        Try
            sqlString = "delete * from TRNDIVEPHOTO where ID = " & Logid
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
