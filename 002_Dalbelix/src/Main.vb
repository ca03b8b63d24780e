' Declares the designer-managed half of the main form: status strip labels, buttons, timers,
' picture boxes, a list box, text boxes, a C1FlexGrid and four SerialPort components, all as
' WithEvents fields. It also holds state that the rest of the partial class shares: the current
' user id and name, flags, counters, thread references, and two parallel sets of receive-thread
' handle, lock object, continue flag and delegate. The constructor only calls InitializeComponent,
' and Dispose releases the components container before the base form disposes.
Imports System
Imports System.Threading
Imports FennoLia.CalnoTro


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents, methods in this class can bind to their events with Handles
    ''' clauses, and assigning a new object to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lbltime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tmr01 As System.Windows.Forms.Timer
    Friend WithEvents btInOut As System.Windows.Forms.Button
    Friend WithEvents btCashRegister As System.Windows.Forms.Button
    Friend WithEvents btFinancieel As System.Windows.Forms.Button
    Friend WithEvents btArticles As System.Windows.Forms.Button
    Friend WithEvents btSetup As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblcurrentuser As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btStock As System.Windows.Forms.Button
    Friend WithEvents btStop As System.Windows.Forms.Button
    Friend WithEvents btlogin As System.Windows.Forms.Button
    Friend WithEvents btUsers As System.Windows.Forms.Button
    Friend WithEvents lblkey As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btx As System.Windows.Forms.Button
    Friend WithEvents btTimeRegistrations As System.Windows.Forms.Button
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' commkey, commcustomerDisplay, commprint and commbarcode are SerialPort components. A
    ''' DataReceived handler bound to any of them runs on a thread-pool thread, not on the UI
    ''' thread.
    ''' </summary>
    Friend WithEvents commkey As System.IO.Ports.SerialPort
    Friend WithEvents lblerror As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btOpen As System.Windows.Forms.Button
    Friend WithEvents commcustomerDisplay As System.IO.Ports.SerialPort
    Friend WithEvents picStatus As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblregistrationid As System.Windows.Forms.Label
    Friend WithEvents btTraining As System.Windows.Forms.Button
    Friend WithEvents lbltraining As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents grmeldingen As System.Windows.Forms.GroupBox
    Friend WithEvents btResetError As System.Windows.Forms.Button
    Friend WithEvents lsterror As System.Windows.Forms.ListBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblhash As System.Windows.Forms.Label
    Friend WithEvents lblterminal As System.Windows.Forms.Label
    Friend WithEvents lblversion As System.Windows.Forms.Label
    Friend WithEvents lblcredits As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lbllicense As System.Windows.Forms.Label
    Friend WithEvents lbllastkey As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents commprint As System.IO.Ports.SerialPort
    Friend WithEvents txtkey As System.Windows.Forms.TextBox
    Friend WithEvents tmrshowlogin As System.Windows.Forms.Timer
    Friend WithEvents commbarcode As System.IO.Ports.SerialPort
    Friend WithEvents lblzerokey As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lbllastbarcode As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblreader As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents txtbarcode As System.Windows.Forms.TextBox
    ''' <summary>
    ''' vsExport is Private, unlike the Friend controls above, so only code inside Main can reach
    ''' it.
    ''' </summary>
    Private WithEvents vsExport As C1.Win.C1FlexGrid.C1FlexGrid

    'Globals
    Friend currentuserid As Long
    Friend currentusername As String
    ''' <summary>
    ''' Class-level Dim declares Private fields, visible only within Main. Friend members such as
    ''' currentuserid can be used from anywhere in the assembly.
    ''' </summary>
    Dim currentstate As Boolean = False
    Dim blnLoaded As Boolean = False
    Dim cCounter As Integer = 0
    ''' <summary>
    ''' The value is read from My.Computer.Name once, when the form instance is created.
    ''' </summary>
    Dim servername As String = My.Computer.Name
    Dim background As System.Threading.Thread
    Dim webmodule As System.Threading.Thread
    Dim keylog As System.Threading.Thread
    Dim blnInitiated As Boolean = False
    Friend currentcode As String = ""
    Dim currentbarcode As String = ""

    Dim lastStatus As Byte = &HFE
    ''' <summary>
    ''' One instance is created for each Main form.
    ''' </summary>
    Dim fdm As New FennoLia.CalnoTro

    ''' <summary>
    ''' rxThreadHandle, RxThreadSync, _continue and myDelegate form one group. The BC_ fields below
    ''' repeat the same layout as a second, separate group.
    ''' </summary>
    Private rxThreadHandle As Threading.Thread
    Private RxThreadSync As New Object

    Private _continue As Boolean
    Public myDelegate As ShowDataTemplate

    Private BC_rxThreadHandle As Threading.Thread
    Private BC_RxThreadSync As New Object

    Private BC_continue As Boolean
    Public BC_myDelegate As ShowDataTemplate

    ''' <summary>
    ''' Field initializers above, such as servername, fdm and the sync objects, have already run
    ''' when this body executes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes MyBase.Dispose run even if disposing the container throws.
        Try
            ' When disposing is False, the container is left alone and only the base cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
