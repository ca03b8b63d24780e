Imports System.Diagnostics
Imports MySql.Data.MySqlClient

''' <summary>The settings screen (load, save, devices, mail, Cassys sync, journal, Presys).</summary>
<Collection("register")>
Public Class SetupTests

    ''' <summary>
    ''' Taking the Register parameter ties this class to the "register" collection's shared fixture.
    ''' </summary>
    Public Sub New(register As Register)
    End Sub

    ''' <summary>A stand-in database from stubs/db, made afresh.</summary>
    Private Shared Sub StandInDatabase(name As String, file As String)
        ' The connection names no database, so it still opens when the database about to be
        ' dropped and recreated does not exist.
        Using conn As New MySqlConnection("server=127.0.0.1;uid=dalbelix;pwd=dalbelix;")
            conn.Open()
            ' Dropping, creating and selecting the database in one batch makes the script below
            ' run into an empty database. The script file is read from the test binaries' folder.
            Call New MySqlCommand("drop database if exists " & name & "; create database " & name & "; use " & name, conn).ExecuteNonQuery()
            Call New MySqlScript(conn, IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, file))).Execute()
        End Using
    End Sub

    ''' <summary>
    ''' Shows the screen without blocking. DoEvents lets its load handling run, so the controls hold
    ''' the loaded values when the caller reads them.
    ''' </summary>
    Private Shared Function OpenSetup() As Dalbelix.frmSetup
        Dim f As New Dalbelix.frmSetup()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Re-reads the settings into the program's globals over a fresh connection, so a screen opened
    ''' afterwards shows what the database holds rather than what was kept in memory.
    ''' </summary>
    Private Shared Sub ReloadSettings()
        Using conn As New MySqlConnection(Register.ConnectionString)
            conn.Open()
            Dalbelix.Module1.LoadSettings(conn)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsAreShownAndSavedAsGlobalAndTerminalRows()
        ' Settings(20) is not set: the rest of the screen still loads
        Register.NewDatabase(extraSql:="insert into tblsettings values (86, 'BYE', '" & My.Computer.Name & "'), (90, '7', '00000000'), (137, '2525', '00000000');")
        Dim main = Register.StartMain()
        ' With this terminal row, the screen's terminal grid has a header row plus one row, which
        ' is where the expected "2" and "hh1/admin" come from.
        Register.Execute("insert into tblapiterminal (fldterminal, fldused, fldpermanent, fldsince, fldlastuser, fldlastlogon) values ('hh1', '1', '0', now(), 1, now())")
        main.LoginUser(1)
        Dim shown As New List(Of String)
        ' The screen opens modally from the Setup button below, so the answerer must be registered
        ' first. The click then returns only once this lambda closes the screen with Home. Reading
        ' the shown values: "BYE" comes from the row 86 inserted for this machine, "7" from row 90
        ' and "2525" from row 137.
        AnswerDialog(Of Dalbelix.frmSetup)(Sub(f)
                                               shown.AddRange({f.txtCompany.Text, f.txtExitCode.Text, f.txtzerokey.Text, CStr(f.nmMailPort.Value), f.vsAPI(1, "fldterminal") & "/" & f.vsAPI(1, "lastuser"), CStr(f.vsAPI.Rows.Count)})
                                               ' the keyboard screen edits the zero key's value, with the label as its title
                                               AnswerDialog(Of Dalbelix.frmkeyboard)(Sub(k)
                                                                                         ' The keyboard screen is expected to show the label
                                                                                         ' as its title and the current value as its text,
                                                                                         ' giving "0-sleutel=7".
                                                                                         shown.Add(k.Text & "=" & k.txtresult.Text)
                                                                                         k.txtresult.Text = "9"
                                                                                         k.btOK.PerformClick()
                                                                                     End Sub)
                                               ' The nested keyboard answerer is registered before
                                               ' this double-click, because that screen is also
                                               ' modal.
                                               Register.Raise(f.txtzerokey, "OnDoubleClick", EventArgs.Empty)
                                               f.txtCompany.Text = "O'Brien \ Zonen"
                                               f.txtExitCode.Text = "UIT"
                                               f.NumericUpDown1.Value = 12
                                               f.txtProductionNumber.Text = "P-77"
                                               f.btSaveAll.PerformClick()
                                               f.btHome.PerformClick()
                                           End Sub)
        main.btSetup.PerformClick()
        Assert.Equal({"Dalbelix demo", "BYE", "7", "2525", "hh1/admin", "2", "0-sleutel=7"}, shown.ToArray())

        ' quotes and backslashes stored as typed; global and per-terminal rows
        Dim stored = Function(id As Integer, terminal As String) Register.Query("select fldvalue from tblsettings where fldid = " & id & " and fldterminal = '" & terminal & "'")
        ' Each lookup pairs an id with a terminal: the company name lands in the global row, while
        ' the exit code lands in the row for this machine's name.
        Assert.Equal("O'Brien \ Zonen", stored(2, "00000000"))
        Assert.Equal("UIT", stored(86, My.Computer.Name))
        Assert.Equal("9", stored(90, "00000000"))
        Assert.Equal("12", stored(75, "00000000"))
        Assert.Equal("P-77", stored(29, "00000000"))
        ' Exactly one action row must mention the start of saving the general settings, so one
        ' press of Save All logs it once.
        Assert.Equal(1L, Register.Query("select count(*) from tblactions where fldaction = 15 and fldinfo like '%START BEWAREN ALGEMENE INSTELLINGEN%'"))

        ' after a restart the screen shows what was saved
        ReloadSettings()
        ' Opened after ReloadSettings, so each value must come back from the database.
        Dim again = OpenSetup()
        Assert.Equal({"O'Brien \ Zonen", "UIT", "9", "12", "P-77"}, {again.txtCompany.Text, again.txtExitCode.Text, again.txtzerokey.Text, CStr(again.NumericUpDown1.Value), again.txtProductionNumber.Text})
        again.Close()
        Register.StopMain(main)
    End Sub

    <Fact>
    Public Sub DeviceTabsAreSavedPerTerminalInTheLayoutTheRegisterOpens()
        Register.NewDatabase()
        Dim main = Register.StartMain()
        Dim f = OpenSetup()
        f.chkbarcodeenabled.Checked = True
        f.cbcommbarcodebaudrate.Text = "19200"
        f.cbcommbarcodeport.Text = "/dev/ttyX"
        f.cbcommbarcodedatabits.Text = "7"
        f.cbcommbarcodestopbits.Text = "2"
        f.cbcommbarcodeparity.Text = "even"
        f.chkcommbarcodedtr.Checked = True
        f.cbcommbarcodehandshake.Text = "xonxoff"
        f.cbcommbarcodeendchar.Text = "CR"
        f.chkCommCustomerDisplayEnabled.Checked = True
        f.cbCommCustomerDisplayPort.Text = "/dev/ttyY"
        f.cbCommCustomerDisplayHandshake.Text = "rts"
        f.btSaveAll.PerformClick()
        f.Close()
        ' Joins the values of ids first to first + count - 1 for this machine, in id order. A row
        ' with no value shows as an empty field between commas.
        Dim row = Function(first As Integer, count As Integer) String.Join(",", Enumerable.Range(first, count).Select(Function(id) Register.Query("select fldvalue from tblsettings where fldid = " & id & " and fldterminal = '" & My.Computer.Name & "'")))
        ' active, baud, port, data bits, stop bits, parity, DTR, RTS, handshake, end char
        Assert.Equal("1,19200,/dev/ttyX,7,2,even,1,0,xonxoff,CR", row(43, 10))
        ' The customer display only had its active flag, port and handshake set, so baud, data
        ' bits, stop bits and parity stay empty and DTR and RTS save as 0.
        Assert.Equal("1,,/dev/ttyY,,,,0,0,rts", row(53, 9))
        ' The untouched key reader tab is still written per terminal: inactive, with 0 for its two
        ' checkboxes.
        Assert.Equal("0,,,,,,0,0,,", row(33, 10))

        ' After a reload, the checkboxes come back as True/False from the stored 1/0.
        ReloadSettings()
        f = OpenSetup()
        Assert.Equal({"True", "19200", "/dev/ttyX", "7", "2", "even", "True", "False", "xonxoff", "CR"},
                     {CStr(f.chkbarcodeenabled.Checked), f.cbcommbarcodebaudrate.Text, f.cbcommbarcodeport.Text, f.cbcommbarcodedatabits.Text, f.cbcommbarcodestopbits.Text, f.cbcommbarcodeparity.Text, CStr(f.chkcommbarcodedtr.Checked), CStr(f.chkcommbarcoderts.Checked), f.cbcommbarcodehandshake.Text, f.cbcommbarcodeendchar.Text})
        f.Close()
        Register.StopMain(main)
    End Sub

    <Fact>
    Public Sub TestMailArrivesAtTheMailServer()
        Dim folder = Path.Combine(Register.Folder, "mail")
        ' Starts a mail receiver on port 12525 that stores each received mail as a file in folder.
        ' Standard output is redirected so the next line can wait on it.
        Dim smtp = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" smtp 12525 {1}", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StandIns.exe"), folder)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            ' Blocks until the receiver writes its first line, which the test takes as the sign
            ' that it is listening before any mail is sent.
            smtp.StandardOutput.ReadLine()
            Register.NewDatabase()
            Dim main = Register.StartMain()
            Dim f = OpenSetup()
            f.txtMailadres.Text = "zaak@example.test"
            f.txtmailfrom.Text = "kassa@example.test"
            f.txtMailserver.Text = "127.0.0.1"
            f.nmMailPort.Value = 12525
            ' The result message box is modal, so its answer is registered before the click.
            AnswerMessages(DialogResult.OK)
            f.TabControl1.SelectedTab = f.tbExtra
            f.btTestMail.PerformClick()
            ' Single fails unless exactly one mail file arrived. The file holds the SMTP exchange,
            ' so the recipient shows in RCPT TO.
            Dim mail = File.ReadAllText(Directory.GetFiles(folder).Single())
            Assert.Contains("RCPT TO:<zaak@example.test>", mail)
            Assert.Contains("Subject: Testmail vanuit cassys", mail)
            f.Close()
            Register.StopMain(main)
        Finally
            ' Kills the receiver even when the test fails, so port 12525 is free for later runs.
            smtp.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub SyncCopiesGroupsAndProductsFromCassys()
        StandInDatabase("dalbelix_cassys_test", "cassys.sql")
        ' Settings 112–115 hold the source's server, database name and login, matching the
        ' database built on the line above.
        Register.NewDatabase(extraSql:="insert into tblsettings values (112, '127.0.0.1', '00000000'), (113, 'dalbelix_cassys_test', '00000000'), (114, 'dalbelix', '00000000'), (115, 'dalbelix', '00000000');")
        Dim main = Register.StartMain()
        Dim f = OpenSetup()
        ' The first box is answered Yes to go ahead, the second OK to close the report.
        AnswerMessages(DialogResult.Yes, DialogResult.OK)
        f.TabControl1.SelectedTab = f.tbExtra
        f.btSyncCassys.PerformClick()
        ' Only rows with ids above 900 are checked; the copied groups are expected there, at
        ' positions 11 and 12.
        Assert.Equal("Cassys dranken/11,Cassys snacks/12", Register.Query("select group_concat(concat(fldsalesgroup, '/', fldposition) order by fldsalesgroupid) from tblsalesgroups where fldsalesgroupid > 900"))
        ' VAT code 5 is 21 %, 3 is 6 %; positions count from 1
        Assert.Equal("Cassys cola/901/2.50/21/1,Cassys water/901/2.20/21/2,Cassys chips/902/1.80/6/1", Register.Query("select group_concat(concat(flddescription, '/', fldsalesgroupid, '/', fldprice1, '/', fldtva1, '/', fldsalespos) order by fldproductid) from tblproducts where fldproductid > 9000"))
        f.Close()
        Register.StopMain(main)
    End Sub

    <Fact>
    Public Sub JournalShowsTheChosenDay()
        Register.NewDatabase()
        Dim main = Register.StartMain()
        ' One entry is stamped now and one a day earlier, so the two dates pick them apart.
        Register.Execute("insert into tbljournal (flddatetime, fldjournal) values (now(), 'TICKET VANDAAG'), (now() - interval 1 day, 'TICKET GISTEREN')")
        Dim f = OpenSetup()
        Dim texts As New List(Of String)
        AnswerDialog(Of Dalbelix.frmReadJournal)(Sub(j)
                                                     texts.Add(j.txtjournal.Text)
                                                     j.DateTimePicker1.Value = Today.AddDays(-1)
                                                     texts.Add(j.txtjournal.Text)
                                                     j.btClose.PerformClick()
                                                 End Sub)
        f.TabControl1.SelectedTab = f.tbtools
        f.btReadJournal.PerformClick()
        Assert.Contains("TICKET VANDAAG", texts(0))
        Assert.DoesNotContain("TICKET GISTEREN", texts(0))
        Assert.Contains("TICKET GISTEREN", texts(1))
        Assert.DoesNotContain("TICKET VANDAAG", texts(1))
        f.Close()
        Register.StopMain(main)
    End Sub

    <Fact>
    Public Sub ZIsPushedToPresysPerVatRateWithoutTraining()
        StandInDatabase("dalbelix_presys_test", "presys.sql")
        ' Z 5 holds ticket 1 (2 × 2.50 = 5.00 at 21 and 1 × 12 = 12.00 at 12) and ticket 2, which
        ' is marked training. Ticket 3 belongs to Z 4. The expected push is therefore only
        ' "5/12/12.00,5/21/5.00": ticket 2's 100 and ticket 3's 50 must not appear.
        Register.NewDatabase(extraSql:="insert into tblsettings values (81, '127.0.0.1', '00000000'), (82, 'dalbelix_presys_test', '00000000'), (83, 'dalbelix', '00000000'), (84, 'dalbelix', '00000000'), (85, '1', '00000000');" &
            "insert into tblz (fldz, flddatetime) values (4, '2026-12-01 23:00'), (5, '2026-12-02 23:00');" &
            "insert into tblticket (fldticketid, fldz, flduserid, flddatetime, fldterminal, fldtraining) values (1, 5, 1, now(), 'pc', '0'), (2, 5, 1, now(), 'pc', '1'), (3, 4, 1, now(), 'pc', '0');" &
            "insert into tblticketdetail (fldticketid, fldindex, fldproductid, fldqty, fldprice, fldtva) values (1, 1, 4, 2, 2.50, 21), (1, 2, 6, 1, 12, 12), (2, 1, 4, 1, 100, 21), (3, 1, 4, 1, 50, 21);")
        Dim main = Register.StartMain()
        Dim f = OpenSetup()
        ' The assert expects fldz 5, so index 0 of the list must be Z 5. The message answerer is
        ' registered inside the dialog, before OK opens the confirm box (Yes) and the result box
        ' (OK).
        AnswerDialog(Of Dalbelix.frmExportZ)(Sub(x)
                                                 x.lstZ.SelectedIndex = 0
                                                 AnswerMessages(DialogResult.Yes, DialogResult.OK)
                                                 x.btOK.PerformClick()
                                             End Sub)
        f.TabControl1.SelectedTab = f.tbPresys
        f.btPushZToPresys.PerformClick()
        ' Reads the target database directly, not through the program.
        Using conn As New MySqlConnection("server=127.0.0.1;database=dalbelix_presys_test;uid=dalbelix;pwd=dalbelix;")
            conn.Open()
            Assert.Equal("5/12/12.00,5/21/5.00", New MySqlCommand("select group_concat(concat(fldz, '/', fldtva, '/', fldamount) order by fldtva) from tblkassaz", conn).ExecuteScalar())
        End Using
        f.Close()
        Register.StopMain(main)
    End Sub
End Class
