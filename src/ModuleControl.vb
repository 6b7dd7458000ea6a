' Controller functions sit between the forms and the Model* data functions: each takes form input,
' calls the model select, insert, update or delete functions, and returns a small structure whose
' status holds msysNOERROR, msysACCERROR or msysNODATA, or a Boolean. Functions that write begin a
' transaction on gadoConnection and store it in the shared gadoTransaction. They roll back at the
' first failed check and commit only at the end. The map and logbook functions read HTML and CSS
' templates, replace %{NAME} placeholders with log values, and write the result to a temp file or
' to the chosen output folder. The connection must be opened through ControlFormMainLoad or
' ControlSystemReStart before the other functions run, and ControlSystemEnd closes it.
Option Explicit On

Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.IO
Imports MimeRio.ModuleModelCommon
Imports MimeRio.ModuleModelInsert
Imports MimeRio.ModuleModelUpdate
Imports MimeRio.ModuleModelSelect
Imports MimeRio.ModuleModelDelete

''' <summary>
''' Apart from the Private helper Connection, the functions keep no state of their own; they share
''' gadoConnection, gadoTransaction and gtypSetting, and each result structure is declared just
''' above the function that fills it.
''' </summary>
Module ModuleControl

#Region "FormDivelogOptionOk"
    '/// From:FormDivelogOption
    '/// Event: OK Button Click
    '/// Function:入力されたOptions情報を保存する
    Structure TypeC_FormOptionOk_in
        ''' <summary>
        ''' ControlFormOptionOk saves each field as item1 of the general-master row whose key is the
        ''' field's own name and whose id is 0; ControlFormMainLoad reads the same six keys back.
        ''' </summary>
        Dim UnitPressure As String
        Dim UnitTemperature As String
        Dim UnitWeight As String
        Dim HtmlFont As String
        Dim HtmlH1Color As String
        Dim HtmlTHBKColor As String
    End Structure
    ''' <summary>
    ''' Result of ControlFormOptionOk: status is msysNOERROR after the commit or msysACCERROR after
    ''' a rollback.
    ''' </summary>
    Structure TypeC_CommonStatus
        Dim status As Integer
    End Structure
    ''' <summary>
    ''' Saves the six option values one row at a time inside a single transaction. The steps run in
    ''' a fixed order, and the first ModelUpdateGeneral that returns False rolls back every earlier
    ''' update of this call, so either all six values change or none do. The strings are not
    ''' checked, so empty text is stored as given.
    ''' </summary>
    Public Function ControlFormOptionOk(ByVal InData As TypeC_FormOptionOk_in) As TypeC_CommonStatus
        ' One structure is reused for all six rows; every field is reassigned before each call, so
        ' no value from the previous key carries into the next.
        Dim UpdateGeneral As TypeM_UpdateGeneral

        '状態を初期化する
        UpdateGeneral = New TypeM_UpdateGeneral

        'Transaction処理を開始する
        gadoTransaction = gadoConnection.BeginTransaction

        'UnitPressureを更新する
        UpdateGeneral.key = "UnitPressure"
        ' Option rows use id 0 and sortno 0, the same id that ControlFormMainLoad passes to
        ' ModelSelectGeneral when it reads them back; item2 and item3 are cleared because only
        ' item1 holds the value.
        UpdateGeneral.id = 0
        UpdateGeneral.item1 = InData.UnitPressure
        UpdateGeneral.item2 = ""
        UpdateGeneral.item3 = ""
        UpdateGeneral.sortno = 0
        ' Success falls through to the next key; only the Else path acts, setting the error status
        ' and rolling back before leaving.
        If ModelUpdateGeneral(UpdateGeneral) Then
        Else
            ControlFormOptionOk.status = msysACCERROR
            gadoTransaction.Rollback()
            Exit Function
        End If

        'UnitTemperatureを更新する
        UpdateGeneral.key = "UnitTemperature"
        UpdateGeneral.id = 0
        UpdateGeneral.item1 = InData.UnitTemperature
        UpdateGeneral.item2 = ""
        UpdateGeneral.item3 = ""
        UpdateGeneral.sortno = 0
        If ModelUpdateGeneral(UpdateGeneral) Then
        Else
            ControlFormOptionOk.status = msysACCERROR
            gadoTransaction.Rollback()
            Exit Function
        End If

        'UnitWeightを更新する
        UpdateGeneral.key = "UnitWeight"
        UpdateGeneral.id = 0
        UpdateGeneral.item1 = InData.UnitWeight
        UpdateGeneral.item2 = ""
        UpdateGeneral.item3 = ""
        UpdateGeneral.sortno = 0
        If ModelUpdateGeneral(UpdateGeneral) Then
        Else
            ControlFormOptionOk.status = msysACCERROR
            gadoTransaction.Rollback()
            Exit Function
        End If

        'HtmlFontを更新する
        UpdateGeneral.key = "HtmlFont"
        UpdateGeneral.id = 0
        UpdateGeneral.item1 = InData.HtmlFont
        UpdateGeneral.item2 = ""
        UpdateGeneral.item3 = ""
        UpdateGeneral.sortno = 0
        If ModelUpdateGeneral(UpdateGeneral) Then
        Else
            ControlFormOptionOk.status = msysACCERROR
            gadoTransaction.Rollback()
            Exit Function
        End If

        'HtmlH1Colorを更新する
        UpdateGeneral.key = "HtmlH1Color"
        UpdateGeneral.id = 0
        UpdateGeneral.item1 = InData.HtmlH1Color
        UpdateGeneral.item2 = ""
        UpdateGeneral.item3 = ""
        UpdateGeneral.sortno = 0
        If ModelUpdateGeneral(UpdateGeneral) Then
        Else
            ControlFormOptionOk.status = msysACCERROR
            gadoTransaction.Rollback()
            Exit Function
        End If

        'HtmlTHBKColorを更新する
        UpdateGeneral.key = "HtmlTHBKColor"
        UpdateGeneral.id = 0
        UpdateGeneral.item1 = InData.HtmlTHBKColor
        UpdateGeneral.item2 = ""
        UpdateGeneral.item3 = ""
        UpdateGeneral.sortno = 0
        If ModelUpdateGeneral(UpdateGeneral) Then
        Else
            ControlFormOptionOk.status = msysACCERROR
            gadoTransaction.Rollback()
            Exit Function
        End If

        'Transaction処理を終了する
        gadoTransaction.Commit()
        ' Commit is reached only when all six updates succeeded; the transaction object is then
        ' disposed, and the next writing function stores a new one in gadoTransaction.
        gadoTransaction.Dispose()

        '関数に成功ステータスを返す
        ControlFormOptionOk.status = msysNOERROR
    End Function
#End Region

#Region "FormMainDiveMap"
    '/// From:FormMainDiveMap
    '/// Event: FormShow
    '/// Function:指定されたログNoの潜水マップを表示する
    Structure TypeC_FormMainDiveMap
        ''' <summary>
        ''' status is msysNOERROR, msysNODATA when the log has no coordinates, or msysACCERROR;
        ''' MapFilePath is set only on success and otherwise stays Nothing.
        ''' </summary>
        Dim status As Integer
        Dim MapFilePath As String
    End Structure
    ''' <summary>
    ''' Builds a one-pin map page for a single log. It loads the log, stops when both coordinates
    ''' are zero, reads the base and pin templates, fills the placeholders, writes the page to
    ''' DiveMap.html in the temp folder and returns that path for the form to show.
    ''' </summary>
    Public Function ControlFormMainDiveMap(ByVal LogId As Integer) As TypeC_FormMainDiveMap
        Dim DiveLog As TypeM_SelectDivelog
        Dim DiveMapHtml As TypeM_CommonStreamReader
        Dim LogBookMapShapeHtml As TypeM_CommonStreamReader
        Dim MapDescription As TypeM_CommonMapDescription
        Dim outHtml As String
        Dim Common As TypeM_CommonStatus

        '状態を初期化する
        DiveLog = New TypeM_SelectDivelog
        ' These New values are replaced by the model calls below; they only give each variable a
        ' value before its first real assignment.
        DiveMapHtml = New TypeM_CommonStreamReader
        LogBookMapShapeHtml = New TypeM_CommonStreamReader
        Common = New TypeM_CommonStatus
        MapDescription = New TypeM_CommonMapDescription

        'LogIdのDivelog情報を取得する
        DiveLog = ModelSelectDivelog(LogId)

        ' Only a successful read goes on. A log with one coordinate zero, say Map1 = 0 and Map2
        ' nonzero, still gets a map, because the stop needs both to be zero.
        Select Case DiveLog.status

            Case msysNOERROR
                '地図情報を持っていない場合処理を終了する
                If DiveLog.Map1 = 0 And DiveLog.Map2 = 0 Then
                    ControlFormMainDiveMap.status = msysNODATA
                    Exit Function
                End If
            Case Else
                '処理異常エラーを返し処理を終了する
                ControlFormMainDiveMap.status = msysACCERROR
                Exit Function
        End Select

        'DiveMap_BaseHtmlファイルを読み込む
        DiveMapHtml = ModelCommonStreamReader("divemap_base.html", Encoding.UTF8)
        ' Only msysACCERROR ends the function here; a status matching neither case leaves the
        ' Select without action and processing goes on.
        Select Case DiveMapHtml.status

            Case msysNOERROR

            Case msysACCERROR
                ControlFormMainDiveMap.status = msysACCERROR
                Exit Function

        End Select

        'LogBookMapHtmlファイルを読み込む
        LogBookMapShapeHtml = ModelCommonStreamReader("divemap_obj.html", Encoding.UTF8)
        ' The pin template is read as a separate piece so that the multi-log functions can repeat
        ' it once per log; here it is used once.
        Select Case LogBookMapShapeHtml.status

            Case msysNOERROR

            Case msysACCERROR
                ControlFormMainDiveMap.status = msysACCERROR
                Exit Function

        End Select

        'Htmlの編集を行う
        '初期表示位置
        outHtml = DiveMapHtml.ReadData
        ' The coordinates go into the page twice: LOADLAT and LOADLONG set where the view opens,
        ' while LAT and LONG below fill the pin. Map1 and Map2 are Decimal and become text through
        ' the implicit conversion that Replace's String parameter brings.
        outHtml = outHtml.Replace("%{LOADLAT}", DiveLog.Map1)
        ' The pin text is pasted in through %{OBJSHAPE} before LAT, LONG, TITLE and DESCRIPTION
        ' are replaced, so those replacements reach the pin's own placeholders. Replace changes
        ' every occurrence, so a %{TITLE} in the base page and one in the pin both get the
        ' location. This single-log map opens at size 12, while the multi-log and export maps use
        ' 3.
        outHtml = outHtml.Replace("%{LOADLONG}", DiveLog.Map2)
        '初期表示サイズ
        outHtml = outHtml.Replace("%{SIZE}", "12")

        'ログデータオブジェクト(ピン)
        outHtml = outHtml.Replace("%{OBJSHAPE}", LogBookMapShapeHtml.ReadData)

        'マップ座標１
        outHtml = outHtml.Replace("%{LAT}", DiveLog.Map1)
        'マップ座標２
        outHtml = outHtml.Replace("%{LONG}", DiveLog.Map2)
        'タイトル
        outHtml = outHtml.Replace("%{TITLE}", DiveLog.Location)
        'ポップアップウィンドウの作成
        MapDescription = ModelCommonMapDescription(DiveLog)
        ' A failed description still leaves a usable map: the pin's popup is emptied instead of
        ' the function failing.
        If MapDescription.status = msysNOERROR Then
            'ポップアップウィンドウ内容を設定
            outHtml = outHtml.Replace("%{DESCRIPTION}", MapDescription.Description)
        Else
            'ポップアップウィンドウ内容を消去
            outHtml = outHtml.Replace("%{DESCRIPTION}", "")
        End If

        'Htmlファイルを出力(いったん一時パスに保存する)
        Common = ModelCommonStreamWrite(System.IO.Path.GetTempPath & "DiveMap.html", outHtml, Encoding.UTF8)
        ' The page always goes to the same temp name, DiveMap.html, also used by
        ' ControlFormMainMapShow, so each call overwrites the page the previous one wrote.
        ' GetTempPath returns a path ending in a separator, which is why plain concatenation gives
        ' a valid file path.
        Select Case Common.status
            Case msysNOERROR

            Case msysACCERROR
                ControlFormMainDiveMap.status = msysACCERROR
                Exit Function
        End Select

        '作成したファイルパスをいれる
        ControlFormMainDiveMap.MapFilePath = System.IO.Path.GetTempPath & "DiveMap.html"

        ControlFormMainDiveMap.status = msysNOERROR
    End Function

    '/// From:FormMainDiveMap
    '/// Event: FormShow
    '/// Function:指定されたログNoの潜水マップを表示する
    Structure TypeC_FormMainMapShow
        ''' <summary>
        ''' Same shape as TypeC_FormMainDiveMap; MapFilePath is set only on success.
        ''' </summary>
        Dim status As Integer
        Dim MapFilePath As String
    End Structure
    ''' <summary>
    ''' Builds one map page with a pin per log in the list. Unlike ControlFormMainDiveMap it starts
    ''' from a fixed view, skips logs that fail to load or have both coordinates zero instead of
    ''' failing, and returns msysNOERROR even when no pin is made, for example for an empty list, in
    ''' which case the page simply has no pins.
    ''' </summary>
    Public Function ControlFormMainMapShow(ByVal LogId As ArrayList) As TypeC_FormMainMapShow
        Dim DiveLog As TypeM_SelectDivelog
        Dim DiveMapHtml As TypeM_CommonStreamReader
        Dim LogBookMapShapeHtml As TypeM_CommonStreamReader
        Dim MapDescription As TypeM_CommonMapDescription
        Dim outHtml As String
        Dim outJsHtml As String
        Dim outMapShape As String
        Dim Common As TypeM_CommonStatus

        '状態を初期化する
        DiveLog = New TypeM_SelectDivelog
        DiveMapHtml = New TypeM_CommonStreamReader
        LogBookMapShapeHtml = New TypeM_CommonStreamReader
        Common = New TypeM_CommonStatus
        MapDescription = New TypeM_CommonMapDescription

        'DiveMap_BaseHtmlファイルを読み込む
        DiveMapHtml = ModelCommonStreamReader("divemap_base.html", Encoding.UTF8)
        ' As in ControlFormMainDiveMap, only msysACCERROR stops the function here.
        Select Case DiveMapHtml.status

            Case msysNOERROR

            Case msysACCERROR
                ControlFormMainMapShow.status = msysACCERROR
                Exit Function

        End Select

        'LogBookMapHtmlファイルを読み込む
        LogBookMapShapeHtml = ModelCommonStreamReader("divemap_obj.html", Encoding.UTF8)
        Select Case LogBookMapShapeHtml.status

            Case msysNOERROR

            Case msysACCERROR
                ControlFormMainMapShow.status = msysACCERROR
                Exit Function

        End Select

        'Htmlの編集を行う
        '初期表示位置
        outHtml = DiveMapHtml.ReadData
        ' The opening view uses fixed coordinate text and size 3 rather than any log's position,
        ' while ControlFormMainDiveMap centers on its one log at size 12.
        outHtml = outHtml.Replace("%{LOADLAT}", "13.429862")
        outHtml = outHtml.Replace("%{LOADLONG}", "144.622993")
        '初期表示サイズ
        outHtml = outHtml.Replace("%{SIZE}", "3")
        ' The page TITLE is replaced before any pin is inserted, so the %{TITLE} inside each pin
        ' survives and gets that log's location in the loop.
        outHtml = outHtml.Replace("%{TITLE}", "ダイビングマップ")

        'ログデータオブジェクト(ピン)
        outJsHtml = ""

        ' Each entry is turned into an Integer with CInt and looked up on its own; pins are
        ' appended in list order.
        For i As Integer = 0 To LogId.Count - 1

            'LogIdのDivelog情報を取得する
            DiveLog = ModelSelectDivelog(CInt(LogId.Item(i)))

            'LogIdの取得に成功?
            Select Case DiveLog.status

                ' Only logs read with msysNOERROR can give a pin; the Case Else below drops the
                ' rest without changing the status.
                Case msysNOERROR
                    '地図情報を持っていない場合次処理へ
                    If DiveLog.Map1 = 0 And DiveLog.Map2 = 0 Then
                    Else
                        ' ReadData is copied fresh for each log. Replace returns a new string, so
                        ' the template text itself keeps its placeholders for the next pass.
                        outMapShape = LogBookMapShapeHtml.ReadData
                        'マップ座標１
                        outMapShape = outMapShape.Replace("%{LAT}", DiveLog.Map1)
                        'マップ座標２
                        outMapShape = outMapShape.Replace("%{LONG}", DiveLog.Map2)
                        'タイトル
                        outMapShape = outMapShape.Replace("%{TITLE}", DiveLog.Location)
                        'ポップアップウィンドウの作成
                        MapDescription = ModelCommonMapDescription(DiveLog)
                        If MapDescription.status = msysNOERROR Then
                            'ポップアップウィンドウ内容を設定
                            outMapShape = outMapShape.Replace("%{DESCRIPTION}", MapDescription.Description)
                        Else
                            'ポップアップウィンドウ内容を消去
                            outMapShape = outMapShape.Replace("%{DESCRIPTION}", "")
                        End If

                        ' Example: three logs where the second has both coordinates zero give two
                        ' pin blocks, from the first and third logs, in that order.
                        outJsHtml = outJsHtml & outMapShape
                    End If

                Case Else
            End Select
        Next

        ' All pins go into the page in one replacement after the loop; with no pins the
        ' placeholder becomes empty text.
        outHtml = outHtml.Replace("%{OBJSHAPE}", outJsHtml)

        'Htmlファイルを出力(いったん一時パスに保存する)
        Common = ModelCommonStreamWrite(System.IO.Path.GetTempPath & "DiveMap.html", outHtml, Encoding.UTF8)
        ' Writes to the same temp DiveMap.html as the single-log map; only msysACCERROR is treated
        ' as a failure.
        Select Case Common.status
            Case msysNOERROR

            Case msysACCERROR
                ControlFormMainMapShow.status = msysACCERROR
                Exit Function
        End Select

        '作成したファイルパスをいれる
        ControlFormMainMapShow.MapFilePath = System.IO.Path.GetTempPath & "DiveMap.html"

        ControlFormMainMapShow.status = msysNOERROR
    End Function
#End Region

#Region "FormMainDivelogDelete"
    '/// From:FormMainDivelogDelete
    '/// Event: Form Show
    '/// Function: 指定ログとその画像、器材を削除する
    Structure TypeC_FormMainDivelogDelete
        ''' <summary>
        ''' After the deletes these lists hold the refreshed main list copied from
        ''' ModelCommonMainList; if that read fails they stay Nothing while status is still
        ''' msysNOERROR.
        ''' </summary>
        Dim status As Integer
        Dim LogId As ArrayList
        Dim Location As ArrayList
        Dim Entry As ArrayList
        Dim DiveDateTime As ArrayList
    End Structure
    ''' <summary>
    ''' Deletes each listed log with its photo rows and equipment rows, all in one transaction, then
    ''' returns the main list as it now stands. A failure on any id rolls back the whole call, so
    ''' logs deleted earlier in the loop come back as well.
    ''' </summary>
    Public Function ControlFormMainDivelogDelete(ByVal LogId As ArrayList) As TypeC_FormMainDivelogDelete
        Dim Common_MainList As TypeM_CommonMainList

        '状態を初期化する
        Common_MainList = New TypeM_CommonMainList

        'ログが複数の場合も一つ一つ削除を行う
        'Transaction処理を開始する
        gadoTransaction = gadoConnection.BeginTransaction
        ' For each id the order is the log row, then its photos, then its equipment; an empty list
        ' skips the loop, and only the list refresh and commit run.
        For i As Integer = 0 To LogId.Count - 1
            'Divelogを削除する
            If ModelDeleteDivelog(CInt(LogId.Item(i))) Then
            Else
                ControlFormMainDivelogDelete.status = msysACCERROR
                'Transaction処理を破棄
                gadoTransaction.Rollback()
                Exit Function
            End If

            'DivePhotoを削除する
            If ModelDeleteDivePhoto(CInt(LogId.Item(i))) Then
            Else
                ControlFormMainDivelogDelete.status = msysACCERROR
                'Transaction処理を破棄
                gadoTransaction.Rollback()
                Exit Function
            End If

            '器材情報を削除する
            If ModelDeleteEquipment(CInt(LogId.Item(i))) Then
            Else
                ControlFormMainDivelogDelete.status = msysACCERROR
                'Transaction処理を破棄
                gadoTransaction.Rollback()
                Exit Function
            End If
        Next

        '削除後のメインログのリストを作成する
        Common_MainList = ModelCommonMainList()
        ' The list is read while the transaction is still open, before the Commit below, and a
        ' failed read does not stop the commit.
        If Common_MainList.status = msysNOERROR Then
            'データを設定する
            ControlFormMainDivelogDelete.DiveDateTime = Common_MainList.DiveDateTime
            ControlFormMainDivelogDelete.Entry = Common_MainList.Entry
            ControlFormMainDivelogDelete.Location = Common_MainList.Location
            ControlFormMainDivelogDelete.LogId = Common_MainList.LogId
        End If

        ' Commit runs only when every delete in the loop succeeded.
        gadoTransaction.Commit()
        gadoTransaction.Dispose()

        '関数に成功ステータスを返す
        ControlFormMainDivelogDelete.status = msysNOERROR
    End Function
#End Region

#Region "FormMainHtmlOutput"
    '/// From:FormMainHtmlOutput
    '/// Event: OutputHtmlButton Click
    '/// Function:Divelogの情報をHtml出力する
    Structure TypeC_FormMainHtmlOutput
        ''' <summary>
        ''' Unlike the other result structures, status here is a Boolean: True after everything has
        ''' been written, False on the first failed template read or file write.
        ''' </summary>
        Dim status As Boolean
    End Structure
    ''' <summary>
    ''' Exports the listed logs as a browsable logbook: an HTML page named by OutputPath, a CSS file
    ''' and a _map.html page beside it, and an image folder holding a copy and a thumbnail of each
    ''' photo. It reads five templates, builds one table block and at most one map pin per log,
    ''' writes the three text files, then copies the photos in a second pass. LogNo gives the
    ''' displayed number for the log at the same index in LogId, so it needs at least as many items.
    ''' OutputPath's file name needs a dot, because the map name is cut at the last one.
    ''' </summary>
    Public Function ControlFormMainHtmlOutput(ByVal OutputPath As String, ByVal LogId As ArrayList, ByVal LogNo As ArrayList) As TypeC_FormMainHtmlOutput
        Dim DiveLogBookCssFileName As String
        Dim DiveLogBookHtmlFileName As String
        Dim DiveLogBookMapHtmlFileName As String
        Dim LogBookCss As TypeM_CommonStreamReader
        Dim LogBookHtml As TypeM_CommonStreamReader
        Dim LogBookTableHtml As TypeM_CommonStreamReader
        Dim DiveMapHtml As TypeM_CommonStreamReader
        Dim LogBookMapShapeHtml As TypeM_CommonStreamReader
        Dim MapDescription As TypeM_CommonMapDescription
        Dim Common As TypeM_CommonStatus
        Dim outCss As String
        Dim outHtml As String
        Dim outMapHtml As String
        Dim outLogBookTableHtml As String
        Dim outLogBookDivHtml As String
        Dim outLogBookMapHtml As String
        Dim outText As String
        Dim DiveLog As TypeM_SelectDivelog
        Dim General As TypeM_SelectGeneral
        Dim DiveTotalTime As TypeM_SelectDiveTotalTime
        Dim EquiomentSelectList As TypeM_SelectEquiomentSelectList
        Dim DivePhotoList As TypeM_SelectDivePhotoList
        Dim Image As System.Drawing.Image
        Dim PhotoFileName As String
        Dim outDir As String

        'リターンデータを初期化する
        ControlFormMainHtmlOutput = New TypeC_FormMainHtmlOutput

        '状態を初期化する
        LogBookCss = New TypeM_CommonStreamReader
        LogBookHtml = New TypeM_CommonStreamReader
        LogBookTableHtml = New TypeM_CommonStreamReader
        DiveMapHtml = New TypeM_CommonStreamReader
        LogBookMapShapeHtml = New TypeM_CommonStreamReader
        Common = New TypeM_CommonStatus
        DiveLog = New TypeM_SelectDivelog
        General = New TypeM_SelectGeneral
        DiveTotalTime = New TypeM_SelectDiveTotalTime
        EquiomentSelectList = New TypeM_SelectEquiomentSelectList
        DivePhotoList = New TypeM_SelectDivePhotoList
        MapDescription = New TypeM_CommonMapDescription

        '出力先のパスとファイル名を取得する
        outDir = OutputPath.Substring(0, OutputPath.LastIndexOfAny("\/".ToCharArray) + 1)

        ' outDir keeps the trailing separator, "\" or "/", and the other names are appended to it.
        ' A path with no separator gives an empty outDir and the current folder.
        DiveLogBookHtmlFileName = OutputPath.Substring(OutputPath.LastIndexOfAny("\/".ToCharArray) + 1)
        ' Example: OutputPath C:\out\log.html gives outDir C:\out\, the page log.html, the CSS
        ' log.css (text up to and including the last dot, plus css) and the map log_map.html (text
        ' before the last dot, plus _map.html).
        DiveLogBookCssFileName = DiveLogBookHtmlFileName.Substring(0, DiveLogBookHtmlFileName.LastIndexOf(".") + 1) & "css"
        DiveLogBookMapHtmlFileName = DiveLogBookHtmlFileName.Substring(0, DiveLogBookHtmlFileName.LastIndexOf(".")) & "_map.html"

        'DivelogBookHtml用CSSファイルを読み込む
        LogBookCss = ModelCommonStreamReader("logbook.css", Encoding.Default)
        ' Here any status other than msysNOERROR fails the export, unlike the map functions, which
        ' stop only on msysACCERROR.
        Select Case LogBookCss.status

            Case msysNOERROR

            Case Else
                ControlFormMainHtmlOutput.status = False
                Exit Function

        End Select

        'DivelogBookHtmlファイルを読み込む
        LogBookHtml = ModelCommonStreamReader("logbook_base.html", Encoding.Default)
        Select Case LogBookHtml.status

            Case msysNOERROR

            Case Else
                ControlFormMainHtmlOutput.status = False
                Exit Function

        End Select

        'LogBookTablettHtmlファイルを読み込む
        LogBookTableHtml = ModelCommonStreamReader("logbook_div.html", Encoding.Default)
        Select Case LogBookTableHtml.status

            Case msysNOERROR

            Case Else
                ControlFormMainHtmlOutput.status = False
                Exit Function

        End Select

        'DiveMap_BaseHtmlファイルを読み込む
        DiveMapHtml = ModelCommonStreamReader("divemap_base.html", Encoding.UTF8)
        Select Case DiveMapHtml.status

            Case msysNOERROR

            Case Else
                ControlFormMainHtmlOutput.status = False
                Exit Function

        End Select

        'LogBookMapHtmlファイルを読み込む
        LogBookMapShapeHtml = ModelCommonStreamReader("divemap_obj.html", Encoding.UTF8)
        Select Case LogBookMapShapeHtml.status

            Case msysNOERROR

            Case Else
                ControlFormMainHtmlOutput.status = False
                Exit Function

        End Select

        'ログブックCSSファイルを編集する
        outCss = LogBookCss.ReadData
        'フォントを設定する
        outCss = outCss.Replace("%{FONT}", gtypSetting.HtmlFont)
        'H1の色を設定する
        outCss = outCss.Replace("%{H1COLOR}", gtypSetting.HtmlH1Color)
        'TH背景色を設定する
        outCss = outCss.Replace("%{THBKCOLOR}", gtypSetting.HtmlTHBKColor)

        'ログブックHtmlの編集を行う
        'タイトル
        outHtml = LogBookHtml.ReadData
        ' The page's CSSFILE link gets only the file name, not a path, which works because the CSS
        ' is written into the same outDir. The CSS text above was filled from gtypSetting, so the
        ' export uses the font and colors current at call time.
        outHtml = outHtml.Replace("%{TITLE}", "ダイビングログ")
        'ヘッド
        outHtml = outHtml.Replace("%{HEAD}", "Diving Log Book")
        'CSSファイル名を設定する
        outHtml = outHtml.Replace("%{CSSFILE}", DiveLogBookCssFileName)

        '地図Htmlの編集を行う
        outMapHtml = DiveMapHtml.ReadData
        'タイトル
        outMapHtml = outMapHtml.Replace("%{TITLE}", "ダイビングマップ")
        'マップ座標１
        outMapHtml = outMapHtml.Replace("%{LOADLAT}", "35.675147")
        'マップ座標２
        outMapHtml = outMapHtml.Replace("%{LOADLONG}", "139.790039")
        '初期表示サイズ
        outMapHtml = outMapHtml.Replace("%{SIZE}", "3")

        'ダイビングログの内容を作成する
        outLogBookDivHtml = ""
        ' Two accumulators grow in step through the loop: outLogBookDivHtml gets one table block
        ' per readable log and outLogBookMapHtml one pin per readable log that has coordinates.
        ' The export map opens on fixed coordinate text at size 3, not on any log.
        outLogBookMapHtml = ""
        ' Each log is handled on its own; a log whose read fails is skipped with no block, no pin
        ' and no change to the result.
        For i As Integer = 0 To LogId.Count - 1

            'LogIdのログ情報を取得し、項目の置き換えを行う
            DiveLog = ModelSelectDivelog(CInt(LogId.Item(i)))
            Select Case DiveLog.status

                Case msysNOERROR
                    'DiveNo
                    outLogBookTableHtml = LogBookTableHtml.ReadData
                    ' LogNo gives the number shown, such as No.12 for an item of 12, which can
                    ' differ from the database id in LogId at the same index. The date below
                    ' carries the abbreviated weekday name of the current culture.
                    outLogBookTableHtml = outLogBookTableHtml.Replace("%{DIVENO}", "No." & LogNo.Item(i))

                    'ダイビング日付
                    outLogBookTableHtml = outLogBookTableHtml.Replace("%{DIVEDATE}", Format(DiveLog.DiveDate, "yyyy/M/d (ddd)"))
                    'ダイビングログエントリー
                    General = ModelSelectGeneral("ENTRY", DiveLog.Entry)
                    ' Entry, Weather, TankType, Suit and AirType are stored as ids;
                    ' ModelSelectGeneral turns each into its display name from item1 of the
                    ' matching master row.
                    If General.status = msysNOERROR Then
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{ENTRY}", General.item1)
                    Else
                        ' A failed lookup puts &nbsp; in the cell, as in the other lookups below.
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{ENTRY}", "&nbsp;")
                    End If
                    'ダイビング場所
                    outLogBookTableHtml = outLogBookTableHtml.Replace("%{LOCATION}", DiveLog.Location)
                    'ダイビング時間
                    outLogBookTableHtml = outLogBookTableHtml.Replace("%{DIVETIME}", gstrFncFormatTime(DiveLog.StartTime) & " - " & gstrFncFormatTime(DiveLog.EndTime) & " / " & gstrFormatHourMinute(CInt(DateDiff(DateInterval.Minute, DiveLog.StartTime, DiveLog.EndTime))))
                    'トータルダイビング時間
                    DiveTotalTime = ModelSelectDiveTotalTime(DiveLog.Id)
                    ' The duration above is DateDiff in minutes between start and end, for example
                    ' 10:00 to 10:45 gives 45. The total adds this dive's minutes to what
                    ' ModelSelectDiveTotalTime(DiveLog.Id) returns unless they are negative: 600
                    ' and a 45-minute dive give 645, while an end before the start leaves 600.
                    If DiveTotalTime.status = msysNOERROR Then
                        '潜水時間がマイナスの場合には０として計算をする
                        If DateDiff(DateInterval.Minute, DiveLog.StartTime, DiveLog.EndTime) < 0 Then
                            outLogBookTableHtml = outLogBookTableHtml.Replace("%{TOTALDIVETIME}", gstrFormatHourMinute(DiveTotalTime.DiveTotalTime))
                        Else
                            outLogBookTableHtml = outLogBookTableHtml.Replace("%{TOTALDIVETIME}", gstrFormatHourMinute(CInt(DiveTotalTime.DiveTotalTime + DateDiff(DateInterval.Minute, DiveLog.StartTime, DiveLog.EndTime))))
                        End If
                    Else
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{TOTALDIVETIME}", "&nbsp;")
                    End If

                    '潜水深度
                    If DiveLog.AveDepth = 0 Then
                        ' Depth has four cases: both zero gives &nbsp;, only one nonzero shows
                        ' that one, and both nonzero show average / maximum followed by a single
                        ' m.
                        If DiveLog.MaxDepth = 0 Then
                            outLogBookTableHtml = outLogBookTableHtml.Replace("%{DEPTH}", "&nbsp;")
                        Else
                            outLogBookTableHtml = outLogBookTableHtml.Replace("%{DEPTH}", gstrFncFormatNumeric(DiveLog.MaxDepth) & "m")
                        End If
                    Else
                        If DiveLog.MaxDepth = 0 Then
                            outLogBookTableHtml = outLogBookTableHtml.Replace("%{DEPTH}", gstrFncFormatNumeric(DiveLog.AveDepth) & "m")
                        Else
                            outLogBookTableHtml = outLogBookTableHtml.Replace("%{DEPTH}", gstrFncFormatNumeric(DiveLog.AveDepth) & " / " & gstrFncFormatNumeric(DiveLog.MaxDepth) & "m")
                        End If
                    End If

                    '潜水時残圧
                    If DiveLog.StartPressue = 0 And DiveLog.EndPressue = 0 Then
                        ' Pressure is blank only when both values are zero; otherwise both are
                        ' printed as raw numbers without gstrFncFormatNumeric, with the unit from
                        ' gtypSetting after the end value only, e.g. 200 - 50 then the unit.
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{PRESSUE}", "&nbsp;")
                    Else
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{PRESSUE}", DiveLog.StartPressue & " - " & DiveLog.EndPressue & gtypSetting.UnitPressure)
                    End If
                    '安全停止
                    If DiveLog.SafetyFlag Then
                        ' The flag alone decides: a set flag prints depth and time even when both
                        ' are 0.
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{SAFETY}", gstrFncFormatNumeric(DiveLog.SafetyDepth) & "m " & gstrFncFormatNumeric(DiveLog.SafetyTime) & "min")
                    Else
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{SAFETY}", "&nbsp;")
                    End If
                    '天候
                    General = ModelSelectGeneral("WEATHER", DiveLog.Weather)
                    If General.status = msysNOERROR Then
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{WEATHER}", General.item1)
                    Else
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{WEATHER}", "&nbsp;")
                    End If
                    '気温
                    If DiveLog.Temperature = 0 Then
                        ' Zero stands for no reading here, so a temperature of exactly 0 is left
                        ' blank like an unset one; transparency and weight below follow the same
                        ' zero rule.
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{TEMPERATURE}", "&nbsp;")
                    Else
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{TEMPERATURE}", gstrFncFormatNumeric(DiveLog.Temperature) & gtypSetting.UnitTemperature)
                    End If
                    '水温
                    If DiveLog.MinWaterTemp = 0 And DiveLog.MaxWaterTemp = 0 Then
                        ' Water temperature is blank only when minimum and maximum are both zero;
                        ' one zero and one set value still print as a range.
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{WATERTEMP}", "&nbsp;")
                    Else
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{WATERTEMP}", gstrFncFormatNumeric(DiveLog.MinWaterTemp) & " - " & gstrFncFormatNumeric(DiveLog.MaxWaterTemp) & gtypSetting.UnitTemperature)
                    End If
                    '透明度
                    If DiveLog.Transparency = 0 Then
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{TRANSPARENCY}", "&nbsp;")
                    Else
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{TRANSPARENCY}", gstrFncFormatNumeric(DiveLog.Transparency) & "m")
                    End If
                    '条件
                    outText = ""
                    ' Each set condition adds a word and a trailing space. With none set the cell
                    ' gets an empty string, not &nbsp;.
                    If DiveLog.Wave Then
                        outText = outText & "波 "
                    End If
                    If DiveLog.Flow Then
                        outText = outText & "流れ "
                    End If
                    If DiveLog.Surf Then
                        outText = outText & "サーフ "
                    End If
                    If DiveLog.Swell Then
                        outText = outText & "うねり "
                    End If
                    If DiveLog.OthersFlag Then
                        outText = outText & DiveLog.Others
                    End If
                    outLogBookTableHtml = outLogBookTableHtml.Replace("%{CONDITIONS}", outText)


                    'タンク
                    General = ModelSelectGeneral("TANKTYPE", DiveLog.TankType)
                    ' Tank type decides the cell: a failed TANKTYPE lookup gives &nbsp; even when
                    ' a capacity is stored, and a capacity of 0 shows the type alone.
                    If General.status = msysNOERROR Then

                        If DiveLog.TankCapacity = 0 Then
                            outLogBookTableHtml = outLogBookTableHtml.Replace("%{TANK}", General.item1)
                        Else
                            outLogBookTableHtml = outLogBookTableHtml.Replace("%{TANK}", General.item1 & " / " & gstrFncFormatNumeric(DiveLog.TankCapacity) & "L")
                        End If

                    Else
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{TANK}", "&nbsp;")
                    End If

                    'スーツ
                    General = ModelSelectGeneral("SUIT", DiveLog.Suit)
                    If General.status = msysNOERROR Then
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{SUIT}", General.item1)
                    Else
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{SUIT}", "&nbsp;")
                    End If

                    'エアータイプ
                    General = ModelSelectGeneral("AIRTYPE", DiveLog.AirType)
                    If General.status = msysNOERROR Then
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{AIR}", General.item1)
                    Else
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{AIR}", "&nbsp;")
                    End If

                    'ウェイト
                    If DiveLog.Weight = 0 Then
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{WEIGHT}", "&nbsp;")
                    Else
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{WEIGHT}", gstrFncFormatNumeric(DiveLog.Weight) & gtypSetting.UnitWeight)
                    End If

                    '装備
                    EquiomentSelectList = ModelSelectEquiomentSelectList(DiveLog.Id)
                    ' Gear Ids not found in the master are skipped. A failed list read gives
                    ' &nbsp;, while a list with no usable names gives an empty cell.
                    If EquiomentSelectList.status = msysNOERROR Then
                        outText = ""
                        ' Example: ids 2, 5 and 9 where 5 has no master row give the names of 2
                        ' and 9 joined by one space; the space is added only before the second and
                        ' later names.
                        For j As Integer = 0 To EquiomentSelectList.EquiomentSelectList.Count - 1
                            'マスタから装備を取得する
                            General = ModelSelectGeneral("EQUIPMENT", CInt(EquiomentSelectList.EquiomentSelectList.Item(j)))
                            If General.status = msysNOERROR Then
                                If outText = "" Then
                                Else
                                    outText = outText & " "
                                End If
                                outText = outText & General.item1
                            End If
                        Next
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{EQUIPMENT}", outText)
                    Else
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{EQUIPMENT}", "&nbsp;")
                    End If
                    'ガイド
                    outLogBookTableHtml = outLogBookTableHtml.Replace("%{GUIDE}", DiveLog.Guide)
                    'サービス
                    outLogBookTableHtml = outLogBookTableHtml.Replace("%{SERVICE}", DiveLog.Service)
                    'バディ
                    outLogBookTableHtml = outLogBookTableHtml.Replace("%{BUDDY}", DiveLog.Buddy)
                    'コメント
                    outText = DiveLog.Comment
                    ' Only CRLF pairs become <BR>; the comment text is otherwise placed in the
                    ' page as stored, as Guide, Service and Buddy are above.
                    outText = outText.Replace(vbCrLf, "<BR>")
                    outLogBookTableHtml = outLogBookTableHtml.Replace("%{COMMENT}", outText)

                    'ダイビング写真
                    outText = ""

                    '写真情報の取得
                    DivePhotoList = ModelSelectDivePhotoList(CInt(LogId.Item(i)))
                    Select Case DivePhotoList.status

                        Case msysNOERROR
                            ' Example: photo D:\pics\IMG_01.png on log 7 becomes IMG_01.jpg and is
                            ' linked as image/7_IMG_01.jpg with thumbnail image/min7_IMG_01.jpg,
                            ' the names the second loop writes; the extension is always replaced
                            ' by jpg.
                            For j As Integer = 0 To DivePhotoList.DivePhotoList.Count - 1
                                'ファイルから写真情報を取得
                                Try
                                    '実際の元ファイルを読み込む
                                    Image = System.Drawing.Image.FromFile(CStr(DivePhotoList.DivePhotoList.Item(j)))
                                    'メモリ開放
                                    Image.Dispose()
                                    'フルパスから出力用のパスファイル名に変換する
                                    PhotoFileName = CStr(DivePhotoList.DivePhotoList.Item(j))
                                    ' Loading the image above only shows the file opens as a
                                    ' picture; a file that throws is left out of the page by the
                                    ' empty Catch, and the second loop reports the same file with
                                    ' a message.
                                    PhotoFileName = PhotoFileName.Substring(PhotoFileName.LastIndexOfAny("\/".ToCharArray) + 1)
                                    PhotoFileName = PhotoFileName.Substring(0, PhotoFileName.LastIndexOf(".") + 1) & "jpg"

                                    outText = outText & "<a href='" & "image/" _
                                            & LogId.Item(i) & "_" _
                                            & PhotoFileName & "' target='_blank'>" _
                                            & "<img src='" & "image/min" _
                                            & LogId.Item(i) & "_" _
                                            & PhotoFileName & "' width='105px' height='65px' /></a>" & vbCrLf
                                Catch ex As Exception
                                End Try

                            Next
                        ' With no photo rows or a failed read, the photo cell gets the empty
                        ' outText.
                        Case Else

                    End Select

                    'Htmlファイルを編集
                    outLogBookTableHtml = outLogBookTableHtml.Replace("%{PHOTO}", outText)

                    'ログブック用編集したHtmlを追加
                    outLogBookDivHtml = outLogBookDivHtml & outLogBookTableHtml

                    '地図情報を持っていない場合ピンを作成しない
                    If DiveLog.Map1 = 0 And DiveLog.Map2 = 0 Then
                        ' outLogBookTableHtml is reused as the pin buffer only after its table
                        ' block was appended above; clearing it here makes the append below add
                        ' nothing for a log without coordinates.
                        outLogBookTableHtml = ""
                    Else
                        ' As in ControlFormMainMapShow, each pin starts from a fresh copy of the
                        ' pin template.
                        outLogBookTableHtml = LogBookMapShapeHtml.ReadData
                        'マップ座標１
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{LAT}", DiveLog.Map1)
                        'マップ座標２
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{LONG}", DiveLog.Map2)
                        'タイトル
                        outLogBookTableHtml = outLogBookTableHtml.Replace("%{TITLE}", DiveLog.Location)
                        'ポップアップウィンドウの作成
                        MapDescription = ModelCommonMapDescription(DiveLog)
                        If MapDescription.status = msysNOERROR Then
                            'ポップアップウィンドウ内容を設定
                            outLogBookTableHtml = outLogBookTableHtml.Replace("%{DESCRIPTION}", MapDescription.Description)
                        Else
                            'ポップアップウィンドウ内容を消去
                            outLogBookTableHtml = outLogBookTableHtml.Replace("%{DESCRIPTION}", "")
                        End If

                    End If
                    'ログブック用地図編集したHtmlを追加
                    outLogBookMapHtml = outLogBookMapHtml & outLogBookTableHtml

                ' A log that fails to load falls here and adds nothing; either way DoEvents then
                ' runs once per log, so the window keeps handling messages during a long export.
                Case Else

            End Select


            'Messagequeueの処理を行う
            System.Windows.Forms.Application.DoEvents()

        Next


        'ログブックファイルを編集
        outHtml = outHtml.Replace("%{DIV}", outLogBookDivHtml)

        '地図情報が編集されていなければ地図ファイルは不要
        If outLogBookMapHtml = "" Then
            ' With no pin at all the map page becomes empty text, and the write below still
            ' creates the _map.html file with no content.
            outMapHtml = ""
        Else
            'ログデータオブジェクト(ピン)
            outMapHtml = outMapHtml.Replace("%{OBJSHAPE}", outLogBookMapHtml)
        End If

        'CSSファイルを出力する
        Common = ModelCommonStreamWrite(outDir & DiveLogBookCssFileName, outCss, Encoding.Default)
        ' The CSS, page and map are written in that order; a failure returns False at once and
        ' leaves the files already written in place.
        Select Case Common.status
            Case msysNOERROR

            Case Else
                ControlFormMainHtmlOutput.status = False
                Exit Function
        End Select

        'Htmlファイルを出力する
        Common = ModelCommonStreamWrite(outDir & DiveLogBookHtmlFileName, outHtml, Encoding.Default)
        Select Case Common.status
            Case msysNOERROR

            Case Else
                ControlFormMainHtmlOutput.status = False
                Exit Function
        End Select

        'Map_Htmlを出力する
        Common = ModelCommonStreamWrite(outDir & DiveLogBookMapHtmlFileName, outMapHtml, Encoding.UTF8)
        Select Case Common.status
            Case msysNOERROR

            Case Else
                ControlFormMainHtmlOutput.status = False
                Exit Function
        End Select

        '画像を出力するフォルダを作成する
        Common = ModelCommonCreateDirectory(outDir & "image")
        ' outDir already ends with a separator, so outDir & "image" is the folder beside the page
        ' that the photo links point into.
        Select Case Common.status
            Case msysNOERROR

            Case Else
                ControlFormMainHtmlOutput.status = False
                Exit Function
        End Select

        'ダイビング写真を出力する
        'ログIDリストの数だけ繰り返し
        For i As Integer = 0 To LogId.Count - 1

            '写真情報の取得
            DivePhotoList = ModelSelectDivePhotoList(CInt(LogId.Item(i)))
            ' The photo list is read again for each log in this second pass, after the text files
            ' exist; a log with no photo rows or a failed read is passed over.
            Select Case DivePhotoList.status
                Case msysNOERROR

                    For j As Integer = 0 To DivePhotoList.DivePhotoList.Count - 1
                        ' Each photo is handled in its own Try: a file that cannot be loaded shows
                        ' one message and the loop moves on, so the export still ends True.
                        Try
                            '実際の元ファイルを読み込む
                            Image = System.Drawing.Image.FromFile(CStr(DivePhotoList.DivePhotoList.Item(j)))
                            'フルパスから出力用のパスファイル名に変換する
                            PhotoFileName = CStr(DivePhotoList.DivePhotoList.Item(j))
                            PhotoFileName = PhotoFileName.Substring(PhotoFileName.LastIndexOfAny("\/".ToCharArray) + 1)
                            PhotoFileName = PhotoFileName.Substring(0, PhotoFileName.LastIndexOf(".") + 1) & "jpg"

                            ' These file names must match the links built in the first loop: the
                            ' copy goes to image\<LogId>_<name>.jpg and the thumbnail to
                            ' image\min<LogId>_<name>.jpg, joined by Path.Combine because Image.Save
                            ' takes the path as it is on every system. The LogId prefix keeps same-named
                            ' photos from different dives apart.
                            Common = ModelCommonFileCopy(CStr(DivePhotoList.DivePhotoList.Item(j)), outDir & "image\" & LogId.Item(i) & "_" & PhotoFileName)
                            ' gimgFncCreateThumbnail makes the 105 by 65 picture matching the
                            ' width and height written in the img tags; Using disposes it after
                            ' the thumbnail file is written.
                            Using Thumbnail As System.Drawing.Image = gimgFncCreateThumbnail(Image, 105, 65)
                                Common = ModelCommonCreateImageFile(Path.Combine(outDir & "image", "min" & LogId.Item(i) & "_" & PhotoFileName), Thumbnail)
                            End Using
                            'メモリ開放
                            Image.Dispose()
                        Catch ex As Exception
                            MsgBox(DivePhotoList.DivePhotoList.Item(j) & "は読込みできませんでした。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                        End Try

                        ' DoEvents after each photo keeps the window handling messages while files
                        ' are copied.
                        Application.DoEvents()
                    Next

                Case Else
            End Select

        Next

        'リターンデータを設定する
        ControlFormMainHtmlOutput.status = True
    End Function
#End Region

#Region "FormMainListViewMainClick"
    '/// From:FormMainLoad
    '/// Event: EntryButton Click
    '/// Function: 指定ログIdの情報をDivelogから取得し、Mainに返す
    Structure TypeC_FormMainListViewMainClick
        ''' <summary>
        ''' status is True only when the log itself was read; the other lookups fall back to 0 or
        ''' empty text without changing it.
        ''' </summary>
        Dim status As Boolean
        Dim LogId As Integer
        Dim Location As String
        Dim DiveDate As Date
        Dim DiveStartTime As Date
        Dim DiveEndTime As Date
        Dim DiveTime As Integer
        Dim DiveTotalTime As Integer
        Dim Weather As String
        Dim Temperature As Decimal
        Dim MinWaterTemp As Decimal
        Dim MaxWaterTemp As Decimal
        Dim Comment As String
        Dim PhotoPath As String
        Dim MapUrl As String
    End Structure
    ''' <summary>
    ''' Gathers what the main screen shows for one selected log: the log's own fields, the running
    ''' total of dive minutes, the first photo's path and the weather name. It stops with status
    ''' False only when the log cannot be read, leaving every field at its default.
    ''' </summary>
    Public Function ControlFormMainListViewMainClick(ByVal LogId As Integer) As TypeC_FormMainListViewMainClick
        Dim DiveLog As TypeM_SelectDivelog
        Dim DiveTotalTime As TypeM_SelectDiveTotalTime
        Dim General As TypeM_SelectGeneral
        Dim DivePhotoList As TypeM_SelectDivePhotoList

        'リターンデータ用変数を初期化する
        ControlFormMainListViewMainClick = New TypeC_FormMainListViewMainClick

        'データベース用変数を初期化する
        DiveLog = New TypeM_SelectDivelog
        DiveTotalTime = New TypeM_SelectDiveTotalTime
        DivePhotoList = New TypeM_SelectDivePhotoList
        General = New TypeM_SelectGeneral

        'リターンデータの初期化
        ControlFormMainListViewMainClick.status = False

        'LogIdに該当するDivelogデータを取得する
        DiveLog = ModelSelectDivelog(LogId)
        If DiveLog.status = msysNOERROR Then

            'データを設定する
            ControlFormMainListViewMainClick.Comment = DiveLog.Comment
            ControlFormMainListViewMainClick.DiveDate = DiveLog.DiveDate
            ControlFormMainListViewMainClick.DiveEndTime = DiveLog.EndTime
            ControlFormMainListViewMainClick.DiveStartTime = DiveLog.StartTime
            ControlFormMainListViewMainClick.Location = DiveLog.Location
            ControlFormMainListViewMainClick.LogId = DiveLog.Id
            ControlFormMainListViewMainClick.MapUrl = DiveLog.MapUrl
            ControlFormMainListViewMainClick.MaxWaterTemp = DiveLog.MaxWaterTemp
            ControlFormMainListViewMainClick.MinWaterTemp = DiveLog.MinWaterTemp
            ControlFormMainListViewMainClick.Temperature = DiveLog.Temperature
            ControlFormMainListViewMainClick.DiveTime = DiveLog.DiveTime

        Else
            Exit Function
        End If

        'LogId未満までのダイビング時間を取得する
        DiveTotalTime = ModelSelectDiveTotalTime(LogId)
        ' DiveTime is the minutes stored when the log was saved, which ControlFormEntryOk sets to
        ' 0 for an end before the start; example: a returned total of 600 and a stored 45 give
        ' 645. A failed read shows 0.
        If DiveTotalTime.status = msysNOERROR Then

            'データを設定する
            ControlFormMainListViewMainClick.DiveTotalTime = DiveTotalTime.DiveTotalTime + DiveLog.DiveTime

        Else
            ControlFormMainListViewMainClick.DiveTotalTime = 0
        End If

        'LogIdのダイビング写真リストを取得する
        DivePhotoList = ModelSelectDivePhotoList(LogId)
        ' Only the first path is returned, so the form shows one photo; Item(0) is read on
        ' msysNOERROR, which relies on that status meaning at least one row.
        If DivePhotoList.status = msysNOERROR Then

            'データを設定する
            ControlFormMainListViewMainClick.PhotoPath = CStr(DivePhotoList.DivePhotoList.Item(0))

        Else
            ControlFormMainListViewMainClick.PhotoPath = ""
        End If

        'LogIdのWEATHERデータを取得する
        General = ModelSelectGeneral("WEATHER", DiveLog.Weather)
        ' Weather is stored as an id; the master's item1 gives its name, and a failed lookup gives
        ' empty text.
        If General.status = msysNOERROR Then

            'データを設定する
            ControlFormMainListViewMainClick.Weather = General.item1

        Else
            ControlFormMainListViewMainClick.Weather = ""
        End If

        ControlFormMainListViewMainClick.status = True
    End Function
