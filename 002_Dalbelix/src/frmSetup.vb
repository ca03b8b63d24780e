' Copies the shared Settings array into the setup form's text boxes, check boxes, option buttons,
' numeric fields and grids, and writes defaults back into that array for a few empty entries.
' While doing so it builds a configuration log string from EJL calls and stores it with
' SaveConfigLog on the given MySQL connection. It then fills the vsAPI grid from tblapiterminal
' through the same connection. One error handler covers the whole routine: it reports the error,
' closes any open reader and saves the log built so far.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.IO.Ports
Imports FennoLia
Imports ChilkatDotNet4
Imports acs.Pkcs11
Imports MySql.Data.MySqlClient
Imports System.Net.Mail
Imports incrementsDLL
Imports System.text.RegularExpressions
Imports System.Net.NetworkInformation
Imports Net.Pkcs11
Imports jkIpEcr

Partial Public Class frmSetup
 ''' <summary>
 ''' Expects dbconn to be open, since it is used both to save the log and to run the terminal query.
 ''' Settings entries are read by fixed index, and each index keeps one meaning across the control
 ''' assignments and the log lines.
 ''' </summary>
 Private Sub GetCommonSettings(ByVal dbconn As MySqlConnection)
        ' Any runtime error jumps straight to err_handler and skips every later step. Controls
        ' already filled keep their new values, and the log and grid steps that follow the failing
        ' line never run.
        On Error GoTo err_handler
        Dim eventlogstr As String
        Dim strSQL As String
        Dim cmd As MySqlCommand
        Dim dbReader As MySqlDataReader
        Dim row As Integer
        ' eventlogstr gathers every EJL result in order: level 1 for the start and end markers, 2
        ' for each setting and 3 for the error entry.
        eventlogstr = EJL("START OPHALEN ALGEMENE INSTELLINGEN", 1)

        '1
        'licence
        txtLicence.Text = Settings(78)
        'serie
        txtSerialNumber.Text = Settings(80)
        ' The serial number is locked only when it is exactly 7 characters long. There is no Else
        ' branch, so a field locked by an earlier call stays locked even when the new value is
        ' shorter.
        If txtSerialNumber.Text.Length = 7 Then
            txtSerialNumber.ReadOnly = True
        End If
        'licence
        If txtLicence.Text.Length = 7 Then
            ' The licence field, unlike the serial, is unlocked again when its length is not 7.
            ' For example, a 6-character value leaves it editable.
            txtLicence.ReadOnly = True
        Else
            txtLicence.ReadOnly = False
        End If
        '2
        'company
        txtCompany.Text = Settings(2)
        'BTW
        txtTVA.Text = Settings(5)
        'address
        txtStreetnr.Text = Settings(3)
        '3
        'zip
        txtzip.Text = Settings(4)
        '4
        'servername
        txtServername.Text = Settings(1)
        '5
        'host
        txtHost.Text = Settings(10)
        '6
        'database
        txtDatabase.Text = Settings(11)
        '7
        'uid
        txtUID.Text = Settings(12)
        '8 
        'pwd
        txtPWD.Text = Settings(13)
        '9 
        'exitcode
        txtExitCode.Text = Settings(86)
        '10
        'keyboardinputs
        chkKeyboardInputs.Checked = IIf(Settings(8) = "1", True, False)
        '11
        'locaties
        txtlocation1.Text = Settings(14)
        txtlocation2.Text = Settings(15)
        txtlocation3.Text = Settings(16)
        txtlocation4.Text = Settings(17)
        txtlocation5.Text = Settings(18)
        '12
        'ask price when last price = zero
        chkaskpriceforzero.Checked = IIf(Settings(19) = "1", True, False)
        '13
        'Direct to maaltijd
        chkGroupDirect.Checked = IIf(Settings(20) = "1", True, False)
        '14-15
        'cdt1
        txtCDT1.Text = Settings(21)
        'cdt2
        txtCDT2.Text = Settings(22)
        '16
        'number orderprints
        chkNumberOrderPrints.Checked = IIf(Settings(23) = "1", True, False)
        '17
        'FDM port
        If Settings(24) = "" Then Settings(24) = "GEEN"
        ' An empty port is stored back into Settings(24) as "GEEN" just before this line, so the
        ' log line for the FDM port also shows "GEEN" rather than an empty value.
        cbCommVSC.Text = Settings(24)
        If Settings(24) <> "GEEN" Then
            ' Item 0 is removed each time a port other than "GEEN" is configured. Nothing here
            ' puts the item back, so each repeated call on the same form drops one more item.
            cbCommVSC.Items.RemoveAt(0)
        End If
        '18
        'VSC
        txtVSC.Text = Settings(26)
        '19
        'fdm
        txtFDM.Text = Settings(27)
        '20
        'PIN
        txtPIN.Text = Settings(25)
        '21
        'production number
        txtProductionNumber.Text = Settings(29)
        '22
        'auto Z toggle
        chkAutoZ.Checked = IIf(Settings(30) = "1", True, False)
        If Settings(31) = "" Then Settings(31) = "05:00"
        ' An empty auto-Z time defaults to "05:00" and is written back into Settings(31). The log
        ' therefore reports that time as well.
        cbAutoZ.Text = Settings(31)
        'GEEN BESTELTICKET
        chkNoPrint.Checked = IIf(Settings(62) = "1", True, False)
        '23
        'ejournal/blackbox
        chkEjournalOnBlackbox.Checked = IIf(Settings(32) = "1", True, False)
        '24
        'Omgekeerde product volgorde
        chkReverseFavGroup.Checked = IIf(Settings(68) = "1", True, False)
        '25
        'Folder for export invoices
        txtexportfolder.Text = Settings(69)
        '26
        'Export Z amounts to XML
        chkExportZ.Checked = IIf(Settings(70) = "1", True, False)
        '27
        NumericUpDown1.Value = CInt(Settings(75))
        'schakel 27
        chkPrintQrOnHoover.Checked = IIf(Settings(76) = "1", True, False)
        '28
        chkQRcodeinvalidonticket.Checked = IIf(Settings(77) = "1", True, False)
        '29
        txtpresyshost.Text = Settings(81)
        '30
        txtpresysdatabase.Text = Settings(82)
        '31
        txtpresysuid.Text = Settings(83)
        '32 
        txtpresyspwd.Text = Settings(84)
        '32
        chkPushZtoPresys.Checked = IIf(Settings(85) = "1", True, False)
        '33
        txtgroupwaiters.Text = Settings(88)
        '34
        chkPrintOrderOverView.Checked = IIf(Settings(89) = "1", True, False)
        '35
        txtzerokey.Text = Settings(90)
        '36 . . 37
        If Settings(87) = "" Then Settings(87) = "0"
        ' An empty value defaults to index 0. A non-numeric value, or an index beyond the item
        ' count, raises an error that sends control to err_handler.
        cbLG.SelectedIndex = CInt(Settings(87))
        'disable / enable personeel
        chkStaff.Checked = IIf(Settings(91) = "1", True, False)

        ' As with every flag here, only the exact string "1" checks the box. "0", an empty string
        ' or any other text leaves it unchecked.
        chkHandleOrder.Checked = IIf(Settings(94) = "1", True, False)
        chkDirectPayCash.Checked = IIf(Settings(126) = "1", True, False)
        chkDirectPayVisa.Checked = IIf(Settings(127) = "1", True, False)
        chkDirectPayMaestro.Checked = IIf(Settings(128) = "1", True, False)
        chkDirectPayBancontact.Checked = IIf(Settings(129) = "1", True, False)
        chkDirectPayToOrder.Checked = IIf(Settings(130) = "1", True, False)
        chkRecycleTicket.Checked = IIf(Settings(95) = "1", True, False)
        chkNowork.Checked = IIf(Settings(96) = "1", True, False)
        txtdiscountproduct.Text = Settings(97)
        chkNoPrintZeroTicket.Checked = IIf(Settings(98) = "1", True, False)
        chkPrintSubotalZeroLines.Checked = IIf(Settings(99) = "1", True, False)
        chkNoOrderTicketForDirect.Checked = IIf(Settings(100) = "1", True, False)
        chkKeyboardQwerty.Checked = IIf(Settings(101) = "1", True, False)
        chkDoNotCheckUserCard.Checked = IIf(Settings(102) = "1", True, False)
        chkNoTicketprints.Checked = IIf(Settings(103) = "1", True, False)
        chkOrderBig.Checked = IIf(Settings(105) = "1", True, False)
        chkOptions.Checked = IIf(Settings(106) = "1", True, False)
        txtPrinterRedirect.Text = Settings(104)
        chkMessageVisible.Checked = IIf(Settings(117) = "1", True, False)
        txtCassysdescription.Text = Settings(118)
        txtSynchost.Text = Settings(119)
        txtSyncDatabase.Text = Settings(120)
        txtSyncUID.Text = Settings(121)
        txtSyncPWD.Text = Settings(122)
        chkHIDReader.Checked = IIf(Settings(125) = "1", True, False)
        ' An empty end character falls back to "=". Any other stored value is shown unchanged.
        txtHIDEndChar.Text = IIf(Settings(124) = "", "=", Settings(124))
        ' The options are tested in priority order. When Settings(107) and Settings(116) are both
        ' "1", only optmeeneemvisible is chosen. When neither is "1", optNotVisible is chosen.
        If Settings(107) = "1" Then
            optmeeneemvisible.Checked = True
        Else
            If Settings(116) = "1" Then
                optBarcodesearchvisible.Checked = True
            Else
                optNotVisible.Checked = True
            End If
        End If
        'cassyshost
        txtCassyshost.Text = Settings(112)
        '11
        'cassysdatabase
        txtCassysdatabase.Text = Settings(113)
        '12
        'cassysuid
        txtcassysuid.Text = Settings(114)
        '13
        'cassyspwd
        txtcassyspwd.Text = Settings(115)
        '14 TO 17
        splitlink(Settings(108), vsLink.Item(1, "link"), vsLink.Item(1, "process"))
        ' Settings 108, 109 and 110 go to vsLink rows 1, 2 and 3, each using that row's "link" and
        ' "process" cells.
        splitlink(Settings(109), vsLink.Item(2, "link"), vsLink.Item(2, "process"))
        splitlink(Settings(110), vsLink.Item(3, "link"), vsLink.Item(3, "process"))
        chkMenuPriceAlwaysPossible.Checked = IIf(Settings(111) = "1", True, False)
        '19
        chkExportAsShop.Checked = IIf(Settings(123) = "1", True, False)
        'email address
        txtMailadres.Text = Settings(132)
        'mail zproducten
        chkMailZProducten.Checked = IIf(Settings(131) = "1", True, False)
        'print change calculation
        chkCalcReturn.Checked = IIf(Settings(133) = "1", True, False)
        'use ssl
        chkUseSSL.Checked = IIf(Settings(138) = "1", True, False)
        'ticket to bardirect
        chkTicketToBARDirect.Checked = IIf(Settings(145) = "1", True, False)
        'sum products on ticket
        chkSumProductsOnTicket.Checked = IIf(Settings(153) = "1", True, False)
        'sort sales
        chkSortSales.Checked = IIf(Settings(152) = "1", True, False)
        'print cash refund
        chkPrintCashRefund.Checked = IIf(Settings(154) = "1", True, False)
        'Mail port
        If IsNumeric(Settings(137)) Then
            ' The numeric text is converted implicitly to the control's value. A non-numeric entry
            ' falls back to 25. A number outside the control's Minimum/Maximum raises an error
            ' that goes to err_handler.
            nmMailPort.Value = Settings(137)
        Else
            nmMailPort.Value = 25
        End If
        'mail from
        txtmailfrom.Text = Settings(139)
        'smtp
        txtMailserver.Text = Settings(134)
        txtMailUser.Text = Settings(135)
        txtmailpwd.Text = Settings(136)
        If IsNumeric(Settings(92)) Then
            ' The same numeric check applies here, with 25 as the fallback when Settings(92) is
            ' not numeric.
            pnStaffMax.Value = CSng(Settings(92))
        Else
            pnStaffMax.Value = 25
        End If

        ' Only a subset of the settings loaded above is logged, and the password is masked.
        ' Settings(6) is logged although no control above shows it.
        eventlogstr &= EJL("licentie : " & Settings(78), 2)
        eventlogstr &= EJL("Serieel nummer : " & Settings(80), 2)
        eventlogstr &= EJL("bedrijf : " & Settings(2), 2)
        eventlogstr &= EJL("BTW : " & Settings(5), 2)
        eventlogstr &= EJL("adres : " & Settings(3), 2)
        eventlogstr &= EJL("postcode : " & Settings(4), 2)
        eventlogstr &= EJL("remote url : " & Settings(6), 2)
        eventlogstr &= EJL("servername : " & Settings(1), 2)
        eventlogstr &= EJL("host : " & Settings(10), 2)
        eventlogstr &= EJL("database : " & Settings(11), 2)
        eventlogstr &= EJL("uid : " & Settings(12), 2)
        eventlogstr &= EJL("pwd : ******", 2)
        eventlogstr &= EJL("exitcode : " & Settings(86), 2)
        eventlogstr &= EJL("keyboardinputs : " & IIf(Settings(8) = "1", "ja", "nee"), 2)
        eventlogstr &= EJL("locatie 1 : " & Settings(14), 2)
        eventlogstr &= EJL("locatie 2 : " & Settings(15), 2)
        eventlogstr &= EJL("locatie 3 : " & Settings(16), 2)
        eventlogstr &= EJL("locatie 4 : " & Settings(17), 2)
        eventlogstr &= EJL("locatie 5 : " & Settings(18), 2)
        eventlogstr &= EJL("prijs bij 0 : " & IIf(Settings(19) = "1", "ja", "nee"), 2)
        eventlogstr &= EJL("groep direct : " & IIf(Settings(20) = "1", "ja", "nee"), 2)
        eventlogstr &= EJL("CDT1 : " & Settings(21), 2)
        eventlogstr &= EJL("CDT2 : " & Settings(22), 2)
        eventlogstr &= EJL("nummering besteltickets : " & IIf(Settings(23) = "1", "ja", "nee"), 2)
        eventlogstr &= EJL("poort FDM : " & Settings(24), 2)
        eventlogstr &= EJL("VSC : " & Settings(26), 2)
        eventlogstr &= EJL("FDM : " & Settings(27), 2)
        eventlogstr &= EJL("PIN : " & Settings(25), 2)
        eventlogstr &= EJL("productienummer : " & Settings(29), 2)
        eventlogstr &= EJL("auto z : " & IIf(Settings(30) = "1", "ja", "nee"), 2)
        eventlogstr &= EJL("auto Z tijd : " & Settings(31), 2)
        eventlogstr &= EJL("Geen besteltickets printen : " & IIf(Settings(62) = "1", "ja", "nee"), 2)
        eventlogstr &= EJL("omgekeerde groep volgorde : " & IIf(Settings(68) = "1", "ja", "nee"), 2)
        eventlogstr &= EJL("Facturatie export map : " & Settings(69), 2)
        eventlogstr &= EJL("Export Z naar XML : " & IIf(Settings(70) = "1", "ja", "nee"), 2)
        eventlogstr &= EJL("geldigheidduur QR code : " & Settings(75), 2)
        eventlogstr &= EJL("Print QR bij wrijven over tafel : " & Settings(76), 2)
        eventlogstr &= EJL("QR-code ongeldig maken bij afrekenen tafel : " & Settings(77), 2)
        eventlogstr &= EJL("0-Sleutel : " & Settings(90), 2)
        eventlogstr &= EJL("Verbruik personeel : " & Settings(91), 2)
        eventlogstr &= EJL("EINDE OPHALEN ALGEMENE INSTELLINGEN", 1)
        ' The log is saved before the terminal query runs, so a later failure in the grid loop
        ' does not stop these entries from being stored.
        SaveConfigLog(dbconn, eventlogstr)

        ' The subquery turns fldlastuser into a user name, and ifnull gives an empty string when
        ' no user matches. Rows come out in fldsince order.
        strSQL = "select fldterminal,fldused,fldpermanent,fldlastuser,fldlastlogon,ifnull((select fldusername from tblusers where flduserid = fldlastuser),'') as lastuser from tblapiterminal order by fldsince;"
        row = 1
        ' Resetting the grid to a single row removes the terminal rows from any earlier call, so
        ' data rows always start at index 1.
        vsAPI.Rows.Count = row
        cmd = New MySqlCommand(strSQL, dbconn)
        dbReader = cmd.ExecuteReader
        While dbReader.Read
            ' The grid grows by one row for each record read, and row is set to that new last
            ' index. For example, the third record lands in row 3.
            vsAPI.Rows.Count += 1
            row = vsAPI.Rows.Count - 1
            vsAPI.Item(row, "fldterminal") = dbReader("fldterminal")
            vsAPI.Item(row, "fldused") = dbReader("fldused")
            vsAPI.Item(row, "fldpermanent") = dbReader("fldpermanent")
            vsAPI.Item(row, "lastuser") = dbReader("lastuser")
            vsAPI.Item(row, "fldlastlogon") = dbReader("fldlastlogon")
            ' Permanent terminals cannot be edited in the grid. CBool fails on a NULL
            ' fldpermanent, which sends control to err_handler, where the reader is closed.
            vsAPI.Rows.Item(row).AllowEditing = Not CBool(dbReader("fldpermanent"))
        End While
        ' The reader must be closed before the connection can run another command.
        dbReader.Close()

        ' Exit Sub keeps the normal path from falling through into the handler code.
        Exit Sub
err_handler:
        ' The form name, the routine name and User are passed along with the error for the report.
        ShowErrorMessages(Err, Err.Description, MsgBoxStyle.OkOnly, Me.Name, "GetCommonSettings", User)
        ' dbReader is Nothing when the error happens before ExecuteReader, which is why it is
        ' checked before the IsClosed test.
        If dbReader IsNot Nothing AndAlso Not dbReader.IsClosed Then dbReader.Close()
        ' The level-3 entry is appended to whatever was collected up to the failure, and the whole
        ' string is saved through the same connection.
        eventlogstr &= EJL("ERROR ophalen algemene instellingen", 3)
        SaveConfigLog(dbconn, eventlogstr)
    End Sub
End Class
