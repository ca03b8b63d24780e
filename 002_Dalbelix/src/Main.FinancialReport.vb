' Builds a printable Z report for one Z number, or for the tickets still carrying Z number 0 when
' lZ is 0, by running a series of MySQL queries over tblticket, tblticketdetail, tblorder,
' tblbckorder, tblstaff and tblz. Every result line goes through Addlines, which writes it twice:
' once into the ticket text that PrintReport returns, and once, tab-prefixed, into the journal
' string passed by reference. The sections follow a fixed order: header, period dates, positive
' and negative ticket totals with per-rate VAT splits, optional training and order totals,
' payments, ticket counts and range, negative lines and an optional staff total. For a stored Z
' the journal is then appended to an existing Z-<n>.txt file.
Imports MySql.Data.MySqlClient
Imports FennoLia
Imports System.Runtime.InteropServices

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Generation du rapport de Z en fonction du Z
    ''' </summary>
    ''' <param name="dbconn">Connecteur vers la base de données</param>
    ''' <param name="lZ">Numéro de Z à imprimer</param>

    Public Function PrintReport(ByVal dbconn As MySqlConnection, Optional ByVal lZ As Long = 0, Optional ByRef lJournal As String = "", Optional ByVal blnExternal As Boolean = False, Optional ByVal Extended As Boolean = True) As String

        ' lLine collects the ticket text returned to the caller; a section must go through
        ' Addlines to appear in both that text and lJournal.
        Dim lLine As String = ""
        Dim sSql As String
        Dim sreader As MySqlDataReader
        Dim sCmd As MySqlCommand
        Dim lrstdaily As MySqlDataReader
        Dim lrstdailycmd As MySqlCommand

        Dim strcurrentdate As String
        Dim ldaily As Double
        ' For a stored Z these bound the order queries: strdaily becomes the datetime of Z lZ-1
        ' and strzdate that of Z lZ. Both keep these fallback values if the matching tblz row is
        ' missing, for example when lZ-1 has no row.
        Dim strdaily As String = "2015-01-01 00:00:00"
        Dim strzdate As String = "2015-01-01 00:00:00"
        Dim lz1 As Double = 0
        ' rsttotal ends as the positive ticket sum plus the negative ticket sum, and is printed as
        ' the combined total after both VAT sections.
        Dim rsttotal As Decimal
        Dim rstttc As Decimal = 0
        Dim rqty As Long = 0
        Dim totalround As Decimal
        Dim rstsubtotal As Decimal      '' pour le sous total
        Dim rstbase As Decimal      '' pour le sous total
        Dim rsttva As Decimal      '' pour le sous total
        Dim rstsubtotalneg As Decimal      '' pour le sous total
        Dim rstbaseneg As Decimal      '' pour le sous total
        Dim rsttvaneg As Decimal      '' pour le sous total
        Dim totalstaff As Decimal
        Dim rstpayround As Decimal

        Dim ltmpstring2 As String

        Try

            ' The connection is opened only if needed and is not closed here, so it stays with the
            ' caller.
            If dbconn.State <> ConnectionState.Open Then dbconn.Open()

            sSql = ""

            ltmpstring2 = ""
            ' lZ = 0 reports tickets whose fldz is still 0 and uses label 55; any other value
            ' reports that stored Z with label 56.
            If lZ = 0 Then

                lLine = lLine & prnHeader(dbconn, ltmpstring2, False, 40, GetLG(55, False), True, False)
                ' Without blnExternal the journal gets only the tab-prefixed title; with it, the
                ' journal gets ltmpstring2 as left after the prnHeader call instead.
                If blnExternal = False Then lJournal = lJournal & vbTab & GetLG(55, False) & vbCrLf
                If blnExternal = True Then lJournal = lJournal & ltmpstring2
            Else
                lLine = lLine & prnHeader(dbconn, ltmpstring2, False, 40, GetLG(56, False), True, False)
                If blnExternal = False Then lJournal = lJournal & vbTab & GetLG(56, False) & vbCrLf
                If blnExternal = True Then lJournal = lJournal & ltmpstring2
            End If

            ' This escape sequence is appended straight to the ticket text and not through
            ' Addlines, so it never reaches the journal.
            lLine = lLine & Chr(27) & "a" & Chr(48)


            strcurrentdate = ""
            If lZ = 0 Then
                Addlines(GetLG(20, False) & Now(), lLine, lJournal)
            Else

                ' Fetches the requested Z and the one before it; for lZ = 5 the rows for 5 and 4
                ' come back in that order.
                sSql = "select fldz,flddatetime,fldps,fldpr from tblz" _
                & " where fldz = " & lZ _
                & " or fldz = " & lZ - 1 _
                & " order by fldz desc limit 2;"


                lrstdailycmd = New MySqlCommand(sSql, dbconn)
                lrstdaily = lrstdailycmd.ExecuteReader
                While lrstdaily.Read

                    ' Row lZ is read first because of the descending order, so strcurrentdate
                    ' starts with its date; the lZ-1 row then prepends its own, giving 'date of 4
                    ' - date of 5'. If only row lZ exists the range shows that single date.
                    If lrstdaily("fldz") = lZ Then
                        strzdate = Format(lrstdaily("flddatetime"), "yyyy/MM/dd HH:mm:ss")

                        Addlines(GetLG(57, False) & lZ & "  (" & Format(lrstdaily("flddatetime"), "dd:MM:yyyy HH:mm:ss") & ")", lLine, lJournal)


                        lz1 = IIf(IsDBNull(lrstdaily("fldps")) = True, 0, lrstdaily("fldps"))
                        ldaily = IIf(IsDBNull(lrstdaily("fldpr")) = True, 0, lrstdaily("fldpr"))

                        strcurrentdate = strcurrentdate & Format(lrstdaily("flddatetime"), "dd/MM/yyyy HH:mm:ss")
                    ElseIf lrstdaily("fldz") = lZ - 1 Then
                        ' Start of the order window for this Z; orders at or after this time and
                        ' before strzdate are counted in the extended section.
                        strdaily = Format(lrstdaily("flddatetime"), "yyyy/MM/dd HH:mm:ss")
                        strcurrentdate = Format(lrstdaily("flddatetime"), "dd/MM/yyyy HH:mm:ss") & " - " & strcurrentdate
                    End If
                End While
                lrstdaily.Close()

            End If
            ' For lZ = 0 strcurrentdate stays empty, so no range is printed and the current time
            ' shown above stands alone.
            If strcurrentdate.Length > 0 Then Addlines("(" & strcurrentdate & ")", lLine, lJournal)
            If lZ <> 0 Then Addlines(GetLG(58, False) & Now, lLine, lJournal)

            Addlines(GetLG(59, False) & GetTerminals(dbconn, 0, lZ), lLine, lJournal)

            rstttc = 0
            rqty = 0
            rstpayround = 0

            ' Positive or zero ticket totals for this Z, excluding training tickets. SUM yields
            ' NULL when no ticket matches, hence the IsDBNull guards, while COUNT yields 0, so
            ' rqty is read directly.
            sSql = "select sum(fldtotal) as fldsum,count(fldticketid) as fldtotalticket,sum(fldround) as totalround" _
         & " from tblticket" _
         & " where fldz = " & lZ _
         & " and fldtraining = 0 and fldtotal >= 0;"

            sCmd = New MySqlCommand(sSql, dbconn)

            sreader = sCmd.ExecuteReader

            If sreader.Read Then

                If Not IsDBNull(sreader("fldsum")) Then
                    rstttc = sreader("fldsum")
                End If

                rqty = sreader("fldtotalticket")

                If Not IsDBNull(sreader("totalround")) Then
                    rstpayround = sreader("totalround")
                End If

            End If

            sreader.Close()

            ' Seeds the combined total with the positive side; the negative sum is added after the
            ' negative ticket query.
            rsttotal = rstttc

            Addlines(GetLG(60, False) & Format(rstttc, "fixed") & GetLG(61, False) & rqty & ")", lLine, lJournal)

            Addlines(GetLG(410, False) & Format(rstpayround, "fixed") & GetLG(61, False) & rqty & ")", lLine, lJournal)

            ' Per VAT rate, fldbase strips the tax from the gross line total: for fldsum 121 at
            ' fldtva 21 the base is 121 / 1.21 = 100 and the printed VAT is 121 - 100 = 21. Only
            ' the base is rounded and the VAT is the difference, so base plus VAT equals the gross
            ' amount.
            sSql = "select sum(fldqty*fldprice) as fldsum,(sum(fldqty*fldprice)/(1 + (fldtva/100))) as fldbase,fldtva " _
                & "from tblticket left join tblticketdetail on tblticket.fldticketid = tblticketdetail.fldticketid "

            ' The filter is on the line amount, not the ticket total, so a ticket mixing positive
            ' and negative lines feeds both this section and the negative one.
            sSql = sSql & " where fldz = " & lZ _
                & " and (fldqty * fldprice) >= 0 and fldtraining = 0" _
                & " group by fldtva" _
                & " order by fldtva;"

            sCmd.CommandText = sSql

            sreader = sCmd.ExecuteReader
            While sreader.Read
                ' Rows here only exist for lines whose quantity times price is non-NULL and at
                ' least zero, so fldsum and fldbase are read without a null check.
                rstsubtotal = sreader("fldsum")
                rstbase = Math.Round(sreader("fldbase"), 2)
                rsttva = rstsubtotal - rstbase

                Addlines("     " & sreader("fldtva") & "%", lLine, lJournal)
                Addlines(GetLG(62, False) & Format(rstsubtotal, "fixed") & " EUR", lLine, lJournal)
                Addlines(GetLG(63, False) & Format(rstbase, "fixed") & " EUR", lLine, lJournal)
                Addlines(GetLG(64, False) & Format(rsttva, "fixed") & " EUR", lLine, lJournal)
            End While
            sreader.Close()

            ' The same counters are reused for the negative tickets, so they are reset first.
            rstttc = 0
            rqty = 0
            totalround = 0

            sSql = "select sum(fldtotal) as fldsum,count(fldticketid) as fldtotalticket,sum(fldround) as totalround" _
         & " from tblticket" _
         & " where fldz = " & lZ _
         & " and fldtraining = 0 and fldtotal < 0;"

            sCmd.CommandText = sSql

            sreader = sCmd.ExecuteReader

            If sreader.Read Then

                If Not IsDBNull(sreader("fldsum")) Then
                    rstttc = sreader("fldsum")
                End If

                rqty = sreader("fldtotalticket")

                If Not IsDBNull(sreader("totalround")) Then
                    totalround = sreader("totalround")
                End If

            End If

            sreader.Close()

            ' Adds the negative sum: 500.00 positive and -20.00 negative give a combined line of
            ' 480.00.
            rsttotal = rsttotal + rstttc

            Addlines(GetLG(65, False) & Format(rstttc, "fixed") & GetLG(61, False) & rqty & ")", lLine, lJournal)

            Addlines(GetLG(411, False) & Format(totalround, "fixed") & GetLG(61, False) & rqty & ")", lLine, lJournal)

            sSql = "select sum(fldqty*fldprice) as fldsum,(sum(fldqty*fldprice)/(1 + (fldtva/100))) as fldbase,fldtva " _
                & "from tblticket left join tblticketdetail on tblticket.fldticketid = tblticketdetail.fldticketid "

            ' Same per-rate split for negative line amounts; -12.10 at 21% gives base -10.00 and
            ' VAT -2.10.
            sSql = sSql & " where fldz = " & lZ _
                & " and (fldqty * fldprice) < 0 and fldtraining  = 0" _
                & " group by fldtva" _
                & " order by fldtva;"

            sCmd.CommandText = sSql

            sreader = sCmd.ExecuteReader
            While sreader.Read
                rstsubtotalneg = sreader("fldsum")
                rstbaseneg = Math.Round(sreader("fldbase"), 2)
                rsttvaneg = rstsubtotalneg - rstbaseneg

                Addlines("     " & sreader("fldtva") & "%", lLine, lJournal)
                Addlines(GetLG(62, False) & Format(rstsubtotalneg, "fixed") & " EUR", lLine, lJournal)
                Addlines(GetLG(63, False) & Format(rstbaseneg, "fixed") & " EUR", lLine, lJournal)
                Addlines(GetLG(64, False) & Format(rsttvaneg, "fixed") & " EUR", lLine, lJournal)
            End While
            sreader.Close()

            Addlines("TOTAAL NS + NR :" & Format(rsttotal, "fixed") & " EUR", lLine, lJournal)

            ' Training totals are printed only when Settings(63) is "1"; the same switch gates the
            ' training ticket count further down.
            If Settings(63) = "1" Then

                Addlines("Training (TS) : " & Format(GetTS(dbconn, 0, lZ), "fixed") & " EUR", lLine, lJournal)
                Addlines("Training (TR) : " & Format(GetTR(dbconn, 0, lZ), "fixed") & " EUR", lLine, lJournal)

            End If


            ' Order totals are selected by time, not by Z number. For lZ = 0 the window starts at
            ' the datetime of the newest tblz row and has no upper bound.
            If Extended Then


                If lZ = 0 Then

                    rstttc = 0
                    rqty = 0


                    sSql = "select sum(fldtotal) as fldsum, count(fldorderid) as fldtotalticket" _
                        & " from tblorder" _
                        & " where flddatetime  >= (select flddatetime from tblz order by fldz desc limit 1)" _
                        & " and fldtotal >= 0" _
                        & " and fldtraining  = 0 ;"
                    sCmd.CommandText = sSql

                    sreader = sCmd.ExecuteReader

                    If sreader.Read Then

                        If Not IsDBNull(sreader("fldsum")) Then
                            rstttc = sreader("fldsum")
                        End If

                        rqty = sreader("fldtotalticket")

                    End If

                    sreader.Close()

                    Addlines(GetLG(66, False) & Format(rstttc, "fixed") & GetLG(61, False) & rqty & ")", lLine, lJournal)

                    rstttc = 0
                    rqty = 0


                    sSql = "select sum(fldtotal) as fldsum, count(fldorderid) as fldtotalticket" _
                        & " from tblorder" _
                        & " where flddatetime  >= (select flddatetime from tblz order by fldz desc limit 1)" _
                        & " and fldtotal < 0" _
                        & " and fldtraining  = 0 ;"
                    sCmd.CommandText = sSql

                    sreader = sCmd.ExecuteReader

                    If sreader.Read Then

                        If Not IsDBNull(sreader("fldsum")) Then
                            rstttc = sreader("fldsum")
                        End If

                        rqty = sreader("fldtotalticket")

                    End If

                    sreader.Close()

                    Addlines(GetLG(67, False) & Format(rstttc, "fixed") & GetLG(61, False) & rqty & ")", lLine, lJournal)




                Else
                    ' For a stored Z the window runs from strdaily up to but not including
                    ' strzdate, and both tblorder and tblbckorder are queried. UNION ALL returns
                    ' one row per table, which the loop adds together.
                    rstttc = 0
                    rqty = 0


                    sSql = "select sum(fldtotal) as fldsum, count(fldorderid) as fldtotalticket" _
                        & " from tblorder" _
                        & " where  flddatetime  >= '" & strdaily _
                        & "' and flddatetime < '" & strzdate _
                        & "' and fldtotal >= 0" _
                        & " and fldtraining  = 0" _
                        & " " _
                        & " UNION ALL " _
                        & " " _
                        & "select sum(fldtotal) as fldsum, count(fldorderid) as fldtotalticket" _
                        & " from tblbckorder" _
                        & " where  flddatetime  >= '" & strdaily _
                        & "' and flddatetime < '" & strzdate _
                        & "' and fldtotal >= 0" _
                        & " and fldtraining  = 0 ;"

                    sCmd.CommandText = sSql

                    sreader = sCmd.ExecuteReader
                    While sreader.Read

                        ' With 3 orders totalling 40.00 in tblorder and none in tblbckorder, the
                        ' second row has a NULL sum and a count of 0, leaving 40.00 and 3.
                        If Not IsDBNull(sreader("fldsum")) Then rstttc = rstttc + sreader("fldsum")
                        rqty = rqty + sreader("fldtotalticket")

                    End While
                    sreader.Close()


                    Addlines(GetLG(66, False) & Format(rstttc, "fixed") & GetLG(61, False) & rqty & ")", lLine, lJournal)

                    rstttc = 0
                    rqty = 0


                    sSql = "select sum(fldtotal) as fldsum, count(fldorderid) as fldtotalticket" _
                        & " from tblorder" _
                        & " where flddatetime  >= '" & strdaily _
                        & "' and flddatetime < '" & strzdate _
                        & "' and fldtotal < 0" _
                        & " and fldtraining  = 0" _
                        & "  UNION ALL " _
                        & "select sum(fldtotal) as fldsum, count(fldorderid) as fldtotalticket" _
                        & " from tblbckorder" _
                        & " where flddatetime  >= '" & strdaily _
                        & "' and flddatetime < '" & strzdate _
                        & "' and fldtotal < 0" _
                        & " and fldtraining  = 0 ;"

                    sCmd.CommandText = sSql

                    sreader = sCmd.ExecuteReader
                    While sreader.Read

                        If Not IsDBNull(sreader("fldsum")) Then rstttc = rstttc + sreader("fldsum")
                        rqty = rqty + sreader("fldtotalticket")

                    End While
                    sreader.Close()

                    Addlines(GetLG(67, False) & Format(rstttc, "fixed") & GetLG(61, False) & rqty & ")", lLine, lJournal)

                End If


            End If

            Addlines(GetLG(68, False), lLine, lJournal)

            ' GetPay gets the same 0 and lZ arguments as GetTerminals, GetTS and GetTR, and its
            ' result is added as one Addlines entry.
            Addlines(GetPay(dbconn, 0, lZ), lLine, lJournal)

            ' Counts non-training tickets regardless of the sign of their total, unlike the two
            ' signed counts printed earlier.
            sSql = "select count(fldticketid) as fldqty" _
                & " from tblticket" _
                & " where fldz = " & lZ _
                & " and fldtraining = 0;"

            sCmd.CommandText = sSql

            sreader = sCmd.ExecuteReader
            If sreader.Read Then
                Addlines(GetLG(69, False) & sreader("fldqty"), lLine, lJournal)
            End If
            sreader.Close()

            If Settings(63) = "1" Then

                sSql = "select count(fldticketid) as fldqty" _
                & " from tblticket" _
                & " where fldz = " & lZ _
                & " and fldtraining = 1;"

                sCmd.CommandText = sSql

                sreader = sCmd.ExecuteReader
                If sreader.Read Then
                    Addlines(GetLG(70, False) & sreader("fldqty"), lLine, lJournal)
                End If
                sreader.Close()

            End If

            ' First and last ticket numbers follow fldticketid order and, unlike the counts,
            ' include training tickets. Nothing is printed if this Z has no tickets.
            sSql = "select fldticketid,flddatetime" _
                & " from tblticket" _
                & " where fldz = " & lZ _
                & " order by fldticketid limit 1;"

            sCmd.CommandText = sSql

            sreader = sCmd.ExecuteReader
            If sreader.Read Then
                ' The vbLf sits inside the line, so the date appears on its own indented line in
                ' both outputs.
                Addlines(GetLG(52, False) & sreader("fldticketid") & vbLf & "                  (" & Format(sreader("flddatetime"), "dd/MM/yyyy HH:mm:ss") & ")", lLine, lJournal)

            End If
            sreader.Close()

            sSql = "select fldticketid,flddatetime" _
                & " from tblticket" _
                & " where fldz = " & lZ _
                & " order by fldticketid desc limit 1;"

            sCmd.CommandText = sSql

            sreader = sCmd.ExecuteReader
            If sreader.Read Then
                Addlines(GetLG(53, False) & sreader("fldticketid") & vbLf & "                  (" & Format(sreader("flddatetime"), "dd/MM/yyyy HH:mm:ss") & ")", lLine, lJournal)

            End If
            sreader.Close()


            Addlines(GetLG(71, False), lLine, lJournal)

            ' Lists negative detail lines of non-training tickets, grouped by description, price
            ' and rate with quantities summed: two lines of -1 at 2.50 print as '-2 x item 2.50 =
            ' -5.00'.
            sSql = "select flddescription,sum(fldqty) as fldqty,fldprice,fldtva" _
                & " from tblticketdetail" _
                & " where fldticketid in (select fldticketid from tblticket where fldz = " & lZ & " and fldtraining = 0)" _
                & " and (fldqty*fldprice) < 0" _
                & " group by flddescription,fldprice,fldtva;"

            sCmd.CommandText = sSql

            Dim lCredits As Boolean = False
            Dim lCreditQT As Decimal
            sreader = sCmd.ExecuteReader
            While sreader.Read
                lCredits = True
                lCreditQT = sreader("fldqty")
                Addlines("  " & lCreditQT & " x " & sreader("flddescription") & " " & Format(sreader("fldprice"), "fixed") & " = " & Format(sreader("fldprice") * lCreditQT, "fixed"), lLine, lJournal)
            End While
            sreader.Close()

            ' lCredits stays False when the query returns no rows, and label 72 is printed in
            ' place of the list.
            If lCredits = False Then Addlines(GetLG(72, False), lLine, lJournal)

            ' The staff total is printed only when Settings(91) is "1"; a NULL sum (no rows for
            ' this Z) prints as 0.00.
            If Settings(91) = "1" Then
                totalstaff = 0
                sSql = "select sum(fldqty*fldprice) as total" _
                    & " from tblstaff" _
                    & " where fldz = " & lZ & ";"

                sCmd.CommandText = sSql

                sreader = sCmd.ExecuteReader
                If sreader.Read Then
                    If Not IsDBNull(sreader("total")) Then totalstaff = sreader("total")

                End If
                sreader.Close()

                Addlines(GetLG(395, False) & " : " & Format(totalstaff, "fixed"), lLine, lJournal)
            End If

        Catch ex As Exception
            ' Any failure goes to RegisterError and the remaining sections are skipped. The
            ' journal step and the return below still run with the lines built so far.
            RegisterError(ex.Message, Reflection.MethodBase.GetCurrentMethod.Name, True)
        Finally
        End Try
        ' The journal is written only for a stored Z, only when LocalStartupFile is set, and only if
        ' Z-<n>.txt already exists in EJournalFolder. This method never creates that file.
        If lZ > 0 And LocalStartupFile Then

            Dim lfilename As String
            ' The full path is built only to test existence; Writelog receives the folder and the
            ' file name separately.
            lfilename = EJournalFolder & "\" & "Z-" & lZ & ".txt"

            If My.Computer.FileSystem.FileExists(lfilename) Then
                Writelog(EJournalFolder, "Z-" & lZ & ".txt", lJournal)
            End If

        End If

        ' Returns the ticket text; the journal reaches the caller through the ByRef lJournal.
        PrintReport = lLine
    End Function

        ''' <summary>
        ''' Each call adds one line ending in vbCrLf to the ticket text, and the same line with a
        ''' leading tab to the journal. A Line containing vbLf keeps that break in both.
        ''' </summary>
        Public Sub Addlines(Line As String, ByRef lTicketArr As String, ByRef lJournal As String)
            lTicketArr = lTicketArr & Line & vbCrLf
            lJournal = lJournal & vbTab & Line & vbCrLf

        End Sub

End Class
