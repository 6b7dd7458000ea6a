<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.PanelLog = New System.Windows.Forms.Panel
        Me.ProgressBarWait = New System.Windows.Forms.ProgressBar
        Me.LinkLabelEntry = New System.Windows.Forms.LinkLabel
        Me.LabelLogData2 = New System.Windows.Forms.Label
        Me.LabelLogData = New System.Windows.Forms.Label
        Me.LabelLogDate = New System.Windows.Forms.Label
        Me.LinkLabelLogTitle = New System.Windows.Forms.LinkLabel
        Me.PictureBoxLogPhoto = New System.Windows.Forms.PictureBox
        Me.LabelNonData = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ListViewMain = New System.Windows.Forms.ListView
        Me.ContextMenuStripMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuStripMainInsert = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripMainUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripMainDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripMainCopyInsert = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.ContextMenuStripMainAllSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStripMain = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItemFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemBackup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemRestore = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemHTMLOutput = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemMapshow = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemEnd = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemInsert = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemCopyInsert = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemAllSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSetting = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemOption = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemOnlineHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemVersion = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageListPhoto = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveFileDialogBackup = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialogRestore = New System.Windows.Forms.OpenFileDialog
        Me.PanelLog.SuspendLayout()
        CType(Me.PictureBoxLogPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.ContextMenuStripMain.SuspendLayout()
        Me.MenuStripMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelLog
        '
        Me.PanelLog.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.PanelLog.Controls.Add(Me.ProgressBarWait)
        Me.PanelLog.Controls.Add(Me.LinkLabelEntry)
        Me.PanelLog.Controls.Add(Me.LabelLogData2)
        Me.PanelLog.Controls.Add(Me.LabelLogData)
        Me.PanelLog.Controls.Add(Me.LabelLogDate)
        Me.PanelLog.Controls.Add(Me.LinkLabelLogTitle)
        Me.PanelLog.Controls.Add(Me.PictureBoxLogPhoto)
        Me.PanelLog.Controls.Add(Me.LabelNonData)
        Me.PanelLog.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelLog.Location = New System.Drawing.Point(0, 275)
        Me.PanelLog.Name = "PanelLog"
        Me.PanelLog.Size = New System.Drawing.Size(659, 80)
        Me.PanelLog.TabIndex = 0
        '
        'ProgressBarWait
        '
        Me.ProgressBarWait.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarWait.Location = New System.Drawing.Point(508, 63)
        Me.ProgressBarWait.Name = "ProgressBarWait"
        Me.ProgressBarWait.Size = New System.Drawing.Size(148, 15)
        Me.ProgressBarWait.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBarWait.TabIndex = 6
        '
        'LinkLabelEntry
        '
        Me.LinkLabelEntry.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelEntry.AutoSize = True
        Me.LinkLabelEntry.Location = New System.Drawing.Point(594, 63)
        Me.LinkLabelEntry.Name = "LinkLabelEntry"
        Me.LinkLabelEntry.Size = New System.Drawing.Size(59, 12)
        Me.LinkLabelEntry.TabIndex = 3
        Me.LinkLabelEntry.TabStop = True
        Me.LinkLabelEntry.Text = "詳細/変更"
        '
        'LabelLogData2
        '
        Me.LabelLogData2.AutoSize = True
        Me.LabelLogData2.Location = New System.Drawing.Point(117, 43)
        Me.LabelLogData2.Name = "LabelLogData2"
        Me.LabelLogData2.Size = New System.Drawing.Size(9, 12)
        Me.LabelLogData2.TabIndex = 4
        Me.LabelLogData2.Text = " "
        '
        'LabelLogData
        '
        Me.LabelLogData.AutoSize = True
        Me.LabelLogData.Location = New System.Drawing.Point(324, 27)
        Me.LabelLogData.Name = "LabelLogData"
        Me.LabelLogData.Size = New System.Drawing.Size(206, 12)
        Me.LabelLogData.TabIndex = 3
        Me.LabelLogData.Text = "晴れ／気温:23℃　水面:20℃　水底:15℃"
        '
        'LabelLogDate
        '
        Me.LabelLogDate.AutoSize = True
        Me.LabelLogDate.Location = New System.Drawing.Point(117, 27)
        Me.LabelLogDate.Name = "LabelLogDate"
        Me.LabelLogDate.Size = New System.Drawing.Size(161, 12)
        Me.LabelLogDate.TabIndex = 3
        Me.LabelLogDate.Text = "2007/3/5  12:35-13:05 (30min)"
        '
        'LinkLabelLogTitle
        '
        Me.LinkLabelLogTitle.AutoSize = True
        Me.LinkLabelLogTitle.Location = New System.Drawing.Point(117, 8)
        Me.LinkLabelLogTitle.Name = "LinkLabelLogTitle"
        Me.LinkLabelLogTitle.Size = New System.Drawing.Size(126, 12)
        Me.LinkLabelLogTitle.TabIndex = 2
        Me.LinkLabelLogTitle.TabStop = True
        Me.LinkLabelLogTitle.Text = "14:サイパン　ラウラウビーチ"
        '
        'PictureBoxLogPhoto
        '
        Me.PictureBoxLogPhoto.ErrorImage = CType(resources.GetObject("PictureBoxLogPhoto.ErrorImage"), System.Drawing.Image)
        Me.PictureBoxLogPhoto.Location = New System.Drawing.Point(5, 6)
        Me.PictureBoxLogPhoto.Name = "PictureBoxLogPhoto"
        Me.PictureBoxLogPhoto.Size = New System.Drawing.Size(108, 67)
        Me.PictureBoxLogPhoto.TabIndex = 0
        Me.PictureBoxLogPhoto.TabStop = False
        '
        'LabelNonData
        '
        Me.LabelNonData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelNonData.AutoSize = True
        Me.LabelNonData.Font = New System.Drawing.Font("Century", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNonData.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelNonData.Location = New System.Drawing.Point(558, 63)
        Me.LabelNonData.Name = "LabelNonData"
        Me.LabelNonData.Size = New System.Drawing.Size(101, 15)
        Me.LabelNonData.TabIndex = 5
        Me.LabelNonData.Text = "Telroro DiveLog"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ListViewMain)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 24)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(659, 251)
        Me.Panel2.TabIndex = 1
        '
        'ListViewMain
        '
        Me.ListViewMain.ContextMenuStrip = Me.ContextMenuStripMain
        Me.ListViewMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewMain.FullRowSelect = True
        Me.ListViewMain.HideSelection = False
        Me.ListViewMain.Location = New System.Drawing.Point(0, 0)
        Me.ListViewMain.Name = "ListViewMain"
        Me.ListViewMain.Size = New System.Drawing.Size(659, 251)
        Me.ListViewMain.TabIndex = 0
        Me.ListViewMain.UseCompatibleStateImageBehavior = False
        Me.ListViewMain.View = System.Windows.Forms.View.Details
        '
        'ContextMenuStripMain
        '
        Me.ContextMenuStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextMenuStripMainInsert, Me.ContextMenuStripMainUpdate, Me.ContextMenuStripMainDelete, Me.ContextMenuStripMainCopyInsert, Me.ToolStripMenuItem5, Me.ContextMenuStripMainAllSelect})
        Me.ContextMenuStripMain.Name = "ContextMenuStripMain"
        Me.ContextMenuStripMain.Size = New System.Drawing.Size(177, 120)
        '
        'ContextMenuStripMainInsert
        '
        Me.ContextMenuStripMainInsert.Name = "ContextMenuStripMainInsert"
        Me.ContextMenuStripMainInsert.Size = New System.Drawing.Size(176, 22)
        Me.ContextMenuStripMainInsert.Text = "新規作成(&N)"
        '
        'ContextMenuStripMainUpdate
        '
        Me.ContextMenuStripMainUpdate.Name = "ContextMenuStripMainUpdate"
        Me.ContextMenuStripMainUpdate.Size = New System.Drawing.Size(176, 22)
        Me.ContextMenuStripMainUpdate.Text = "編集(&E)"
        '
        'ContextMenuStripMainDelete
        '
        Me.ContextMenuStripMainDelete.Name = "ContextMenuStripMainDelete"
        Me.ContextMenuStripMainDelete.Size = New System.Drawing.Size(176, 22)
        Me.ContextMenuStripMainDelete.Text = "削除(&D)"
        '
        'ContextMenuStripMainCopyInsert
        '
        Me.ContextMenuStripMainCopyInsert.Name = "ContextMenuStripMainCopyInsert"
        Me.ContextMenuStripMainCopyInsert.Size = New System.Drawing.Size(176, 22)
        Me.ContextMenuStripMainCopyInsert.Text = "複製して新規作成(&C)"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(173, 6)
        '
        'ContextMenuStripMainAllSelect
        '
        Me.ContextMenuStripMainAllSelect.Name = "ContextMenuStripMainAllSelect"
        Me.ContextMenuStripMainAllSelect.Size = New System.Drawing.Size(176, 22)
        Me.ContextMenuStripMainAllSelect.Text = "すべて選択(&A)"
        '
        'MenuStripMain
        '
        Me.MenuStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemFile, Me.ToolStripMenuItemEdit, Me.ToolStripMenuItemSetting, Me.ToolStripMenuItemHelp})
        Me.MenuStripMain.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripMain.Name = "MenuStripMain"
        Me.MenuStripMain.Size = New System.Drawing.Size(659, 24)
        Me.MenuStripMain.TabIndex = 2
        Me.MenuStripMain.Text = "MenuStrip1"
        '
        'ToolStripMenuItemFile
        '
        Me.ToolStripMenuItemFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemBackup, Me.ToolStripMenuItemRestore, Me.ToolStripMenuItem2, Me.ToolStripMenuItemHTMLOutput, Me.ToolStripMenuItemMapshow, Me.ToolStripMenuItem4, Me.ToolStripMenuItemEnd})
        Me.ToolStripMenuItemFile.Name = "ToolStripMenuItemFile"
        Me.ToolStripMenuItemFile.ShortcutKeyDisplayString = "F"
        Me.ToolStripMenuItemFile.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemFile.Size = New System.Drawing.Size(66, 20)
        Me.ToolStripMenuItemFile.Text = "ファイル(&F)"
        '
        'ToolStripMenuItemBackup
        '
        Me.ToolStripMenuItemBackup.Name = "ToolStripMenuItemBackup"
        Me.ToolStripMenuItemBackup.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemBackup.Text = "データのバックアップ(&B)..."
        '
        'ToolStripMenuItemRestore
        '
        Me.ToolStripMenuItemRestore.Name = "ToolStripMenuItemRestore"
        Me.ToolStripMenuItemRestore.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemRestore.Text = "データの復元(&R)..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItemHTMLOutput
        '
        Me.ToolStripMenuItemHTMLOutput.Name = "ToolStripMenuItemHTMLOutput"
        Me.ToolStripMenuItemHTMLOutput.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemHTMLOutput.Text = "HTML出力(&H)..."
        '
        'ToolStripMenuItemMapshow
        '
        Me.ToolStripMenuItemMapshow.Name = "ToolStripMenuItemMapshow"
        Me.ToolStripMenuItemMapshow.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemMapshow.Text = "マップ表示(&M)"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItemEnd
        '
        Me.ToolStripMenuItemEnd.Name = "ToolStripMenuItemEnd"
        Me.ToolStripMenuItemEnd.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemEnd.Text = "終了(&X)"
        '
        'ToolStripMenuItemEdit
        '
        Me.ToolStripMenuItemEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemInsert, Me.ToolStripMenuItemUpdate, Me.ToolStripMenuItemDelete, Me.ToolStripMenuItemCopyInsert, Me.ToolStripMenuItem3, Me.ToolStripMenuItemAllSelect})
        Me.ToolStripMenuItemEdit.Name = "ToolStripMenuItemEdit"
        Me.ToolStripMenuItemEdit.Size = New System.Drawing.Size(56, 20)
        Me.ToolStripMenuItemEdit.Text = "編集(&E)"
        '
        'ToolStripMenuItemInsert
        '
        Me.ToolStripMenuItemInsert.Name = "ToolStripMenuItemInsert"
        Me.ToolStripMenuItemInsert.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemInsert.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItemInsert.Text = "新規作成(&N)"
        '
        'ToolStripMenuItemUpdate
        '
        Me.ToolStripMenuItemUpdate.Name = "ToolStripMenuItemUpdate"
        Me.ToolStripMenuItemUpdate.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemUpdate.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItemUpdate.Text = "編集(&E)"
        '
        'ToolStripMenuItemDelete
        '
        Me.ToolStripMenuItemDelete.Name = "ToolStripMenuItemDelete"
        Me.ToolStripMenuItemDelete.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemDelete.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItemDelete.Text = "削除(&D)"
        '
        'ToolStripMenuItemCopyInsert
        '
        Me.ToolStripMenuItemCopyInsert.Name = "ToolStripMenuItemCopyInsert"
        Me.ToolStripMenuItemCopyInsert.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemCopyInsert.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItemCopyInsert.Text = "複製して新規作成(&C)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(232, 6)
        '
        'ToolStripMenuItemAllSelect
        '
        Me.ToolStripMenuItemAllSelect.Name = "ToolStripMenuItemAllSelect"
        Me.ToolStripMenuItemAllSelect.ShortcutKeyDisplayString = ""
        Me.ToolStripMenuItemAllSelect.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemAllSelect.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItemAllSelect.Text = "すべて選択(&A)"
        '
        'ToolStripMenuItemSetting
        '
        Me.ToolStripMenuItemSetting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemOption})
        Me.ToolStripMenuItemSetting.Name = "ToolStripMenuItemSetting"
        Me.ToolStripMenuItemSetting.Size = New System.Drawing.Size(56, 20)
        Me.ToolStripMenuItemSetting.Text = "設定(&S)"
        '
        'ToolStripMenuItemOption
        '
        Me.ToolStripMenuItemOption.Name = "ToolStripMenuItemOption"
        Me.ToolStripMenuItemOption.Size = New System.Drawing.Size(115, 22)
        Me.ToolStripMenuItemOption.Text = "設定(&S)..."
        '
        'ToolStripMenuItemHelp
        '
        Me.ToolStripMenuItemHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemOnlineHelp, Me.ToolStripMenuItem1, Me.ToolStripMenuItemVersion})
        Me.ToolStripMenuItemHelp.Name = "ToolStripMenuItemHelp"
        Me.ToolStripMenuItemHelp.Size = New System.Drawing.Size(62, 20)
        Me.ToolStripMenuItemHelp.Text = "ヘルプ(&H)"
        '
        'ToolStripMenuItemOnlineHelp
        '
        Me.ToolStripMenuItemOnlineHelp.Name = "ToolStripMenuItemOnlineHelp"
        Me.ToolStripMenuItemOnlineHelp.Size = New System.Drawing.Size(159, 22)
        Me.ToolStripMenuItemOnlineHelp.Text = "オンラインヘルプ(&H)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(156, 6)
        '
        'ToolStripMenuItemVersion
        '
        Me.ToolStripMenuItemVersion.Name = "ToolStripMenuItemVersion"
        Me.ToolStripMenuItemVersion.Size = New System.Drawing.Size(159, 22)
        Me.ToolStripMenuItemVersion.Text = "バージョン情報(&A)"
        '
        'ImageListPhoto
        '
        Me.ImageListPhoto.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListPhoto.ImageSize = New System.Drawing.Size(108, 67)
        Me.ImageListPhoto.TransparentColor = System.Drawing.Color.Transparent
        '
        'OpenFileDialogRestore
        '
        Me.OpenFileDialogRestore.FileName = "OpenFileDialog1"
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(659, 355)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.PanelLog)
        Me.Controls.Add(Me.MenuStripMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStripMain
        Me.Name = "FormMain"
        Me.Text = "Telroro DiveLog"
        Me.PanelLog.ResumeLayout(False)
        Me.PanelLog.PerformLayout()
        CType(Me.PictureBoxLogPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ContextMenuStripMain.ResumeLayout(False)
        Me.MenuStripMain.ResumeLayout(False)
        Me.MenuStripMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelLog As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBoxLogPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents ListViewMain As System.Windows.Forms.ListView
    Friend WithEvents LinkLabelLogTitle As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelLogDate As System.Windows.Forms.Label
    Friend WithEvents LabelLogData2 As System.Windows.Forms.Label
    Friend WithEvents LabelLogData As System.Windows.Forms.Label
    Friend WithEvents LinkLabelEntry As System.Windows.Forms.LinkLabel
    Friend WithEvents MenuStripMain As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItemEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCopyInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemRestore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBackup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemAllSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemOnlineHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelNonData As System.Windows.Forms.Label
    Friend WithEvents ImageListPhoto As System.Windows.Forms.ImageList
    Friend WithEvents SaveFileDialogBackup As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialogRestore As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripMenuItemHTMLOutput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemOption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStripMainInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripMainUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripMainDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripMainCopyInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStripMainAllSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemMapshow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgressBarWait As System.Windows.Forms.ProgressBar

End Class
