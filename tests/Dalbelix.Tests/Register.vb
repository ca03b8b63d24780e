Imports System.Diagnostics
Imports System.Threading
Imports MySql.Data.MySqlClient

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A fresh register database (shipped schema and seed), the printer, licence and FDM stand-ins,
''' and startup.txt beside the program, as ./run pos sets them up.
''' </summary>
Public NotInheritable Class Register
    Implements IDisposable

    Public Const Database As String = "dalbelix_test"
    Public Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "dalbelixtest-" & Guid.NewGuid().ToString("N"))
    Public Shared ReadOnly ConnectionString As String = "server=127.0.0.1;database=" & Database & ";uid=dalbelix;pwd=dalbelix;"
    ''' <summary>A connection that fails: its database does not exist.</summary>
    Public Shared ReadOnly Unreachable As String = "server=127.0.0.1;database=dalbelix_none;uid=dalbelix;pwd=dalbelix;"
    Public Const PrinterPort As Integer = 19100
    Private ReadOnly processes As New List(Of Process)

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Dim bin = AppDomain.CurrentDomain.BaseDirectory
        Start("socat", String.Format("pty,raw,echo=0,link={0}/pos pty,raw,echo=0,link={0}/fdm", Folder))
        For i = 1 To 100
            If File.Exists(Folder & "/fdm") Then Exit For
            Thread.Sleep(50)
        Next
        Start("mono", String.Format("""{0}"" {1}/fdm 1234 {1}", Path.Combine(bin, "FdmStandIn.exe"), Folder))
        Start("mono", String.Format("""{0}"" printer {1} {2}", Path.Combine(bin, "StandIns.exe"), PrinterPort, Folder))
        Start("mono", String.Format("""{0}"" licence 7071", Path.Combine(bin, "StandIns.exe")))
        Thread.Sleep(1500)
    End Sub

    Private Sub Start(file As String, args As String)
        Dim p = Process.Start(New ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        AddHandler p.OutputDataReceived, Sub(s, e)
                                          End Sub
        p.BeginOutputReadLine()
        processes.Add(p)
    End Sub

    ''' <summary>Drops and recreates the test database from the shipped files; writes startup.txt.</summary>
    Public Shared Sub NewDatabase(Optional orderServer As Boolean = False, Optional extraSql As String = "")
        Using conn As New MySqlConnection("server=127.0.0.1;uid=dalbelix;pwd=dalbelix;")
            conn.Open()
            Call New MySqlCommand("drop database if exists " & Database & "; create database " & Database, conn).ExecuteNonQuery()
        End Using
        Dim bin = AppDomain.CurrentDomain.BaseDirectory
        Using conn As New MySqlConnection(ConnectionString)
            conn.Open()
            For Each file In {"schema.sql", "seed.sql"}
                Call New MySqlScript(conn, IO.File.ReadAllText(Path.Combine(bin, file))).Execute()
            Next
            Dim setup = "insert into tblsettings values (1, ?name, '00000000'), (24, ?fdm, '00000000');" &
                "update tblprinters set fldport = " & PrinterPort & ";" & extraSql
            Dim cmd As New MySqlCommand(setup, conn)
            cmd.Parameters.AddWithValue("?name", If(orderServer, My.Computer.Name, "another-pc"))
            cmd.Parameters.AddWithValue("?fdm", Folder & "/pos")
            cmd.ExecuteNonQuery()
        End Using
        IO.File.WriteAllText(StartupFile, ConnectionString)
    End Sub

    ''' <summary>Where the program looks for its connection file.</summary>
    Public Shared ReadOnly Property StartupFile As String
        Get
            Return Path.Combine(Dalbelix.My.MyProject.Application.Info.DirectoryPath, "startup.txt")
        End Get
    End Property

    Public Shared Function Query(sql As String) As Object
        Using conn As New MySqlConnection(ConnectionString)
            conn.Open()
            Return New MySqlCommand(sql, conn).ExecuteScalar()
        End Using
    End Function

    Public Shared Sub Execute(sql As String)
        Using conn As New MySqlConnection(ConnectionString)
            conn.Open()
            Call New MySqlCommand(sql, conn).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Pumps the UI until the condition holds or the time is up.</summary>
    Public Shared Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 20) As Boolean
        Dim until = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < until
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(100)
        End While
        Return condition()
    End Function

    ''' <summary>Starts the register the way the program does: the Main form, loaded.</summary>
    Public Shared Function StartMain() As Dalbelix.Main
        Dim main = Dalbelix.My.MyProject.Forms.Main
        main.Show()
        ' Nobody sits at the login the program shows: it is cancelled as soon as it shows modally.
        Dim login = Dalbelix.My.MyProject.Forms.frmlogin
        RemoveHandler login.Shown, AddressOf CancelLogin
        AddHandler login.Shown, AddressOf CancelLogin
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>Closes a register started by StartMain, with its login timer.</summary>
    Public Shared Sub StopMain(main As Dalbelix.Main)
        main.tmrshowlogin.Enabled = False
        main.Close()
    End Sub

    Private Shared Sub CancelLogin(sender As Object, e As EventArgs)
        Dim login = CType(sender, Form)
        If login.Modal Then login.BeginInvoke(New Action(Sub() login.DialogResult = DialogResult.Cancel))
    End Sub

    ''' <summary>Logs a user in and opens the sales screen as btCashRegister does, without its modal loop.</summary>
    Public Shared Function OpenSales(main As Dalbelix.Main, userid As Long) As Dalbelix.frmsales
        main.LoginUser(userid)
        Dim sales As New Dalbelix.frmsales()
        sales.Show(main)
        Application.DoEvents()
        Return sales
    End Function

    ''' <summary>Raises a control's event as WinForms does for a user (On... method).</summary>
    Public Shared Sub Raise(control As Control, method As String, args As EventArgs)
        GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {args})
    End Sub

    ''' <summary>Types text on a form, key by key.</summary>
    Public Shared Sub Type(form As Form, text As String)
        For Each c In text
            Raise(form, "OnKeyPress", New KeyPressEventArgs(c))
        Next
    End Sub

    ''' <summary>
    ''' Types text on a control as the message loop delivers a keyboard's keys to it: Enter as a key
    ''' down (a dialog key), the rest as characters (the form's KeyPreview, then the control).
    ''' </summary>
    Public Shared Sub TypeKeys(control As Control, text As String)
        Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each c In text
            If c = vbCr Then
                control.PreProcessMessage(Message.Create(control.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero))
            Else
                Dim m = Message.Create(control.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)
                If Not control.PreProcessMessage(m) Then wndProc.Invoke(control, {m})
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p In processes
            Try
                p.Kill()
                p.WaitForExit(3000)
            Catch
            End Try
        Next
    End Sub
End Class

<CollectionDefinition("register")>
Public Class RegisterCollection
    Implements ICollectionFixture(Of Register)
End Class
