' Builds a sales report for one user or for all users over one numbered period, and runs the loop
' that processes queued print work. The report comes back as printer text, and a plain copy goes
' into the ByRef journal. An lz of 0 selects tickets still carrying period 0 and orders newer than
' the latest tblz entry. Any other lz is bounded by the tblz rows for lz and lz-1. PrintUser takes
' the period bounds from tblz, then appends header, user, ticket, order, payment and staff
' sections through Addlines, which receives both the report text and the journal. Its queries run
' one after another on one connection, and each reader is closed before the next command executes.
' PrinterHandler holds its own connection and keeps calling PrintActions.
Imports MySql.Data.MySqlClient
Imports System.Net.Sockets
Imports System.Security.Cryptography


Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Xml.XPath
Imports Chilkat
Imports C1.Win.C1FlexGrid
Imports System.Threading

Partial Public Class Main
    Inherits Form

    ''' <summary>
    ''' Returns the report text and overwrites ljournal with a plain copy. lUserid 0 reports every
    ''' user and any other value reports one user. Extended adds social numbers, order totals and
    ''' clock-in/out lines. lPrinterinit is only passed on to prnHeader.
    ''' </summary>
    Private Function PrintUser(ByVal dbconn As MySqlConnection, Optional ByVal lUserid As Long = 0, Optional ByVal lPrinterinit As Boolean = True, Optional ByRef ljournal As String = "", Optional ByVal lz As Long = 0, Optional ByVal Extended As Boolean = True) As String
        PrintUser = ""
        Dim MyData As MySqlDataReader = Nothing
        Try


            ' Comparison binds left to right, so this reads (State = Open) = False and opens the
            ' connection only when it is not already open.
            If dbconn.State = ConnectionState.Open = False Then dbconn.Open()

            Dim sSQL As String = ""
            Dim Mycommand As MySqlCommand
            Dim lfrom As String
            Dim lto As String
            If lUserid = 0 Then
                If lz = 0 Then
                    ' The header title depends only on lz: label 73 when lz is 0, label 74
                    ' otherwise.
                    PrintUser = prnHeader(dbconn, ljournal, False, 40, GetLG(73, False), lPrinterinit, False)
                Else
                    PrintUser = prnHeader(dbconn, ljournal, False, 40, GetLG(74, False), lPrinterinit, False)
                End If
            Else
                If lz = 0 Then
                    PrintUser = prnHeader(dbconn, ljournal, False, 40, GetLG(73, False), lPrinterinit, False)
                Else
                    PrintUser = prnHeader(dbconn, ljournal, False, 40, GetLG(74, False), lPrinterinit, False)
                End If
            End If

            ' ESC a 0 in the ESC/POS command set, which returns the printer to left justification
            ' after the header.
            PrintUser = PrintUser & Chr(27) & Chr(97) & Chr(48)


            Dim sdate As String = ""
            ' Fixed fallback bounds; they go into the SQL unchanged whenever tblz has no row for
            ' lz or for lz-1.
            lfrom = "2015-01-01 00:00:00"
            lto = "2015-01-01 00:00:00"
            If lz = 0 Then
                ' Restarts the journal, replacing anything already in it, including whatever the
                ' header call left there.
                ljournal = vbTab & GetLG(73, False) & vbCrLf
                Addlines(GetLG(20, False) & Now, PrintUser, ljournal)
            Else
                ljournal = vbTab & GetLG(74, False) & vbCrLf

                ' Rows come back newest first. Row lz supplies lfrom, the upper bound of the
                ' window, and row lz-1 supplies lto, the lower bound. For lz = 5 the window runs
                ' from the datetime of period 4 to that of period 5, and sdate ends up as "date4 -
                ' date5".
                sSQL = "select fldz,flddatetime from tblz where fldz = " & lz & " or fldz = " & lz - 1 & " order by fldz desc ;"
                Mycommand = New MySqlCommand(sSQL, dbconn)
                MyData = Mycommand.ExecuteReader
                Do While MyData.Read
                    If MyData.Item("fldz") = lz Then
                        ' The year-first format feeds the SQL literals below; the day-first form
                        ' is only for printed text.
                        lfrom = Format(MyData.Item("flddatetime"), "yyyy/MM/dd HH:mm:ss")
                        Addlines(GetLG(75, False) & lz & "  (" & Format(MyData.Item("flddatetime"), "dd/MM/yyyy HH:mm:ss") & ")", PrintUser, ljournal)
                        ' Row lz is read first, so sdate first holds its datetime, converted by
                        ' string concatenation; row lz-1 then prepends its own datetime and the
                        ' dash.
                        sdate = sdate + MyData.Item("flddatetime")
                    ElseIf MyData.Item("fldz") = lz - 1 Then
                        lto = Format(MyData.Item("flddatetime"), "yyyy/MM/dd HH:mm:ss")
                        sdate = Format(MyData.Item("flddatetime"), "dd/MM/yyyy HH:mm:ss") & " - " & sdate

                    End If
                Loop
                MyData.Close()
            End If
            ' Only a closed period fills sdate; for lz = 0 this line is skipped.
            If sdate.Length > 0 Then Addlines("(" & sdate & ")", PrintUser, ljournal)
            If lUserid = 0 Then
                ' Marks the first row so it gets label 76, while every later user gets label 77.
                Dim alltickets As Boolean = True
                If lz = 0 Then
                    ' Selects users with tickets in the period, or with orders after the newest
                    ' tblz datetime. For a closed period, the orders come from tblorder or
                    ' tblbckorder inside (lto, lfrom].
                    sSQL = "select fldusername, fldsocialnumber from tblusers where flduserid in (select flduserid from tblticket where fldz = " & lz & ") or flduserid in (select flduserid from tblorder where flddatetime > (select flddatetime from tblz order by fldz desc limit 1));"
                Else
                    sSQL = "select fldusername, fldsocialnumber from tblusers where flduserid in (select flduserid from tblticket where fldz = " & lz & ") or flduserid in (select flduserid from tblorder where flddatetime > '" & lto & "' and flddatetime <= '" & lfrom & "'  union select flduserid from tblbckorder where flddatetime > '" & lto & "' and flddatetime <= '" & lfrom & "' );"
                End If
                Mycommand = New MySqlCommand(sSQL, dbconn)
                MyData = Mycommand.ExecuteReader
                Do While MyData.Read
                    If alltickets = True Then
                        Addlines(GetLG(76, False) & MyData.Item("fldusername") & IIf(Extended, " - " & MyData.Item("fldsocialnumber"), ""), PrintUser, ljournal)
                        alltickets = False
                    Else
                        Addlines(GetLG(77, False) & MyData.Item("fldusername") & IIf(Extended, " - " & MyData.Item("fldsocialnumber"), ""), PrintUser, ljournal)
                    End If
                Loop
                MyData.Close()

            Else
                Addlines(GetLG(42, False) & GetUserName(dbconn, lUserid, True, Extended), PrintUser, ljournal)
            End If

            Addlines(GetLG(59, False) & GetTerminals(dbconn, lUserid, lz), PrintUser, ljournal)

            'CASH
            sSQL = "select sum(fldtotal) as fldsum,count(fldticketid) as fldtotalticket,sum(fldround) as totalround from tblticket where fldz = " & lz & " "
            If lUserid > 0 Then sSQL = sSQL & " and flduserid = " & lUserid & " "
            ' Only non-training tickets with a non-negative total are summed here; negative totals
            ' are summed by the second query, so each sign gets its own printed line.
            sSQL = sSQL & "and fldtraining = 0 and fldtotal >= 0;"
            Mycommand = New MySqlCommand(sSQL, dbconn)
            MyData = Mycommand.ExecuteReader
            ' Assigning Nothing to a Decimal gives 0, so the total prints as zero when no ticket
            ' matched and the sum is NULL.
            Dim totalcash As Decimal = Nothing, ntickets As Long = 0, lround As Decimal = 0

            If MyData.Read Then
                If Not IsDBNull(MyData.Item("fldsum")) Then
                    totalcash = CDec(MyData.Item("fldsum"))
                End If
                ' COUNT never returns NULL, so unlike the two sums it needs no DBNull check.
                ntickets = CLng(MyData.Item("fldtotalticket"))
                If Not IsDBNull(MyData.Item("totalround")) Then
                    lround = CDec(MyData.Item("totalround"))
                End If
            End If
            MyData.Close()
            Addlines(GetLG(60, False) & Format$(totalcash, "fixed") & " EUR", PrintUser, ljournal)
            Addlines(GetLG(410, False) & Format$(lround, "fixed") & " EUR", PrintUser, ljournal)

            totalcash = Nothing
            ntickets = 0
            Dim lround2 As Decimal = 0

            sSQL = "select sum(fldtotal) as fldsum,count(fldticketid) as fldtotalticket,sum(fldround) as totalround from tblticket where fldz = " & lz & " "
            If lUserid > 0 Then sSQL = sSQL & " and flduserid = " & lUserid & " "
            sSQL = sSQL & "and fldtraining = 0 and fldtotal < 0;"
            ' The same command is reused with new text; this works because the previous reader was
            ' closed just above.
            Mycommand.CommandText = sSQL
            MyData = Mycommand.ExecuteReader

            If MyData.Read Then
                If Not IsDBNull(MyData.Item("fldsum")) Then
                    totalcash = CDec(MyData.Item("fldsum"))
                End If
                ntickets = CLng(MyData.Item("fldtotalticket"))
                If Not IsDBNull(MyData.Item("totalround")) Then
                    lround2 = CDec(MyData.Item("totalround"))
                End If
            End If
            MyData.Close()

            Addlines(GetLG(65, False) & Format$(totalcash, "fixed") & " EUR", PrintUser, ljournal)
            Addlines(GetLG(411, False) & Format$(lround2, "fixed") & " EUR", PrintUser, ljournal)

            totalcash = Nothing
            ntickets = 0
            If Extended = True Then
                'PRE SALES
                If lz = 0 Then
                    sSQL = "select sum(fldtotal) as fldsum,count(fldorderid) as fldtotalticket from tblorder where  flddatetime >= (select flddatetime from tblz order by fldz desc limit 1) "
                    If lUserid > 0 Then sSQL = sSQL & " and flduserid = " & lUserid & " "
                    sSQL = sSQL & " and fldtotal >= 0;"
                Else
                    ' For a closed period the window is [lto, lfrom). UNION ALL returns one sum
                    ' row per table, so the loop below adds both. A table with no matching rows
                    ' gives a NULL sum and a count of 0.
                    sSQL = "select sum(fldtotal) as fldsum,count(fldorderid) as fldtotalticket from tblorder where  flddatetime >= '" & lto & "' and flddatetime < '" & lfrom & "' "
                    If lUserid > 0 Then sSQL = sSQL & " and flduserid = " & lUserid & " "
                    sSQL = sSQL & " and fldtotal >= 0 "
                    sSQL = sSQL & " union all "
                    sSQL = sSQL & "select sum(fldtotal) as fldsum,count(fldorderid) as fldtotalticket from tblbckorder where  flddatetime >= '" & lto & "' and flddatetime < '" & lfrom & "' "
                    If lUserid > 0 Then sSQL = sSQL & " and flduserid = " & lUserid & " "
                    sSQL = sSQL & " and fldtotal >= 0 "
                End If
                Mycommand.CommandText = sSQL
                MyData = Mycommand.ExecuteReader
                Do While MyData.Read
                    If Not IsDBNull(MyData.Item("fldsum")) Then
                        ' Late-bound addition of the database value onto the Decimal; NULL sums
                        ' are skipped by the check above.
                        totalcash = totalcash + MyData.Item("fldsum")
                    End If
                    ntickets = ntickets + MyData.Item("fldtotalticket")
                Loop
                MyData.Close()
                Addlines(GetLG(66, False) & Format$(totalcash, "fixed") & " EUR", PrintUser, ljournal)
                totalcash = Nothing
                ntickets = 0

                If lz = 0 Then
                    sSQL = "select sum(fldtotal) as fldsum,count(fldorderid) as fldtotalticket from tblorder where "
                    sSQL = sSQL & " flddatetime >= (select flddatetime from tblz order by fldz desc limit 1) "
                    If lUserid > 0 Then sSQL = sSQL & " and flduserid = " & lUserid & " "
                    sSQL = sSQL & " and fldtotal < 0;"
                Else
                    sSQL = "select sum(fldtotal) as fldsum,count(fldorderid) as fldtotalticket from tblorder where "
                    sSQL = sSQL & " flddatetime >= '" & lto & "' and flddatetime < '" & lfrom & "' "
                    If lUserid > 0 Then sSQL = sSQL & " and flduserid = " & lUserid & " "
                    sSQL = sSQL & " and fldtotal < 0 "
                    sSQL = sSQL & " union all "
                    sSQL = sSQL & "select sum(fldtotal) as fldsum,count(fldorderid) as fldtotalticket from tblbckorder where "
                    sSQL = sSQL & " flddatetime >= '" & lto & "' and flddatetime < '" & lfrom & "' "
                    If lUserid > 0 Then sSQL = sSQL & " and flduserid = " & lUserid & " "
                    sSQL = sSQL & " and fldtotal < 0 ;"

                End If
                Mycommand.CommandText = sSQL
                MyData = Mycommand.ExecuteReader
                Do While MyData.Read
                    If Not IsDBNull(MyData.Item("fldsum")) Then
                        totalcash = totalcash + MyData.Item("fldsum")
                    End If
                    ntickets = ntickets + MyData.Item("fldtotalticket")
                Loop
                MyData.Close()
                Addlines(GetLG(67, False) & Format$(totalcash, "fixed") & " EUR", PrintUser, ljournal)
            End If
            ' Section heading line; the payment breakdown from GetPay follows it.
            Addlines(GetLG(68, False), PrintUser, ljournal)


            Addlines(GetPay(dbconn, lUserid, lz), PrintUser, ljournal)

            If lUserid > 0 Then
                If Extended = True Then
                    ' Clock-in and clock-out lines appear only for a single user in extended mode.
                    Addlines(GetTimeIN(dbconn, lUserid, lz), PrintUser, ljournal)
                    Addlines(GetTimeOUT(dbconn, lUserid, lz), PrintUser, ljournal)
                End If
                Addlines(GetFirstTicket(dbconn, lUserid, lz), PrintUser, ljournal)
                Addlines(GetLastTicket(dbconn, lUserid, lz), PrintUser, ljournal)
                ' When setting 91 is "1", the staff total is printed: the sum of quantity times
                ' price in tblstaff for this user and period, or 0 when there are no rows.
                If Settings(91) = "1" Then
                    Dim Totalstaff As Decimal = 0
                    sSQL = "select sum(fldqty*fldprice) as total from tblstaff where fldz = " & lz & " and flduserid = " & lUserid & ";"
                    Mycommand.CommandText = sSQL
                    MyData = Mycommand.ExecuteReader
                    If MyData.Read Then
                        If Not IsDBNull(MyData.Item("total")) Then
                            Totalstaff = CDec(MyData.Item("total"))


                        End If
                    End If
                    MyData.Close()
                    Addlines(GetLG(395, False) & " : " & Format(Totalstaff, "fixed"), PrintUser, ljournal)
                End If
            Else
                Dim alltickets As Boolean = True
                If lz = 0 Then
                    ' Same user selection as the list printed earlier, plus a correlated subquery
                    ' that totals each user's tblstaff rows; it gives NULL for users with none.
                    sSQL = "select flduserid, fldusername, fldsocialnumber,(select sum(fldqty*fldprice) from tblstaff where fldz = " & lz & " and tblstaff.flduserid = tblusers.flduserid) as total from tblusers where flduserid in (select flduserid from tblticket where fldz = " & lz & ")"
                    sSQL = sSQL & " or flduserid in (select flduserid from tblorder where flddatetime > (select flddatetime from tblz order by fldz desc limit 1));"
                Else
                    sSQL = "select flduserid, fldusername, fldsocialnumber,(select sum(fldqty*fldprice) from tblstaff where fldz = " & lz & " and tblstaff.flduserid = tblusers.flduserid) as total from tblusers where flduserid in (select flduserid from tblticket where fldz = " & lz & ")"
                    sSQL = sSQL & " or flduserid in (select flduserid from tblorder where flddatetime > '" & lto & "' and flddatetime <= '" & lfrom & "' union "
                    sSQL = sSQL & "select flduserid from tblbckorder where flddatetime > '" & lto & "' and flddatetime <= '" & lfrom & "');"

                End If
                ' Rows are buffered in a list and the reader is closed before any per-user lookup.
                ' GetFirstTicket and GetLastTicket receive the same connection, and a MySQL
                ' connection cannot run another command while a reader is open on it.
                Dim ausers As New List(Of Library.UserData)
                Mycommand.CommandText = sSQL
                MyData = Mycommand.ExecuteReader
                Do While MyData.Read
                    ' A NULL staff total becomes the string "0", which CDec turns into 0.
                    ausers.Add(New Library.UserData(CLng(MyData.Item("flduserid")), CStr(MyData.Item("fldusername")), CStr(MyData.Item("fldsocialnumber")), CDec(IIf(IsDBNull(MyData.Item("total")), "0", MyData.Item("total")))))
                Loop
                MyData.Close()

                For Each udata As Library.UserData In ausers
                    Addlines(udata.GetFullName() & " : ", PrintUser, ljournal)
                    Addlines("  " & GetFirstTicket(dbconn, udata.GetUserID(), lz), PrintUser, ljournal)
                    Addlines("  " & GetLastTicket(dbconn, udata.GetUserID(), lz), PrintUser, ljournal)
                    ' The staff total comes from the subquery already loaded, so no extra query
                    ' runs per user.
                    If Settings(91) = "1" Then
                        Dim currenttotal As Decimal = 0
                        currenttotal = udata.GetTotal()
                        Addlines(GetLG(395, False) & " : " & Format(currenttotal, "fixed"), PrintUser, ljournal)
                    End If


                Next
            End If
        Catch ex As Exception
            ' The function still returns whatever text was built before the failure, so a caller
            ' can get a truncated report. A reader left open is closed so the connection stays usable.
            If MyData IsNot Nothing AndAlso Not MyData.IsClosed Then MyData.Close()
            RegisterError(ex.Message, MethodBase.GetCurrentMethod().Name, True)
        End Try
        ' Returns the accumulated text, including after a caught error.
        Return PrintUser
    End Function

    ''' <summary>
    ''' Polls PrintActions every half second and waits five more seconds after a failure. bexit is
    ''' never cleared here, so the loop ends only if the connection fails to open or an exception
    ''' escapes the inner handler. Until then the method does not return to its caller.
    ''' </summary>
    Private Sub PrinterHandler()
        Dim bexit As Boolean = True
        ' A connection of its own keeps this loop's commands apart from the report connection.
        Dim connect2 As New MySqlConnection(Connectdata)
        Try
            If connect2.State = ConnectionState.Open = False Then connect2.Open()
            While bexit
                Try
                    PrintActions(connect2)
                Catch ex As Exception
                    ' A failure is reported and the loop carries on, so a passing database error
                    ' only delays printing.
                    AddError(ex.Message)

                    RegisterError(ex.Message, MethodBase.GetCurrentMethod().Name, False)
                    Threading.Thread.Sleep(5000)
                End Try
                Threading.Thread.Sleep(500)
            End While
        Catch ex As Exception
            RegisterError(ex.Message, MethodBase.GetCurrentMethod().Name, False)
            ' Reached when the connection cannot be opened or something outside the inner handler
            ' throws; no more print work is polled after that.
            AddError("Error on printing ==> restart program")

        Finally
            ' Reads as (State = Closed) = False, so the connection is closed in any state other
            ' than Closed.
            If connect2.State = ConnectionState.Closed = False Then connect2.Close()
        End Try

    End Sub
End Class
