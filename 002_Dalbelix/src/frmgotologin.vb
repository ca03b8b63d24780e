''' <summary>
''' When first shown, sets DialogResult to Abort, so ShowDialog returns Abort.
''' </summary>
Public Class frmgotologin
    Private Sub frmgotologin_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.DialogResult = Windows.Forms.DialogResult.Abort
    End Sub
End Class
