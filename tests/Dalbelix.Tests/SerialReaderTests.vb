Imports System.Diagnostics
Imports System.Threading

''' <summary>The key reader and the barcode reader on serial ports (pty pairs from socat).</summary>
<Collection("register")>
Public Class SerialReaderTests

    ''' <summary>
    ''' Taking the Register parameter ties this class to the "register" collection's shared fixture;
    ''' the tests then reach it only through Register's shared members.
    ''' </summary>
    Public Sub New(register As Register)
    End Sub

    ''' <summary>
    ''' Builds nine setting rows with consecutive ids and the same terminal value, in the form an
    ''' insert's values list needs. For example, Settings(33, "/k") gives "(33, '1',
    ''' '00000000'),(34, '9600', '00000000'),(35, '/k', '00000000'),…,(41, 'geen', '00000000')". The
    ''' If picks first for i = 0, which equals first + i anyway.
    ''' </summary>
    Private Shared Function Settings(first As Integer, port As String) As String
        Dim values = {"1", "9600", port, "8", "1", "none", "0", "0", "geen"}
        Return String.Join(",", values.Select(Function(v, i) String.Format("({0}, '{1}', '00000000')", If(i = 0, first, first + i), v)))
    End Function

    <Fact>
    Public Sub KeyAndBarcodeReadersOnSerialPorts()
        Dim key = Path.Combine(Register.Folder, "key")
        Dim barcode = Path.Combine(Register.Folder, "barcode")
        Dim socats As New List(Of Process)
        For Each name In {key, barcode}
            ' Each pty pair gets two linked names. The program is configured with the plain name,
            ' and the test writes into the "-device" end, so the text arrives as if a reader had
            ' sent it.
            socats.Add(Process.Start(New ProcessStartInfo("socat", String.Format("pty,raw,echo=0,link={0} pty,raw,echo=0,link={0}-device", name)) With {.UseShellExecute = False}))
        Next
        Try
            ' The settings must not point at the links before they exist, so the database is built
            ' only after both "-device" ends appear.
            Register.WaitFor(Function() File.Exists(key & "-device") And File.Exists(barcode & "-device"), 5)
            ' the key reader's settings are 33-41, the barcode reader's 43-51
            Register.NewDatabase(extraSql:="insert into tblsettings values " & Settings(33, key) & "," & Settings(43, barcode) & ";")
            ' The program starts after the settings are inserted, so it opens both ports from
            ' them.
            Dim main = Register.StartMain()
            ' The trailing CR ends the read, and the key text then identifies user 2.
            File.WriteAllText(key & "-device", "KEY0002" & vbCr)
            Assert.True(Register.WaitFor(Function() main.currentuserid = 2, 10))
            Dim sales = Register.OpenSales(main, 2)
            File.WriteAllText(barcode & "-device", "5449000000996" & vbCr)
            ' Two rows means the grid's row 0 plus one sale line; row 1 is read as the first line
            ' below.
            Assert.True(Register.WaitFor(Function() sales.vsSales.Rows.Count = 2, 10))
            Assert.Equal("Cola", sales.vsSales(1, "flddescription"))
            sales.Close()
            ' The key reader's "OUT" is expected to log the user out, bringing currentuserid back
            ' to 0.
            File.WriteAllText(key & "-device", "OUT" & vbCr)
            Assert.True(Register.WaitFor(Function() main.currentuserid = 0, 10))
            Register.StopMain(main)
        Finally
            ' Runs even when an assert fails, so no pty process outlives the test.
            For Each p In socats
                p.Kill()
            Next
        End Try
    End Sub
End Class
