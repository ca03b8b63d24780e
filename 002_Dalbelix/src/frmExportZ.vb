Imports MySql.Data.MySqlClient

''' <summary>Picks a Z report (newest first); result holds its number after OK.</summary>
Public Class frmExportZ
    Inherits System.Windows.Forms.Form

    Friend lstZ As New ListBox With {.Location = New Point(10, 10), .Size = New Size(300, 300), .Font = New Font("Arial", 12)}
    Friend WithEvents btOK As New Button With {.Text = "OK", .Location = New Point(130, 320), .Size = New Size(80, 32)}
    Friend btCancel As New Button With {.Text = "X", .Location = New Point(230, 320), .Size = New Size(80, 32), .DialogResult = DialogResult.Cancel}
    ''' <summary>
    ''' This is 0 after each showing until OK is pressed, so a cancelled or aborted pick reads 0.
    ''' </summary>
    Public result As Long
    ''' <summary>
    ''' This list runs parallel to lstZ.Items by index, and btOK maps the selected row to its Z
    ''' number through it.
    ''' </summary>
    Private zids As New List(Of Long)

    Public Sub New()
        Text = GetLG(114, True)
        ClientSize = New Size(320, 362)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        ' KeyPreview lets the form's KeyPress see keys before the list does, so HIDCancel can
        ' react whatever has focus.
        KeyPreview = True
        AcceptButton = btOK
        CancelButton = btCancel
        Controls.AddRange({lstZ, btOK, btCancel})
    End Sub

    ''' <summary>The list is read each time the (default) form is shown.</summary>
    Private Sub frmExportZ_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' VisibleChanged also fires when the form hides, and the list is reloaded only when it
        ' becomes visible.
        If Not Visible Then Return
        ' The result and both lists are reset together, so a Z picked in an earlier showing cannot
        ' leak into this one and indexes stay aligned.
        result = 0
        lstZ.Items.Clear()
        zids.Clear()
        Try
            Using conn As New MySqlConnection(Connectdata)
                conn.Open()
                Using dr = New MySqlCommand("select fldz, flddatetime from tblz order by fldz desc", conn).ExecuteReader()
                    While dr.Read()
                        zids.Add(CLng(dr("fldz")))
                        ' Each row reads "Z", the number, three spaces, then the date and time as
                        ' dd/MM/yyyy HH:mm, with the newest Z first.
                        lstZ.Items.Add("Z " & dr("fldz") & "   " & Format(dr("flddatetime"), "dd/MM/yyyy HH:mm"))
                    End While
                End Using
            End Using
        Catch ex As Exception
            ' On a failure the error is passed to RegisterError, and the rows read before it stay
            ' in the list.
            RegisterError(ex.Message, "frmExportZ", True)
        End Try
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        ' If no row is selected the click does nothing and the dialog stays open.
        If lstZ.SelectedIndex < 0 Then Return
        result = zids(lstZ.SelectedIndex)
        DialogResult = DialogResult.OK
    End Sub

    Private Sub frmExportZ_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' HIDCancel closes with Abort rather than Cancel, and result stays 0.
        If HIDCancel(e.KeyChar) Then DialogResult = DialogResult.Abort
    End Sub
End Class
