' Builds a sales summary per product for a chosen range of Z values and shows it in a grid that
' can be printed or exported to Excel. On load, GetZ is called for each of the two range combos.
' The Run button calls GetQTY, which uses the IDs of the two selected items as bounds for the
' query and rewrites the grid. Print and Excel both build their title with GetTitle, which reads
' the combos at that moment, so the title follows the current selection and not the one last run.
Imports backofficelibrary
Imports MySql.Data.MySqlClient

Public Class frmProducts

    Private Sub frmProducts_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        GetZ(cbfromz)
        GetZ(cbtoz)
    End Sub
    Private Sub GetQTY()
        ' With an empty connection string nothing runs, and the grid keeps its old contents.
        If connectdata.Length > 0 Then
            Dim connection As New MySqlConnection(connectdata)
            Try
                Dim from As lstItem = DirectCast(cbfromz.SelectedItem, lstItem)
                Dim tot As lstItem = DirectCast(cbtoz.SelectedItem, lstItem)


                connection.Open()
                ' Both bounds are inclusive. Rows with the same description and price are merged,
                ' while the same description at another price gets its own row. Products without a
                ' sales group are labelled 'onbekend'.
                Dim query As String = "select flddescription,sum(fldqty) as qty,fldprice,ifnull((select fldsalesgroup from tblproducts left join tblsalesgroups on tblproducts.fldsalesgroupid = tblsalesgroups.fldsalesgroupid where tblticketdetail.fldproductid = tblproducts.fldproductid),'onbekend') as fldgroup from tblticket left join tblticketdetail on tblticket.fldticketid = tblticketdetail.fldticketid where fldz >= @fromz and fldz <= @toz and fldproductid > 2 group by flddescription,fldprice  order by flddescription,fldprice;"
                Dim command As New MySqlCommand(query, connection)
                command.Parameters.AddWithValue("@fromz", from.GetID())
                command.Parameters.AddWithValue("@toz", tot.GetID())
                Dim reader As MySqlDataReader = command.ExecuteReader()
                ' Only row 0 is kept, so each run replaces the previous results.
                vsProducts.Rows.Count = 1
                vsProducts.SuspendLayout()
                While reader.Read
                    ' Rows whose description is null are skipped. The left join can produce such
                    ' rows for tickets without detail lines.
                    If Not IsDBNull(reader!flddescription) Then
                        vsProducts.Rows.Count += 1
                        Dim rownum As Integer = vsProducts.Rows.Count - 1
                        vsProducts(rownum, "flddescription") = reader!flddescription
                        vsProducts(rownum, "fldqty") = reader!qty
                        vsProducts(rownum, "fldprice") = reader!fldprice
                        ' For example, a quantity of 3 at 2.50 gives 7.50.
                        vsProducts(rownum, "sub") = (reader!qty * reader!fldprice)
                        vsProducts(rownum, "group") = reader!fldgroup
                    End If
                End While
                reader.Close()
                ' Clearing the old subtotal rows first keeps repeated runs from stacking totals. A
                ' group column of -1 then adds one grand total summing column 5.
                vsProducts.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
                vsProducts.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, 0, -1, 5, "Totaal voor{0}")
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                vsProducts.ResumeLayout()
                If connection.State <> ConnectionState.Closed Then
                    connection.Close()
                End If
            End Try
        End If
    End Sub

    Private Sub btRun_Click(sender As System.Object, e As System.EventArgs) Handles btRun.Click
        GetQTY()
    End Sub

    Private Sub btExit_Click(sender As System.Object, e As System.EventArgs) Handles btExit.Click
        Me.Close()
    End Sub

    Private Sub btPrint_Click(sender As System.Object, e As System.EventArgs) Handles btPrint.Click
        PrintFlex(vsProducts, Me, C1.Win.C1FlexGrid.PrintGridFlags.None, True, CStr(GetTitle("Producten")), False)
    End Sub
    Private Function GetTitle(ByVal description As String)
        Dim from As lstItem = DirectCast(cbfromz.SelectedItem, lstItem)
        Dim tot As lstItem = DirectCast(cbtoz.SelectedItem, lstItem)
        Dim title As String = description & " ==> " & from.GetDescription
        ' The title reads "Producten ==> X" for a single Z and "Producten ==> X <-> Y" for a
        ' range.
        If from.GetID <> tot.GetID Then
            title = title & " <-> " & tot.GetDescription
        End If
        Return title
    End Function
    Private Sub btExcel_Click(sender As System.Object, e As System.EventArgs) Handles btExcel.Click
        SaveExcel(vsProducts, CStr(GetTitle("producten")), "book1")
    End Sub
End Class
