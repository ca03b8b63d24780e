' Reports, for a chosen range of Z values and optionally one terminal, the ticket-line turnover
' grouped by VAT rate, split into net amount and VAT. Loading the form fills both Z combo boxes
' and the terminal list. The Run button then queries MySQL, fills the grid and adds a summed total
' row. Print and Excel export read that same grid, with a title built from the current selections,
' so they show whatever the last run produced.
Imports MySql.Data.MySqlClient

Public Class frmtva
    Private Sub btExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExit.Click
        Me.Close()
    End Sub

    Private Sub btPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPrint.Click
        backofficemodule.PrintFlex(vsTVA, Me, C1.Win.C1FlexGrid.PrintGridFlags.None, True, CStr(GetTitle("BTW")), False)
    End Sub
    ''' <summary>
    ''' Bouw titel voor print / export to excel.
    ''' </summary>
    ''' <param name="description"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetTitle(ByVal description As String)
        ' Both Z combo boxes need a selected item here, because the descriptions and IDs are read
        ' from them without checks.
        Dim from As backofficelibrary.lstItem = CType(Me.cbfromz.SelectedItem, backofficelibrary.lstItem)
        Dim tot As backofficelibrary.lstItem = CType(Me.cbtoz.SelectedItem, backofficelibrary.lstItem)
        Dim title As String = description & " ==> " & from.GetDescription

        ' With different start and end IDs the title reads "BTW ==> start <-> end   (terminal)";
        ' with equal IDs only the start description is shown.
        If from.GetID <> tot.GetID Then title &= " <-> " & tot.GetDescription
        title += "   (" & cbTerminal.SelectedItem & ")"
        Return title
    End Function
    Private Sub btExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcel.Click
        backofficemodule.SaveExcel(vsTVA, CStr(GetTitle("BTW")), "book1")
    End Sub
    ''' <summary>
    ''' Haal de totalen per tva-eenheid.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getTVA()
        ' Nothing happens when no connection string is set.
        If backofficemodule.connectdata.Length > 0 Then
            Dim dbconn As New MySqlConnection(backofficemodule.connectdata)
            Try
                vsTVA.SuspendLayout()
                ' Keeping one row leaves only the header, which clears earlier results and their
                ' total row.
                vsTVA.Rows.Count = 1
                Dim van As backofficelibrary.lstItem = CType(cbfromz.SelectedItem, backofficelibrary.lstItem)
                Dim tot As backofficelibrary.lstItem = CType(cbtoz.SelectedItem, backofficelibrary.lstItem)
                dbconn.Open()
                Dim sql As String = "select sum(fldqty*fldprice) as sub ,fldtva from tblticketdetail where fldticketid in " & _
                                       "(select fldticketid from tblticket where fldz >= @van and " & _
                                       "fldz <= @tot"
                ' Index 0 means no terminal filter. The parameter is added under the same test
                ' further down so the placeholder and its value always match.
                If cbTerminal.SelectedIndex > 0 Then
                    sql += " and fldterminal = @terminal"
                End If
                sql += ")"
                sql += " group by fldtva order by fldtva;"
                Dim dbcmd As New MySqlCommand(sql, dbconn)
                dbcmd.Parameters.AddWithValue("@van", van.GetID())
                dbcmd.Parameters.AddWithValue("@tot", tot.GetID())
                If cbTerminal.SelectedIndex > 0 Then
                    dbcmd.Parameters.AddWithValue("@terminal", CStr(cbTerminal.SelectedItem))
                End If
                Dim reader As MySqlDataReader = dbcmd.ExecuteReader
                While reader.Read
                    vsTVA.Rows.Count += 1
                    Dim rij As Integer = vsTVA.Rows.Count - 1
                    vsTVA.Item(rij, 0) = reader.Item("fldtva") & "%"
                    Dim sub1 As Decimal = CType(reader.Item("sub"), Decimal)
                    vsTVA.Item(rij, 3) = sub1
                    ' The summed quantity times price includes VAT, so the net is the gross
                    ' divided by (1 + rate/100). For example, 121 at 21% gives 100 net and 21 VAT.
                    Dim nettoincl As Decimal = sub1 / (1 + reader.Item("fldtva") / 100)
                    vsTVA.Item(rij, 1) = nettoincl
                    Dim tva As Decimal = sub1 - nettoincl
                    vsTVA.Item(rij, 2) = tva
                End While
                reader.Close()
                ' Group level -1 makes one grand total row that sums columns 1 to 3.
                For i As Integer = 1 To 3
                    vsTVA.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, 0, -1, i)
                Next
            Catch ex As Exception
                ' On failure the message is shown and the grid keeps whatever rows were already
                ' added.
                MsgBox(ex.Message)
            Finally
                ' Runs after errors too, so the grid redraws and the connection is closed.
                vsTVA.ResumeLayout()
                If dbconn.State <> ConnectionState.Closed Then
                    dbconn.Close()
                End If
            End Try
        End If
    End Sub
    Private Sub btRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRun.Click
        getTVA()
    End Sub

    Private Sub frmtva_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        backofficemodule.GetZ(cbfromz)
        backofficemodule.GetZ(cbtoz)
        backofficemodule.GetTerminals(cbTerminal)
    End Sub
End Class
