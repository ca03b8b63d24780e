' Builds a reconciliation grid that compares, for each Z and user, the amount the system recorded
' per payment method with an amount typed in by hand, and shows the difference. Load fills the two
' Z range combos and the user list; the run button then fills the grid through GetData, which adds
' three columns per payment method and fills one cell triple per row from the database. Editing an
' input cell stores it through SaveInPutValue, recomputes that row's difference and then
' recalculates the totals. The header rows 0 and 1 and the z and user columns 0 and 1 are kept
' across runs and are assumed by the edit path.
Imports MySql.Data.MySqlClient
Imports backofficelibrary
Public Class frmFinances

    ''' <summary>
    ''' Stays True until Load has filled both Z combos, so the combo change handlers do not reload
    ''' users while the range is only half filled.
    ''' </summary>
    Private blnLoad As Boolean = True

    ''' <summary>
    ''' The order matters: both combos must have a selection before GetUsers reads them, and the
    ''' flag is cleared only after that first load.
    ''' </summary>
    Private Sub Finances_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetZ(cbfromz)
        GetZ(cbtoz)

        GetUsers()
        blnLoad = False

        ' Red marks a shortfall (system amount above input) and green an excess; both are applied
        ' only to difference cells.
        vsf.Styles.Add("cDifference")
        vsf.Styles("cDifference").BackColor = Color.Red
        vsf.Styles.Add("cDifferencePositief")
        vsf.Styles("cDifferencePositief").BackColor = Color.Green

    End Sub

    Private Sub btRun_Click(sender As Object, e As EventArgs) Handles btRun.Click
        ' Item ID 0 is the all-users entry, which GetData treats as no user filter.
        Dim item As lstItem = cbUser.SelectedItem

        GetData(item.GetID)

    End Sub

    ''' <summary>
    ''' Lists only users who have tickets within the selected Z range, both ends included, sorted by
    ''' name.
    ''' </summary>
    Private Sub GetUsers()
        Dim itemfrom As lstItem = cbfromz.SelectedItem
        Dim itemto As lstItem = cbtoz.SelectedItem
        Dim myconn As New MySqlConnection(connectdata)
        cbUser.Items.Clear()
        Try
            ' ID 0 means all users; GetData adds no user filter for 0. It is there even when the
            ' query below fails.
            cbUser.Items.Add(New lstItem(0, "Alle gebruikers", ""))
            cbUser.SelectedIndex = 0
            myconn.Open()
            Dim strsql As String = "select tblticket.flduserid, (select fldusername from tblusers where tblusers.flduserid = tblticket.flduserid) as username from tblticket where fldz >= " & itemfrom.GetID & " and fldZ <= " & itemto.GetID & " group by tblticket.flduserid order by username;"
            Dim cmd As New MySqlCommand(strsql, myconn)
            Dim rs As MySqlDataReader = cmd.ExecuteReader
            Do While rs.Read
                cbUser.Items.Add(New lstItem(rs("flduserid"), rs("username"), ""))
            Loop
            rs.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Finally still runs after Exit Sub, so the connection is closed on failure too.
            Exit Sub
        Finally
            If myconn.State <> ConnectionState.Closed Then myconn.Close()
        End Try
    End Sub
    Private Sub GetData(Optional lUserid As Long = 0)
        Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the queries block the UI thread.
        Application.DoEvents()
        ' With an empty connection string nothing is loaded and only the cursor is reset.
        If connectdata.Length > 0 Then
            If vsf.Rows.Count > 2 And vsf.Cols.Count > 2 Then vsf.Clear(C1.Win.C1FlexGrid.ClearFlags.All, 2, 2, vsf.Rows.Count - 1, vsf.Cols.Count - 1)
            vsf.SuspendLayout()
            ' Cuts the grid back to the two header rows and the z and user columns before new
            ' method columns are added.
            vsf.Rows.Count = 2
            vsf.Cols.Count = 2



            Dim PayMethods As New List(Of String)

            Dim myconn As New MySqlConnection(connectdata)

            Try

                Dim itemfrom As lstItem = cbfromz.SelectedItem
                Dim itemto As lstItem = cbtoz.SelectedItem

                ' Lets the three header cells that carry the same method name merge into one
                ' caption.
                vsf.Rows(0).AllowMerging = True

                ''''''''''GEGEVENS OPHALEN''''
                myconn.Open()
                ' One grid row per distinct Z and user pair, ordered by Z and then user name, so
                ' rows of the same Z stay together.
                Dim strsql As String = "select tblticket.fldz, tblticket.flduserid, (select fldusername from tblusers where tblusers.flduserid = tblticket.flduserid) as username from tblticket where fldz >= " & itemfrom.GetID & " and fldZ <= " & itemto.GetID & IIf(lUserid <> 0, " and flduserid = " & lUserid, "") & " group by tblticket.flduserid,tblticket.fldz order by fldz,username;"
                Dim cmd As New MySqlCommand(strsql, myconn)
                Dim rs As MySqlDataReader = cmd.ExecuteReader
                Do While rs.Read

                    vsf.Rows.Count += 1
                    Dim row As Integer = vsf.Rows.Count - 1
                    vsf.Item(row, "z") = rs("fldz")
                    Dim ouser As New lstItem(
                        rs("flduserid"),
                        rs("username"),
                        "")
                    vsf.Item(row, "user") = ouser
                Loop
                ' The reader must be closed before the same command and connection run the next
                ' query.
                rs.Close()

                '''HAAL PAY METHODES OP
                strsql = "select fldpaymethod from tblticketpay where fldticketid in (select fldticketid from tblticket where fldz >= " & itemfrom.GetID & "  and  fldz <= " & itemto.GetID & IIf(lUserid <> 0, " and flduserid = " & lUserid, "") & ") group by fldpaymethod;"
                cmd.CommandText = strsql
                rs = cmd.ExecuteReader
                Do While rs.Read
                    PayMethods.Add(rs("fldpaymethod"))
                Loop
                rs.Close()
                ''''voor elke paymethode kolom bijmaken
                Dim col As Integer
                Dim col2 As Integer
                Dim col3 As Integer
                For Each methode As String In PayMethods
                    ' Example: with two methods the count goes 2 to 5 to 8, giving columns 2, 3, 4
                    ' for the first and 5, 6, 7 for the second.
                    vsf.Cols.Count += 3
                    col = vsf.Cols.Count - 3
                    col2 = vsf.Cols.Count - 2
                    col3 = vsf.Cols.Count - 1
                    vsf.Cols(col).Width = 60
                    vsf.Cols(col2).Width = 60
                    vsf.Cols(col3).Width = 60
                    vsf.Item(0, col) = methode
                    vsf.Item(0, col2) = methode
                    vsf.Item(0, col3) = methode

                    vsf.Item(1, col) = "Tortaria R"
                    vsf.Item(1, col2) = "Reëel"
                    vsf.Item(1, col3) = "verschil"

                    vsf.Cols(col).AllowEditing = False
                    vsf.Cols(col).DataType = GetType(Decimal)
                    vsf.Cols(col).Format = "C2"

                    ' Only the middle column of each triple is editable; SaveInPutValue depends on
                    ' that layout.
                    vsf.Cols(col2).AllowEditing = True
                    vsf.Cols(col2).DataType = GetType(Decimal)
                    vsf.Cols(col2).Format = "C2"

                    vsf.Cols(col3).AllowEditing = False
                    vsf.Cols(col3).DataType = GetType(Decimal)
                    vsf.Cols(col3).Format = "C2"


                    Dim ouser As lstItem
                    Dim lngz As Long
                    Dim dcassys As Decimal = 0
                    Dim dinput As Decimal = 0

                    For i As Integer = 2 To vsf.Rows.Count - 1
                        lngz = vsf.Item(i, "z")
                        ouser = vsf.Item(i, "user")

                        dcassys = 0
                        dinput = 0
                        ' Each subquery yields NULL when nothing matches, and such values leave
                        ' the amount at 0.
                        strsql = "Select ( select sum(fldamount)  from tblticketpay where fldticketid in (select fldticketid from tblticket where fldz = " & lngz & " and flduserid = " & ouser.GetID & ") and fldpaymethod = @method) as tortaria ,( select fldamount from tblfinance where fldz = " & lngz & " and flduserid = " & ouser.GetID & " and fldmethod = @method) as input;"
                        cmd.CommandText = strsql
                        ' The command is reused for every cell, so the previous method parameter
                        ' is removed first.
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@method", methode)
                        rs = cmd.ExecuteReader
                        If rs.Read Then
                            If Not IsDBNull(rs("tortaria")) Then dcassys = rs("tortaria")
                            If Not IsDBNull(rs("input")) Then dinput = rs("input")
                        End If
                        rs.Close()

                        vsf.Item(i, col) = dcassys
                        vsf.Item(i, col2) = dinput
                        vsf.Item(i, col3) = dinput - dcassys


                        ' Example: system 100 and input 90 give a difference of -10 and red; input
                        ' 110 gives +10 and green. With a system amount of 0 no colour is set.
                        If dcassys <> 0 And (dcassys - dinput) <> 0 Then
                            If (dcassys - dinput) > 0 Then
                                vsf.SetCellStyle(i, col3, "cdifference")
                            Else
                                vsf.SetCellStyle(i, col3, "cdifferencePositief")
                            End If
                        End If

                    Next
                Next


                ' Totals are built only after every data row is filled, so the loops above never
                ' read a subtotal row.
                CalcTotals()

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                If myconn.State <> ConnectionState.Closed Then myconn.Close()
                ' Layout is resumed even when a query fails.
                vsf.ResumeLayout()
            End Try

        End If
        Cursor = Cursors.Default
    End Sub


    Private Sub SaveInPutValue(row As Integer, col As Integer)
        ' Reads the Z from column 0, the user from column 1 and the method from header row 0 of
        ' the edited column.
        Dim lngz As Long = vsf.Item(row, 0)
        Dim olstUser As lstItem = vsf.Item(row, 1)
        Dim status As String = vsf.Item(0, col)
        Dim dinput As Decimal = 0
        Dim myconn As New MySqlConnection(connectdata)

        ' Non-numeric or empty input is stored as 0.
        If IsNumeric(vsf.Item(row, col)) Then dinput = vsf.Item(row, col)

        ' Str always writes a period as the decimal separator regardless of culture, and Trim
        ' removes the leading space it adds to positive numbers.
        Dim strsql As String = "replace into tblfinance (fldz,flduserid,fldmethod,fldamount)values(" & lngz & "," & olstUser.GetID & ",@method," & Trim(Str(dinput)) & ");"
        Try
            myconn.Open()
            Dim cmd As New MySqlCommand(strsql, myconn)
            cmd.Parameters.AddWithValue("@method", status)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' The amount was not stored: the difference is left as it was.
            MsgBox(ex.Message)
            Exit Sub
        Finally
            If myconn.State <> ConnectionState.Closed Then myconn.Close()
        End Try

        ' The system amount sits to the left of the edited column and the difference to its right.
        Dim dcassys As Decimal = vsf.Item(row, col - 1)

        vsf.Item(row, col + 1) = dinput - dcassys

        If dcassys <> 0 And (dcassys - dinput) <> 0 Then
            If (dcassys - dinput) > 0 Then
                vsf.SetCellStyle(row, col + 1, "cdifference")
            Else
                vsf.SetCellStyle(row, col + 1, "cdifferencePositief")
            End If
        Else
            ' When the amounts match or there is no system amount, the difference cell takes the
            ' plain style of the edited cell again.
            vsf.SetCellStyle(row, col + 1, vsf.GetCellStyle(row, col))
        End If

    End Sub


    ''' <summary>
    ''' Every edit is written at once and the totals are rebuilt after it.
    ''' </summary>
    Private Sub vsf_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles vsf.AfterEdit
        SaveInPutValue(e.Row, e.Col)
        CalcTotals()
    End Sub

    Private Sub CalcTotals()
        '''Totalen uitschrijven
        vsf.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
        For i As Integer = 2 To vsf.Cols.Count - 1
            ' Adds a grand total for each column from 2 on, captioned with the Dutch total text.
            vsf.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, 0, -1, i, "Totaal voor{0}")
        Next
    End Sub

    Private Sub cbfromz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbfromz.SelectedIndexChanged
        ' Both range combos reload the user list once loading is done, so it matches the new Z
        ' range.
        If blnLoad = False Then
            GetUsers()
        End If
    End Sub

    Private Sub cbtoz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbtoz.SelectedIndexChanged
        If blnLoad = False Then
            GetUsers()
        End If
    End Sub

    Private Sub vsf_Click(sender As Object, e As EventArgs) Handles vsf.Click

    End Sub

    ''' <summary>
    ''' Shows a single Z when both ends are equal, otherwise "from &lt;-&gt; to"; used as the print
    ''' and Excel title.
    ''' </summary>
    Private Function GetTitle() As String
        Dim ret As String = "Financieel ==> "


        If cbfromz.Text = cbtoz.Text Then
            ret &= cbfromz.Text
        Else
            ret &= cbfromz.Text & " <-> " & cbtoz.Text
        End If

        Return ret
    End Function
    Private Sub btPrint_Click(sender As Object, e As EventArgs) Handles btPrint.Click
        ' Passes the grid and the range title to the shared print routine.
        PrintFlex(vsf, Me, C1.Win.C1FlexGrid.PrintGridFlags.None, True, GetTitle, True)
    End Sub

    Private Sub btExcel_Click(sender As Object, e As EventArgs) Handles btExcel.Click
        ' Exports the grid under the range title with the sheet name book1.
        SaveExcel(vsf, GetTitle, "book1")
    End Sub

    Private Sub btExit_Click(sender As Object, e As EventArgs) Handles btExit.Click
        Me.Close()
    End Sub
End Class
