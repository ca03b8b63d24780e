''' <summary>Keyboard screen: edits txtresult; result holds the text after OK.</summary>
Public Class frmkeyboard
    Inherits System.Windows.Forms.Form

    Friend txtresult As New TextBox With {.Location = New Point(20, 20), .Width = 400, .Font = New Font("Arial", 14)}
    Friend WithEvents btOK As New Button With {.Text = "OK", .Location = New Point(240, 60), .Size = New Size(80, 32)}
    ''' <summary>
    ''' Its DialogResult closes the form as Cancel without touching result.
    ''' </summary>
    Friend btCancel As New Button With {.Text = "X", .Location = New Point(340, 60), .Size = New Size(80, 32), .DialogResult = DialogResult.Cancel}
    ''' <summary>
    ''' Only OK sets this. Cancel or Abort leave the value it already had.
    ''' </summary>
    Public result As String = ""

    Public Sub New()
        ClientSize = New Size(440, 110)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        ' KeyPreview lets the form's KeyPress see keys typed in txtresult, so the HID cancel key
        ' can abort.
        KeyPreview = True
        AcceptButton = btOK
        CancelButton = btCancel
        Controls.AddRange({txtresult, btOK, btCancel})
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        result = txtresult.Text
        DialogResult = DialogResult.OK
    End Sub

    Private Sub frmkeyboard_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If HIDCancel(e.KeyChar) Then DialogResult = DialogResult.Abort
    End Sub
End Class
