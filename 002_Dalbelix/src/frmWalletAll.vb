' Shows, for one entry of tblz, the ticket payments per pay method next to the amounts actually
' received, and lets the received amounts be entered per user and saved. On Shown, LoadZ fills cbZ
' and the parallel array Z, then Loadusers fills cbusers and users using Z(cbZ.SelectedIndex), so
' that order is required. Loaddata then fills vsticketpay and vsrealpay and sets total and real,
' which drive txtTotal, txtpayed and txtdifference. The loading flag keeps the combo handlers from
' reloading while lists are rebuilt, and save writes edited vsrealpay rows to tblrealreceipt.
Imports MySql.Data.MySqlClient
Imports C1.Win.C1FlexGrid

Public Class frmWalletAll

    ''' <summary>
    ''' Holds fldz values at the same index as the items in cbZ; index 0 is 0 and matches the "X"
    ''' placeholder item.
    ''' </summary>
    Dim Z() As Long
    Dim Z1() As Long
    ''' <summary>
    ''' Holds flduserid values at the same index as the items in cbusers; index 0 is 0 for the
    ''' "allemaal" item, which makes Loaddata show all users.
    ''' </summary>
    Dim users() As Long
    ''' <summary>
    ''' Sum of the ticket payment amounts shown in vsticketpay; only Loaddata sets it.
    ''' </summary>
    Dim total As Decimal = 0
    ''' <summary>
    ''' Sum of the amounts in vsrealpay; set by Loaddata and recomputed after each grid edit.
    ''' </summary>
    Dim real As Decimal = 0
    ''' <summary>
    ''' True while the combo lists are refilled, so their SelectedIndexChanged handlers skip
    ''' Loaddata until the lists are complete.
    ''' </summary>
    Dim loading As Boolean = True

    ''' <summary>Clears the grids and the totals before a new list of Zs.</summary>
    Private Sub Reset()
        vsrealpay.Rows.Count = 1
        vsticketpay.Rows.Count = 1
        total = 0
        real = 0
        txtTotal.Text = ""
        txtpayed.Text = ""
        txtdifference.Text = ""
    End Sub

    Private Sub frmWalletAll_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub LoadZ()
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        Dim Connection As New MySqlConnection(Connectdata)
        Try
            ' The form is cleared before the list is rebuilt.
            Reset()
            cbZ.Items.Clear()
            cbZ.Items.Add("X")
            ' ReDim Preserve to index 0 drops the previous list, keeping Z aligned with the
            ' freshly cleared cbZ.
            ReDim Preserve Z(0)
            Z(0) = 0
            ' Newest entries come first; cbZ item i (from 1) shows fldz and its date, and Z(i)
            ' holds that same fldz.
            Dim SQL As String = "select fldz, flddatetime from tblz order by flddatetime desc;"
            Connection.Open()
            Dim QueryCmd = New MySqlCommand(SQL, Connection)
            Dim datareader = QueryCmd.ExecuteReader()
            Dim i As New Integer
            i = 1
            While datareader.Read
                cbZ.Items.Add(datareader("fldz") & " => " & Format(datareader("flddatetime"), "dd/MM/yyyy HH:mm:ss"))
                ReDim Preserve Z(i)
                Z(i) = datareader("fldz")
                i = i + 1
            End While
            datareader.Close()
            ' Selecting index 0 raises cbZ_SelectedIndexChanged; Shown keeps loading True here, so
            ' the handler does nothing.
            cbZ.SelectedIndex = 0
        Catch ex As Exception
            RegisterError(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name, True)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
            Connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same steps as LoadZ: reset, placeholder item, then one cbZ item and one Z entry
    ''' per row read.
    ''' </summary>
    Private Sub loadZ1()
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        Dim Connection As New MySqlConnection(Connectdata)
        Try
            Reset()
            cbZ.Items.Clear()
            cbZ.Items.Add("X")
            ReDim Preserve Z(0)
            Z(0) = 0
            Dim SQL As String = "select fldz, flddatetime from tblz and fldz >= " & Z(cbZ.SelectedIndex) & "  order by flddatetime desc;"
            Connection.Open()
            Dim QueryCmd = New MySqlCommand(SQL, Connection)
            Dim datareader = QueryCmd.ExecuteReader()
            Dim i As New Integer
            i = 1
            While datareader.Read
                cbZ.Items.Add(datareader("fldz") & " => " & Format(datareader("flddatetime"), "dd/MM/yyyy HH:mm:ss"))
                ReDim Preserve Z(i)
                Z(i) = datareader("fldz")
                i = i + 1
            End While
            datareader.Close()
            cbZ.SelectedIndex = 0
        Catch ex As Exception
            RegisterError(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name, True)
        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
            Connection.Close()
        End Try
    End Sub

    Private Sub Loadusers()
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        Dim Connection As New MySqlConnection(Connectdata)
        Try
            cbusers.Items.Clear()
            cbusers.Items.Add("allemaal")
            Dim i As New Integer
            ReDim Preserve users(0)
            users(0) = 0
            ' Only undeleted users with at least one tblticket row for the selected fldz are
            ' listed, sorted by name; users(i) pairs with cbusers item i.
            Dim SQL As String = "SELECT flduserid, fldusername from tblusers where flddeleted = 0 and flduserid in (select flduserid from tblticket where fldz = " & Z(cbZ.SelectedIndex) & ") order by fldusername;"
            Connection.Open()
            Dim QueryCmd = New MySqlCommand(SQL, Connection)
            Dim datareader = QueryCmd.ExecuteReader()
            i = 1
            While datareader.Read
                ReDim Preserve users(i)
                users(i) = datareader("flduserid")
                cbusers.Items.Add(datareader("fldusername"))
                i = i + 1
            End While
            datareader.Close()
            ' Setting index 0 raises cbusers_SelectedIndexChanged; both callers set loading first
            ' so Loaddata runs only once, after the lists are ready.
            cbusers.SelectedIndex = 0
        Catch ex As Exception
            RegisterError(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name, True)
        Finally
            Connection.Close()
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub frmWalletAll_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        ' Both loads run with loading True, then data is loaded for Z(0) and users(0), both 0,
        ' which takes the all-users branch of Loaddata.
        loading = True
        LoadZ()
        Loadusers()
        loading = False
        Loaddata(Z(0), users(0))
    End Sub

    Private Sub frmWalletAll_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    ''' <summary>
    ''' Runs its queries on one connection: ticket payments summed per pay method into vsticketpay
    ''' and total, then received amounts per used pay method into vsrealpay and real, then the
    ''' supervisor choices; luserid 0 means all users.
    ''' </summary>
    Private Sub Loaddata(ByVal lz As Long, Optional ByVal luserid As Integer = 0)
        Dim Connection As New MySqlConnection(Connectdata)
        Dim SQL As String
        Try
            vsrealpay.SuspendLayout()
            vsticketpay.SuspendLayout()
            ' Redraw off avoids repainting after each added row; the Finally block turns it back
            ' on even when a query fails.
            vsticketpay.Redraw = False
            vsrealpay.Redraw = False
            ' A count of 1 keeps only the first row, so data rows start at index 1, as the loops
            ' in vsrealpay_AfterEdit and save expect.
            vsrealpay.Rows.Count = 1
            vsticketpay.Rows.Count = 1
            SQL = ""
            Me.total = 0
            Me.real = 0
            ' With luserid 0 every ticket of the entry counts; otherwise only that user's tickets.
            ' Rows are grouped per pay method: cash rows of 10 and 20 plus a card row of 20 give
            ' cash 30, card 20 and total 50.
            If luserid = 0 Then
                SQL = "SELECT 'allemaal' as username, 0 as userid ,SUM(fldamount)AS amount,fldpaymethod FROM tblticketpay WHERE fldticketid IN  (SELECT fldticketid FROM tblticket WHERE fldz = " & lz & " ) GROUP BY fldpaymethod;"
            Else
                SQL = "SELECT " & luserid & " as userid, " & _
                "(select fldusername from tblusers where flduserid = " & luserid & ") as username ," & _
                "SUM(fldamount)AS amount,fldpaymethod, IFNULL((SELECT fldamount FROM tblrealreceipt WHERE flduserid = " & luserid & " AND fldz = " & lz & " AND fldpaymethod = tblticketpay.fldpaymethod),0) AS payed, " & _
                vbTab & "IFNULL((SELECT fldcomments FROM tblrealreceipt WHERE flduserid = " & luserid & " AND fldz = " & lz & " AND fldpaymethod = tblticketpay.fldpaymethod),'') AS info, " & _
                " IFNULL((SELECT fldusername FROM tblusers WHERE flduserid = (SELECT fldsupervisor FROM tblrealreceipt WHERE flduserid = " & luserid & " AND fldz = " & lz & " AND fldpaymethod = tblticketpay.fldpaymethod)),'') AS supervisor " & _
                " FROM tblticketpay WHERE fldticketid IN  (SELECT fldticketid FROM tblticket WHERE fldz = " & lz & " AND flduserid = " & luserid & ") GROUP BY fldpaymethod;"
            End If

            Connection.Open()
            Dim QueryCmd = New MySqlCommand(SQL, Connection)
            Dim datareader = QueryCmd.ExecuteReader()
            Dim row As Integer
            While datareader.Read
                vsticketpay.Rows.Count = vsticketpay.Rows.Count + 1
                row = vsticketpay.Rows.Count - 1
                total = total + datareader("amount")
                vsticketpay.Item(row, "method") = datareader("fldpaymethod")
                vsticketpay.Item(row, "amount") = datareader("amount")
            End While
            datareader.Close()
            ' Total is set before txtpayed below; the difference is computed again after both.
            txtTotal.Text = Format(total, "fixed")
            ' Rows come from tblpaymethods with fldused = 1, so every used method appears even
            ' without a receipt, its amount then 0 through IFNULL.
            If luserid = 0 Then
                SQL = "SELECT fldpaymethod, '-' as username, " & _
                            " 0 as userid, " & _
                            " IFNULL((SELECT sum(fldamount) FROM tblrealreceipt WHERE " & _
                            " fldz = " & lz & " AND fldpaymethod = tblpaymethods.fldpaymethod),0) AS fldamount, " & _
                            " '-' AS fldcomments, " & _
                            " '-' as supervisor " & _
                            " FROM tblpaymethods WHERE fldused = 1;"
                ' In all-users mode amounts are sums over users and userid is 0, so these columns
                ' are locked and save skips the rows.
                vsrealpay.Cols("amount").AllowEditing = False
                vsrealpay.Cols("info").AllowEditing = False
                vsrealpay.Cols("supervisor").AllowEditing = False
            Else
                SQL = "SELECT fldpaymethod, " & _
                            "(select fldusername from tblusers where flduserid = " & luserid & ") as username, " & luserid & " as userid, " & _
                            " IFNULL((SELECT fldamount FROM tblrealreceipt WHERE flduserid = " & luserid & " AND fldz = " & lz & " AND fldpaymethod = tblpaymethods.fldpaymethod),0) AS fldamount, " & _
                            " IFNULL((SELECT fldcomments FROM tblrealreceipt WHERE flduserid = " & luserid & " " & _
                            " AND fldz = " & lz & " AND fldpaymethod = tblpaymethods.fldpaymethod),'') AS fldcomments, " & _
                            " IFNULL((SELECT fldusername FROM tblusers WHERE flduserid = (SELECT fldsupervisor FROM tblrealreceipt WHERE flduserid = " & luserid & " AND fldz = " & lz & " AND fldpaymethod = tblpaymethods.fldpaymethod)),'') AS supervisor " & _
                            " FROM tblpaymethods WHERE fldused = 1;"
                vsrealpay.Cols("amount").AllowEditing = True
                vsrealpay.Cols("info").AllowEditing = True
                vsrealpay.Cols("supervisor").AllowEditing = True
            End If
            ' The first reader is closed before the command is reused, since a MySQL connection
            ' allows only one open reader at a time.
            QueryCmd.CommandText = SQL
            datareader = QueryCmd.ExecuteReader()
            While datareader.Read
                vsrealpay.Rows.Count = vsrealpay.Rows.Count + 1
                Me.real = Me.real + datareader("fldamount")
                Dim row1 As Integer
                row1 = vsrealpay.Rows.Count - 1
                vsrealpay.Item(row1, "method") = datareader("fldpaymethod")
                vsrealpay.Item(row1, "amount") = datareader("fldamount")
                vsrealpay.Item(row1, "info") = datareader("fldcomments")
                vsrealpay.Item(row1, "supervisor") = datareader("supervisor")
                vsrealpay.Item(row1, "userid") = datareader("userid")
            End While
            datareader.Close()
            txtpayed.Text = Format(Me.real, "fixed")
            ' Called directly because assigning text equal to the current text raises no
            ' TextChanged, while total may still have changed.
            txtpayed_TextChanged(txtpayed, EventArgs.Empty)
            QueryCmd.CommandText = "select fldusername from tblusers where fldfinancial = 1 and flddeleted = 0;"
            datareader = QueryCmd.ExecuteReader()
            ' The list is rebuilt as a pipe-separated string of undeleted users with fldfinancial
            ' = 1; names A and B give "|A|B".
            vsrealpay.Cols("supervisor").ComboList = ""
            While datareader.Read
                vsrealpay.Cols("supervisor").ComboList = vsrealpay.Cols("supervisor").ComboList + "|" & datareader("fldusername")
            End While
            datareader.Close()
        Catch ex As Exception
            RegisterError(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name, True)
        Finally
            ' Opening may have failed, so the connection is closed only when it is still open.
            If Connection.State <> ConnectionState.Closed Then
                Connection.Close()
            End If
            vsticketpay.Redraw = True
            vsrealpay.Redraw = True
            vsrealpay.ResumeLayout()
            vsticketpay.ResumeLayout()
        End Try
    End Sub


    ''' <summary>
    ''' The form closes after a successful save; a failed save keeps it open.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        If save() Then Me.Close()
    End Sub

    ''' <summary>
    ''' Recomputes real from every data row's amount cell, skipping blank or non-numeric cells: 40,
    ''' empty and 12.50 give 52.50. Setting txtpayed then refreshes the difference through its
    ''' TextChanged handler; total stays as Loaddata set it.
    ''' </summary>
    Private Sub vsrealpay_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles vsrealpay.AfterEdit
        real = 0
        For i As Integer = 1 To vsrealpay.Rows.Count - 1
            If IsNumeric(vsrealpay(i, "amount")) Then
                real = real + vsrealpay(i, "amount")
            End If
        Next
        txtpayed.Text = Format(real, "fixed")
    End Sub

    ''' <summary>
    ''' Builds one command holding an insert-or-update statement for each row with a numeric amount
    ''' and a nonzero userid, then runs it all in one ExecuteNonQuery. Returns False only when that
    ''' execution fails, and True when no row qualified.
    ''' </summary>
    Private Function save() As Boolean
        Dim SQL As String = ""
        Dim lamount As Decimal
        Dim params As New List(Of MySqlParameter)
        For i As Integer = 1 To vsrealpay.Rows.Count - 1
            ' Rows loaded in all-users mode carry userid 0 and are therefore never written.
            If IsNumeric(vsrealpay(i, "amount")) And vsrealpay(i, "userid") <> 0 Then
                lamount = vsrealpay(i, "amount")
                ' Parameter names carry the row index so each statement has its own: row 3 uses
                ' @method3, @info3 and @supervisor3. Str writes a period as decimal separator and
                ' a leading space for non-negative numbers, which Trim removes, so 12.5 becomes
                ' "12.5".
                SQL = SQL + "INSERT INTO tblrealreceipt " & _
                           "(fldz,fldpaymethod,fldamount,fldcomments,flduserid,fldsupervisor) " & _
                            " VALUES " & _
                            " (" & Z(cbZ.SelectedIndex) & ",@method" & i & "," & _
                            Trim(Str(lamount)) & ",@info" & i & "," & vsrealpay(i, "userid") & ",ifnull((SELECT flduserid FROM tblusers where fldusername = @supervisor" & i & " AND flddeleted = 0),0)) " & _
                             " ON DUPLICATE KEY UPDATE fldamount=VALUES(fldamount),fldcomments=VALUES(fldcomments),flduserid=VALUES(flduserid),fldsupervisor=VALUES(fldsupervisor);"
                ' Concatenating with "" turns an empty cell (Nothing) into an empty string before
                ' it becomes a parameter value.
                params.Add(New MySqlParameter("@method" & i, "" & vsrealpay(i, "method")))
                params.Add(New MySqlParameter("@info" & i, "" & vsrealpay(i, "info")))
                ' The supervisor name is matched against undeleted users inside the statement;
                ' when none matches, 0 is stored.
                params.Add(New MySqlParameter("@supervisor" & i, "" & vsrealpay(i, "supervisor")))
            End If
        Next
        ' When no row qualified, no connection is opened and save still returns True.
        If SQL.Length > 0 Then
            Dim Connection As New MySqlConnection(Connectdata)
            Try
                Connection.Open()
                Dim QueryCmd = New MySqlCommand(SQL, Connection)
                QueryCmd.CommandText = SQL
                QueryCmd.Parameters.AddRange(params.ToArray())
                QueryCmd.ExecuteNonQuery()
            Catch ex As Exception
                RegisterError(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name, True)
                Return False
            Finally
                Connection.Close()
            End Try
        End If
        Return True
    End Function

    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        ' The result is ignored, so the form stays open either way; failures are reported through
        ' RegisterError inside save.
        save()
    End Sub

    Private Sub cbZ_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbZ.SelectedIndexChanged
        If Not loading Then
            ' loading stays True while users are reloaded, so resetting cbusers to index 0
            ' triggers no Loaddata of its own; data then loads once for the new fldz and users(0).
            loading = True
            Loadusers()
            loading = False
            Loaddata(Z(cbZ.SelectedIndex), users(cbusers.SelectedIndex))
        End If
    End Sub

    Private Sub cbusers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbusers.SelectedIndexChanged
        ' Skipped while lists are rebuilt; otherwise reloads both grids for the current entry and
        ' user.
        If Not loading Then
            Loaddata(Z(cbZ.SelectedIndex), users(cbusers.SelectedIndex))
        End If
    End Sub

    Private Sub txtpayed_TextChanged(sender As Object, e As EventArgs) Handles txtpayed.TextChanged
        ' Shows real minus total: total 100.00 and real 95.00 give -5.00, so a shortfall appears
        ' negative.
        txtdifference.Text = Format((Me.total - Me.real) * -1, "fixed")
    End Sub
End Class
