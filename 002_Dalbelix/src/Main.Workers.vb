Imports MySql.Data.MySqlClient
Imports System.Net.Sockets
Imports System.Text

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds characters from the key reader's serial port that came after the last CR or LF. Only
    ''' RxThread uses it, through ReadLines, so a code that arrives over two reads is joined before
    ''' it is handed on.
    ''' </summary>
    Private keyBuffer As String = ""
    ''' <summary>
    ''' Plays the same role for the barcode reader's serial port and is filled by BC_RxThread.
    ''' </summary>
    Private barcodeBuffer As String = ""

    Private Sub Main_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The login prompt waits for the timer so the dialog opens after the main form is on
        ' screen. Nothing happens until blnInitiated is set.
        If blnInitiated Then tmrshowlogin.Enabled = True
    End Sub

    Private Sub tmrshowlogin_Tick(sender As Object, e As EventArgs) Handles tmrshowlogin.Tick
        ' The timer fires once: it is switched off first so that later ticks cannot reopen a
        ' dialog that is slow to close.
        tmrshowlogin.Enabled = False
        ' Skips when someone is already logged in or the login dialog is already open, for example
        ' when LogoutUser and a double-click both start the timer.
        If currentuserid <> 0 Or frmlogin.Visible Then Return
        ' currentuserid is checked again because ShowData can log a user in by key while the
        ' dialog is open. LoginUser then sets the dialog result to OK itself, and this line must
        ' not log in a second time.
        If frmlogin.ShowDialog(Me) = DialogResult.OK And currentuserid = 0 Then LoginUser(frmlogin.userid)
    End Sub

    ''' <summary>A keyboard-wedge key reader types its code and then the end character (Settings 124).</summary>
    Friend Sub Main_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Keyboard-wedge reading is off unless Settings 125 is "1"; keystrokes then reach the form
        ' as usual.
        If Settings Is Nothing OrElse Settings(125) <> "1" Then Return
        ' An empty Settings 124 falls back to "=". Example: typing "1234=" builds currentcode
        ' "1234" and calls ShowData("1234").
        Dim endchar = If(Settings(124) = "", "=", Settings(124))
        If e.KeyChar = endchar Or e.KeyChar = vbCr Then
            ShowData(currentcode)
            currentcode = ""
        Else
            currentcode = currentcode & e.KeyChar
        End If
        ' While reader mode is on, every keystroke is swallowed, including the end character.
        e.Handled = True
    End Sub

    Private Sub Main_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
        ' A double-click reopens the login prompt only when nobody is logged in.
        If currentuserid = 0 Then tmrshowlogin.Enabled = True
    End Sub

    Private Sub btlogin_Click(sender As Object, e As EventArgs) Handles btlogin.Click
        LogoutUser()
    End Sub

    Private Sub btStop_Click(sender As Object, e As EventArgs) Handles btStop.Click
        ' Clearing both flags ends the RxThread and BC_RxThread loops at their next pass, which
        ' comes after at most one 50 ms sleep.
        _continue = False
        BC_continue = False
        ' Each port is closed inside its own Try, so a port that fails to close does not keep the
        ' others open.
        For Each port In {commkey, commbarcode, commcustomerDisplay}
            Try
                If port.IsOpen Then port.Close()
            Catch
            End Try
        Next
        fdm.Close()
        RegisterError(My.Computer.Name + " => Program stop", "", False)
        Me.Close()
    End Sub

    ''' <summary>The register; Abort (a parked sale) leads back to the login.</summary>
    Private Sub btCashRegister_Click(sender As Object, e As EventArgs) Handles btCashRegister.Click
        Using f As New frmsales
            ' Abort from the register logs the cashier out and restarts the login timer.
            If f.ShowDialog(Me) = DialogResult.Abort Then LogoutUser()
        End Using
    End Sub

    Private Sub btArticles_Click(sender As Object, e As EventArgs) Handles btArticles.Click
        DoSetupProducts(False)
    End Sub

    ''' <summary>The settings screen; Abort (the cancel key) leads back to the login.</summary>
    Private Sub btSetup_Click(sender As Object, e As EventArgs) Handles btSetup.Click
        Using f As New frmSetup
            If f.ShowDialog(Me) = DialogResult.Abort Then LogoutUser()
        End Using
    End Sub

    Private Sub btFinancieel_Click(sender As Object, e As EventArgs) Handles btFinancieel.Click
        Using f As New frmWalletAll
            f.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>The logged-in cashier counts the drawer of the open period; a new count each time.</summary>
    Private Sub btx_Click(sender As Object, e As EventArgs) Handles btx.Click
        Using f As New Wallet_check
            f.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btResetError_Click(sender As Object, e As EventArgs) Handles btResetError.Click
        lsterror.Items.Clear()
        lblerror.Text = ""
        grmeldingen.Visible = False
    End Sub

    ''' <summary>Logs the user in: name, language, and the buttons the logged-in user may use.</summary>
    Friend Sub LoginUser(userid As Long)
        ' Opens a new connection for each login. End Using closes it, also on the early Return
        ' below.
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            Dim cmd As New MySqlCommand("select fldusername, fldlg, fldfinancial from tblusers where flduserid = ?userid and flddeleted = '0'", conn)
            cmd.Parameters.AddWithValue("?userid", userid)
            Using dr = cmd.ExecuteReader()
                ' For an unknown or deleted user id nothing changes: any previous user stays
                ' logged in and an open login dialog stays open.
                If Not dr.Read() Then Return
                currentuserid = userid
                currentusername = CStr(dr("fldusername"))
                ' Any fldlg other than 1 becomes 0; GetProductDescription uses cLG to choose
                ' between two description columns.
                cLG = If(CInt(dr("fldlg")) = 1, 1, 0)
                ' Only the string "1" allows price changes.
                blnChangePrice = dr("fldfinancial") = "1"
            End Using
        End Using
        lblcurrentuser.Text = currentusername
        SetUserButtons(True)
        ' Closes the login dialog when the login came from a key read while the dialog was open.
        ' tmrshowlogin_Tick then sees currentuserid set and does not log in again.
        If frmlogin.Visible Then frmlogin.DialogResult = DialogResult.OK
    End Sub

    Friend Sub LogoutUser()
        ' Clearing currentuserid lets tmrshowlogin_Tick show the login again. The timer is enabled
        ' last, after the buttons are disabled.
        currentuserid = 0
        currentusername = ""
        lblcurrentuser.Text = ""
        SetUserButtons(False)
        tmrshowlogin.Enabled = True
    End Sub

    Private Sub SetUserButtons(enabled As Boolean)
        ' Login enables and logout disables the same six buttons.
        For Each bt In {btCashRegister, btFinancieel, btArticles, btSetup, btUsers, btx}
            bt.Enabled = enabled
        Next
    End Sub

    ''' <summary>
    ''' A code from the key reader: the exit code (Settings 86) logs out, the zero key (Settings 90)
    ''' is shown, a user's key logs that user in.
    ''' </summary>
    Public Sub ShowData(data As String)
        ' CR, LF and spaces are trimmed from both ends, and a code made only of those is ignored.
        Dim code = data.Trim(vbCr(0), vbLf(0), " "c)
        If code = "" Then Return
        lbllastkey.Text = code
        lblreader.Text = code
        ' An empty setting switches the exit code or zero key off. The exit code is checked first,
        ' so if both settings hold the same code, the read logs out.
        If Settings(86) <> "" And code = Settings(86) Then
            LogoutUser()
        ElseIf Settings(90) <> "" And code = Settings(90) Then
            lblzerokey.Text = GetLG(392, True)
        Else
            Using conn As New MySqlConnection(Connectdata)
                conn.Open()
                Dim cmd As New MySqlCommand("select flduserid from tblusers where fldkey = ?key and flddeleted = '0'", conn)
                cmd.Parameters.AddWithValue("?key", code)
                ' ExecuteScalar returns Nothing when no row matches, so an unknown key does
                ' nothing. When several users share a key, the row the server returns first wins.
                Dim userid = cmd.ExecuteScalar()
                If userid IsNot Nothing Then LoginUser(CLng(userid))
            End Using
        End If
    End Sub

    Public Sub ShowBarcode(data As String)
        ' The trimmed code is stored in currentbarcode before it is shown.
        currentbarcode = data.Trim(vbCr(0), vbLf(0), " "c)
        lbllastbarcode.Text = GetLG(78, True) & currentbarcode
        ' Every open sales screen receives the barcode; when none is open, the barcode is only
        ' displayed.
        For Each sale In Application.OpenForms.OfType(Of frmsales)()
            sale.AddBarcode(currentbarcode)
        Next
    End Sub

    ''' <summary>Shows a message in the messages box; safe to call from any thread.</summary>
    Public Sub AddError(msg As String)
        ' HandleOrders calls this from its own thread. BeginInvoke queues the same call on the UI
        ' thread without waiting, so the background loop does not block on the UI.
        If InvokeRequired Then
            BeginInvoke(New ShowDataTemplate(AddressOf AddError), msg)
            Return
        End If
        ' Time-stamped lines pile up until btResetError_Click clears them; the label shows only
        ' the latest message.
        lsterror.Items.Add(Format(Now, "HH:mm:ss") & " " & msg)
        lblerror.Text = msg
        grmeldingen.Visible = True
    End Sub

    ''' <summary>Reads lines (CR or LF) from a serial reader and hands each to the UI thread.</summary>
    Private Sub ReadLines(port As IO.Ports.SerialPort, sync As Object, ByRef buffer As String, target As ShowDataTemplate)
        ' The lock covers only the port read; the buffer is split outside it.
        SyncLock sync
            ' ReadExisting appends whatever has arrived. An unfinished line stays in buffer, which
            ' is ByRef, until the next call.
            If port.IsOpen AndAlso port.BytesToRead > 0 Then buffer = buffer & port.ReadExisting()
        End SyncLock
        ' Splits on either CR or LF. For example, "12" CR LF "34" gives "12", then an empty piece
        ' that is skipped, and "34" waits in the buffer for its terminator.
        Dim pos = buffer.IndexOfAny({vbCr(0), vbLf(0)})
        While pos >= 0
            Dim line = buffer.Substring(0, pos)
            buffer = buffer.Substring(pos + 1)
            ' Invoke waits until the UI thread has run target, so lines are delivered one at a
            ' time in order. Empty pieces from CR LF pairs are dropped.
            If line <> "" Then Me.Invoke(target, line)
            pos = buffer.IndexOfAny({vbCr(0), vbLf(0)})
        End While
    End Sub

    Private Sub RxThread()
        ' The flag is set here when the loop starts; btStop_Click clears it to end the loop.
        _continue = True
        While _continue
            Try
                ReadLines(commkey, RxThreadSync, keyBuffer, myDelegate)
            Catch ex As Exception
                ' An error is registered and the loop goes on after the pause. ReadLines checks
                ' IsOpen, so a closed port only yields no data.
                RegisterError(ex.Message, "RxThread", False)
            End Try
            Threading.Thread.Sleep(50)
        End While
    End Sub

    Private Sub BC_RxThread()
        BC_continue = True
        While BC_continue
            Try
                ' Works like RxThread but for the barcode port, with its own lock, buffer and
                ' delegate.
                ReadLines(commbarcode, BC_RxThreadSync, barcodeBuffer, BC_myDelegate)
            Catch ex As Exception
                RegisterError(ex.Message, "BC_RxThread", False)
            End Try
            Threading.Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>
    ''' Does this terminal's pending tblactions: journal entries go to tbljournal and the journal
    ''' folder, print jobs ("printerid.,text") to the printer of tblprinters. Throws on a database failure.
    ''' </summary>
    Public Sub PrintActions(dbconn As MySqlConnection)
        ' All pending rows are read into memory first because the reader must be closed before the
        ' same connection can run the insert and update commands below.
        Dim jobs As New List(Of Object())
        ' Selects rows addressed to this computer's name or to TerminalIdentification, oldest
        ' first.
        Dim cmd As New MySqlCommand("select fldid, fldaction, fldinfo from tblactions where fldprocessed = '0' and (fldterminal = ?name or fldterminal = ?terminal) order by fldid", dbconn)
        cmd.Parameters.AddWithValue("?name", My.Computer.Name)
        cmd.Parameters.AddWithValue("?terminal", TerminalIdentification)
        Using dr = cmd.ExecuteReader()
            While dr.Read()
                ' A NULL fldinfo becomes "", so the parsing below never sees DBNull.
                jobs.Add({dr("fldid"), dr("fldaction"), If(IsDBNull(dr("fldinfo")), "", dr("fldinfo"))})
            End While
        End Using
        For Each job In jobs
            Dim info As String = job(2)
            Dim target As String = ""
            ' info "3.,text" gives target "3" and info "text". Without a numeric prefix before
            ' ".,", target stays "" and the whole text is kept.
            Dim sep = info.IndexOf(".,")
            If sep > 0 AndAlso IsNumeric(info.Substring(0, sep)) Then
                target = info.Substring(0, sep)
                info = info.Substring(sep + 2)
            End If
            Dim respons = "OK"
            Try
                ' Actions other than ejournal and print are only marked done with "OK".
                If CInt(job(1)) = enServerations.ejournal Then
                    Dim jcmd As New MySqlCommand("insert into tbljournal (fldjournal) values (?journal)", dbconn)
                    ' The table gets at most 4096 characters; the daily file yyyyMMdd.txt gets the
                    ' full text.
                    jcmd.Parameters.AddWithValue("?journal", Strings.Left(info, 4096))
                    jcmd.ExecuteNonQuery()
                    Writelog(EJournalFolder, Format(Now, "yyyyMMdd") & ".txt", info)
                ElseIf CInt(job(1)) = enServerations.print Then
                    ' Val("") is 0, which SendToPrinter reads as any active printer; the "0.,"
                    ' jobs made by PrintOrders and PrintTicket also go there.
                    SendToPrinter(dbconn, Val(target), info)
                End If
            Catch ex As MySqlException
                ' A database error leaves this action unprocessed and passes up to HandleOrders,
                ' so the action is tried again on a later pass.
                Throw
            Catch ex As Exception
                ' Any other failure, such as an unreachable or missing printer, still marks the
                ' action processed. The message, cut to 255 characters, is stored as the response,
                ' so the job is not retried.
                respons = Strings.Left(ex.Message, 255)
                AddError(ex.Message)
            End Try
            ' Each action is marked as soon as it has run, so a later database failure does not
            ' repeat earlier jobs.
            Dim done As New MySqlCommand("update tblactions set fldprocessed = '1', fldrespons = ?respons where fldid = ?id", dbconn)
            done.Parameters.AddWithValue("?respons", respons)
            done.Parameters.AddWithValue("?id", job(0))
            done.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>Sends the text (Latin-1) to the network printer fldhost:fldport of tblprinters.</summary>
    Private Sub SendToPrinter(dbconn As MySqlConnection, printerid As Long, text As String)
        ' An id of 0 matches any active printer, and the order by then prefers the primary
        ' printer, lowest id first on a tie. A nonzero id matches only that printer, and only if
        ' it is active.
        Dim cmd As New MySqlCommand("select fldhost, fldport from tblprinters where (fldprinterid = ?id or ?id = 0) and fldactive = '1' order by fldprimary desc, fldprinterid limit 1", dbconn)
        cmd.Parameters.AddWithValue("?id", printerid)
        Dim host As String, port As Integer
        Using dr = cmd.ExecuteReader()
            ' This is not a MySqlException, so PrintActions stores it as the action's response
            ' instead of rethrowing it.
            If Not dr.Read() Then Throw New InvalidOperationException("No active printer " & printerid)
            host = CStr(dr("fldhost"))
            port = CInt(dr("fldport"))
        End Using
        Using client As New TcpClient(host, port)
            ' Code page 28591 writes each character as one byte, so the control characters built
            ' into the ticket text reach the printer unchanged.
            Dim bytes = Encoding.GetEncoding(28591).GetBytes(text)
            client.GetStream().Write(bytes, 0, bytes.Length)
        End Using
    End Sub

    ''' <summary>
    ''' Order server (the computer of Settings 1): every second prints the pending order tickets,
    ''' turns the orders of each payment request (tbldopay) into a ticket, and runs PrintActions.
    ''' </summary>
    Private Sub HandleOrders()
        Using conn As New MySqlConnection(Connectdata)
            ' The loop has no exit flag and runs until the process ends.
            While True
                Try
                    ' Reopens the connection at the start of a pass when a failure has closed it.
                    If conn.State <> ConnectionState.Open Then conn.Open()
                    ' An exception in any of the three steps skips the rest of that pass.
                    PrintOrders(conn)
                    PayOrders(conn)
                    PrintActions(conn)
                Catch ex As Exception
                    ' The error is shown and registered and the connection is dropped. The loop
                    ' then waits 5 s plus the usual 1 s before it tries again.
                    AddError(ex.Message)
                    RegisterError(ex.Message, "HandleOrders", False)
                    Try
                        conn.Close()
                    Catch
                    End Try
                    Threading.Thread.Sleep(5000)
                End Try
                Threading.Thread.Sleep(1000)
            End While
        End Using
    End Sub

    ''' <summary>One order ticket per new order, on the primary printer, unless it asks for none.</summary>
    Private Sub PrintOrders(conn As MySqlConnection)
        ' Reads all rows first so that the reader is closed before the commands below run on the
        ' same connection.
        Dim orders As New List(Of Object())
        Using dr = New MySqlCommand("select fldorderid, fldregistration, flduserid, fldnoprint from tblorder where fldprocessed = '0' order by fldorderid", conn).ExecuteReader()
            While dr.Read()
                ' A NULL fldnoprint counts as "0", so the order is printed.
                orders.Add({dr("fldorderid"), dr("fldregistration"), dr("flduserid"), If(IsDBNull(dr("fldnoprint")), "0", dr("fldnoprint"))})
            End While
        End Using
        For Each order In orders
            ' Skips printing when the order asks for no print or Settings 62 is "1". Either way
            ' the order is marked processed below, so it is never printed later.
            If order(3) <> "1" And Settings(62) <> "1" Then
                Dim journal = ""
                ' The header title is text 253 followed by the registration.
                Dim text = prnHeader(conn, journal, False, 40, GetLG(253, False) & order(1), True, False) & Chr(27) & "a" & Chr(48)
                Dim cmd As New MySqlCommand("select fldqty, d.fldprice, coalesce(p.flddescription, '') as flddescription, d.fldcomments from tblorderdetail d left join tblproducts p on p.fldproductid = d.fldproductid where d.fldorderid = ?order order by fldsequence", conn)
                cmd.Parameters.AddWithValue("?order", order(0))
                Using dr = cmd.ExecuteReader()
                    While dr.Read()
                        ' The quantity is formatted "0.##", so 2 prints as "2" and 1.5 as "1.5".
                        text = text & Format(dr("fldqty"), "0.##") & " x " & dr("flddescription") & vbCrLf
                        ' Comments go on an indented line of their own.
                        If Not IsDBNull(dr("fldcomments")) AndAlso dr("fldcomments") <> "" Then text = text & "    " & dr("fldcomments") & vbCrLf
                    End While
                End Using
                ' The "0.," prefix gives PrintActions target 0, which means the primary active
                ' printer.
                createaction(conn, enServerations.print, "0.," & text & vbCrLf & vbCrLf & Chr(29) & "V" & Chr(66) & Chr(0), "", My.Computer.Name, False, CStr(order(2)))
            End If
            ' Orders are marked one at a time, so a failure partway leaves only the unmarked
            ' orders for the next pass.
            Dim done As New MySqlCommand("update tblorder set fldprocessed = '1' where fldorderid = ?order", conn)
            done.Parameters.AddWithValue("?order", order(0))
            done.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' Each payment request becomes a ticket of all orders of its registration: the lines, the
    ''' payment, the FDM signature when an FDM is connected, the printed VAT ticket and the journal;
    ''' the orders move to tblbckorder.
    ''' </summary>
    Private Sub PayOrders(conn As MySqlConnection)
        Dim requests As New List(Of Object())
        Using dr = New MySqlCommand("select id, fldregistration, fldpaymethod, fldcashpayed from tbldopay order by id", conn).ExecuteReader()
            While dr.Read()
                ' A NULL fldcashpayed becomes 0.
                requests.Add({dr("id"), dr("fldregistration"), dr("fldpaymethod"), If(IsDBNull(dr("fldcashpayed")), 0D, dr("fldcashpayed"))})
            End While
        End Using
        For Each request In requests
            Dim registration As String = request(1)
            ' One command is reused: parameters are added once and only CommandText changes, so
            ' every later statement sees ?reg, ?pay, ?cash, ?terminal and ?request.
            Dim p As New MySqlCommand("", conn)
            p.Parameters.AddWithValue("?reg", registration)
            p.Parameters.AddWithValue("?pay", request(2))
            p.Parameters.AddWithValue("?cash", request(3))
            p.Parameters.AddWithValue("?terminal", My.Computer.Name)
            p.Parameters.AddWithValue("?request", request(0))
            ' Totals all orders of the registration. Orders of 12.50 and 7.50 give 20.00; with
            ' several users the highest user id is credited.
            p.CommandText = "select count(*), coalesce(sum(fldtotal),0), coalesce(max(flduserid),0), coalesce(max(fldtraining),'0') from tblorder where fldregistration = ?reg"
            Dim total As Decimal, userid As Long, training As String
            Using dr = p.ExecuteReader()
                dr.Read()
                ' A registration with no orders loses its request without a ticket.
                If dr.GetInt64(0) = 0 Then
                    ' The reader is closed before the command is reused on the same connection.
                    dr.Close()
                    p.CommandText = "delete from tbldopay where id = ?request"
                    p.ExecuteNonQuery()
                    Continue For
                End If
                total = dr.GetDecimal(1)
                userid = dr.GetInt64(2)
                training = dr.GetString(3)
            End Using
            p.Parameters.AddWithValue("?total", total)
            p.Parameters.AddWithValue("?userid", userid)
            p.Parameters.AddWithValue("?training", training)
            p.CommandText = "insert into tblticket (fldz, flduserid, flddatetime, fldterminal, fldtraining, fldregistration, fldtotal, fldcashpayed) values (0, ?userid, now(), ?terminal, ?training, ?reg, ?total, ?cash)"
            p.ExecuteNonQuery()
            ' The ticket is inserted first so that its auto id can be bound as ?ticket in the
            ' batch.
            Dim ticketid = p.LastInsertedId
            p.Parameters.AddWithValue("?ticket", ticketid)
            ' Order matters in this batch: lines are numbered 1, 2, … by order id then sequence,
            ' and one payment row is written for the full total. The orders and details are copied
            ' to the backup tables before details and then orders are deleted, and the request
            ' goes last.
            p.CommandText = "insert into tblticketdetail (fldticketid, fldindex, fldproductid, flddescription, fldqty, fldprice, fldtva, fldcomments, fldtypeproduct) " &
                "select ?ticket, row_number() over (order by o.fldorderid, d.fldsequence), d.fldproductid, coalesce(pr.flddescription, ''), d.fldqty, d.fldprice, d.fldtva, coalesce(d.fldcomments, ''), d.fldtypeproduct " &
                "from tblorder o join tblorderdetail d on d.fldorderid = o.fldorderid left join tblproducts pr on pr.fldproductid = d.fldproductid " &
                "where o.fldregistration = ?reg order by o.fldorderid, d.fldsequence;" &
                "insert into tblticketpay (fldticketid, fldpaymethod, fldamount) values (?ticket, ?pay, ?total);" &
                "insert into tblbckorder (fldorderid, flduserid, flddatetime, fldregistration, flduserinfo, fldprocessed, fldtraining, fldterminal, fldnoprint, fldtotal) " &
                "select fldorderid, flduserid, flddatetime, fldregistration, flduserinfo, '1', fldtraining, fldterminal, fldnoprint, fldtotal from tblorder where fldregistration = ?reg;" &
                "insert into tblbckorderdetail (fldorderid, fldsequence, fldproductid, fldqty, fldprice, fldtva, fldcomments, fldtypeproduct, fldupdate) " &
                "select d.fldorderid, d.fldsequence, d.fldproductid, d.fldqty, d.fldprice, d.fldtva, d.fldcomments, d.fldtypeproduct, d.fldupdate from tblorderdetail d join tblorder o on o.fldorderid = d.fldorderid where o.fldregistration = ?reg;" &
                "delete d from tblorderdetail d join tblorder o on o.fldorderid = d.fldorderid where o.fldregistration = ?reg;" &
                "delete from tblorder where fldregistration = ?reg;" &
                "delete from tbldopay where id = ?request;"
            ' If the batch throws, the exception reaches HandleOrders and no ticket is printed for
            ' this request.
            p.ExecuteNonQuery()
            ' Printing reads back the ticket lines the batch has just stored.
            PrintTicket(conn, ticketid, userid, training)
        Next
    End Sub

    ''' <summary>The VAT ticket: lines, total, payment, VAT per rate and, with an FDM, its signature.</summary>
    Private Sub PrintTicket(conn As MySqlConnection, ticketid As Long, userid As Long, training As String)
        Dim journal = ""
        Dim text = prnHeader(conn, journal, False, 40, GetLG(40, False), True, False) & Chr(27) & "a" & Chr(48)
        Dim lines = ""
        ' Addlines appends each line both to lines, the printed part, and to journal.
        Addlines(GetLG(41, False) & ticketid & "  " & Format(Now, "dd/MM/yyyy HH:mm:ss"), lines, journal)
        Addlines(GetLG(42, False) & GetUserName(conn, userid, True, False), lines, journal)
        Addlines(GetLG(43, False), lines, journal)
        ' SortedDictionary keeps VAT rates ascending, so the VAT block and the FDM slots run from
        ' the lowest rate up.
        Dim vat As New SortedDictionary(Of Integer, Decimal)
        Dim total As Decimal = 0
        Dim cmd As New MySqlCommand("select fldqty, fldprice, fldtva, flddescription from tblticketdetail where fldticketid = ?ticket order by fldindex", conn)
        cmd.Parameters.AddWithValue("?ticket", ticketid)
        Using dr = cmd.ExecuteReader()
            While dr.Read()
                ' For example, 2 x 3.50 gives 7.00, which is added to the total and to the line's
                ' rate.
                Dim amount As Decimal = dr("fldqty") * dr("fldprice")
                total += amount
                If Not vat.ContainsKey(dr("fldtva")) Then vat(dr("fldtva")) = 0
                vat(dr("fldtva")) += amount
                Addlines(Format(dr("fldqty"), "0.##").PadRight(5) & Strings.Left(CStr(dr("flddescription")), 20).PadRight(21) & Format(amount, "0.00").PadLeft(10), lines, journal)
            End While
        End Using
        Addlines(GetLG(44, False) & Format(total, "0.00"), lines, journal)
        cmd.CommandText = "select fldpaymethod, fldamount from tblticketpay where fldticketid = ?ticket"
        Using dr = cmd.ExecuteReader()
            While dr.Read()
                Addlines(dr("fldpaymethod") & " : " & Format(dr("fldamount"), "0.00"), lines, journal)
            End While
        End Using
        For Each percent As Integer In vat.Keys
            ' Amounts include VAT, so base = gross / (1 + rate/100). At 21%, 121.00 gives a base
            ' of 100.00 and VAT of 21.00.
            Dim base = Math.Round(vat(percent) / (1 + percent / 100D), 2)
            Addlines(GetLG(24, False) & " " & percent & " : " & Format(base, "0.00") & " + " & Format(vat(percent) - base, "0.00"), lines, journal)
        Next
        If FDMConnected Then
            ' Only the four lowest rates are passed to the FDM; empty slots get rate 0 and base 0.
            Dim rates = vat.Keys.Take(4).ToList()
            Dim vatRate As Func(Of Integer, Single) = Function(i) If(i < rates.Count, rates(i), 0)
            ' Unlike the printed base, this base is not rounded.
            Dim vatBase As Func(Of Integer, Single) = Function(i) If(i < rates.Count, vat(rates(i)) / (1 + rates(i) / 100.0), 0)
            ' The lock lets only one thread use fdm at a time; it is opened on first use with
            ' Settings 24.
            SyncLock fdm
                If Not fdm.IsOpen Then fdm.Open(Settings(24))
                ' The event type is "T" or "N" for training, then "R" for a negative total or "S"
                ' otherwise. The device id is "BCYS001" plus Settings 80, cut to 14 characters,
                ' and the hash covers the printed lines.
                Dim result = fdm.HashAndSign(Format(Now, "yyyyMMdd"), Format(Now, "HHmmss"), CStr(userid), Strings.Left("BCYS001" & Settings(80), 14), ticketid, If(training = "1", "T", "N") & If(total < 0, "R", "S"),
                    total, vatRate(0), vatBase(0), vatRate(1), vatBase(1), vatRate(2), vatBase(2), vatRate(3), vatBase(3), hash_generator(lines).ToUpper())
                ' Results up to RC_WARNING count as success and add the signature block.
                If result <= FennoLia.FdmResultCode.RC_WARNING Then
                    Addlines(GetLG(46, False) & fdm.VscEventTicketCounter & "/" & fdm.VscTotalTicketCounter & " " & fdm.VscEventLabel, lines, journal)
                    Addlines(GetLG(47, False) & fdm.HashAndSignDate & " " & fdm.HashAndSignTime, lines, journal)
                    Addlines(GetLG(48, False), lines, journal)
                    Addlines(fdm.VscTicketSignature, lines, journal)
                    Addlines(GetLG(49, False) & fdm.CcProductionNumber & " / " & fdm.VscIdentificationNumber, lines, journal)
                    Addlines(GetLG(50, False) & "BCYS001" & Settings(80), lines, journal)
                Else
                    ' Otherwise the ticket is still printed, without a signature, and the result
                    ' is shown.
                    AddError(GetLG(2, False) & " " & result.ToString())
                End If
            End SyncLock
        End If
        ' The ticket and its journal both go out through tblactions, where PrintActions sends the
        ' first to the printer and writes the second to the journal.
        createaction(conn, enServerations.print, "0.," & text & lines & vbCrLf & vbCrLf & Chr(29) & "V" & Chr(66) & Chr(0), "", My.Computer.Name, False, CStr(userid))
        createaction(conn, enServerations.ejournal, journal, "", My.Computer.Name, False, CStr(userid))
    End Sub

End Class
