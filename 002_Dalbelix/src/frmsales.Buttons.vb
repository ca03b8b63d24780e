' Button handlers on the sales form that add items to the current sale or clear it. The diverse
' button reads a free description, price and category from a dialog, then either adds a grid row
' or raises the quantity of a matching row, appends a Ticketline to lstsales and refreshes the
' total. The barcode button looks up a product id in MySQL and hands it to Addproduct. The spare
' button resets the sale after confirmation, and an Abort from any child dialog is passed on to
' this form's DialogResult.
Imports Library

Partial Public Class frmsales
    Inherits System.Windows.Forms.Form


    Private Sub btDiverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDiverse.Click

        ' Nothing happens unless a positive diverse product id is set.
        If DiverseProductID > 0 Then

            Dim objFrmDiverse As New frmDiverse
            objFrmDiverse.ShowDialog()

            ' OK adds the item, Abort closes this form as well, and Cancel leaves the sale
            ' unchanged.
            If objFrmDiverse.DialogResult = Windows.Forms.DialogResult.OK Then

                ' The first checked radio button in this order sets the type. Buttons 2 and 9 both
                ' give Andere.
                Dim myType As enProductType
                If objFrmDiverse.RadioButton2.Checked Then
                    myType = enProductType.Andere
                ElseIf objFrmDiverse.RadioButton3.Checked Then
                    myType = enProductType.Drank
                ElseIf objFrmDiverse.RadioButton4.Checked Then
                    myType = enProductType.Aperitief
                ElseIf objFrmDiverse.RadioButton5.Checked Then
                    myType = enProductType.Voorgerecht
                ElseIf objFrmDiverse.RadioButton6.Checked Then
                    myType = enProductType.Hoofdgerecht
                ElseIf objFrmDiverse.RadioButton7.Checked Then
                    myType = enProductType.Nagerecht
                ElseIf objFrmDiverse.RadioButton8.Checked Then
                    myType = enProductType.Dessert
                ElseIf objFrmDiverse.RadioButton9.Checked Then
                    myType = enProductType.Andere
                ElseIf objFrmDiverse.RadioButton1.Checked Then
                    myType = enProductType.Menu
                End If

                Dim price As Decimal = 0

                ' Price text that is not numeric leaves the price at 0 rather than raising a
                ' conversion error.
                If IsNumeric(objFrmDiverse.txtPrice.Text) Then
                    price = objFrmDiverse.txtPrice.Text
                End If

                Dim productname As String = "DIVERSE"
                Dim comment As String = objFrmDiverse.txtDescription.Text

                ' The description goes on an indented second line of the name. That name is passed
                ' to FindSalesRow together with the id, price and type.
                If comment.Length > 0 Then
                    productname &= vbCrLf + "    " & comment
                End If

                ' Repainting is suspended while rows change and sort. It is turned back on only
                ' after AutoSizeRows.
                vsSales.Redraw = False
                Dim BC As String = "0"
                Dim PR As Integer = 0
                Dim GB As Integer = 0
                ' A result of 0 is treated as no matching row, so a new row is appended.
                Dim f As Integer = FindSalesRow(DiverseProductID, productname, price, myType)


                If f = 0 Then


                    Dim subT As Decimal
                    Dim sort As String
                    Dim Ttype As Integer

                    subT = (1 * price)
                    ' Key example for a type whose value is 3: Str(30000) trimmed to "30000" and
                    ' padded to "00030000", then "00000000" for BC and "00000000" for PR+GB*64,
                    ' giving a 24-character key that groups rows by type.
                    sort = Trim(Str(10000 * myType)).PadLeft(8, "0") + BC.PadLeft(8, "0") + Trim(Str(PR + (GB * 64))).PadLeft(8, "0")
                    vsSales.Rows.Count += 1
                    ' The new row's index is the last index after the count grew.
                    Ttype = vsSales.Rows.Count - 1

                    vsSales(Ttype, "fldqty") = 1
                    vsSales(Ttype, "flddescription") = productname
                    vsSales(Ttype, "fldprice") = price
                    vsSales(Ttype, "subtotal") = subT
                    vsSales(Ttype, "fldproductid") = DiverseProductID
                    vsSales(Ttype, "fldcomments") = comment
                    vsSales(Ttype, "fldtva") = objFrmDiverse.cbtva.Text
                    vsSales(Ttype, "fldtypeproduct") = myType
                    ' Column 0 shows the sign that GetTypeSign returns for the type.
                    vsSales(Ttype, 0) = GetTypeSign(myType)

                    vsSales(Ttype, "sort") = sort

                    vsSales.Row = vsSales.Rows.Count - 1
                Else
                    ' For a matching row, the quantity rises by one and the subtotal is
                    ' recomputed. For example, quantity 2 at 3.50 becomes 3 with a subtotal of
                    ' 10.50.
                    Dim lbQTY As Decimal = vsSales(f, "fldqty")
                    Dim helper As Decimal
                    lbQTY = lbQTY + 1
                    helper = lbQTY * price
                    vsSales(f, "fldqty") = lbQTY
                    vsSales(f, "subtotal") = helper
                    vsSales.Row = f
                End If

                ' One Ticketline is added per confirmed dialog even when only an existing row
                ' grew. The count shown on btAccept therefore counts additions, not grid rows.
                lstsales.Add(New Ticketline(DiverseProductID, 1, price, productname, comment, objFrmDiverse.cbtva.Text, myType, 0))
                btAccept.Text = lstsales.Count

                ' The grid is sorted ascending on column index 9 unless setting 152 is "1".
                If Settings(152) <> "1" Then
                    vsSales.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 9)
                End If

                vsSales.AutoSizeRows()
                vsSales.Redraw = True

                SetTotal()

            ElseIf objFrmDiverse.DialogResult = Windows.Forms.DialogResult.Abort Then
                Me.DialogResult = Windows.Forms.DialogResult.Abort
                Exit Sub
            ElseIf objFrmDiverse.DialogResult = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

        End If
    End Sub
    Private Sub btGetBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGetBarcode.Click
        Dim objbc As New frmBarcodeSearch

        objbc.ShowDialog()

        ' Abort from the search dialog closes this form too.
        If objbc.DialogResult = Windows.Forms.DialogResult.Abort Then
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        ElseIf objbc.DialogResult = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        ElseIf objbc.DialogResult = Windows.Forms.DialogResult.OK Then

            Dim barcode As String = objbc.txtbarcode.Text

            If barcode.Length > 0 Then
                Dim DBCon As New MySql.Data.MySqlClient.MySqlConnection(Connectdata)
                Try
                    DBCon.Open()
                    Dim fldproductid As Integer

                    ' The trimmed barcode is sent as a parameter, and only the first returned row
                    ' is used.
                    Dim DBcommand As New MySql.Data.MySqlClient.MySqlCommand("select fldproductid from tblproducts where fldbarcode = @barcode;", DBCon)
                    DBcommand.Parameters.AddWithValue("@barcode", Trim(barcode))
                    Dim DBReader As MySql.Data.MySqlClient.MySqlDataReader
                    DBReader = DBcommand.ExecuteReader

                    If DBReader.Read() Then
                        fldproductid = DBReader("fldproductid")

                        Addproduct(fldproductid, 0, 0, 0, 0, 1000000, -1, "")
                        ' The quantity box goes back to 1 after each scanned product.
                        txtQTY.Text = "1"
                    Else
                        MessageBox.Show("Barcode '" & barcode & "' werd niet gevonden", "Waarschuwing", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If

                    DBReader.Close()

                Catch ex As Exception
                    ' Any database error is logged with the handler's name instead of being shown.
                    RegisterError(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
                Finally
                    ' The connection is closed whether or not the lookup succeeded.
                    If DBCon.State <> ConnectionState.Closed Then
                        DBCon.Close()
                    End If
                End Try

            End If

        End If

    End Sub

    Private Sub btspare1_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btspare1.MouseDown
        Try
            Dim ok As Boolean = True
            ' Confirmation is asked only when the grid holds more than one row. No is the default
            ' button.
            If vsSales.Rows.Count > 1 Then
                If (MessageBox.Show(GetLG(166), GetLG(140), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No) Then
                    ok = False
                End If
            End If

            If ok Then
                ' The sale is reset before the form returns Cancel.
                ResetSales()
                Me.DialogResult = Windows.Forms.DialogResult.Cancel

            End If

        Catch ex As Exception
            RegisterError(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            ' ResetStaff runs in Finally, so it happens even when the user answers No or an error
            ' occurs.
            ResetStaff()
        End Try

    End Sub

    Private Sub bt1_Click(sender As System.Object, e As System.EventArgs)


    End Sub

    Private Sub btreturnproducts_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub btresetqty_Click(sender As System.Object, e As System.EventArgs)

    End Sub

End Class
