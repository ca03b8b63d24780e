Imports MySql.Data.MySqlClient

''' <summary>A message for the order of a registration, printed on the order printer.</summary>
Public Class frmMessages
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller sets this before showing. It is added to both the title and the printed header.
    ''' </summary>
    Public registration As String = ""
    Friend txtmessage As New TextBox With {.Location = New Point(20, 20), .Size = New Size(400, 80), .Multiline = True, .Font = New Font("Arial", 12)}
    Friend WithEvents btOK As New Button With {.Text = "OK", .Location = New Point(240, 110), .Size = New Size(85, 32)}
    Friend btCancel As New Button With {.Text = "X", .Location = New Point(335, 110), .Size = New Size(85, 32), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        ClientSize = New Size(440, 155)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        KeyPreview = True
        ' No AcceptButton is set, so Enter in the multiline box is not taken as a click on OK.
        CancelButton = btCancel
        Controls.AddRange({txtmessage, btOK, btCancel})
    End Sub

    ''' <summary>
    ''' Shown runs on every showing. It rebuilds the title for the current registration and clears
    ''' the text from the last message.
    ''' </summary>
    Private Sub frmMessages_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Text = GetLG(253, True) & registration
        txtmessage.Text = ""
        txtmessage.Focus()
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        ' An empty message prints nothing, but the dialog still closes with OK.
        If txtmessage.Text <> "" Then
            Using conn As New MySqlConnection(Connectdata)
                conn.Open()
                Dim journal = ""
                ' One print action is created. Its text is "0.,", then the prnHeader header, the
                ' message, two blank lines and the fixed byte sequence that starts with Chr(29).
                ' It is tagged with this computer's name and the current user id from Main.
                createaction(conn, enServerations.print, "0.," & prnHeader(conn, journal, False, 40, GetLG(253, False) & registration, True, False) &
                    txtmessage.Text & vbCrLf & vbCrLf & Chr(29) & "V" & Chr(66) & Chr(0), "", My.Computer.Name, False, CStr(My.Forms.Main.currentuserid))
            End Using
        End If
        DialogResult = DialogResult.OK
    End Sub

    Private Sub frmMessages_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If HIDCancel(e.KeyChar) Then DialogResult = DialogResult.Abort
    End Sub
End Class
