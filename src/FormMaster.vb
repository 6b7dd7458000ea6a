''' <summary>
''' A dialog that edits one list of master values, chosen by gLinkFormMaster.Key, entirely in memory
''' until OK is pressed. Load fills three parallel ArrayLists (value, ID, change flag) and
''' ListBoxMain from ControlFormMasterLoad, so that index N means the same row in all four. The
''' insert, update, delete and up/down handlers change these lists in step, and they collect the IDs
''' of removed rows in MasterDeleteID. OK passes all four lists to ControlFormMasterOk and stores
''' its result in gLinkFormMaster.Status. Cancel, or closing the form any other way, leaves Status
''' False.
''' </summary>
Public Class FormMaster

    '変更リスト
    Private MasterValue As New ArrayList
    ''' <summary>
    ''' Holds the ID of each loaded row. Rows added with the insert link get 0.
    ''' </summary>
    Private MasterID As New ArrayList
    ''' <summary>
    ''' Per-row change mark: "" for an unchanged row, "INSERT" for a row added here, and "UPDATE"
    ''' for a row that was edited or moved.
    ''' </summary>
    Private MasterFlag As New ArrayList

    'アプリ削除IDリスト
    Private MasterDeleteID As New ArrayList

#Region "オープン処理"

    '-----------------------------------------------------------------------------
    ' NAME  : FormMaster_Load()
    ' PARAM : ARGS sender
    ' PARAM : ARGS e
    ' RETURN: NONE
    ' 用途  : オープン処理
    '-----------------------------------------------------------------------------
    Private Sub FormMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '-- 変数定義
        Dim mCount As Integer
        Dim mTypeC_FormMasterLoad As TypeC_FormMasterLoad = Nothing

        '-- 初期設定
        gLinkFormMaster.Status = False

        '-- データ取得
        mTypeC_FormMasterLoad = ControlFormMasterLoad(gLinkFormMaster.Key)

        ' Status was already set False above, so closing without OK reports no change. If the load
        ' does not return msysNOERROR, nothing is cleared or filled.
        If mTypeC_FormMasterLoad.status = msysNOERROR Then

            '-- Text設定
            Select Case gLinkFormMaster.Key
                ' The same four keys also choose the captions in the insert, update and OK
                ' handlers. An unknown key gets an empty title here.
                Case "AIRTYPE"
                    Me.Text = "エアの設定"
                Case "SUIT"
                    Me.Text = "スーツの設定"
                Case "WEATHER"
                    Me.Text = "天気の設定"
                Case "EQUIPMENT"
                    Me.Text = "装備の設定"
                Case Else
                    Me.Text = ""
            End Select

            '-- 初期化
            MasterValue.Clear()
            MasterID.Clear()
            MasterFlag.Clear()
            ' All four collections are cleared together so their indexes stay aligned. A stale
            ' deleted-ID list from before would otherwise be sent on OK.
            MasterDeleteID.Clear()
            ListBoxMain.Items.Clear()

            '-- 登録
            For mCount = 0 To mTypeC_FormMasterLoad.id.Count - 1
                ' The loop runs over id.Count, so item1 must have at least as many entries. Each
                ' loaded row starts with an empty flag, meaning it is not written back unless
                ' changed.
                MasterValue.Add(mTypeC_FormMasterLoad.item1(mCount))
                MasterID.Add(mTypeC_FormMasterLoad.id(mCount))
                MasterFlag.Add("")
                ListBoxMain.Items.Add(mTypeC_FormMasterLoad.item1(mCount))
            Next

        End If

    End Sub

#End Region

