''' <summary>The sales screen: selling, parking, barcodes, diverse, options, recycle, order handling.</summary>
<Collection("register")>
Public Class SalesTests

    Public Sub New(register As Register)
    End Sub

    ''' <summary>
    ''' Row 0 of the grid is its header, so data starts at 1; each entry joins column 0 (the course
    ''' letter the rows sort on), quantity, description and the subtotal to two decimals.
    ''' </summary>
    Private Shared Function Rows(sales As Dalbelix.frmsales) As List(Of String)
        Dim result As New List(Of String)
        For r = 1 To sales.vsSales.Rows.Count - 1
            result.Add(sales.vsSales(r, 0) & sales.vsSales(r, "fldqty") & " " & sales.vsSales(r, "flddescription") & " " & Format(sales.vsSales(r, "subtotal"), "0.00"))
        Next
        Return result
    End Function

    <Fact>
    Public Sub SellingFromTheButtonsAndPayingDirectlyMakesATicket()
        ' With orderServer the settings row Register writes names this computer rather than
        ' "another-pc".
        Register.NewDatabase(orderServer:=True, extraSql:="insert into tblsettings values (94, '1', '00000000');")
        Dim main = Register.StartMain()
        Dim sales = Register.OpenSales(main, 1)
        Assert.Equal("Dranken", sales.Button1.Text)
        Assert.Equal("Cola", sales.p1.Text)
        Assert.False(sales.p3.Visible)
        sales.p1.PerformClick()
        sales.p1.PerformClick()
        sales.p2.PerformClick()
        ' Button2 switches the product group, so p1 now sells Spaghetti.
        sales.Button2.PerformClick()
        Assert.Equal("Spaghetti", sales.p1.Text)
        sales.p1.PerformClick()
        ' sorted by course: drinks (D) before main courses (H)
        Assert.Equal({"D 2 Cola 5.00", "D 1 Koffie 2.20", "H 1 Spaghetti 12.00"}, Rows(sales))
        ' The total is 2 × 2.50 + 2.20 + 12.00 = 19.20, and btAccept shows 4, one for each of the
        ' four clicks.
        Assert.Equal("€ 19.20", sales.lbltotal.Text)
        Assert.Equal("4", sales.btAccept.Text)

        ' The answer is arranged before the click on btAccept that brings frmHandleOrder up.
        AnswerDialog(Of Dalbelix.frmHandleOrder)(Sub(f) f.btDirect1.PerformClick())
        sales.btAccept.PerformClick()
        Assert.Equal(1, sales.vsSales.Rows.Count)
        ' WaitFor polls, so the ticket may be booked after the click has returned.
        Assert.True(Register.WaitFor(Function() CLng(Register.Query("select count(*) from tblticket")) = 1))
        Assert.Equal(19.2D, CDec(Register.Query("select fldtotal from tblticket")))
        Assert.Equal("Cash", Register.Query("select fldpaymethod from tblticketpay"))
        Assert.Equal(4D, CDec(Register.Query("select sum(fldqty) from tblticketdetail")))
        Assert.Equal(12D, CDec(Register.Query("select fldtva from tblticketdetail where fldproductid = 6")))
        sales.Close()
        Register.StopMain(main)
    End Sub

    <Fact>
    Public Sub EachHandleOrderAnswer()
        ' Without orderServer the settings name "another-pc", not this computer.
        Register.NewDatabase(extraSql:="insert into tblsettings values (94, '1', '00000000');")
        Dim main = Register.StartMain()
        Dim sales = Register.OpenSales(main, 1)
        sales.p1.PerformClick()
        ' Cancel: back to the sale, nothing booked
        AnswerDialog(Of Dalbelix.frmHandleOrder)(Sub(f) f.btCancel.PerformClick())
        sales.btAccept.PerformClick()
        ' Two rows are the header and the Cola line, so Cancel left the sale as it was.
        Assert.Equal(2, sales.vsSales.Rows.Count)
        Assert.Equal(0L, Register.Query("select count(*) from tblorder"))
        ' Yes: on the table, no payment
        AnswerDialog(Of Dalbelix.frmHandleOrder)(Sub(f) f.btTableName.PerformClick())
        sales.btAccept.PerformClick()
        Assert.Equal(1L, Register.Query("select count(*) from tblorder"))
        Assert.Equal(0L, Register.Query("select count(*) from tbldopay"))
        ' OK with a card
        sales.p2.PerformClick()
        AnswerDialog(Of Dalbelix.frmHandleOrder)(Sub(f) f.btdirect4.PerformClick())
        sales.btAccept.PerformClick()
        Assert.Equal("Visa", Register.Query("select fldpaymethod from tbldopay"))
        Assert.Equal(2.2D, CDec(Register.Query("select fldtotal from tblorder order by fldorderid desc limit 1")))
        ' the key reader's cancel code (Abort) parks the sale
        sales.p1.PerformClick()
        ' Setting DialogResult to Abort closes the dialog with that result; the sale then ends as
        ' Abort and is held in lstRecoverSales.
        AnswerDialog(Of Dalbelix.frmHandleOrder)(Sub(f) f.DialogResult = DialogResult.Abort)
        sales.btAccept.PerformClick()
        Assert.Equal(DialogResult.Abort, sales.DialogResult)
        Assert.Equal(1, Dalbelix.lstRecoverSales.Count)
        sales.Close()
        Register.StopMain(main)
    End Sub

    <Fact>
    Public Sub ASaleParkedWithTheCancelKeyIsBackForItsUser()
        ' With these two settings, typing "OUT=" on the form parks the sale, as the Abort result
        ' and the emptied grid show.
        Register.NewDatabase(extraSql:="insert into tblsettings values (125, '1', '00000000'), (124, '=', '00000000');")
        Dim main = Register.StartMain()
        Dim sales = Register.OpenSales(main, 2)
        sales.p2.PerformClick()
        sales.Button2.PerformClick()
        sales.p1.PerformClick()
        ' The rows are kept to compare with what comes back when user 2 opens the sales screen
        ' again.
        Dim before = Rows(sales)
        Register.Type(sales, "OUT=")
        Assert.Equal(DialogResult.Abort, sales.DialogResult)
        Assert.Equal(1, sales.vsSales.Rows.Count)
        sales.Close()

        ' another user does not get it
        sales = Register.OpenSales(main, 1)
        Assert.Equal(1, sales.vsSales.Rows.Count)
        sales.Close()
        sales = Register.OpenSales(main, 2)
        Assert.Equal(before, Rows(sales))
        ' The recovered lines are Koffie and Spaghetti: 2.20 + 12.00 = 14.20, and btAccept shows
        ' 2, one per line.
        Assert.Equal("€ 14.20", sales.lbltotal.Text)
        Assert.Equal("2", sales.btAccept.Text)
        ' the sort keys came back too: a new drink still goes above the main course
        sales.Button1.PerformClick()
        sales.p1.PerformClick()
        Assert.Equal("D 1 Cola 2.50", Rows(sales)(0))
        sales.Close()
        Register.StopMain(main)
    End Sub

    <Fact>
    Public Sub TheGroupChooserOpensWithTheSale()
        Register.NewDatabase(extraSql:="insert into tblsettings values (20, '1', '00000000');")
        Dim main = Register.StartMain()
        ' The chooser is answered as a plain Form by clicking the "Keuken" button inside its first
        ' control; that choice makes the sales screen open on the group whose p1 is Spaghetti.
        AnswerDialog(Of Form)(Sub(f) f.Controls(0).Controls.OfType(Of Button)().Single(Function(b) b.Text = "Keuken").PerformClick())
        Dim sales = Register.OpenSales(main, 1)
        Assert.Equal("Spaghetti", sales.p1.Text)
        sales.Close()
        Register.StopMain(main)
    End Sub

    <Fact>
    Public Sub BarcodesFromTheScannerAndTheSerialReader()
        Register.NewDatabase(extraSql:="insert into tblsettings values (116, '1', '00000000');")
        Dim main = Register.StartMain()
        Dim sales = Register.OpenSales(main, 1)
        ' a scanner types on whichever control has the focus: its Enter clicks no button
        sales.p2.Focus()
        Register.TypeKeys(sales.p2, "5449000000996" & vbCr)
        main.ShowBarcode("5449000000996" & vbCr)
        Assert.Equal({"D 2 Cola 5.00"}, Rows(sales))
        ' The label holds the code without its trailing CR.
        Assert.Equal(Dalbelix.GetLG(78, True) & "5449000000996", main.lbllastbarcode.Text)
        ' a barcode search that cannot reach the database is told
        Dalbelix.Connectdata = Register.Unreachable
        AnswerDialog(Of Dalbelix.frmBarcodeSearch)(Sub(f)
                                                       f.txtbarcode.Text = "5449000000996"
                                                       f.btOK.PerformClick()
                                                   End Sub)
        Dim boxes = AnswerMessages(DialogResult.OK)
        sales.btGetBarcode.PerformClick()
        ' Exactly one message box reported the failed search.
        Assert.Single(boxes)
        Dalbelix.Connectdata = Register.ConnectionString
        sales.Close()
        Register.StopMain(main)
    End Sub

    <Fact>
    Public Sub DiverseAndOptions()
        Register.NewDatabase()
        Dim main = Register.StartMain()
        ' DiverseProductID is set before the sales screen opens, which must show btDiverse.
        Dalbelix.DiverseProductID = 3
        Dim sales = Register.OpenSales(main, 1)
        Assert.True(sales.btDiverse.Visible)
        AnswerDialog(Of Dalbelix.frmDiverse)(Sub(f)
                                                          f.txtPrice.Text = "4.5"
                                                          f.txtDescription.Text = "taart"
                                                          f.RadioButton8.Checked = True
                                                          f.btOK.PerformClick()
                                                      End Sub)
        sales.btDiverse.PerformClick()
        ' The diverse line has a lowercase d in column 0 and the typed text on an indented second
        ' line, and "4.5" becomes 4.50.
        Assert.Equal({"d 1 DIVERSE" & vbCrLf & "    taart 4.50"}, Rows(sales))

        sales.Button2.PerformClick()
        sales.p1.PerformClick()
        ' Spaghetti sorts above the diverse line, so row 1 is the line whose options are edited.
        sales.vsSales.Row = 1
        AnswerDialog(Of Dalbelix.frmSelectOptions)(Sub(f)
                                                                f.lstoptions.SetItemChecked(0, True)
                                                                f.btOK.PerformClick()
                                                            End Sub)
        Register.Raise(sales.vsSales, "OnDoubleClick", EventArgs.Empty)
        ' The option adds 1.00 to Spaghetti's 12.00, and 13.00 + 4.50 = 17.50.
        Assert.Equal({"H 1 Spaghetti" & vbCrLf & "    Extra kaas 13.00", "d 1 DIVERSE" & vbCrLf & "    taart 4.50"}, Rows(sales))
        Assert.Equal("€ 17.50", sales.lbltotal.Text)
        ' the option change is two more lines in the change log
        Assert.Equal("4", sales.btAccept.Text)
        ' options chosen again replace the line's options and their price
        AnswerDialog(Of Dalbelix.frmSelectOptions)(Sub(f)
                                                                f.lstoptions.SetItemChecked(0, True)
                                                                f.btOK.PerformClick()
                                                            End Sub)
        Register.Raise(sales.vsSales, "OnDoubleClick", EventArgs.Empty)
        ' Checking the same option again keeps 13.00 rather than adding another 1.00.
        Assert.Equal("H 1 Spaghetti" & vbCrLf & "    Extra kaas 13.00", Rows(sales)(0))
        sales.Close()
        Register.StopMain(main)
    End Sub

    <Fact>
    Public Sub RecyclingATicketReversesItAndRingsItUpAgain()
        ' Ticket 1 is 2 Cola at 2.50 paid with 5 in cash, the ticket the recycle form offers on
        ' row 1.
        Register.NewDatabase(orderServer:=True, extraSql:="insert into tblsettings values (95, '1', '00000000');" &
            "insert into tblticket (fldticketid, fldz, flduserid, flddatetime, fldterminal) values (1, 0, 1, now(), 'pc');" &
            "insert into tblticketdetail (fldticketid, fldindex, fldproductid, flddescription, fldqty, fldprice, fldtva) values (1, 1, 4, 'Cola', 2, 2.50, 21);" &
            "insert into tblticketpay (fldticketid, fldpaymethod, fldamount) values (1, 'Cash', 5);")
        Dim main = Register.StartMain()
        ' fldtotal is set to 5 to match that ticket's line and payment.
        Register.Execute("update tblticket set fldtotal = 5")
        Dim sales = Register.OpenSales(main, 1)
        AnswerDialog(Of Dalbelix.frmRecycle)(Sub(f)
                                                          f.vsRecycle.Row = 1
                                                          f.btRecycle.PerformClick()
                                                      End Sub)
        sales.btRecycle.PerformClick()
        ' The recycled line shows its quantity with decimals, 2.00, unlike a line rung up from a
        ' button.
        Assert.Equal({"D 2.00 Cola 5.00"}, Rows(sales))
        Assert.False(sales.btDeleteBasket.Enabled)
        ' The reversal is a new ticket at -5 with a payment of -5.
        Assert.True(Register.WaitFor(Function() CLng(Register.Query("select count(*) from tblticket where fldtotal = -5")) = 1))
        Assert.Equal(-5D, CDec(Register.Query("select fldamount from tblticketpay where fldamount < 0")))
        ' the FDM signs it as a refund
        Dim printed = Path.Combine(Register.Folder, "printer-" & Register.PrinterPort & ".txt")
        Dim label = Text.RegularExpressions.Regex.Escape(Dalbelix.GetLG(46, False)) & "\d+/\d+ NR\r\n"
        ' On failure the message lists main's error lines.
        Assert.True(Register.WaitFor(Function() File.Exists(printed) AndAlso Text.RegularExpressions.Regex.IsMatch(File.ReadAllText(printed), label)), String.Join("; ", main.lsterror.Items.Cast(Of Object)))
        sales.Close()
        Register.StopMain(main)
    End Sub

    <Fact>
    Public Sub ProductLineRules()
        Register.NewDatabase(extraSql:="insert into tblsettings values (125, '1', '00000000'); update tblsettings set fldvalue = 'STOP' where fldid = 86;")
        Dim main = Register.StartMain()
        Dim sales = Register.OpenSales(main, 1)
        ' the quantity box, then a line that merges with the same product and price
        sales.txtQTY.Text = "3"
        sales.p1.PerformClick()
        Assert.Equal("1", sales.txtQTY.Text)
        sales.p1.PerformClick()
        Assert.Equal({"D 4 Cola 10.00"}, Rows(sales))
        ' a returned product at another price is a line of its own
        Dim addproduct = GetType(Dalbelix.frmsales).GetMethod("Addproduct", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        addproduct.Invoke(sales, New Object() {4L, 0, 0, 0, -1D, 2D, 6D, ""})
        Assert.Equal({"D 4 Cola 10.00", "D -1 Cola -2.00"}, Rows(sales))
        Assert.Equal("€ 8.00", sales.lbltotal.Text)
        ' the HID cancel code needs the end character and the whole code
        Assert.False(Dalbelix.HIDCancel("S"c))
        For Each c In "TOP"
            Assert.False(Dalbelix.HIDCancel(c))
        Next
        Assert.True(Dalbelix.HIDCancel("="c))
        For Each c In "XSTOP="
            Assert.False(Dalbelix.HIDCancel(c))
        Next
        sales.Close()
        Register.StopMain(main)
    End Sub
End Class
