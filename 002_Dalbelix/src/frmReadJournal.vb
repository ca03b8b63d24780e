Imports MySql.Data.MySqlClient

''' <summary>The electronic journal (tbljournal) of the day chosen in DateTimePicker1.</summary>
Public Class frmReadJournal
    Inherits System.Windows.Forms.Form

    Friend WithEvents DateTimePicker1 As New DateTimePicker With {.Location = New Point(10, 10), .Width = 250}
    ''' <summary>
    ''' A monospace font with no word wrap keeps the journal's columns lined up as printed.
    ''' </summary>
    Friend txtjournal As New TextBox With {.Location = New Point(10, 45), .Size = New Size(600, 500), .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Font = New Font(FontFamily.GenericMonospace, 10)}
    Friend btClose As New Button With {.Text = "X", .Location = New Point(530, 555), .Size = New Size(80, 32), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "E-journal"
        ClientSize = New Size(620, 597)
        StartPosition = FormStartPosition.CenterParent
        KeyPreview = True
        CancelButton = btClose
        Controls.AddRange({DateTimePicker1, txtjournal, btClose})
    End Sub

    ''' <summary>
    ''' Load fills the box for the picker's starting day.
    ''' </summary>
    Private Sub frmReadJournal_Load(sender As Object, e As EventArgs) Handles Me.Load
        ShowJournal()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        ' The IsHandleCreated check skips ValueChanged events raised before the form has a handle,
        ' leaving the first read to Load.
        If IsHandleCreated Then ShowJournal()
    End Sub

    Private Sub ShowJournal()
        Dim text As New Text.StringBuilder
        Try
            Using conn As New MySqlConnection(Connectdata)
                conn.Open()
                ' The half-open range runs from midnight of the day up to, but not including, the
                ' next midnight. The one ?day parameter is used for both ends.
                Dim cmd As New MySqlCommand("select flddatetime, fldjournal from tbljournal where flddatetime >= ?day and flddatetime < ?day + interval 1 day order by fldid", conn)
                ' .Date drops the picker's time of day, so the range starts at 00:00.
                cmd.Parameters.AddWithValue("?day", DateTimePicker1.Value.Date)
                Using dr = cmd.ExecuteReader()
                    While dr.Read()
                        ' Each entry is written as its time line, then its text. LF becomes CRLF,
                        ' and then CR CRLF becomes CRLF, so text that already had CRLF comes out
                        ' unchanged: a CRLF b turns into a CR CRLF b and back into a CRLF b.
                        text.Append(Format(dr("flddatetime"), "HH:mm:ss")).Append(vbCrLf).Append(Replace(Convert.ToString(dr("fldjournal")), vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf)).Append(vbCrLf)
                    End While
                End Using
            End Using
        Catch ex As Exception
            ' After an error the text read so far is still shown, because the assignment below
            ' runs after the Try.
            RegisterError(ex.Message, "frmReadJournal", True)
        End Try
        txtjournal.Text = text.ToString()
    End Sub

    Private Sub frmReadJournal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If HIDCancel(e.KeyChar) Then DialogResult = DialogResult.Abort
    End Sub
End Class
