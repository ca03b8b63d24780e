''' <summary>The back office's start, reports, screens and the register screens it opens.</summary>
Public Class BackofficeTests

    ''' <summary>
    ''' Flattens a grid into one string per row, with cells joined by "|". It reads every row and
    ''' column, header rows included, so one row can be compared as a single string.
    ''' Convert.ToString turns a Nothing cell into an empty string, which is why an empty first cell
    ''' shows up as the leading "|" in the expected rows below.
    ''' </summary>
    Private Shared Function Grid(flex As C1.Win.C1FlexGrid.C1FlexGrid) As List(Of String)
        Dim rows As New List(Of String)
        For r = 0 To flex.Rows.Count - 1
            Dim cells As New List(Of String)
            For c = 0 To flex.Cols.Count - 1
                cells.Add(Convert.ToString(flex(r, c)))
            Next
            rows.Add(String.Join("|", cells))
        Next
        Return rows
    End Function

    <Fact>
    Public Sub StartReadsTheRegistersFileAndListsTheZs()
        ' Each test calls NewDatabase before opening the back office, so the Z numbers, users and
        ' amounts asserted afterwards are read from the data that call sets up.
        Backoffice.NewDatabase()
        ' the startup file the register encrypted opens in the back office
        Dim secret = Dalbelix.Encrypt(Backoffice.ConnectionString)
        Dim main = Backoffice.Open()
        ' The cipher text is passed with a trailing CRLF, as a line read from a file would end,
        ' and must still decrypt. The next assert checks that the back office's Encrypt matches
        ' the register's, so a file written by either side reads the same.
        Assert.Equal(Backoffice.ConnectionString, main.Decrypt(secret & vbCrLf))
        Assert.Equal(Secret, main.Encrypt(Backoffice.ConnectionString))
        Assert.Equal(Backoffice.ConnectionString, main.lblconnection.Text)
        ' lstZ is expected newest first, with ID 2 before ID 1. Its ToString joins the ID and the
        ' close time as "ID : date time".
        Assert.Equal({2L, 1L}, alvorix.backofficemodule.lstZ.Select(Function(z) z.GetID()).ToArray())
        Assert.Equal("2 : 02/01/2026 20:00:00", alvorix.backofficemodule.lstZ(0).ToString())
        alvorix.backofficemodule.InitDB()
        ' The terminal list is expected to start with the "Alle" entry, followed by the terminal
        ' names in order.
        Assert.Equal({"Alle", "pc1", "pc2"}, alvorix.backofficemodule.lstTerminals.ToArray())
        main.Close()
    End Sub

    <Fact>
    Public Sub OpenButtonReadsAPlainFileAndKeepsItEncrypted()
        Backoffice.NewDatabase()
        Dim main = Backoffice.Open()
        ' A new GUID in the name keeps repeated or parallel runs from sharing one file.
        Dim file = Path.Combine(Path.GetTempPath(), "startup-" & Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllText(file, Backoffice.ConnectionString)
        ' The first round reads the plain text written above. The second reads the file as the
        ' first click rewrote it, so both the plain and the encrypted form must give the same
        ' connection.
        For Each round In {"plain", "encrypted"}
            ' Clearing the setting before each click means the asserts below can only pass if the
            ' click itself stored the connection.
            alvorix.My.MySettings.Default.connectdata = ""
            AnswerFileDialog(file)
            main.btOpen.PerformClick()
            Assert.Equal(Backoffice.ConnectionString, main.lblconnection.Text)
            Assert.Equal(Backoffice.ConnectionString, alvorix.My.MySettings.Default.connectdata)
            ' written back in the register's encryption
            Assert.Equal(Dalbelix.Encrypt(Backoffice.ConnectionString), IO.File.ReadAllText(file).Trim())
        Next
        ' a file that does not decrypt is told and keeps the connection
        IO.File.WriteAllText(file, "no connection")
        AnswerFileDialog(file)
        ' One OK answer is prepared, and Assert.Single then shows that the failing open raised
        ' exactly one message box.
        Dim boxes = AnswerMessages(DialogResult.OK)
        main.btOpen.PerformClick()
        Assert.Single(boxes)
        Assert.Equal(Backoffice.ConnectionString, alvorix.My.MySettings.Default.connectdata)
        Assert.Equal(Backoffice.ConnectionString, alvorix.backofficemodule.connectdata)
        main.Close()
    End Sub

    <Fact>
    Public Sub ProductsPaymentsAndVatReportsForAZRange()
        Backoffice.NewDatabase()
        Dim main = Backoffice.Open()
        Dim products As New alvorix.frmProducts With {.MdiParent = main}
        products.Show()
        ' Selects Z 1 as the start and Z 2 as the end of the range.
        Backoffice.SelectRange(products.cbfromz, products.cbtoz, 1, 2)
        products.btRun.PerformClick()
        Dim rows = Grid(products.vsProducts)
        ' rows(1) is the first data row under the header. Its last field equals the product of the
        ' two before it: 2.00 × 2.50 = 5.0000.
        Assert.Equal("|Dranken|Cola|2.00|2.50|5.0000", rows(1))
        ' Five rows means the header, the data rows and a closing total row. That total row is row
        ' 4, and its "sub" of 19 matches the VAT report's total for the same range.
        Assert.Equal(5, products.vsProducts.Rows.Count)
        Assert.Equal(19D, CDec(products.vsProducts(4, "sub")))
        ' the printed title names both ends of a range, one Z alone
        products.btPrint.PerformClick()
        Assert.Equal("Producten ==> 1 : 01/01/2026 20:00:00 <-> 2 : 02/01/2026 20:00:00", products.vsProducts.PrintParameters.Header)
        Backoffice.SelectRange(products.cbfromz, products.cbtoz, 2, 2)
        products.btRun.PerformClick()
        ' With Z 2 alone, the total row drops from 19 to 12.
        Assert.Equal(12D, CDec(products.vsProducts(products.vsProducts.Rows.Count - 1, "sub")))
        products.btPrint.PerformClick()
        Assert.Equal("Producten ==> 2 : 02/01/2026 20:00:00", products.vsProducts.PrintParameters.Header)
        ' the export as shown, read back
        Dim xls = Path.Combine(Path.GetTempPath(), "products-" & Guid.NewGuid().ToString("N") & ".xls")
        ' btExcel writes the grid as it stands after the Z 2-only run.
        AnswerFileDialog(xls)
        products.btExcel.PerformClick()
        Using stream = IO.File.OpenRead(xls)
            ' NPOI's HSSFWorkbook reads the legacy .xls format.
            Dim sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(stream).GetSheet("book1")
            Assert.Equal("Spaghetti", sheet.GetRow(1).GetCell(2).StringCellValue)
            ' LastRowNum is zero-based, so adding 1 gives the sheet's row count, header included,
            ' which must equal the grid's.
            Assert.Equal(products.vsProducts.Rows.Count, sheet.LastRowNum + 1)
        End Using

        Dim payments As New alvorix.frmPayments With {.MdiParent = main}
        payments.Show()
        Backoffice.SelectRange(payments.cbfromz, payments.cbtoz, 1, 2)
        payments.btRun.PerformClick()
        ' Row 0 holds one payment method per column, starting at column 2. The last row holds the
        ' totals, with 9 for Cash over Z 1 to 2.
        Assert.Equal("Cash", payments.vsPayments(0, 2))
        Assert.Equal("Visa", payments.vsPayments(0, 3))
        Assert.Equal(9D, CDec(payments.vsPayments(payments.vsPayments.Rows.Count - 1, 2)))

        Dim tva As New alvorix.frmtva With {.MdiParent = main}
        tva.Show()
        Backoffice.SelectRange(tva.cbfromz, tva.cbtoz, 1, 2)
        tva.btRun.PerformClick()
        ' VAT rates are listed as rows labelled like "12%", with the amount in column 3 and the
        ' total for the range in the last row.
        Assert.Equal("12%", tva.vsTVA(1, 0))
        Assert.Equal(12D, CDec(tva.vsTVA(1, 3)))
        Assert.Equal(19D, CDec(tva.vsTVA(tva.vsTVA.Rows.Count - 1, 3)))

        ' a report that cannot be read is told
        alvorix.backofficemodule.connectdata = Backoffice.Unreachable
        ' Two answers are prepared, one for the message box expected from each report that fails
        ' to read.
        Dim boxes = AnswerMessages(DialogResult.OK, DialogResult.OK)
        products.btRun.PerformClick()
        tva.btRun.PerformClick()
        Assert.Equal(2, boxes.Count)
        main.Close()
    End Sub

    <Fact>
    Public Sub MoneyCountSavesTheCountAndShowsTheDifference()
        Backoffice.NewDatabase()
        Dim main = Backoffice.Open()
        main.btMoneyCount.PerformClick()
        ' Single() asserts that the button opened exactly one finance screen as an MDI child.
        Dim finances = main.MdiChildren.OfType(Of alvorix.frmFinances)().Single()
        Backoffice.SelectRange(finances.cbfromz, finances.cbtoz, 1, 2)
        finances.btRun.PerformClick()
        ' rows 0 and 1 are headers; per method: register, counted, difference
        Assert.Equal("Cash", finances.vsf(0, 2))
        Assert.Equal(7D, CDec(finances.vsf(2, 2)))
        ' Counting 6.50 against a register amount of 7 gives a difference of 6.50 − 7 = −0.50,
        ' which is shown on a red background. The count is also written to tblfinance for Z 1,
        ' user 1 and Cash.
        EditCell(finances.vsf, 2, 3, "6.50")
        Assert.Equal(-0.5D, CDec(finances.vsf(2, 4)))
        Assert.Equal(System.Drawing.Color.Red, finances.vsf.GetCellStyle(2, 4).BackColor)
        Assert.Equal(6.5D, CDec(Backoffice.Query("select fldamount from tblfinance where fldz = 1 and flduserid = 1 and fldmethod = 'Cash'")))
        ' a count that cannot be stored is told and leaves the difference; a user list that cannot
        ' be read still offers all users
        alvorix.backofficemodule.connectdata = Backoffice.Unreachable
        Dim boxes = AnswerMessages(DialogResult.OK, DialogResult.OK)
        ' While the connection is unreachable, the failed store leaves column 4 at the earlier
        ' −0.5 instead of −1.0.
        EditCell(finances.vsf, 2, 3, "6.00")
        Assert.Equal(-0.5D, CDec(finances.vsf(2, 4)))
        ' Changing the end Z reloads the user list, which fails here. That raises the second box
        ' and leaves the entry with ID 0 selected.
        finances.cbtoz.SelectedIndex = 1
        Assert.Equal(2, boxes.Count)
        Assert.Equal(0L, CType(finances.cbUser.SelectedItem, backofficelibrary.lstItem).GetID())
        alvorix.backofficemodule.connectdata = Backoffice.ConnectionString
        ' With the connection restored, 6.50 is entered again, so the stored and shown counts
        ' agree before the totals are checked.
        EditCell(finances.vsf, 2, 3, "6.50")
        ' the grand total follows the count; the total row cannot be edited
        Dim total = finances.vsf.Rows.Count - 1
        Assert.Equal(6.5D, CDec(finances.vsf(total, 3)))
        ' Editing is probed through the grid's inner DataGridView, where BeginEdit returns False
        ' when an edit is refused.
        Dim view = finances.vsf.Controls.OfType(Of DataGridView)().First()
        view.CurrentCell = view(3, total)
        Assert.False(view.BeginEdit(True))
        ' reopened, the count is read back
        finances.btRun.PerformClick()
        Assert.Equal(6.5D, CDec(finances.vsf(2, 3)))
        main.Close()
    End Sub

    <Fact>
    Public Sub PriceChangeIsSavedWithItsLogAndPreviewShowsTheGrid()
        Backoffice.NewDatabase()
        Dim main = Backoffice.Open()
        main.btchangeprice.PerformClick()
        Dim prices = main.MdiChildren.OfType(Of alvorix.frmPriceChange)().Single()
        ' Finds Cola's row by its "product" cell, starting after header row 0, instead of relying
        ' on a fixed row index.
        Dim row = Enumerable.Range(1, prices.vsProducts.Rows.Count - 1).First(Function(r) prices.vsProducts(r, "product").ToString() = "Cola")
        Assert.IsType(Of backofficelibrary.lstItem)(prices.vsProducts(row, 1))
        EditCell(prices.vsProducts, row, prices.vsProducts.Cols("price1").Index, "2.80")
        ' a save that fails is told, and the next save sends the row again
        alvorix.backofficemodule.connectdata = Backoffice.Unreachable
        Dim boxes = AnswerMessages(DialogResult.OK)
        ' The first save fails. The second one must still write the price, so the edited row has
        ' to stay pending after a failed save.
        prices.btSave.PerformClick()
        Assert.Single(boxes)
        alvorix.backofficemodule.connectdata = Backoffice.ConnectionString
        prices.btSave.PerformClick()
        ' Product 4 is expected to hold the edited 2.80 while product 5 keeps 2.20, and the newest
        ' action-15 log entry must mention 2.80.
        Assert.Equal(2.8D, CDec(Backoffice.Query("select fldprice1 from tblproducts where fldproductid = 4")))
        Assert.Equal(2.2D, CDec(Backoffice.Query("select fldprice1 from tblproducts where fldproductid = 5")))
        Assert.Contains("2.80", CStr(Backoffice.Query("select fldinfo from tblactions where fldaction = 15 order by fldid desc limit 1")))

        prices.btPrint.PerformClick()
        Dim preview = Application.OpenForms.OfType(Of backofficelibrary.frmPreview)().Single()
        ' Assert.Same requires that the preview shows the grid's own PrintDocument object, not a
        ' copy.
        Assert.Same(prices.vsProducts.PrintParameters.PrintDocument, preview.C1PrintPreviewControl1.Document)
        ' PrintDocument margins are in hundredths of an inch, so 39 is 0.39 inch.
        Assert.Equal(39, prices.vsProducts.PrintParameters.PrintDocument.DefaultPageSettings.Margins.Left)
        main.Close()
    End Sub

    <Fact>
    Public Sub ProductsSetupShowsTheProductsOfTheRegister()
        Backoffice.NewDatabase()
        Dim main = Backoffice.Open()
        Dim seen As New List(Of String)
        ' The handler runs when the setup screen opens from the button. It records each product as
        ' group/description from row 1 down, then one summary line, and clicks btHome so the
        ' button's click can return.
        AnswerDialog(Of Dalbelix.frmSetupProducts)(Sub(f)
                                                                  For r = 1 To f.vsProducts.Rows.Count - 1
                                                                      seen.Add(f.vsProducts(r, "group") & "/" & f.vsProducts(r, "flddescription"))
                                                                  Next
                                                                  seen.Add(f.lblPLU.Text & " " & f.cbgroups.Text & " " & f.cbType.Text & " " & f.cbPosition.Text & " " & Format(f.vsprices(1, "price"), "0.00") & " " & f.vsprices(1, "tva") & " " & f.vsProduct(2, "description"))
                                                                  f.btHome.PerformClick()
                                                              End Sub)
        main.btSetupProducts.PerformClick()
        ' The summary line is built from "3", an empty group, "Andere", an empty position, "0.00",
        ' "21" and "DIVERS", all joined by single spaces. The two empty fields are what produce
        ' the double spaces.
        Assert.Equal({"/DIVERSE", "Dranken/Cola", "Dranken/Koffie", "Keuken/Extra kaas", "Keuken/Spaghetti", "3  Andere  0.00 21 DIVERS"}, seen.ToArray())
        main.Close()
    End Sub

    <Fact>
    Public Sub ZScreenShowsTheRegistersReport()
        Backoffice.NewDatabase()
        Dim main = Backoffice.Open()
        Dim z As New alvorix.frmz With {.MdiParent = main}
        z.Show()
        z.cbz.SelectedIndex = 0
        ' The first Z in the list is run.
        z.btRun.PerformClick()
        Assert.Contains("Z-FINANCIEEL", z.txtreport.Text)
        Assert.Contains("Cash : 2.00", z.txtreport.Text)
        Assert.Contains("Visa : 10.00", z.txtreport.Text)
        ' The ESC character, Chr(27), must not appear in the text shown on screen.
        Assert.DoesNotContain(CStr(Chr(27)), z.txtreport.Text)
        main.Close()
    End Sub

    <Fact>
    Public Sub RegisterScreensOfTheBackOffice()
        Backoffice.NewDatabase()
        Dim register As New Dalbelix.Main
        ' The register's screens are used here without its start-up, so these two calls set what
        ' they read.
        register.DoSetLEG()
        register.DoSetConnectdata(Backoffice.ConnectionString)

        ' change payment: the payments must add up to the ticket
        Dim change As New Dalbelix.frmChangePayment(2)
        change.Show()
        change.lsttickets.SelectedIndex = 0
        ' Subtracting 1 leaves out the grid's last row, which is for new entries, so this ticket
        ' has two payment rows.
        Assert.Equal(2, change.grdpay.Rows.Count - 1)
        change.grdpay.Rows(1).Cells(1).Value = "9.00"
        change.btSave.PerformClick()
        ' With 9.00 entered, the payments no longer add up to the ticket, so the save is refused
        ' with message 101.
        Assert.Equal(Dalbelix.GetLG(101, True), change.lblmessage.Text)
        change.grdpay.Rows(0).Cells(0).Value = "Maestro"
        change.grdpay.Rows(0).Cells(1).Value = "3.00"
        ' With 3.00 Maestro and 9.00, the rows add up to 12.00, and the save is accepted and
        ' stored.
        change.btSave.PerformClick()
        Assert.Equal(3D, CDec(Backoffice.Query("select fldamount from tblticketpay where fldticketid = 2 and fldpaymethod = 'Maestro'")))
        change.Close()

        ' users: the national number is checked, admin and demo stay
        Dim users As New Dalbelix.frmUsers
        users.Show()
        users.btNew.PerformClick()
        users.txtname.Text = "anna"
        users.txtsocial.Text = "85010112345"
        users.btSave.PerformClick()
        ' The plain digit form is rejected with message 373. The dotted form that follows is
        ' accepted.
        Assert.Equal(Dalbelix.GetLG(373, True), users.lblmessage.Text)
        users.txtsocial.Text = "85.01.01-123.87"
        users.btSave.PerformClick()
        ' a second OK updates the user just added
        users.txtcode.Text = "5555"
        users.btSave.PerformClick()
        ' The count of 1 shows that the second save updated the row instead of adding another
        ' user.
        Assert.Equal(1L, Backoffice.Query("select count(*) from tblusers where fldusername = 'anna'"))
        Assert.Equal("5555", Backoffice.Query("select fldpassword from tblusers where fldusername = 'anna'"))
        users.lstusers.SelectedIndex = 0
        users.btDelete.PerformClick()
        ' Deleting the first user is refused with message 377.
        Assert.Equal(Dalbelix.GetLG(377, True), users.lblmessage.Text)
        users.lstusers.SelectedIndex = 2
        users.btDelete.PerformClick()
        ' Deleting "anna" sets flddeleted to "1" and keeps her row in the table.
        Assert.Equal("1", Backoffice.Query("select flddeleted from tblusers where fldusername = 'anna'"))
        users.Close()

        ' tables: names are unique
        Dim tables As New Dalbelix.frmTables
        tables.Show()
        tables.txtname.Text = "T1"
        tables.btAdd.PerformClick()
        tables.txtname.Text = "T1"
        tables.btAdd.PerformClick()
        ' The second add of "T1" is refused with a message starting with the text of 331, and the
        ' table keeps a single row.
        Assert.StartsWith(Dalbelix.GetLG(331, True), tables.lblmessage.Text)
        Assert.Equal(1L, Backoffice.Query("select count(*) from tbltables"))
        ' SetBackground is given the seed.sql file from the test's output folder, after which the
        ' label must equal GetLG(333, True).
        tables.SetBackground(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.sql"))
        Assert.Equal(Dalbelix.GetLG(333, True), tables.lblmessage.Text)
        tables.Close()
    End Sub
End Class
