<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOption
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormOption))
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextBoxUnitWeight = New System.Windows.Forms.TextBox
        Me.TextBoxUnitTemperature = New System.Windows.Forms.TextBox
        Me.TextBoxUnitPressure = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ComboBoxHtmlFont = New System.Windows.Forms.ComboBox
        Me.TextBoxHtmlTHBKColor = New System.Windows.Forms.TextBox
        Me.LinkLabelHtmlTHBKColor = New System.Windows.Forms.LinkLabel
        Me.LinkLabelHtmlH1Color = New System.Windows.Forms.LinkLabel
        Me.TextBoxHtmlH1Color = New System.Windows.Forms.TextBox
        Me.ColorDialogOption = New System.Windows.Forms.ColorDialog
        Me.LinkLabelDefault = New System.Windows.Forms.LinkLabel
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(186, 244)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOk.TabIndex = 2
        Me.ButtonOk.Text = "OK"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(267, 244)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxUnitWeight)
        Me.GroupBox1.Controls.Add(Me.TextBoxUnitTemperature)
        Me.GroupBox1.Controls.Add(Me.TextBoxUnitPressure)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 111)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "表示単位"
        '
        'TextBoxUnitWeight
        '
        Me.TextBoxUnitWeight.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBoxUnitWeight.Location = New System.Drawing.Point(54, 76)
        Me.TextBoxUnitWeight.MaxLength = 255
        Me.TextBoxUnitWeight.Name = "TextBoxUnitWeight"
        Me.TextBoxUnitWeight.Size = New System.Drawing.Size(64, 19)
        Me.TextBoxUnitWeight.TabIndex = 2
        Me.TextBoxUnitWeight.Text = "kg"
        '
        'TextBoxUnitTemperature
        '
        Me.TextBoxUnitTemperature.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBoxUnitTemperature.Location = New System.Drawing.Point(54, 51)
        Me.TextBoxUnitTemperature.MaxLength = 255
        Me.TextBoxUnitTemperature.Name = "TextBoxUnitTemperature"
        Me.TextBoxUnitTemperature.Size = New System.Drawing.Size(64, 19)
        Me.TextBoxUnitTemperature.TabIndex = 1
        Me.TextBoxUnitTemperature.Text = "℃"
        '
        'TextBoxUnitPressure
        '
        Me.TextBoxUnitPressure.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBoxUnitPressure.Location = New System.Drawing.Point(54, 26)
        Me.TextBoxUnitPressure.MaxLength = 255
        Me.TextBoxUnitPressure.Name = "TextBoxUnitPressure"
        Me.TextBoxUnitPressure.Size = New System.Drawing.Size(64, 19)
        Me.TextBoxUnitPressure.TabIndex = 0
        Me.TextBoxUnitPressure.Text = "kg/cm2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "ウェイト"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "温度"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "タンク圧"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.ComboBoxHtmlFont)
        Me.GroupBox2.Controls.Add(Me.TextBoxHtmlTHBKColor)
        Me.GroupBox2.Controls.Add(Me.LinkLabelHtmlTHBKColor)
        Me.GroupBox2.Controls.Add(Me.LinkLabelHtmlH1Color)
        Me.GroupBox2.Controls.Add(Me.TextBoxHtmlH1Color)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 129)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(330, 109)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "HTML出力設定"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(46, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "フォント"
        '
        'ComboBoxHtmlFont
        '
        Me.ComboBoxHtmlFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHtmlFont.FormattingEnabled = True
        Me.ComboBoxHtmlFont.Location = New System.Drawing.Point(90, 23)
        Me.ComboBoxHtmlFont.Name = "ComboBoxHtmlFont"
        Me.ComboBoxHtmlFont.Size = New System.Drawing.Size(234, 20)
        Me.ComboBoxHtmlFont.TabIndex = 0
        '
        'TextBoxHtmlTHBKColor
        '
        Me.TextBoxHtmlTHBKColor.Location = New System.Drawing.Point(90, 74)
        Me.TextBoxHtmlTHBKColor.Name = "TextBoxHtmlTHBKColor"
        Me.TextBoxHtmlTHBKColor.ReadOnly = True
        Me.TextBoxHtmlTHBKColor.Size = New System.Drawing.Size(64, 19)
        Me.TextBoxHtmlTHBKColor.TabIndex = 4
        '
        'LinkLabelHtmlTHBKColor
        '
        Me.LinkLabelHtmlTHBKColor.AutoSize = True
        Me.LinkLabelHtmlTHBKColor.Location = New System.Drawing.Point(10, 77)
        Me.LinkLabelHtmlTHBKColor.Name = "LinkLabelHtmlTHBKColor"
        Me.LinkLabelHtmlTHBKColor.Size = New System.Drawing.Size(74, 12)
        Me.LinkLabelHtmlTHBKColor.TabIndex = 3
        Me.LinkLabelHtmlTHBKColor.TabStop = True
        Me.LinkLabelHtmlTHBKColor.Text = "見出し背景色"
        '
        'LinkLabelHtmlH1Color
        '
        Me.LinkLabelHtmlH1Color.AutoSize = True
        Me.LinkLabelHtmlH1Color.Location = New System.Drawing.Point(55, 52)
        Me.LinkLabelHtmlH1Color.Name = "LinkLabelHtmlH1Color"
        Me.LinkLabelHtmlH1Color.Size = New System.Drawing.Size(29, 12)
        Me.LinkLabelHtmlH1Color.TabIndex = 1
        Me.LinkLabelHtmlH1Color.TabStop = True
        Me.LinkLabelHtmlH1Color.Text = "枠色"
        '
        'TextBoxHtmlH1Color
        '
        Me.TextBoxHtmlH1Color.Location = New System.Drawing.Point(90, 49)
        Me.TextBoxHtmlH1Color.Name = "TextBoxHtmlH1Color"
        Me.TextBoxHtmlH1Color.ReadOnly = True
        Me.TextBoxHtmlH1Color.Size = New System.Drawing.Size(64, 19)
        Me.TextBoxHtmlH1Color.TabIndex = 2
        '
        'LinkLabelDefault
        '
        Me.LinkLabelDefault.AutoSize = True
        Me.LinkLabelDefault.Location = New System.Drawing.Point(12, 249)
        Me.LinkLabelDefault.Name = "LinkLabelDefault"
        Me.LinkLabelDefault.Size = New System.Drawing.Size(84, 12)
        Me.LinkLabelDefault.TabIndex = 7
        Me.LinkLabelDefault.TabStop = True
        Me.LinkLabelDefault.Text = "初期状態に戻す"
        '
        'FormOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(355, 274)
        Me.Controls.Add(Me.LinkLabelDefault)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormOption"
        Me.ShowInTaskbar = False
        Me.Text = "設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxUnitTemperature As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxUnitPressure As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxUnitWeight As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LinkLabelHtmlH1Color As System.Windows.Forms.LinkLabel
    Friend WithEvents TextBoxHtmlH1Color As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxHtmlTHBKColor As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabelHtmlTHBKColor As System.Windows.Forms.LinkLabel
    Friend WithEvents ColorDialogOption As System.Windows.Forms.ColorDialog
    Friend WithEvents LinkLabelDefault As System.Windows.Forms.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxHtmlFont As System.Windows.Forms.ComboBox
End Class
