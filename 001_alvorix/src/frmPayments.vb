' Builds a grid of payment totals per user and per payment method for an inclusive range of fldz
' values read from MySQL, and can print it or save it to Excel. On load, both range combo boxes
' are filled by GetZ. A Run click calls getPayments. It first reads the payment methods used in
' the range, then the users who have tickets in it, and then runs one sum query per method and
' user. It ends by adding a total row. Print and Excel both take their title from GetTitle, which
' reads the same two selections.
Imports C1.Win.C1FlexGrid
Imports MySql.Data.MySqlClient
Public Class frmPayments

    Private Sub frmPayments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetZ(cbfromz)
        GetZ(cbtoz)
    End Sub

    Private Sub btExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExit.Click
        Me.Close()
    End Sub

    Private Sub btPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPrint.Click
        PrintFlex(vsPayments, Me, PrintGridFlags.None, True, CStr(GetTitle("Betalingen")), False)

    End Sub
    ''' <summary>
    ''' Expects both combo boxes to hold a selected lstItem. The "to" description is appended only
    ''' when the two IDs differ, so choosing 5 to 5 gives "Betalingen ==&gt; " plus the description
    ''' of 5 alone.
    ''' </summary>
    Private Function GetTitle(ByVal Description As String)

        Dim lstVan As backofficelibrary.lstItem = CType(cbfromz.SelectedItem, backofficelibrary.lstItem)
        Dim lsTot As backofficelibrary.lstItem = CType(cbtoz.SelectedItem, backofficelibrary.lstItem)
        Dim title As String = Description & " ==> " & lstVan.GetDescription
        If lstVan.GetID <> lsTot.GetID Then
            title = title & " <-> " & lsTot.GetDescription
        End If
        Return title
    End Function

    Private Sub btExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcel.Click
        SaveExcel(vsPayments, CStr(GetTitle("Betalingen")), "book1")
    End Sub
    Private Sub getPayments()

        ' With an empty connection string nothing happens and the grid keeps its previous
        ' contents.
        If connectdata.Length > 0 Then
            Dim connection As New MySqlConnection(connectdata)
            Try
                vsPayments.SuspendLayout()
                ' Shrinking to one header row and two columns clears the previous run, so the
                ' column addressed as "flduser" must be one of these two.
                vsPayments.Rows.Count = 1
                vsPayments.Cols.Count = 2
                Dim pm As New List(Of String)
                connection.Open()
                Dim cmd As MySqlCommand
                Dim lstVan As backofficelibrary.lstItem = CType(cbfromz.SelectedItem, backofficelibrary.lstItem)
                Dim lsTot As backofficelibrary.lstItem = CType(cbtoz.SelectedItem, backofficelibrary.lstItem)
                ' Both bounds are inclusive, and the IDs are passed as strings. Grouping gives
                ' each payment method once, and each one later becomes a column.
                Dim sql As String = "select fldpaymethod from tblticketpay where fldticketid in (select fldticketid from tblticket where fldz >= @van and fldz <= @tot)group by fldpaymethod;"
                cmd = New MySqlCommand(sql, connection)
                cmd.Parameters.AddWithValue("@van", CStr(lstVan.GetID))
                cmd.Parameters.AddWithValue("@tot", CStr(lsTot.GetID))
                Dim reader As MySqlDataReader = cmd.ExecuteReader
                While reader.Read
                    pm.Add(CType(reader("fldpaymethod"), String))
                End While
                reader.Close()
                Dim users As New List(Of backofficelibrary.lstItem)
                ' The command is reused with the @van and @tot parameters still attached. Users
                ' come back sorted by username, and each one is added as a new grid row in the
                ' same order as the users list.
                cmd.CommandText = "select flduserid,(select fldusername from tblusers where tblusers.flduserid = tblticket.flduserid) as username from tblticket where fldz >= @van and fldz <= @tot group by flduserid order by username;"
                reader = cmd.ExecuteReader
                Dim row, col As Integer
                Dim lsUser As backofficelibrary.lstItem
                While reader.Read
                    lsUser = New backofficelibrary.lstItem(CType(reader("flduserid"), String), CType(reader("username"), String), "")
                    users.Add(lsUser)
                    vsPayments.Rows.Count += 1
                    row = vsPayments.Rows.Count - 1
                    vsPayments(row, "flduser") = lsUser
                End While
                reader.Close()

                ' Each payment method adds a currency-formatted column with its name in header row
                ' 0. User cells are filled by walking the users list, which matches the row order.
                For Each key As String In pm
                    vsPayments.Cols.Count += 1
                    col = vsPayments.Cols.Count - 1
                    vsPayments.Cols(col).Format = "C2"
                    row = 0
                    vsPayments(row, col) = key
                    For Each user As backofficelibrary.lstItem In users
                        row += 1
                        cmd.CommandText = "select sum(fldamount) as total from tblticketpay where fldpaymethod = @paymethod and fldticketid in (select fldticketid from tblticket where fldz >= @van and fldz <= @tot and flduserid = @userid);"
                        ' The parameters are rebuilt for every cell query. A NULL sum, meaning
                        ' that user has no payments of this method, is written as "0".
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@paymethod", key)
                        cmd.Parameters.AddWithValue("@van", CStr(lstVan.GetID))
                        cmd.Parameters.AddWithValue("@tot", CStr(lsTot.GetID))
                        cmd.Parameters.AddWithValue("@userid", CStr(user.GetID))
                        reader = cmd.ExecuteReader
                        If reader.Read Then
                            If Not IsDBNull(reader("total")) Then
                                vsPayments(row, col) = reader("total")
                            Else
                                vsPayments(row, col) = "0"
                            End If
                        End If
                        reader.Close()
                    Next
                Next
                ' Adds a total row that sums every payment-method column, starting at column 2.
                For i As Integer = 2 To vsPayments.Cols.Count - 1
                    vsPayments.Subtotal(AggregateEnum.Sum, 0, -1, i)
                Next
            Catch exp As Exception
                MsgBox(exp.Message)
            Finally
                ' Runs even after an error, so the grid layout is resumed and an open connection
                ' is closed.
                vsPayments.ResumeLayout()
                If connection.State <> ConnectionState.Closed Then
                    connection.Close()
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each click rebuilds the whole grid from the current range selection.
    ''' </summary>
    Private Sub btRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRun.Click
        getPayments()
    End Sub
End Class
