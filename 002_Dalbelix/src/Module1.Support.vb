Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Receives one block of text read from a serial reader, on the UI thread.
''' </summary>
Public Delegate Sub ShowDataTemplate(ByVal data As String)

''' <summary>
''' The kinds of work a row of tblactions asks for.
''' </summary>
Public Enum enServerations
    print = 1
    ejournal = 15
End Enum

Partial Module Module1

    ''' <summary>Plain connection string of the register's database.</summary>
    Public Connectdata As String = ""
    ''' <summary>True when the connection comes from startup.txt rather than from the path in lan.txt.</summary>
    Public LocalStartupFile As Boolean
    Public EJournalFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ejournal")
    Public ValidLicense() As String
    Public TerminalIdentification As String = ""
    Public FDMConnected As Boolean
    Public DiverseProductID As Long

    Private instanceLock As FileStream

    ''' <summary>
    ''' True when another copy of the program holds the instance lock.
    ''' </summary>
    Function CheckForExistingInstance() As Boolean
        If instanceLock IsNot Nothing Then Return False
        Try
            Dim lockfile = Path.Combine(Path.GetTempPath(), "Dalbelix-" & Environment.UserName & ".lock")
            instanceLock = New FileStream(lockfile, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite)
            instanceLock.Lock(0, 1)
            Return False
        Catch ex As IOException
            instanceLock = Nothing
            Return True
        End Try
    End Function

    Private Function CryptoTransform(encrypt As Boolean) As ICryptoTransform
        Using pdb As New Rfc2898DeriveBytes("<ENCRYPTION_KEY_PLACEHOLDER>", Encoding.ASCII.GetBytes("<SALT_PLACEHOLDER>"))
            Dim aes As Aes = Aes.Create()
            aes.Key = pdb.GetBytes(32)
            aes.IV = pdb.GetBytes(16)
            Return If(encrypt, aes.CreateEncryptor(), aes.CreateDecryptor())
        End Using
    End Function

    ''' <summary>
    ''' AES of the UTF-16 text as Base64, the same format the back office reads and writes.
    ''' </summary>
    Function Encrypt(clearText As String) As String
        Dim clearBytes = Encoding.Unicode.GetBytes(clearText)
        Return Convert.ToBase64String(CryptoTransform(True).TransformFinalBlock(clearBytes, 0, clearBytes.Length))
    End Function

    ''' <summary>The inverse of Encrypt; "" for anything that does not decrypt.</summary>
    Function Decrypt(cipherText As String) As String
        Try
            Dim cipherBytes = Convert.FromBase64String(cipherText)
            Return Encoding.Unicode.GetString(CryptoTransform(False).TransformFinalBlock(cipherBytes, 0, cipherBytes.Length))
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Function hash_generator(s As String) As String
        Using sha As SHA1 = SHA1.Create()
            Return BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(s))).Replace("-", "").ToLower()
        End Using
    End Function

    Function getMacAddress() As String
        For Each nic In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            If nic.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Loopback AndAlso nic.GetPhysicalAddress().GetAddressBytes().Length > 0 Then
                Return nic.GetPhysicalAddress().ToString()
            End If
        Next
        Return "000000000000"
    End Function

    ''' <summary>
    ''' Logs a message to error.log beside the journal and to tblerror; shows it when asked. Never throws.
    ''' </summary>
    Sub RegisterError(msg As String, method As String, Optional show As Boolean = True)
        Try
            Writelog(EJournalFolder, "error.log", Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & method & " " & msg & vbCrLf)
        Catch
        End Try
        If Connectdata <> "" Then
            Try
                Using conn As New MySqlConnection(Connectdata)
                    conn.Open()
                    Dim cmd As New MySqlCommand("insert into tblerror (flddatetime, fldmessage, fldfunction, fldterminal) values (now(), ?msg, ?method, ?terminal)", conn)
                    cmd.Parameters.AddWithValue("?msg", Left(msg, 2048))
                    cmd.Parameters.AddWithValue("?method", Left(method, 128))
                    cmd.Parameters.AddWithValue("?terminal", My.Computer.Name)
                    cmd.ExecuteNonQuery()
                End Using
            Catch
            End Try
        End If
        If show Then MessageBox.Show(msg, method, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Queues work in tblactions for the terminal: printed text or a journal entry. processed True
    ''' stores it as already done.
    ''' </summary>
    Sub createaction(dbconn As MySqlConnection, action As enServerations, info As String, respons As String, terminal As String, processed As Boolean, userid As String)
        Dim cmd As New MySqlCommand("insert into tblactions (fldid,fldaction,fldinfo,fldrespons,fldprocessed,fldterminal,flduserid,fldupdate) values (0,?action,?info,?respons,?processed,?terminal,?userid,now())", dbconn)
        cmd.Parameters.AddWithValue("?action", CInt(action))
        cmd.Parameters.AddWithValue("?info", info)
        cmd.Parameters.AddWithValue("?respons", respons)
        cmd.Parameters.AddWithValue("?processed", If(processed, "1", "0"))
        cmd.Parameters.AddWithValue("?terminal", terminal)
        cmd.Parameters.AddWithValue("?userid", Val(userid))
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Fills Settings: every index "", then the global rows ('00000000'), then this computer's
    ''' rows, which win over the global ones.
    ''' </summary>
    Sub LoadSettings(dbconn As MySqlConnection)
        ClearSettings()
        Dim cmd As New MySqlCommand("select fldid, fldvalue from tblsettings where fldterminal = '00000000' or fldterminal = ?terminal order by fldterminal = ?terminal", dbconn)
        cmd.Parameters.AddWithValue("?terminal", My.Computer.Name)
        Using dr = cmd.ExecuteReader()
            While dr.Read()
                Dim id = CInt(dr("fldid"))
                If id >= 0 And id <= UBound(Settings) Then Settings(id) = If(IsDBNull(dr("fldvalue")), "", CStr(dr("fldvalue")))
            End While
        End Using
    End Sub

    Sub ClearSettings()
        ReDim Settings(199)
        For i = 0 To UBound(Settings)
            Settings(i) = ""
        Next
    End Sub

    ''' <summary>lLevel tabs, the text and CRLF: one line of the settings log.</summary>
    Function EJL(ByVal ltext As String, ByVal lLevel As Integer) As String
        Return New String(vbTab(0), lLevel) & ltext & vbCrLf
    End Function

    ''' <summary>Escapes backslashes and single quotes for a quoted SQL literal.</summary>
    Function PrepareForQuery(ByVal lText As String) As String
        Return lText.Replace("\", "\\").Replace("'", "\'")
    End Function

    ''' <summary>
    ''' Ticket header: [ESC @] ESC a 1, the company lines (Settings 2-5) and the title, centred.
    ''' journal gets the same lines without printer codes.
    ''' </summary>
    Function prnHeader(dbconn As MySqlConnection, ByRef journal As String, b1 As Boolean, width As Integer, title As String, printerInit As Boolean, b2 As Boolean) As String
        Dim header As String = If(printerInit, Chr(27) & "@", "") & Chr(27) & "a" & Chr(49)
        For Each line In {Settings(2), Settings(3), Settings(4), Settings(5), "", title}
            If line <> "" Or title <> "" Then
                header = header & Left(line, width) & vbCrLf
                journal = journal & vbTab & Left(line, width) & vbCrLf
            End If
        Next
        Return header
    End Function

    Private Function Scalar(dbconn As MySqlConnection, sql As String, lUserid As Long, lZ As Long) As Object
        Dim cmd As New MySqlCommand(sql, dbconn)
        cmd.Parameters.AddWithValue("?userid", lUserid)
        cmd.Parameters.AddWithValue("?z", lZ)
        Return cmd.ExecuteScalar()
    End Function

    ''' <summary>The terminals that made tickets in Z lZ (0 = open period), for one user or all (0).</summary>
    Function GetTerminals(dbconn As MySqlConnection, lUserid As Long, lZ As Long) As String
        Dim result = Scalar(dbconn, "select group_concat(distinct fldterminal order by fldterminal separator ', ') from tblticket where fldz = ?z and (?userid = 0 or flduserid = ?userid)", lUserid, lZ)
        Return If(IsDBNull(result) OrElse result Is Nothing, "", CStr(result))
    End Function

    ''' <summary>Total of the training sales (positive tickets) of Z lZ.</summary>
    Function GetTS(dbconn As MySqlConnection, lUserid As Long, lZ As Long) As Decimal
        Return Val(Scalar(dbconn, "select coalesce(sum(fldtotal),0) from tblticket where fldz = ?z and fldtraining = 1 and fldtotal >= 0 and (?userid = 0 or flduserid = ?userid)", lUserid, lZ))
    End Function

    ''' <summary>Total of the training refunds (negative tickets) of Z lZ.</summary>
    Function GetTR(dbconn As MySqlConnection, lUserid As Long, lZ As Long) As Decimal
        Return Val(Scalar(dbconn, "select coalesce(sum(fldtotal),0) from tblticket where fldz = ?z and fldtraining = 1 and fldtotal < 0 and (?userid = 0 or flduserid = ?userid)", lUserid, lZ))
    End Function

    ''' <summary>One line per pay method with its total, for Z lZ and one user or all.</summary>
    Function GetPay(dbconn As MySqlConnection, lUserid As Long, lZ As Long) As String
        Dim lines As New List(Of String)
        Dim cmd As New MySqlCommand("select p.fldpaymethod, sum(p.fldamount) as fldamount from tblticketpay p join tblticket t on t.fldticketid = p.fldticketid where t.fldz = ?z and t.fldtraining = 0 and (?userid = 0 or t.flduserid = ?userid) group by p.fldpaymethod order by p.fldpaymethod", dbconn)
        cmd.Parameters.AddWithValue("?userid", lUserid)
        cmd.Parameters.AddWithValue("?z", lZ)
        Using dr = cmd.ExecuteReader()
            While dr.Read()
                lines.Add(CStr(dr("fldpaymethod")) & " : " & Format(dr("fldamount"), "fixed"))
            End While
        End Using
        Return String.Join(vbCrLf, lines)
    End Function

    ''' <summary>Appends text to folder\fileName, creating the folder when needed.</summary>
    Sub Writelog(folder As String, fileName As String, text As String)
        Directory.CreateDirectory(folder)
        File.AppendAllText(Path.Combine(folder, fileName), text)
    End Sub

    ''' <summary>The user's name; with extended, " - " and the national number.</summary>
    Function GetUserName(dbconn As MySqlConnection, lUserid As Long, b As Boolean, extended As Boolean) As String
        Dim cmd As New MySqlCommand("select fldusername, fldsocialnumber from tblusers where flduserid = ?userid", dbconn)
        cmd.Parameters.AddWithValue("?userid", lUserid)
        Using dr = cmd.ExecuteReader()
            If Not dr.Read() Then Return ""
            Return CStr(dr("fldusername")) & If(extended, " - " & CStr(dr("fldsocialnumber")), "")
        End Using
    End Function

    Private Function TimeOf(dbconn As MySqlConnection, lUserid As Long, lz As Long, type As String, order As String) As String
        Dim cmd As New MySqlCommand("select flddatetime from tbltime where flduserid = ?userid and fldz = ?z and fldtype = ?type order by flddatetime " & order & " limit 1", dbconn)
        cmd.Parameters.AddWithValue("?userid", lUserid)
        cmd.Parameters.AddWithValue("?z", lz)
        cmd.Parameters.AddWithValue("?type", type)
        Dim result = cmd.ExecuteScalar()
        Return If(result Is Nothing OrElse IsDBNull(result), "", Format(result, "dd/MM/yyyy HH:mm:ss"))
    End Function

    ''' <summary>"ARBEID IN" and the user's first clock-in of the period.</summary>
    Function GetTimeIN(dbconn As MySqlConnection, lUserid As Long, lz As Long) As String
        Return GetLG(85, False) & TimeOf(dbconn, lUserid, lz, "I", "asc")
    End Function

    ''' <summary>"ARBEID UIT" and the user's last clock-out of the period.</summary>
    Function GetTimeOUT(dbconn As MySqlConnection, lUserid As Long, lz As Long) As String
        Return GetLG(86, False) & TimeOf(dbconn, lUserid, lz, "O", "desc")
    End Function

    Private Function TicketLine(dbconn As MySqlConnection, lUserid As Long, lz As Long, caption As Integer, order As String) As String
        Dim cmd As New MySqlCommand("select fldticketid, flddatetime from tblticket where fldz = ?z and (?userid = 0 or flduserid = ?userid) order by fldticketid " & order & " limit 1", dbconn)
        cmd.Parameters.AddWithValue("?userid", lUserid)
        cmd.Parameters.AddWithValue("?z", lz)
        Using dr = cmd.ExecuteReader()
            If Not dr.Read() Then Return GetLG(caption, False)
            Return GetLG(caption, False) & dr("fldticketid") & " (" & Format(dr("flddatetime"), "dd/MM/yyyy HH:mm:ss") & ")"
        End Using
    End Function

    Function GetFirstTicket(dbconn As MySqlConnection, lUserid As Long, lz As Long) As String
        Return TicketLine(dbconn, lUserid, lz, 52, "asc")
    End Function

    Function GetLastTicket(dbconn As MySqlConnection, lUserid As Long, lz As Long) As String
        Return TicketLine(dbconn, lUserid, lz, 53, "desc")
    End Function

    ''' <summary>
    ''' Asks the licence server (app setting LicenceServer, host:port) about the code. Its answer
    ''' is logged; no answer makes a valid licence here.
    ''' </summary>
    Function ValidateLicense(dbconn As MySqlConnection, code As String) As Boolean
        If code = "" Then code = Settings(78)
        If code = "" Then
            RegisterError(GetLG(80, False), "ValidateLicense", False)
            Return False
        End If
        Try
            Dim server = Split(Configuration.ConfigurationManager.AppSettings("LicenceServer"), ":")
            Using client As New TcpClient(server(0), CInt(server(1)))
                Dim stream = client.GetStream()
                Dim request = Encoding.ASCII.GetBytes(code & ";" & Settings(80) & ";" & TerminalIdentification & vbLf)
                stream.Write(request, 0, request.Length)
                Dim answer = New StreamReader(stream).ReadLine()
                RegisterError(GetLG(82, False) & " " & answer, "ValidateLicense", False)
            End Using
        Catch ex As Exception
            RegisterError(GetLG(84, False) & " " & ex.Message, "ValidateLicense", False)
        End Try
        Return False
    End Function

End Module

Namespace Global.Library

    ''' <summary>One user's line of the user report.</summary>
    Public Class UserData
        Private ReadOnly userid As Long
        Private ReadOnly name As String
        Private ReadOnly social As String
        Private ReadOnly total As Decimal

        Public Sub New(userid As Long, name As String, social As String, total As Decimal)
            Me.userid = userid
            Me.name = name
            Me.social = social
            Me.total = total
        End Sub

        Public Function GetFullName() As String
            Return name & " - " & social
        End Function

        Public Function GetUserID() As Long
            Return userid
        End Function

        Public Function GetTotal() As Decimal
            Return total
        End Function
    End Class

End Namespace
