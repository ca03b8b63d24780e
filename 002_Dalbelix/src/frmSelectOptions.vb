Imports MySql.Data.MySqlClient

''' <summary>
''' The options of a product (tbloption): the chosen ones become the line's comment and their
''' option prices (fldprice6) are added to its price.
''' </summary>
Public Class frmSelectOptions
    Inherits System.Windows.Forms.Form

    Public Enum SelectOption
        sales
    End Enum

    Public OptionType As SelectOption
    ''' <summary>
    ''' The caller sets this before showing. Load reads it to choose which product's options to
    ''' list.
    ''' </summary>
    Public Currentproductid As Long
    Public OptionDescription As String = ""
    Public AddOptionPrice As Decimal
    Friend lstoptions As New CheckedListBox With {.Location = New Point(20, 20), .Size = New Size(400, 250), .CheckOnClick = True, .Font = New Font("Arial", 12)}
    Friend WithEvents btOK As New Button With {.Text = "OK", .Location = New Point(240, 280), .Size = New Size(85, 32)}
    Friend btCancel As New Button With {.Text = "X", .Location = New Point(335, 280), .Size = New Size(85, 32), .DialogResult = DialogResult.Cancel}
    ''' <summary>
    ''' This list runs parallel to lstoptions.Items by index, and both btOK and OptionPrice rely on
    ''' that alignment.
    ''' </summary>
    Private prices As New List(Of Decimal)

    Public Sub New()
        Text = GetLG(180, True)
        ClientSize = New Size(440, 325)
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        KeyPreview = True
        CancelButton = btCancel
        Controls.AddRange({lstoptions, btOK, btCancel})
    End Sub

    Private Sub frmSelectOptions_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Both lists are cleared together so that they stay aligned if Load runs again.
        lstoptions.Items.Clear()
        prices.Clear()
        Using conn As New MySqlConnection(Connectdata)
            conn.Open()
            ' The option rows for the product are joined to the option products, taking each one's
            ' fldprice6, in fldsalesposition order.
            Dim cmd As New MySqlCommand("select p.fldproductid, p.fldprice6 from tbloption o join tblproducts p on p.fldproductid = o.fldoptionid where o.fldproductid = ?id order by o.fldsalesposition", conn)
            cmd.Parameters.AddWithValue("?id", Currentproductid)
            ' The rows are buffered first because GetProductDescription reuses conn, and
            ' MySqlConnection allows no second command while a reader is open on it.
            Dim options As New List(Of Object())
            Using dr = cmd.ExecuteReader()
                While dr.Read()
                    options.Add({dr("fldproductid"), dr("fldprice6")})
                End While
            End Using
            For Each o In options
                lstoptions.Items.Add(GetProductDescription(conn, o(0)))
                prices.Add(o(1))
            Next
        End Using
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        Dim names As New List(Of String)
        AddOptionPrice = 0
        ' CheckedIndices are in ascending order, so the names follow the list order. For example,
        ' checked options priced 0.50 and 1.00 give "A, B" and 1.50. With nothing checked the
        ' result is "" and 0.
        For Each i As Integer In lstoptions.CheckedIndices
            names.Add(lstoptions.Items(i).ToString())
            AddOptionPrice += prices(i)
        Next
        OptionDescription = String.Join(", ", names)
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>The summed price of the options that a line's comment names, as btOK joins them.</summary>
    Public Function OptionPrice(comments As String) As Decimal
        ' Prefixing "" turns a Nothing comment into "" before the split on ", ". The list must
        ' already be loaded for the same product, and an option name that itself contains ", "
        ' never matches.
        Dim names = Split("" & comments, ", ")
        For i = 0 To lstoptions.Items.Count - 1
            ' OptionPrice starts at 0 and adds the price of every list item whose text appears
            ' among the names. Items that share the same text each add their price.
            If Array.IndexOf(names, lstoptions.Items(i).ToString()) >= 0 Then OptionPrice += prices(i)
        Next
    End Function

    Private Sub frmSelectOptions_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' HIDCancel closes with Abort, which leaves OptionDescription and AddOptionPrice as they
        ' were.
        If HIDCancel(e.KeyChar) Then DialogResult = DialogResult.Abort
    End Sub
End Class