#End Region

#Region "FormEntry"
    '/// From:FormEntryEquipment
    '/// Event: FormShow
    '/// Function:器材のリスト化を行いデータ内容に該当する器材情報のリストを返す
    Structure TypeC_FormEntryEquipment
        ''' <summary>
        ''' EquipmentList maps each id, as text, to its display name; NameValueCollection joins the
        ''' values of a repeated key with commas, so two master rows with id 3 would read back as
        ''' one entry holding both names.
        ''' </summary>
        Dim status As Integer
        Dim EquipmentList As Specialized.NameValueCollection
    End Structure
    ''' <summary>
    ''' Fills the equipment choices from the EQUIPMENT master. status starts as msysACCERROR and
    ''' becomes msysNOERROR only when the list read succeeds; on failure the collection is empty but
    ''' not Nothing. ModelSelectGeneralList returns id and item1 as parallel lists, matched here by
    ''' index. The suit, air type and weather functions below follow the same steps with their own
    ''' keys.
    ''' </summary>
    Public Function ControlFormEntryEquipment() As TypeC_FormEntryEquipment
        Dim i As Integer
        Dim EquipmentList As TypeM_SelectGeneralList

        '状態を初期化する
        EquipmentList = New TypeM_SelectGeneralList
        ControlFormEntryEquipment.EquipmentList = New Specialized.NameValueCollection
        ControlFormEntryEquipment.status = msysACCERROR

        'マスタから器材を取得する
        EquipmentList = ModelSelectGeneralList("EQUIPMENT")
        If EquipmentList.status = msysNOERROR Then

            'リターンデータを設定
            For i = 0 To EquipmentList.id.Count - 1
                ControlFormEntryEquipment.EquipmentList.Add(CStr(EquipmentList.id.Item(i)), CStr(EquipmentList.item1.Item(i)))

            Next

            ControlFormEntryEquipment.status = msysNOERROR
        End If

    End Function

    '/// From:FormEntrySuit
    '/// Event: FormShow
    '/// Function:スーツのリスト化を行いデータ内容に該当するスーツ情報のリストを返す
    Structure TypeC_FormEntrySuit
        Dim status As Integer
        Dim SuitList As Specialized.NameValueCollection
    End Structure
    ''' <summary>
    ''' Same steps as ControlFormEntryEquipment with the SUIT master; an empty master gives an empty
    ''' collection with msysNOERROR.
    ''' </summary>
    Public Function ControlFormEntrySuit() As TypeC_FormEntrySuit
        Dim i As Integer
        Dim SuitList As TypeM_SelectGeneralList

        '状態を初期化する
        SuitList = New TypeM_SelectGeneralList
        ControlFormEntrySuit.SuitList = New Specialized.NameValueCollection
        ControlFormEntrySuit.status = msysACCERROR

        'マスタからスーツを取得する
        SuitList = ModelSelectGeneralList("SUIT")
        If SuitList.status = msysNOERROR Then

            'リターンデータを設定
            For i = 0 To SuitList.id.Count - 1
                ControlFormEntrySuit.SuitList.Add(CStr(SuitList.id.Item(i)), CStr(SuitList.item1.Item(i)))

            Next

            ControlFormEntrySuit.status = msysNOERROR
        End If

    End Function

    '/// From:FormEntryAirtype
    '/// Event: FormShow
    '/// Function:エアタイプのリスト化を行いデータ内容に該当するエアタイプ情報のリストを返す
    Structure TypeC_FormEntryAirtype
        Dim status As Integer
        Dim AirtypeList As Specialized.NameValueCollection
    End Structure
    ''' <summary>
    ''' Same steps as ControlFormEntryEquipment with the AIRTYPE master.
    ''' </summary>
    Public Function ControlFormEntryAirtype() As TypeC_FormEntryAirtype
        Dim i As Integer
        Dim AirtypeList As TypeM_SelectGeneralList

        '状態を初期化する
        AirtypeList = New TypeM_SelectGeneralList
        ControlFormEntryAirtype.AirtypeList = New Specialized.NameValueCollection
        ControlFormEntryAirtype.status = msysACCERROR

        'マスタからエアタイプを取得する
        AirtypeList = ModelSelectGeneralList("AIRTYPE")
        If AirtypeList.status = msysNOERROR Then

            'リターンデータを設定
            For i = 0 To AirtypeList.id.Count - 1
                ControlFormEntryAirtype.AirtypeList.Add(CStr(AirtypeList.id.Item(i)), CStr(AirtypeList.item1.Item(i)))

            Next

            ControlFormEntryAirtype.status = msysNOERROR
        End If

    End Function

    '/// From:FormEntryWeather
    '/// Event: FormShow
    '/// Function:ウェザーのリスト化を行いデータ内容に該当するウェザー情報のリストを返す
    Structure TypeC_FormEntryWeather
        Dim status As Integer
        Dim WeatherList As Specialized.NameValueCollection
    End Structure
    ''' <summary>
    ''' Same steps as ControlFormEntryEquipment with the WEATHER master.
    ''' </summary>
    Public Function ControlFormEntryWeather() As TypeC_FormEntryWeather
        Dim i As Integer
        Dim WeatherList As TypeM_SelectGeneralList

        '状態を初期化する
        WeatherList = New TypeM_SelectGeneralList
        ControlFormEntryWeather.WeatherList = New Specialized.NameValueCollection
        ControlFormEntryWeather.status = msysACCERROR

        'マスタからウェザーを取得する
        WeatherList = ModelSelectGeneralList("WEATHER")
        If WeatherList.status = msysNOERROR Then

            'リターンデータを設定
            For i = 0 To WeatherList.id.Count - 1
                ControlFormEntryWeather.WeatherList.Add(CStr(WeatherList.id.Item(i)), CStr(WeatherList.item1.Item(i)))
            Next

            ControlFormEntryWeather.status = msysNOERROR
        End If

    End Function

    '/// From:FormEntryLoad
    '/// Event: Form_Show  Name_Leave
    '/// Function: 指定ログを読み込む
    Structure TypeC_FormEntryLoad
        ''' <summary>
        ''' Carries one log's values for the entry form plus its choice lists: ArrayLists of earlier
        ''' free-text entries for location, buddy, service and guide, and id-to-name collections for
        ''' each master.
        ''' </summary>
        Dim status As Integer
        Dim Id As Integer
        Dim DiveTotalTime As Integer
        Dim DiveDate As Date
        Dim Location As String
        Dim Entry As Integer
        Dim Map1 As Decimal
        Dim Map2 As Decimal
        Dim StartTime As Date
        Dim EndTime As Date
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
        ''' <summary>
        ''' EquiomentSelectList and DivePhotoList hold the chosen equipment ids and photo paths of
        ''' the loaded log; both stay empty for a new entry.
        ''' </summary>
        Dim EquiomentSelectList As ArrayList
        Dim DivePhotoList As ArrayList
        Dim BuddyList As ArrayList
        Dim ServiceList As ArrayList
        Dim GuideList As ArrayList
        ''' <summary>
        ''' LocationList, MapLatList, MapLongList and MapUrlList all come from one LOCATION assist
        ''' query, as AssistList to AssistList4.
        ''' </summary>
        Dim LocationList As ArrayList
        Dim MapUrlList As ArrayList
        Dim MapLatList As ArrayList
        Dim MapLongList As ArrayList
        Dim EntryList As Specialized.NameValueCollection
        Dim TankTypeList As Specialized.NameValueCollection
        Dim WeatherList As Specialized.NameValueCollection
        Dim AirTypeList As Specialized.NameValueCollection
        Dim SuitList As Specialized.NameValueCollection
        Dim EquiomentList As Specialized.NameValueCollection
    End Structure
    ''' <summary>
    ''' Prepares the entry form. EntryFlag INSERT gives blank defaults and the dive total; COPY
    ''' loads the log CopyLogId; any other flag loads LogId for editing. Unless the log,
    ''' equipment-list or photo-list read fails, the assist and master lists are then loaded, and
    ''' status ends as msysNOERROR even if some of those lists could not be read.
    ''' </summary>
    Public Function ControlFormEntryLoad(ByVal EntryFlag As String, ByVal LogId As Integer, ByVal CopyLogId As Integer) As TypeC_FormEntryLoad
        Dim i As Integer
        Dim DiveLog As TypeM_SelectDivelog
        Dim InputAssistLocation As TypeM_SelectDivelogInputAssistList
        Dim General As TypeM_SelectGeneralList
        Dim EquiomentSelectList As TypeM_SelectEquiomentSelectList
        Dim DivePhotoList As TypeM_SelectDivePhotoList
        Dim DiveTotalTime As TypeM_SelectDiveTotalTime

        'リターンデータを初期化する
        ControlFormEntryLoad = New TypeC_FormEntryLoad

        'データベース用変数を初期化する
        DiveLog = New TypeM_SelectDivelog
        EquiomentSelectList = New TypeM_SelectEquiomentSelectList
        DivePhotoList = New TypeM_SelectDivePhotoList
        InputAssistLocation = New TypeM_SelectDivelogInputAssistList
        General = New TypeM_SelectGeneralList
        DiveTotalTime = New TypeM_SelectDiveTotalTime

        'リターンデータを初期化する
        ControlFormEntryLoad.status = msysACCERROR
        ' status stays msysACCERROR until the last line, so each early Exit Function reports
        ' failure; the lists are created first so a skipped or failed lookup still leaves the form
        ' an empty list rather than Nothing.
        ControlFormEntryLoad.EquiomentSelectList = New ArrayList
        ControlFormEntryLoad.DivePhotoList = New ArrayList
        ControlFormEntryLoad.BuddyList = New ArrayList
        ControlFormEntryLoad.ServiceList = New ArrayList
        ControlFormEntryLoad.GuideList = New ArrayList
        ControlFormEntryLoad.LocationList = New ArrayList
        ControlFormEntryLoad.MapLatList = New ArrayList
        ControlFormEntryLoad.MapLongList = New ArrayList
        ControlFormEntryLoad.MapUrlList = New ArrayList
        ControlFormEntryLoad.TankTypeList = New Specialized.NameValueCollection
        ControlFormEntryLoad.WeatherList = New Specialized.NameValueCollection
        ControlFormEntryLoad.AirTypeList = New Specialized.NameValueCollection
        ControlFormEntryLoad.SuitList = New Specialized.NameValueCollection
        ControlFormEntryLoad.EquiomentList = New Specialized.NameValueCollection
        ControlFormEntryLoad.EntryList = New Specialized.NameValueCollection

        '新規入力の場合処理を行う
        If EntryFlag = "INSERT" Then

            'メンバー変数を初期化する
            ControlFormEntryLoad.Id = 0
            'ダイビング日付
            ControlFormEntryLoad.DiveDate = Today
            'ダイビング場所
            ControlFormEntryLoad.Location = ""
            'ダイビングエントリータイプ
            ControlFormEntryLoad.Entry = 0
            '緯度
            ControlFormEntryLoad.Map1 = 0
            '経度
            ControlFormEntryLoad.Map2 = 0
            'マップURL
            ControlFormEntryLoad.MapUrl = ""
            '潜水時間(START)
            ControlFormEntryLoad.StartTime = "00:00"
            '潜水時間(END)
            ControlFormEntryLoad.EndTime = "00:00"
            '潜水時残圧(START)
            ControlFormEntryLoad.StartPressue = 0
            '潜水時残圧(END)
            ControlFormEntryLoad.EndPressue = 0
            '潜水深度(AVE)
            ControlFormEntryLoad.AveDepth = 0
            '潜水深度(MAX)
            ControlFormEntryLoad.MaxDepth = 0
            '安全停止(有無)
            ControlFormEntryLoad.SafetyFlag = False
            '安全停止(深度)
            ControlFormEntryLoad.SafetyDepth = 0
            '安全停止(時間)
            ControlFormEntryLoad.SafetyTime = 0
            '天候
            ControlFormEntryLoad.Weather = 0
            '気温
            ControlFormEntryLoad.Temperature = 0
            '水温(MIN)
            ControlFormEntryLoad.MinWaterTemp = 0
            '水温(MAX)
            ControlFormEntryLoad.MaxWaterTemp = 0
            '透明度
            ControlFormEntryLoad.Transparency = 0
            '波
            ControlFormEntryLoad.Wave = False
            '流れ
            ControlFormEntryLoad.Flow = False
            'サーフ
            ControlFormEntryLoad.Surf = False
            'うねり
            ControlFormEntryLoad.Swell = False
            'その他(有無)
            ControlFormEntryLoad.OthersFlag = False
            'その他
            ControlFormEntryLoad.Others = ""
            'タンクタイプ
            ControlFormEntryLoad.TankType = 0
            'タンクキャパ
            ControlFormEntryLoad.TankCapacity = 0
            'エアタイプ
            ControlFormEntryLoad.AirType = 0
            'スーツ
            ControlFormEntryLoad.Suit = 0
            'ウェイト
            ControlFormEntryLoad.Weight = 0
            'バディ
            ControlFormEntryLoad.Buddy = ""
            'サービス
            ControlFormEntryLoad.Service = ""
            'ガイド
            ControlFormEntryLoad.Guide = ""
            'コメント
            ControlFormEntryLoad.Comment = ""

            'LogId未満までのダイビング時間を取得する
            DiveTotalTime = ModelSelectDiveTotalTime(0)
            ' A new entry asks for the total with id 0, the same value the COPY branch passes
            ' below; a failed read shows 0 rather than stopping the load.
            If DiveTotalTime.status = msysNOERROR Then

                'データを設定する
                ControlFormEntryLoad.DiveTotalTime = DiveTotalTime.DiveTotalTime

                'エラーの場合、ダイビング時間を0にしリターンする
            Else
                ControlFormEntryLoad.DiveTotalTime = 0
            End If

        Else
            'COPYの場合、保存しているログNoではなく、コピー元のログNoを使用する
            If EntryFlag = "COPY" Then
                ' COPY reads the source log CopyLogId, so every field, and the equipment and photo
                ' lists below, start from that log; the Id returned is the source's, but
                ' ControlFormEntryOk assigns a fresh id for COPY and does not use it.
                DiveLog = ModelSelectDivelog(CopyLogId)
            Else
                DiveLog = ModelSelectDivelog(LogId)
            End If

            '指定ログNoの取得に成功した場合
            If DiveLog.status = msysNOERROR Then

                'メンバー変数をDivelogデータで上書きする
                'ログNo
                ControlFormEntryLoad.Id = DiveLog.Id
                'ダイビング日付
                ControlFormEntryLoad.DiveDate = DiveLog.DiveDate
                'ダイビング場所
                ControlFormEntryLoad.Location = DiveLog.Location
                'ダイビングエントリータイプ
                ControlFormEntryLoad.Entry = DiveLog.Entry
                '緯度
                ControlFormEntryLoad.Map1 = DiveLog.Map1
                '経度
                ControlFormEntryLoad.Map2 = DiveLog.Map2
                '潜水時間(START)
                ControlFormEntryLoad.StartTime = DiveLog.StartTime
                '潜水時間(END)
                ControlFormEntryLoad.EndTime = DiveLog.EndTime
                '潜水時残圧(START)
                ControlFormEntryLoad.StartPressue = DiveLog.StartPressue
                '潜水時残圧(END)
                ControlFormEntryLoad.EndPressue = DiveLog.EndPressue
                '潜水深度(AVE)
                ControlFormEntryLoad.AveDepth = DiveLog.AveDepth
                '潜水深度(MAX)
                ControlFormEntryLoad.MaxDepth = DiveLog.MaxDepth
                '安全停止(有無)
                ControlFormEntryLoad.SafetyFlag = DiveLog.SafetyFlag
                '安全停止(深度)
                ControlFormEntryLoad.SafetyDepth = DiveLog.SafetyDepth
                '安全停止(時間)
                ControlFormEntryLoad.SafetyTime = DiveLog.SafetyTime
                '天候
                ControlFormEntryLoad.Weather = DiveLog.Weather
                '気温
                ControlFormEntryLoad.Temperature = DiveLog.Temperature
                '水温(MIN)
                ControlFormEntryLoad.MinWaterTemp = DiveLog.MinWaterTemp
                '水温(MAX)
                ControlFormEntryLoad.MaxWaterTemp = DiveLog.MaxWaterTemp
                '透明度
                ControlFormEntryLoad.Transparency = DiveLog.Transparency
                '波
                ControlFormEntryLoad.Wave = DiveLog.Wave
                '流れ
                ControlFormEntryLoad.Flow = DiveLog.Flow
                'サーフ
                ControlFormEntryLoad.Surf = DiveLog.Surf
                'うねり
                ControlFormEntryLoad.Swell = DiveLog.Swell
                'その他(有無)
                ControlFormEntryLoad.OthersFlag = DiveLog.OthersFlag
                'その他
                ControlFormEntryLoad.Others = DiveLog.Others
                'タンクタイプ
                ControlFormEntryLoad.TankType = DiveLog.TankType
                'タンクキャパ
                ControlFormEntryLoad.TankCapacity = DiveLog.TankCapacity
                'エアタイプ
                ControlFormEntryLoad.AirType = DiveLog.AirType
                'スーツ
                ControlFormEntryLoad.Suit = DiveLog.Suit
                'ウェイト
                ControlFormEntryLoad.Weight = DiveLog.Weight
                'バディ
                ControlFormEntryLoad.Buddy = DiveLog.Buddy
                'サービス
                ControlFormEntryLoad.Service = DiveLog.Service
                'ガイド
                ControlFormEntryLoad.Guide = DiveLog.Guide
                'コメント
                ControlFormEntryLoad.Comment = DiveLog.Comment
                'MAPURL
                ControlFormEntryLoad.MapUrl = DiveLog.MapUrl

            Else
                ' A log that cannot be read ends the load with msysACCERROR and no lists filled
                ' from the masters.
                Exit Function
            End If

            'COPYの場合、保存しているログNoではなく、全ログのダイビング時間を使用する
            If EntryFlag = "COPY" Then
                ' COPY takes the total for id 0, like a new entry, while editing takes it for
                ' LogId itself.
                DiveTotalTime = ModelSelectDiveTotalTime(0)
            Else
                DiveTotalTime = ModelSelectDiveTotalTime(LogId)
            End If

            '指定ログNo未満のダイビング時間の取得に成功した場合
            If DiveTotalTime.status = msysNOERROR Then

                'メンバー変数をデータで上書きする
                ControlFormEntryLoad.DiveTotalTime = DiveTotalTime.DiveTotalTime

                'エラーの場合、ダイビング時間を0にしリターンする
            Else
                ControlFormEntryLoad.DiveTotalTime = 0
            End If

            '器材リストを取得する
            EquiomentSelectList = ModelSelectEquiomentSelectList(DiveLog.Id)
            ' Three outcomes: msysNOERROR copies the ids, msysACCERROR ends the load with failure,
            ' and any other status keeps the empty list and goes on. The photo list below follows
            ' the same rule.
            If EquiomentSelectList.status = msysNOERROR Then

                'フォームに渡す器材リストをコピーする
                ControlFormEntryLoad.EquiomentSelectList = EquiomentSelectList.EquiomentSelectList

            ElseIf EquiomentSelectList.status = msysACCERROR Then

                Exit Function

            End If


            '写真リストを取得する
            DivePhotoList = ModelSelectDivePhotoList(DiveLog.Id)
            If DivePhotoList.status = msysNOERROR Then

                'フォームに渡す写真リストをコピーする
                ControlFormEntryLoad.DivePhotoList = DivePhotoList.DivePhotoList

            ElseIf DivePhotoList.status = msysACCERROR Then

                Exit Function

            End If

        End If

        'ダイビング場所リストを取得する
        InputAssistLocation = ModelSelectDivelogInputAssistList("LOCATION")
        ' The LOCATION assist brings four lists at once, names and, in AssistList2 to AssistList4,
        ' the latitude, longitude and URL lists; a failed read leaves all four empty.
        If InputAssistLocation.status = msysNOERROR Then

            'フォームに渡す場所リストをコピーする
            ControlFormEntryLoad.LocationList = InputAssistLocation.AssistList
            ControlFormEntryLoad.MapLatList = InputAssistLocation.AssistList2
            ControlFormEntryLoad.MapLongList = InputAssistLocation.AssistList3
            ControlFormEntryLoad.MapUrlList = InputAssistLocation.AssistList4

        End If

        'バディリストを取得する
        InputAssistLocation = ModelSelectDivelogInputAssistList("BUDDY")
        If InputAssistLocation.status = msysNOERROR Then

            'フォームに渡すバディリストをコピーする
            ControlFormEntryLoad.BuddyList = InputAssistLocation.AssistList

        End If

        'サービスリストを取得する
        InputAssistLocation = ModelSelectDivelogInputAssistList("SERVICE")
        If InputAssistLocation.status = msysNOERROR Then

            'フォームに渡すサービスリストをコピーする
            ControlFormEntryLoad.ServiceList = InputAssistLocation.AssistList

        End If

        'ガイドリストを取得する
        InputAssistLocation = ModelSelectDivelogInputAssistList("GUIDE")
        If InputAssistLocation.status = msysNOERROR Then

            'フォームに渡すガイドリストをコピーする
            ControlFormEntryLoad.GuideList = InputAssistLocation.AssistList

        End If

        'マスタからエントリーを取得する
        General = ModelSelectGeneralList("ENTRY")
        ' Each master list is added into its collection with the id as key; a failed read is
        ' ignored and leaves that collection empty.
        If General.status = msysNOERROR Then

            For i = 0 To General.id.Count - 1
                ControlFormEntryLoad.EntryList.Add(CStr(General.id.Item(i)), CStr(General.item1.Item(i)))
            Next

        End If

        'マスタからエアタイプを取得する
        General = ModelSelectGeneralList("AIRTYPE")
        If General.status = msysNOERROR Then

            For i = 0 To General.id.Count - 1
                ControlFormEntryLoad.AirTypeList.Add(CStr(General.id.Item(i)), CStr(General.item1.Item(i)))
            Next

        End If

        'マスタからスーツを取得する
        General = ModelSelectGeneralList("SUIT")
        If General.status = msysNOERROR Then

            For i = 0 To General.id.Count - 1
                ControlFormEntryLoad.SuitList.Add(CStr(General.id.Item(i)), CStr(General.item1.Item(i)))
            Next

        End If

        'マスタからウェザーを取得する
        General = ModelSelectGeneralList("WEATHER")
        If General.status = msysNOERROR Then

            For i = 0 To General.id.Count - 1
                'フォームに渡すリストにセット
                ControlFormEntryLoad.WeatherList.Add(CStr(General.id.Item(i)), CStr(General.item1.Item(i)))
            Next

        End If

        'マスタから機材を取得する
        General = ModelSelectGeneralList("EQUIPMENT")
        If General.status = msysNOERROR Then

            For i = 0 To General.id.Count - 1
                'フォームに渡すリストにセット
                ControlFormEntryLoad.EquiomentList.Add(CStr(General.id.Item(i)), CStr(General.item1.Item(i)))
            Next

        End If

        'マスタからタンクタイプを取得する
        General = ModelSelectGeneralList("TANKTYPE")
        If General.status = msysNOERROR Then

            For i = 0 To General.id.Count - 1
                'フォームに渡すリストにセット
                ControlFormEntryLoad.TankTypeList.Add(CStr(General.id.Item(i)), CStr(General.item1.Item(i)))
            Next

        End If

        '関数に成功ステータスを返す
        ControlFormEntryLoad.status = msysNOERROR
    End Function

    '/// From:FormEntryOk
    '/// Event: OKButtonClick
    '/// Function:Divelog情報に入力された値を書き込む
    Structure TypeC_FormEntryOk_in
        ''' <summary>
        ''' EntryFlag picks the path: INSERT and COPY add a new log with a new id, anything else
        ''' updates the log Id. DivePhotoPath is read only when DivePhotoFlag is True, and
        ''' SelectEquipmentKey holds the chosen equipment ids.
        ''' </summary>
        Dim EntryFlag As String
        Dim Id As Integer
        Dim DiveDate As Date
        Dim Location As String
        Dim Entry As Integer
        Dim Map1 As Decimal
        Dim Map2 As Decimal
        Dim StartTime As Date
        Dim EndTime As Date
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
        Dim SelectEquipmentKey As ArrayList
        Dim DivePhotoPath As ArrayList
        Dim MapUrl As String
        Dim DivePhotoFlag As Boolean
    End Structure
    Structure TypeC_FormEntryOk_out
        ''' <summary>
        ''' status is msysNOERROR after commit, else msysACCERROR; LogId is the new id for INSERT or
        ''' COPY, the given Id on update, and 0 on failure.
        ''' </summary>
        Dim status As Integer
        Dim LogId As Integer
    End Structure
    ''' <summary>
    ''' Saves the entry form in one transaction: either a new log row with its equipment and photo
    ''' rows, or an update of an existing log whose equipment is replaced and whose photos are
    ''' replaced only when DivePhotoFlag is set. Any failed model call rolls back, disposes the
    ''' transaction and returns msysACCERROR.
    ''' </summary>
    Public Function ControlFormEntryOk(ByVal argData As TypeC_FormEntryOk_in) As TypeC_FormEntryOk_out
        Dim i As Integer
        Dim SelectEquipmentId As Integer
        Dim Tmp As Boolean
        Dim InsertDivelog As TypeM_InsertDivelog
        Dim InsertEquipment As TypeM_InsertEquipment
        Dim InsertDivePhoto As TypeM_InsertDivePhoto
        Dim SelectDiveLogMaxId As TypeM_SelectDivelogMaxID
        Dim UpdateDivelog As TypeM_UpdateDivelog

        '状態を初期化する
        UpdateDivelog = New TypeM_UpdateDivelog
        InsertDivelog = New TypeM_InsertDivelog
        InsertEquipment = New TypeM_InsertEquipment
        InsertDivePhoto = New TypeM_InsertDivePhoto
        SelectDiveLogMaxId = New TypeM_SelectDivelogMaxID

        'リターンデータを初期化する
        ControlFormEntryOk.status = msysACCERROR

        'Transaction処理を開始する
        gadoTransaction = gadoConnection.BeginTransaction

        '新規の場合データを追加
        'エントリーの場合データを更新
        If argData.EntryFlag = "INSERT" Or argData.EntryFlag = "COPY" Then
            'MaxID値を取得
            SelectDiveLogMaxId = ModelSelectDivelogMaxId
            ' The new id is the current maximum plus one, read inside the same transaction;
            ' example: a maximum of 41 gives 42, which the equipment and photo rows below also
            ' use.
            If SelectDiveLogMaxId.status = msysNOERROR Then

            Else
                'Transaction処理を破棄
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Exit Function
            End If

            '追加にあたり必要な値を取得する
            InsertDivelog.Id = SelectDiveLogMaxId.id + 1
            InsertDivelog.AirType = argData.AirType
            InsertDivelog.AveDepth = argData.AveDepth
            InsertDivelog.Buddy = argData.Buddy
            InsertDivelog.Comment = argData.Comment
            InsertDivelog.DiveDate = argData.DiveDate
            ' DiveTime is computed from the two times as given, before they are moved onto
            ' DiveDate: 10:00 to 10:45 stores 45, while an end before the start, such as 10:00 to
            ' 09:50, stores 0 instead of -10.
            If DateDiff(DateInterval.Minute, argData.StartTime, argData.EndTime) < 0 Then
                InsertDivelog.DiveTime = 0
            Else
                InsertDivelog.DiveTime = CInt(DateDiff(DateInterval.Minute, argData.StartTime, argData.EndTime))
            End If
            InsertDivelog.EndPressue = argData.EndPressue
            ' Stored times combine DiveDate's day with the time of day of the form value by
            ' formatting both to text and parsing with CDate, so any date part the form's time
            ' value carries is dropped; an end earlier than the start stays on the same day.
            InsertDivelog.EndTime = CDate(Format(argData.DiveDate, "yyyy/MM/dd") & " " & Format(argData.EndTime, "HH:mm:ss"))
            InsertDivelog.Entry = argData.Entry
            InsertDivelog.Flow = argData.Flow
            InsertDivelog.Guide = argData.Guide
            InsertDivelog.Location = argData.Location
            InsertDivelog.Map1 = argData.Map1
            InsertDivelog.Map2 = argData.Map2
            InsertDivelog.MapUrl = argData.MapUrl
            InsertDivelog.MaxDepth = argData.MaxDepth
            InsertDivelog.MaxWaterTemp = argData.MaxWaterTemp
            InsertDivelog.MinWaterTemp = argData.MinWaterTemp
            InsertDivelog.Others = argData.Others
            InsertDivelog.OthersFlag = argData.OthersFlag
            InsertDivelog.SafetyDepth = argData.SafetyDepth
            InsertDivelog.SafetyFlag = argData.SafetyFlag
            InsertDivelog.SafetyTime = argData.SafetyTime
            InsertDivelog.Service = argData.Service
            InsertDivelog.StartPressue = argData.StartPressue
            InsertDivelog.StartTime = CDate(Format(argData.DiveDate, "yyyy/MM/dd") & " " & Format(argData.StartTime, "HH:mm:ss"))
            InsertDivelog.Suit = argData.Suit
            InsertDivelog.Surf = argData.Surf
            InsertDivelog.Swell = argData.Swell
            InsertDivelog.TankCapacity = argData.TankCapacity
            InsertDivelog.TankType = argData.TankType
            InsertDivelog.Temperature = argData.Temperature
            InsertDivelog.Transparency = argData.Transparency
            InsertDivelog.Wave = argData.Wave
            InsertDivelog.Weather = argData.Weather
            InsertDivelog.Weight = argData.Weight

            'DBに追加する
            Tmp = ModelInsertDivelog(InsertDivelog)
            If Tmp Then
            Else
                'Transaction処理を破棄
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Exit Function
            End If

            ' For Each converts each ArrayList item to Integer into SelectEquipmentId, and the id
            ' is then stored as text; an empty list inserts no equipment row.
            For Each SelectEquipmentId In argData.SelectEquipmentKey
                '追加にあたり必要な値を取得する
                InsertEquipment.Id = InsertDivelog.Id
                InsertEquipment.EquipmentId = CStr(SelectEquipmentId)

                'DBに追加する
                Tmp = ModelInsertEquipment(InsertEquipment)
                If Tmp Then
                Else
                    'Transaction処理を破棄
                    gadoTransaction.Rollback()
                    gadoTransaction.Dispose()
                    Exit Function
                End If
            Next

            '写真がある場合登録を行う
            'TABLE情報が写真情報を持っている
            If argData.DivePhotoFlag Then
                ' Each path becomes one photo row for the new log, in list order.
                For i = 0 To argData.DivePhotoPath.Count - 1
                    '追加にあたり必要な値を取得する
                    InsertDivePhoto.LogId = InsertDivelog.Id
                    InsertDivePhoto.FilePath = CStr(argData.DivePhotoPath.Item(i))

                    'DBに追加する
                    Tmp = ModelInsertDivePhoto(InsertDivePhoto)
                    If Tmp Then
                    Else
                        'Transaction処理を破棄
                        gadoTransaction.Rollback()
                        gadoTransaction.Dispose()
                        Exit Function
                    End If
                Next
            End If

            'リターンデータを設定する
            ControlFormEntryOk.LogId = InsertDivelog.Id

        Else
            '更新に必要な値を取得する
            UpdateDivelog.Id = argData.Id
            ' The update branch keeps Id from the form and computes DiveTime and the two stored
            ' times exactly as the insert branch does.
            UpdateDivelog.AirType = argData.AirType
            UpdateDivelog.AveDepth = argData.AveDepth
            UpdateDivelog.Buddy = argData.Buddy
            UpdateDivelog.Comment = argData.Comment
            UpdateDivelog.DiveDate = argData.DiveDate
            If DateDiff(DateInterval.Minute, argData.StartTime, argData.EndTime) < 0 Then
                UpdateDivelog.DiveTime = 0
            Else
                UpdateDivelog.DiveTime = CInt(DateDiff(DateInterval.Minute, argData.StartTime, argData.EndTime))
            End If
            UpdateDivelog.EndPressue = argData.EndPressue
            UpdateDivelog.EndTime = CDate(Format(argData.DiveDate, "yyyy/MM/dd") & " " & Format(argData.EndTime, "HH:mm:ss"))
            UpdateDivelog.Entry = argData.Entry
            UpdateDivelog.Flow = argData.Flow
            UpdateDivelog.Guide = argData.Guide
            UpdateDivelog.Location = argData.Location
            UpdateDivelog.Map1 = argData.Map1
            UpdateDivelog.Map2 = argData.Map2
            UpdateDivelog.MapUrl = argData.MapUrl
            UpdateDivelog.MaxDepth = argData.MaxDepth
            UpdateDivelog.MaxWaterTemp = argData.MaxWaterTemp
            UpdateDivelog.MinWaterTemp = argData.MinWaterTemp
            UpdateDivelog.Others = argData.Others
            UpdateDivelog.OthersFlag = argData.OthersFlag
            UpdateDivelog.SafetyDepth = argData.SafetyDepth
            UpdateDivelog.SafetyFlag = argData.SafetyFlag
            UpdateDivelog.SafetyTime = argData.SafetyTime
            UpdateDivelog.Service = argData.Service
            UpdateDivelog.StartPressue = argData.StartPressue
            UpdateDivelog.StartTime = CDate(Format(argData.DiveDate, "yyyy/MM/dd") & " " & Format(argData.StartTime, "HH:mm:ss"))
            UpdateDivelog.Suit = argData.Suit
            UpdateDivelog.Surf = argData.Surf
            UpdateDivelog.Swell = argData.Swell
            UpdateDivelog.TankCapacity = argData.TankCapacity
            UpdateDivelog.TankType = argData.TankType
            UpdateDivelog.Temperature = argData.Temperature
            UpdateDivelog.Transparency = argData.Transparency
            UpdateDivelog.Wave = argData.Wave
            UpdateDivelog.Weather = argData.Weather
            UpdateDivelog.Weight = argData.Weight

            '更新を行う
            Tmp = ModelUpdateDivelog(UpdateDivelog)
            If Tmp Then
            Else
                'Transaction処理を破棄
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Exit Function
            End If


            'Divelogに紐づいているEquipmentを削除する
            Tmp = ModelDeleteEquipment(argData.Id)
            ' Equipment is replaced as a whole: all rows of the log are deleted, then the current
            ' selection is inserted, so unselected items disappear and an empty selection leaves
            ' none.
            If Tmp Then
            Else
                'Transaction処理を破棄
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Exit Function
            End If


            For Each SelectEquipmentId In argData.SelectEquipmentKey
                '追加にあたり必要な値を取得する
                InsertEquipment.Id = argData.Id
                InsertEquipment.EquipmentId = CStr(SelectEquipmentId)

                'DBに追加する
                Tmp = ModelInsertEquipment(InsertEquipment)
                If Tmp Then
                Else
                    'Transaction処理を破棄
                    gadoTransaction.Rollback()
                    gadoTransaction.Dispose()
                    Exit Function
                End If
            Next


            '写真を更新する場合、写真を削除し入れなおす
            'TABLE情報が写真情報を持っている
            If argData.DivePhotoFlag Then

                'Divelogに紐づいているPhotoを削除する
                Tmp = ModelDeleteDivePhoto(argData.Id)
                ' Photos are replaced the same way, but only when DivePhotoFlag is True; with the
                ' flag False the stored photo rows remain untouched.
                If Tmp Then
                Else
                    'Transaction処理を破棄
                    gadoTransaction.Rollback()
                    gadoTransaction.Dispose()
                    Exit Function
                End If

                For i = 0 To argData.DivePhotoPath.Count - 1
                    '追加にあたり必要な値を取得する
                    InsertDivePhoto.LogId = argData.Id
                    InsertDivePhoto.FilePath = CStr(argData.DivePhotoPath.Item(i))

                    'DBに追加する
                    Tmp = ModelInsertDivePhoto(InsertDivePhoto)
                    If Tmp Then
                    Else
                        'Transaction処理を破棄
                        gadoTransaction.Rollback()
                        gadoTransaction.Dispose()
                        Exit Function
                    End If
                Next
            End If

            'リターンデータを設定する
            ControlFormEntryOk.LogId = UpdateDivelog.Id
        End If

        'Transaction処理を終了する
        gadoTransaction.Commit()
        ' The commit covers the log row and every equipment and photo row written above, so they
        ' become visible together.
        gadoTransaction.Dispose()

        ControlFormEntryOk.status = msysNOERROR
    End Function
