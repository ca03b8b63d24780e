Imports MySql.Data.MySqlClient

''' <summary>The tables of each location (names unique) and a location's background image.</summary>
Public Class frmTables
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Items are location names, and their ids sit at the same index in locations.
    ''' </summary>
    Friend WithEvents cblocation As New ComboBox With {.Location = New Point(10, 10), .Width = 250, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend lsttables As New ListBox With {.Location = New Point(10, 45), .Size = New Size(250, 260)}
    Friend txtname As New TextBox With {.Location = New Point(270, 45), .Width = 200}
    Friend WithEvents btAdd As New Button With {.Location = New Point(270, 80), .Size = New Size(95, 30), .Text = "+"}
    Friend WithEvents btDelete As New Button With {.Location = New Point(375, 80), .Size = New Size(95, 30), .Text = "-"}
    Friend WithEvents btBackground As New Button With {.Location = New Point(270, 8), .Size = New Size(200, 26)}
    Friend lblmessage As New Label With {.Location = New Point(270, 120), .Size = New Size(200, 60)}
    ''' <summary>
    ''' Location ids are kept in the same order as cblocation's items, so a selected index maps to
    ''' its id.
    ''' </summary>
    Private ReadOnly locations As New List(Of Integer)

    Public Sub New()
        Text = GetLG(361, True)
        ClientSize = New Size(490, 320)
        StartPosition = FormStartPosition.CenterParent
        btBackground.Text = GetLG(330, True)
        Controls.AddRange({cblocation, lsttables, txtname, btAdd, btDelete, btBackground, lblmessage})
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            Using dr = New MySqlCommand("select fldlocationid, fldlocation from tbllocations order by fldlocationid", conn).ExecuteReader()
                While dr.Read()
                    locations.Add(dr("fldlocationid"))
                    cblocation.Items.Add(dr("fldlocation"))
                End While
            End Using
        End Using
        ' Selecting the first location raises SelectedIndexChanged, which loads that location's
        ' tables.
        If cblocation.Items.Count > 0 Then cblocation.SelectedIndex = 0
    End Sub

    Private ReadOnly Property LocationId As Integer
        Get
            ' With no location selected, the id is 0.
            Return If(cblocation.SelectedIndex < 0, 0, locations(cblocation.SelectedIndex))
        End Get
    End Property

    ''' <summary>
    ''' Lists the table names of the selected location, sorted by name. It runs on every location
    ''' change and after each add or delete.
    ''' </summary>
    Private Sub LoadTables() Handles cblocation.SelectedIndexChanged
        lsttables.Items.Clear()
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            Dim cmd As New MySqlCommand("select fldtablename from tbltables where fldlocationid = ?location order by fldtablename", conn)
            cmd.Parameters.AddWithValue("?location", LocationId)
            Using dr = cmd.ExecuteReader()
                While dr.Read()
                    lsttables.Items.Add(dr("fldtablename"))
                End While
            End Using
        End Using
    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        ' Surrounding spaces are trimmed, so "  T1 " is stored as "T1". An empty name only shows a
        ' message.
        Dim name = txtname.Text.Trim()
        If name = "" Then
            lblmessage.Text = GetLG(336, True)
            Return
        End If
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            ' The count covers every location, so a name already used at any location is refused.
            Dim cmd As New MySqlCommand("select count(*) from tbltables where fldtablename = ?name", conn)
            cmd.Parameters.AddWithValue("?name", name)
            ' The count query does not use ?location. It stays on the command for the insert,
            ' which reuses the command with new text.
            cmd.Parameters.AddWithValue("?location", LocationId)
            If CLng(cmd.ExecuteScalar()) > 0 Then
                lblmessage.Text = GetLG(331, True) & " " & GetLG(332, True)
                Return
            End If
            cmd.CommandText = "insert into tbltables (fldlocationid, fldtablename) values (?location, ?name)"
            cmd.ExecuteNonQuery()
        End Using
        lblmessage.Text = ""
        txtname.Text = ""
        LoadTables()
    End Sub

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        If lsttables.SelectedItem Is Nothing Then Return
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            ' The delete matches by name alone. Because names are unique across locations, it
            ' removes that one table.
            Dim cmd As New MySqlCommand("delete from tbltables where fldtablename = ?name", conn)
            cmd.Parameters.AddWithValue("?name", lsttables.SelectedItem)
            cmd.ExecuteNonQuery()
        End Using
        LoadTables()
    End Sub

    ''' <summary>Stores a picture file as the background of the chosen location.</summary>
    Friend Sub SetBackground(file As String)
        ' The picture is converted to PNG in memory before it is stored, whatever format the file
        ' had. A file that cannot be read as an image shows text 333, and nothing is written.
        Dim bytes As Byte()
        Try
            Using img = Image.FromFile(file)
                Using ms As New IO.MemoryStream
                    img.Save(ms, Imaging.ImageFormat.Png)
                    bytes = ms.ToArray()
                End Using
            End Using
        Catch ex As Exception
            lblmessage.Text = GetLG(333, True)
            Return
        End Try
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            Dim cmd As New MySqlCommand("update tbllocations set fldpicture = ?picture where fldlocationid = ?location", conn)
            cmd.Parameters.AddWithValue("?picture", bytes)
            cmd.Parameters.AddWithValue("?location", LocationId)
            cmd.ExecuteNonQuery()
        End Using
        lblmessage.Text = "OK"
    End Sub

    Private Sub btBackground_Click(sender As Object, e As EventArgs) Handles btBackground.Click
        Using dialog As New OpenFileDialog With {.Title = GetLG(330, True)}
            ' Cancelling the dialog leaves the background unchanged.
            If dialog.ShowDialog(Me) = DialogResult.OK Then SetBackground(dialog.FileName)
        End Using
    End Sub
End Class
