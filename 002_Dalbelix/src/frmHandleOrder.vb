''' <summary>
''' Asks how an order should be handled, and closes the form by setting DialogResult: Yes for the
''' table-name path, OK for a direct payment, Cancel from the cancel button, and Abort when
''' HIDCancel accepts a typed key. Each direct-payment button first stores its own method text in
''' paymethod, so that value is set when OK comes back.
''' </summary>
Public Class frmHandleOrder

    Private Sub btCancel_Click(sender As System.Object, e As System.EventArgs) Handles btCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btTableName_Click(sender As System.Object, e As System.EventArgs) Handles btTableName.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub btDirect1_Click(sender As System.Object, e As System.EventArgs) Handles btDirect1.Click
        ' Assigned before DialogResult, because setting DialogResult on a modal form closes it and
        ' returns control.
        paymethod = "Cash"
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btDirect2_Click(sender As System.Object, e As System.EventArgs) Handles btDirect2.Click
        paymethod = "MasterCard"
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btDirect3_Click(sender As System.Object, e As System.EventArgs) Handles btDirect3.Click
        paymethod = "Maestro"
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btdirect4_Click(sender As System.Object, e As System.EventArgs) Handles btdirect4.Click
        paymethod = "Visa"
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmHandleOrder_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Abort gives the key path its own result, separate from the Cancel button.
        If HIDCancel(e.KeyChar) Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        End If
    End Sub

    Private Sub frmHandleOrder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each choice shows only when its Settings entry is on, so a hidden button's result can't
        ' come from a click.
        btTableName.Visible = Settings(130)
        btDirect1.Visible = Settings(126)
        btDirect2.Visible = Settings(129)
        btDirect3.Visible = Settings(128)
        btdirect4.Visible = Settings(127)
    End Sub
End Class