#End Region

#Region "FormMasterDeleteCheck"
    '/// From:FormMasterDeleteCheck
    '/// Event: FormShow
    '/// Function:削除する値が現在使用されていないか確認する
    Structure TypeC_FormMasterDeleteCheck
        ''' <summary>
        ''' status here means: msysNOERROR when no log uses the value, msysNODATA when at least one
        ''' does, msysACCERROR when the check fails; Count and location are copied from the model
        ''' result in every case.
        ''' </summary>
        Dim status As Integer
        Dim location As String
        Dim Count As Integer
    End Structure
    ''' <summary>
    ''' Checks, before a master value is deleted, how many logs still use id in the given Master,
    ''' passing ExceptId through to the model query. msysNODATA here reports that matches were
    ''' found, e.g. Count 3 gives msysNODATA with a location the form can show.
    ''' </summary>
    Public Function ControlFormMasterDeleteCheck(ByVal Master As String, ByVal id As Integer, ByVal ExceptId As Integer) As TypeC_FormMasterDeleteCheck
        Dim SelectDiveLogCount As TypeM_SelectDiveLogMasterCheck

        '状態を初期化する
        SelectDiveLogCount = New TypeM_SelectDiveLogMasterCheck

        'DiveLogを読み込む
        SelectDiveLogCount = ModelSelectDiveLogMasterCheck(Master, id, ExceptId)
        If SelectDiveLogCount.status = msysNOERROR Then
            If SelectDiveLogCount.Count = 0 Then
                ControlFormMasterDeleteCheck.status = msysNOERROR
            Else
                ControlFormMasterDeleteCheck.status = msysNODATA
            End If
        Else
            ControlFormMasterDeleteCheck.status = msysACCERROR
        End If

        'リターンデータを設定する
        ControlFormMasterDeleteCheck.Count = SelectDiveLogCount.Count
        ControlFormMasterDeleteCheck.location = SelectDiveLogCount.location
    End Function
