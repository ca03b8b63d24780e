Imports MySql.Data.MySqlClient

Partial Public Class frmsales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Captions in the user language, buttons by Settings, the favourite groups, the product
    ''' buttons of the current group, and the handlers of p1..p60 and Button1..4.
    ''' </summary>
    Private Sub frmsales_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Row 0 is the header row, and its captions come from GetLG, so they follow the user's
        ' language.
        vsSales(0, "fldqty") = GetLG(118, True)
        vsSales(0, "flddescription") = GetLG(119, True)
        vsSales(0, "fldprice") = GetLG(120, True)
        vsSales(0, "subtotal") = GetLG(121, True)
        btGroups.Text = GetLG(137, True)
        ' Each optional button shows only when its setting is exactly "1". Any other value,
        ' including an empty one, hides it.
        btMessage.Visible = Settings(117) = "1"
        btExternalSales.Visible = Settings(107) = "1"
        btGetBarcode.Visible = Settings(116) = "1"
        btRecycle.Visible = Settings(95) = "1"
        btStaff.Visible = Settings(91) = "1"
        ' The button is shown only when DiverseProductID is positive.
        btDiverse.Visible = DiverseProductID > 0
        btMenuprice.Enabled = Settings(111) = "1"

        ' The array order ties Button1..Button4 to FavGroups(1)..FavGroups(4). All four are hidden
        ' first, so a button with no group row left for it stays hidden.
        Dim favourites = {Button1, Button2, Button3, Button4}
        For Each bt In favourites
            bt.Visible = False
        Next
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            ' Indexing the two-name array picks flddescriptionfr when cLG is 1 and
            ' flddescriptionnl otherwise. The chosen column name is pasted into the query text.
            Dim description = {"flddescriptionnl", "flddescriptionfr"}(If(cLG = 1, 1, 0))
            ' if() falls back to fldsalesgroup when the language column is empty. "limit 4"
            ' matches the four favourite buttons, and fldsalesgroupid breaks ties in fldposition.
            Dim cmd As New MySqlCommand("select fldsalesgroupid, if(" & description & " <> '', " & description & ", fldsalesgroup) as name, fldfgc, fldbgc from tblsalesgroups order by fldposition, fldsalesgroupid limit 4", conn)
            Using dr = cmd.ExecuteReader()
                Dim i = 1
                While dr.Read()
                    ' i counts from 1 because FavGroups is used 1-based, while the favourites
                    ' array is 0-based, hence i - 1. The limit of 4 keeps i within 1..4.
                    FavGroups(i) = dr("fldsalesgroupid")
                    favourites(i - 1).Text = dr("name")
                    ' A stored colour of 0 leaves the button's current colour as it is.
                    If dr("fldbgc") <> 0 Then favourites(i - 1).BackColor = Color.FromArgb(dr("fldbgc"))
                    If dr("fldfgc") <> 0 Then favourites(i - 1).ForeColor = Color.FromArgb(dr("fldfgc"))
                    favourites(i - 1).Visible = True
                    i += 1
                End While
            End Using
        End Using
        ' Without a chosen group, the first favourite group is loaded.
        If currentgroup = 0 Then currentgroup = FavGroups(1)
        For Each bt In favourites
            AddHandler bt.Click, AddressOf FavouriteGroup_Click
        Next
        ' Product buttons are found by name, p1..p60, so positions 1 to 60 are wired.
        For i = 1 To 60
            AddHandler ProductButton(i).Click, AddressOf ProductButton_Click
        Next
        LoadProducts()
    End Sub

    Private Function ProductButton(position As Integer) As Button
        ' The lookup is by control name in Panel2, e.g. position 7 finds "p7".
        Return CType(Panel2.Controls("p" & position), Button)
    End Function

    Private Sub FavouriteGroup_Click(sender As Object, e As EventArgs)
        ' IndexOf gives the 0-based place of the clicked button, and +1 turns it into the 1-based
        ' FavGroups index, e.g. Button3 gives FavGroups(3).
        currentgroup = FavGroups(Array.IndexOf({Button1, Button2, Button3, Button4}, sender) + 1)
        LoadProducts()
    End Sub

    Private Sub ProductButton_Click(sender As Object, e As EventArgs)
        ' The position comes from the button name, e.g. "p12" without its first character gives
        ' 12.
        Dim position = CInt(CType(sender, Button).Name.Substring(1))
        ' A 0 marks a slot that LoadProducts left empty.
        If productsids(position) > 0 Then
            ' qty 0, price 1000000 and VAT -1 tell Addproduct to use the quantity box and the
            ' product's own price and VAT. The box is set back to 1 after each add.
            Addproduct(productsids(position), 0, 0, 0, 0, 1000000, -1, "")
            txtQTY.Text = "1"
        End If
    End Sub

    ''' <summary>The product buttons of currentgroup: available products now within their hours.</summary>
    Private Sub LoadProducts()
        ' All 60 slots are cleared first, so buttons of the previous group disappear.
        For i = 1 To 60
            productsids(i) = 0
            ProductButton(i).Visible = False
        Next
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            Dim description = {"flddescriptionnl", "flddescriptionfr"}(If(cLG = 1, 1, 0))
            ' Only available products at positions 1..60 whose fldfrom..fldtill range contains the
            ' current time get a button.
            Dim cmd As New MySqlCommand("select fldproductid, fldsalespos, if(" & description & " <> '', " & description & ", flddescription) as name, fldfgc, fldbgc, fldfontname, fldfontsize, fldfontbold, fldfontitalic " &
                "from tblproducts where fldsalesgroupid = ?group and fldsalespos between 1 and 60 and fldavailable = 1 and curtime() between fldfrom and fldtill", conn)
            cmd.Parameters.AddWithValue("?group", currentgroup)
            Using dr = cmd.ExecuteReader()
                While dr.Read()
                    ' fldsalespos is both the button number and the productsids index, and the
                    ' query keeps it within 1..60.
                    Dim bt = ProductButton(dr("fldsalespos"))
                    productsids(dr("fldsalespos")) = dr("fldproductid")
                    bt.Text = dr("name")
                    If dr("fldbgc") <> 0 Then bt.BackColor = Color.FromArgb(dr("fldbgc"))
                    If dr("fldfgc") <> 0 Then bt.ForeColor = Color.FromArgb(dr("fldfgc"))
                    ' A font is set only when both a name and a size are given. Bold and italic
                    ' accept "True" or "1" and are combined with Or, so both give a bold italic
                    ' font.
                    If dr("fldfontname") <> "" And dr("fldfontsize") > 0 Then
                        Dim style = If(dr("fldfontbold") = "True" Or dr("fldfontbold") = "1", FontStyle.Bold, FontStyle.Regular) Or
                                    If(dr("fldfontitalic") = "True" Or dr("fldfontitalic") = "1", FontStyle.Italic, FontStyle.Regular)
                        bt.Font = New Font(CStr(dr("fldfontname")), CSng(dr("fldfontsize")), style)
                    End If
                    bt.Visible = True
                End While
            End Using
        End Using
    End Sub

    ''' <summary>Brings back the user's parked sale; the quantity starts at 1.</summary>
    Private Sub frmsales_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Recovery runs when either parked list holds an entry of the current user.
        If lstRecoverSales.Exists(Function(r) r.getUserID = Main.currentuserid) Or vsRecoverSales.Exists(Function(r) r.getUserID = Main.currentuserid) Then
            RecoverSales()
            ' Column 0 is not stored in the parked entries, so the type sign is rebuilt from
            ' fldtypeproduct.
            For r = 1 To vsSales.Rows.Count - 1
                vsSales(r, 0) = GetTypeSign(vsSales(r, "fldtypeproduct"))
            Next
            ' The same sort as in Addproduct: ascending on column 9 unless Settings(152) is "1".
            If Settings(152) <> "1" Then vsSales.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 9)
            vsSales.AutoSizeRows()
            SetTotal()
            ' The accept button shows the number of lines in the change log.
            btAccept.Text = lstsales.Count
        End If
        If Settings(20) = "1" Then ChooseGroup()
        ' Clears any partial scanner input typed before the form was shown.
        barcodeBuffer = ""
        txtQTY.Text = "1"
        bttablstop.Focus()
    End Sub

    ''' <summary>The group chooser: a button per sales group; the chosen one fills the product buttons.</summary>
    Friend Sub ChooseGroup() Handles btGroups.Click
        ' The chooser is built in code on each call, and Using disposes it with its buttons.
        Using chooser As New Form With {.Text = GetLG(137, True), .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Size(560, 400), .FormBorderStyle = FormBorderStyle.FixedDialog}
            Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
            chooser.Controls.Add(panel)
            Using conn As New MySqlConnection(Connectdata)
                conn.Open()
                Dim description = {"flddescriptionnl", "flddescriptionfr"}(If(cLG = 1, 1, 0))
                Using dr = New MySqlCommand("select fldsalesgroupid, if(" & description & " <> '', " & description & ", fldsalesgroup) as name from tblsalesgroups order by fldposition, fldsalesgroupid", conn).ExecuteReader()
                    While dr.Read()
                        ' group is declared inside the loop, so each lambda keeps its own id.
                        Dim group As Long = dr("fldsalesgroupid")
                        ' Setting DialogResult on the button closes the chooser with OK after its
                        ' Click handler has set currentgroup.
                        Dim bt As New Button With {.Text = dr("name"), .Size = New Size(170, 60), .DialogResult = DialogResult.OK}
                        AddHandler bt.Click, Sub() currentgroup = group
                        panel.Controls.Add(bt)
                    End While
                End Using
            End Using
            ' Closing the chooser any other way leaves the current product buttons unchanged.
            If chooser.ShowDialog(Me) = DialogResult.OK Then LoadProducts()
        End Using
    End Sub

    ''' <summary>The key reader's cancel code parks the sale; a keyboard-wedge scanner's code ends with Enter.</summary>
    Private Sub frmsales_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Every key is marked handled, so none is processed further as typed text.
        e.Handled = True
        ' The cancel code is tested first, so it never enters the barcode buffer.
        If HIDCancel(e.KeyChar) Then
            AbortSales()
        ElseIf e.KeyChar = vbCr Then
            ' Enter with an empty buffer adds nothing, and the buffer is cleared either way.
            If barcodeBuffer <> "" Then AddBarcode(barcodeBuffer)
            barcodeBuffer = ""
        Else
            ' Other characters collect, e.g. "5", "4", "1" and then Enter call AddBarcode("541").
            barcodeBuffer = barcodeBuffer & e.KeyChar
        End If
    End Sub

    ''' <summary>A scanner's Enter ends its code whichever control has the focus; it clicks no button.</summary>
    Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
        ' Only Enter is taken over. Every other key keeps the default dialog-key handling.
        If keyData <> Keys.Enter Then Return MyBase.ProcessDialogKey(keyData)
        ' Enter is routed through the KeyPress handler as a carriage return, and returning True
        ' stops the default button or focused button from acting on it.
        frmsales_KeyPress(Me, New KeyPressEventArgs(ControlChars.Cr))
        Return True
    End Function

    ''' <summary>Adds the product of a barcode (scanner or serial reader) to the sale.</summary>
    Friend Sub AddBarcode(barcode As String)
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            Dim cmd As New MySqlCommand("select fldproductid from tblproducts where fldbarcode = @barcode", conn)
            ' The barcode is trimmed for the lookup. ExecuteScalar returns Nothing when no product
            ' matches.
            cmd.Parameters.AddWithValue("@barcode", Trim(barcode))
            Dim id = cmd.ExecuteScalar()
            If id Is Nothing Then
                ' The error text shows the barcode as received, untrimmed.
                Main.AddError(GetLG(78, True) & barcode & " ?")
                Return
            End If
            Addproduct(id, 0, 0, 0, 0, 1000000, -1, "")
            txtQTY.Text = "1"
        End Using
    End Sub

    Private Sub SetTotal()
        Dim total As Decimal = 0
        For r = 1 To vsSales.Rows.Count - 1
            ' Empty or non-numeric subtotals are skipped. The result is shown with two decimals.
            If IsNumeric(vsSales(r, "subtotal")) Then total += CDec(vsSales(r, "subtotal"))
        Next
        lbltotal.Text = "€ " & Format(total, "fixed")
    End Sub

    ''' <summary>Empties the sale; the form stays open.</summary>
    Private Sub ResetSales()
        ' Unlike AbortSales, nothing is parked and the form stays open. MenuItemCount is cleared
        ' too, and btMenuprice follows Settings(111) again.
        vsSales.Rows.Count = 1
        lstsales.Clear()
        btAccept.Text = ""
        btMenuprice.Text = ""
        btMenuprice.Enabled = Settings(111) = "1"
        MenuCount = 0
        MenuItemCount = 0
        chkForceMenuPrice.Checked = False
        If externalsales Then
            externalsales = False
            btExternalSales.Image = My.Resources.externalsales
            btTableName.Visible = True
            btOverviewTableName.Visible = True
        End If
        btDeleteBasket.Enabled = True
        txtQTY.Text = "1"
        SetTotal()
    End Sub

    Private Sub ResetStaff()
        ' With the flag cleared, the next HandleStaff call reloads the total from tblstaff.
        blnStaffEnabled = False
        stafftotal = 0
        btStaff.BackColor = Color.LightGray
        btStaff.Text = ""
    End Sub

    ''' <summary>The row (1..n) with the same product, description, price and type, or 0.</summary>
    Private Function FindSalesRow(productid As Long, description As String, price As Decimal, type As Integer) As Integer
        For r = 1 To vsSales.Rows.Count - 1
            ' All four values must match. Because the description includes appended comments, the
            ' same product with different comments gets its own row.
            If vsSales(r, "fldproductid") = productid AndAlso vsSales(r, "flddescription") = description AndAlso
               CDec(vsSales(r, "fldprice")) = price AndAlso CInt(vsSales(r, "fldtypeproduct")) = type Then Return r
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Adds a product: qty 0 takes the quantity box, price 1000000 the product's price and VAT -1
    ''' its VAT (the take-away ones in take-away mode).
    ''' </summary>
    Private Sub Addproduct(productid As Long, a As Integer, b As Integer, c As Integer, qty As Decimal, price As Decimal, tva As Decimal, comments As String)
        Dim description As String, type As Integer, sort As String
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            ' The description is read before the product row. An unknown id returns from inside
            ' the Usings below, adding nothing and showing no error.
            description = GetProductDescription(conn, productid)
            Dim cmd As New MySqlCommand("select fldprice1, fldprice2, fldtva1, fldtva2, fldtypeproduct, fldsalespos, fldsalesgroupid, fldsort from tblproducts where fldproductid = ?id", conn)
            cmd.Parameters.AddWithValue("?id", productid)
            Using dr = cmd.ExecuteReader()
                If Not dr.Read() Then Return
                ' An empty, 0 or non-numeric quantity box counts as 1, and "3" counts as 3.
                If qty = 0 Then qty = If(Val(txtQTY.Text) = 0, 1, Val(txtQTY.Text))
                ' Take-away mode (externalsales) uses fldprice2 and fldtva2 instead of fldprice1
                ' and fldtva1.
                If price = 1000000 Then price = If(externalsales, dr("fldprice2"), dr("fldprice1"))
                If tva = -1 Then tva = If(externalsales, dr("fldtva2"), dr("fldtva1"))
                type = dr("fldtypeproduct")
                ' The sort key joins three parts, each zero-padded to 8 characters: type×10000,
                ' fldsort ("0" if empty), and position + group×64. Example: type 1, fldsort "5",
                ' position 3, group 2 give "00010000" "00000005" "00000131".
                sort = Trim(Str(10000 * type)).PadLeft(8, "0"c) & If(dr("fldsort") = "", "0", dr("fldsort")).PadLeft(8, "0"c) & Trim(Str(dr("fldsalespos") + dr("fldsalesgroupid") * 64)).PadLeft(8, "0"c)
            End Using
        End Using
        ' The same indented second line that vsSales_DoubleClick builds, so FindSalesRow compares
        ' the full text.
        If comments <> "" Then description = description & vbCrLf & "    " & comments
        vsSales.Redraw = False
        ' A matching row is merged instead of added, e.g. qty 2 plus 1 gives 3.
        Dim row = FindSalesRow(productid, description, price, type)
        If row = 0 Then
            vsSales.Rows.Count += 1
            row = vsSales.Rows.Count - 1
            vsSales(row, "fldqty") = qty
            vsSales(row, "flddescription") = description
            vsSales(row, "fldprice") = price
            vsSales(row, "fldproductid") = productid
            vsSales(row, "fldcomments") = comments
            vsSales(row, "fldtva") = tva
            vsSales(row, "fldtypeproduct") = type
            vsSales(row, 0) = GetTypeSign(type)
            vsSales(row, "sort") = sort
        Else
            vsSales(row, "fldqty") = CDec(vsSales(row, "fldqty")) + qty
        End If
        ' The subtotal uses the row's total quantity, e.g. 3 × 2.50 = 7.50.
        vsSales(row, "subtotal") = CDec(vsSales(row, "fldqty")) * price
        vsSales.Row = row
        ' The log gets only the added quantity, not the merged row total, so it holds increments.
        lstsales.Add(New Library.Ticketline(productid, qty, price, description, comments, tva, type, sort))
        btAccept.Text = lstsales.Count
        ' Sorting comes after vsSales.Row is set and may move that row.
        If Settings(152) <> "1" Then vsSales.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 9)
        vsSales.AutoSizeRows()
        vsSales.Redraw = True
        SetTotal()
    End Sub

    Private Sub btAccept_Click(sender As Object, e As EventArgs) Handles btAccept.Click
        Accept()
    End Sub

    ''' <summary>
    ''' Books the change log as an order of the registration (staff mode: to tblstaff). With
    ''' Settings(94) frmHandleOrder asks: Yes on the table, OK paid directly with paymethod, Cancel
    ''' back to the sale, Abort parks it. direct (the recycle) pays with the global paymethod.
    ''' </summary>
    Private Sub Accept(Optional direct As Boolean = False)
        ' With an empty change log, nothing is booked.
        If lstsales.Count = 0 Then Return
        Dim pay As String = ""
        If direct Then
            pay = paymethod
        ElseIf Settings(94) = "1" And Not blnStaffEnabled Then
            Using handle As New frmHandleOrder
                Select Case handle.ShowDialog(Me)
                    Case DialogResult.OK
                        pay = paymethod
                    Case DialogResult.Cancel
                        Return
                    Case DialogResult.Abort
                        AbortSales()
                        Return
                End Select
            End Using
        End If
        Dim registration = btOverviewTableName.Text
        ' A table order keeps the table name. Otherwise a unique name is built from the terminal,
        ' the user and the current ticks.
        If registration = "" Or pay <> "" Then registration = "direct-" & My.Computer.Name & "-" & Main.currentuserid & "-" & DateTime.Now.Ticks
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            Dim cmd As New MySqlCommand("", conn)
            cmd.Parameters.AddWithValue("?userid", Main.currentuserid)
            cmd.Parameters.AddWithValue("?terminal", My.Computer.Name)
            cmd.Parameters.AddWithValue("?reg", registration)
            ' The total sums GetSubTotal over the whole log, reversal lines included.
            cmd.Parameters.AddWithValue("?total", lstsales.Sum(Function(l) l.GetSubTotal()))
            ' Staff mode writes no order header. Each line goes to tblstaff with fldz 0, which is
            ' what HandleStaff sums.
            If blnStaffEnabled Then
                cmd.CommandText = "insert into tblstaff (fldz, flduserid, flddatetime, fldproductid, flddescription, fldqty, fldprice, fldtva, fldterminal) values (0, ?userid, now(), ?product, ?description, ?qty, ?price, ?tva, ?terminal)"
            Else
                cmd.CommandText = "insert into tblorder (flduserid, flddatetime, fldregistration, flduserinfo, fldprocessed, fldtraining, fldterminal, fldnoprint, fldtotal) values (?userid, now(), ?reg, '', '0', '0', ?terminal, '0', ?total)"
                ' The header is inserted first so that LastInsertedId gives the order id that
                ' every detail row needs.
                cmd.ExecuteNonQuery()
                cmd.Parameters.AddWithValue("?order", cmd.LastInsertedId)
                cmd.CommandText = "insert into tblorderdetail (fldorderid, fldsequence, fldproductid, fldqty, fldprice, fldtva, fldcomments, fldtypeproduct, fldupdate) values (?order, ?sequence, ?product, ?qty, ?price, ?tva, ?comments, ?type, now())"
            End If
            ' The parameters are added once and refilled per line. A statement ignores the
            ' parameters it does not name.
            For Each p In {"?sequence", "?product", "?description", "?qty", "?price", "?tva", "?comments", "?type"}
                cmd.Parameters.AddWithValue(p, Nothing)
            Next
            Dim sequence = 0
            For Each line In lstsales
                ' Sequence numbers start at 1 and follow the log order.
                sequence += 1
                cmd.Parameters("?sequence").Value = sequence
                cmd.Parameters("?product").Value = line.GetProductID()
                cmd.Parameters("?description").Value = line.GetDescription()
                cmd.Parameters("?qty").Value = line.GetQTY()
                cmd.Parameters("?price").Value = line.GetPrice()
                cmd.Parameters("?tva").Value = line.GetTVA()
                cmd.Parameters("?comments").Value = line.GetComments()
                cmd.Parameters("?type").Value = line.getTypeProduct()
                cmd.ExecuteNonQuery()
            Next
            If pay <> "" And Not blnStaffEnabled Then
                cmd.Parameters.AddWithValue("?pay", pay)
                ' The payment row reuses ?reg, which ties it to the order just written.
                cmd.CommandText = "insert into tbldopay (fldregistration, fldpaymethod, fldcashpayed) values (?reg, ?pay, 0)"
                cmd.ExecuteNonQuery()
            End If
        End Using
        ' This runs only after every insert succeeded, because an exception leaves the method
        ' first. In the recycle flow it clears the reversal before the original lines are loaded
        ' again.
        ResetSales()
    End Sub

End Class
