''' <summary>
''' The welcome screen of the key logger (Settings 8): while readkey is set, keys typed here go
''' to Main, which handles a keyboard-wedge key reader.
''' </summary>
Public Class frmkeylog
    Inherits System.Windows.Forms.Form

    Public readkey As Boolean

    Public Sub New()
        Text = GetLG(232, False)
        KeyPreview = True
        StartPosition = FormStartPosition.CenterScreen
    End Sub

    Private Sub frmkeylog_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If readkey Then My.Forms.Main.Main_KeyPress(Me, e)
    End Sub
End Class
