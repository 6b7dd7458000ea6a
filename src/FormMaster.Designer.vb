<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMaster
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMaster))
        Me.ListBoxMain = New System.Windows.Forms.ListBox
        Me.LinkLabelInsert = New System.Windows.Forms.LinkLabel
        Me.LinkLabelUpdate = New System.Windows.Forms.LinkLabel
        Me.LinkLabelDelete = New System.Windows.Forms.LinkLabel
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.ButtonUp = New System.Windows.Forms.Button
        Me.ButtonDown = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ListBoxMain
        '
        Me.ListBoxMain.FormattingEnabled = True
        Me.ListBoxMain.ItemHeight = 12
        Me.ListBoxMain.Location = New System.Drawing.Point(12, 12)
        Me.ListBoxMain.Name = "ListBoxMain"
        Me.ListBoxMain.Size = New System.Drawing.Size(300, 148)
        Me.ListBoxMain.TabIndex = 0
        '
        'LinkLabelInsert
        '
        Me.LinkLabelInsert.AutoSize = True
        Me.LinkLabelInsert.Location = New System.Drawing.Point(12, 163)
        Me.LinkLabelInsert.Name = "LinkLabelInsert"
        Me.LinkLabelInsert.Size = New System.Drawing.Size(35, 12)
        Me.LinkLabelInsert.TabIndex = 1
        Me.LinkLabelInsert.TabStop = True
        Me.LinkLabelInsert.Text = "追加..."
        '
        'LinkLabelUpdate
        '
        Me.LinkLabelUpdate.AutoSize = True
        Me.LinkLabelUpdate.Location = New System.Drawing.Point(53, 163)
        Me.LinkLabelUpdate.Name = "LinkLabelUpdate"
        Me.LinkLabelUpdate.Size = New System.Drawing.Size(35, 12)
        Me.LinkLabelUpdate.TabIndex = 2
        Me.LinkLabelUpdate.TabStop = True
        Me.LinkLabelUpdate.Text = "変更..."
        '
        'LinkLabelDelete
        '
        Me.LinkLabelDelete.AutoSize = True
        Me.LinkLabelDelete.Location = New System.Drawing.Point(94, 163)
        Me.LinkLabelDelete.Name = "LinkLabelDelete"
        Me.LinkLabelDelete.Size = New System.Drawing.Size(35, 12)
        Me.LinkLabelDelete.TabIndex = 3
        Me.LinkLabelDelete.TabStop = True
        Me.LinkLabelDelete.Text = "削除..."
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(237, 166)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 5
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(156, 166)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOk.TabIndex = 4
        Me.ButtonOk.Text = "OK"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonUp
        '
        Me.ButtonUp.Location = New System.Drawing.Point(318, 55)
        Me.ButtonUp.Name = "ButtonUp"
        Me.ButtonUp.Size = New System.Drawing.Size(28, 23)
        Me.ButtonUp.TabIndex = 6
        Me.ButtonUp.Text = "↑"
        Me.ButtonUp.UseVisualStyleBackColor = True
        '
        'ButtonDown
        '
        Me.ButtonDown.Location = New System.Drawing.Point(318, 94)
        Me.ButtonDown.Name = "ButtonDown"
        Me.ButtonDown.Size = New System.Drawing.Size(28, 23)
        Me.ButtonDown.TabIndex = 7
        Me.ButtonDown.Text = "↓"
        Me.ButtonDown.UseVisualStyleBackColor = True
        '
        'FormMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(353, 198)
        Me.Controls.Add(Me.ButtonDown)
        Me.Controls.Add(Me.ButtonUp)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.LinkLabelDelete)
        Me.Controls.Add(Me.LinkLabelUpdate)
        Me.Controls.Add(Me.LinkLabelInsert)
        Me.Controls.Add(Me.ListBoxMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMaster"
        Me.ShowInTaskbar = False
        Me.Text = "FormMaster"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ListBoxMain As System.Windows.Forms.ListBox
    Friend WithEvents LinkLabelInsert As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelUpdate As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelDelete As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonUp As System.Windows.Forms.Button
    Friend WithEvents ButtonDown As System.Windows.Forms.Button
End Class