#Region "CRUD処理"

    '-----------------------------------------------------------------------------
    ' NAME  : LinkLabelInsert_LinkClicked()
    ' PARAM : ARGS sender
    ' PARAM : ARGS e
    ' RETURN: NONE
    ' 用途  : 追加処理
    '-----------------------------------------------------------------------------
    Private Sub LinkLabelInsert_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelInsert.LinkClicked

        '-- 変数定義
        Dim mTitle As String
        Dim mMessage As String
        Dim mMasterValue As String

        '-- 初期設定
        Select Case gLinkFormMaster.Key
            Case "AIRTYPE"
                mTitle = "エアの追加"
                mMessage = "追加するエアの種類を入力してください"
            Case "SUIT"
                mTitle = "スーツの追加"
                mMessage = "追加するスーツを入力してください"
            Case "WEATHER"
                mTitle = "天気の追加"
                mMessage = "追加する天気を入力してください"
            Case "EQUIPMENT"
                mTitle = "装備の追加"
                mMessage = "追加する装備を入力してください"
            Case Else
                mTitle = ""
                mMessage = ""
        End Select

        '-- 追加値入力
        mMasterValue = InputBox(mMessage, mTitle)
        ' InputBox returns an empty string both for Cancel and for blank input, so either one
        ' aborts the add.
        If mMasterValue = "" Then
            Exit Sub
        End If
        ' This keeps at most the first 255 characters. For example, a 300-character entry is
        ' stored as its first 255.
        mMasterValue = Mid(mMasterValue, 1, 255)

        '-- 追加処理
        MasterValue.Add(mMasterValue)
        ' ID 0 plus the INSERT flag marks a row that is not yet saved. The new row is appended at
        ' the end of every list.
        MasterID.Add(0)
        MasterFlag.Add("INSERT")
        ListBoxMain.Items.Add(mMasterValue)

    End Sub

    '-----------------------------------------------------------------------------
    ' NAME  : LinkLabelUpdate_LinkClicked()
    ' PARAM : ARGS sender
    ' PARAM : ARGS e
    ' RETURN: NONE
    ' 用途  : 変更処理
    '-----------------------------------------------------------------------------
    Private Sub LinkLabelUpdate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelUpdate.LinkClicked

        '-- 変数定義
        Dim mTitle As String
        Dim mMessage As String
        Dim mMasterValue As String

        '-- コントロールチェック
        If ListBoxMain.SelectedIndex = -1 Then
            ' Without a selection there is no row to edit, and the index lookups below would fail
            ' on -1.
            Exit Sub
        End If

        '-- 初期設定
        Select Case gLinkFormMaster.Key
            Case "AIRTYPE"
                mTitle = "エアの変更"
                mMessage = "エアの種類を入力してください"
            Case "SUIT"
                mTitle = "スーツの変更"
                mMessage = "スーツを入力してください"
            Case "WEATHER"
                mTitle = "天気の変更"
                mMessage = "天気を入力してください"
            Case "EQUIPMENT"
                mTitle = "装備の変更"
                mMessage = "装備を入力してください"
            Case Else
                mTitle = ""
                mMessage = ""
        End Select

        '-- 変更値入力
        mMasterValue = InputBox(mMessage, mTitle, ListBoxMain.Items(ListBoxMain.SelectedIndex))
        If mMasterValue = "" Then
            Exit Sub
        End If
        mMasterValue = Mid(mMasterValue, 1, 255)

        '-- 変更処理
        MasterValue(ListBoxMain.SelectedIndex) = mMasterValue
        ' An INSERT row keeps its flag so it is still saved as new. An UPDATE row is already
        ' marked.
        If MasterFlag(ListBoxMain.SelectedIndex) = "" Then '追加以外の場合はアップデートフラグを立てる
            MasterFlag(ListBoxMain.SelectedIndex) = "UPDATE"
        End If
        ' The list box text is refreshed so it matches MasterValue at the same index.
        ListBoxMain.Items(ListBoxMain.SelectedIndex) = mMasterValue

    End Sub

    '-----------------------------------------------------------------------------
    ' NAME  : LinkLabelDelete_LinkClicked()
    ' PARAM : ARGS sender
    ' PARAM : ARGS e
    ' RETURN: NONE
    ' 用途  : 削除処理
    '-----------------------------------------------------------------------------
    Private Sub LinkLabelDelete_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelDelete.LinkClicked

        '-- 変数定義
        Dim mTypeC_FormMasterDeleteCheck As TypeC_FormMasterDeleteCheck = Nothing

        '-- コントロールチェック
        If ListBoxMain.SelectedIndex = -1 Then
            Exit Sub
        End If

        '-- 削除前チェック
        mTypeC_FormMasterDeleteCheck = ControlFormMasterDeleteCheck(gLinkFormMaster.Key, MasterID(ListBoxMain.SelectedIndex), gLinkFormMaster.LogId)
        ' The in-use check uses the stored ID, so a row added in this session is checked with ID
        ' 0. Any status other than msysNOERROR blocks the delete. A Count of 1 names the single
        ' location; more than one appends "..etc".
        If mTypeC_FormMasterDeleteCheck.status <> msysNOERROR Then

            If mTypeC_FormMasterDeleteCheck.Count = 1 Then
                MsgBox(mTypeC_FormMasterDeleteCheck.location & " で使用されている値の為、削除できません", MsgBoxStyle.Exclamation)
            Else
                MsgBox(mTypeC_FormMasterDeleteCheck.location & "..etc" & " で使用されている値の為、削除できません", MsgBoxStyle.Exclamation)
            End If
            Exit Sub

        Else

            '-- 削除確認
            If MsgBox("削除してもよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                Exit Sub
            End If

        End If

        '-- 削除処理
        MasterDeleteID.Add(MasterID(ListBoxMain.SelectedIndex))
        ' The ID is recorded before removal so OK can delete it. A row added in this session adds
        ' ID 0. The list box item must be removed last: every line reads SelectedIndex, and
        ' removing the selected item changes it.
        MasterValue.RemoveAt(ListBoxMain.SelectedIndex)
        MasterID.RemoveAt(ListBoxMain.SelectedIndex)
        MasterFlag.RemoveAt(ListBoxMain.SelectedIndex)
        ListBoxMain.Items.RemoveAt(ListBoxMain.SelectedIndex)

    End Sub

#End Region

#Region "位置変更"

    '-----------------------------------------------------------------------------
    ' NAME  : ButtonUp_Click()
    ' PARAM : ARGS sender
    ' PARAM : ARGS e
    ' RETURN: NONE
    ' 用途  : UP処理
    '-----------------------------------------------------------------------------
    Private Sub ButtonUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUp.Click

        ' The top row, or no selection, cannot move up. Moving is a swap with the row above.
        If ListBoxMain.SelectedIndex = -1 Or ListBoxMain.SelectedIndex = 0 Then
            Exit Sub
        End If

        mSubMasterUpdown(ListBoxMain.SelectedIndex, ListBoxMain.SelectedIndex - 1)

    End Sub

    '-----------------------------------------------------------------------------
    ' NAME  : ButtonDown_Click()
    ' PARAM : ARGS sender
    ' PARAM : ARGS e
    ' RETURN: NONE
    ' 用途  : DOWN処理
    '-----------------------------------------------------------------------------
    Private Sub ButtonDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDown.Click

        ' The bottom row, or no selection, cannot move down.
        If ListBoxMain.SelectedIndex = -1 Or ListBoxMain.SelectedIndex = ListBoxMain.Items.Count - 1 Then
            Exit Sub
        End If

        mSubMasterUpdown(ListBoxMain.SelectedIndex, ListBoxMain.SelectedIndex + 1)

    End Sub

    '-----------------------------------------------------------------------------
    ' NAME  : mSubMasterUpdown()
    ' PARAM : ARGS IndexFrom
    ' PARAM : ARGS IndexTo
    ' RETURN: NONE
    ' 用途  : Up&Down処理実行
    '-----------------------------------------------------------------------------
    Private Sub mSubMasterUpdown(ByVal IndexFrom As Integer, ByVal IndexTo As Integer)

        '-- 変数定義
        Dim mStoreID As Integer
        Dim mStoreValue As String
        Dim mStoreFlag As String

        '-- From値を保管
        mStoreID = CInt(MasterID(IndexFrom))
        mStoreValue = CStr(MasterValue(IndexFrom))
        mStoreFlag = CStr(MasterFlag(IndexFrom))

        '-- 入替処理
        MasterID(IndexFrom) = MasterID(IndexTo)
        MasterID(IndexTo) = mStoreID
        MasterValue(IndexFrom) = MasterValue(IndexTo)
        MasterValue(IndexTo) = mStoreValue
        ' After the swap, an empty flag on either side becomes UPDATE so both rows are written
        ' back in their new order. INSERT and UPDATE are carried along with their row. For
        ' example, moving A (id 5, "") down onto B (id 7, "INSERT") leaves B with id 7 and INSERT
        ' at the upper index, and A with id 5 and UPDATE below.
        If MasterFlag(IndexTo) = "" Then
            MasterFlag(IndexFrom) = "UPDATE"
        Else
            MasterFlag(IndexFrom) = MasterFlag(IndexTo)
        End If
        If mStoreFlag = "" Then
            MasterFlag(IndexTo) = "UPDATE"
        Else
            MasterFlag(IndexTo) = mStoreFlag
        End If

        '-- アイテム入替
        ListBoxMain.Items(IndexFrom) = MasterValue(IndexFrom)
        ListBoxMain.Items(IndexTo) = MasterValue(IndexTo)

        '-- Index再設定
        ListBoxMain.SelectedIndex = IndexTo

    End Sub

#End Region

#Region "終了処理"

    '-----------------------------------------------------------------------------
    ' NAME  : ButtonCancel_Click()
    ' PARAM : ARGS sender
    ' PARAM : ARGS e
    ' RETURN: NONE
    ' 用途  : キャンセル処理
    '-----------------------------------------------------------------------------
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        '-- キャンセル処理
        gLinkFormMaster.Status = False
        ' No edits are sent anywhere, so every in-memory change is discarded.
        Me.Close()

    End Sub

    '-----------------------------------------------------------------------------
    ' NAME  : ButtonOk_Click()
    ' PARAM : ARGS sender
    ' PARAM : ARGS e
    ' RETURN: NONE
    ' 用途  : OK処理
    '-----------------------------------------------------------------------------
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        '-- 変数定義
        Dim mID As String
        Dim mTypeC_FormMasterOk As TypeC_FormMasterOk = Nothing
        Dim mResult As Boolean

        '-- 入力チェック
        If ListBoxMain.Items.Count = 0 Then

            '-- マスター確認
            Select Case gLinkFormMaster.Key
                ' Only the noun in the warning depends on the key. An unknown key falls back to a
                ' generic word.
                Case "AIRTYPE" : mID = "エアの種類"
                Case "SUIT" : mID = "スーツ"
                Case "WEATHER" : mID = "天気"
                Case "EQUIPMENT" : mID = "装備"
                Case Else : mID = "アイテム"
            End Select

            ' An empty list is rejected. OK needs at least one remaining row.
            MsgBox(mID & "を１つ以上登録してください", MsgBoxStyle.Exclamation)
            Exit Sub

        End If

        '-- 変数設定
        mTypeC_FormMasterOk.Master = gLinkFormMaster.Key
        ' The ArrayLists are assigned by reference, so ControlFormMasterOk receives the form's own
        ' lists together with the key that selects the master.
        mTypeC_FormMasterOk.MasterDeleteID = MasterDeleteID
        mTypeC_FormMasterOk.MasterFlag = MasterFlag
        mTypeC_FormMasterOk.MasterID = MasterID
        mTypeC_FormMasterOk.MasterValue = MasterValue

        '-- 更新実行
        mResult = ControlFormMasterOk(mTypeC_FormMasterOk)

        '-- 正常終了
        gLinkFormMaster.Status = mResult
        ' Status takes the Boolean returned by ControlFormMasterOk. The form closes whether that
        ' result is True or False.
        Me.Close()

    End Sub

    '-----------------------------------------------------------------------------
    ' NAME  : ListBoxMain_DoubleClick()
    ' PARAM : ARGS sender
    ' PARAM : ARGS e
    ' RETURN: NONE
    ' 用途  : ダブルクリック
    '-----------------------------------------------------------------------------
    Private Sub ListBoxMain_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxMain.DoubleClick

        ' The update handler never reads its arguments, so Nothing is passed. A double-click with
        ' no selection therefore does nothing.
        LinkLabelUpdate_LinkClicked(Nothing, Nothing)

    End Sub

#End Region

End Class
