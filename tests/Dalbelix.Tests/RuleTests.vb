Imports MySql.Data.MySqlClient

''' <summary>The rules the start and the reports rest on.</summary>
<Collection("register")>
Public Class RuleTests

    Public Sub New(register As Register)
    End Sub

    <Fact>
    Public Sub EncryptionRoundTripsAndRejectsOtherText()
        ' The euro sign makes the round trip carry a character outside ASCII.
        Dim plain = "server=db;database=x;uid=u;pwd=p€;"
        Dim secret = Dalbelix.Encrypt(plain)
        Assert.NotEqual(plain, secret)
        ' Decrypt accepts its own output with a trailing CRLF, as a line read from a file has;
        ' text it did not produce, plain or Base64, gives an empty string rather than an
        ' exception.
        Assert.Equal(plain, Dalbelix.Decrypt(secret & vbCrLf))
        Assert.Equal("", Dalbelix.Decrypt("server=db;"))
        Assert.Equal("", Dalbelix.Decrypt(Convert.ToBase64String(New Byte(15) {})))
    End Sub

    <Fact>
    Public Sub LoadSettingsLetsThisComputerOverrideTheGlobalRows()
        ' Id 2 has a row for this computer and id 3 only one for another computer, so 3 must keep
        ' its global value; the id 500 row only has to load without failing.
        Register.NewDatabase(extraSql:="insert into tblsettings values (2, 'Mijn zaak', '" & My.Computer.Name & "'), (3, 'elders', 'anotherpc'), (150, 'x', '00000000'), (500, 'too far', '00000000');")
        Using conn As New MySqlConnection(Register.ConnectionString)
            conn.Open()
            Dalbelix.LoadSettings(conn)
        End Using
        Assert.Equal("Mijn zaak", Dalbelix.Settings(2))
        Assert.Equal("Kerkstraat 1", Dalbelix.Settings(3))
        Assert.Equal("x", Dalbelix.Settings(150))
        ' An id without a row reads as an empty string.
        Assert.Equal("", Dalbelix.Settings(168))
    End Sub

    <Fact>
    Public Sub SyncJobHoldsTheSettingsAsXmlText()
        ' The settings are shared state, so they are cleared first to keep other tests' values
        ' out.
        Dalbelix.ClearSettings()
        Dalbelix.Settings(12) = "kassa<1>"
        Dalbelix.Settings(13) = "p&w"
        ' XDocument.Parse would throw if the <, > or & in the values were not escaped.
        Dim job = System.Xml.Linq.XDocument.Parse(CStr(Dalbelix.CreateSyncXML()))
        Assert.Equal("kassa<1>", job.Descendants("user").First().Value)
        Assert.Equal("p&w", job.Descendants("pwd").First().Value)
    End Sub

    <Fact>
    Public Sub TextHelpers()
        Assert.Equal("it\'s a \\ test", Dalbelix.PrepareForQuery("it's a \ test"))
        Assert.Equal(vbTab & vbTab & "poort : 1" & vbCrLf, Dalbelix.EJL("poort : 1", 2))
        Dim link = "old", process = "old"
        ' Only the first two "#;#" parts are used; with no separator the whole text becomes the
        ' link and process keeps its earlier value.
        Dalbelix.splitlink("Agenda#;#/usr/bin/agenda#;#ignored", link, process)
        Assert.Equal("Agenda", link)
        Assert.Equal("/usr/bin/agenda", process)
        Dalbelix.splitlink("only", link, process)
        Assert.Equal("only", link)
        Assert.Equal("/usr/bin/agenda", process)
        ' The bracketed part is stripped, and a terminal without one maps to this computer's name.
        Assert.Equal("PC1", Dalbelix.GetComputerFromTerminal("PC1(00AABB)"))
        Assert.Equal(My.Computer.Name, Dalbelix.GetComputerFromTerminal("PC1"))
    End Sub
End Class
