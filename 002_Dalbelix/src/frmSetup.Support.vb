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
        For Each first In {33, 43, 53}
            ShowDevice(first)
        Next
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
        SaveDevice(dbconn, 33, GetLG(232))
    End Sub

    Private Sub SaveBarcodeDevice(dbconn As MySqlConnection)
        SaveDevice(dbconn, 43, GetLG(233))
    End Sub

    Private Sub SaveCustomerdisplayDevice(dbconn As MySqlConnection)
        SaveDevice(dbconn, 53, GetLG(236))
    End Sub

    ''' <summary>
    ''' The controls of the serial device whose settings start at first, in the layout Main_Load
    ''' opens it with: first = active ("1"), +1 baud rate, +2 port, +3 data bits, +4 stop bits,
    ''' +5 parity, +6 DTR, +7 RTS, +8 handshake, +9 end character (the two readers only).
    ''' </summary>
    Private Function DeviceControls(first As Integer) As Control()
        Select Case first
            Case 33
                Return {chkcommkeyenabled, cbcommkeyspeed, cbcommkeyport, cbcommkeydatababits, cbcommkeyStopbits, cbCommkeyparity, chkCommkeydtr, chkCommkeyrts, cbcommkeyhandshake, cbcommkeyendchar}
            Case 43
                Return {chkbarcodeenabled, cbcommbarcodebaudrate, cbcommbarcodeport, cbcommbarcodedatabits, cbcommbarcodestopbits, cbcommbarcodeparity, chkcommbarcodedtr, chkcommbarcoderts, cbcommbarcodehandshake, cbcommbarcodeendchar}
            Case Else
                Return {chkCommCustomerDisplayEnabled, cbCommCustomerDisplayBaudrate, cbCommCustomerDisplayPort, cbCommCustomerDisplayDatabits, cbCommCustomerDisplayStopBits, cbCommCustomerDisplayParity, chkCommCustomerDisplayDTR, chkCommCustomerDisplayRTS, cbCommCustomerDisplayHandshake}
        End Select
    End Function

    ''' <summary>A serial device from Settings: check boxes are on for "1", the others show the text.</summary>
    Private Sub ShowDevice(first As Integer)
        Dim fields = DeviceControls(first)
        For i = 0 To fields.Length - 1
            If TypeOf fields(i) Is CheckBox Then
                CType(fields(i), CheckBox).Checked = Settings(first + i) = "1"
            Else
                fields(i).Text = Settings(first + i)
            End If
        Next
    End Sub

    ''' <summary>The device tab back into Settings (same layout as ShowDevice), with its log.</summary>
    Private Sub SaveDevice(dbconn As MySqlConnection, first As Integer, title As String)
        Dim fields = DeviceControls(first)
        Dim log As String = EJL("START BEWAREN " & UCase(title), 1)
        For i = 0 To fields.Length - 1
            If TypeOf fields(i) Is CheckBox Then
                Settings(first + i) = If(CType(fields(i), CheckBox).Checked, "1", "0")
            Else
                Settings(first + i) = fields(i).Text
            End If
            log &= EJL(first + i & " : " & Settings(first + i), 2)
        Next
        SaveConfigLog(dbconn, log & EJL("EINDE BEWAREN " & UCase(title), 1))
    End Sub
End Class
