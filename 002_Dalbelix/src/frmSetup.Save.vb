Partial Public Class frmSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the form's controls into the shared Settings array by index and logs the change. It
    ''' then saves the login, barcode and customer display devices, writes one REPLACE statement
    ''' into tblsettings, and rewrites startup.txt in My Documents. Only the statement and the file
    ''' sit inside the Try. An exception from an assignment, the log or the three device calls is
    ''' not caught here and goes to the caller.
    ''' </summary>
    Private Sub SaveCommonSettings(ByVal dbconn As MySql.Data.MySqlClient.MySqlConnection)
        Settings(78) = txtLicence.Text
        ' The serial number is kept only when it is exactly seven characters long. "1234567" is
        ' stored as is, while "123456" or "12345678" stores an empty string rather than the
        ' partial value.
        If txtSerialNumber.Text.Length = 7 Then
            Settings(80) = txtSerialNumber.Text
        Else
            Settings(80) = ""
        End If

        Settings(2) = txtCompany.Text
        Settings(5) = txtTVA.Text
        Settings(3) = txtStreetnr.Text
        Settings(4) = txtzip.Text

        ' Settings 10 to 13 are also the parts of the connection string that is written to
        ' startup.txt at the end of this method.
        Settings(1) = txtServername.Text
        Settings(10) = txtHost.Text
        Settings(11) = txtDatabase.Text
        Settings(12) = txtUID.Text
        Settings(13) = txtPWD.Text
        Settings(86) = txtExitCode.Text

        ' IIf returns Object, so CType turns the chosen literal back into a String. Every checkbox
        ' in this method is saved as "1" or "0", which is the form that readers compare against.
        ' For example, btPushZToPresys_Click only offers the push when Settings(85) = "1".
        Settings(8) = CType(IIf(chkKeyboardInputs.Checked, "1", "0"), String)
        Settings(19) = CType(IIf(chkaskpriceforzero.Checked, "1", "0"), String)
        Settings(20) = CType(IIf(chkGroupDirect.Checked, "1", "0"), String)
        Settings(14) = txtlocation1.Text
        Settings(15) = txtlocation2.Text
        Settings(16) = txtlocation3.Text
        Settings(17) = txtlocation4.Text
        Settings(18) = txtlocation5.Text
        Settings(21) = txtCDT1.Text
        Settings(22) = txtCDT2.Text
        Settings(23) = CType(IIf(chkNumberOrderPrints.Checked, "1", "0"), String)
        Settings(24) = cbCommVSC.Text
        Settings(26) = txtVSC.Text
        Settings(27) = txtFDM.Text
        Settings(25) = txtPIN.Text
        Settings(29) = txtProductionNumber.Text

        Settings(30) = CType(IIf(chkAutoZ.Checked, "1", "0"), String)
        Settings(31) = CType(cbAutoZ.Text, String)

        Settings(62) = CType(IIf(chkNoPrint.Checked, "1", "0"), String)
        Settings(32) = CType(IIf(chkEjournalOnBlackbox.Checked, "1", "0"), String)

        Settings(68) = CType(IIf(chkReverseFavGroup.Checked, "1", "0"), String)

        Settings(62) = CType(IIf(chkNoPrint.Checked, "1", "0"), String)

        Settings(69) = txtexportfolder.Text

        Settings(70) = CType(IIf(chkExportZ.Checked, "1", "0"), String)

        ' The NumericUpDown value is a Decimal and becomes text through CType, so a value of 15 is
        ' stored as "15".
        Settings(75) = CType(NumericUpDown1.Value, String)
        Settings(76) = CType(IIf(chkPrintQrOnHoover.Checked, "1", "0"), String)
        Settings(77) = CType(IIf(chkQRcodeinvalidonticket.Checked, "1", "0"), String)

        Settings(81) = txtpresyshost.Text
        Settings(82) = txtpresysdatabase.Text
        Settings(83) = txtpresysuid.Text
        Settings(84) = txtpresyspwd.Text

        Settings(85) = CType(IIf(chkPushZtoPresys.Checked, "1", "0"), String)
        ' This stores the index of the language item, not its text, so it only stays meaningful
        ' while cbLG keeps its item order. With nothing selected, SelectedIndex is -1 and "-1" is
        ' saved.
        Settings(87) = CType(cbLG.SelectedIndex, String)

        Settings(88) = txtgroupwaiters.Text
        Settings(89) = CType(IIf(chkPrintOrderOverView.Checked, "1", "0"), String)


        Settings(90) = txtzerokey.Text
        Settings(91) = CType(IIf(chkStaff.Checked, "1", "0"), String)
        Settings(92) = CType(pnStaffMax.Value, String)


        Settings(94) = CType(IIf(chkHandleOrder.Checked, "1", "0"), String)

        Settings(126) = CType(IIf(chkDirectPayCash.Checked, "1", "0"), String)
        Settings(127) = CType(IIf(chkDirectPayVisa.Checked, "1", "0"), String)
        Settings(128) = CType(IIf(chkDirectPayMaestro.Checked, "1", "0"), String)
        Settings(129) = CType(IIf(chkDirectPayBancontact.Checked, "1", "0"), String)
        Settings(130) = CType(IIf(chkDirectPayToOrder.Checked, "1", "0"), String)

        Settings(132) = txtMailadres.Text
        Settings(131) = CType(IIf(chkMailZProducten.Checked, "1", "0"), String)

        Settings(95) = CType(IIf(chkRecycleTicket.Checked, "1", "0"), String)
        Settings(96) = CType(IIf(chkNowork.Checked, "1", "0"), String)
        Settings(97) = txtdiscountproduct.Text

        Settings(98) = CType(IIf(chkNoPrintZeroTicket.Checked, "1", "0"), String)
        Settings(99) = CType(IIf(chkPrintSubotalZeroLines.Checked, "1", "0"), String)
        Settings(100) = CType(IIf(chkNoOrderTicketForDirect.Checked, "1", "0"), String)

        Settings(101) = CType(IIf(chkKeyboardQwerty.Checked, "1", "0"), String)

        Settings(102) = CType(IIf(chkDoNotCheckUserCard.Checked, "1", "0"), String)
        Settings(103) = CType(IIf(chkNoTicketprints.Checked, "1", "0"), String)
        Settings(104) = txtPrinterRedirect.Text
        Settings(105) = CType(IIf(chkOrderBig.Checked, "1", "0"), String)

        Settings(106) = CType(IIf(chkOptions.Checked, "1", "0"), String)
        Settings(117) = CType(IIf(chkMessageVisible.Checked, "1", "0"), String)
        Settings(118) = txtCassysdescription.Text

        Settings(119) = txtSynchost.Text
        Settings(120) = txtSyncDatabase.Text
        Settings(121) = txtSyncUID.Text
        Settings(122) = txtSyncPWD.Text

        ' The three option buttons map onto two flags: neither, 107 only, or 116 only. At most one
        ' flag is "1". When none of the three is checked, both flags keep whatever values they
        ' held before.
        If optNotVisible.Checked Then
            Settings(107) = "0"
            Settings(116) = "0"
        ElseIf optmeeneemvisible.Checked Then
            Settings(107) = "1"
            Settings(116) = "0"
        ElseIf optBarcodesearchvisible.Checked Then
            Settings(107) = "0"
            Settings(116) = "1"
        End If

        ' Each link row is packed into one setting as link, then "#;#", then process. A row with
        ' link "portal" and process "app.exe" is stored as "portal#;#app.exe". Only grid rows 1 to
        ' 3 are saved, into settings 108 to 110.
        Settings(108) = vsLink(1, "link") & "#;#" & vsLink(1, "process")
        Settings(109) = vsLink(2, "link") & "#;#" & vsLink(2, "process")
        Settings(110) = vsLink(3, "link") & "#;#" & vsLink(3, "process")
        Settings(111) = CType(IIf(chkMenuPriceAlwaysPossible.Checked, "1", "0"), String)


        Settings(112) = txtCassyshost.Text
        Settings(113) = txtCassysdatabase.Text
        Settings(114) = txtcassysuid.Text
        Settings(115) = txtcassyspwd.Text


        Settings(123) = CType(IIf(chkExportAsShop.Checked, "1", "0"), String)
        Settings(124) = txtHIDEndChar.Text

        Settings(125) = CType(IIf(chkHIDReader.Checked, "1", "0"), String)
        Settings(133) = CType(IIf(chkCalcReturn.Checked, "1", "0"), String)

        Settings(138) = CType(IIf(chkUseSSL.Checked, "1", "0"), String)
        ' The port is stored as text, for example 25 becomes "25". btTestMail_Click reads
        ' nmMailPort directly, so a test mail uses the on-screen values even before they are
        ' saved.
        Settings(137) = CType(nmMailPort.Value, String)
        Settings(139) = CType(txtmailfrom.Text, String)

        Settings(134) = txtMailserver.Text
        Settings(135) = txtMailUser.Text
        Settings(136) = txtmailpwd.Text

        Settings(145) = CType(IIf(chkTicketToBARDirect.Checked, "1", "0"), String)

        Settings(152) = CType(IIf(chkSortSales.Checked, "1", "0"), String)
        Settings(153) = CType(IIf(chkSumProductsOnTicket.Checked, "1", "0"), String)
        Settings(154) = CType(IIf(chkPrintCashRefund.Checked, "1", "0"), String)

        ' The log text is built by concatenating EJL results. Level 1 marks the start and end
        ' lines, and level 2 is used for each entry. Flags are mostly shown as ja or nee.
        Dim BewaarLog As String = EJL("START BEWAREN ALGEMENE INSTELLINGEN", 1)
        BewaarLog = BewaarLog & EJL("licentie : " & Settings(78), 2)
        BewaarLog = BewaarLog & EJL("Serieel nummer : " & Settings(80), 2)
        BewaarLog = BewaarLog & EJL("bedrijf : " & Settings(2), 2)
        BewaarLog = BewaarLog & EJL("BTW : " & Settings(5), 2)
        BewaarLog = BewaarLog & EJL("adres : " & Settings(3), 2)
        BewaarLog = BewaarLog & EJL("postcode : " & Settings(4), 2)
        ' Settings(6) is not assigned in this method, so the log shows whatever value the array
        ' already held.
        BewaarLog = BewaarLog & EJL("remote url : " & Settings(6), 2)
        BewaarLog = BewaarLog & EJL("servername : " & Settings(1), 2)
        BewaarLog = BewaarLog & EJL("host : " & Settings(10), 2)
        BewaarLog = BewaarLog & EJL("database : " & Settings(11), 2)
        BewaarLog = BewaarLog & EJL("uid : " & Settings(12), 2)
        ' The database password and, further down, the PIN are logged as a fixed mask, so their
        ' values never enter the log text.
        BewaarLog = BewaarLog & EJL("pwd : ******", 2)
        BewaarLog = BewaarLog & EJL("exitcode : " & Settings(86), 2)

        BewaarLog = BewaarLog & EJL("keyboardinputs : " & IIf(Settings(8) = "1", "ja", "nee"), 2)
        BewaarLog = BewaarLog & EJL("locatie 1 : " & Settings(14), 2)
        BewaarLog = BewaarLog & EJL("locatie 2 : " & Settings(15), 2)
        BewaarLog = BewaarLog & EJL("locatie 3 : " & Settings(16), 2)
        BewaarLog = BewaarLog & EJL("locatie 4 : " & Settings(17), 2)
        BewaarLog = BewaarLog & EJL("locatie 5 : " & Settings(18), 2)
        BewaarLog = BewaarLog & EJL("prijs bij 0 : " & IIf(Settings(19) = "1", "ja", "nee"), 2)
        BewaarLog = BewaarLog & EJL("groep direct : " & IIf(Settings(20) = "1", "ja", "nee"), 2)
        BewaarLog = BewaarLog & EJL("CDT1 : " & Settings(21), 2)
        BewaarLog = BewaarLog & EJL("CDT2 : " & Settings(22), 2)
        BewaarLog = BewaarLog & EJL("nummering besteltickets : " & IIf(Settings(23) = "1", "ja", "nee"), 2)
        BewaarLog = BewaarLog & EJL("poort FDM : " & Settings(24), 2)
        BewaarLog = BewaarLog & EJL("VSC : " & Settings(26), 2)
        BewaarLog = BewaarLog & EJL("FDM : " & Settings(27), 2)
        BewaarLog = BewaarLog & EJL("PIN : ******", 2)

        BewaarLog = BewaarLog & EJL("productienummer : " & Settings(29), 2)

        BewaarLog = BewaarLog & EJL("auto z : " & IIf(Settings(30) = "1", "ja", "nee"), 2)
        BewaarLog = BewaarLog & EJL("auto Z tijd : " & Settings(31), 2)

        BewaarLog = BewaarLog & EJL("Geen besteltickets printen : " & IIf(Settings(62) = "1", "ja", "nee"), 2)
        BewaarLog = BewaarLog & EJL("omgekeerde groep volgorde : " & IIf(Settings(68) = "1", "ja", "nee"), 2)
        BewaarLog = BewaarLog & EJL("Facturatie exort map : " & Settings(69), 2)
        BewaarLog = BewaarLog & EJL("Export Z naar XML : " & IIf(Settings(70) = "1", "ja", "nee"), 2)

        BewaarLog = BewaarLog & EJL("geldigheidduur QR code : " & Settings(75), 2)
        ' Unlike most flags, settings 76 and 77 are logged as the raw "1" or "0".
        BewaarLog = BewaarLog & EJL("Print QR bij wrijven over tafel : " & Settings(76), 2)
        BewaarLog = BewaarLog & EJL("QR-code ongeldig maken bij afrekenen tafel : " & Settings(77), 2)

        BewaarLog = BewaarLog & EJL("0-Sleutel : " & Settings(90), 2)
        BewaarLog = BewaarLog & EJL("Verbruik personeel : " & Settings(91), 2)

        BewaarLog = BewaarLog & EJL("EINDE BEWAREN ALGEMENE INSTELLINGEN", 1)
        ' The whole log is handed over in a single call, before the settings statement is built.
        ' The log is therefore passed on even when the later REPLACE fails.
        SaveConfigLog(dbconn, BewaarLog)

        ' All three device saves run before the settings statement and outside its Try. An
        ' exception from them stops the method before tblsettings or startup.txt are touched.
        SaveLoginDevice(dbconn)
        SaveBarcodeDevice(dbconn)
        SaveCustomerdisplayDevice(dbconn)

        Try
            ' REPLACE overwrites a row whose primary or unique key matches instead of failing on a
            ' duplicate. Every row is written with fldsync set to 0.
            Dim sqlstring As String = "replace into tblsettings (fldid,fldvalue,fldterminal,fldsync) values "
            ' Ids 1 to 32 are written under the terminal value '00000000', and ids 33 to 64 under
            ' this computer's name. Any id in these ranges that this method does not assign, such
            ' as 6, 9 or 33, is still written with whatever Settings already holds.
            For dbwaarde = 1 To 32
                ' The comma goes before every row except the very first. In the second loop
                ' dbwaarde is always above 1, so its rows join onto the first loop's rows with a
                ' comma.
                If dbwaarde > 1 Then
                    sqlstring = sqlstring & ","
                End If
                ' Values are passed through PrepareForQuery and placed inside single quotes in the
                ' SQL text. For example, id 5 with value "ABC" becomes (5,'ABC','00000000',0).
                sqlstring = sqlstring & "(" & dbwaarde & ",'" & PrepareForQuery(Settings(dbwaarde)) & "','00000000',0)"
            Next dbwaarde

            ' This range includes ids such as 62 that are set above but stored per computer, so a
            ' different machine reads its own row for them.
            For dbwaarde = 33 To 64
                If dbwaarde > 1 Then
                    sqlstring = sqlstring & ","
                End If
                sqlstring = sqlstring & "(" & dbwaarde & ",'" & PrepareForQuery(Settings(dbwaarde)) & "','" & My.Computer.Name & "',0)"
            Next dbwaarde

            ' From here on, each id is added by hand with a leading comma. Ids 67, 68, 80, 86,
            ' 103, 104, 108 to 110, 117, 124 and 125 use the computer name; the rest use
            ' '00000000'. No id is listed twice, so the order of rows does not change the result.
            ' Ids that are not listed, such as 65, 66, 71 to 74, 79, 93 and 140 to 151, are not
            ' written by this method.
            sqlstring = sqlstring & ",(" & 67 & ",'" & PrepareForQuery(Settings(67)) & "','" & My.Computer.Name & "',0)"
            sqlstring = sqlstring & ",(" & 68 & ",'" & PrepareForQuery(Settings(68)) & "','" & My.Computer.Name & "',0)"
            sqlstring = sqlstring & ",(" & 69 & ",'" & PrepareForQuery(Settings(69)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 70 & ",'" & PrepareForQuery(Settings(70)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 77 & ",'" & PrepareForQuery(Settings(77)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 76 & ",'" & PrepareForQuery(Settings(76)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 75 & ",'" & PrepareForQuery(Settings(75)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 78 & ",'" & PrepareForQuery(Settings(78)) & "','00000000',0)"
            ' The serial number is stored per computer, while the licence on the line above is
            ' stored under '00000000'.
            sqlstring = sqlstring & ",(" & 80 & ",'" & PrepareForQuery(Settings(80)) & "','" & My.Computer.Name & "',0)"
            sqlstring = sqlstring & ",(" & 81 & ",'" & PrepareForQuery(Settings(81)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 82 & ",'" & PrepareForQuery(Settings(82)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 83 & ",'" & PrepareForQuery(Settings(83)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 84 & ",'" & PrepareForQuery(Settings(84)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 85 & ",'" & PrepareForQuery(Settings(85)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 86 & ",'" & PrepareForQuery(Settings(86)) & "','" & My.Computer.Name & "',0)"
            sqlstring = sqlstring & ",(" & 87 & ",'" & PrepareForQuery(Settings(87)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 88 & ",'" & PrepareForQuery(Settings(88)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 89 & ",'" & PrepareForQuery(Settings(89)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 90 & ",'" & PrepareForQuery(Settings(90)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 91 & ",'" & PrepareForQuery(Settings(91)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 92 & ",'" & PrepareForQuery(Settings(92)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 94 & ",'" & PrepareForQuery(Settings(94)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 95 & ",'" & PrepareForQuery(Settings(95)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 96 & ",'" & PrepareForQuery(Settings(96)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 97 & ",'" & PrepareForQuery(Settings(97)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 98 & ",'" & PrepareForQuery(Settings(98)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 100 & ",'" & PrepareForQuery(Settings(100)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 99 & ",'" & PrepareForQuery(Settings(99)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 101 & ",'" & PrepareForQuery(Settings(101)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 102 & ",'" & PrepareForQuery(Settings(102)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 103 & ",'" & PrepareForQuery(Settings(103)) & "','" & My.Computer.Name & "',0)"
            sqlstring = sqlstring & ",(" & 104 & ",'" & PrepareForQuery(Settings(104)) & "','" & My.Computer.Name & "',0)"
            sqlstring = sqlstring & ",(" & 117 & ",'" & PrepareForQuery(Settings(117)) & "','" & My.Computer.Name & "',0)"
            sqlstring = sqlstring & ",(" & 105 & ",'" & PrepareForQuery(Settings(105)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 106 & ",'" & PrepareForQuery(Settings(106)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 107 & ",'" & PrepareForQuery(Settings(107)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 116 & ",'" & PrepareForQuery(Settings(116)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 108 & ",'" & PrepareForQuery(Settings(108)) & "','" & My.Computer.Name & "',0)"
            sqlstring = sqlstring & ",(" & 109 & ",'" & PrepareForQuery(Settings(109)) & "','" & My.Computer.Name & "',0)"
            sqlstring = sqlstring & ",(" & 110 & ",'" & PrepareForQuery(Settings(110)) & "','" & My.Computer.Name & "',0)"
            sqlstring = sqlstring & ",(" & 111 & ",'" & PrepareForQuery(Settings(111)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 112 & ",'" & PrepareForQuery(Settings(112)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 113 & ",'" & PrepareForQuery(Settings(113)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 114 & ",'" & PrepareForQuery(Settings(114)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 118 & ",'" & PrepareForQuery(Settings(118)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 115 & ",'" & PrepareForQuery(Settings(115)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 119 & ",'" & PrepareForQuery(Settings(119)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 120 & ",'" & PrepareForQuery(Settings(120)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 121 & ",'" & PrepareForQuery(Settings(121)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 123 & ",'" & PrepareForQuery(Settings(123)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 124 & ",'" & PrepareForQuery(Settings(124)) & "','" & My.Computer.Name & "',0)"
            sqlstring = sqlstring & ",(" & 129 & ",'" & PrepareForQuery(Settings(129)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 126 & ",'" & PrepareForQuery(Settings(126)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 128 & ",'" & PrepareForQuery(Settings(128)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 130 & ",'" & PrepareForQuery(Settings(130)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 127 & ",'" & PrepareForQuery(Settings(127)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 132 & ",'" & PrepareForQuery(Settings(132)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 131 & ",'" & PrepareForQuery(Settings(131)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 133 & ",'" & PrepareForQuery(Settings(133)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 139 & ",'" & PrepareForQuery(Settings(139)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 134 & ",'" & PrepareForQuery(Settings(134)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 135 & ",'" & PrepareForQuery(Settings(135)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 136 & ",'" & PrepareForQuery(Settings(136)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 137 & ",'" & PrepareForQuery(Settings(137)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 138 & ",'" & PrepareForQuery(Settings(138)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 125 & ",'" & PrepareForQuery(Settings(125)) & "','" & My.Computer.Name & "',0)"
            sqlstring = sqlstring & ",(" & 145 & ",'" & PrepareForQuery(Settings(145)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 152 & ",'" & PrepareForQuery(Settings(152)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 153 & ",'" & PrepareForQuery(Settings(153)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 154 & ",'" & PrepareForQuery(Settings(154)) & "','00000000',0)"
            sqlstring = sqlstring & ",(" & 122 & ",'" & PrepareForQuery(Settings(122)) & "','00000000',0)"

            ' All rows form one statement and are sent in a single ExecuteNonQuery call.
            sqlstring = sqlstring & ";"

            Dim dbcomm As New MySql.Data.MySqlClient.MySqlCommand(sqlstring, dbconn)
            dbcomm.ExecuteNonQuery()


            ' This line is reached only after the statement has run without an exception. A failed
            ' REPLACE jumps to the Catch, so the file is left unchanged.
            Dim Tekstbestand As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\startup.txt"
            ' StreamWriter with just a path overwrites any existing startup.txt, so the file holds
            ' only the latest connection line.
            Dim FileWrite As New System.IO.StreamWriter(Tekstbestand)
            ' The line is built from host, user, password and database as entered. For example,
            ' host "db1", uid "pos", pwd "x" and database "shop" give
            ' "server=db1;uid=pos;pwd=x;database=shop;".
            Dim ConnString As String = "server=" & Settings(10) & ";uid=" & Settings(12) & ";pwd=" & Settings(13) & ";database=" & Settings(11) & ";"
            FileWrite.WriteLine(ConnString)
            FileWrite.Close()
        Catch ex As Exception
            ' A failure in the statement or the file write is shown in a message box and the
            ' method then returns normally. The caller therefore gets no signal beyond that box.
            MessageBox.Show(ex.Message, GetLG(3, True), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
End Class
