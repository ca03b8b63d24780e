' Handles per-line actions on the sales grid: repricing a line, changing its options, parking or
' restoring a user's unfinished sale, toggling a staff total, and reloading a past ticket. The
' grid vsSales shows the current lines, while lstsales records each change as Ticketline entries.
' A change is recorded as a copy of the old line with negated quantity, followed by the new line,
' and btAccept shows how many entries are recorded. Several dialogs can return Abort, which routes
' to AbortSales so the sale is parked under the current user id for RecoverSales to restore later.
Imports MySql.Data.MySqlClient

Partial Public Class frmsales
    Inherits System.Windows.Forms.Form

    Private Sub btMessage_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btMessage.MouseClick
        Try
            ' The message dialog receives the table name text, and an Abort result parks the sale
            ' the same way as the other dialogs do.
            frmMessages.registration = btOverviewTableName.Text
            frmMessages.ShowDialog()
            If frmMessages.DialogResult = Windows.Forms.DialogResult.Abort Then
                AbortSales()
            End If
        Catch ex As Exception
            RegisterError(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod.Name, True)
        End Try
    End Sub

    Private Sub btspare1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Acts only while price changing is enabled, on a data row (row 0 is the header) and in column
    ''' 3, whose value is read as the line's unit price.
    ''' </summary>
    Private Sub vsSales_AfterRowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles vsSales.AfterRowColChange
        Try
            If blnChangePrice Then
                If vsSales.Row > 0 Then
                    If vsSales.Col = 3 Then
                        ' No is the default button, so an accidental Enter leaves the price
                        ' unchanged.
                        If MessageBox.Show(GetLG(172, True), GetLG(3, True), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                            Dim oldprice As Decimal
                            Dim newprice As Decimal
                            Dim subtotal As Decimal
                            Dim amount As Decimal
                            oldprice = vsSales.Item(vsSales.Row, vsSales.Col)
                            frmNewPrice.lbloldprice.Text = "€ " & oldprice
                            frmNewPrice.ShowDialog()
                            If frmNewPrice.DialogResult = Windows.Forms.DialogResult.OK Then
                                newprice = frmNewPrice.result
                                ' An unchanged price records nothing and leaves the total as it
                                ' was.
                                If newprice <> oldprice Then
                                    vsSales.Item(vsSales.Row, vsSales.Col) = newprice
                                    amount = vsSales.Item(vsSales.Row, "fldqty")
                                    ' Example: qty 3 repriced to 2.50 gives a subtotal of 7.50.
                                    subtotal = amount * newprice
                                    vsSales.Item(vsSales.Row, "subtotal") = subtotal
                                    SetTotal()

                                    ' The reprice is logged as a pair. For qty 3 going from 2.00
                                    ' to 2.50, the entries are -3 at 2.00 and 3 at 2.50, so their
                                    ' net equals the new line. Both entries use sort 0.
                                    lstsales.Add(New Library.Ticketline(vsSales.Item(vsSales.Row, "fldproductid"), amount * -1, oldprice, vsSales.Item(vsSales.Row, "flddescription"), vsSales.Item(vsSales.Row, "fldcomments"), vsSales.Item(vsSales.Row, "fldtva"), vsSales.Item(vsSales.Row, "fldtypeproduct"), 0))
                                    lstsales.Add(New Library.Ticketline(vsSales.Item(vsSales.Row, "fldproductid"), amount, newprice, vsSales.Item(vsSales.Row, "flddescription"), vsSales.Item(vsSales.Row, "fldcomments"), vsSales.Item(vsSales.Row, "fldtva"), vsSales.Item(vsSales.Row, "fldtypeproduct"), 0))
                                    ' The button shows the number of recorded entries, not the
                                    ' number of grid rows, so one reprice adds 2.
                                    btAccept.Text = lstsales.Count

                                End If
                            ElseIf frmNewPrice.DialogResult = Windows.Forms.DialogResult.Cancel Then
                            ElseIf frmNewPrice.DialogResult = Windows.Forms.DialogResult.Abort Then
                                AbortSales()
                            End If
                        End If
                        ' Moving the cursor off column 3 means the next click on a price cell
                        ' raises the event again. The move itself raises the event with column 0,
                        ' which fails the column test and does not recurse. It runs whether the
                        ' user answered Yes or No.
                        vsSales.Col = 0
                    End If
                End If
            End If
        Catch ex As Exception
            RegisterError(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod.Name, True)
        End Try
    End Sub

    ''' <summary>
    ''' Restores only the current user's parked sale. The raw entries go back into lstsales, and the
    ''' visible lines are appended as new grid rows. Both parking lists are then purged for this
    ''' user and the DoRecoverSales flag is cleared. Other users' parked sales stay untouched.
    ''' </summary>
    Private Sub RecoverSales()
        For Each item In lstRecoverSales
            If item.getUserID = Main.currentuserid Then
                lstsales.Add(item.GetSalesline)
            End If
        Next
        For Each vsitem In vsRecoverSales
            If vsitem.getUserID = Main.currentuserid Then
                ' The grid grows by one row for each restored line, and that new last row is
                ' filled by column name.
                vsSales.Rows.Count = vsSales.Rows.Count + 1
                Dim row As Integer = vsSales.Rows.Count - 1
                vsSales.Item(row, "fldproductid") = vsitem.GetSalesline.GetProductID
                vsSales.Item(row, "fldqty") = vsitem.GetSalesline.GetQTY
                vsSales.Item(row, "flddescription") = vsitem.GetSalesline.GetDescription
                vsSales.Item(row, "fldprice") = vsitem.GetSalesline.GetPrice
                vsSales.Item(row, "subtotal") = vsitem.GetSalesline.GetSubTotal
                vsSales.Item(row, "fldcomments") = vsitem.GetSalesline.GetComments
                vsSales.Item(row, "fldtva") = vsitem.GetSalesline.GetTVA
                vsSales.Item(row, "fldtypeproduct") = vsitem.GetSalesline.getTypeProduct
                vsSales.Item(row, "sort") = vsitem.GetSalesline.getSort
            End If
        Next

        ' Removal runs backwards so that RemoveAt does not shift entries that have not been
        ' checked yet. The same applies to the loop below.
        For r As Integer = lstRecoverSales.Count - 1 To 0 Step -1
            Dim item As Library.RecoverSales = lstRecoverSales.Item(r)
            If item.getUserID = Main.currentuserid Then
                lstRecoverSales.RemoveAt(r)
            End If
        Next
        For r As Integer = vsRecoverSales.Count - 1 To 0 Step -1
            Dim item As Library.RecoverSales = vsRecoverSales.Item(r)
            If item.getUserID = Main.currentuserid Then
                vsRecoverSales.RemoveAt(r)
            End If
        Next
        DoRecoverSales = False
    End Sub

    ''' <summary>
    ''' With Recover, both views of the sale are parked under the current user id. lstRecoverSales
    ''' keeps the full entry history, including reversal pairs, while vsRecoverSales keeps only the
    ''' net grid lines. Without Recover, ResetSales does the clearing instead. Either way the form's
    ''' DialogResult becomes Abort, which closes it when it was shown modally.
    ''' </summary>
    Private Sub AbortSales(Optional ByVal Recover As Boolean = True)
        Try
            If Recover Then
                For Each item In lstsales
                    lstRecoverSales.Add(New Library.RecoverSales(Main.currentuserid, item))
                Next
                ' Starts at row 1 to skip the header row.
                For r As Integer = 1 To vsSales.Rows.Count - 1
                    vsRecoverSales.Add(New Library.RecoverSales(Main.currentuserid, New Library.Ticketline(vsSales.Item(r, "fldproductid"), vsSales.Item(r, "fldqty"), vsSales.Item(r, "fldprice"), vsSales.Item(r, "flddescription"), vsSales.Item(r, "fldcomments"), vsSales.Item(r, "fldtva"), vsSales.Item(r, "fldtypeproduct"), vsSales.Item(r, "sort"))))
                Next
                ' Setting the count to 1 leaves only the header row.
                vsSales.Rows.Count = 1
                lstsales.Clear()
                btAccept.Text = ""
                btMenuprice.Text = ""
                btMenuprice.Enabled = False
                MenuCount = 0
                chkForceMenuPrice.Checked = False
                ' Aborting also leaves external sales mode, restoring its button image and showing
                ' the table name buttons again.
                If externalsales Then
                    externalsales = False
                    btExternalSales.Image = My.Resources.externalsales
                    btTableName.Visible = True
                    btOverviewTableName.Visible = True
                End If
            Else
                Call ResetSales()
            End If
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        Catch ex As Exception
            RegisterError(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod.Name, True)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a data row opens option selection for that product. On OK, the line is
    ''' logged as a reversal of its current values, repriced and redescribed, then logged again with
    ''' the new values.
    ''' </summary>
    Private Sub vsSales_DoubleClick(sender As Object, e As EventArgs) Handles vsSales.DoubleClick
        Try
            If vsSales.Row > 0 Then
                frmSelectOptions.OptionType = frmSelectOptions.SelectOption.sales
                frmSelectOptions.Currentproductid = vsSales.Item(vsSales.Row, "fldproductid")
                frmSelectOptions.ShowDialog()
                If frmSelectOptions.DialogResult = Windows.Forms.DialogResult.OK Then
                    ' Drawing is suspended during the several cell writes and resumed after
                    ' sorting and resizing.
                    vsSales.Redraw = False
                    lstsales.Add(New Library.Ticketline(vsSales.Item(vsSales.Row, "fldproductid"), vsSales.Item(vsSales.Row, "fldqty") * -1, vsSales.Item(vsSales.Row, "fldprice"), vsSales.Item(vsSales.Row, "flddescription"), vsSales.Item(vsSales.Row, "fldcomments"), vsSales.Item(vsSales.Row, "fldtva"), vsSales.Item(vsSales.Row, "fldtypeproduct"), 0))
                    ' The option price is added on top of the line's price without the options it
                    ' had. Example: 4.00 plus 0.50 for options is 4.50, and with qty 2 the subtotal
                    ' is 9.00.
                    Dim newprice As Decimal = CDec(vsSales.Item(vsSales.Row, "fldprice")) - frmSelectOptions.OptionPrice(vsSales.Item(vsSales.Row, "fldcomments"))
                    Dim description As String = frmSelectOptions.OptionDescription
                    newprice += frmSelectOptions.AddOptionPrice
                    vsSales.Item(vsSales.Row, "fldprice") = newprice
                    vsSales.Item(vsSales.Row, "fldcomments") = description
                    ' The product name is looked up fresh, so the new option text replaces the old
                    ' option text instead of being stacked under it.
                    Dim Connect As New MySqlConnection(Connectdata)
                    ' A failed description lookup is logged and keeps the line's product name.
                    Dim productdescription As String = Split(vsSales.Item(vsSales.Row, "flddescription"), vbCrLf)(0)
                    Try
                        Connect.Open()
                        productdescription = GetProductDescription(Connect, vsSales.Item(vsSales.Row, "fldproductid"))
                    Catch ex As Exception
                        RegisterError(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod.Name, False)
                    Finally
                        If Not Connect.State = ConnectionState.Closed Then
                            Connect.Close()
                        End If
                    End Try
                    ' Options appear on a second, indented line under the product name. An empty
                    ' selection leaves just the name.
                    If description.Length > 0 Then
                        productdescription = productdescription & vbCrLf & "    " & description
                    End If
                    vsSales.Item(vsSales.Row, "flddescription") = productdescription
                    ' Column 0 gets a marker derived from the product type.
                    vsSales.Item(vsSales.Row, 0) = GetTypeSign(vsSales.Item(vsSales.Row, "fldtypeproduct"))

                    ' Logged after the price, comments and description are updated, so this entry
                    ' carries the changed values.
                    lstsales.Add(New Library.Ticketline(vsSales.Item(vsSales.Row, "fldproductid"), vsSales.Item(vsSales.Row, "fldqty"), vsSales.Item(vsSales.Row, "fldprice"), vsSales.Item(vsSales.Row, "flddescription"), vsSales.Item(vsSales.Row, "fldcomments"), vsSales.Item(vsSales.Row, "fldtva"), vsSales.Item(vsSales.Row, "fldtypeproduct"), 0))
                    btAccept.Text = lstsales.Count

                    Dim qty As Decimal = CDec(vsSales.Item(vsSales.Row, "fldqty"))
                    ' Example: qty 2 at a new price of 4.50 gives a subtotal of 9.00.
                    Dim subtotal As Decimal = qty * newprice
                    vsSales.Item(vsSales.Row, "subtotal") = subtotal
                    ' Unless setting 152 is "1", the rows are sorted ascending on column 9.
                    If Not Settings(152) = "1" Then
                        vsSales.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 9)
                    End If
                    ' Row heights are recomputed because the description may now span two lines.
                    vsSales.AutoSizeRows()
                    vsSales.Redraw = True
                    SetTotal()
                ElseIf frmSelectOptions.DialogResult = Windows.Forms.DialogResult.Abort Then
                    AbortSales()
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            RegisterError(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod.Name, True)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles staff mode. Turning it on colours the button red and loads the current user's open
    ''' staff total, summed as qty times price over rows with fldz = 0. Example: rows 2 x 1.50 and 1
    ''' x 3.00 give 6.00. Turning it off is left to ResetStaff.
    ''' </summary>
    Private Sub HandleStaff()
        If Not blnStaffEnabled Then
            stafftotal = 0
            btStaff.BackColor = Color.Red
            blnStaffEnabled = True

            Dim Connect As New MySqlConnection(Connectdata)
            Try
                Connect.Open()
                Dim Query = "select sum(fldqty*fldprice)as total from tblstaff where fldz = 0 and flduserid = @userid;"
                Dim Command As New MySqlCommand(Query, Connect)
                Command.Parameters.AddWithValue("@userid", Main.currentuserid)
                Dim reader As MySqlDataReader
                reader = Command.ExecuteReader
                If reader.Read Then
                    ' SUM returns NULL when no rows match, so the total stays 0.
                    If Not IsDBNull(reader.Item("total")) Then
                        stafftotal = reader.Item("total")
                    End If
                End If
                reader.Close()
            Catch ex As Exception
                RegisterError(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod.Name, False)
            Finally
                Connect.Close()
                ' Set in Finally, so the label is updated even when the query fails; in that case
                ' it shows 0.
                btStaff.Text = vbCrLf & "€ " & Format(stafftotal, "fixed")
            End Try
        Else
            ResetStaff()
        End If
    End Sub

    Private Sub btStaff_Click(sender As Object, e As EventArgs) Handles btStaff.Click
        HandleStaff()
    End Sub

    ''' <summary>
    ''' Only allowed while the grid holds no lines. The ticket chosen in frmRecycle
    ''' (RecycleTicketID) is read twice, in its stored order. First, each line is added with negated
    ''' quantity and Accept(True) books those reversals. Then the original lines are re-added at
    ''' their stored quantities for editing. Example: a stored line of 2 at 3.00 is booked as -2 and
    ''' then re-added as 2.
    ''' </summary>
    Private Sub btRecycle_Click(sender As Object, e As EventArgs) Handles btRecycle.Click
        If vsSales.Rows.Count = 1 Then
            Dim frmRecycle As New frmRecycle
            frmRecycle.GetTicketToRecycle()
            frmRecycle.ShowDialog()
            If frmRecycle.DialogResult = Windows.Forms.DialogResult.OK Then
                Dim Connect As New MySqlConnection(Connectdata)
                Try
                    Connect.Open()
                    Dim Query As String
                    Dim Command As MySqlCommand
                    Dim reader As MySqlDataReader

                    Query = "select fldproductid,fldqty,fldprice,fldtva,fldcomments from tblticketdetail where fldticketid = @ticketid order by fldindex asc;"
                    Command = New MySqlCommand(Query, Connect)
                    Command.Parameters.AddWithValue("@ticketid", RecycleTicketID)
                    reader = Command.ExecuteReader
                    While reader.Read
                        Addproduct(reader.Item("fldproductid"), 0, 0, 0, reader.Item("fldqty") * -1, reader.Item("fldprice"), reader.Item("fldtva"), reader.Item("fldcomments"))
                    End While
                    reader.Close()

                    ' Accept runs between the two passes, so only the negated lines are booked
                    ' before the originals are added back.
                    Call Accept(True)

                    Command.CommandText = Query
                    reader = Command.ExecuteReader
                    While reader.Read
                        Addproduct(reader.Item("fldproductid"), 0, 0, 0, reader.Item("fldqty"), reader.Item("fldprice"), reader.Item("fldtva"), reader.Item("fldcomments"))
                    End While
                    reader.Close()
                    ' The delete-basket button is disabled after a recycled ticket is loaded.
                    btDeleteBasket.Enabled = False

                Catch ex As Exception
                    RegisterError(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod.Name, False)
                Finally
                    ' Closing only when the connection is not already closed also covers the case
                    ' where Open itself failed.
                    If Not Connect.State = ConnectionState.Closed Then
                        Connect.Close()
                    End If
                End Try
            ElseIf frmRecycle.DialogResult = Windows.Forms.DialogResult.Cancel Then
            ElseIf frmRecycle.DialogResult = Windows.Forms.DialogResult.Abort Then
                AbortSales()
            End If
        End If
    End Sub
End Class
