Option Explicit On

Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Reflection

''' <summary>
''' Shared model helpers: builds the HTML caption shown with a dive's map marker, wraps file copy,
''' JPEG save, directory creation and text read/write so that any exception becomes a status code,
''' assembles the main list from the dive-log list query, copies four tables from another database
''' into the open one, and opens and closes the shared Jet connection. Results travel in small
''' structures whose status is msysNOERROR or msysACCERROR, and the exception detail is discarded.
''' The connection and transaction live in the globals gadoConnection and gadoTransaction.
''' ModelRestore1to1 writes through both globals, so ModelConnectionOpenPassword must have succeeded
''' and a transaction must exist before it runs. ModelConnectionClose releases both globals and
''' resets them.
''' </summary>
Module ModuleModelCommon

    'Common Map Descriptionの型宣言

    Public Structure TypeM_CommonMapDescription
        ''' <summary>
        ''' Set by ModelCommonMapDescription: msysACCERROR when the dive has no map coordinates,
        ''' msysNOERROR when Description holds the caption.
        ''' </summary>
        Dim status As Integer
        Dim Description As String
    End Structure

    'Common Statusの型宣言

    Public Structure TypeM_CommonStatus
        ''' <summary>
        ''' msysNOERROR when the wrapped file-system call returned normally, msysACCERROR when it
        ''' threw for any reason.
        ''' </summary>
        Dim status As Integer
    End Structure

    'Common StreamReaderの型宣言

    Public Structure TypeM_CommonStreamReader
        ''' <summary>
        ''' ReadData is set only when status is msysNOERROR.
        ''' </summary>
        Dim status As Integer
        Dim ReadData As String
    End Structure

    'Common MainList構造体の宣言
    Public Structure TypeM_CommonMainList
        ''' <summary>
        ''' Mirrors the status of the dive-log list query that ModelCommonMainList calls, so callers
        ''' can tell an empty result from a failed one.
        ''' </summary>
        Dim status As Integer
        ''' <summary>
        ''' After a successful query, LogId, Location and Entry refer to the same ArrayList objects
        ''' the query returned. Only DiveDateTime is a list built here.
        ''' </summary>
        Dim LogId As ArrayList
        Dim Location As ArrayList
        Dim Entry As ArrayList
        ''' <summary>
        ''' Holds each dive's StartTime value. The query's DiveDate list only sets how many items
        ''' are taken.
        ''' </summary>
        Dim DiveDateTime As ArrayList
    End Structure

    '------------------------------------------------------------------------------------------------
    '   機能：地図の説明の設定
    '   引数：
    '       LogData : TypeM_SelectDiveLog 共通構造体
    '   戻値：TypeM_CommonMapDescription 共通構造体
    '------------------------------------------------------------------------------------------------
    Public Function ModelCommonMapDescription(ByVal LogData As ModuleModelSelect.TypeM_SelectDivelog) As TypeM_CommonMapDescription

        ' Builds the HTML caption for a dive's map marker, with lines separated by <BR>.
        ' msysACCERROR means neither map coordinate is set and Description is left Nothing.
        ' msysNOERROR means Description holds the caption.
        Dim strDesc As String
        ' Receives the master lookup for the dive's weather code. Its item1 is the text placed in
        ' the caption.
        Dim typSelectGeneral As ModuleModelSelect.TypeM_SelectGeneral
        Dim typMapDescription As New TypeM_CommonMapDescription

        '変数初期化
        typSelectGeneral = New ModuleModelSelect.TypeM_SelectGeneral

        '地図が設定されていない場合
        If LogData.Map1 = 0 And LogData.Map2 = 0 Then
            ' A dive with only one nonzero coordinate still gets a caption. Only when Map1 and
            ' Map2 are both 0 is it treated as having no map.
            typMapDescription.status = msysACCERROR
            Return typMapDescription
        End If

        'データ項目生成
        strDesc = ""

        '日付 時間
        strDesc = Format(LogData.DiveDate, "yyyy/M/d") & " "
        ' The time range and duration are added only when DiveTime is nonzero. The duration is
        ' recomputed in whole minutes from StartTime and EndTime, not taken from DiveTime; for
        ' example 10:05 to 10:50 gives 45.
        If LogData.DiveTime <> 0 Then
            ' If EndTime is earlier than StartTime, DateDiff gives a negative minute count, which
            ' is passed on unchanged. Because this line carries the only <BR> after the date, a
            ' dive with DiveTime 0 has its date share a line with the weather text.
            strDesc = strDesc _
                 & gstrFncFormatTime(LogData.StartTime) _
                 & "-" & gstrFncFormatTime(LogData.EndTime) & " / " _
                 & gstrFormatHourMinute(CInt(DateDiff(DateInterval.Minute, LogData.StartTime, LogData.EndTime))) _
                 & "<BR>"
        End If

        '天気
        typSelectGeneral = ModuleModelSelect.ModelSelectGeneral("WEATHER", LogData.Weather)
        ' When the weather lookup fails, the weather line is left out silently.
        If typSelectGeneral.status = msysNOERROR Then
            ' The weather code is resolved through the "WEATHER" master key. The same code is what
            ' ModelRestore1to1 copies as the WEATHER column.
            strDesc = strDesc & "天気:" & typSelectGeneral.item1 & "<BR>"
        End If

        '気温
        If LogData.Temperature = 0 Then
            ' A temperature of 0 counts as not entered. The two spaces still separate it from the
            ' water temperature, which shares the same caption line.
            strDesc = strDesc & "  "
        Else
            strDesc = strDesc & "気温:" & gstrFncFormatNumeric(LogData.Temperature) & gtypSetting.UnitTemperature & "  "
        End If


        '水温
        If LogData.MinWaterTemp = 0 And LogData.MaxWaterTemp = 0 Then
            ' The <BR> that ends the temperature line is written even when no water temperature is
            ' set, so the next item always starts on a new line.
            strDesc = strDesc & "<BR>"
        Else
            ' Both ends of the range are printed when either one is nonzero. For example Min 0 and
            ' Max 24 still shows both values around " - ".
            strDesc = strDesc _
                 & "水温:" & gstrFncFormatNumeric(LogData.MinWaterTemp) _
                 & " - " & gstrFncFormatNumeric(LogData.MaxWaterTemp) & gtypSetting.UnitTemperature & "<BR>"
        End If

        '透明度
        If LogData.Transparency <> 0 Then
            ' Unlike temperature, a zero transparency leaves no placeholder, and its whole line is
            ' dropped.
            strDesc = strDesc & "透明度:" & gstrFncFormatNumeric(LogData.Transparency) & "m<BR>"
        End If

        '深度
        If LogData.AveDepth = 0 And LogData.MaxDepth = 0 Then
        Else
            ' Printed as average / maximum whenever either is nonzero. The zero side still goes
            ' through gstrFncFormatNumeric, for example AveDepth 0 with MaxDepth 18.
            strDesc = strDesc _
                 & "深度:" & gstrFncFormatNumeric(LogData.AveDepth) _
                 & " / " & gstrFncFormatNumeric(LogData.MaxDepth) & "m<BR>"
        End If

        'コメント
        Dim strComment As String
        ' The comment is appended last and without a trailing <BR>, so the caption ends with
        ' whatever text the user typed.
        strComment = LogData.Comment
        ' Only CRLF pairs become <BR>; a lone CR or LF is left as it is.
        strComment = strComment.Replace(ControlChars.CrLf, "<BR>")
        strDesc = strDesc & strComment

        typMapDescription.status = msysNOERROR
        ' The complete caption goes into Description only on this success path.
        typMapDescription.Description = strDesc
        Return typMapDescription

    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：ファイルコピー
    '   引数：
    '       FromFile : コピー元ファイル
    '       ToFile : コピー先ファイル
    '   戻値：TypeM_CommonStatus 共通構造体
    '------------------------------------------------------------------------------------------------
    Public Function ModelCommonFileCopy(ByVal FromFile As String, ByVal ToFile As String) As TypeM_CommonStatus

        Dim typCommonStatus As New TypeM_CommonStatus    '処理結果

        ' File.Copy is called with overwrite set to True, so an existing ToFile is replaced and
        ' does not count as a failure.
        Try
            'ファイルコピー
            File.Copy(FromFile, ToFile, True)
            typCommonStatus.status = msysNOERROR

        Catch ex As Exception

            ' Missing source, a locked target or a bad path all end here alike. The caller only
            ' sees msysACCERROR.
            typCommonStatus.status = msysACCERROR
        End Try

        Return typCommonStatus

    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：イメージデータのファイル生成
    '   引数：
    '       FilePath : ファイルパス
    '       ImageData : Image型データ
    '   戻値：TypeM_CommonStatus 共通構造体
    '------------------------------------------------------------------------------------------------
    Public Function ModelCommonCreateImageFile(ByVal FilePath As String, ByVal ImageData As System.Drawing.Image) As TypeM_CommonStatus

        Dim typCommonStatus As New TypeM_CommonStatus    '処理結果

        ' The image is always encoded as JPEG, whatever extension FilePath has and whatever format
        ' ImageData was loaded from.
        Try
            'ファイル保存
            ImageData.Save(FilePath, ImageFormat.Jpeg)
            typCommonStatus.status = msysNOERROR

        Catch ex As Exception
            typCommonStatus.status = msysACCERROR
        End Try

        Return typCommonStatus

    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：ディレクトリ生成
    '   引数：
    '       DirectoryPath : ディレクトリパス
    '   戻値：TypeM_CommonStatus 共通構造体
    '------------------------------------------------------------------------------------------------
    Public Function ModelCommonCreateDirectory(ByVal DirectoryPath As String) As TypeM_CommonStatus

        Dim typCommonStatus As New TypeM_CommonStatus    '処理結果

        ' Directory.CreateDirectory also creates missing parent folders and succeeds when the
        ' folder already exists, so an existing directory still gives msysNOERROR.
        Try
            'ディレクトリ生成
            Directory.CreateDirectory(DirectoryPath)
            typCommonStatus.status = msysNOERROR

        Catch ex As Exception
            typCommonStatus.status = msysACCERROR
        End Try

        Return typCommonStatus

    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：ストリーム書き込み
    '   引数：
    '       FilePathName : ファイルパス+ファイル名
    '       WriteData : 書き込みデータ
    '   戻値：TypeM_CommonStatus 共通構造体
    '------------------------------------------------------------------------------------------------
    Public Function ModelCommonStreamWrite(ByVal FilePathName As String, ByVal WriteData As String, ByVal Encoding As System.Text.Encoding) As TypeM_CommonStatus

        Dim typCommonStatus As New TypeM_CommonStatus    '処理結果

        Dim objFileStream As StreamWriter
        ' The writer is opened with append set to False, so an existing file is truncated and
        ' fully replaced by WriteData in the caller's Encoding.
        Try
            'ストリーム書き込み
            objFileStream = New StreamWriter(FilePathName, False, Encoding)
            objFileStream.Write(WriteData)
            objFileStream.Close()
            ' Success is reported only after Close has run, which flushes the buffered text to
            ' disk.
            typCommonStatus.status = msysNOERROR

        Catch ex As Exception

            typCommonStatus.status = msysACCERROR

        End Try

        Return typCommonStatus

    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：ストリーム読み込み
    '   引数：
    '       FileName : ファイル名
    '   戻値：TypeM_CommonStreamReader 共通構造体
    '------------------------------------------------------------------------------------------------
    Public Function ModelCommonStreamReader(ByVal FileName As String, ByVal Encoding As System.Text.Encoding) As TypeM_CommonStreamReader

        Dim typStreamReader As New TypeM_CommonStreamReader     '処理結果
        Dim objFileStream As StreamReader

        ' FileName is resolved against the folder of the running assembly, not the current
        ' directory, and a backslash is inserted between them. FileName is therefore expected to
        ' be a bare name or a relative path.
        Try
            'ファイル読み込み
            objFileStream = New StreamReader(Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) & "\" & FileName, Encoding)
            ' ReadToEnd loads the whole file into one string. On any failure this assignment is
            ' skipped and ReadData stays Nothing.
            typStreamReader.ReadData = objFileStream.ReadToEnd
            objFileStream.Close()

            typStreamReader.status = msysNOERROR

        Catch ex As Exception

            typStreamReader.status = msysACCERROR
        End Try

        Return typStreamReader
    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：データログメインリストの取得
    '   
    '   戻値：TypeM_CommonMainList　共通構造体
    '------------------------------------------------------------------------------------------------
    Public Function ModelCommonMainList() As TypeM_CommonMainList
        Dim intCount As Integer
        Dim typSelectDivelogList As ModuleModelSelect.TypeM_SelectDivelogList   '処理結果
        Dim typCommonMainList As New TypeM_CommonMainList

        '構造体初期化
        typSelectDivelogList = New ModuleModelSelect.TypeM_SelectDivelogList

        ' The lists start empty so a failed query still hands the caller empty lists instead of
        ' Nothing.
        typCommonMainList.DiveDateTime = New ArrayList
        typCommonMainList.Entry = New ArrayList
        typCommonMainList.Location = New ArrayList
        typCommonMainList.LogId = New ArrayList

        'データログリストの取得
        typSelectDivelogList = ModuleModelSelect.ModelSelectDivelogList()
        ' On failure the query's lists are not used at all, and the empty lists created above are
        ' returned.
        If typSelectDivelogList.status = msysNOERROR Then
            typCommonMainList.LogId = typSelectDivelogList.LogId
            typCommonMainList.Location = typSelectDivelogList.Location
            typCommonMainList.Entry = typSelectDivelogList.Entry

            ' DiveDateTime is filled from StartTime, while the loop bound comes from DiveDate's
            ' count. Both lists must therefore have the same length.
            For intCount = 0 To typSelectDivelogList.DiveDate.Count - 1
                ' Index intCount of DiveDateTime comes from the same index of StartTime, so item i
                ' in every list of the result describes the same dive.
                typCommonMainList.DiveDateTime.Add(typSelectDivelogList.StartTime.Item(intCount))
            Next
        End If

        ' The status of the list query is passed through unchanged. On failure the lists stay
        ' empty.
        typCommonMainList.status = typSelectDivelogList.status
        Return typCommonMainList

    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：リストア処理(1to1)
    '   引数：
    '   戻値：Boolean 結果(True:成功/False:失敗)
    '------------------------------------------------------------------------------------------------
    Public Function ModelRestore1to1(ByVal oldConnection As OleDbConnection) As Boolean

        ' Copies MSTGENERAL, TRNDIVELOG, TRNDIVEPHOTO and TRNEQUIPMENT from oldConnection into the
        ' open database. Returns False on the first exception of any kind, leaving whatever was
        ' already written inside the caller's transaction.
        Dim strSQL As String
        ' One command object serves every statement in turn. Connection, CommandText and, for
        ' writes, Transaction are reassigned before each execution.
        Dim adcmCommand As OleDbCommand = New OleDbCommand
        Dim adrReader As OleDbDataReader

        ' The target tables are emptied first and the old rows are copied afterwards, in the order
        ' MSTGENERAL, TRNDIVELOG, TRNDIVEPHOTO, TRNEQUIPMENT.
        Try
            '===========================
            'テーブル初期化
            '===========================
            'すべてのレコードを削除する。
            strSQL = "delete * from MSTGENERAL where MASTERKEY <> 'DLOGVER'"
            ' Every delete and insert runs on gadoConnection inside gadoTransaction. Rows whose
            ' MASTERKEY is 'DLOGVER' are neither deleted here nor copied below, so the open
            ' database keeps its own rows for that key.
            adcmCommand.Connection = gadoConnection
            adcmCommand.Transaction = gadoTransaction
            adcmCommand.CommandText = strSQL
            adcmCommand.ExecuteNonQuery()
            adcmCommand.Dispose()

            'すべてのレコードを削除する。
            strSQL = "delete * from TRNDIVELOG"
            ' All dive logs are removed. They are refilled only from oldConnection's TRNDIVELOG
            ' below.
            adcmCommand.Connection = gadoConnection
            adcmCommand.Transaction = gadoTransaction
            adcmCommand.CommandText = strSQL
            adcmCommand.ExecuteNonQuery()
            adcmCommand.Dispose()

            'すべてのレコードを削除する。
            strSQL = "delete * from TRNDIVEPHOTO"
            adcmCommand.Connection = gadoConnection
            adcmCommand.Transaction = gadoTransaction
            adcmCommand.CommandText = strSQL
            adcmCommand.ExecuteNonQuery()
            adcmCommand.Dispose()

            'すべてのレコードを削除する。
            strSQL = "delete * from TRNEQUIPMENT"
            adcmCommand.Connection = gadoConnection
            adcmCommand.Transaction = gadoTransaction
            adcmCommand.CommandText = strSQL
            adcmCommand.ExecuteNonQuery()
            adcmCommand.Dispose()


            '===========================
            'データコピー
            '===========================
            strSQL = "select * from MSTGENERAL where MASTERKEY <> 'DLOGVER'"
            ' Reads go to oldConnection, the database being restored from.
            adcmCommand.Connection = oldConnection
            adcmCommand.CommandText = strSQL
            ' This reader stays open on oldConnection while each row is written through
            ' gadoConnection inside the loop.
            adrReader = adcmCommand.ExecuteReader()
            adcmCommand.Dispose()

            While adrReader.Read = True
                strSQL = "insert into MSTGENERAL ("
                strSQL = strSQL & "MASTERKEY,"
                strSQL = strSQL & "ID,"
                strSQL = strSQL & "ITEM1,"
                strSQL = strSQL & "ITEM2,"
                strSQL = strSQL & "ITEM3,"
                strSQL = strSQL & "SORTNO "
                strSQL = strSQL & " ) values ("
                ' Text columns are quoted with single quotes after passing through
                ' gstrFncReplaceString. Numeric columns are concatenated unquoted.
                strSQL = strSQL & "'" & gstrFncReplaceString(CType(adrReader("MASTERKEY"), String)) & "',"
                ' ID and SORTNO are copied as they were read, so the sort order of master entries
                ' carries over unchanged.
                strSQL = strSQL & adrReader.Item("ID") & ","
                strSQL = strSQL & "'" & gstrFncReplaceString(CType(adrReader("ITEM1"), String)) & "',"
                strSQL = strSQL & "'" & gstrFncReplaceString(CType(adrReader("ITEM2"), String)) & "',"
                strSQL = strSQL & "'" & gstrFncReplaceString(CType(adrReader("ITEM3"), String)) & "',"
                strSQL = strSQL & adrReader.Item("SORTNO") & ")"

                adcmCommand.Connection = gadoConnection
                adcmCommand.Transaction = gadoTransaction
                adcmCommand.CommandText = strSQL
                ' Each source row produces one INSERT statement, executed immediately.
                adcmCommand.ExecuteNonQuery()
            End While
            adrReader.Close()
            adcmCommand.Dispose()


            ' Dive logs are copied only after the master rows their codes refer to, such as
            ' WEATHER, are in place.
            strSQL = "select * from TRNDIVELOG"
            adcmCommand.Connection = oldConnection
            adcmCommand.CommandText = strSQL
            adrReader = adcmCommand.ExecuteReader()
            adcmCommand.Dispose()
            While adrReader.Read = True
                strSQL = "insert into TRNDIVELOG ("
                ' The column list and the value list below must stay in the same order and count.
                ' STPRESSUE is used as it stands, both here and in the reader lookup.
                strSQL = strSQL & "ID,"
                strSQL = strSQL & "DIVEDATE,"
                strSQL = strSQL & "LOCATION,"
                strSQL = strSQL & "ENTRY,"
                strSQL = strSQL & "MAP1,"
                strSQL = strSQL & "MAP2,"
                strSQL = strSQL & "STTTIME, "
                strSQL = strSQL & "ENTIME, "
                strSQL = strSQL & "DIVETIME, "
                strSQL = strSQL & "STPRESSUE, "
                strSQL = strSQL & "ENPRESSURE, "
                strSQL = strSQL & "AVEDEPTH, "
                strSQL = strSQL & "MAXDEPTH, "
                strSQL = strSQL & "SAFETYFLAG, "
                strSQL = strSQL & "SAFETYDEPTH, "
                strSQL = strSQL & "SAFETYTIME, "
                strSQL = strSQL & "WEATHER, "
                strSQL = strSQL & "TEMPERATURE, "
                strSQL = strSQL & "MINWATERTEMP, "
                strSQL = strSQL & "MAXWATERTEMP, "
                strSQL = strSQL & "TRANSPARENCY, "
                strSQL = strSQL & "WAVE, "
                strSQL = strSQL & "FLOW, "
                strSQL = strSQL & "SURF, "
                strSQL = strSQL & "SWELL, "
                strSQL = strSQL & "OTHERSFLAG, "
                strSQL = strSQL & "OTHERS, "
                strSQL = strSQL & "TANKTYPE, "
                strSQL = strSQL & "TANKCAPACITY, "
                strSQL = strSQL & "AIRTYPE, "
                strSQL = strSQL & "SUIT, "
                strSQL = strSQL & "WEIGHT, "
                strSQL = strSQL & "BUDDY, "
                strSQL = strSQL & "SERVICE, "
                strSQL = strSQL & "GUIDE, "
                strSQL = strSQL & "COMMENT, "
                strSQL = strSQL & "MAPURL "
                strSQL = strSQL & ") values ("
                ' IDs are copied unchanged rather than generated, so rows in all four tables keep
                ' the keys they had in the old database.
                strSQL = strSQL & adrReader.Item("ID") & ","
                ' Dates, times and decimals go in as ? parameters, so that no culture writes them
                ' as text (a day-first date or a decimal comma).
                strSQL = strSQL & "?,"
                ' OleDb binds ? placeholders by position and ignores the "?" names. Each
                ' AddWithValue must therefore follow the same order as its ? in the text, and the
                ' values keep the types the reader returned.
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("DIVEDATE"))
                strSQL = strSQL & "'" & gstrFncReplaceString(CType(adrReader("LOCATION"), String)) & "',"
                ' ENTRY, DIVETIME, SAFETYFLAG, WEATHER, WAVE, FLOW, SURF, SWELL, OTHERSFLAG,
                ' TANKTYPE, AIRTYPE and SUIT are inlined as plain numbers, while the columns sent
                ' as ? keep their reader types.
                strSQL = strSQL & adrReader.Item("ENTRY") & ","
                strSQL = strSQL & "?,"
                ' The map coordinates are sent as parameters, so fractional values reach the
                ' database without being turned into text first.
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("MAP1"))
                strSQL = strSQL & "?,"
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("MAP2"))
                strSQL = strSQL & "?,"
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("STTTIME"))
                strSQL = strSQL & "?,"
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("ENTIME"))
                strSQL = strSQL & adrReader.Item("DIVETIME") & ","
                strSQL = strSQL & "?,"
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("STPRESSUE"))
                strSQL = strSQL & "?,"
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("ENPRESSURE"))
                strSQL = strSQL & "?,"
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("AVEDEPTH"))
                strSQL = strSQL & "?,"
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("MAXDEPTH"))
                strSQL = strSQL & adrReader.Item("SAFETYFLAG") & ","
                strSQL = strSQL & "?,"
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("SAFETYDEPTH"))
                strSQL = strSQL & "?,"
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("SAFETYTIME"))
                strSQL = strSQL & adrReader.Item("WEATHER") & ","
                strSQL = strSQL & "?,"
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("TEMPERATURE"))
                strSQL = strSQL & "?,"
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("MINWATERTEMP"))
                strSQL = strSQL & "?,"
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("MAXWATERTEMP"))
                strSQL = strSQL & "?,"
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("TRANSPARENCY"))
                strSQL = strSQL & adrReader.Item("WAVE") & ","
                strSQL = strSQL & adrReader.Item("FLOW") & ","
                strSQL = strSQL & adrReader.Item("SURF") & ","
                strSQL = strSQL & adrReader.Item("SWELL") & ","
                strSQL = strSQL & adrReader.Item("OTHERSFLAG") & ","
                strSQL = strSQL & "'" & gstrFncReplaceString(CType(adrReader("OTHERS"), String)) & "',"
                strSQL = strSQL & adrReader.Item("TANKTYPE") & ","
                strSQL = strSQL & "?,"
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("TANKCAPACITY"))
                strSQL = strSQL & adrReader.Item("AIRTYPE") & ","
                strSQL = strSQL & adrReader.Item("SUIT") & ","
                strSQL = strSQL & "?,"
                adcmCommand.Parameters.AddWithValue("?", adrReader.Item("WEIGHT"))
                strSQL = strSQL & "'" & gstrFncReplaceString(CType(adrReader("BUDDY"), String)) & "',"
                strSQL = strSQL & "'" & gstrFncReplaceString(CType(adrReader("SERVICE"), String)) & "',"
                strSQL = strSQL & "'" & gstrFncReplaceString(CType(adrReader("GUIDE"), String)) & "',"
                strSQL = strSQL & "'" & gstrFncReplaceString(CType(adrReader("COMMENT"), String)) & "',"
                ' MAPURL is the last value and closes the VALUES list with ")".
                strSQL = strSQL & "'" & gstrFncReplaceString(CType(adrReader("MAPURL"), String)) & "')"

                adcmCommand.Connection = gadoConnection
                adcmCommand.Transaction = gadoTransaction
                adcmCommand.CommandText = strSQL
                adcmCommand.ExecuteNonQuery()
                ' Clearing is needed before the next row. Otherwise that row's statement would
                ' bind the previous row's values first and end up with more parameters than
                ' placeholders.
                adcmCommand.Parameters.Clear()
            End While
            adrReader.Close()
            adcmCommand.Dispose()


            ' Photo rows copy only the ID and the stored IMAGEPATH text. The image files
            ' themselves are not touched by this method.
            strSQL = "select * from TRNDIVEPHOTO"
            adcmCommand.Connection = oldConnection
            adcmCommand.CommandText = strSQL
            adrReader = adcmCommand.ExecuteReader()
            adcmCommand.Dispose()
            While adrReader.Read = True
                strSQL = "insert into TRNDIVEPHOTO ("
                strSQL = strSQL & "ID,"
                strSQL = strSQL & "IMAGEPATH "
                strSQL = strSQL & " ) values ("
                strSQL = strSQL & adrReader.Item("ID") & ","
                strSQL = strSQL & "'" & gstrFncReplaceString(CType(adrReader("IMAGEPATH"), String)) & "')"

                adcmCommand.Connection = gadoConnection
                adcmCommand.Transaction = gadoTransaction
                adcmCommand.CommandText = strSQL
                adcmCommand.ExecuteNonQuery()
            End While
            adrReader.Close()
            adcmCommand.Dispose()


            ' Equipment rows pair a dive log ID with an EQUIPMENTID, both inlined as numbers.
            strSQL = "select * from TRNEQUIPMENT"
            adcmCommand.Connection = oldConnection
            adcmCommand.CommandText = strSQL
            adrReader = adcmCommand.ExecuteReader()
            adcmCommand.Dispose()
            While adrReader.Read = True
                strSQL = "insert into TRNEQUIPMENT ("
                strSQL = strSQL & "ID,"
                strSQL = strSQL & "EQUIPMENTID "
                strSQL = strSQL & " ) values ("
                strSQL = strSQL & adrReader.Item("ID") & ","
                strSQL = strSQL & adrReader.Item("EQUIPMENTID") & ")"

                adcmCommand.Connection = gadoConnection
                adcmCommand.Transaction = gadoTransaction
                adcmCommand.CommandText = strSQL
                adcmCommand.ExecuteNonQuery()
            End While
            adrReader.Close()
            adcmCommand.Dispose()
            ' True is returned only after all four tables are copied. Committing or rolling back
            ' gadoTransaction is left to the caller.
            Return True

        Catch ex As Exception
            ' VB starts adrReader as Nothing, so a failure before the first ExecuteReader skips
            ' the Close. Otherwise the open reader on oldConnection is released before returning.
            If Not IsNothing(adrReader) Then adrReader.Close()
            Return False
        End Try

    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：データコネクション(Access/Jet) Open 
    '   引数：
    '         Password   : パスワード
    '         Lock       : ロック権限 TRUE:read FALSE: write/read/delete
    '   戻値：なし
    '   機能説明：
    '------------------------------------------------------------------------------------------------
    Public Sub ModelConnectionOpenPassword(ByVal Password As String, ByVal Lock As Boolean)

        ' An OleDbException leaves gadoConnection as Nothing, so callers must check it after this
        ' call. Any other exception shows its message and ends the application. Trailing spaces in
        ' Password are trimmed before use.
        Try
            ' A new connection object replaces whatever gadoConnection held, without closing it
            ' here. Callers should run ModelConnectionClose before opening again.
            gadoConnection = New OleDbConnection()
            ' Lock True adds a Mode that denies other openers both read and write access to the
            ' database file.
            If Lock = True Then
                ' The database file comes from gstrFncDataBasePath, and the Jet database password
                ' goes in the connection string.
                gadoConnection.ConnectionString _
                 = _
                 "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & gstrFncDataBasePath() & _
                 "; Jet OLEDB:Database Password=" & RTrim(Password) & _
                 "; Mode=Share Deny Read|SHare Deny Write"
            Else
                ' Without a Mode setting the provider's default sharing applies, so other
                ' processes may open the same file.
                gadoConnection.ConnectionString _
                = _
                "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & gstrFncDataBasePath() & _
                "; Jet OLEDB:Database Password=" & RTrim(Password) & ";"

            End If
            ' A wrong password, a missing file or an exclusive lock held elsewhere raise
            ' OleDbException here, which lands in the first Catch.
            gadoConnection.Open()
        Catch objError As OleDbException
            gadoConnection = Nothing
        Catch objError As Exception
            ' The End statement after the message stops the process at once, so the caller never
            ' gets control back on this path.
            MsgBox(objError.Message)
            End
        End Try
    End Sub

    '------------------------------------------------------------------------------------------------
    '   機能：データコネクション(Access/Jet) Close
    '   引数：なし
    '   戻値：なし
    '   機能説明：
    '------------------------------------------------------------------------------------------------
    Public Sub ModelConnectionClose()

        ' The transaction is disposed before the connection is closed. Both globals are then reset
        ' to Nothing so that the next open starts from a clean state.
        If IsNothing(gadoTransaction) Then
        Else
            gadoTransaction.Dispose()
        End If
        If IsNothing(gadoConnection) Then
        Else
            ' Close is called on a connection that may already be closed, which OleDbConnection
            ' allows.
            gadoConnection.Close()
        End If
        gadoTransaction = Nothing
        ' Leaving both globals as Nothing lets code that checks IsNothing(gadoConnection) see that
        ' no database is open.
        gadoConnection = Nothing
    End Sub

End Module
