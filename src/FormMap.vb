''' <summary>
''' 潜水地の位置を地図リンクで設定する。gLinkFormMap.MapUrl が現在のリンク。
''' OK のときだけ Status が True になり、MapUrl・Latitude・Longitude が返る。
''' </summary>
Public Class FormMap

    Private Sub FormMap_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'キャンセル・閉じるボタンでは Status は False のまま
        gLinkFormMap.Status = False
        ' MapUrl is only displayed here; gLinkFormMap changes only when OK is pressed.
        TextBoxMapUrl.Text = gLinkFormMap.MapUrl
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        gLinkFormMap.MapUrl = TextBoxMapUrl.Text
        ' Both coordinates are parsed from the text, so a link with no ll= parameter still returns
        ' Status True with 0 and 0.
        gLinkFormMap.Latitude = gdblFncLatitude(TextBoxMapUrl.Text)
        gLinkFormMap.Longitude = gdblFncLongitude(TextBoxMapUrl.Text)
        gLinkFormMap.Status = True
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Closing this way leaves gLinkFormMap as it was, with Status still False from Load.
        Me.Close()
    End Sub

End Class
