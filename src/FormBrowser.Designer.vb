<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBrowser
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
        Me.WebBrowserMain = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'WebBrowserMain
        '
        Me.WebBrowserMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserMain.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowserMain.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserMain.Name = "WebBrowserMain"
        Me.WebBrowserMain.Size = New System.Drawing.Size(784, 562)
        Me.WebBrowserMain.TabIndex = 0
        '
        'FormBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.WebBrowserMain)
        Me.Name = "FormBrowser"
        Me.Text = "FormBrowser"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents WebBrowserMain As System.Windows.Forms.WebBrowser
End Class
