''' <summary>A free line: price, VAT, description and its course (LG 105-113).</summary>
Public Class frmDiverse
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These nine fields are declared without New. The constructor fills them from the buttons
    ''' array so that code reading RadioButton1 to RadioButton9 finds the created controls.
    ''' </summary>
    Friend RadioButton1, RadioButton2, RadioButton3, RadioButton4, RadioButton5, RadioButton6, RadioButton7, RadioButton8, RadioButton9 As RadioButton
    Friend txtPrice As New TextBox With {.Location = New Point(130, 20), .Width = 120}
    Friend cbtva As New ComboBox With {.Location = New Point(130, 55), .Width = 120, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend txtDescription As New TextBox With {.Location = New Point(130, 90), .Width = 300}
    ''' <summary>
    ''' btOK has no DialogResult of its own, so a click closes the form only through btOK_Click.
    ''' </summary>
    Friend WithEvents btOK As New Button With {.Text = "OK", .Location = New Point(250, 300), .Size = New Size(90, 32)}
    Friend btCancel As New Button With {.Text = "X", .Location = New Point(350, 300), .Size = New Size(90, 32), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "DIVERSE"
        ClientSize = New Size(460, 345)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        ' The VAT rates are plain strings. Index 0 ("21") is the default choice.
        cbtva.Items.AddRange({"21", "12", "6", "0"})
        cbtva.SelectedIndex = 0
        Controls.Add(New Label With {.Text = GetLG(120, True), .Location = New Point(20, 23), .AutoSize = True})
        Controls.Add(New Label With {.Text = GetLG(24, True), .Location = New Point(20, 58), .AutoSize = True})
        Controls.Add(New Label With {.Text = GetLG(119, True), .Location = New Point(20, 93), .AutoSize = True})
        ' RadioButton1 is Menu, 2 and 9 Andere, 3-8 Drank to Dessert, as btDiverse reads them.
        Dim types = {enProductType.Menu, enProductType.Andere, enProductType.Drank, enProductType.Aperitief, enProductType.Voorgerecht, enProductType.Hoofdgerecht, enProductType.Nagerecht, enProductType.Dessert, enProductType.Onbekend}
        Dim buttons(8) As RadioButton
        For i = 0 To 8
            ' The label is LG 105 plus the enum's integer value, so a type worth 3 shows LG 108.
            ' The layout runs three buttons per row: i = 4 gives column 4 Mod 3 = 1 (x = 160) and
            ' row 4 \ 3 = 1 (y = 165).
            buttons(i) = New RadioButton With {.Text = GetLG(105 + types(i), True), .Location = New Point(20 + (i Mod 3) * 140, 130 + (i \ 3) * 35), .AutoSize = True}
            Controls.Add(buttons(i))
        Next
        RadioButton1 = buttons(0) : RadioButton2 = buttons(1) : RadioButton3 = buttons(2)
        RadioButton4 = buttons(3) : RadioButton5 = buttons(4) : RadioButton6 = buttons(5)
        RadioButton7 = buttons(6) : RadioButton8 = buttons(7) : RadioButton9 = buttons(8)
        ' RadioButton3, the Drank entry, is checked at start. Since they share one container,
        ' checking another button unchecks it.
        RadioButton3.Checked = True
        AcceptButton = btOK
        CancelButton = btCancel
        Controls.AddRange({txtPrice, cbtva, txtDescription, btOK, btCancel})
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        ' Only the price is checked. A non-numeric price leaves the dialog open without a message,
        ' while the VAT and an empty description are accepted as they are.
        If IsNumeric(txtPrice.Text) Then DialogResult = DialogResult.OK
    End Sub
End Class
