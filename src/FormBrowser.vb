''' <summary>
''' gLinkFormBrowser.Url のページを gLinkFormBrowser.Text の題名で表示する(モードレス)
''' </summary>
Public Class FormBrowser

    Private Sub FormBrowser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = gLinkFormBrowser.Text
        ' Title and address are read once at load, so later changes to gLinkFormBrowser are not
        ' followed.
        WebBrowserMain.Navigate(gLinkFormBrowser.Url)
    End Sub

End Class
