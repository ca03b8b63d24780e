' Runs a request/reply exchange with a TCP server from a form: WRITE connects through StartServer,
' sends one CRLF-terminated ASCII message through writeToServer and waits up to ten seconds for a
' reply. A background thread runs ReadSocket and feeds each received chunk to Addmessage.
' Addmessage appends the chunk to txtResult on the UI thread and copies the collected text into
' memory once "</RESULT>" appears. WRITE polls memory and then calls StopServer. getBarcode builds
' a card insert message, sends it through WRITE and pulls the id and barcode out of the reply with
' GetXMLValue. Failures are written by writelog to a daily log file.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class frmcatconnection
    Public TCPThd As Thread
    Public readBuffer() As Byte
    Public writeBuffer() As Byte
    Public stm As Stream
    Public socket As Socket
    Public TCPclnt As TcpClient
    ''' <summary>
    ''' Holds the complete reply text; WRITE clears it before sending and polls it until Addmessage
    ''' fills it.
    ''' </summary>
    Dim memory As String = ""

    ''' <summary>
    ''' Lets Addmessage call itself again through Invoke on the thread that owns txtResult.
    ''' </summary>
    Delegate Sub SetTextCallback(ByVal ltext As String)
    ''' <summary>
    ''' Start time of the current wait in WRITE; it is reset just after each send.
    ''' </summary>
    Dim start As DateTime = Now
 
    ''' <summary>
    ''' Appends an entry to one file per day, named like 20240131.txt, in the "cat" subfolder of
    ''' EJournalFolder. Each entry is a blank line, a time without zero padding (for example
    ''' 9:5:3.7), a line break, then the text.
    ''' </summary>
    Private Sub writelog(ByVal log As String)
        Dim foldername As String = EJournalFolder & "\cat"
        'create folder if not exist
        If My.Computer.FileSystem.DirectoryExists(foldername) = False Then
            My.Computer.FileSystem.CreateDirectory(foldername)
        End If
        Dim filename As String = foldername & "\" & Format(Now, "yyyyMMdd") & ".txt"
        Dim logline As String = vbCrLf & Now.Hour & ":" & Now.Minute & ":" & Now.Second & "." & Now.Millisecond & vbCrLf & log
        If My.Computer.FileSystem.FileExists(filename) = True Then
            Dim writer As New IO.StreamWriter(filename, True)
            writer.Write(logline)
            writer.Close()
        Else
            'create file
            Dim writer As New IO.StreamWriter(filename, False)
            writer.Write(logline)
            writer.Close()
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the connection succeeded and the reader thread is running. If Connect
    ''' throws, for example because the server refuses, the error is logged, the client is closed
    ''' and False is returned.
    ''' </summary>
    Public Function StartServer() As Boolean
        Dim rcode As Boolean = False
        Try
            TCPclnt = New TcpClient()
            txtstatus.AppendText(Now & " > Start connection." & vbCrLf)

            ' The host comes from Settings(164) and the port from Settings(165), converted with
            ' Int.
            TCPclnt.Connect(Settings(164), Int(Settings(165)))
            txtstatus.AppendText(Now & " > Connecting to server ..." & vbCrLf)
            stm = TCPclnt.GetStream()
            If TCPclnt.Connected Then
                txtstatus.AppendText(Now & " > Connected ..." & vbCrLf)
            Else
                txtstatus.AppendText(Now & " > Connection failed" & vbCrLf)
                writelog("Connection failed")
            End If

            ' The reader must start after the stream exists, because ReadSocket reads stm straight
            ' away.
            TCPThd = New Thread(AddressOf Me.ReadSocket)
            TCPThd.Start()
            If TCPThd.IsAlive Then
                txtstatus.AppendText(Now & " > Received buffer ok" & vbCrLf)
                rcode = True
            Else
                txtstatus.AppendText(Now & " > Receive buffer failed" & vbCrLf)
                writelog("Receive buffer failed")
            End If
        Catch ex As Exception
            writelog("startserver" & vbCrLf & ex.Message & vbCrLf & ex.ToString)
            TCPclnt.Close()
        End Try
        Return rcode
    End Function
    ''' <summary>
    ''' Each step is guarded against Nothing, so this can run after a partial or failed start.
    ''' </summary>
    Public Sub StopServer()
        Try
            txtstatus.AppendText(Now & " > Disconnecting server ." & vbCrLf)
            If TCPThd IsNot Nothing AndAlso TCPThd.IsAlive Then
                TCPThd.Abort()
            End If
            If stm IsNot Nothing Then
                stm.Close()
            End If

            If TCPclnt IsNot Nothing Then
                TCPclnt.Close()
            End If
            txtstatus.AppendText(Now & " > Server disconnected." & vbCrLf)
        Catch ex As Exception
            writelog("stopserver" & vbCrLf & ex.Message & vbCrLf & ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on TCPThd until the server closes the connection or a read throws. A throw can happen
    ''' when StopServer closes stm or aborts the thread.
    ''' </summary>
    Public Sub ReadSocket()
        Do
            Try
                ' New Byte(100) holds 101 bytes. At most 100 are read each time, and only the bytes
                ' read are used; 0 means the server closed the connection.
                readBuffer = New Byte(100) {}

                Dim count As Integer = stm.Read(readBuffer, 0, 100)
                If count = 0 Then Exit Do
                Dim ReadString As String = System.Text.Encoding.ASCII.GetString(readBuffer, 0, count)
                ' Each chunk is trimmed separately before it is appended, so spaces or line breaks
                ' at chunk edges are dropped.
                Dim mess As String = ReadString.Trim
                Addmessage(mess)
            Catch ex As Exception
                Exit Do
            End Try

        Loop
    End Sub
    ''' <summary>
    ''' Empty chunks are ignored. When called from the reader thread, Invoke runs this same method
    ''' on the UI thread and blocks until it finishes. The "&lt;/RESULT&gt;" check looks at the
    ''' whole accumulated text, not one chunk, so a reply split across several reads still
    ''' completes.
    ''' </summary>
    Private Sub Addmessage(ByVal lmessage As String)
        Try
            If (lmessage.Length > 0) Then
                If Me.txtResult.InvokeRequired Then
                    Dim d As New SetTextCallback(AddressOf Addmessage)
                    Me.txtResult.Invoke(d, New Object() {[lmessage]})
                Else
                    Me.txtResult.AppendText(lmessage)
                    If Me.txtResult.Text.Contains("</RESULT>") Then
                        memory = Me.txtResult.Text
                        Me.txtstatus.AppendText(Now & " > Result completed" & vbCrLf)
                    End If
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns the full reply text, or "" if the connection, the send or the ten-second wait fails.
    ''' StopServer runs whenever StartServer succeeded, whether or not a reply came.
    ''' </summary>
    Public Function WRITE(ByVal lMessage As String) As String
        Dim lresult As String = ""
        Try
            If StartServer() = True Then
                memory = ""
                If writeToServer(lMessage) = True Then
                    start = Now
                    ' Loops while less than ten seconds have passed since start. DoEvents is
                    ' needed because Addmessage runs on this UI thread through Invoke; without it,
                    ' memory could not be filled during the wait.
                    Do While start > Now.AddSeconds(-10)
                        Application.DoEvents()
                        If memory.Length > 0 Then
                            lresult = memory
                            writelog(lresult)
                            Exit Do
                        End If
                    Loop
                End If
                StopServer()
            End If
        Catch ex As Exception
            writelog("write" & vbCrLf & ex.Message & vbCrLf & ex.ToString)
        End Try
        Return lresult
    End Function
    ''' <summary>
    ''' Clears txtResult first so text from an earlier reply, with its "&lt;/RESULT&gt;", cannot
    ''' complete the new wait at once. Returns True once the bytes have been handed to the stream.
    ''' </summary>
    Public Function writeToServer(ByVal strn As String) As Boolean
        txtResult.Clear()
        Dim rvalue As Boolean = False
        Try
            writelog(strn)
            ' Letters 192-255 are turned into numeric character references before ASCII encoding,
            ' because ASCIIEncoding would send them as "?". For example "é" becomes "&#233;". The
            ' trailing CRLF ends the message.
            Dim outbuffer As String = cattrans(strn) & vbCrLf
            txtmessage.Text = outbuffer
            If TCPclnt.Connected Then
                Try
                    Dim encoder As ASCIIEncoding = New ASCIIEncoding

                    writeBuffer = encoder.GetBytes(outbuffer)
                    If stm IsNot Nothing Then
                        stm.Write(writeBuffer, 0, writeBuffer.Length)
                    End If
                    rvalue = True
                    txtstatus.AppendText("Sending succesful" & vbCrLf)
                    writelog("Sending succesful")
                Catch ex As Exception
                    txtstatus.AppendText("Sending message failed" & vbCrLf)
                    writelog("Sending message failed")
                End Try
            Else

                txtstatus.AppendText("Server not connected" & vbCrLf)
                writelog("server not connected")
            End If
        Catch ex As Exception
            writelog("writetoserver" & vbCrLf & ex.Message & vbCrLf & ex.ToString)
        End Try
        Return rvalue
    End Function

    ''' <summary>
    ''' Each Replace turns one character into its decimal reference. The order does not matter,
    ''' because the replacements produce only ASCII characters that no later Replace looks for.
    ''' Other non-ASCII characters are left as they are.
    ''' </summary>
    Public Function cattrans(ByVal lValue As String) As String
        Dim retval As String
        retval = lValue
        'uitzonderingen
        retval = retval.Replace("À", "&#192;")
        retval = retval.Replace("Á", "&#193;")
        retval = retval.Replace("Â", "&#194;")
        retval = retval.Replace("Ã", "&#195;")
        retval = retval.Replace("Ä", "&#196;")
        retval = retval.Replace("Å", "&#197;")
        retval = retval.Replace("Æ", "&#198;")
        retval = retval.Replace("Ç", "&#199;")
        retval = retval.Replace("È", "&#200;")
        retval = retval.Replace("É", "&#201;")
        retval = retval.Replace("Ê", "&#202;")
        retval = retval.Replace("Ë", "&#203;")
        retval = retval.Replace("Ì", "&#204;")
        retval = retval.Replace("Í", "&#205;")
        retval = retval.Replace("Î", "&#206;")
        retval = retval.Replace("Ï", "&#207;")
        retval = retval.Replace("Ð", "&#208;")
        retval = retval.Replace("Ñ", "&#209;")
        retval = retval.Replace("Ò", "&#210;")
        retval = retval.Replace("Ó", "&#211;")
        retval = retval.Replace("Ô", "&#212;")
        retval = retval.Replace("Õ", "&#213;")
        retval = retval.Replace("Ö", "&#214;")
        retval = retval.Replace("×", "&#215;")
        retval = retval.Replace("Ø", "&#216;")
        retval = retval.Replace("Ù", "&#217;")
        retval = retval.Replace("Ú", "&#218;")
        retval = retval.Replace("Û", "&#219;")
        retval = retval.Replace("Ü", "&#220;")
        retval = retval.Replace("Ý", "&#221;")
        retval = retval.Replace("Þ", "&#222;")
        retval = retval.Replace("ß", "&#223;")
        retval = retval.Replace("à", "&#224;")
        retval = retval.Replace("á", "&#225;")
        retval = retval.Replace("â", "&#226;")
        retval = retval.Replace("ã", "&#227;")
        retval = retval.Replace("ä", "&#228;")
        retval = retval.Replace("å", "&#229;")
        retval = retval.Replace("æ", "&#230;")
        retval = retval.Replace("ç", "&#231;")
        retval = retval.Replace("è", "&#232;")
        retval = retval.Replace("é", "&#233;")
        retval = retval.Replace("ê", "&#234;")
        retval = retval.Replace("ë", "&#235;")
        retval = retval.Replace("ì", "&#236;")
        retval = retval.Replace("í", "&#237;")
        retval = retval.Replace("î", "&#238;")
        retval = retval.Replace("ï", "&#239;")
        retval = retval.Replace("ð", "&#240;")
        retval = retval.Replace("ñ", "&#241;")
        retval = retval.Replace("ò", "&#242;")
        retval = retval.Replace("ó", "&#243;")
        retval = retval.Replace("ô", "&#244;")
        retval = retval.Replace("õ", "&#245;")
        retval = retval.Replace("ö", "&#246;")
        retval = retval.Replace("÷", "&#247;")
        retval = retval.Replace("ø", "&#248;")
        retval = retval.Replace("ù", "&#249;")
        retval = retval.Replace("ú", "&#250;")
        retval = retval.Replace("û", "&#251;")
        retval = retval.Replace("ü", "&#252;")
        retval = retval.Replace("ý", "&#253;")
        retval = retval.Replace("þ", "&#254;")
        retval = retval.Replace("ÿ", "&#255;")

        Return retval
    End Function
    ''' <summary>
    ''' With a key, returns the text between the first "&lt;key&gt;" and the first "&lt;/key&gt;".
    ''' For "&lt;id&gt;5&lt;/id&gt;": InStr gives 1 and 6, which are moved to the 0-based indexes 4
    ''' and 5, so Substring(4, 1) gives "5". If the key is missing, both positions fall so that
    ''' Stop1 is not greater, and "" is returned.
    ''' </summary>
    Public Function GetXMLValue(ByVal xml As String, Optional ByVal key As String = "", Optional ByVal Startchars As String = "", Optional ByVal Stopchars As String = "") As String
        Dim result As String = ""
        Try
            Try
                If key.Length > 0 Then
                    Dim Startkey As String = "<" + key + ">"
                    Dim Stopkey As String = "</" + key + ">"
                    'searching for the start value
                    Dim StartPos As Integer = InStr(xml, Startkey)
                    Dim Stop1 As Integer = InStr(xml, Stopkey)
                    'move the stop key one step
                    StartPos = StartPos + (Startkey.Length - 1)
                    Stop1 = Stop1 - 1

                    If Stop1 > StartPos Then
                        result = xml.Substring(StartPos, Stop1 - StartPos)
                    End If
                Else
                    ' Without a key, uses Startchars and Stopchars instead. For "a[bc]d" with "["
                    ' and "]": StartPos 2, Stop1 5, Substring(2, 2) gives "bc". If Startchars is
                    ' absent, InStr(0, ...) throws, the error is logged and "" is returned.
                    Dim StartPos As Integer = InStr(xml, Startchars)
                    Dim Stop1 As Integer = InStr(StartPos, xml, Stopchars)
                    StartPos = StartPos + (Startchars.Length - 1)
                    result = xml.Substring(StartPos, Stop1 - StartPos - 1)
                End If
            Catch ex As Exception
                writelog(ex.Message & vbCrLf & ex.ToString)
            End Try
        Catch ex As Exception
            writelog("getxmlvalue" & vbCrLf & ex.Message & vbCrLf & ex.ToString)
        End Try
        Return result
    End Function
    Public Function getBarcode() As String
        Dim rvalue As String = ""
        ' Both begindate and enddate are today's date in dd-MM-yyyy, and the card type comes from
        ' Settings(168).
        Dim message As String = "<MESSAGE><insert><card><cardtypeid>" & Settings(168) & "</cardtypeid><begindate>" & Format(Now.Date, "dd-MM-yyyy") & "</begindate><enddate>" & Format(Now, "dd-MM-yyyy") & "</enddate></card></insert></MESSAGE>"

        Try
            Dim lresult As String = WRITE(message)
            ' The id is only logged. The barcode is returned and is "" if there was no reply or
            ' the reply has no barcode element.
            Dim Id As String = GetXMLValue(lresult, "id")
            rvalue = GetXMLValue(lresult, "barcode")
            writelog("Received :" & lresult & vbCrLf & "Card id = " & Id & vbCrLf & "corresponding barcode = " & rvalue)
           
        Catch ex As Exception
            writelog("getbarcode" & vbCrLf & ex.Message & vbCrLf & ex.ToString)
        End Try

        Return rvalue
    End Function

End Class