#End Region

#Region "FormMasterLoad"
    '/// From:FormMasterLoad
    '/// Event: FormShow
    '/// Function:データベースにあるマスターデータを取得する
    Structure TypeC_FormMasterLoad
        ''' <summary>
        ''' Same lists as ModelSelectGeneralList returns, passed through with its status unchanged.
        ''' </summary>
        Dim status As Integer
        Dim id As ArrayList
        Dim item1 As ArrayList
        Dim item2 As ArrayList
        Dim item3 As ArrayList
    End Structure
    ''' <summary>
    ''' Loads one master list for editing; id, item1, item2 and item3 are handed over as the model's
    ''' own ArrayList references.
    ''' </summary>
    Public Function ControlFormMasterLoad(ByVal Key As String) As TypeC_FormMasterLoad
        Dim SelectGeneralList As TypeM_SelectGeneralList

        '状態を初期化する
        SelectGeneralList = New TypeM_SelectGeneralList

        'DBマスタより指定されたリストを取得する
        SelectGeneralList = ModelSelectGeneralList(Key)

        'リターンデータにセットする
        ControlFormMasterLoad.status = SelectGeneralList.status
        ControlFormMasterLoad.id = SelectGeneralList.id
        ControlFormMasterLoad.item1 = SelectGeneralList.item1
        ControlFormMasterLoad.item2 = SelectGeneralList.item2
        ControlFormMasterLoad.item3 = SelectGeneralList.item3
    End Function
#End Region

#Region "FormMasterOk"
    '/// From:FormMasterOk
    '/// Event: OkButtonClick
    '/// Function:マスターテーブルを更新する。
    Structure TypeC_FormMasterOk
        ''' <summary>
        ''' MasterValue, MasterID and MasterFlag describe one row each at the same index;
        ''' MasterDeleteID is a separate list of ids to remove.
        ''' </summary>
        Dim Master As String
        Dim MasterValue As ArrayList
        Dim MasterID As ArrayList
        Dim MasterFlag As ArrayList
        Dim MasterDeleteID As ArrayList
    End Structure
    ''' <summary>
    ''' Writes an edited master list in one transaction: INSERT rows get a new id, UPDATE and
    ''' unflagged rows are rewritten, rows with any other flag are skipped, and the ids in
    ''' MasterDeleteID are deleted last. A failed max-id or row read rolls back and returns False.
    ''' </summary>
    Public Function ControlFormMasterOk(ByVal argData As TypeC_FormMasterOk) As Boolean
        Dim i As Integer
        Dim StatusCode As Boolean
        Dim InsertData As TypeM_InsertGeneral
        Dim SelectData As TypeM_SelectGeneral
        Dim SelectDataMaxId As TypeM_SelectGeneralMaxID
        Dim UpdateData As TypeM_UpdateGeneral

        '状態を初期化する
        InsertData = New TypeM_InsertGeneral
        UpdateData = New TypeM_UpdateGeneral
        SelectData = New TypeM_SelectGeneral
        SelectDataMaxId = New TypeM_SelectGeneralMaxID

        'Transaction処理を開始する
        gadoTransaction = gadoConnection.BeginTransaction

        '追加・更新分を行う
        For i = 0 To argData.MasterID.Count - 1
            ' MasterID, MasterValue and MasterFlag are parallel lists indexed by i. An unflagged
            ' row is written back like UPDATE, so every row's sortno is its position in the list.
            Select Case argData.MasterFlag.Item(i)
                Case "INSERT"
                    'マスターテーブルよりMaxIdを取得する
                    SelectDataMaxId = ModelSelectGeneralMaxId(argData.Master)
                    ' The maximum is read again for every INSERT row rather than once, and the new
                    ' row gets that maximum plus one: a maximum of 7 gives id 8.
                    If SelectDataMaxId.status = msysNOERROR Then
                    Else
                        'Transaction処理を破棄
                        gadoTransaction.Rollback()
                        gadoTransaction.Dispose()
                        ControlFormMasterOk = False
                        Exit Function
                    End If

                    'マスターテーブルに追加する
                    InsertData.key = argData.Master
                    InsertData.id = (SelectDataMaxId.id + 1)
                    InsertData.item1 = CStr(argData.MasterValue.Item(i))
                    InsertData.item2 = ""
                    InsertData.item3 = ""
                    InsertData.sortno = i
                    StatusCode = ModelInsertGeneral(InsertData)

                Case "UPDATE", ""
                    'マスターテーブルよりItem2,Item3を取得する
                    SelectData = ModelSelectGeneral(argData.Master, CInt(argData.MasterID.Item(i)))
                    ' The row is read first so that its item2 and item3 are written back
                    ' unchanged; only item1 and sortno take new values. A row that cannot be read
                    ' rolls back the whole save.
                    If SelectData.status = msysNOERROR Then
                    Else
                        'Transaction処理を破棄
                        gadoTransaction.Rollback()
                        gadoTransaction.Dispose()
                        ControlFormMasterOk = False
                        Exit Function
                    End If

                    'マスターテーブルを更新する
                    UpdateData.key = argData.Master
                    UpdateData.id = CInt(argData.MasterID.Item(i))
                    UpdateData.item1 = CStr(argData.MasterValue.Item(i))
                    UpdateData.item2 = SelectData.item2
                    UpdateData.item3 = SelectData.item3
                    UpdateData.sortno = i
                    StatusCode = ModelUpdateGeneral(UpdateData)

                ' Any other flag leaves that row as it is in the table.
                Case Else
            End Select
        Next

        '削除分を処理する
        For i = 0 To argData.MasterDeleteID.Count - 1

            'マスターテーブルから削除する
            StatusCode = ModelDeleteGeneral(argData.Master, CInt(argData.MasterDeleteID.Item(i)))
        Next

        'Transaction処理を終了する
        gadoTransaction.Commit()
        ' Deletes run after all inserts and updates, inside the same transaction, before this
        ' commit.
        gadoTransaction.Dispose()

        ControlFormMasterOk = True
    End Function
