Imports MySql.Data.MySqlClient

''' <summary>
''' The users: name, national number (checked), full name, language and pass code. The
''' administrator and the demo user cannot be deleted.
''' </summary>
Public Class frmUsers
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstusers As New ListBox With {.Location = New Point(10, 10), .Size = New Size(200, 300)}
    Friend txtname As New TextBox
    Friend txtsocial As New TextBox
    Friend txtfullname As New TextBox
    Friend cblanguage As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend txtcode As New TextBox
    Friend lblmessage As New Label With {.Location = New Point(220, 200), .Size = New Size(400, 40)}
    Friend WithEvents btNew As New Button With {.Location = New Point(220, 250), .Size = New Size(90, 30), .Text = "+"}
    Friend WithEvents btSave As New Button With {.Location = New Point(320, 250), .Size = New Size(90, 30), .Text = "OK"}
    Friend WithEvents btDelete As New Button With {.Location = New Point(420, 250), .Size = New Size(90, 30), .Text = "-"}
    ''' <summary>
    ''' Holds each user's id at the same index as that user's name in lstusers.
    ''' </summary>
    Private ReadOnly ids As New List(Of Long)
    ''' <summary>
    ''' 0 means a new user that is not yet saved. For 0, the save inserts a row and the delete does
    ''' nothing.
    ''' </summary>
    Private currentid As Long

    Public Sub New()
        Text = GetLG(349, True)
        ClientSize = New Size(630, 320)
        StartPosition = FormStartPosition.CenterParent
        ' Indexes 0 and 1 are stored as fldlg 0 and 1.
        cblanguage.Items.AddRange({"Nederlands", "Français"})
        Dim fields As Control() = {txtname, txtsocial, txtfullname, cblanguage, txtcode}
        Dim captions = {351, 352, 353, 371, 372}
        ' Each of the five fields gets a caption on the left and the field on the right, stacked
        ' 35 pixels apart.
        For i = 0 To 4
            Controls.Add(New Label With {.Text = GetLG(captions(i), True), .Location = New Point(220, 13 + i * 35), .AutoSize = True})
            fields(i).Location = New Point(380, 10 + i * 35)
            fields(i).Width = 240
            Controls.Add(fields(i))
        Next
        Controls.AddRange({lstusers, lblmessage, btNew, btSave, btDelete})
        LoadUsers()
    End Sub

    ''' <summary>
    ''' Only users with flddeleted '0' are listed, so deleted users drop out. ids is rebuilt in step
    ''' with the list.
    ''' </summary>
    Private Sub LoadUsers()
        lstusers.Items.Clear()
        ids.Clear()
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            Using dr = New MySqlCommand("select flduserid, fldusername from tblusers where flddeleted = '0' order by flduserid", conn).ExecuteReader()
                While dr.Read()
                    ids.Add(dr("flduserid"))
                    lstusers.Items.Add(dr("fldusername"))
                End While
            End Using
        End Using
    End Sub

    ''' <summary>The Belgian national number: 11 digits, the last two 97 less the first nine modulo 97 (with a 2 before them for those born from 2000).</summary>
    Friend Shared Function ValidNationalNumber(number As String) As Boolean
        ' Non-digits are dropped, so separators such as dots and a dash are accepted.
        Dim digits = New String(number.Where(Function(c) Char.IsDigit(c)).ToArray())
        If digits.Length <> 11 Then Return False
        ' Digits 10 and 11 are the check, and digits 1 to 9 are the body.
        Dim check = CLng(digits.Substring(9, 2))
        Dim body = CLng(digits.Substring(0, 9))
        ' Body 000000001 gives 1 Mod 97 = 1 and check 96. With 2 in front, 2000000001 Mod 97 = 69
        ' and check 28. So both 00000000196 and 00000000128 pass. A body divisible by 97 needs
        ' check 97.
        Return check = 97 - body Mod 97 Or check = 97 - (2000000000L + body) Mod 97
    End Function

    Private Sub lstusers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstusers.SelectedIndexChanged
        ' Clearing the list (LoadUsers, btNew) also raises this event with index -1, which is
        ' ignored.
        If lstusers.SelectedIndex < 0 Then Return
        currentid = ids(lstusers.SelectedIndex)
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            Dim cmd As New MySqlCommand("select fldusername, fldsocialnumber, fldfullname, fldlg, fldpassword from tblusers where flduserid = ?id", conn)
            cmd.Parameters.AddWithValue("?id", currentid)
            Using dr = cmd.ExecuteReader()
                dr.Read()
                txtname.Text = dr("fldusername")
                txtsocial.Text = dr("fldsocialnumber")
                txtfullname.Text = dr("fldfullname")
                ' Any language value other than 1 shows as the first language.
                cblanguage.SelectedIndex = If(CInt(dr("fldlg")) = 1, 1, 0)
                txtcode.Text = dr("fldpassword")
            End Using
        End Using
        lblmessage.Text = ""
    End Sub

    Private Sub btNew_Click(sender As Object, e As EventArgs) Handles btNew.Click
        currentid = 0
        lstusers.ClearSelected()
        For Each t In {txtname, txtsocial, txtfullname, txtcode}
            t.Text = ""
        Next
        cblanguage.SelectedIndex = 0
        lblmessage.Text = GetLG(379, True)
    End Sub

    ''' <summary>
    ''' The name must be non-empty and the national number valid before anything is written.
    ''' </summary>
    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        If txtname.Text.Trim() = "" Then
            lblmessage.Text = GetLG(375, True)
            Return
        End If
        If Not ValidNationalNumber(txtsocial.Text) Then
            lblmessage.Text = GetLG(373, True)
            Return
        End If
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            Dim cmd As New MySqlCommand("", conn)
            ' All parameters are bound once for both statements. The insert does not use ?id.
            cmd.Parameters.AddWithValue("?id", currentid)
            cmd.Parameters.AddWithValue("?name", txtname.Text.Trim())
            cmd.Parameters.AddWithValue("?social", txtsocial.Text.Trim())
            cmd.Parameters.AddWithValue("?fullname", txtfullname.Text)
            ' With no selection, 0 is stored.
            cmd.Parameters.AddWithValue("?lg", Math.Max(0, cblanguage.SelectedIndex))
            cmd.Parameters.AddWithValue("?code", txtcode.Text)
            If currentid = 0 Then
                cmd.CommandText = "insert into tblusers (fldusername, fldsocialnumber, fldfullname, fldlg, fldpassword) values (?name, ?social, ?fullname, ?lg, ?code)"
            Else
                cmd.CommandText = "update tblusers set fldusername = ?name, fldsocialnumber = ?social, fldfullname = ?fullname, fldlg = ?lg, fldpassword = ?code where flduserid = ?id"
            End If
            cmd.ExecuteNonQuery()
            ' After an insert the new id becomes current, so a second OK updates that row instead
            ' of adding another.
            If currentid = 0 Then currentid = cmd.LastInsertedId
        End Using
        lblmessage.Text = "OK"
        ' Reloading clears the list selection, but currentid stays, so the edited user remains
        ' current.
        LoadUsers()
    End Sub

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        If currentid = 0 Then Return
        ' Ids 1 and 2 cannot be deleted and get message 377 instead.
        If currentid <= 2 Then
            lblmessage.Text = GetLG(377, True)
            Return
        End If
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            ' Deletion only marks the row, and LoadUsers then hides it.
            Dim cmd As New MySqlCommand("update tblusers set flddeleted = '1' where flduserid = ?id", conn)
            cmd.Parameters.AddWithValue("?id", currentid)
            cmd.ExecuteNonQuery()
        End Using
        currentid = 0
        LoadUsers()
    End Sub
End Class
