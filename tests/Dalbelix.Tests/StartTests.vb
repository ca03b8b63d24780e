Imports MySql.Data.MySqlClient

''' <summary>The register's start, installation, login (also by the key reader), order server and reports.</summary>
<Collection("register")>
Public Class StartTests

    ''' <summary>
    ''' Taking the Register parameter ties this class to the "register" collection's shared fixture.
    ''' </summary>
    Public Sub New(register As Register)
    End Sub

    <Fact>
    Public Sub StartUpgradesAnEmptyDatabaseAndShowsTheLabels()
        Register.NewDatabase()
        Dim main = Register.StartMain()
        ' The first start on an empty database runs the upgrade and writes "37" into setting 66.
        Assert.Equal("37", Register.Query("select fldvalue from tblsettings where fldid = 66"))
        Assert.Equal(Dalbelix.GetLG(5, True), main.lbllicense.Text)
        Assert.StartsWith(Dalbelix.GetLG(6, True) & My.Computer.Name & "(", main.lblterminal.Text)
        Assert.Equal("BCYS0010000001", main.lblregistrationid.Text)
        ' startup.txt was written back encrypted, and it still opens the database
        Dim startup = File.ReadAllText(Register.StartupFile)
        ' Before the start the file did not hold this; the program rewrote it, so it no longer
        ' begins with the plain connection text.
        Assert.False(startup.StartsWith("server"))
        ' Decrypt must give back exactly the connection string, so the rewritten file still opens
        ' the database.
        Assert.Equal(Register.ConnectionString, Dalbelix.Decrypt(startup.Trim()))
        Register.StopMain(main)

        ' a second start on the upgraded database runs no step again
        Dim errors = Register.Query("select count(*) from tblerror")
        ' Second start on the same, already upgraded database.
        main = Register.StartMain()
        Assert.Equal("37", Register.Query("select fldvalue from tblsettings where fldid = 66"))
        Assert.Equal(Dalbelix.GetLG(5, True), main.lbllicense.Text)
        ' Re-running a step would add existing columns or keys again; no "Duplicate" error rows
        ' means no step ran twice.
        Assert.Equal(0L, Register.Query("select count(*) from tblerror where fldmessage like '%Duplicate%'"))
        Register.StopMain(main)

        ' an upgrade that fails leaves the version unchanged, so the next start tries again
        Register.NewDatabase(extraSql:="alter table tblticket add fldround decimal(10,2) default '0' NOT NULL;")
        ' The extra column already exists, so the upgrade step that adds it fails and shows
        ' exactly one message box. The box is answered before the start.
        Dim boxes = AnswerMessages(DialogResult.OK)
        main = Register.StartMain()
        Assert.Single(boxes)
        ' Setting 66 is never written, so the next start begins the upgrade again.
        Assert.Null(Register.Query("select fldvalue from tblsettings where fldid = 66"))
        Register.StopMain(main)
    End Sub

    <Fact>
    Public Sub InstallationDialogTestsAndWritesTheConnection()
        Register.NewDatabase()
        Dalbelix.Connectdata = ""
        ' Sizes the label table to 0–411 by 0–1 before SetLG fills it; GetLG reads from it below.
        ReDim Dalbelix.LG(411, 1)
        Dalbelix.SetLG()
        Dim dialog As New Dalbelix.frmInstallation()
        dialog.Show()
        dialog.txthost.Text = "127.0.0.1"
        dialog.txtdatabase.Text = "nosuchdatabase"
        dialog.txtuid.Text = "dalbelix"
        dialog.txtpwd.Text = "dalbelix"
        ' A database that does not exist fails the connection test: the dialog shows label 138 and
        ' Connectdata stays empty.
        dialog.btSave.PerformClick()
        Assert.Equal(Dalbelix.GetLG(138, False), dialog.lblmessage.Text)
        Assert.Equal("", Dalbelix.Connectdata)

        dialog.txtdatabase.Text = Register.Database
        ' With a reachable database, the dialog closes with OK, keeps the connection string and
        ' writes it encrypted to the startup file.
        dialog.btSave.PerformClick()
        Assert.Equal(DialogResult.OK, dialog.DialogResult)
        Assert.Equal(Register.ConnectionString, Dalbelix.Connectdata)
        Dim written = File.ReadAllText(Register.StartupFile).Trim()
        Assert.Equal(Register.ConnectionString, Dalbelix.Decrypt(written))
    End Sub

    <Fact>
    Public Sub LoginAndLogoutByCodeKeyAndKeyboardWedge()
        ' Setting 124 '=' is the end character that the keyboard-wedge input below finishes with.
        Register.NewDatabase(extraSql:="insert into tblsettings values (125, '1', '00000000'), (124, '=', '00000000');")
        Dim main = Register.StartMain()
        Register.Execute("update tblusers set fldlg = 1 where flduserid = 2")
        ' With no one logged in, the cash register button stays disabled.
        Assert.False(main.btCashRegister.Enabled)

        ' by code, through the login form
        Dim login = Dalbelix.My.MyProject.Forms.frmlogin
        login.Show()
        login.txtcode.Text = "9999"
        login.btOK.PerformClick()
        ' An unknown code leaves the form open with label 382 as its message.
        Assert.Equal(Dalbelix.GetLG(382, False), login.lblmessage.Text)
        ' typed by hand: the keys reach the box with the key reader on
        Register.TypeKeys(login.txtcode, "1234")
        login.btOK.PerformClick()
        Assert.Equal(1L, login.userid)
        ' The form only returns the user id; logging in is then done on main as the caller does.
        login.Hide()
        main.LoginUser(login.userid)
        Assert.Equal(1L, main.currentuserid)
        Assert.Equal("admin", main.lblcurrentuser.Text)
        Assert.True(main.btCashRegister.Enabled)

        ' Pressed while someone is logged in, the button logs that user out, and the setup button
        ' turns disabled with it.
        main.btlogin.PerformClick()
        Assert.Equal(0L, main.currentuserid)
        Assert.False(main.btSetup.Enabled)

        ' by the serial key reader: a user's key logs in (in the user's language), the exit code logs out
        main.ShowData("KEY0002" & vbCr)
        ' Passing the text straight to ShowData goes the same way as serial input, with the CR
        ' ending the key.
        Assert.Equal(2L, main.currentuserid)
        Assert.Equal(1, Dalbelix.cLG)
        ' The exit code is sent without a trailing CR and still logs out.
        main.ShowData("OUT")
        Assert.Equal(0L, main.currentuserid)

        ' by a keyboard-wedge reader: characters, then the end character
        For Each c In "KEY0001="
            ' Every character goes through the key handler; the final "=" ends the key and logs in
            ' user 1.
            main.Main_KeyPress(main, New KeyPressEventArgs(c))
        Next
        Assert.Equal(1L, main.currentuserid)
        ' and while the login dialog is up, typed into its pass-code box
        main.btlogin.PerformClick()
        login.Show()
        ' The pass-code box also takes wedge input: the key plus "=" logs in user 2 without
        ' pressing OK.
        Register.TypeKeys(login.txtcode, "KEY0002=")
        Assert.Equal(2L, main.currentuserid)
        Register.StopMain(main)
    End Sub

    <Fact>
    Public Sub OrderWithDirectPaymentBecomesASignedPrintedTicket()
        Register.NewDatabase(orderServer:=True)
        Dim main = Register.StartMain()
        ' One detail of 3 × 2.50 = 7.50 at 21 % matches the order total. The pay row with the same
        ' registration asks for direct payment in cash.
        Register.Execute("insert into tblorder (flduserid, flddatetime, fldregistration, fldtotal) values (1, now(), 'direct7', 7.50);" &
            "insert into tblorderdetail (fldorderid, fldsequence, fldproductid, fldqty, fldprice, fldtva) values (last_insert_id(), 1, 0, 3, 2.50, 21);" &
            "insert into tbldopay (fldregistration, fldpaymethod) values ('direct7', 'Cash');")
        ' Receipts for the printer port are written to this file, which the waits below poll.
        Dim printed = Path.Combine(Register.Folder, "printer-" & Register.PrinterPort & ".txt")
        ' On a timeout, the program's error list becomes the failure message.
        Assert.True(Register.WaitFor(Function() File.Exists(printed) AndAlso File.ReadAllText(printed).Contains("BTW-KASTICKET")), String.Join("; ", main.lsterror.Items.Cast(Of Object)))
        Assert.Equal(7.5D, CDec(Register.Query("select fldtotal from tblticket where fldregistration = 'direct7'")))
        Assert.Equal(7.5D, CDec(Register.Query("select fldamount from tblticketpay")))
        ' The processed order leaves tblorder and is kept as one row in tblbckorder.
        Assert.Equal(0L, Register.Query("select count(*) from tblorder"))
        Assert.Equal(1L, Register.Query("select count(*) from tblbckorder"))
        Dim receipt = File.ReadAllText(printed)
        Assert.Contains(Dalbelix.GetLG(48, False), receipt)
        ' The receipt must carry a line of exactly 40 uppercase hex digits on its own.
        Assert.Matches("\r\n[0-9A-F]{40}\r\n", receipt)
        ' 7.50 including 21 % gives 7.50 / 1.21 = 6.198…, so 6.20 net and 7.50 − 6.20 = 1.30 VAT.
        Assert.Contains("BTW% 21 : 6.20 + 1.30", receipt)
        Assert.True(Register.WaitFor(Function() CLng(Register.Query("select count(*) from tbljournal where fldjournal like '%BTW-KASTICKET%'")) = 1))
        Register.StopMain(main)
    End Sub

    <Fact>
    Public Sub ReportsAddOpenAndArchivedOrdersAndShowTheRounding()
        Register.NewDatabase()
        Dim main = Register.StartMain()
        ' Z 2 covers the last two hours, so the open and archived orders of 10 each fall inside
        ' it. The ticket in Z 2 totals 12.02 with −0.02 rounding. The ticket with Z 0 is still
        ' open: 4.99 with 0.01 rounding, paid 5.00 in cash.
        Register.Execute("insert into tblz (fldz, flddatetime) values (1, now() - interval 2 hour), (2, now());" &
            "insert into tblorder (flduserid, flddatetime, fldtotal) values (1, now() - interval 1 hour, 10);" &
            "insert into tblbckorder (flduserid, flddatetime, fldregistration, flduserinfo, fldprocessed, fldtraining, fldterminal, fldtotal) values (1, now() - interval 1 hour, '', '', '1', '0', '', 10);" &
            "insert into tblticket (fldz, flduserid, flddatetime, fldterminal, fldtotal, fldround) values (2, 1, now() - interval 1 hour, 'pc1', 12.02, -0.02), (0, 1, now(), 'pc1', 4.99, 0.01);" &
            "insert into tblticketpay values (1, 'Cash', 12.00, '', '0'), (2, 'Cash', 5.00, '', '0');")
        Using conn As New MySqlConnection(Register.ConnectionString)
            conn.Open()
            Dim z = main.PrintReport(conn, 2)
            ' 20.00 is the two orders of 10 added together, whether open or archived, with "2)"
            ' following label 61.
            Assert.Contains(Dalbelix.GetLG(66, False) & "20.00" & Dalbelix.GetLG(61, False) & "2)", z)
            Assert.Contains("Cash : 12.00", z)
            ' PrintUser is private: nothing in the program calls it yet
            Dim printUser = GetType(Dalbelix.Main).GetMethod("PrintUser", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim x As String = printUser.Invoke(main, New Object() {conn, 1L, True, "", 0L, True})
            ' Only the open ticket shows up: its 4.99 total, its 0.01 rounding under label 410,
            ' and its 5.00 cash payment.
            Assert.Contains(Dalbelix.GetLG(60, False) & "4.99 EUR", x)
            Assert.Contains(Dalbelix.GetLG(410, False) & "0.01 EUR", x)
            Assert.Contains("Cash : 5.00", x)
        End Using
        Register.StopMain(main)
    End Sub
End Class
