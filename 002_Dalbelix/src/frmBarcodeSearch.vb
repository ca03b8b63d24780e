''' <summary>Asks a barcode to look up.</summary>
Public Class frmBarcodeSearch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller reads the typed barcode from this box after the dialog closes. Nothing here trims
    ''' or checks it, so an empty string can come back with OK.
    ''' </summary>
    Friend txtbarcode As New TextBox With {.Location = New Point(20, 20), .Width = 260, .Font = New Font("Arial", 14)}
    ''' <summary>
    ''' Because DialogResult is OK, a click closes ShowDialog at once with no validation step in
    ''' this form.
    ''' </summary>
    Friend btOK As New Button With {.Text = "OK", .Location = New Point(290, 18), .Size = New Size(80, 32), .DialogResult = DialogResult.OK}
    Friend btCancel As New Button With {.Text = "X", .Location = New Point(380, 18), .Size = New Size(80, 32), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = GetLG(78, True)
        ClientSize = New Size(480, 70)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        ' With AcceptButton set, Enter pressed in the text box acts as a click on btOK and ends
        ' the dialog.
        AcceptButton = btOK
        CancelButton = btCancel
        Controls.AddRange({txtbarcode, btOK, btCancel})
    End Sub
End Class