#End Region

#Region "All Form"
    '/// From:FormMasterOk/Main/Option/Config/
    '/// Event: OkButtonClick
    '/// Function:データベースとの接続を終了する。
    Public Function ControlSystemEnd() As Boolean

        ' Closes the shared connection; the result is always True.
        ModelConnectionClose()
        ControlSystemEnd = True
    End Function

    Public Function ControlSystemReStart() As Boolean

        ' Reopens the connection with an empty password and False, the same call
        ' ControlFormMainLoad makes, and always reports True.
        ModelConnectionOpenPassword("", False)
        ControlSystemReStart = True
    End Function
#End Region

#Region "FormSystemRestore"
    '/// From:FormSystemRestore
    '/// Event: OKButton Click
    '/// Function:指定されたフォルダを元にデータベースの復元を行う
    Public Function ControlRestore(ByVal RestoreFile As String) As Boolean
        ' Restores from a backup database file: it opens RestoreFile through Connection, reads the
        ' DLOGVER row of MSTGENERAL, and for version 100 hands the open backup connection to
        ' ModelRestore1to1 while a transaction on the main connection is open. Every failure rolls
        ' back and returns False; the unreadable-version and failed-restore cases show a message,
        ' a different version does not.
        Dim Old_connect As OleDbConnection
        Dim command As New OleDbCommand
        Dim SQL As String
        Dim reader As OleDbDataReader
        Dim Version As Integer

        'トランザクション処理を開始する
        gadoTransaction = gadoConnection.BeginTransaction

        'Old_Divelog.mdbに接続
        Old_connect = Connection(RestoreFile, "")
        ' Connection returns Nothing when the file cannot be opened, which ends the restore before
        ' the model restore runs.
        If IsNothing(Old_connect) Then
            gadoTransaction.Rollback()
            Return False
        End If

        'DiveLogVersion番号を取得
        Try
            SQL = "select * from MSTGENERAL where MASTERKEY = 'DLOGVER'"
            command.Connection = Old_connect
            command.CommandText = SQL
            reader = command.ExecuteReader()
            ' When no DLOGVER row exists, reading ITEM1 after Read throws, so that case, a missing
            ' table and a non-numeric version all land in the Catch with the same message.
            reader.Read()
            Version = CInt(reader("ITEM1"))
            reader.Close()
            command.Dispose()
        Catch ex As Exception
            MsgBox("Telroro DiveLogのバックアップファイルではありません。", MsgBoxStyle.Exclamation)
            gadoTransaction.Rollback()
            Old_connect.Dispose()
            Return False
        End Try

        '復元するDivelogVersionを判定する
        Select Case Version
            ' Version 100 is the only layout restored here; ModelRestore1to1 receives the backup
            ' connection and reports success as a Boolean.
            Case 100
                'ダイビングログ情報の復元
                If ModelRestore1to1(Old_connect) Then

                Else
                    MsgBox("復元できませんでした。", MsgBoxStyle.Exclamation)
                    gadoTransaction.Rollback()
                    Old_connect.Dispose()
                    Return False
                End If

            ' Any other version rolls back and returns False without a message.
            Case Else
                gadoTransaction.Rollback()
                Old_connect.Dispose()
                Return False
        End Select

        'トランザクションをコミット
        gadoTransaction.Commit()

        '追加Divelogに接続解除
        Old_connect.Dispose()

        'リターンデータを設定する
        ControlRestore = True
    End Function
