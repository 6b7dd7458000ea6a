' Main window of a dive-log program. It lists logs in a sortable ListView, shows the selected
' log's details in a side panel, and passes each menu and context-menu action to a ModuleControl
' function that returns a status plus data. Each list row stores its LogId in Tag and a running
' number in Text, and handlers read these back from the selected rows to drive edits, copies,
' deletes, maps and HTML export. The entry, option and browser dialogs are fed through the shared
' gLinkFormEntry, gLinkFormOption and gLinkFormBrowser structures, which are filled before the
' dialog opens and read back after it closes. Backup and restore wrap their file work in
' ControlSystemEnd followed by ControlSystemReStart or End.
Option Explicit On

Public Class FormMain
    ''' <summary>
    ''' Overwritten with the map URL each time a selected log loads successfully into the panel.
    ''' </summary>
    Private mstrMapLink As String                  '選択中のログの地図ＵＲＬ

    'リストビューのソートに利用する
    Private mobjSorter As ListViewSorter

    '*******************************************************************************
    '機能      : ログパネルをデータが無い状態にする内部プロシージャ「mSubPanelLogNonData」
    '*******************************************************************************
    Private Sub mSubPanelLogNonData()
        ' Hides every detail control and shows only the no-data label. It is also called after a
        ' delete, because the rebuilt list has no selection.
        Me.PictureBoxLogPhoto.Visible = False
        Me.LinkLabelLogTitle.Visible = False
        Me.LabelLogDate.Visible = False
        Me.LabelLogData.Visible = False
        Me.LabelLogData2.Visible = False
        Me.LinkLabelEntry.Visible = False
        Me.ProgressBarWait.Visible = False
        Me.LabelNonData.Visible = True
    End Sub

    '*******************************************************************************
    '機能      : ログパネルをデータがある状態にする内部プロシージャ「mSubPanelLogData」
    '*******************************************************************************
    Private Sub mSubPanelLogData()
        ' Inverse of mSubPanelLogNonData, except that the progress bar stays hidden in both
        ' states. In this class it is called only after the labels have been filled, so old text
        ' is not shown for the new log.
        Me.PictureBoxLogPhoto.Visible = True
        Me.LinkLabelLogTitle.Visible = True
        Me.LabelLogDate.Visible = True
        Me.LabelLogData.Visible = True
        Me.LabelLogData2.Visible = True
        Me.LinkLabelEntry.Visible = True
        Me.ProgressBarWait.Visible = False
        Me.LabelNonData.Visible = False
    End Sub

    '*******************************************************************************
    '機能      : 待機を開始する内部プロシージャ「mSubWaitOn」
    '*******************************************************************************
    Private Sub mSubWaitOn()
        ' DoEvents lets the wait cursor and progress bar paint before the caller starts a blocking
        ' call such as the HTML export. Without it the screen would not update until the work had
        ' finished.
        Me.Cursor = Cursors.WaitCursor
        ProgressBarWait.Visible = True
        Application.DoEvents()
    End Sub

    '*******************************************************************************
    '機能      : 待機を終了する内部プロシージャ「mSubWaitOff」
    '*******************************************************************************
    Private Sub mSubWaitOff()
        ' Paired with mSubWaitOn. The HTML export calls it before checking the result, so the
        ' cursor is restored on both the success and the failure path.
        ProgressBarWait.Visible = False
        Me.Cursor = Cursors.Default
        Application.DoEvents()
    End Sub

    '*******************************************************************************
    '機能      : フォームCLOSED時の処理「FormMain_FormClosed」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as FormClosedEventArgs:イベントパラメータ
    '*******************************************************************************
    Private Sub FormMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'ロック、添付ファイル削除
        ModuleControl.ControlSystemEnd()
    End Sub

    '*******************************************************************************
    '機能      : ロード時の処理「FormMain_Load」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs:イベントパラメータ
    '*******************************************************************************
    Private Sub FormMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs in a fixed order: clear the panel, fetch the startup data, check the status,
        ' copy the six unit and HTML settings into gtypSetting, then fill the list. The settings
        ' must be in place before any row can be selected, because the detail panel appends
        ' gtypSetting.UnitTemperature to the temperatures it shows.
        Dim typFormMainLoad As New ModuleControl.TypeC_FormMainLoad

        'パネルログの初期化
        mSubPanelLogNonData()

        'コントロール処理
        typFormMainLoad = ModuleControl.ControlFormMainLoad()

        ' msysNOERROR continues and msysACCERROR ends the process at once through End, which skips
        ' FormClosed and so also ControlSystemEnd. Any other status falls through and the form loads
        ' as if it were msysNOERROR.
        Select Case typFormMainLoad.status
            Case msysNOERROR
            Case msysACCERROR              '異常終了
                End
        End Select

        '****************** 設定の読込 **************************
        gtypSetting.UnitPressure = typFormMainLoad.UnitPressure
        gtypSetting.UnitTemperature = typFormMainLoad.UnitTemperature
        gtypSetting.UnitWeight = typFormMainLoad.UnitWeight
        gtypSetting.HtmlFont = typFormMainLoad.HtmlFont
        gtypSetting.HtmlH1Color = typFormMainLoad.HtmlH1Color
        gtypSetting.HtmlTHBKColor = typFormMainLoad.HtmlTHBKColor

        '************** リストビューの初期化 **********************
        mSubMainListRefresh(typFormMainLoad.LogId, typFormMainLoad.DiveDateTime, typFormMainLoad.Location, typFormMainLoad.Entry)

    End Sub

    '*******************************************************************************
    '機能      : メインリストビューの更新を行う内部プロシージャ「mSubMainListRefresh」
    '  入力     :LogId As ArrayList　：ダイビングログID
    '          :DiveDateTime As ArrayList
    '          :Location As ArrayList
    '          :Entry As ArrayList
    '*******************************************************************************
    Private Sub mSubMainListRefresh(ByVal LogId As ArrayList, ByVal DiveDateTime As ArrayList, _
    ByVal Location As ArrayList, ByVal Entry As ArrayList)
        ' The four ArrayLists are parallel, so index i in each describes the same log. Each list
        ' must hold at least LogId.Count entries or Item(i) throws, and each DiveDateTime entry
        ' must be convertible by CDate.
        Dim intCounter As Integer

        ' The sorter is removed first so that each Items.Add appends at the end. With a sorter
        ' attached, a new item could land at another position, and Items.Item(intCounter) would no
        ' longer be the row just added.
        Me.ListViewMain.ListViewItemSorter = Nothing         '解除
        ' Clearing drops the items and the selection. A caller that wants the previous log
        ' selected again must re-select it afterwards, as the edit handlers do with
        ' gSubListViewSelect.
        Me.ListViewMain.Clear()                              '全削除
        Me.ListViewMain.Columns.Clear()                      '全削除
        ' The column order fixes the subitem indexes: 0 is the number, 1 the date, 2 the location
        ' and 3 the entry. ColumnClick hands these indexes to the sorter.
        Me.ListViewMain.Columns.Add("№", 40, HorizontalAlignment.Center)
        Me.ListViewMain.Columns.Add("日付", 120, HorizontalAlignment.Center)
        Me.ListViewMain.Columns.Add("潜水地", 250, HorizontalAlignment.Left)
        Me.ListViewMain.Columns.Add("エントリー", 80, HorizontalAlignment.Center)

        ' With an empty LogId the loop body never runs, and the list shows only the headers.
        For intCounter = 0 To LogId.Count - 1
            ' The number is Items.Count + 1 taken before the add, which is the 1-based load order:
            ' the first row gets "1" and the third gets "3". The number stays in Text after
            ' sorting, and the handlers parse it back with CInt as LogNo.
            Me.ListViewMain.Items.Add(CStr(Me.ListViewMain.Items.Count + 1))    '№
            ' Tag holds the LogId, the key every other handler sends to ModuleControl. Text is
            ' only the display number.
            Me.ListViewMain.Items.Item(intCounter).Tag = LogId.Item(intCounter)          'LogId

            ' Only the string from gstrFncFormatDateTime is stored on the item; the original date
            ' value is not kept.
            Me.ListViewMain.Items.Item(intCounter).SubItems.Add(gstrFncFormatDateTime(CDate(DiveDateTime.Item(intCounter))))             '日付
            Me.ListViewMain.Items.Item(intCounter).SubItems.Add(Location.Item(intCounter))        '潜水地
            Me.ListViewMain.Items.Item(intCounter).SubItems.Add(Entry.Item(intCounter))           'エントリー
        Next

        'リストビューのソートの準備
        mobjSorter = New ListViewSorter
        ' Assigning ListViewItemSorter makes the ListView sort at once, using the new sorter's
        ' initial SortCol and Order. A fresh sorter is created on every rebuild, so the column and
        ' order the user chose are dropped after each insert, edit, copy or delete.
        Me.ListViewMain.ListViewItemSorter = mobjSorter

    End Sub

    '*******************************************************************************
    '機能      : リストを特定列でソート時の処理「ListViewMain_ColumnClick」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as ColumnClickEventArgs:イベントパラメータ
    '*******************************************************************************
    Private Sub ListViewMain_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewMain.ColumnClick
        ' Clicking the column already sorted toggles its order, and clicking another column
        ' switches to that column in ascending order. For example, a click on column 2 gives
        ' SortCol 2 Ascending, a second click gives Descending, a third gives Ascending again, and
        ' a click on column 3 then gives SortCol 3 Ascending. This relies on mobjSorter having
        ' been set by mSubMainListRefresh, which Load calls.
        Dim iColumnNumber As Integer

        iColumnNumber = e.Column

        'ソート列が現在クリックされた列と同じ場合
        If mobjSorter.SortCol = iColumnNumber Then

            '逆順にソート
            If mobjSorter.Order = SortOrder.Ascending Then

                mobjSorter.Order = SortOrder.Descending         '昇順から降順へ

            Else
                mobjSorter.Order = SortOrder.Ascending          '降順から昇順へ
            End If

        Else        '新しい列の場合

            mobjSorter.SortCol = iColumnNumber
            mobjSorter.Order = SortOrder.Ascending             '既定のソートは昇順

        End If

        'Sortメソッド呼び出し
        Me.ListViewMain.Sort()
    End Sub

    '*******************************************************************************
    '機能      : リストビューダブルクリック時の処理「ListViewMain_DoubleClick」
    '*******************************************************************************
    Private Sub ListViewMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewMain.DoubleClick
        Dim objFormEntry As New FormEntry
        Dim typMainListRefresh As New ModuleControl.TypeC_MainListRefresh

        ' Nothing happens unless a row is selected. With several rows selected, only
        ' SelectedIndices(0) is used.
        If Me.ListViewMain.SelectedIndices.Count = 0 Then
            Exit Sub
        End If
        '********************************
        '新規作成時の初期値をグローバルに保管
        '********************************
        gLinkFormEntry.Status = False
        ' Status was reset to False just above, so only a True set while the dialog is open
        ' triggers the refresh below. The other fields are filled before ShowDialog because the
        ' dialog is opened without arguments.
        gLinkFormEntry.EntryFlag = "UPDATE"
        ' LogId comes from Tag. LogNo comes from the displayed number, which is the row's position
        ' at the last rebuild, not its position after sorting.
        gLinkFormEntry.LogId = CInt(Me.ListViewMain.Items.Item(Me.ListViewMain.SelectedIndices.Item(0)).Tag)
        gLinkFormEntry.CopyLogId = 0                                 '初期化
        gLinkFormEntry.LogNo = CInt(Me.ListViewMain.Items.Item(Me.ListViewMain.SelectedIndices.Item(0)).Text)

        'ダイビングログエントリー
        Try
            ' If ShowDialog throws, the catch shows the same dialog once more. An exception from
            ' that second call is not caught here.
            objFormEntry.ShowDialog()
        Catch ex As System.Exception
            objFormEntry.ShowDialog()
        End Try

        '正常終了時メインリストの更新
        If gLinkFormEntry.Status Then
            ' The list is reloaded from ModuleControl rather than patched. On any status other
            ' than msysNOERROR, the old rows stay on screen.
            typMainListRefresh = ModuleControl.ControlMainListRefresh()


            Select Case typMainListRefresh.status
                Case msysNOERROR                                                                '正常終了
                    mSubMainListRefresh(typMainListRefresh.LogId, typMainListRefresh.DiveDateTime, typMainListRefresh.Location, _
                    typMainListRefresh.Entry)                                                       '正常終了
            End Select

            ' Called after the reload with the LogId just edited. A successful rebuild has cleared
            ' the selection.
            gSubListViewSelect(Me.ListViewMain, gLinkFormEntry.LogId)
        End If

        ' Disposed on both the saved and the cancelled path, since the dialog was shown modally
        ' and has already closed.
        objFormEntry.Dispose()
        objFormEntry = Nothing
    End Sub

    '*******************************************************************************
    '機能      : バージョン情報の表示時の処理「ToolStripMenuItemVersion_Click」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ToolStripMenuItemVersion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemVersion.Click
        ' Uses the default FormVersion instance rather than a new object.
        FormVersion.ShowDialog()
    End Sub

    '*******************************************************************************
    '機能      : 新規作成開始時の処理「ToolStripMenuItemInsert_Click」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ToolStripMenuItemInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemInsert.Click
        Dim objFormEntry As New FormEntry
        Dim typMainListRefresh As New ModuleControl.TypeC_MainListRefresh

        '********************************
        '新規作成時の初期値をグローバルに保管
        '********************************
        gLinkFormEntry.Status = False
        ' INSERT needs no selection. It uses LogId 0 and no copy source, and LogNo is the next
        ' number: with 12 rows it is 13.
        gLinkFormEntry.EntryFlag = "INSERT"
        gLinkFormEntry.LogId = 0
        gLinkFormEntry.CopyLogId = 0                                 '初期化
        gLinkFormEntry.LogNo = Me.ListViewMain.Items.Count + 1

        '分析入力 新規作成
        objFormEntry.ShowDialog()

        '正常終了時メインリストの更新
        If gLinkFormEntry.Status Then
            ' Same reload as after an edit, but nothing is re-selected afterwards because the new
            ' log's LogId is not known here.
            typMainListRefresh = ModuleControl.ControlMainListRefresh()

            Select Case typMainListRefresh.status
                Case msysNOERROR                                                                '正常終了
                    mSubMainListRefresh(typMainListRefresh.LogId, typMainListRefresh.DiveDateTime, typMainListRefresh.Location, _
                    typMainListRefresh.Entry)                                                       '正常終了
            End Select
        End If

        objFormEntry.Dispose()
        objFormEntry = Nothing
    End Sub

    '*******************************************************************************
    '機能      : エントリーリンククリック時の処理「LinkLabelEntry_LinkClicked」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as LinkLabelLinkClickedEventArgs:イベントパラメータ
    '*******************************************************************************
    Private Sub LinkLabelEntry_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelEntry.LinkClicked
        ' Same flow as ListViewMain_DoubleClick without the retry around ShowDialog. It needs a
        ' selected row, edits the first one, and on success reloads the list and re-selects that
        ' log.
        Dim typMainListRefresh As New ModuleControl.TypeC_MainListRefresh
        Dim objFormEntry As New FormEntry

        If Me.ListViewMain.SelectedIndices.Count = 0 Then
            Exit Sub
        End If

        '********************************
        '新規作成時の初期値をグローバルに保管
        '********************************
        gLinkFormEntry.Status = False
        gLinkFormEntry.EntryFlag = "UPDATE"
        gLinkFormEntry.LogId = CInt(Me.ListViewMain.Items.Item(Me.ListViewMain.SelectedIndices.Item(0)).Tag)
        gLinkFormEntry.CopyLogId = 0                                 '初期化
        gLinkFormEntry.LogNo = CInt(Me.ListViewMain.Items.Item(Me.ListViewMain.SelectedIndices.Item(0)).Text)

        '分析入力 編集
        objFormEntry.ShowDialog()

        '正常終了時メインリストの更新
        If gLinkFormEntry.Status Then
            typMainListRefresh = ModuleControl.ControlMainListRefresh()

            Select Case typMainListRefresh.status
                Case msysNOERROR                                                                '正常終了
                    mSubMainListRefresh(typMainListRefresh.LogId, typMainListRefresh.DiveDateTime, typMainListRefresh.Location, _
                    typMainListRefresh.Entry)                                                       '正常終了
            End Select

            gSubListViewSelect(Me.ListViewMain, gLinkFormEntry.LogId)
        End If

        objFormEntry.Dispose()
        objFormEntry = Nothing
    End Sub

    '*******************************************************************************
    '機能      : リスト項目選択時の処理「ListViewMain_SelectedIndexChanged」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ListViewMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewMain.SelectedIndexChanged
        ' Fills the detail panel from the first selected row. The event also fires when the
        ' selection becomes empty; that case exits early and leaves the panel as it was.
        Dim typFormMainListViewMainClick As New ModuleControl.TypeC_FormMainListViewMainClick
        Dim imgPhoto As Image
        Dim imgPhotoThumbnail As Image

        If Me.ListViewMain.SelectedIndices.Count = 0 Then
            Exit Sub
        End If

        'コントロール処理
        typFormMainListViewMainClick = ModuleControl.ControlFormMainListViewMainClick(CInt(Me.ListViewMain.Items.Item _
            (Me.ListViewMain.SelectedIndices.Item(0)).Tag))

        ' Here status is compared as a Boolean, not against msysNOERROR. False hides the details
        ' through mSubPanelLogNonData.
        Select Case typFormMainListViewMainClick.status
            Case True                                     '正常終了
                ' The title is the row number, a colon and the location. For example, row "7"
                ' gives "7:" followed by the location text.
                Me.LinkLabelLogTitle.Text = Me.ListViewMain.Items.Item(Me.ListViewMain.SelectedIndices.Item(0)).Text & ":" & _
                typFormMainListViewMainClick.Location

                '地図
                mstrMapLink = typFormMainListViewMainClick.MapUrl


                'ログ実施日付
                Me.LabelLogDate.Text = ""
                ' There are three cases. If start and end both format to "00:00", no time was
                ' given and only the date is shown. If they are equal at any other time, the date
                ' and that time are shown. If they differ, the date is followed by "start-end", so
                ' 09:30 and 10:15 give the date followed by " 09:30-10:15". The comparison uses
                ' the strings from gstrFncFormatTime, not the raw values.
                If gstrFncFormatTime(typFormMainListViewMainClick.DiveStartTime) = gstrFncFormatTime(typFormMainListViewMainClick.DiveEndTime) Then
                    'if 同即時
                    If gstrFncFormatTime(typFormMainListViewMainClick.DiveStartTime) = "00:00" Then
                        '同即時12:00AM後指定なし
                        Me.LabelLogDate.Text = Format(typFormMainListViewMainClick.DiveDate, "yyyy/M/d")
                    Else
                        Me.LabelLogDate.Text = Format(typFormMainListViewMainClick.DiveDate, "yyyy/M/d") & " " & _
                        gstrFncFormatTime(typFormMainListViewMainClick.DiveStartTime)
                    End If
                Else
                    '開始終了に時刻指定がある場合
                    Me.LabelLogDate.Text = Format(typFormMainListViewMainClick.DiveDate, "yyyy/M/d") & " " & _
                    gstrFncFormatTime(typFormMainListViewMainClick.DiveStartTime) & "-" & _
                    gstrFncFormatTime(typFormMainListViewMainClick.DiveEndTime)

                End If

                '潜水時間
                If typFormMainListViewMainClick.DiveTime <> 0 Then
                    ' A DiveTime of 0 counts as unset and adds nothing. Otherwise the formatted
                    ' hours and minutes are appended in parentheses after a space.
                    Me.LabelLogDate.Text = Me.LabelLogDate.Text & " (" & gstrFormatHourMinute(typFormMainListViewMainClick.DiveTime) & ")"
                End If

                'Total time
                Me.LabelLogData.Text = ""
                ' The total time likewise appears only when it is nonzero, and LabelLogData holds
                ' nothing else.
                If typFormMainListViewMainClick.DiveTotalTime <> 0 Then
                    Me.LabelLogData.Text = Me.LabelLogData.Text & "Total Time:" & _
                    gstrFormatHourMinute(typFormMainListViewMainClick.DiveTotalTime)
                End If

                ' LabelLogData2 is built by appending weather, air temperature and water
                ' temperature in that order, skipping each part when it is blank or zero. The
                ' later parts carry two leading spaces, which remain even when the weather is
                ' blank.
                Me.LabelLogData2.Text = ""
                '天気
                If typFormMainListViewMainClick.Weather = "" Then
                Else
                    Me.LabelLogData2.Text = Me.LabelLogData2.Text & "天気:" & typFormMainListViewMainClick.Weather
                End If

                '気温
                If typFormMainListViewMainClick.Temperature = 0 Then
                Else
                    ' An air temperature of exactly 0 cannot be told apart from unset and is not
                    ' shown. The unit is gtypSetting.UnitTemperature, set at load or changed in
                    ' the option dialog.
                    Me.LabelLogData2.Text = Me.LabelLogData2.Text & "  気温:" & gstrFncFormatNumeric(typFormMainListViewMainClick.Temperature) & _
                    gtypSetting.UnitTemperature
                End If

                '水温
                If typFormMainListViewMainClick.MinWaterTemp = 0 And typFormMainListViewMainClick.MaxWaterTemp = 0 Then
                Else
                    ' Shown when either bound is nonzero, and then both bounds are printed. A min
                    ' of 0 and a max of 24 give "  水温:", the formatted 0, " - ", the formatted 24
                    ' and the unit.
                    Me.LabelLogData2.Text = Me.LabelLogData2.Text & "  水温:" & _
                    gstrFncFormatNumeric(typFormMainListViewMainClick.MinWaterTemp) & " - " & _
                    gstrFncFormatNumeric(typFormMainListViewMainClick.MaxWaterTemp) & _
                    gtypSetting.UnitTemperature
                End If

                ' Any failure while loading or thumbnailing the photo, including an empty or
                ' missing PhotoPath, falls to the catch. The picture box is then left empty while
                ' the rest of the panel is still shown.
                Try
                    imgPhoto = System.Drawing.Image.FromFile(typFormMainListViewMainClick.PhotoPath)            'オリジナル
                    ' Builds a 105 by 65 thumbnail from the full image.
                    imgPhotoThumbnail = gimgFncCreateThumbnail(imgPhoto, 105, 65)                               'サムネイル
                    ' The image list is cleared first, so its only entry is this photo and
                    ' Images.Item(0) below returns it.
                    Me.ImageListPhoto.Images.Clear()
                    Me.ImageListPhoto.Images.Add(typFormMainListViewMainClick.PhotoPath, imgPhotoThumbnail)
                    Me.ImageListPhoto.TransparentColor = Color.White
                    ' ImageList keeps its own copy of the added bitmap and builds a new image when
                    ' indexed, so the source and the thumbnail can be disposed just after.
                    ' Disposing imgPhoto also releases the file that Image.FromFile holds open.
                    Me.PictureBoxLogPhoto.Image = Me.ImageListPhoto.Images.Item(0)

                    'メモリ開放
                    imgPhoto.Dispose()
                    imgPhotoThumbnail.Dispose()

                Catch ex As System.Exception
                    Me.PictureBoxLogPhoto.Image = Nothing
                End Try

                ' The panel is revealed only after all the labels are filled.
                mSubPanelLogData()

            Case False
                mSubPanelLogNonData()
        End Select

    End Sub

    '*******************************************************************************
    '機能      : メニューファイル→終了選択時の処理「ToolStripMenuItemEnd_Click」
    '  入力     : sender as Object：イベント発生オブジェクト
    '          : e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ToolStripMenuItemEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemEnd.Click
        ' Close raises FormClosed, which runs ControlSystemEnd.
        Me.Close()
    End Sub

    '*******************************************************************************
    '機能      : データのバックアップ選択時の処理「ToolStripMenuItemBackup_Click」
    '  入力     : sender as Object：イベント発生オブジェクト
    '          : e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ToolStripMenuItemBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemBackup.Click

        '/***************** バックアップファイル種類装置 ***************/
        Me.SaveFileDialogBackup.Title = "データのバックアップ"                                  'Title設定
        ' This save dialog is shared with HTML output, so each property it relies on is set again
        ' here. FileName is cleared so that an empty name after ShowDialog means the user
        ' cancelled. DefaultExt adds "bak" when the typed name has no extension.
        Me.SaveFileDialogBackup.OverwritePrompt = True                                         'Prompt設定
        Me.SaveFileDialogBackup.FileName = ""                                                  '初期ファイル名の未設定
        Me.SaveFileDialogBackup.Filter = "すべてのファイル(*.*)|*.*|バックアップファイル(*.bak)|*.bak"       'フィルター
        Me.SaveFileDialogBackup.FilterIndex = 2                                                '既定のフィルタの設定
        Me.SaveFileDialogBackup.DefaultExt = "bak"                                             '既定の拡張子
        ' The dialog result is not read; cancellation is detected through FileName below.
        Me.SaveFileDialogBackup.ShowDialog()                                                   '保存装置の表示

        '/********************** [キャンセル]されたとき **********************/
        If Me.SaveFileDialogBackup.FileName = "" Then
            Exit Sub
        End If

        'ロック、添付ファイル削除
        ModuleControl.ControlSystemEnd()

        '/*********** 選択ファイルをバックアップファイルへコピーする ************/
        Try
            ' The database file is copied after ControlSystemEnd has run, and each exit after that
            ' point calls ControlSystemReStart. Overwrite is True because the dialog has already
            ' asked before replacing an existing file.
            System.IO.File.Copy(gstrFncDataBasePath(), Me.SaveFileDialogBackup.FileName, True)
        Catch ex As System.Exception
            ' Any copy failure, such as a missing source or a target that cannot be written, ends
            ' here with this message.
            MsgBox("バックアップの書込みに失敗しました", MsgBoxStyle.Critical)
            ModuleControl.ControlSystemReStart()
            Exit Sub
        End Try

        ModuleControl.ControlSystemReStart()
        MsgBox("バックアップ完了")

    End Sub

    '*******************************************************************************
    '機能      : データの復元選択時の処理「ToolStripMenuItemRestore_Click」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ToolStripMenuItemRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRestore.Click

        ' Only Cancel aborts; OK continues to the file choice.
        If MsgBox("復元を行うと現在のデータは全て破棄され、復元後アプリケーションを終了します。" & vbCrLf & _
        "復元開始してよろしいですか？", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
            Exit Sub
        End If


        OpenFileDialogRestore.Title = "データの復元"
        OpenFileDialogRestore.Filter = "すべてのファイル(*.*)|*.*|バックアップファイル(*.bak)|*.bak"
        OpenFileDialogRestore.FilterIndex = 2
        ' FileName is preset to "*.bak", and cancelling leaves FileName unchanged. The check below
        ' therefore treats "*.bak" or an empty name as no file chosen.
        OpenFileDialogRestore.FileName = "*.bak"
        OpenFileDialogRestore.ShowDialog()

        If OpenFileDialogRestore.FileName <> "" And OpenFileDialogRestore.FileName <> "*.bak" Then
            ' On success the application ends at once instead of reloading the list.
            If ModuleControl.ControlRestore(OpenFileDialogRestore.FileName) = True Then
                MsgBox("バックアップを正常に復元しました。" & vbCrLf & _
                "アプリケーションを終了します。", MsgBoxStyle.Information)
                ' Run explicitly because End, on the next line, would not otherwise reach it.
                ModuleControl.ControlSystemEnd()
                End
            Else
                ' On failure the form stays open and the list is not reloaded.
                MsgBox("バックアップが正常に復元できませんでした。", MsgBoxStyle.Critical)
            End If
        End If

    End Sub

    '*******************************************************************************
    '機能      : 複製して新規作成選択時の処理「ToolStripMenuItemCopyInsert_Click」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ToolStripMenuItemCopyInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCopyInsert.Click
        Dim objFormEntry As New FormEntry
        Dim typMainListRefresh As New ModuleControl.TypeC_MainListRefresh

        If Me.ListViewMain.SelectedIndices.Count = 0 Then
            Exit Sub
        End If

        '********************************
        '新規作成時の初期値をグローバルに保管
        '********************************
        gLinkFormEntry.Status = False
        gLinkFormEntry.EntryFlag = "COPY"
        gLinkFormEntry.LogId = 0                                                        '初期化
        gLinkFormEntry.CopyLogId = CInt(Me.ListViewMain.Items.Item(Me.ListViewMain.SelectedIndices.Item(0)).Tag)
        gLinkFormEntry.LogNo = Me.ListViewMain.Items.Count + 1

        '分析入力 編集
        Try
            objFormEntry.ShowDialog()
        Catch ex As System.Exception
            objFormEntry.ShowDialog()
        End Try

        '正常終了時メインリストの更新
        If gLinkFormEntry.Status Then
            typMainListRefresh = ModuleControl.ControlMainListRefresh()

            Select Case typMainListRefresh.status
                Case msysNOERROR                                                                '正常終了
                    mSubMainListRefresh(typMainListRefresh.LogId, typMainListRefresh.DiveDateTime, typMainListRefresh.Location, _
                    typMainListRefresh.Entry)                                                       '正常終了
            End Select
        End If

        objFormEntry.Dispose()
        objFormEntry = Nothing
    End Sub

    '*******************************************************************************
    '機能      : 編集選択時の処理「ToolStripMenuItemUpdate_Click」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ToolStripMenuItemUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemUpdate.Click
        ' Passes Nothing for both arguments. ListViewMain_DoubleClick reads neither, so Edit from
        ' the menu behaves exactly like a double-click.
        ListViewMain_DoubleClick(Nothing, Nothing)
    End Sub
    '*******************************************************************************
    '機能      : イニシアライズ「FormMain」
    '*******************************************************************************
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    '*******************************************************************************
    '機能      : ＨＴＭＬ出力選択時の処理「ToolStripMenuItemHTMLOutput_Click」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ToolStripMenuItemHTMLOutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemHTMLOutput.Click
        Dim objLogId As ArrayList
        Dim objLogNo As ArrayList
        Dim typFormMainHtmlOutput As New ModuleControl.TypeC_FormMainHtmlOutput

        objLogId = New ArrayList
        objLogNo = New ArrayList


        ' Needs a selection. Every selected row is exported, not only the first.
        If Me.ListViewMain.SelectedIndices.Count = 0 Then
            Exit Sub
        End If

        '/***************** バックアップファイル種類装置 ***************/
        Me.SaveFileDialogBackup.Title = "ＨＴＭＬ出力"                                          'Title設定
        ' Reuses the backup save dialog; only the title, prompt, file name, filter and filter
        ' index are set here.
        Me.SaveFileDialogBackup.OverwritePrompt = True                                         'Prompt設定
        Me.SaveFileDialogBackup.FileName = ""                                                  '初期ファイル名の未設定
        Me.SaveFileDialogBackup.Filter = "すべてのファイル(*.*)|*.*|HTMLファイル(*.html)|*.html"      'フィルター
        Me.SaveFileDialogBackup.FilterIndex = 2                                                '既定のフィルタの設定
        Me.SaveFileDialogBackup.ShowDialog()                                                   '保存装置の表示

        '/********************** [キャンセル]されたとき **********************/
        If Me.SaveFileDialogBackup.FileName = "" Then
            ' An empty FileName after ShowDialog means cancel, as in the backup handler.
            Exit Sub
        End If

        '待機を開始する
        mSubWaitOn()

        'ForDiveLogNo取得
        objLogId.Clear()
        ' objLogId and objLogNo are filled in step, so position i in both refers to the same row,
        ' in the order of SelectedItems.
        For intCounter As Integer = 0 To Me.ListViewMain.SelectedItems.Count - 1
            objLogId.Add(Me.ListViewMain.SelectedItems(intCounter).Tag)
            objLogNo.Add(Me.ListViewMain.SelectedItems(intCounter).Text)
        Next

        'コントロール処理呼び出し
        typFormMainHtmlOutput = ModuleControl.ControlFormMainHtmlOutput(Me.SaveFileDialogBackup.FileName, objLogId, objLogNo)

        '待機を終了する
        mSubWaitOff()

        ' Status is a Boolean here. The wait state is already off before either message is shown.
        Select Case typFormMainHtmlOutput.status
            Case True                                     '正常終了
            Case False
                MsgBox("出力失敗しました。", MsgBoxStyle.Critical)
                Exit Sub
        End Select

        MsgBox("出力完了しました。", MsgBoxStyle.Information)

    End Sub

    '*******************************************************************************
    '機能      : 削除選択時の処理「ToolStripMenuItemDelete_Click」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ToolStripMenuItemDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemDelete.Click
        Dim objLogId As New ArrayList
        Dim typFormMainDivelogDelete As New ModuleControl.TypeC_FormMainDivelogDelete

        If Me.ListViewMain.SelectedIndices.Count = 0 Then
            Exit Sub
        End If

        ' DefaultButton2 makes No the default, so pressing Enter cancels the delete.
        If MsgBox("削除してもよろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
            Exit Sub
        End If

        ' All selected LogIds are sent in one call.
        For intCounter As Integer = 0 To Me.ListViewMain.SelectedItems.Count - 1
            objLogId.Add(Me.ListViewMain.SelectedItems(intCounter).Tag)
        Next

        'コントロール処理
        typFormMainDivelogDelete = ModuleControl.ControlFormMainDivelogDelete(objLogId)

        ' Any status other than msysNOERROR stops before the list is touched, so the old rows
        ' stay.
        Select Case typFormMainDivelogDelete.status
            Case msysNOERROR            '正常終了
            Case Else                   '異常終了
                MsgBox("ログが正常に削除できませんでした", MsgBoxStyle.Critical)
                Exit Sub
        End Select

        ' The delete call itself returns the remaining rows, so no separate ControlMainListRefresh
        ' is needed.
        mSubMainListRefresh(typFormMainDivelogDelete.LogId, typFormMainDivelogDelete.DiveDateTime, typFormMainDivelogDelete.Location, _
        typFormMainDivelogDelete.Entry)

        '***************ログパネルを非表示にする(暫定でメイン一覧がすべて削除されたら)*****************
        'すべて削除されているとき
        mSubPanelLogNonData()
    End Sub

    '*******************************************************************************
    '機能      : 潜水地リンク左クリック時の処理「LinkLabelLogTitle_LinkClicked」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as LinkLabelLinkClickedEventArgs:イベントパラメータ
    '*******************************************************************************
    Private Sub LinkLabelLogTitle_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelLogTitle.LinkClicked
        Dim typFormMainDiveMap As New ModuleControl.TypeC_FormMainDiveMap
        Dim objFormBrowser As New FormBrowser

        If Me.ListViewMain.SelectedIndices.Count = 0 Then
            Exit Sub
        End If

        ' Uses the first selected row's LogId. A failing status leaves without a message.
        typFormMainDiveMap = ModuleControl.ControlFormMainDiveMap(CInt(Me.ListViewMain.Items.Item _
        (Me.ListViewMain.SelectedIndices.Item(0)).Tag))

        Select Case typFormMainDiveMap.status
            Case msysNOERROR            '正常終了
            Case Else
                Exit Sub
        End Select

        ' gLinkFormBrowser is filled before Show. The window title copies the panel link text,
        ' which is the number and location.
        gLinkFormBrowser.Text = Me.LinkLabelLogTitle.Text
        gLinkFormBrowser.Url = typFormMainDiveMap.MapFilePath

        ' Shown modelessly, so this handler returns at once and a new browser window opens on each
        ' click.
        objFormBrowser.Show()

    End Sub

    '*******************************************************************************
    '機能      : 設定選択時の処理「ToolStripMenuItemOption_Click」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ToolStripMenuItemOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemOption.Click
        ' The current settings are copied into gLinkFormOption first so the dialog starts from
        ' them. After it closes they are copied back only when Status is True, so Cancel leaves
        ' gtypSetting unchanged. New units show in the panel at the next selection, since existing
        ' label text is not rebuilt.
        Dim objFormOption As New FormOption
        '*********************** グローバルへ代入 *******************************
        gLinkFormOption.HtmlFont = gtypSetting.HtmlFont
        gLinkFormOption.HtmlH1Color = gtypSetting.HtmlH1Color
        gLinkFormOption.HtmlTHBKColor = gtypSetting.HtmlTHBKColor
        gLinkFormOption.UnitPressure = gtypSetting.UnitPressure
        gLinkFormOption.UnitTemperature = gtypSetting.UnitTemperature
        gLinkFormOption.UnitWeight = gtypSetting.UnitWeight

        objFormOption.ShowDialog()

        '******************* OKボタン押下時に設定 **********************************
        If gLinkFormOption.Status = True Then
            gtypSetting.HtmlFont = gLinkFormOption.HtmlFont
            gtypSetting.HtmlH1Color = gLinkFormOption.HtmlH1Color
            gtypSetting.HtmlTHBKColor = gLinkFormOption.HtmlTHBKColor
            gtypSetting.UnitPressure = gLinkFormOption.UnitPressure
            gtypSetting.UnitTemperature = gLinkFormOption.UnitTemperature
            gtypSetting.UnitWeight = gLinkFormOption.UnitWeight
        End If

        objFormOption.Close()
        objFormOption.Dispose()

    End Sub

    '*******************************************************************************
    '機能      : すべて選択時の処理「ToolStripMenuItemAllSelect_Click」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ToolStripMenuItemAllSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAllSelect.Click
        '表示中のリスト項目数分、レコードを選択
        For intCounter = 0 To Me.ListViewMain.Items.Count - 1
            ' Each change to Selected can raise SelectedIndexChanged, and each time that handler
            ' reloads the first selected index. The panel therefore ends on the first row in
            ' display order.
            Me.ListViewMain.Items.Item(intCounter).Selected = True
        Next
    End Sub

    '*******************************************************************************
    '機能      : 新規作成開始時の処理「ContextMenuStripMainInsert_Click」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ContextMenuStripMainInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuStripMainInsert.Click
        ' Context-menu entries forward their own sender and e; the target handlers do not read
        ' them.
        ToolStripMenuItemInsert_Click(sender, e)
    End Sub

    '*******************************************************************************
    '機能      : 編集選択時の処理「ContextMenuStripMainUpdate_Click」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ContextMenuStripMainUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuStripMainUpdate.Click
        ' Forwards to the menu Edit handler, which in turn runs the double-click flow.
        ToolStripMenuItemUpdate_Click(sender, e)
    End Sub

    '*******************************************************************************
    '機能      : 削除選択時の処理「ContextMenuStripMainDelete_Click」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ContextMenuStripMainDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuStripMainDelete.Click
        ToolStripMenuItemDelete_Click(sender, e)
    End Sub

    '*******************************************************************************
    '機能      : 複製して新規作成選択時の処理「ContextMenuStripMainCopyInsert_Click」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ContextMenuStripMainCopyInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuStripMainCopyInsert.Click
        ToolStripMenuItemCopyInsert_Click(sender, e)
    End Sub

    '*******************************************************************************
    '機能      : すべて選択時の処理「ContextMenuStripMainAllSelect_Click」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ContextMenuStripMainAllSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuStripMainAllSelect.Click
        ToolStripMenuItemAllSelect_Click(sender, e)
    End Sub

    '*******************************************************************************
    '機能      : マップ表示時の処理「ToolStripMenuItemMapshow_Click」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ToolStripMenuItemMapshow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemMapshow.Click
        ' Shows one map for all selected logs.
        Dim typFormMainMapShow As New ModuleControl.TypeC_FormMainMapShow
        Dim objFormBrowser As New FormBrowser
        Dim objLogList As New ArrayList
        ' There is no selection check here. With nothing selected, an empty list is passed and the
        ' result depends on the status that ControlFormMainMapShow returns.
        For intCounter As Integer = 0 To Me.ListViewMain.SelectedItems.Count - 1
            objLogList.Add(Me.ListViewMain.SelectedItems(intCounter).Tag)
        Next

        typFormMainMapShow = ModuleControl.ControlFormMainMapShow(objLogList)

        Select Case typFormMainMapShow.status
            Case msysNOERROR            '正常終了
                gLinkFormBrowser.Text = "ダイビングマップ"
                gLinkFormBrowser.Url = typFormMainMapShow.MapFilePath
                ' Opened maximized and modeless. Any status other than msysNOERROR leaves without
                ' a message.
                objFormBrowser.WindowState = FormWindowState.Maximized
                objFormBrowser.Show()

            Case Else
                Exit Sub
        End Select

    End Sub

    '*******************************************************************************
    '機能      : オンラインヘルプ選択時の処理「ToolStripMenuItemOnlineHelp_Click」
    '  入力     :sender as Object：イベント発生オブジェクト
    '          :e as EventArgs：イベントオブジェクト
    '*******************************************************************************
    Private Sub ToolStripMenuItemOnlineHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemOnlineHelp.Click
        ' Opens the fixed online help page through gSubProcessStart.
        gSubProcessStart("http://www.divelog-help.example/divelog/basic.htm")

    End Sub
End Class
