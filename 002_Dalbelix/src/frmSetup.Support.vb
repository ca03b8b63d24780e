Imports MySql.Data.MySqlClient

Partial Public Class frmSetup

    ''' <summary>Port lists, then the settings of the common tabs and of the three serial devices.</summary>
    Private Sub frmSetup_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim ports = IO.Ports.SerialPort.GetPortNames()
        cbCommVSC.Items.Add("GEEN")
        For Each cb In {cbCommVSC, cbcommkeyport, cbcommbarcodeport, cbCommCustomerDisplayPort}
            cb.Items.AddRange(ports)
        Next
        OnDatabase(AddressOf GetCommonSettings)
        ShowDevice(33, chkcommkeyenabled, cbcommkeyspeed, cbcommkeyport, cbcommkeydatababits, cbcommkeyStopbits, cbCommkeyparity, chkCommkeydtr, chkCommkeyrts, cbcommkeyhandshake, cbcommkeyendchar)
        ShowDevice(43, chkbarcodeenabled, cbcommbarcodebaudrate, cbcommbarcodeport, cbcommbarcodedatabits, cbcommbarcodestopbits, cbcommbarcodeparity, chkcommbarcodedtr, chkcommbarcoderts, cbcommbarcodehandshake, cbcommbarcodeendchar)
        ShowDevice(53, chkCommCustomerDisplayEnabled, cbCommCustomerDisplayBaudrate, cbCommCustomerDisplayPort, cbCommCustomerDisplayDatabits, cbCommCustomerDisplayStopBits, cbCommCustomerDisplayParity, chkCommCustomerDisplayDTR, chkCommCustomerDisplayRTS, cbCommCustomerDisplayHandshake, Nothing)
    End Sub

    Private Sub btSaveAll_Click(sender As Object, e As EventArgs) Handles btSaveAll.Click
        OnDatabase(AddressOf SaveCommonSettings)
    End Sub

    ''' <summary>Runs work on an open connection to the register's database; a failure is registered and shown.</summary>
    Private Sub OnDatabase(work As Action(Of MySqlConnection))
        Dim dbconn As New MySqlConnection(Connectdata)
        Try
            dbconn.Open()
            work(dbconn)
        Catch ex As Exception
            RegisterError(ex.Message, work.Method.Name, True)
        Finally
            dbconn.Close()
        End Try
    End Sub

    Private Sub btHome_Click(sender As Object, e As EventArgs) Handles btHome.Click
        Close()
    End Sub

    Private Sub frmSetup_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If HIDCancel(e.KeyChar) Then DialogResult = DialogResult.Abort
    End Sub

    Private Sub SaveLoginDevice(dbconn As MySqlConnection)
        SaveDevice(dbconn, 33, GetLG(232), chkcommkeyenabled, cbcommkeyspeed, cbcommkeyport, cbcommkeydatababits, cbcommkeyStopbits, cbCommkeyparity, chkCommkeydtr, chkCommkeyrts, cbcommkeyhandshake, cbcommkeyendchar)
    End Sub

    Private Sub SaveBarcodeDevice(dbconn As MySqlConnection)
        SaveDevice(dbconn, 43, GetLG(233), chkbarcodeenabled, cbcommbarcodebaudrate, cbcommbarcodeport, cbcommbarcodedatabits, cbcommbarcodestopbits, cbcommbarcodeparity, chkcommbarcodedtr, chkcommbarcoderts, cbcommbarcodehandshake, cbcommbarcodeendchar)
    End Sub

    Private Sub SaveCustomerdisplayDevice(dbconn As MySqlConnection)
        SaveDevice(dbconn, 53, GetLG(236), chkCommCustomerDisplayEnabled, cbCommCustomerDisplayBaudrate, cbCommCustomerDisplayPort, cbCommCustomerDisplayDatabits, cbCommCustomerDisplayStopBits, cbCommCustomerDisplayParity, chkCommCustomerDisplayDTR, chkCommCustomerDisplayRTS, cbCommCustomerDisplayHandshake, Nothing)
    End Sub

    ''' <summary>
    ''' A serial device from Settings, in the layout Main_Load opens it with: first = active ("1"),
    ''' +1 baud rate, +2 port, +3 data bits, +4 stop bits, +5 parity, +6 DTR, +7 RTS, +8 handshake,
    ''' +9 end character (the two readers only).
    ''' </summary>
    Private Sub ShowDevice(first As Integer, enabled As CheckBox, speed As ComboBox, port As ComboBox, databits As ComboBox, stopbits As ComboBox, parity As ComboBox, dtr As CheckBox, rts As CheckBox, handshake As ComboBox, endchar As ComboBox)
        enabled.Checked = Settings(first) = "1"
        speed.Text = Settings(first + 1)
        port.Text = Settings(first + 2)
        databits.Text = Settings(first + 3)
        stopbits.Text = Settings(first + 4)
        parity.Text = Settings(first + 5)
        dtr.Checked = Settings(first + 6) = "1"
        rts.Checked = Settings(first + 7) = "1"
        handshake.Text = Settings(first + 8)
        If endchar IsNot Nothing Then endchar.Text = Settings(first + 9)
    End Sub

    ''' <summary>The device tab back into Settings (same layout as ShowDevice), with its log.</summary>
    Private Sub SaveDevice(dbconn As MySqlConnection, first As Integer, title As String, enabled As CheckBox, speed As ComboBox, port As ComboBox, databits As ComboBox, stopbits As ComboBox, parity As ComboBox, dtr As CheckBox, rts As CheckBox, handshake As ComboBox, endchar As ComboBox)
        Settings(first) = If(enabled.Checked, "1", "0")
        Settings(first + 1) = speed.Text
        Settings(first + 2) = port.Text
        Settings(first + 3) = databits.Text
        Settings(first + 4) = stopbits.Text
        Settings(first + 5) = parity.Text
        Settings(first + 6) = If(dtr.Checked, "1", "0")
        Settings(first + 7) = If(rts.Checked, "1", "0")
        Settings(first + 8) = handshake.Text
        If endchar IsNot Nothing Then Settings(first + 9) = endchar.Text
        Dim log As String = EJL("START BEWAREN " & UCase(title), 1)
        For i = first To first + If(endchar Is Nothing, 8, 9)
            log &= EJL(i & " : " & Settings(i), 2)
        Next
        SaveConfigLog(dbconn, log & EJL("EINDE BEWAREN " & UCase(title), 1))
    End Sub
End Class
