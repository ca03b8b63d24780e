Imports MySql.Data.MySqlClient

''' <summary>
''' Changes the payments of the tickets of a Z; a ticket's payments must add up to its total.
''' </summary>
Public Class frmChangePayment
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This is the Z number given to the constructor. It is used only in the title and in the
    ''' ticket query, so the form always covers one Z.
    ''' </summary>
    Private ReadOnly z As Long
    Friend WithEvents lsttickets As New ListBox With {.Location = New Point(10, 10), .Size = New Size(220, 340)}
    ''' <summary>
    ''' AllowUserToAddRows shows an empty new row for adding a payment. btSave skips that row
    ''' through IsNewRow.
    ''' </summary>
    Friend grdpay As New DataGridView With {.Location = New Point(240, 10), .Size = New Size(380, 300), .AllowUserToAddRows = True, .RowHeadersVisible = False}
    Friend lblmessage As New Label With {.Location = New Point(240, 320), .Size = New Size(380, 30)}
    Friend WithEvents btSave As New Button With {.Location = New Point(540, 355), .Size = New Size(80, 30), .Text = "OK"}
    ''' <summary>
    ''' This maps ticket id to fldtotal and is filled once in the constructor. Later lookups use
    ''' this copy and do not query tblticket again.
    ''' </summary>
    Private ReadOnly totals As New Dictionary(Of Long, Decimal)

    Public Sub New(z As Long)
        Me.z = z
        Text = GetLG(97, True) & " - Z " & z
        ClientSize = New Size(630, 395)
        StartPosition = FormStartPosition.CenterParent
        ' The combo items come from the payment methods with fldused = '1', in fldid order. This
        ' list limits what the user can pick.
        Dim method As New DataGridViewComboBoxColumn With {.HeaderText = GetLG(98, True), .Width = 200}
        grdpay.Columns.Add(method)
        grdpay.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = GetLG(99, True), .Width = 150})
        Controls.AddRange({lsttickets, grdpay, lblmessage, btSave})
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            Using dr = New MySqlCommand("select fldpaymethod from tblpaymethods where fldused = '1' order by fldid", conn).ExecuteReader()
                While dr.Read()
                    method.Items.Add(dr("fldpaymethod"))
                End While
            End Using
            Dim cmd As New MySqlCommand("select fldticketid, fldtotal from tblticket where fldz = ?z order by fldticketid", conn)
            cmd.Parameters.AddWithValue("?z", z)
            Using dr = cmd.ExecuteReader()
                While dr.Read()
                    ' The reader values are Object and are converted into the Long key and the
                    ' Decimal value. A repeated ticket id would overwrite its total here but still
                    ' appear twice in the list.
                    totals(dr("fldticketid")) = dr("fldtotal")
                    lsttickets.Items.Add(dr("fldticketid"))
                End While
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The grid is cleared first so payments of the previously selected ticket do not mix with the
    ''' new ones.
    ''' </summary>
    Private Sub lsttickets_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lsttickets.SelectedIndexChanged
        grdpay.Rows.Clear()
        ' The message shows the total to reach. For example, a total of 12.5 shows as 12.50.
        lblmessage.Text = GetLG(44, True) & Format(totals(lsttickets.SelectedItem), "0.00")
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            Dim cmd As New MySqlCommand("select fldpaymethod, fldamount from tblticketpay where fldticketid = ?ticket", conn)
            cmd.Parameters.AddWithValue("?ticket", lsttickets.SelectedItem)
            Using dr = cmd.ExecuteReader()
                While dr.Read()
                    ' The amount goes into the text column as a 0.00 string. btSave reads it back
                    ' with IsNumeric and CDec.
                    grdpay.Rows.Add(dr("fldpaymethod"), Format(dr("fldamount"), "0.00"))
                End While
            End Using
        End Using
    End Sub

    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        If lsttickets.SelectedItem Is Nothing Then Return
        Dim payments As New List(Of KeyValuePair(Of String, Decimal))
        For Each row As DataGridViewRow In grdpay.Rows
            ' A row counts only if it has a method and a numeric amount. A row missing either is
            ' dropped silently and is not an error.
            If Not row.IsNewRow AndAlso row.Cells(0).Value IsNot Nothing AndAlso IsNumeric(row.Cells(1).Value) Then
                payments.Add(New KeyValuePair(Of String, Decimal)(row.Cells(0).Value, CDec(row.Cells(1).Value)))
            End If
        Next
        ' Decimal sums are compared exactly. For a total of 25.00, rows of 20.00 and 5.00 pass,
        ' while 20.00 and 4.99 give message 101 and nothing is written. With no valid rows the sum
        ' is 0, so only a zero total can be saved empty.
        If payments.Sum(Function(p) p.Value) <> totals(lsttickets.SelectedItem) Then
            lblmessage.Text = GetLG(101, True)
            Return
        End If
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            Dim cmd As New MySqlCommand("delete from tblticketpay where fldticketid = ?ticket", conn)
            cmd.Parameters.AddWithValue("?ticket", lsttickets.SelectedItem)
            ' ?method and ?amount are added before the delete, which does not use them, so the
            ' insert loop below only has to set their values.
            cmd.Parameters.AddWithValue("?method", "")
            cmd.Parameters.AddWithValue("?amount", 0D)
            cmd.ExecuteNonQuery()
            ' Only CommandText changes here, and ?ticket keeps the selected ticket id for every
            ' insert.
            cmd.CommandText = "insert into tblticketpay (fldticketid, fldpaymethod, fldamount) values (?ticket, ?method, ?amount)"
            For Each p In payments
                cmd.Parameters("?method").Value = p.Key
                cmd.Parameters("?amount").Value = p.Value
                cmd.ExecuteNonQuery()
            Next
        End Using
        ' The form stays open after saving, so another ticket of the same Z can be edited next.
        lblmessage.Text = "OK"
    End Sub
End Class
