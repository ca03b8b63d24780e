' A Windows Forms sales screen whose designer half declares the controls and some per-form state.
' The controls are two navigation panels, sixty product buttons p1 to p60, a ten-key pad with a
' quantity box, a C1FlexGrid, a total label and many action buttons. The private fields hold the
' current group, favourite groups, product ids, sale lines, staff totals and a barcode buffer, but
' no code here reads or writes them. Creating the form runs InitializeComponent so every control
' field is set. Disposing releases the component container and then hands over to the base Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmsales
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs if disposing the component container
        ' throws, so the window handle and child controls are always released.
        Try
            ' When disposing is False the call comes from the finalizer, and other managed objects
            ' must not be touched then. The components container can also be Nothing when no
            ' component on the form needed one, which the IsNot test guards against.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form disposal tears down the handle and the Controls collection, so it runs
            ' last, after the container has been emptied.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls with Handles clauses. Friend access means
    ''' other code in the same assembly can reach each control directly.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btGroups As System.Windows.Forms.Button
    Friend WithEvents btTableName As System.Windows.Forms.Button
    Friend WithEvents bthome As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The product buttons are declared out of numeric order. Declaration order has no effect on
    ''' layout or behaviour, so adding or removing one only means keeping its name unique.
    ''' </summary>
    Friend WithEvents p51 As System.Windows.Forms.Button
    Friend WithEvents p46 As System.Windows.Forms.Button
    Friend WithEvents p41 As System.Windows.Forms.Button
    Friend WithEvents p31 As System.Windows.Forms.Button
    Friend WithEvents p26 As System.Windows.Forms.Button
    Friend WithEvents p36 As System.Windows.Forms.Button
    Friend WithEvents p21 As System.Windows.Forms.Button
    Friend WithEvents p16 As System.Windows.Forms.Button
    Friend WithEvents p11 As System.Windows.Forms.Button
    Friend WithEvents p6 As System.Windows.Forms.Button
    Friend WithEvents p5 As System.Windows.Forms.Button
    Friend WithEvents p4 As System.Windows.Forms.Button
    Friend WithEvents p3 As System.Windows.Forms.Button
    Friend WithEvents p2 As System.Windows.Forms.Button
    Friend WithEvents p1 As System.Windows.Forms.Button
    Friend WithEvents p56 As System.Windows.Forms.Button
    Friend WithEvents p60 As System.Windows.Forms.Button
    Friend WithEvents p59 As System.Windows.Forms.Button
    Friend WithEvents p58 As System.Windows.Forms.Button
    Friend WithEvents p57 As System.Windows.Forms.Button
    Friend WithEvents p55 As System.Windows.Forms.Button
    Friend WithEvents p54 As System.Windows.Forms.Button
    Friend WithEvents p53 As System.Windows.Forms.Button
    Friend WithEvents p52 As System.Windows.Forms.Button
    Friend WithEvents p50 As System.Windows.Forms.Button
    Friend WithEvents p49 As System.Windows.Forms.Button
    Friend WithEvents p48 As System.Windows.Forms.Button
    Friend WithEvents p47 As System.Windows.Forms.Button
    Friend WithEvents p45 As System.Windows.Forms.Button
    Friend WithEvents p44 As System.Windows.Forms.Button
    Friend WithEvents p43 As System.Windows.Forms.Button
    Friend WithEvents p42 As System.Windows.Forms.Button
    Friend WithEvents p40 As System.Windows.Forms.Button
    Friend WithEvents p39 As System.Windows.Forms.Button
    Friend WithEvents p38 As System.Windows.Forms.Button
    Friend WithEvents p37 As System.Windows.Forms.Button
    Friend WithEvents p35 As System.Windows.Forms.Button
    Friend WithEvents p34 As System.Windows.Forms.Button
    Friend WithEvents p33 As System.Windows.Forms.Button
    Friend WithEvents p32 As System.Windows.Forms.Button
    Friend WithEvents p30 As System.Windows.Forms.Button
    Friend WithEvents p29 As System.Windows.Forms.Button
    Friend WithEvents p28 As System.Windows.Forms.Button
    Friend WithEvents p27 As System.Windows.Forms.Button
    Friend WithEvents p25 As System.Windows.Forms.Button
    Friend WithEvents p24 As System.Windows.Forms.Button
    Friend WithEvents p23 As System.Windows.Forms.Button
    Friend WithEvents p22 As System.Windows.Forms.Button
    Friend WithEvents p20 As System.Windows.Forms.Button
    Friend WithEvents p19 As System.Windows.Forms.Button
    Friend WithEvents p18 As System.Windows.Forms.Button
    Friend WithEvents p17 As System.Windows.Forms.Button
    Friend WithEvents p15 As System.Windows.Forms.Button
    Friend WithEvents p14 As System.Windows.Forms.Button
    Friend WithEvents p13 As System.Windows.Forms.Button
    Friend WithEvents p12 As System.Windows.Forms.Button
    Friend WithEvents p10 As System.Windows.Forms.Button
    Friend WithEvents p9 As System.Windows.Forms.Button
    Friend WithEvents p8 As System.Windows.Forms.Button
    Friend WithEvents p7 As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btspare1 As System.Windows.Forms.Button
    Friend WithEvents btreturnproducts As System.Windows.Forms.Button
    Friend WithEvents btresetqty As System.Windows.Forms.Button
    Friend WithEvents txtQTY As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' bt0 to bt9 are ten separate buttons, one per digit, sitting beside the txtQTY box and its
    ''' label.
    ''' </summary>
    Friend WithEvents bt0 As System.Windows.Forms.Button
    Friend WithEvents bt9 As System.Windows.Forms.Button
    Friend WithEvents bt8 As System.Windows.Forms.Button
    Friend WithEvents bt7 As System.Windows.Forms.Button
    Friend WithEvents bt6 As System.Windows.Forms.Button
    Friend WithEvents bt5 As System.Windows.Forms.Button
    Friend WithEvents bt4 As System.Windows.Forms.Button
    Friend WithEvents bt3 As System.Windows.Forms.Button
    Friend WithEvents bt2 As System.Windows.Forms.Button
    Friend WithEvents bt1 As System.Windows.Forms.Button
    ''' <summary>
    ''' vsSales is a ComponentOne C1FlexGrid, so the project must reference that library for this
    ''' form to compile.
    ''' </summary>
    Friend WithEvents vsSales As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btDeleteBasket As System.Windows.Forms.Button
    Friend WithEvents btDeleteItem As System.Windows.Forms.Button
    Friend WithEvents btSearchProduct As System.Windows.Forms.Button
    Friend WithEvents btOverviewTableName As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btAccept As System.Windows.Forms.Button
    Friend WithEvents btAddproduct As System.Windows.Forms.Button
    Friend WithEvents lbltotal As System.Windows.Forms.Label
    Friend WithEvents btChangeType As System.Windows.Forms.Button
    Friend WithEvents btMenuprice As System.Windows.Forms.Button
    Friend WithEvents btExternalSales As System.Windows.Forms.Button
    Friend WithEvents chkForceMenuPrice As System.Windows.Forms.CheckBox
    Friend WithEvents btChangePayment As System.Windows.Forms.Button
    Friend WithEvents btMessage As System.Windows.Forms.Button
    Friend WithEvents btStaff As System.Windows.Forms.Button
    Friend WithEvents btRecycle As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents btDiverse As System.Windows.Forms.Button
    Friend WithEvents btGetBarcode As System.Windows.Forms.Button
    Friend WithEvents bttablstop As System.Windows.Forms.Button

    ''' <summary>
    ''' currentgroup is an Int64 that starts at 0 for every new form instance.
    ''' </summary>
    Private currentgroup As Int64 = 0
    ''' <summary>
    ''' In Visual Basic the number in the declaration is the upper bound, so FavGroups has five
    ''' slots, indices 0 to 4, all initially 0.
    ''' </summary>
    Private FavGroups(4) As Int64
    ''' <summary>
    ''' productsids has 61 slots, indices 0 to 60, each starting at 0. The product button names run
    ''' from p1 to p60.
    ''' </summary>
    Private productsids(60) As Int64
    Private externalsales As Boolean = False
    ''' <summary>
    ''' MenuCount and MenuItemCount are Integer counters that start at zero for each form instance.
    ''' </summary>
    Private MenuCount As Integer = 0
    Private MenuItemCount As Integer = 0
    ''' <summary>
    ''' blnStartSales is the only state field declared Friend, so other code in the assembly can set
    ''' or read it, for example before showing the form.
    ''' </summary>
    Friend blnStartSales As Boolean = False
    ''' <summary>
    ''' lstsales is created together with the form, so it starts as an empty list rather than
    ''' Nothing.
    ''' </summary>
    Private lstsales As New List(Of Library.Ticketline)
    ''' <summary>
    ''' stafftotal is a Double that starts at 0, and blnStaffEnabled starts as False.
    ''' </summary>
    Private stafftotal As Double = 0
    Private blnStaffEnabled As Boolean = False
    Private barcodeBuffer As String = ""

    ''' <summary>
    ''' InitializeComponent must run before anything else in the constructor, because until then
    ''' every WithEvents control field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
