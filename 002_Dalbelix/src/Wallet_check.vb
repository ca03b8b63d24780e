' Compares what the current user's open tickets (fldz = 0) say was taken, per payment method, with
' the amounts the user actually counted, and stores the count. When the form is shown it fills
' vsticketpay with ticket sums and the total field, and fills vsrealpay with each used payment
' method plus any count saved earlier. Editing vsrealpay recomputes the counted total, and writing
' it into txtpayed refreshes the difference. Button1 writes the counted rows to tblrealreceipt and
' closes the form only if that succeeds.
Imports MySql.Data.MySqlClient

Public Class Wallet_check

    ''' <summary>
    ''' Sum of ticket amounts. It is only ever added to, so it depends on Shown running once per
    ''' form instance.
    ''' </summary>
    Dim total As Decimal = 0
    ''' <summary>
    ''' Counted total. Shown seeds it from saved counts, and AfterEdit rebuilds it from the grid.
    ''' </summary>
    Dim real As Decimal = 0

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The form has no control box. This button saves and then closes it; a failed save keeps
        ' it open.
        If save() Then Me.Close()
    End Sub

    ''' <summary>
    ''' Builds one batch with one upsert per row whose amount is numeric. Blank or text amounts are
    ''' skipped. Returns False only when running the batch throws, after logging the error.
    ''' </summary>
    Private Function save() As Boolean
        Dim query As String = ""
        Dim parameters As New List(Of MySqlParameter)
        ' Row 0 is the header row, so data rows start at 1.
        For i = 1 To vsrealpay.Rows.Count - 1
            If IsNumeric(vsrealpay(i, "amount")) Then
                Dim amount As Decimal
                amount = vsrealpay(i, "amount")
                ' Str always writes a period as the decimal point, and Trim drops the leading
                ' space it adds to positive numbers. A supervisor name that is unknown or deleted
                ' resolves to 0. On a duplicate key the stored amount, comment, user and
                ' supervisor are overwritten rather than a second row being added.
                query += "INSERT INTO tblrealreceipt (fldz,fldpaymethod,fldamount,fldcomments,flduserid,fldsupervisor)  " & _
                         "VALUES  (0,@method" & i & "," & Trim(Str(amount)) & ",@info" & i & "," & Main.currentuserid & _
                         ",ifnull((SELECT flduserid FROM tblusers where fldusername = @supervisor" & i & " AND flddeleted = 0),0)) " & _
                         " ON DUPLICATE KEY UPDATE fldamount=VALUES(fldamount),fldcomments=VALUES(fldcomments),flduserid=VALUES(flduserid),fldsupervisor=VALUES(fldsupervisor);"
                ' The row index suffix keeps names apart within the shared command; for example,
                ' row 3 uses @method3, @info3 and @supervisor3.
                parameters.Add(New MySqlParameter("@method" & i, Convert.ToString(vsrealpay(i, "method"))))
                parameters.Add(New MySqlParameter("@info" & i, Convert.ToString(vsrealpay(i, "info"))))
                parameters.Add(New MySqlParameter("@supervisor" & i, Convert.ToString(vsrealpay(i, "supervisor"))))

            End If
        Next
        ' With no counted rows there is nothing to write.
        If query.Length = 0 Then Return True

        Dim connection As New MySqlConnection(Connectdata)
        Dim command As MySqlCommand
        Dim ex As Exception
        Try
            connection.Open()
            command = New MySqlCommand(query, connection)
            For Each parameter As MySqlParameter In parameters
                command.Parameters.Add(parameter)
            Next
            ' All statements run in a single call over one connection.
            command.ExecuteNonQuery()
        Catch ex
            RegisterError(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name, True)
            Return False
        Finally
            connection.Close()
        End Try
        Return True
    End Function


    Private Sub Wallet_check_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim connection As New MySqlConnection(Connectdata)
        Dim command As MySqlCommand
        Dim datareader As MySqlDataReader
        Dim sql As String
        Dim i As Integer
        Dim ex As Exception

        Try
            ' Drawing is suspended and both grids are cut back to the header row before refilling.
            vsticketpay.Redraw = False
            vsrealpay.Redraw = False
            vsrealpay.Rows.Count = 1
            vsticketpay.Rows.Count = 1
            vsrealpay.SuspendLayout()
            vsticketpay.SuspendLayout()

            ' Ticket payments are summed per method. Only amount and fldpaymethod are read below,
            ' although the query also returns saved values.
            sql = "SELECT SUM(fldamount)AS amount,fldpaymethod, IFNULL((SELECT fldamount FROM tblrealreceipt WHERE flduserid = " & Main.currentuserid & _
            " AND fldz = 0 AND fldpaymethod = tblticketpay.fldpaymethod),0) AS payed, " & vbTab & _
            "IFNULL((SELECT fldcomments FROM tblrealreceipt WHERE flduserid = " & Main.currentuserid & _
            " AND fldz = 0 AND fldpaymethod = tblticketpay.fldpaymethod),'') AS info, " & _
             " IFNULL((SELECT fldusername FROM tblusers WHERE flduserid = (SELECT fldsupervisor FROM tblrealreceipt WHERE flduserid = " & Main.currentuserid & _
              " AND fldz = 0 AND fldpaymethod = tblticketpay.fldpaymethod)),'') AS supervisor " & _
             " FROM tblticketpay WHERE fldticketid IN " & _
             " (SELECT fldticketid FROM tblticket WHERE fldz = 0 AND flduserid = " & Main.currentuserid & ") GROUP BY fldpaymethod;"
            

            connection.Open()
            command = New MySqlCommand(sql, connection)


            datareader = command.ExecuteReader()
           
            While datareader.Read()
                vsticketpay.Rows.Count += 1
                i = vsticketpay.Rows.Count - 1
                ' With rows of 100.00 and 50.50, total becomes 150.50. The "fixed" format always
                ' shows two decimals.
                total += datareader("amount")
                vsticketpay(i, "method") = datareader("fldpaymethod")
                vsticketpay(i, "amount") = datareader("amount")
            End While
            datareader.Close()
            txtTotal.Text = Format(total, "fixed")

            ' Lists every method with fldused = 1, including methods with no tickets. Each is
            ' prefilled with the saved count, or 0 and empty text when nothing has been saved.
            sql = "SELECT fldpaymethod,  IFNULL((SELECT fldamount FROM tblrealreceipt WHERE flduserid = " & Main.currentuserid & _
              " AND fldz = 0 AND fldpaymethod = tblpaymethods.fldpaymethod),0) AS fldamount, " & _
             " IFNULL((SELECT fldcomments FROM tblrealreceipt WHERE flduserid = " & Main.currentuserid & _
             "  AND fldz = 0 AND fldpaymethod = tblpaymethods.fldpaymethod),'') AS fldcomments, " & _
             " IFNULL((SELECT fldusername FROM tblusers WHERE flduserid = (SELECT fldsupervisor FROM tblrealreceipt WHERE flduserid = " & Main.currentuserid & _
              " AND fldz = 0 AND fldpaymethod = tblpaymethods.fldpaymethod)),'') AS supervisor " & _
             " FROM tblpaymethods WHERE fldused = 1;"
            ' The command is reused on the same connection, which only works because the previous
            ' reader was closed first.
            command.CommandText = sql
            datareader = command.ExecuteReader()
            While datareader.Read()
                vsrealpay.Rows.Count += 1
                real += datareader("fldamount")
                i = vsrealpay.Rows.Count - 1
                vsrealpay(i, "method") = datareader("fldpaymethod")
                vsrealpay(i, "amount") = datareader("fldamount")
                vsrealpay(i, "info") = datareader("fldcomments")
                vsrealpay(i, "supervisor") = datareader("supervisor")
            End While
            datareader.Close()
            ' Setting txtpayed fires TextChanged, which shows the difference. This relies on total
            ' having been set above.
            txtpayed.Text = Format(real, "fixed")


            command.CommandText = "select fldusername from tblusers where fldfinancial = 1 and flddeleted = 0;"
            datareader = command.ExecuteReader()
            While datareader.Read()
                ' Names are appended to whatever list the column already has, separated by "|".
                vsrealpay.Cols("supervisor").ComboList += "|" & datareader("fldusername")
            End While
            datareader.Close()

        Catch ex
            RegisterError(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name, True)
        Finally
            ' Drawing and layout are restored even when loading fails.
            If connection.State Then connection.Close()
            vsticketpay.Redraw = True
            vsrealpay.Redraw = True

            vsrealpay.ResumeLayout()
            vsticketpay.ResumeLayout()

        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the counted total from scratch over every data row. Non-numeric cells add
    ''' nothing.
    ''' </summary>
    Private Sub vsrealpay_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles vsrealpay.AfterEdit
        real = 0
        For i = 1 To vsrealpay.Rows.Count - 1
            If IsNumeric(vsrealpay(i, "amount")) Then
                real += vsrealpay(i, "amount")
            End If
        Next
        txtpayed.Text = Format(real, "fixed")
    End Sub

    Private Sub vsrealpay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsrealpay.Click

    End Sub

    Private Sub txtpayed_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpayed.TextChanged
        ' Shows counted minus ticket total: a total of 150.50 and a count of 140.00 show -10.50,
        ' so a shortfall is negative.
        txtdifference.Text = Format((total - real) * -1, "fixed")

    End Sub
End Class
