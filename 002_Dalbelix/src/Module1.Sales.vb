Imports MySql.Data.MySqlClient

''' <summary>The course of a sales line; the values fix its sign (GEtTypeSign) and sort key.</summary>
Public Enum enProductType
    Onbekend = 0
    Drank = 1
    Aperitief = 2
    Menu = 3
    Voorgerecht = 4
    Hoofdgerecht = 5
    Nagerecht = 6
    Dessert = 7
    Andere = 8
End Enum

Partial Module Module1

    ''' <summary>The logged-in user may change a line's price on the sales screen.</summary>
    Public blnChangePrice As Boolean
    ''' <summary>Parked sales of all users: the change log and the grid rows.</summary>
    Public lstRecoverSales As New List(Of Library.RecoverSales)
    Public vsRecoverSales As New List(Of Library.RecoverSales)
    Public DoRecoverSales As Boolean
    Public RecycleTicketID As Long
    ''' <summary>The pay method chosen for a direct payment or a recycled ticket.</summary>
    Public paymethod As String = ""
    Private hidBuffer As String = ""

    ''' <summary>
    ''' Collects what a keyboard-wedge key reader types (Settings 125 on); True when the code ended
    ''' by the end character (Settings 124) is the exit code (Settings 86).
    ''' </summary>
    Function HIDCancel(c As Char) As Boolean
        If Settings(125) <> "1" Then Return False
        If c = If(Settings(124) = "", "=", Settings(124)) Or c = vbCr Then
            Dim code = hidBuffer
            hidBuffer = ""
            Return code <> "" And code = Settings(86)
        End If
        hidBuffer = hidBuffer & c
        Return False
    End Function

    ''' <summary>The product description in the user language, else the plain description.</summary>
    Function GetProductDescription(conn As MySqlConnection, productid As Long) As String
        Dim column = {"flddescriptionnl", "flddescriptionfr"}(If(cLG = 1, 1, 0))
        Dim cmd As New MySqlCommand("select if(" & column & " <> '', " & column & ", flddescription) from tblproducts where fldproductid = ?id", conn)
        cmd.Parameters.AddWithValue("?id", productid)
        Return Convert.ToString(cmd.ExecuteScalar())
    End Function

End Module

Namespace Global.Library

    ''' <summary>One line of the sales change log.</summary>
    Public Class Ticketline
        Private ReadOnly productid As Long
        Private ReadOnly qty As Decimal
        Private ReadOnly price As Decimal
        Private ReadOnly description As String
        Private ReadOnly comments As String
        Private ReadOnly tva As Decimal
        Private ReadOnly typeproduct As Integer
        Private ReadOnly sort As String

        Public Sub New(productid As Long, qty As Decimal, price As Decimal, description As String, comments As String, tva As Decimal, typeproduct As Integer, sort As String)
            Me.productid = productid
            Me.qty = qty
            Me.price = price
            Me.description = If(description, "")
            Me.comments = If(comments, "")
            Me.tva = tva
            Me.typeproduct = typeproduct
            Me.sort = If(sort, "")
        End Sub

        Public Function GetProductID() As Long
            Return productid
        End Function

        Public Function GetQTY() As Decimal
            Return qty
        End Function

        Public Function GetPrice() As Decimal
            Return price
        End Function

        Public Function GetSubTotal() As Decimal
            Return qty * price
        End Function

        Public Function GetDescription() As String
            Return description
        End Function

        Public Function GetComments() As String
            Return comments
        End Function

        Public Function GetTVA() As Decimal
            Return tva
        End Function

        Public Function getTypeProduct() As Integer
            Return typeproduct
        End Function

        Public Function getSort() As String
            Return sort
        End Function
    End Class

    ''' <summary>A line of a parked sale, kept for its user.</summary>
    Public Class RecoverSales
        Private ReadOnly userid As Long
        Private ReadOnly line As Ticketline

        Public Sub New(userid As Long, line As Ticketline)
            Me.userid = userid
            Me.line = line
        End Sub

        Public Function getUserID() As Long
            Return userid
        End Function

        Public Function GetSalesline() As Ticketline
            Return line
        End Function
    End Class

End Namespace
