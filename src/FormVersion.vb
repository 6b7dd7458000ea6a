''' <summary>
''' バージョン情報(プログラム名とバージョン)
''' </summary>
Public Class FormVersion

    Private Sub FormVersion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelTitle.Text = My.Application.Info.Title
        ' Title and Version come from the running assembly's attributes, and Version.ToString()
        ' joins all four parts with dots.
        LabelVersion.Text = "バージョン " & My.Application.Info.Version.ToString()
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Me.Close()
    End Sub

End Class
