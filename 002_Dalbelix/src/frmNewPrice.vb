''' <summary>Asks a new price for a sales line; result holds it after OK.</summary>
Public Class frmNewPrice
    Inherits System.Windows.Forms.Form

    Friend lbloldprice As New Label With {.Location = New Point(20, 15), .AutoSize = True, .Font = New Font("Arial", 14)}
    Friend txtprice As New TextBox With {.Location = New Point(20, 50), .Width = 200, .Font = New Font("Arial", 14)}
    Friend WithEvents btOK As New Button With {.Text = "OK", .Location = New Point(240, 48), .Size = New Size(80, 32)}
    Friend btCancel As New Button With {.Text = "X", .Location = New Point(330, 48), .Size = New Size(80, 32), .DialogResult = DialogResult.Cancel}
    ''' <summary>
    ''' This is only meaningful after OK. Otherwise it keeps whatever value it had before.
    ''' </summary>
    Public result As Decimal

    Public Sub New()
        Text = GetLG(172, True)
        ClientSize = New Size(430, 100)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        KeyPreview = True
        AcceptButton = btOK
        CancelButton = btCancel
        Controls.AddRange({lbloldprice, txtprice, btOK, btCancel})
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        ' A non-numeric entry keeps the dialog open. IsNumeric also accepts signed values, so "-2"
        ' gives a result of -2.
        If Not IsNumeric(txtprice.Text) Then Return
        result = CDec(txtprice.Text)
        DialogResult = DialogResult.OK
    End Sub

    Private Sub frmNewPrice_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' HIDCancel closes with Abort, and result is left unchanged.
        If HIDCancel(e.KeyChar) Then DialogResult = DialogResult.Abort
    End Sub
End Class
