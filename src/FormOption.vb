' Options dialog for three unit labels, an HTML font and two HTML colors, working against the
' shared gLinkFormOption object. Load copies its values into the controls, and the two color links
' round-trip a box's hex text through one shared color dialog. OK sends the edited values to
' ControlFormOptionOk and copies them back into gLinkFormOption only when that returns
' msysNOERROR. Status then tells the caller whether anything was committed: it is True only after
' a successful OK, and False after Cancel, a failed update or any other close.
Option Explicit On 
Public Class FormOption

    Private Sub LinkLabelHtmlH1Color_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelHtmlH1Color.LinkClicked
        ' The dialog opens on the color already typed in the box, so the text must parse as an
        ' HTML color such as #303088.
        ColorDialogOption.Color = System.Drawing.ColorTranslator.FromHtml(TextBoxHtmlH1Color.Text)
        ColorDialogOption.FullOpen = True
        If ColorDialogOption.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBoxHtmlH1Color.Text = System.Drawing.ColorTranslator.ToHtml(ColorDialogOption.Color)
            ' Tinting the box with the chosen color gives a live preview next to its hex text.
            TextBoxHtmlH1Color.BackColor = ColorDialogOption.Color
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the H1 link, applied to the table header background box.
    ''' </summary>
    Private Sub LinkLabelHtmlTHBKColor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelHtmlTHBKColor.LinkClicked
        ColorDialogOption.Color = System.Drawing.ColorTranslator.FromHtml(TextBoxHtmlTHBKColor.Text)
        ColorDialogOption.FullOpen = True
        If ColorDialogOption.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBoxHtmlTHBKColor.Text = System.Drawing.ColorTranslator.ToHtml(ColorDialogOption.Color)
            TextBoxHtmlTHBKColor.BackColor = ColorDialogOption.Color
        End If
    End Sub

    Private Sub FormOption_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lTypeCollectionControl As New System.Collections.Specialized.NameValueCollection
        Dim lFamily As System.Drawing.FontFamily
        ' Clearing Status first means closing the form by any route other than a successful OK
        ' reports no change.
        gLinkFormOption.Status = False
        ComboBoxHtmlFont.Items.Clear()
        For Each lFamily In System.Drawing.FontFamily.Families
            ComboBoxHtmlFont.Items.Add(lFamily.Name)
            ' Each installed family name is keyed to itself, and this collection goes to
            ' gSubSelectComboBox together with the font to select.
            lTypeCollectionControl.Add(lFamily.Name, lFamily.Name)
        Next

        TextBoxUnitPressure.Text = gLinkFormOption.UnitPressure
        TextBoxUnitTemperature.Text = gLinkFormOption.UnitTemperature
        TextBoxUnitWeight.Text = gLinkFormOption.UnitWeight
        gSubSelectComboBox(ComboBoxHtmlFont, gLinkFormOption.HtmlFont, lTypeCollectionControl)

        TextBoxHtmlH1Color.Text = gLinkFormOption.HtmlH1Color
        ' The preview color is derived from the stored text, so an unparsable saved value fails
        ' here during load.
        TextBoxHtmlH1Color.BackColor = System.Drawing.ColorTranslator.FromHtml(TextBoxHtmlH1Color.Text)
        TextBoxHtmlTHBKColor.Text = gLinkFormOption.HtmlTHBKColor
        TextBoxHtmlTHBKColor.BackColor = System.Drawing.ColorTranslator.FromHtml(TextBoxHtmlTHBKColor.Text)
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Dim lTypeCommonStatus As New TypeC_CommonStatus
        Dim lTypeFormOptionOkIn As New TypeC_FormOptionOk_in
        lTypeFormOptionOkIn.UnitPressure = TextBoxUnitPressure.Text
        lTypeFormOptionOkIn.UnitTemperature = TextBoxUnitTemperature.Text
        lTypeFormOptionOkIn.UnitWeight = TextBoxUnitWeight.Text
        lTypeFormOptionOkIn.HtmlFont = ComboBoxHtmlFont.Text
        lTypeFormOptionOkIn.HtmlH1Color = TextBoxHtmlH1Color.Text
        lTypeFormOptionOkIn.HtmlTHBKColor = TextBoxHtmlTHBKColor.Text

        '更新処理実行
        lTypeCommonStatus = ControlFormOptionOk(lTypeFormOptionOkIn)
        ' On failure gLinkFormOption keeps its old values and the form closes with Status False.
        If Not lTypeCommonStatus.status = msysNOERROR Then
            MsgBox("正常に更新できませんでした", MsgBoxStyle.Exclamation)
            gLinkFormOption.Status = False
            Me.Close()
            Exit Sub
        End If

        ' These copies happen only after the update succeeded, so the shared object matches what
        ' was stored.
        gLinkFormOption.UnitPressure = TextBoxUnitPressure.Text
        gLinkFormOption.UnitTemperature = TextBoxUnitTemperature.Text
        gLinkFormOption.UnitWeight = TextBoxUnitWeight.Text
        gLinkFormOption.HtmlFont = ComboBoxHtmlFont.Text
        gLinkFormOption.HtmlH1Color = TextBoxHtmlH1Color.Text
        gLinkFormOption.HtmlTHBKColor = TextBoxHtmlTHBKColor.Text
        gLinkFormOption.Status = True
        Me.Close()
    End Sub

    Private Sub LinkLabelDefault_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelDefault.LinkClicked
        Dim lTypeCollectionControl As New System.Collections.Specialized.NameValueCollection
        Dim lFamily As System.Drawing.FontFamily

        ' Defaults only refill the controls; nothing is stored until OK is pressed.
        TextBoxUnitPressure.Text = "kg/cm2"
        TextBoxUnitTemperature.Text = "℃"
        TextBoxUnitWeight.Text = "kg"

        ' The font list is rebuilt the same way as on load so the default font can be selected
        ' from current families.
        ComboBoxHtmlFont.Items.Clear()
        For Each lFamily In System.Drawing.FontFamily.Families
            ComboBoxHtmlFont.Items.Add(lFamily.Name)
            lTypeCollectionControl.Add(lFamily.Name, lFamily.Name)
        Next
        gSubSelectComboBox(ComboBoxHtmlFont, "Lucida Sans Unicode", lTypeCollectionControl)

        TextBoxHtmlH1Color.Text = "#303088"
        TextBoxHtmlH1Color.BackColor = System.Drawing.ColorTranslator.FromHtml(TextBoxHtmlH1Color.Text)
        TextBoxHtmlTHBKColor.Text = "#C6DBEA"
        TextBoxHtmlTHBKColor.BackColor = System.Drawing.ColorTranslator.FromHtml(TextBoxHtmlTHBKColor.Text)

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Cancel leaves the shared values untouched and reports no change.
        gLinkFormOption.Status = False
        Me.Close()
    End Sub
End Class
