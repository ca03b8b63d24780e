Imports MySql.Data.MySqlClient

Partial Class frmSetupProducts

    ''' <summary>Captions from the texts, and the fixed lists: types, positions, groups and printers.</summary>
    Private Sub frmSetupProducts_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Captions come from the text table. Row 0 of each grid is its header row, so header cells
        ' are set by column name in row 0.
        Text = GetLG(275, True)
        vsProducts(0, "group") = GetLG(276, True)
        vsProducts(0, "flddescription") = GetLG(277, True)
        GroupBox1.Text = GetLG(278, True)
        Label6.Text = GetLG(279, True)
        rbNormal.Text = GetLG(280, True)
        rbOption.Text = GetLG(281, True)
        rbmenu.Text = GetLG(282, True)
        grMenu.Text = GetLG(287, True)
        grOptions.Text = GetLG(290, True)
        Label1.Text = GetLG(292, True)
        Label2.Text = GetLG(293, True)
        Label3.Text = GetLG(294, True)
        Label4.Text = GetLG(295, True)
        Label5.Text = GetLG(296, True)
        Label7.Text = GetLG(297, True)
        chkOptiondirect.Text = GetLG(298, True)
        chkAvailable.Text = GetLG(299, True)
        Label8.Text = GetLG(300, True)
        Label9.Text = GetLG(301, True)
        chkRemote.Text = GetLG(302, True)
        GroupBox2.Text = GetLG(303, True)
        ' Row 0 is the header, and rows 1 to 4 hold the four languages in the order GetProduct
        ' reads them (nl, fr, en, de).
        vsProduct.Rows.Count = 5
        vsProduct(0, "description") = GetLG(283, True)
        vsProduct(0, "tooltip") = GetLG(284, True)
        ' Row 0 is the header, and rows 1 to 5 hold the five price levels that GetProduct fills
        ' from fldprice1..5 and fldtva1..5.
        vsprices.Rows.Count = 6
        vsprices(0, "price") = GetLG(285, True)
        vsprices(0, "tva") = GetLG(286, True)
        ' One loop labels both grids. Price level i gets text 307 + i (308 to 312), and for i
        ' below 5, language row i gets text 303 + i (304 to 307).
        For i = 1 To 5
            vsprices(i, "level") = GetLG(307 + i, True)
            If i < 5 Then vsProduct(i, "language") = GetLG(303 + i, True)
        Next
        vsMenu(0, "product") = GetLG(288, True)
        vsMenu(0, "type") = GetLG(289, True)
        vsoptions(0, "product") = GetLG(291, True)

        cbType.Items.Clear()
        ' There are nine types, texts 105 to 113, so the item index equals the stored type number
        ' 0 to 8; GetProduct clamps fldtypeproduct to that range.
        For i = 105 To 113
            cbType.Items.Add(GetLG(i, True))
        Next
        cbPosition.Items.Clear()
        ' Positions 1 to 60 sit at indexes 0 to 59, so GetProduct selects index fldsalespos minus
        ' 1.
        For i = 1 To 60
            cbPosition.Items.Add(i)
        Next
        cbgroups.Items.Clear()
        cbPrinter1.Items.Clear()
        ' Item 0 is a fixed text. Printers follow as "id name", the form GetProduct searches for.
        cbPrinter1.Items.Add(GetLG(390, True))
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            Using dr = New MySqlCommand("select fldsalesgroupid, fldsalesgroup from tblsalesgroups order by fldposition limit 51", conn).ExecuteReader()
                While dr.Read()
                    ' groupids is filled in step with the combo: the index used is the item count
                    ' before the Add, so groupids(k) holds the id of item k. The query's limit
                    ' keeps at most 51 groups.
                    groupids(cbgroups.Items.Count) = dr("fldsalesgroupid")
                    cbgroups.Items.Add(dr("fldsalesgroup"))
                End While
            End Using
            Using dr = New MySqlCommand("select fldprinterid, fldprintername from tblprinters order by fldprinterid", conn).ExecuteReader()
                While dr.Read()
                    cbPrinter1.Items.Add(dr("fldprinterid") & " " & dr("fldprintername"))
                End While
            End Using
        End Using
        cbPrinter2.Items.Clear()
        ' The second printer list is copied only after the first is complete, so both lists have
        ' the same items at the same indexes.
        cbPrinter2.Items.AddRange(cbPrinter1.Items.Cast(Of Object).ToArray())
        ' No product is current until the Shown handler loads one.
        currentproduct = 0
        rbNormal.Checked = True
    End Sub

    ''' <summary>The product list, then the first product in the editor beside it.</summary>
    Private Sub frmSetupProducts_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Dropping to the header row empties the list before it is refilled.
        vsProducts.Rows.Count = 1
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            ' The left join keeps products without a group, shown with an empty group name.
            ' Product ids 1 and 2 are left out of the list.
            Using dr = New MySqlCommand("select p.fldproductid, coalesce(g.fldsalesgroup, '') as fldgroup, p.flddescription from tblproducts p left join tblsalesgroups g on g.fldsalesgroupid = p.fldsalesgroupid where p.fldproductid > 2 order by g.fldposition, p.fldsalespos, p.flddescription", conn).ExecuteReader()
                While dr.Read()
                    vsProducts.Rows.Count += 1
                    Dim row = vsProducts.Rows.Count - 1
                    vsProducts(row, "fldproductid") = dr("fldproductid")
                    vsProducts(row, "group") = dr("fldgroup")
                    vsProducts(row, "flddescription") = dr("flddescription")
                End While
            End Using
        End Using
        ' With only the header row there is no product to show, so the editor stays as Load left
        ' it.
        If vsProducts.Rows.Count > 1 Then GetProduct(vsProducts(1, "fldproductid"))
    End Sub

    ''' <summary>Shows one product: descriptions, prices and VAT, group, type, position, printers and options.</summary>
    Private Sub GetProduct(productid As Long)
        ' blngetproduct is True while the controls are filled from the database and is set back to
        ' False at the end.
        blngetproduct = True
        currentproduct = productid
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            Dim cmd As New MySqlCommand("select * from tblproducts where fldproductid = ?id", conn)
            cmd.Parameters.AddWithValue("?id", productid)
            Using dr = cmd.ExecuteReader()
                If dr.Read() Then
                    lblPLU.Text = productid
                    Dim languages = {"nl", "fr", "en", "de"}
                    For i = 1 To 4
                        vsProduct(i, "description") = dr("flddescription" & languages(i - 1))
                        vsProduct(i, "tooltip") = dr("fldtooltip" & languages(i - 1))
                    Next
                    For i = 1 To 5
                        vsprices(i, "price") = dr("fldprice" & i)
                        vsprices(i, "tva") = dr("fldtva" & i)
                    Next
                    ' IndexOf searches only the loaded part of groupids. A group id that was not
                    ' loaded gives -1, which clears the selection.
                    cbgroups.SelectedIndex = Array.IndexOf(groupids, CLng(dr("fldsalesgroupid")), 0, cbgroups.Items.Count)
                    ' Type values below 0 become 0 and values above 8 become 8, the bounds of the
                    ' nine cbType items.
                    cbType.SelectedIndex = Math.Min(8, Math.Max(0, CInt(dr("fldtypeproduct"))))
                    cbPosition.SelectedIndex = CInt(dr("fldsalespos")) - 1
                    ' fldoption 0, 1 or 2 selects normal, option or menu. Only the menu grid shows
                    ' for a menu, and only the options grid otherwise.
                    rbNormal.Checked = dr("fldoption") = 0
                    rbOption.Checked = dr("fldoption") = 1
                    rbmenu.Checked = dr("fldoption") = 2
                    grMenu.Visible = rbmenu.Checked
                    grOptions.Visible = Not rbmenu.Checked
                    chkAvailable.Checked = dr("fldavailable") = 1
                    chkOptiondirect.Checked = dr("fldoptiondirect") = 1
                    txtbarcode.Text = dr("fldbarcode")
                    txtsort.Text = dr("fldsort")
                    ' The trailing space makes the prefix search exact on the id: for fldprn1 = 1,
                    ' "1 " matches "1 A" but not "12 B". No match gives -1, and Math.Max turns
                    ' that into item 0.
                    cbPrinter1.SelectedIndex = Math.Max(0, cbPrinter1.FindString(dr("fldprn1") & " "))
                    cbPrinter2.SelectedIndex = Math.Max(0, cbPrinter2.FindString(dr("fldprn2") & " "))
                End If
            End Using
            ' The options grid keeps only its header. The same command and its ?id parameter are
            ' reused with new text for the option query.
            vsoptions.Rows.Count = 1
            ' Each option is itself a product, so its description comes from joining back onto
            ' tblproducts. Rows follow fldsalesposition.
            cmd.CommandText = "select o.fldoptionid, p.flddescription from tbloption o join tblproducts p on p.fldproductid = o.fldoptionid where o.fldproductid = ?id order by o.fldsalesposition"
            Using dr = cmd.ExecuteReader()
                While dr.Read()
                    vsoptions.Rows.Count += 1
                    vsoptions(vsoptions.Rows.Count - 1, "fldoptionid") = dr("fldoptionid")
                    vsoptions(vsoptions.Rows.Count - 1, "product") = dr("flddescription")
                End While
            End Using
        End Using
        blngetproduct = False
    End Sub

    Private Sub frmSetupProducts_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If HIDCancel(e.KeyChar) Then DialogResult = DialogResult.Abort
    End Sub

    Private Sub btHome_Click(sender As Object, e As EventArgs) Handles btHome.Click
        Close()
    End Sub
End Class
