Imports MySql.Data.MySqlClient

''' <summary>
''' First installation: the database connection (host, database, uid, pwd). The connection is
''' tested, written to startup.txt beside the program and set in Connectdata.
''' </summary>
Public Class frmInstallation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The host starts as localhost and the other fields start empty.
    ''' </summary>
    Friend txthost As New TextBox With {.Text = "localhost"}
    Friend txtdatabase As New TextBox
    Friend txtuid As New TextBox
    Friend txtpwd As New TextBox With {.PasswordChar = "*"c}
    Friend WithEvents btSave As New Button With {.Text = "OK", .Size = New Size(100, 30)}
    Friend lblmessage As New Label With {.Location = New Point(20, 150), .Size = New Size(320, 18)}

    Public Sub New()
        Text = GetLG(141, False)
        ClientSize = New Size(360, 220)
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ' The array index drives both the label text, LG 142 + i, and the row position. For
        ' example, i = 2 puts txtuid at y = 90 and its label at y = 93.
        Dim fields = {txthost, txtdatabase, txtuid, txtpwd}
        For i = 0 To 3
            Controls.Add(New Label With {.Text = GetLG(142 + i, False), .Location = New Point(20, 23 + i * 35), .AutoSize = True})
            fields(i).Location = New Point(120, 20 + i * 35)
            fields(i).Width = 220
            Controls.Add(fields(i))
        Next
        btSave.Location = New Point(240, 170)
        Controls.AddRange({btSave, lblmessage})
        AcceptButton = btSave
    End Sub

    ''' <summary>The connection string the fields make.</summary>
    Friend ReadOnly Property ConnectionString As String
        Get
            ' The four fields are joined in a fixed order, each key followed by "=" and ending
            ' with ";".
            Return "server=" & txthost.Text & ";database=" & txtdatabase.Text & ";uid=" & txtuid.Text & ";pwd=" & txtpwd.Text & ";"
        End Get
    End Property

    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        ' The test only opens and closes a connection. Any exception shows message 138 and
        ' returns, so nothing is stored and the form stays open.
        Try
            Using conn As New MySqlConnection(ConnectionString)
                conn.Open()
            End Using
        Catch ex As Exception
            lblmessage.Text = GetLG(138, False)
            Return
        End Try
        ' Connectdata is set only after the test connection opened, and before the file is
        ' written.
        Connectdata = ConnectionString
        ' startup.txt in the program folder is overwritten with the Encrypt output of the string,
        ' followed by CRLF.
        IO.File.WriteAllText(IO.Path.Combine(My.Application.Info.DirectoryPath, "startup.txt"), Encrypt(Connectdata) & vbCrLf)
        lblmessage.Text = GetLG(139, False)
        ' Setting DialogResult to OK closes the dialog right away, so label 139 may barely be
        ' seen.
        DialogResult = DialogResult.OK
    End Sub
End Class
