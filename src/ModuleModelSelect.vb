' Loads dive-log data for the rest of the program: single dives, running totals of dive time,
' equipment IDs and photo paths linked to a dive, distinct earlier values for input fields,
' entries of the MSTGENERAL lookup table, and the highest IDs in TRNDIVELOG and MSTGENERAL. Every
' function follows one pattern: build a SQL string from its arguments, run it on gadoConnection
' inside gadoTransaction, copy the reader's rows into a new structure, close the reader and set
' status. List results come back as parallel ArrayLists, where the same index in each list belongs
' to the same row. Option Strict Off lets the Object values from the reader be assigned straight
' to typed fields through late-bound conversion.
Option Strict Off
Option Explicit On

''' <summary>
''' Read queries against the shared gadoConnection. Each function returns a structure whose status
''' is msysNOERROR on success and msysACCERROR when an exception was caught. Some functions also use
''' msysNODATA when nothing was found. Exceptions never leave these functions.
''' </summary>
Friend Module ModuleModelSelect

    ''' <summary>
    ''' Result of ModelSelectDiveTotalTime; DiveTotalTime is a sum of DIVETIME values and is 0 when
    ''' no dive is counted.
    ''' </summary>
    Structure TypeM_SelectDiveTotalTime
        Dim status As Integer         '    status
        Dim DiveTotalTime As Integer
    End Structure

    ''' <summary>
    ''' Sums DIVETIME either over the whole log or over the dives that started before a given dive,
    ''' depending on LogId.
    ''' </summary>
    Function ModelSelectDiveTotalTime(ByVal LogId As Integer) As TypeM_SelectDiveTotalTime

        Dim adocmdSelect As New OleDb.OleDbCommand
        Dim adorcdSelect As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim udtReturn As TypeM_SelectDiveTotalTime

        Try
            ' LogId 0 is the signal to total every dive in TRNDIVELOG.
            If LogId = 0 Then
                strSQL = "select sum(DIVETIME) as DIVETOTALTIME from TRNDIVELOG "
            Else
                ' Only dives whose STTTIME is strictly earlier than the STTTIME of dive LogId are
                ' summed. For example, three dives of 40, 50 and 60 minutes with rising start
                ' times give 90 for the third dive and 0 for the first. If no row has ID LogId,
                ' the subquery yields NULL, no row passes the comparison, and the total is 0.
                strSQL = "select sum(DIVETIME) as DIVETOTALTIME from TRNDIVELOG " _
                    & "where STTTIME < (select STTTIME from TRNDIVELOG where ID = " & LogId & ") "
            End If

            adocmdSelect = gadoConnection.CreateCommand
            ' A command on a connection with a pending local transaction must be given that
            ' transaction, or ADO.NET refuses to execute it.
            adocmdSelect.Transaction = gadoTransaction
            adocmdSelect.Connection = gadoConnection
            adocmdSelect.CommandText = strSQL
            adorcdSelect = adocmdSelect.ExecuteReader
            adocmdSelect.Dispose()

            ' An aggregate query returns one row even when nothing matches, with sum() giving NULL
            ' in that case.
            If adorcdSelect.HasRows = True Then
                Do While adorcdSelect.Read
                    ' The NULL sum from an empty match becomes a total of 0.
                    If IsDBNull(adorcdSelect("DIVETOTALTIME")) = True Then
                        udtReturn.DiveTotalTime = 0
                    Else
                        udtReturn.DiveTotalTime = adorcdSelect("DIVETOTALTIME")
                    End If
                Loop
            Else
                udtReturn.DiveTotalTime = 0
            End If

            udtReturn.status = msysNOERROR
            adorcdSelect.Close()
            adocmdSelect.Dispose()

            ModelSelectDiveTotalTime = udtReturn

        Catch oExcept As Exception

            ' Errors are reported only through status msysACCERROR.
            udtReturn.status = msysACCERROR
            ModelSelectDiveTotalTime = udtReturn

        End Try


    End Function

    ''' <summary>
    ''' Result of ModelSelectDiveLogMasterCheck; id, location and Count describe one dive that
    ''' refers to the checked entry.
    ''' </summary>
    Structure TypeM_SelectDiveLogMasterCheck
        Dim status As Integer         '    status
        Dim id As Integer             '    ID
        Dim location As String        '    LOCATION
        Dim Count As Integer          '    MASTERCOUNT
    End Structure

    ''' <summary>
    ''' Looks for a dive that refers to the entry id of the kind named by Master, skipping dive
    ''' ExceptId when it is not 0. The result shows whether the entry is still referred to by some
    ''' dive.
    ''' </summary>
    Function ModelSelectDiveLogMasterCheck(ByVal Master As String, ByVal id As Integer, ByVal ExceptId As Integer) As TypeM_SelectDiveLogMasterCheck

        Dim adocmdSelect As New OleDb.OleDbCommand
        Dim adorcdSelect As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim udtReturn As TypeM_SelectDiveLogMasterCheck

        ' Resetting the structure and presetting msysACCERROR means the Catch block can return it
        ' unchanged as the error result.
        udtReturn = Nothing
        udtReturn.status = msysACCERROR

        Try
            ' EQUIPMENT is matched through the TRNEQUIPMENT link table, joined to TRNDIVELOG on
            ' the dive ID and filtered on EQUIPMENTID.
            If Master = "EQUIPMENT" Then
                If ExceptId = 0 Then
                    strSQL = "select TRNDIVELOG.ID, TRNDIVELOG.LOCATION, count(*) as MASTERCOUNT from TRNDIVELOG,TRNEQUIPMENT " _
                    & "where TRNDIVELOG.ID = TRNEQUIPMENT.ID and EQUIPMENTID = " & id _
                    & " group by TRNDIVELOG.ID, TRNDIVELOG.LOCATION"
                Else
                    ' A nonzero ExceptId leaves that dive out, so the dive being checked does not
                    ' count against itself.
                    strSQL = "select TRNDIVELOG.ID, TRNDIVELOG.LOCATION, count(*) as MASTERCOUNT from TRNDIVELOG,TRNEQUIPMENT " _
                    & "where TRNDIVELOG.ID <> " & ExceptId _
                    & " and TRNDIVELOG.ID = TRNEQUIPMENT.ID and EQUIPMENTID = " & id _
                    & " group by TRNDIVELOG.ID, TRNDIVELOG.LOCATION"
                End If
            Else
                ' Any other Master is used as a TRNDIVELOG column name, with id as the value it
                ' must equal.
                Select Case ExceptId
                    Case 0
                        strSQL = "select ID,LOCATION,count(*) as MASTERCOUNT from TRNDIVELOG " _
                            & "where " & Master & " = " & id _
                            & " group by id,location"
                    Case Else
                        ' For example, Master "WEATHER", id 3 and ExceptId 7 select the dives
                        ' other than ID 7 whose WEATHER is 3, grouped by ID and LOCATION.
                        strSQL = "select ID,LOCATION,count(*) as MASTERCOUNT from TRNDIVELOG " _
                            & "where ID <> " & ExceptId _
                            & " and " & Master & " = " & id _
                            & " group by id,location"
                End Select
            End If

            adocmdSelect.Transaction = gadoTransaction
            adocmdSelect.Connection = gadoConnection
            adocmdSelect.CommandText = strSQL
            adorcdSelect = adocmdSelect.ExecuteReader
            adocmdSelect.Dispose()

            ' Only the last group read is kept. When no dive refers to the entry, id and Count
            ' stay 0, location stays Nothing, and status is still msysNOERROR. Callers must test Count or id
            ' rather than status.
            Do While adorcdSelect.Read
                udtReturn.id = adorcdSelect("ID")
                udtReturn.location = adorcdSelect("LOCATION")
                udtReturn.Count = adorcdSelect("MASTERCOUNT")
            Loop

            adorcdSelect.Close()
            adocmdSelect.Dispose()

            ' Reached only when the query and the copying succeeded; this replaces the preset
            ' msysACCERROR.
            udtReturn.status = msysNOERROR

            ModelSelectDiveLogMasterCheck = udtReturn

        Catch oExcept As Exception

            ' status still holds the msysACCERROR set before the Try, together with any fields
            ' copied before the exception.
            ModelSelectDiveLogMasterCheck = udtReturn

        End Try


    End Function

    ''' <summary>
    ''' One field per TRNDIVELOG column, named in the trailing comments; filled by
    ''' ModelSelectDivelog.
    ''' </summary>
    Structure TypeM_SelectDivelog
        Dim status As Integer         '    status
        Dim Id As Integer             '    ID
        Dim DiveDate As Date          '    DIVEDATE
        Dim Location As String        '    LOCATION
        Dim Entry As Integer          '    ENTRY
        Dim Map1 As Decimal           '    MAP1
        Dim Map2 As Decimal           '    MAP2
        Dim StartTime As Date         '    STTTIME
        Dim EndTime As Date           '    ENTIME
        Dim DiveTime As Integer       '    DIVETIME
        Dim StartPressue As Decimal   '    STPRESSUE
        Dim EndPressue As Decimal     '    ENPRESSURE
        Dim AveDepth As Decimal       '    AVEDEPTH
        Dim MaxDepth As Decimal       '    MAXDEPTH
        Dim SafetyFlag As Boolean     '    SAFETYFLAG
        Dim SafetyDepth As Decimal    '    SAFETYDEPTH
        Dim SafetyTime As Decimal     '    SAFETYTIME
        Dim Weather As Integer        '    WEATHER
        Dim Temperature As Decimal    '    TEMPERATURE
        Dim MinWaterTemp As Decimal   '    MINWATERTEMP
        Dim MaxWaterTemp As Decimal   '    MAXWATERTEMP
        Dim Transparency As Decimal   '    TRANSPARENCY
        Dim Wave As Boolean           '    WAVE
        Dim Flow As Boolean           '    FLOW
        Dim Surf As Boolean           '    SURF
        Dim Swell As Boolean           '    SWELL
        Dim OthersFlag As Boolean     '    OTHERSFLAG
        Dim Others As String          '    OTHERS
        Dim TankType As Integer       '    TANKTYPE
        Dim TankCapacity As Decimal   '    TANKCAPACITY
        Dim AirType As Integer        '    AIRTYPE
        Dim Suit As Integer           '    SUIT
        Dim Weight As Decimal         '    WEIGHT
        Dim Buddy As String           '    BUDDY
        Dim Service As String           '   SERVICE
        Dim Guide As String           '    GUIDE
        Dim Comment As String         '    COMMENT
        Dim MapUrl As String          '    MAPURL
    End Structure

    ''' <summary>
    ''' Loads one dive by ID. msysNODATA means no row has that ID; msysACCERROR means an error.
    ''' </summary>
    Function ModelSelectDivelog(ByVal Id As Integer) As TypeM_SelectDivelog

        Dim adocmdSelect As New OleDb.OleDbCommand
        Dim adorcdSelect As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim udtReturn As TypeM_SelectDivelog

        Try
            ' Clears every field, so a missing row leaves numbers at 0, dates at their default and
            ' strings at Nothing.
            udtReturn = Nothing

            ' ID is the key passed by the caller; every column of the matching row is read.
            strSQL = "select * from TRNDIVELOG where ID = " & Id
            adocmdSelect.Transaction = gadoTransaction
            adocmdSelect.Connection = gadoConnection
            adocmdSelect.CommandText = strSQL
            adorcdSelect = adocmdSelect.ExecuteReader
            adocmdSelect.Dispose()

            ' Each column is assigned straight from the reader. A NULL in any of them fails the
            ' conversion, and the result is status msysACCERROR.
            Do While adorcdSelect.Read
                ' If more than one row matched, the fields keep the values of the last row read.
                udtReturn.AirType = adorcdSelect("AIRTYPE")
                udtReturn.AveDepth = adorcdSelect("AVEDEPTH")
                udtReturn.Buddy = adorcdSelect("BUDDY")
                udtReturn.Comment = adorcdSelect("COMMENT")
                udtReturn.DiveDate = adorcdSelect("DIVEDATE")
                udtReturn.Entry = adorcdSelect("ENTRY")
                udtReturn.EndPressue = adorcdSelect("ENPRESSURE")
                udtReturn.EndTime = adorcdSelect("ENTIME")
                udtReturn.DiveTime = adorcdSelect("DIVETIME")
                udtReturn.Flow = adorcdSelect("FLOW")
                udtReturn.Guide = adorcdSelect("GUIDE")
                udtReturn.Id = adorcdSelect("ID")
                udtReturn.Location = adorcdSelect("LOCATION")
                udtReturn.Map1 = adorcdSelect("MAP1")
                udtReturn.Map2 = adorcdSelect("MAP2")
                udtReturn.MapUrl = adorcdSelect("MAPURL")
                udtReturn.MaxDepth = adorcdSelect("MAXDEPTH")
                udtReturn.MaxWaterTemp = adorcdSelect("MAXWATERTEMP")
                udtReturn.MinWaterTemp = adorcdSelect("MINWATERTEMP")
                udtReturn.Others = adorcdSelect("OTHERS")
                udtReturn.OthersFlag = adorcdSelect("OTHERSFLAG")
                udtReturn.SafetyDepth = adorcdSelect("SAFETYDEPTH")
                udtReturn.SafetyFlag = adorcdSelect("SAFETYFLAG")
                udtReturn.SafetyTime = adorcdSelect("SAFETYTIME")
                udtReturn.Service = adorcdSelect("SERVICE")
                udtReturn.StartPressue = adorcdSelect("STPRESSUE")
                udtReturn.StartTime = adorcdSelect("STTTIME")
                udtReturn.Suit = adorcdSelect("SUIT")
                udtReturn.Surf = adorcdSelect("SURF")
                udtReturn.Swell = adorcdSelect("SWELL")
                udtReturn.TankCapacity = adorcdSelect("TANKCAPACITY")
                udtReturn.TankType = adorcdSelect("TANKTYPE")
                udtReturn.Temperature = adorcdSelect("TEMPERATURE")
                udtReturn.Transparency = adorcdSelect("TRANSPARENCY")
                udtReturn.Wave = adorcdSelect("WAVE")
                udtReturn.Weather = adorcdSelect("WEATHER")
                udtReturn.Weight = adorcdSelect("WEIGHT")
            Loop

            ' HasRows reports whether the query returned any row, even after the loop has consumed
            ' them.
            If adorcdSelect.HasRows = False Then
                udtReturn.status = msysNODATA
            Else
                udtReturn.status = msysNOERROR
            End If

            adorcdSelect.Close()
            adocmdSelect.Dispose()

            ModelSelectDivelog = udtReturn

        Catch oExcept As Exception

            ' adorcdSelect is Nothing when ExecuteReader itself failed, so it is closed only if it
            ' was opened.
            If Not IsNothing(adorcdSelect) Then adorcdSelect.Close()
            udtReturn.status = msysACCERROR
            ModelSelectDivelog = udtReturn

        End Try


    End Function


    ''' <summary>
    ''' Result of ModelSelectEquiomentSelectList; the list holds the EQUIPMENTID of each
    ''' TRNEQUIPMENT row for the dive.
    ''' </summary>
    Structure TypeM_SelectEquiomentSelectList
        Dim status As Integer               '   status
        Dim EquiomentSelectList As ArrayList '  EQUIPMENTID
    End Structure

    ''' <summary>
    ''' Returns the EQUIPMENTID values linked to dive LogId in TRNEQUIPMENT. msysNODATA means there
    ''' are none; the list is then empty rather than Nothing.
    ''' </summary>
    Function ModelSelectEquiomentSelectList(ByVal LogId As Integer) As TypeM_SelectEquiomentSelectList

        Dim adocmdSelect As New OleDb.OleDbCommand
        Dim adorcdSelect As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim udtReturn As TypeM_SelectEquiomentSelectList

        Try
            udtReturn = Nothing

            strSQL = "select * from TRNEQUIPMENT where ID = " & LogId
            ' The list is created before the query, so callers always get a list object on success
            ' or msysNODATA. If an exception occurs while reading, the list holds the rows read so
            ' far.
            udtReturn.EquiomentSelectList = New ArrayList

            adocmdSelect.Transaction = gadoTransaction
            adocmdSelect.Connection = gadoConnection
            adocmdSelect.CommandText = strSQL
            adorcdSelect = adocmdSelect.ExecuteReader
            adocmdSelect.Dispose()

            Do While adorcdSelect.Read
                ' IDs are added in the order the reader returns them; the query sets no order.
                udtReturn.EquiomentSelectList.Add(adorcdSelect("EQUIPMENTID"))
            Loop

            adorcdSelect.Close()
            adocmdSelect.Dispose()

            If udtReturn.EquiomentSelectList.Count = 0 Then
                udtReturn.status = msysNODATA
            Else
                udtReturn.status = msysNOERROR
            End If

            ModelSelectEquiomentSelectList = udtReturn

        Catch oExcept As Exception

            udtReturn.status = msysACCERROR
            ModelSelectEquiomentSelectList = udtReturn

        End Try


    End Function

    ''' <summary>
    ''' Result of ModelSelectDivePhotoList; the list holds the IMAGEPATH of each TRNDIVEPHOTO row
    ''' for the dive.
    ''' </summary>
    Structure TypeM_SelectDivePhotoList
        Dim status As Integer             '    status
        Dim DivePhotoList As ArrayList       '    IMAGEPATH
    End Structure

    ''' <summary>
    ''' Returns the IMAGEPATH values stored for dive LogId in TRNDIVEPHOTO. msysNODATA means there are
    ''' none; the list is then empty rather than Nothing.
    ''' </summary>
    Function ModelSelectDivePhotoList(ByVal LogId As Integer) As TypeM_SelectDivePhotoList

        Dim adocmdSelect As New OleDb.OleDbCommand
        Dim adorcdSelect As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim udtReturn As TypeM_SelectDivePhotoList

        Try
            udtReturn = Nothing

            strSQL = "select * from TRNDIVEPHOTO where ID = " & LogId
            ' Created before the query for the same reason as the equipment list: an empty result
            ' still gives a list object.
            udtReturn.DivePhotoList = New ArrayList

            adocmdSelect.Transaction = gadoTransaction
            adocmdSelect.Connection = gadoConnection
            adocmdSelect.CommandText = strSQL
            adorcdSelect = adocmdSelect.ExecuteReader
            adocmdSelect.Dispose()

            Do While adorcdSelect.Read
                udtReturn.DivePhotoList.Add(adorcdSelect("IMAGEPATH"))
            Loop

            adorcdSelect.Close()
            adocmdSelect.Dispose()

            If udtReturn.DivePhotoList.Count = 0 Then
                udtReturn.status = msysNODATA
            Else
                udtReturn.status = msysNOERROR
            End If

            ModelSelectDivePhotoList = udtReturn

        Catch oExcept As Exception

            udtReturn.status = msysACCERROR
            ModelSelectDivePhotoList = udtReturn

        End Try


    End Function


    ''' <summary>
    ''' AssistList holds the distinct values of the requested column. AssistList2 to AssistList4 are
    ''' parallel to it and are filled only for LOCATION, with MAP1, MAP2 and MAPURL.
    ''' </summary>
    Structure TypeM_SelectDivelogInputAssistList
        Dim status As Integer           '   status
        Dim AssistList As ArrayList
        Dim AssistList2 As ArrayList
        Dim AssistList3 As ArrayList
        Dim AssistList4 As ArrayList
    End Structure

    ''' <summary>
    ''' Collects the distinct values already stored in one TRNDIVELOG column, sorted, for offering
    ''' as input choices. LOCATION also returns the map data stored with each location.
    ''' </summary>
    Function ModelSelectDivelogInputAssistList(ByVal Item As String) As TypeM_SelectDivelogInputAssistList

        Dim adocmdSelect As New OleDb.OleDbCommand
        Dim adorcdSelect As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim udtReturn As TypeM_SelectDivelogInputAssistList

        Try
            udtReturn = Nothing

            If Item = "LOCATION" Then
                ' Each distinct combination of location and map data appears once, so a location
                ' saved with two different map positions appears twice.
                strSQL = "select distinct LOCATION,MAP1,MAP2,MAPURL from TRNDIVELOG group by LOCATION,MAP1,MAP2,MAPURL order by LOCATION,MAP1,MAP2,MAPURL "
            Else
                ' Item is placed into the SQL as a column name. For example, "BUDDY" gives each
                ' distinct BUDDY value in ascending order.
                strSQL = "select distinct " & Item & " from TRNDIVELOG  order by " & Item
            End If

            udtReturn.AssistList = New ArrayList
            udtReturn.AssistList2 = New ArrayList
            udtReturn.AssistList3 = New ArrayList
            udtReturn.AssistList4 = New ArrayList
            adocmdSelect.Transaction = gadoTransaction
            adocmdSelect.Connection = gadoConnection
            adocmdSelect.CommandText = strSQL
            adorcdSelect = adocmdSelect.ExecuteReader
            adocmdSelect.Dispose()

            Do While adorcdSelect.Read
                If Item = "LOCATION" Then
                    udtReturn.AssistList.Add(adorcdSelect(0))

                    ' When both map values are 0, the row is stored as 0, 0 and an empty URL
                    ' whatever MAPURL holds. For example, a row of ("Reef", 0, 0, "x") adds
                    ' "Reef", 0, 0 and "".
                    If (adorcdSelect(1) = 0) And (adorcdSelect(2) = 0) Then
                        udtReturn.AssistList2.Add(0)
                        udtReturn.AssistList3.Add(0)
                        udtReturn.AssistList4.Add("")
                    Else
                        udtReturn.AssistList2.Add(adorcdSelect(1))
                        udtReturn.AssistList3.Add(adorcdSelect(2))
                        udtReturn.AssistList4.Add(adorcdSelect(3))
                    End If
                Else
                    ' Only the first list is used for other columns; the other three stay empty.
                    udtReturn.AssistList.Add(adorcdSelect(0))
                End If
            Loop

            adorcdSelect.Close()
            adocmdSelect.Dispose()

            ' msysNODATA means the column holds no values yet; all lists are then empty rather than
            ' Nothing.
            If udtReturn.AssistList.Count = 0 Then
                udtReturn.status = msysNODATA
            Else
                udtReturn.status = msysNOERROR
            End If

            ModelSelectDivelogInputAssistList = udtReturn

        Catch oExcept As Exception

            udtReturn.status = msysACCERROR
            ModelSelectDivelogInputAssistList = udtReturn

        End Try

    End Function

    ''' <summary>
    ''' Result of ModelSelectGeneralList; id and item1 to item3 are parallel lists, one entry per
    ''' MSTGENERAL row.
    ''' </summary>
    Structure TypeM_SelectGeneralList
        Dim status As Integer         '    status
        Dim id As ArrayList          '    ID
        Dim item1 As ArrayList      '    ITEM1
        Dim item2 As ArrayList      '    ITEM2
        Dim item3 As ArrayList      '    ITEM3
    End Structure

    ''' <summary>
    ''' Reads every MSTGENERAL entry filed under MASTERKEY Key, in SORTNO order.
    ''' </summary>
    Function ModelSelectGeneralList(ByVal Key As String) As TypeM_SelectGeneralList

        Dim adocmdSelect As New OleDb.OleDbCommand
        Dim adorcdSelect As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim udtReturn As TypeM_SelectGeneralList

        Try
            udtReturn = Nothing

            ' Key passes through gstrFncReplaceString before being placed inside the quoted
            ' literal.
            strSQL = "select * from MSTGENERAL where MASTERKEY = '" & gstrFncReplaceString(Key) & "' order by SORTNO"

            udtReturn.id = New ArrayList
            udtReturn.item1 = New ArrayList
            udtReturn.item2 = New ArrayList
            udtReturn.item3 = New ArrayList

            adocmdSelect.Transaction = gadoTransaction
            adocmdSelect.Connection = gadoConnection
            adocmdSelect.CommandText = strSQL
            adorcdSelect = adocmdSelect.ExecuteReader
            adocmdSelect.Dispose()

            Do While adorcdSelect.Read
                udtReturn.id.Add(adorcdSelect("ID"))
                udtReturn.item1.Add(adorcdSelect("ITEM1"))
                udtReturn.item2.Add(adorcdSelect("ITEM2"))
                udtReturn.item3.Add(adorcdSelect("ITEM3"))
            Loop

            adorcdSelect.Close()
            adocmdSelect.Dispose()

            ' An empty list under Key gives msysNODATA with four empty lists.
            If udtReturn.id.Count = 0 Then
                udtReturn.status = msysNODATA
            Else
                udtReturn.status = msysNOERROR
            End If

            ModelSelectGeneralList = udtReturn

        Catch oExcept As Exception

            udtReturn.status = msysACCERROR
            ModelSelectGeneralList = udtReturn

        End Try


    End Function

    ''' <summary>
    ''' Result of ModelSelectGeneral; the three items and SORTNO of one MSTGENERAL entry.
    ''' </summary>
    Structure TypeM_SelectGeneral
        Dim status As Integer         '    status
        Dim item1 As String      '    ITEM1
        Dim item2 As String      '    ITEM2
        Dim item3 As String      '    ITEM3
        Dim sortno As Integer      '    SORTNO
    End Structure

    ''' <summary>
    ''' Reads one MSTGENERAL entry picked by both its MASTERKEY and its ID, since the same ID can be
    ''' filtered per key.
    ''' </summary>
    Function ModelSelectGeneral(ByVal Key As String, ByVal Id As Integer) As TypeM_SelectGeneral

        Dim adocmdSelect As New OleDb.OleDbCommand
        Dim adorcdSelect As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim udtReturn As TypeM_SelectGeneral

        Try
            udtReturn = Nothing

            strSQL = "select ITEM1,ITEM2,ITEM3,SORTNO from " _
                & "MSTGENERAL where MASTERKEY = '" & gstrFncReplaceString(Key) & "' and ID = " & Id

            adocmdSelect.Transaction = gadoTransaction
            adocmdSelect.Connection = gadoConnection
            adocmdSelect.CommandText = strSQL
            adorcdSelect = adocmdSelect.ExecuteReader
            adocmdSelect.Dispose()

            ' If several rows matched, the last one read supplies the values.
            Do While adorcdSelect.Read
                udtReturn.item1 = adorcdSelect("ITEM1")
                udtReturn.item2 = adorcdSelect("ITEM2")
                udtReturn.item3 = adorcdSelect("ITEM3")
                udtReturn.sortno = adorcdSelect("SORTNO")
            Loop

            adorcdSelect.Close()
            adocmdSelect.Dispose()

            ' Status is msysNOERROR whether or not a row matched. With no match, item1 to item3 stay
            ' Nothing and sortno stays 0.
            udtReturn.status = msysNOERROR

            ModelSelectGeneral = udtReturn

        Catch oExcept As Exception

            udtReturn.status = msysACCERROR
            ModelSelectGeneral = udtReturn

        End Try


    End Function

    ''' <summary>
    ''' Result of ModelSelectGeneralMaxId; id is the largest ID under the key, or 0.
    ''' </summary>
    Structure TypeM_SelectGeneralMaxID
        Dim status As Integer         '    status
        Dim id As Integer         '    id
    End Structure

    ''' <summary>
    ''' Finds the largest ID used under MASTERKEY Key in MSTGENERAL.
    ''' </summary>
    Function ModelSelectGeneralMaxId(ByVal Key As String) As TypeM_SelectGeneralMaxID

        Dim adocmdSelect As New OleDb.OleDbCommand
        Dim adorcdSelect As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim udtReturn As TypeM_SelectGeneralMaxID

        Try
            strSQL = "select max(ID) as MAXID from " _
                & "MSTGENERAL where MASTERKEY = '" & gstrFncReplaceString(Key) & "'"


            ' The command is taken from gadoConnection.CreateCommand, replacing the one created in
            ' the declaration.
            adocmdSelect = gadoConnection.CreateCommand
            adocmdSelect.Transaction = gadoTransaction
            adocmdSelect.Connection = gadoConnection
            adocmdSelect.CommandText = strSQL
            adorcdSelect = adocmdSelect.ExecuteReader
            adocmdSelect.Dispose()

            Do While adorcdSelect.Read
                ' For a key with no rows, max(ID) is DBNull, which is returned as id 0.
                If IsDBNull(adorcdSelect("MAXID")) = True Then
                    udtReturn.id = 0
                Else
                    udtReturn.id = adorcdSelect("MAXID")
                End If
            Loop

            adorcdSelect.Close()
            adocmdSelect.Dispose()

            udtReturn.status = msysNOERROR

            ModelSelectGeneralMaxId = udtReturn

        Catch oExcept As Exception

            udtReturn.status = msysACCERROR
            ModelSelectGeneralMaxId = udtReturn

        End Try


    End Function

    ''' <summary>
    ''' Result of ModelSelectDivelogMaxId; id is the largest dive ID, or 0.
    ''' </summary>
    Structure TypeM_SelectDivelogMaxID
        Dim status As Integer         '    status
        Dim id As Integer         '    ID
    End Structure

    ''' <summary>
    ''' Finds the largest ID in TRNDIVELOG.
    ''' </summary>
    Function ModelSelectDivelogMaxId() As TypeM_SelectDivelogMaxID

        Dim adocmdSelect As New OleDb.OleDbCommand
        Dim adorcdSelect As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim udtReturn As TypeM_SelectDivelogMaxID

        Try
            strSQL = "select max(ID) as MAXID from " _
                & "TRNDIVELOG "

            adocmdSelect.Transaction = gadoTransaction
            adocmdSelect.Connection = gadoConnection
            adocmdSelect.CommandText = strSQL
            adorcdSelect = adocmdSelect.ExecuteReader
            adocmdSelect.Dispose()

            Do While adorcdSelect.Read
                ' An empty TRNDIVELOG makes max(ID) DBNull, which is returned as id 0 with status
                ' msysNOERROR.
                If IsDBNull(adorcdSelect("MAXID")) = True Then
                    udtReturn.id = 0
                Else
                    udtReturn.id = adorcdSelect("MAXID")
                End If

            Loop
            adorcdSelect.Close()
            adocmdSelect.Dispose()

            If IsNothing(udtReturn.id) Then
                udtReturn.id = 0
            End If

            udtReturn.status = msysNOERROR

            ModelSelectDivelogMaxId = udtReturn

        Catch oExcept As Exception

            udtReturn.status = msysACCERROR
            ModelSelectDivelogMaxId = udtReturn

        End Try


    End Function


    ''' <summary>
    ''' Result of ModelSelectDivelogList; five parallel lists, one entry per dive.
    ''' </summary>
    Structure TypeM_SelectDivelogList
        Dim status As Integer         '    status
        Dim LogId As ArrayList      '    ID
        Dim Location As ArrayList      '    LOCATION
        Dim Entry As ArrayList          '    ENTRY
        Dim DiveDate As ArrayList          '    DIVEDATE
        Dim StartTime As ArrayList         '    STTTIME
    End Structure

    ''' <summary>
    ''' Lists all dives with their location, entry text, date and start time, in date order.
    ''' </summary>
    Function ModelSelectDivelogList() As TypeM_SelectDivelogList

        Dim adocmdSelect As New OleDb.OleDbCommand
        Dim adorcdSelect As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim udtReturn As TypeM_SelectDivelogList

        Try
            udtReturn = Nothing

            ' ENTRY holds an MSTGENERAL ID under the key 'ENTRY', and the join replaces it with
            ' that entry's ITEM1 text. Because this is an inner join, a dive whose ENTRY has no
            ' such MSTGENERAL row is left out. Dives with the same date and start time are ordered
            ' by ID.
            strSQL = "select TRNDIVELOG.ID,LOCATION,ITEM1,DIVEDATE,STTTIME from " _
                    & "TRNDIVELOG,MSTGENERAL " _
                    & "where TRNDIVELOG.ENTRY = MSTGENERAL.ID and MSTGENERAL.MASTERKEY ='ENTRY' " _
                    & "order by DIVEDATE,STTTIME,TRNDIVELOG.ID"

            udtReturn.LogId = New ArrayList
            udtReturn.Location = New ArrayList
            udtReturn.Entry = New ArrayList
            udtReturn.DiveDate = New ArrayList
            udtReturn.StartTime = New ArrayList

            adocmdSelect.Transaction = gadoTransaction
            adocmdSelect.Connection = gadoConnection
            adocmdSelect.CommandText = strSQL
            adorcdSelect = adocmdSelect.ExecuteReader
            adocmdSelect.Dispose()

            Do While adorcdSelect.Read
                udtReturn.LogId.Add(adorcdSelect("ID"))
                udtReturn.Location.Add(adorcdSelect("LOCATION"))
                udtReturn.Entry.Add(adorcdSelect("ITEM1"))
                udtReturn.DiveDate.Add(adorcdSelect("DIVEDATE"))
                udtReturn.StartTime.Add(adorcdSelect("STTTIME"))
            Loop

            adorcdSelect.Close()
            adocmdSelect.Dispose()

            ' The lists are created before the query, so an empty log still gives msysNOERROR with
            ' five empty lists; callers can tell the case by Count.
            If IsNothing(udtReturn.LogId) Then
                udtReturn.status = msysNODATA
            Else
                udtReturn.status = msysNOERROR
            End If

            ModelSelectDivelogList = udtReturn

        Catch oExcept As Exception

            udtReturn.status = msysACCERROR
            ModelSelectDivelogList = udtReturn

        End Try


    End Function

End Module
