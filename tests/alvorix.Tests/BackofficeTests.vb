''' <summary>A1-A13: the back office's start, reports, screens and the register screens it opens.</summary>
Public Class BackofficeTests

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
        Backoffice.NewDatabase()
        ' the startup file the register encrypted opens in the back office
        Dim secret = Dalbelix.Encrypt(Backoffice.ConnectionString)
        Dim main = Backoffice.Open()
        Assert.Equal(Backoffice.ConnectionString, main.Decrypt(secret & vbCrLf))
        Assert.Equal(Secret, main.Encrypt(Backoffice.ConnectionString))
        Assert.Equal(Backoffice.ConnectionString, main.lblconnection.Text)
        Assert.Equal({2L, 1L}, alvorix.backofficemodule.lstZ.Select(Function(z) z.GetID()).ToArray())
        Assert.Equal("2 : 02/01/2026 20:00:00", alvorix.backofficemodule.lstZ(0).ToString())
        alvorix.backofficemodule.InitDB()
        Assert.Equal({"Alle", "pc1", "pc2"}, alvorix.backofficemodule.lstTerminals.ToArray())
        main.Close()
    End Sub

    <Fact>
    Public Sub ProductsPaymentsAndVatReportsForAZRange()
        Backoffice.NewDatabase()
        Dim main = Backoffice.Open()
        Dim products As New alvorix.frmProducts With {.MdiParent = main}
        products.Show()
        Backoffice.SelectRange(products.cbfromz, products.cbtoz, 1, 2)
        products.btRun.PerformClick()
        Dim rows = Grid(products.vsProducts)
        Assert.Equal("|Dranken|Cola|2.00|2.50|5.0000", rows(1))
        Assert.Equal(5, products.vsProducts.Rows.Count)
        Assert.Equal(19D, CDec(products.vsProducts(4, "sub")))
        ' one Z only
        Backoffice.SelectRange(products.cbfromz, products.cbtoz, 2, 2)
        products.btRun.PerformClick()
        Assert.Equal(12D, CDec(products.vsProducts(products.vsProducts.Rows.Count - 1, "sub")))

        Dim payments As New alvorix.frmPayments With {.MdiParent = main}
        payments.Show()
        Backoffice.SelectRange(payments.cbfromz, payments.cbtoz, 1, 2)
        payments.btRun.PerformClick()
        Assert.Equal("Cash", payments.vsPayments(0, 2))
        Assert.Equal("Visa", payments.vsPayments(0, 3))
        Assert.Equal(9D, CDec(payments.vsPayments(payments.vsPayments.Rows.Count - 1, 2)))

        Dim tva As New alvorix.frmtva With {.MdiParent = main}
        tva.Show()
        Backoffice.SelectRange(tva.cbfromz, tva.cbtoz, 1, 2)
        tva.btRun.PerformClick()
        Assert.Equal("12%", tva.vsTVA(1, 0))
        Assert.Equal(12D, CDec(tva.vsTVA(1, 3)))
        Assert.Equal(19D, CDec(tva.vsTVA(tva.vsTVA.Rows.Count - 1, 3)))
        main.Close()
    End Sub

    <Fact>
    Public Sub ZScreenShowsTheRegistersReport()
        Backoffice.NewDatabase()
        Dim main = Backoffice.Open()
        Dim z As New alvorix.frmz With {.MdiParent = main}
        z.Show()
        z.cbz.SelectedIndex = 0
        z.btRun.PerformClick()
        Assert.Contains("Z-FINANCIEEL", z.txtreport.Text)
        Assert.Contains("Cash : 2.00", z.txtreport.Text)
        Assert.Contains("Visa : 10.00", z.txtreport.Text)
        Assert.DoesNotContain(CStr(Chr(27)), z.txtreport.Text)
        main.Close()
    End Sub

    <Fact>
    Public Sub RegisterScreensOfTheBackOffice()
        Backoffice.NewDatabase()
        Dim register As New Dalbelix.Main
        register.DoSetLEG()
        register.DoSetConnectdata(Backoffice.ConnectionString)

        ' change payment: the payments must add up to the ticket
        Dim change As New Dalbelix.frmChangePayment(2)
        change.Show()
        change.lsttickets.SelectedIndex = 0
        Assert.Equal(2, change.grdpay.Rows.Count - 1)
        change.grdpay.Rows(1).Cells(1).Value = "9.00"
        change.btSave.PerformClick()
        Assert.Equal(Dalbelix.GetLG(101, True), change.lblmessage.Text)
        change.grdpay.Rows(0).Cells(0).Value = "Maestro"
        change.grdpay.Rows(0).Cells(1).Value = "3.00"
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
        Assert.Equal(Dalbelix.GetLG(373, True), users.lblmessage.Text)
        users.txtsocial.Text = "85.01.01-123.87"
        users.txtcode.Text = "5555"
        users.btSave.PerformClick()
        Assert.Equal("5555", Backoffice.Query("select fldpassword from tblusers where fldusername = 'anna'"))
        users.lstusers.SelectedIndex = 0
        users.btDelete.PerformClick()
        Assert.Equal(Dalbelix.GetLG(377, True), users.lblmessage.Text)
        users.lstusers.SelectedIndex = 2
        users.btDelete.PerformClick()
        Assert.Equal("1", Backoffice.Query("select flddeleted from tblusers where fldusername = 'anna'"))
        users.Close()

        ' tables: names are unique
        Dim tables As New Dalbelix.frmTables
        tables.Show()
        tables.txtname.Text = "T1"
        tables.btAdd.PerformClick()
        tables.txtname.Text = "T1"
        tables.btAdd.PerformClick()
        Assert.StartsWith(Dalbelix.GetLG(331, True), tables.lblmessage.Text)
        Assert.Equal(1L, Backoffice.Query("select count(*) from tbltables"))
        tables.SetBackground(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.sql"))
        Assert.Equal(Dalbelix.GetLG(333, True), tables.lblmessage.Text)
        tables.Close()
    End Sub
End Class