#End Region

#Region "FormMainLoad"
    '/// From:FormMain
    '/// Event: Form_Load
    '/// Function:データベースよりMainListに登録されているログNo,場所,エントリー,日付を取得する
    Structure TypeC_FormMainLoad
        ''' <summary>
        ''' Besides the main list, carries the six option values, each taken from the database or
        ''' from a built-in default.
        ''' </summary>
        Dim status As Integer
        Dim LogId As ArrayList
        Dim Location As ArrayList
        Dim Entry As ArrayList
        Dim DiveDateTime As ArrayList
        Dim UnitPressure As String
        Dim UnitTemperature As String
        Dim UnitWeight As String
        Dim HtmlFont As String
        Dim HtmlH1Color As String
        Dim HtmlTHBKColor As String
    End Structure
    ''' <summary>
    ''' Starts the session: opens the database connection, loads the main list and the six option
    ''' values written by ControlFormOptionOk. A failed list read returns msysACCERROR at once and
    ''' leaves the option fields empty; a missing option row falls back to its default for that key
    ''' only, so saved and default values can mix.
    ''' </summary>
    Public Function ControlFormMainLoad() As TypeC_FormMainLoad
        Dim Common_MainList As TypeM_CommonMainList
        Dim General As TypeM_SelectGeneral

        '状態を初期化する
        Common_MainList = New TypeM_CommonMainList
        General = New TypeM_SelectGeneral

        'データベースに接続する
        ModelConnectionOpenPassword("", False)

        'データベースよりメインにリストされるべきデータを取得する
        Common_MainList = ModelCommonMainList()
        If Common_MainList.status = msysNOERROR Then
            'データを設定する
            ControlFormMainLoad.DiveDateTime = Common_MainList.DiveDateTime
            ControlFormMainLoad.Entry = Common_MainList.Entry
            ControlFormMainLoad.Location = Common_MainList.Location
            ControlFormMainLoad.LogId = Common_MainList.LogId
        Else
            ControlFormMainLoad.status = msysACCERROR
            Exit Function
        End If

        '単位を取得する
        General = ModelSelectGeneral("UnitPressure", 0)
        ' Option rows are read with id 0, the id ControlFormOptionOk writes them under.
        If General.status = msysNOERROR Then
            ControlFormMainLoad.UnitPressure = General.item1
        Else
            ControlFormMainLoad.UnitPressure = "kg/cm2"
        End If

        General = ModelSelectGeneral("UnitTemperature", 0)
        If General.status = msysNOERROR Then
            ControlFormMainLoad.UnitTemperature = General.item1
        Else
            ControlFormMainLoad.UnitTemperature = "℃"
        End If

        General = ModelSelectGeneral("UnitWeight", 0)
        If General.status = msysNOERROR Then
            ControlFormMainLoad.UnitWeight = General.item1
        Else
            ControlFormMainLoad.UnitWeight = "kg"
        End If

        General = ModelSelectGeneral("HtmlFont", 0)
        If General.status = msysNOERROR Then
            ControlFormMainLoad.HtmlFont = General.item1
        Else
            ControlFormMainLoad.HtmlFont = "Lucida Sans Unicode"
        End If

        General = ModelSelectGeneral("HtmlH1Color", 0)
        If General.status = msysNOERROR Then
            ControlFormMainLoad.HtmlH1Color = General.item1
        Else
            ControlFormMainLoad.HtmlH1Color = "#303088"
        End If

        General = ModelSelectGeneral("HtmlTHBKColor", 0)
        If General.status = msysNOERROR Then
            ControlFormMainLoad.HtmlTHBKColor = General.item1
        Else
            ControlFormMainLoad.HtmlTHBKColor = "#C6DBEA"
        End If


        '関数に成功ステータスを返す
        ControlFormMainLoad.status = msysNOERROR
    End Function

    '/// From:FormMain
    '/// Event: MainUpdateButton
    '/// Function:データベースよりMainListに登録されているログNo,場所,エントリー, 日付を取得する
    Structure TypeC_MainListRefresh
        ''' <summary>
        ''' Same lists as TypeC_FormMainLoad, without the option values.
        ''' </summary>
        Dim status As Integer
        Dim LogId As ArrayList
        Dim Location As ArrayList
        Dim Entry As ArrayList
        Dim DiveDateTime As ArrayList
    End Structure
    ''' <summary>
    ''' Reloads only the main list, without reopening the connection; status is the model's own
    ''' status passed through, and the lists stay Nothing when it is not msysNOERROR.
    ''' </summary>
    Public Function ControlMainListRefresh() As TypeC_MainListRefresh
        Dim Common_MainList As TypeM_CommonMainList

        '状態を初期化する
        Common_MainList = New TypeM_CommonMainList

        'データベースよりメインにリストされるべきデータを取得する
        Common_MainList = ModelCommonMainList()
        If Common_MainList.status = msysNOERROR Then
            'データを設定する
            ControlMainListRefresh.DiveDateTime = Common_MainList.DiveDateTime
            ControlMainListRefresh.Entry = Common_MainList.Entry
            ControlMainListRefresh.Location = Common_MainList.Location
            ControlMainListRefresh.LogId = Common_MainList.LogId
        End If

        '関数に成功ステータスを返す
        ControlMainListRefresh.status = Common_MainList.status
    End Function
#End Region


    ''' <summary>
    ''' Opens a database file with the Jet 4.0 OLE DB provider and returns the open connection, or
    ''' Nothing on failure. An OleDbException returns Nothing without a message; any other exception
    ''' shows its message first. The caller owns the returned connection and disposes it, as
    ''' ControlRestore does.
    ''' </summary>
    Private Function Connection(ByVal FileName As String, ByVal Password As String) As OleDbConnection
        Dim connect As OleDbConnection

        ' An empty Password uses a connection string without a password part; ControlRestore
        ' always passes an empty one.
        If Password = "" Then
            Try
                'Connectionオブジェクトの作成
                connect = New OleDbConnection

                ' The Mode setting asks Jet to deny other readers and writers of the file while
                ' this connection is open.
                connect.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & FileName & "; Mode=Share Deny Read|SHare Deny Write"
                connect.Open()

                Connection = connect
            Catch dbex As OleDbException
                Connection = Nothing
            Catch ex As Exception
                MsgBox(ex.Message)
                Connection = Nothing
            End Try
        Else
            Try
                'Connectionオブジェクトの作成
                connect = New OleDbConnection

                ' RTrim removes trailing spaces from the password before it goes into the
                ' connection string.
                connect.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & FileName & "; Jet OLEDB:Database Password=" & RTrim(Password) & "; Mode=Share Deny Read|SHare Deny Write"

                connect.Open()

                Connection = connect
            Catch dbex As OleDbException
                Connection = Nothing
            Catch ex As Exception
                MsgBox(ex.Message)
                Connection = Nothing
            End Try
        End If

    End Function

End Module
