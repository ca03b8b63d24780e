' Shows the prices and tax columns of every product with an id above 2 in an editable grid and
' writes changed rows back to the MySQL database. On load, getProducts fills vsProducts from
' tblproducts and sets each row's UserData to 0. Finishing a cell edit sets that row's UserData to
' 1. On save, SaveProducts builds one batch of parameterised update statements, plus a tblactions
' insert for each flagged row, runs them as a single command and then resets every flag to 0. The
' print and Excel buttons pass the grid and the same title to shared helpers.
Imports C1.Win.C1FlexGrid
Imports backofficelibrary

Public Class frmPriceChange

    Private Sub btExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Prints the grid as it currently stands, including edits that have not been saved.
    ''' </summary>
    Private Sub btPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btPrint.Click
        PrintFlex(vsProducts, Me, PrintGridFlags.None, True, GetTitle("Product prijzen"), False)
    End Sub
    ''' <summary>
    ''' Returns its argument unchanged, so printing and Excel export both use the title "Product
    ''' prijzen".
    ''' </summary>
    Private Function GetTitle(ByVal Description As String)
        Return (Description)
    End Function
    Private Sub btExcel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btExcel.Click
        SaveExcel(vsProducts, GetTitle("Product prijzen"), "book1")
    End Sub

    ''' <summary>
    ''' The grid is filled once, when the form loads; nothing else in the form reloads it.
    ''' </summary>
    Private Sub frmPriceChange_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        getProducts()
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from the database. When connectdata is empty it does nothing and the grid
    ''' keeps whatever rows it had.
    ''' </summary>
    Private Sub getProducts()
        If connectdata.Length > 0 Then
            Dim sqlconn As New MySql.Data.MySqlClient.MySqlConnection(connectdata)

            Try
                vsProducts.SuspendLayout()
                ' Setting Rows.Count to 1 keeps only row 0 and drops every data row, so a reload
                ' never duplicates products; the save loop also starts at row 1.
                vsProducts.Rows.Count = 1
                sqlconn.Open()

                '---------------------------------------------------------'
                '   I : PRODUCTEN                                         '
                '---------------------------------------------------------'
                Dim sqlquery As String = "select fldproductid,flddescription,(select fldsalesgroup from tblsalesgroups where tblsalesgroups.fldsalesgroupid = tblproducts.fldsalesgroupid) as fldgroup,fldprice1,fldprice2,fldprice3,fldprice4,fldprice5,fldprice6,fldtva1,fldtva2,fldtva3,fldtva4,fldtva5 from tblproducts where fldproductid > 2 order by fldgroup,fldsalespos;"
                ' The group name comes from a subquery, so a product without a matching sales
                ' group returns a NULL group. Rows are ordered by group, then by sales position.
                Dim sqlcmd = New MySql.Data.MySqlClient.MySqlCommand(sqlquery, sqlconn)
                Dim sqlrd As MySql.Data.MySqlClient.MySqlDataReader = sqlcmd.ExecuteReader()

                While sqlrd.Read()

                    ' A NULL group is shown as "geen" instead of failing when it is assigned to
                    ' the string.
                    Dim sGroup As String = "geen"
                    If Not IsDBNull(sqlrd("fldgroup")) Then
                        sGroup = sqlrd("fldgroup")
                    End If
                    ' The product cell holds a lstItem built from the id and description.
                    ' SaveProducts reads it back from column 1 with CType, so the "product" column
                    ' must stay at index 1.
                    Dim sProduct As New lstItem(sqlrd("fldproductid"), sqlrd("flddescription"), "")


                    ' Each record appends one row and writes its cells by column key, so the grid
                    ' must define every key used below.
                    vsProducts.Rows.Count += 1
                    Dim i As Integer = vsProducts.Rows.Count - 1
                    vsProducts(i, "group") = sGroup
                    vsProducts(i, "product") = sProduct
                    vsProducts(i, "price1") = sqlrd("fldprice1")
                    vsProducts(i, "price2") = sqlrd("fldprice2")
                    vsProducts(i, "price3") = sqlrd("fldprice3")
                    vsProducts(i, "price4") = sqlrd("fldprice4")
                    vsProducts(i, "price5") = sqlrd("fldprice5")
                    vsProducts(i, "price6") = sqlrd("fldprice6")
                    vsProducts(i, "btw1") = sqlrd("fldtva1")
                    vsProducts(i, "btw2") = sqlrd("fldtva2")
                    vsProducts(i, "btw3") = sqlrd("fldtva3")
                    vsProducts(i, "btw4") = sqlrd("fldtva4")
                    vsProducts(i, "btw5") = sqlrd("fldtva5")
                    ' A UserData of 0 marks the row as unchanged. Only rows that AfterEdit sets to
                    ' 1 are written back.
                    vsProducts.Rows(i).UserData = 0
                End While
                sqlrd.Close()

            Catch ex As Exception
                ' A load error is shown in a message box, and the rows already read stay in the
                ' grid.
                MsgBox(ex.Message)

            Finally
                ' Layout is resumed and the connection closed whether the load succeeded or
                ' failed.
                vsProducts.ResumeLayout()
                If (sqlconn.State <> ConnectionState.Closed) Then
                    sqlconn.Close()
                End If
            End Try
        End If
    End Sub

    Private Sub SaveProducts()
        If connectdata.Length > 0 Then
            Dim sqlconn As New MySql.Data.MySqlClient.MySqlConnection(connectdata)

            Try
                ' update producten

                Dim sqlquery As String = ""
                Dim sqlparams As New List(Of MySql.Data.MySqlClient.MySqlParameter)
                Dim i As Integer
                ' Every parameter name carries the row index as a suffix: row 3 uses @price1_3 and
                ' @id3, for example. This lets the statements for many rows share one command
                ' without name clashes.
                For i = 1 To vsProducts.Rows.Count - 1

                    If vsProducts.Rows(i).UserData = 1 Then

                        Dim Product As lstItem = CType(vsProducts(i, 1), lstItem)
                        Dim sLog As String = ""

                        ' Each update also sets fldsync to 0 for that product.
                        sqlquery = sqlquery & "update tblproducts set fldsync = 0, fldprice1 = @price1_" & i & ", fldprice2 = @price2_" & i & ", fldprice3 = @price3_" & i & ", fldprice4 = @price4_" & i & ", fldprice5 = @price5_" & i & ", fldprice6 = @price6_" & i & ", fldtva1 = @tva1_" & i & ", fldtva2 = @tva2_" & i & ", fldtva3 = @tva3_" & i & ", fldtva4 = @tva4_" & i & ", fldtva5 = @tva5_" & i & " where fldproductid = @id" & i & ";"
                        ' Str always uses a period as the decimal separator and puts a leading
                        ' space before a positive number, which Trim removes, so 2.5 becomes
                        ' "2.5".
                        sqlparams.Add(New MySql.Data.MySqlClient.MySqlParameter("@price1_" & i, Trim(Str(vsProducts(i, "price1")))))
                        sqlparams.Add(New MySql.Data.MySqlClient.MySqlParameter("@price2_" & i, Trim(Str(vsProducts(i, "price2")))))
                        sqlparams.Add(New MySql.Data.MySqlClient.MySqlParameter("@price3_" & i, Trim(Str(vsProducts(i, "price3")))))
                        sqlparams.Add(New MySql.Data.MySqlClient.MySqlParameter("@price4_" & i, Trim(Str(vsProducts(i, "price4")))))
                        sqlparams.Add(New MySql.Data.MySqlClient.MySqlParameter("@price5_" & i, Trim(Str(vsProducts(i, "price5")))))
                        sqlparams.Add(New MySql.Data.MySqlClient.MySqlParameter("@price6_" & i, Trim(Str(vsProducts(i, "price6")))))
                        sqlparams.Add(New MySql.Data.MySqlClient.MySqlParameter("@tva1_" & i, Trim(Str(vsProducts(i, "btw1")))))
                        sqlparams.Add(New MySql.Data.MySqlClient.MySqlParameter("@tva2_" & i, Trim(Str(vsProducts(i, "btw2")))))
                        sqlparams.Add(New MySql.Data.MySqlClient.MySqlParameter("@tva3_" & i, Trim(Str(vsProducts(i, "btw3")))))
                        sqlparams.Add(New MySql.Data.MySqlClient.MySqlParameter("@tva4_" & i, Trim(Str(vsProducts(i, "btw4")))))
                        sqlparams.Add(New MySql.Data.MySqlClient.MySqlParameter("@tva5_" & i, Trim(Str(vsProducts(i, "btw5")))))
                        sqlparams.Add(New MySql.Data.MySqlClient.MySqlParameter("@id" & i, CStr(Product.GetID)))

                        ' Builds readable log text with the id, the description and each price
                        ' paired with its matching btw value.
                        sLog = EJL("Productid : " & Product.GetID, 1)
                        sLog = sLog & EJL("Omschrijving : " & Product.GetDescription, 1)
                        sLog = sLog & EJL("Normale prijs : " & vsProducts(i, "price1") & ";" & vsProducts(i, "btw1"), 1)
                        sLog = sLog & EJL("Meeneem prijs : " & vsProducts(i, "price2") & ";" & vsProducts(i, "btw2"), 1)
                        sLog = sLog & EJL("Menu prijs : " & vsProducts(i, "price3") & ";" & vsProducts(i, "btw3"), 1)
                        sLog = sLog & EJL("Reserve prijs : " & vsProducts(i, "price4") & ";" & vsProducts(i, "btw4"), 1)
                        sLog = sLog & EJL("Nul-sleutel : " & vsProducts(i, "price5") & ";" & vsProducts(i, "btw5"), 1)
                        ' The option price is logged without a tax value, because there are only
                        ' five tax columns for six prices.
                        sLog = sLog & EJL("Optie prijs : " & vsProducts(i, "price6"), 1)
                        ' Each changed product adds a tblactions row with action 15, user id 1,
                        ' the log text prefixed with "1.," and this computer's name as the
                        ' terminal.
                        sqlquery = sqlquery & "insert into tblactions (fldid,fldaction,fldinfo,fldrespons,fldprocessed,fldterminal,flduserid,fldupdate) values (0,15,@info" & i & ",'',0,@terminal" & i & "," & 1 & ",now());"
                        sqlparams.Add(New MySql.Data.MySqlClient.MySqlParameter("@info" & i, "1.," & sLog))
                        sqlparams.Add(New MySql.Data.MySqlClient.MySqlParameter("@terminal" & i, My.Computer.Name))
                    End If
                Next

                ' When no row is flagged, the query stays empty and no connection is opened.
                If sqlquery.Length > 0 Then
                    sqlconn.Open()
                    Dim sqlcmd = New MySql.Data.MySqlClient.MySqlCommand(sqlquery, sqlconn)
                    sqlcmd.Parameters.AddRange(sqlparams.ToArray())
                    ' The whole batch goes out as one command, so an error in any statement jumps
                    ' to the Catch block before the flags are reset.
                    sqlcmd.ExecuteNonQuery()
                    ' The rows are marked clean only once the command has run, so a failed save
                    ' sends them again next time.
                    For i = 1 To vsProducts.Rows.Count - 1
                        vsProducts.Rows(i).UserData = 0
                    Next
                End If

            Catch ex As Exception
                ' Errors from opening the connection or running the batch end up here.
                MsgBox(ex.Message)
            Finally
                If (sqlconn.State <> ConnectionState.Closed) Then
                    sqlconn.Close()
                End If
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Any finished edit flags its row, even when the value did not change, so that row is written
    ''' on the next save.
    ''' </summary>
    Private Sub vsProducts_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles vsProducts.AfterEdit
        vsProducts.Rows(e.Row).UserData = 1
    End Sub
    ''' <summary>
    ''' Saving does not reload the grid; the grid keeps showing the values as they were edited.
    ''' </summary>
    Private Sub btSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btSave.Click
        SaveProducts()
    End Sub
End Class
