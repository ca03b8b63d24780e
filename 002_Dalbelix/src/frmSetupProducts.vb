' Declares the designer-maintained part of a Windows Forms form: its disposal override, the
' WithEvents fields for its buttons, grids, combo boxes, check boxes, radio buttons, numeric
' up-downs, date pickers, text boxes and picture boxes, a handful of form-level state fields, and
' the constructor. The constructor must call InitializeComponent before any control field is used,
' because until then every control field is Nothing. The state fields are instance fields, so
' every other declaration of this partial class shares them with this one.
Imports System.Data.SqlClient
Imports System.Drawing.Bitmap

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSetupProducts
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form still releases its window handle and child
        ' controls even if disposing the component container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed objects must
            ' not be touched. Components stays Nothing when the designer added no non-visual
            ' components, so the Nothing check prevents a NullReferenceException.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, Handles clauses can attach handlers to these fields, and assigning a new
    ''' control to a field moves those handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents btHome As System.Windows.Forms.Button
    Friend WithEvents btPreview As System.Windows.Forms.Button
    Friend WithEvents btSaveproduct As System.Windows.Forms.Button
    Friend WithEvents btdeleteproducts As System.Windows.Forms.Button
    Friend WithEvents btaddgroup As System.Windows.Forms.Button
    Friend WithEvents btSetupGroups As System.Windows.Forms.Button
    ''' <summary>
    ''' These four grid fields hold separate C1FlexGrid instances, so each one keeps its own rows,
    ''' columns and events.
    ''' </summary>
    Friend WithEvents vsProducts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents vsprices As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents vsProduct As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btfgc As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btbgc As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbPosition As System.Windows.Forms.ComboBox
    Friend WithEvents cbPrinter2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbPrinter1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkRemote As System.Windows.Forms.CheckBox
    Friend WithEvents chkAvailable As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbType As System.Windows.Forms.ComboBox
    Friend WithEvents grOptions As System.Windows.Forms.GroupBox
    Friend WithEvents btDeleteOption As System.Windows.Forms.Button
    Friend WithEvents btAddOption As System.Windows.Forms.Button
    Friend WithEvents vsoptions As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents rbmenu As System.Windows.Forms.RadioButton
    Friend WithEvents rbOption As System.Windows.Forms.RadioButton
    Friend WithEvents rbNormal As System.Windows.Forms.RadioButton
    Friend WithEvents cbgroups As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btCopyOptions As System.Windows.Forms.Button
    Friend WithEvents lblPLU As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pnCurrentStock As System.Windows.Forms.NumericUpDown
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents pnMaxStock As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnMinstock As System.Windows.Forms.NumericUpDown
    Friend WithEvents grMenu As System.Windows.Forms.GroupBox
    Friend WithEvents btDeleteProductMenu As System.Windows.Forms.Button
    Friend WithEvents btAddProductMenu As System.Windows.Forms.Button
    Friend WithEvents vsMenu As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents chkScale As System.Windows.Forms.CheckBox
    Friend WithEvents txtbarcode As System.Windows.Forms.TextBox
    Friend WithEvents nupscale As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbscale As System.Windows.Forms.ComboBox
    Friend WithEvents chkOptiondirect As System.Windows.Forms.CheckBox
    Friend WithEvents dtfrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dttill As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtsort As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btPrint As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents btInputSearch As System.Windows.Forms.Button
    Friend WithEvents btPrintBarcode As System.Windows.Forms.Button

    ''' <summary>
    ''' The upper bound is 50, so the array has 51 elements at indices 0 through 50, and using index
    ''' 51 throws IndexOutOfRangeException. Every element starts at 0.
    ''' </summary>
    Dim groupids(50) As Long
    ''' <summary>
    ''' Starts at 0 and keeps that value until code assigns another.
    ''' </summary>
    Dim currentproduct As Long = 0
    ''' <summary>
    ''' Not given an initializer, so it starts as False, the Boolean default, which matches the
    ''' explicit False on the flags below.
    ''' </summary>
    Dim blngetproduct As Boolean
    Dim blnnosave As Boolean = False
    ''' <summary>
    ''' Initialized to a string rather than left as Nothing, so string members can be called on it
    ''' right away.
    ''' </summary>
    Dim currentlog As String = ""
    Dim blnpreventsave As Boolean = False

    ''' <summary>
    ''' InitializeComponent creates the controls, sets their properties and adds them to the form,
    ''' so any code that touches a control belongs after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
