''' <summary>
''' The login: a user types a pass code (or presents a key to the reader, which Main handles).
''' btProcess1..3 start the programs of Settings 108-110.
''' </summary>
Public Class frmlogin
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtcode As New TextBox With {.PasswordChar = "*"c, .Location = New Point(20, 50), .Width = 260, .Font = New Font("Arial", 16)}
    Friend WithEvents btOK As New Button With {.Location = New Point(290, 48), .Size = New Size(90, 34)}
    Friend WithEvents btCancel As New Button With {.Location = New Point(390, 48), .Size = New Size(90, 34), .DialogResult = DialogResult.Cancel}
    Friend lblmessage As New Label With {.Location = New Point(20, 10), .AutoSize = True, .Font = New Font("Arial", 12)}
    Friend WithEvents btProcess1 As New Button With {.Location = New Point(20, 100), .Size = New Size(150, 40), .Visible = False}
    Friend WithEvents btProcess2 As New Button With {.Location = New Point(175, 100), .Size = New Size(150, 40), .Visible = False}
    Friend WithEvents btProcess3 As New Button With {.Location = New Point(330, 100), .Size = New Size(150, 40), .Visible = False}
    ''' <summary>
    ''' Holds the logged-in user's id after OK. It is reset to 0 each time the form is shown.
    ''' </summary>
    Public userid As Long

    Public Sub New()
        Text = GetLG(232, False)
        ClientSize = New Size(500, 160)
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        btOK.Text = "OK"
        btCancel.Text = "X"
        lblmessage.Text = GetLG(372, False)
        AcceptButton = btOK
        CancelButton = btCancel
        KeyPreview = True
        Controls.AddRange({lblmessage, txtcode, btOK, btCancel, btProcess1, btProcess2, btProcess3})
    End Sub

    ''' <summary>
    ''' The form can be shown repeatedly, and each showing clears the previous user, code and
    ''' message.
    ''' </summary>
    Private Sub frmlogin_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        userid = 0
        txtcode.Text = ""
        lblmessage.Text = GetLG(372, False)
        txtcode.Focus()
    End Sub

    ''' <summary>A keyboard-wedge key reader's code goes to Main as at the main window; the keys still reach txtcode.</summary>
    Private Sub frmlogin_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        My.Forms.Main.Main_KeyPress(Me, e)
        ' Resetting Handled after Main's handler lets the character still reach txtcode.
        e.Handled = False
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        ' Main's collected reader code is cleared before the typed code is checked.
        My.Forms.Main.currentcode = ""
        Using conn As New MySql.Data.MySqlClient.MySqlConnection(Connectdata)
            conn.Open()
            ' An empty pass code never matches, and deleted users cannot log in. If two users
            ' share a code, ExecuteScalar returns the first row's id.
            Dim cmd As New MySql.Data.MySqlClient.MySqlCommand("select flduserid from tblusers where fldpassword = ?code and fldpassword <> '' and flddeleted = '0'", conn)
            cmd.Parameters.AddWithValue("?code", txtcode.Text)
            Dim found = cmd.ExecuteScalar()
            ' With no match, the form stays open with message 382 and an empty code box.
            If found Is Nothing Then
                lblmessage.Text = GetLG(382, False)
                txtcode.Text = ""
                Return
            End If
            userid = CLng(found)
        End Using
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btProcess_Click(sender As Object, e As EventArgs) Handles btProcess1.Click, btProcess2.Click, btProcess3.Click
        Dim link = "", process = ""
        ' The sender's position among the three buttons (0 to 2) picks Settings 108 to 110.
        ' splitlink splits that entry, and only process is started.
        splitlink(Settings(108 + Array.IndexOf({btProcess1, btProcess2, btProcess3}, sender)), link, process)
        Try
            System.Diagnostics.Process.Start(process)
        Catch ex As Exception
            ' A failed start is registered, and the login form stays open.
            RegisterError(ex.Message, "btProcess_Click", True)
        End Try
    End Sub
End Class
