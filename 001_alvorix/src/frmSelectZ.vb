Imports backofficelibrary

''' <summary>Picks a Z; SelectedZ holds it after OK.</summary>
Public Class frmSelectZ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' GetZ fills it in the constructor. DropDownList blocks typed text, so SelectedItem is either
    ''' Nothing or a list entry, which the OK handler casts to lstItem.
    ''' </summary>
    Friend cbz As New ComboBox With {.Location = New Point(20, 20), .Width = 260, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents btOK As New Button With {.Text = "OK", .Location = New Point(290, 18), .Size = New Size(80, 26)}
    Friend btCancel As New Button With {.Text = "X", .Location = New Point(380, 18), .Size = New Size(80, 26), .DialogResult = DialogResult.Cancel}
    ''' <summary>
    ''' Stays 0 until OK succeeds, so a cancelled dialog reports 0 through SelectedZ.
    ''' </summary>
    Private selected As Long

    Public Sub New()
        Text = "Z"
        ClientSize = New Size(480, 65)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        AcceptButton = btOK
        CancelButton = btCancel
        Controls.AddRange({cbz, btOK, btCancel})
        GetZ(cbz)
    End Sub

    Public ReadOnly Property SelectedZ As Long
        Get
            Return selected
        End Get
    End Property

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        ' With nothing picked, OK returns without setting DialogResult, so the dialog stays open.
        If cbz.SelectedItem Is Nothing Then Return
        selected = CType(cbz.SelectedItem, lstItem).GetID
        DialogResult = DialogResult.OK
    End Sub
End Class
