''' <summary>Counting the drawer, for all cashiers (Financieel) and for the logged-in one (X).</summary>
<Collection("register")>
Public Class WalletTests

    ''' <summary>
    ''' Taking the Register parameter ties this class to the "register" collection's shared fixture.
    ''' </summary>
    Public Sub New(register As Register)
    End Sub

    ''' <summary>
    ''' All three tickets are in the open Z 0. User 1 paid 10 cash; user 2 paid 5 cash and 7 by
    ''' Visa. That makes 22 in all, 15 cash, and 12 for user 2.
    ''' </summary>
    Private Const Tickets As String =
        "insert into tblticket (fldticketid, fldz, flduserid, flddatetime, fldterminal) values (1, 0, 1, now(), 'pc'), (2, 0, 2, now(), 'pc'), (3, 0, 2, now(), 'pc');" &
        "insert into tblticketpay (fldticketid, fldpaymethod, fldamount) values (1, 'Cash', 10), (2, 'Cash', 5), (3, 'Visa', 7);"

    ''' <summary>A count that cannot be saved is told, and its screen stays open.</summary>
    Private Shared Sub FailedSaveStaysOnScreen(wallet As Form, close As Button)
        ' Points the program at a database that does not exist, so the save fails. The message
        ' answerer must be registered before the click because the box is modal. The good
        ' connection is restored afterwards, so later saves work.
        Dalbelix.Connectdata = Register.Unreachable
        Dim boxes = AnswerMessages(DialogResult.OK)
        close.PerformClick()
        Assert.Single(boxes)
        Assert.True(wallet.Visible)
        Dalbelix.Connectdata = Register.ConnectionString
    End Sub

    <Fact>
    Public Sub FinancieelShowsEachMethodPerCashierAndSavesTheCount()
        Register.NewDatabase()
        Dim main = Register.StartMain()
        Register.Execute(Tickets)
        Dim wallet As New Dalbelix.frmWalletAll()
        wallet.Show()
        Application.DoEvents()
        Assert.Equal("22.00", wallet.txtTotal.Text)
        Assert.Equal("Cash", wallet.vsticketpay(1, "method"))
        Assert.Equal(15D, CDec(wallet.vsticketpay(1, "amount")))
        ' In the all-cashiers view, nothing can be counted into the amount column.
        Assert.False(wallet.vsrealpay.Cols("amount").AllowEditing)

        wallet.cbusers.SelectedIndex = wallet.cbusers.Items.IndexOf("demo")
        Assert.Equal("12.00", wallet.txtTotal.Text)
        ' With no count yet, the difference for the chosen cashier is 0 − 12.00.
        Assert.Equal("-12.00", wallet.txtdifference.Text)
        ' The supervisor choices are an empty entry and "admin".
        Assert.Equal("|admin", wallet.vsrealpay.Cols("supervisor").ComboList)
        EditCell(wallet.vsrealpay, 1, wallet.vsrealpay.Cols("amount").Index, "5")
        EditCell(wallet.vsrealpay, 1, wallet.vsrealpay.Cols("info").Index, "kort")
        EditCell(wallet.vsrealpay, 1, wallet.vsrealpay.Cols("supervisor").Index, "admin")
        Assert.Equal("5.00", wallet.txtpayed.Text)
        ' Counting 5 gives 5.00 − 12.00 = −7.00.
        Assert.Equal("-7.00", wallet.txtdifference.Text)
        FailedSaveStaysOnScreen(wallet, wallet.Button1)
        wallet.btSave.PerformClick()
        wallet.Close()

        ' The saved row keeps the cashier (2), the method, the amount, the comment and the
        ' supervisor's id (1).
        Assert.Equal(1L, Register.Query("select count(*) from tblrealreceipt where fldz = 0 and flduserid = 2 and fldpaymethod = 'Cash' and fldamount = 5 and fldcomments = 'kort' and fldsupervisor = 1"))
        wallet = New Dalbelix.frmWalletAll()
        wallet.Show()
        Application.DoEvents()
        wallet.cbusers.SelectedIndex = wallet.cbusers.Items.IndexOf("demo")
        Assert.Equal(5D, CDec(wallet.vsrealpay(1, "amount")))
        Assert.Equal("admin", wallet.vsrealpay(1, "supervisor"))
        Assert.Equal("|admin", wallet.vsrealpay.Cols("supervisor").ComboList)
        ' back to all cashiers: the difference follows the new totals
        wallet.cbusers.SelectedIndex = 0
        Assert.Equal("22.00", wallet.txtTotal.Text)
        ' The count of 5 is now compared with all cashiers' 22.00, giving −17.00.
        Assert.Equal("-17.00", wallet.txtdifference.Text)
        wallet.Close()
        Register.StopMain(main)
    End Sub

    <Fact>
    Public Sub XCountsTheLoggedInCashiersDrawer()
        Register.NewDatabase()
        Dim main = Register.StartMain()
        Register.Execute(Tickets)
        ' This screen counts only the logged-in cashier, so user 2's 12.00 is expected.
        main.LoginUser(2)
        Dim wallet As New Dalbelix.Wallet_check()
        wallet.Show()
        Application.DoEvents()
        Assert.Equal("12.00", wallet.txtTotal.Text)
        EditCell(wallet.vsrealpay, 1, wallet.vsrealpay.Cols("amount").Index, "5")
        ' 5 + 7 = 12.00 counted against 12.00 expected, so the difference is 0.00.
        EditCell(wallet.vsrealpay, 3, wallet.vsrealpay.Cols("amount").Index, "7")
        Assert.Equal("12.00", wallet.txtpayed.Text)
        Assert.Equal("0.00", wallet.txtdifference.Text)
        FailedSaveStaysOnScreen(wallet, wallet.Button1)
        ' On this screen, Button1 is the save that failed above; with the connection restored it
        ' stores the count.
        wallet.Button1.PerformClick()
        Assert.Equal(12D, CDec(Register.Query("select sum(fldamount) from tblrealreceipt where fldz = 0 and flduserid = 2")))

        wallet = New Dalbelix.Wallet_check()
        wallet.Show()
        Application.DoEvents()
        ' A new screen loads the stored count of 12.00.
        Assert.Equal("12.00", wallet.txtpayed.Text)
        wallet.Close()
        Register.StopMain(main)
    End Sub
End Class
