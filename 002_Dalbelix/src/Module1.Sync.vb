' Provides shared helpers: text lookup in a two-dimensional translation table, a one-letter sign
' for a numeric type code, splitting of a "#;#"-joined string, reducing a terminal name to its
' computer part, a one-way copy of groups and articles from a second MySQL database into local
' sales tables, and the text of an XML sync job. The module-level Settings and LG arrays hold the
' shared state, and they must be filled before the functions that read them are called.
' SyncCassysProducts and CreateSyncXML read connection data from fixed Settings indices. None of
' these functions calls another in this file.
#Region "Imports"
Imports System
Imports System.Net.Mail
Imports System.Net.Sockets
Imports System.Text
Imports System.Data
Imports System.Math
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient
Imports System.Xml
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
#End Region

Partial Module Module1

#Region "Declarations"
    ''' <summary>
    ''' Configuration values addressed by fixed index; this file reads 10 to 13, 112 to 115 and 119
    ''' to 122, and an index past the array's end throws IndexOutOfRangeException.
    ''' </summary>
    Public Settings() As String
    ''' <summary>
    ''' Translation table: the first index is the translation number and the second is a language
    ''' column chosen by cLG or pLG.
    ''' </summary>
    Public LG As Object(,)
    ''' <summary>
    ''' Column indices into LG: GetLG uses cLG by default and pLG when Userlanguage is False.
    ''' </summary>
    Public cLG, pLG As Integer
#End Region

    ''' <summary>
    ''' Returns one LG cell converted to String. An out-of-range row or column is not caught here
    ''' and throws to the caller.
    ''' </summary>
    Function GetLG(lTranslation As Long, Optional Userlanguage As Boolean = True) As String
        Dim lText As String = ""
        If Userlanguage Then
            lText = LG(lTranslation, cLG)
        Else
            lText = LG(lTranslation, pLG)
        End If
        GetLG = lText
    End Function

    ''' <summary>
    ''' Maps type codes 0 to 8 to a letter followed by a space, for example 7 gives "d ". Lowercase
    ''' and uppercase letters are distinct codes.
    ''' </summary>
    Function GetTypeSign(ltype As Integer) As String
        Select Case ltype
            Case 0
                GetTypeSign = "O "
            Case 1
                GetTypeSign = "D "
            Case 2
                GetTypeSign = "A "
            Case 3
                GetTypeSign = "M "
            Case 4
                GetTypeSign = "V "
            Case 5
                GetTypeSign = "H "
            Case 6
                GetTypeSign = "N "
            Case 7
                GetTypeSign = "d "
            Case 8
                GetTypeSign = "a "
            Case Else
                ' Unlike the listed codes, this result has no trailing space, so an unknown code
                ' gives "O" while code 0 gives "O ".
                GetTypeSign = "O"
        End Select
    End Function

    ''' <summary>
    ''' Splits data on the three-character separator "#;#" into link (before it) and Process (after
    ''' it). Text after a second separator is dropped.
    ''' </summary>
    Public Sub splitlink(ByVal data As String, ByRef link As String, ByRef Process As String)
        Try
            Dim kt() As String = Split(data, "#;#")
            ' The assignments happen in order, so when data has no separator, link still receives
            ' the whole string. Then kt(1) throws, the empty Catch swallows the error, and Process
            ' keeps whatever the caller passed in.
            link = kt(0)
            Process = kt(1)
        Catch ex As Exception

        End Try
    End Sub


    Function GetComputerFromTerminal(ByVal lTerminal As String) As String
        Dim lComputer As String = ""
        Try
            ' InStr is 1-based, so for "PC01(3)" lPos is 5 and Remove(4) keeps "PC01". With no
            ' "(", lPos is 0, Remove(-1) throws, and the Catch returns the local machine name.
            ' With "(" first, the result is an empty string.
            Dim lPos As Integer = InStr(lTerminal, "(")
            lComputer = lTerminal.Remove(lPos - 1)
        Catch ex As Exception
            lComputer = My.Computer.Name
        End Try
        Return lComputer
    End Function


    ''' <summary>
    ''' Copies up to 40 groups and then every article from the database named in Settings 112 to 115
    ''' into tblsalesgroups and tblproducts on dbconn. The copy uses insert-or-update, so running it
    ''' again refreshes existing rows rather than duplicating them. The function returns True only
    ''' if every statement succeeded.
    ''' </summary>
    Function SyncCassysProducts(ByVal dbconn As MySql.Data.MySqlClient.MySqlConnection) As Boolean
        Dim bReturn As Boolean = True
        ' The connection string is built before the Try, so a Settings array too short for index
        ' 115 throws to the caller instead of returning False.
        Dim remotedbconn As New MySql.Data.MySqlClient.MySqlConnection("server=" & Settings(112) & ";uid=" & Settings(114) & ";" & _
            "pwd=" & Settings(115) & ";database=" & Settings(113) & ";")

        Dim sSqlselect As String = ""
        Dim sSql As String = ""
        Try
            remotedbconn.Open()
            ' Rows are read in position order, and only the first 40 groups are copied.
            Dim sSqlGroups As String = "select fldgroupid,fldgroupname,fldfgc,fldbgc,fldposition,fldpicture from tblgroups order by fldposition limit 40;"
            Dim com As New MySqlCommand(sSqlGroups, remotedbconn)
            Dim reader As MySqlDataReader = com.ExecuteReader()
            Dim nGroups As Integer = 0
            While reader.Read
                nGroups += 1
                'insert groups
                Dim fldgroupid As Long = reader.Item("fldgroupid")
                Dim fldgroupname As String = reader.Item("fldgroupname")
                ' The colors are stored as Win32 color values and rewritten as ARGB integers. For
                ' example, 255 becomes red, whose ToArgb is -65536. A value outside the Integer
                ' range makes CInt throw, which ends the whole sync.
                Dim ldFgc As String = reader.Item("fldfgc")
                Dim fldfgc As Color = ColorTranslator.FromWin32(CInt(ldFgc))
                Dim lBgc As Long = reader.Item("fldbgc")
                Dim fldbgc As Color = ColorTranslator.FromWin32(CInt(lBgc))
                Dim fldposition As Long = reader.Item("fldposition")
                ' Positions are shifted up by one, so a source position of 0 is stored as 1.
                fldposition = fldposition + 1
                ' The single group name fills the sales group and all four description columns,
                ' both on insert and on update.
                sSql = "insert into tblsalesgroups (fldsalesgroupid,fldsalesgroup,flddescriptionnl,flddescriptionfr," & _
                    "flddescriptionen,flddescriptionde,fldposition,fldfgc,fldbgc)values(" & _
                    "@groupid,@groupname,@groupname,@groupname,@groupname,@groupname,@position,@fgc,@bgc" & _
                    ") on duplicate key update fldsalesgroup = @groupname," & _
                    "flddescriptionnl = @groupname,flddescriptionfr = @groupname," & _
                    "flddescriptionen = @groupname,flddescriptionde = @groupname," & _
                    "fldposition = @position,fldfgc = @fgc,fldbgc = @bgc;"

                ' The writes go through the caller's dbconn, which this method never opens, so it
                ' must already be open. Because it is a separate connection, it can take writes
                ' while the remote reader is still open.
                Dim comInsert As New MySqlCommand(sSql, dbconn)
                comInsert.Parameters.AddWithValue("@groupid", fldgroupid)
                comInsert.Parameters.AddWithValue("@groupname", fldgroupname)
                comInsert.Parameters.AddWithValue("@position", fldposition)
                comInsert.Parameters.AddWithValue("@fgc", fldfgc.ToArgb)
                comInsert.Parameters.AddWithValue("@bgc", fldbgc.ToArgb)
                comInsert.ExecuteNonQuery()
                sSql = ""
            End While
            ' The reader must be closed before com is reused, because the remote connection serves
            ' one open reader at a time.
            reader.Close()

            Dim sSqlProducts As String = "select fldautoid,fldplu,flddescription,fldgroep,fldprice1,fldbtw1,fldprice2,fldbtw2,fldprice3, fldbtw3,fldprice4,fldbtw4,fldprice5,fldbtw5,fldprice6,fldtype,fldprinter1,fldprinter2,fldpercentageok,fldpercentage,fldsalesstop,fldmenu,fldplualsoptie,fldoptiondirect,fldplupereenheid,fldaantaleenheid,fldeenheid,fldupdatestock,fldstockscreen,fldstockprinter,fldsalesposition,fldfgc,fldbgc,fldfontbold,fldfontitalic,fldfontname,fldfontsize,fldplualsoptie,fldautostop,flddiscount,fldbarcode,fldmanageronly,fldadmin,fldminidescription,fldtvasplit from tblarticles order by fldautoid;"
            com.CommandText = sSqlProducts
            reader = com.ExecuteReader()
            While reader.Read
                Dim fldsalesposition As Integer
                Dim fldfgc As Long
                Dim fldbgc As Long
                Dim rprice1 As Decimal = reader.Item("fldprice1")
                Dim rprice2 As Decimal = reader.Item("fldprice2")
                Dim rprice3 As Decimal = reader.Item("fldprice3")
                Dim rprice4 As Decimal = reader.Item("fldprice4")
                Dim rprice5 As Decimal = reader.Item("fldprice5")
                Dim rprice6 As Decimal = reader.Item("fldprice6")
                Dim fldtva1 As Decimal
                ' The source codes 0 to 5 map to 21, 12, 6, 1 and 0: code 3 gives 6, code 1 gives
                ' 0, and codes 0 and 5 and any unlisted code give 21.
                Select Case reader.Item("fldbtw1")
                    Case 5
                        fldtva1 = 21
                    Case 4
                        fldtva1 = 12
                    Case 3
                        fldtva1 = 6
                    Case 2
                        fldtva1 = 1
                    Case 1
                        fldtva1 = 0
                    Case 0
                        fldtva1 = 21

                    Case Else
                        fldtva1 = 21
                End Select
                ' The same code mapping is repeated for columns 2 to 5. Six prices are read but
                ' only five of these values, so price 6 has no matching value of its own.
                Dim fldtva2 As Decimal
                Select Case reader.Item("fldbtw2")
                    Case 5
                        fldtva2 = 21
                    Case 4
                        fldtva2 = 12
                    Case 3
                        fldtva2 = 6
                    Case 2
                        fldtva2 = 1
                    Case 1
                        fldtva2 = 0
                    Case 0
                        fldtva2 = 21

                    Case Else
                        fldtva2 = 21
                End Select
                Dim fldtva3 As Decimal
                Select Case reader.Item("fldbtw3")
                    Case 5
                        fldtva3 = 21
                    Case 4
                        fldtva3 = 12
                    Case 3
                        fldtva3 = 6
                    Case 2
                        fldtva3 = 1
                    Case 1
                        fldtva3 = 0
                    Case 0
                        fldtva3 = 21
                    Case Else
                        fldtva3 = 21
                End Select
                Dim fldtva4 As Decimal
                Select Case reader.Item("fldbtw4")
                    Case 5
                        fldtva4 = 21
                    Case 4
                        fldtva4 = 12
                    Case 3
                        fldtva4 = 6
                    Case 2
                        fldtva4 = 1
                    Case 1
                        fldtva4 = 0
                    Case 0
                        fldtva4 = 21
                    Case Else
                        fldtva4 = 21
                End Select
                Dim fldtva5 As Decimal
                Select Case reader.Item("fldbtw5")
                    Case 5
                        fldtva5 = 21
                    Case 4
                        fldtva5 = 12
                    Case 3
                        fldtva5 = 6
                    Case 2
                        fldtva5 = 1
                    Case 1
                        fldtva5 = 0
                    Case 0
                        fldtva5 = 21
                    Case Else
                        fldtva5 = 21
                End Select
                ' fldplualsoptie takes precedence: a row flagged both ways gets option 1, and
                ' option 2 applies only when fldmenu alone is set.
                Dim fldoption As Integer
                If reader.Item("fldplualsoptie") Then
                    fldoption = 1
                Else
                    If reader.Item("fldmenu") Then
                        fldoption = 2
                    Else
                        fldoption = 0
                    End If
                End If
                fldsalesposition = reader.Item("fldsalesposition")
                fldsalesposition += 1
                fldfgc = reader.Item("fldfgc")
                Dim lBFgc As Color = ColorTranslator.FromWin32(CInt(fldfgc))
                fldbgc = reader.Item("fldbgc")
                Dim lBBgc As Color = ColorTranslator.FromWin32(CInt(fldbgc))
                Dim fldavailable As Integer
                ' Availability is the inverse of the sales-stop flag.
                If reader.Item("fldsalesstop") Then
                    fldavailable = 0
                Else
                    fldavailable = 1
                End If

                ' On insert, every column is written, with fixed values for the tooltips,
                ' fldremote (1), fldupdate (now()) and the scale columns. On duplicate key, only
                ' the descriptions, prices, rates, group, position, colors, fonts and barcode are
                ' updated, so existing rows keep their option, optiondirect, printers,
                ' availability and sort.
                sSqlselect += "insert into tblproducts (fldproductid,flddescription,flddescriptionnl,flddescriptionfr," & _
                "flddescriptionen,flddescriptionde,fldtooltipnl,fldtooltipfr,fldtooltipen,fldtooltipde,fldadmingroupid," & _
                "fldsalesgroupid,fldprice1,fldprice2,fldprice3,fldprice4,fldprice5,fldprice6,fldtva1,fldtva2,fldtva3,fldtva4," & _
                "fldtva5,fldoption,fldoptiondirect,fldprn1,fldprn2,fldsalespos,fldfgc,fldbgc,fldfontbold,fldfontitalic," & _
                "fldfontname,fldfontsize,fldavailable,fldremote,fldupdate,fldtypeproduct,fldstock,fldmin,fldmax,fldbarcode,fldscale,fldscaleqty,fldscaletype,fldsort)values" & _
                "(@productid,@description,@description,@description,@description,@description,'','','','',0," & _
                "@salesgroupid,@price1,@price2,@price3,@price4,@price5,@price6,@tva1,@tva2,@tva3,@tva4," & _
                "@tva5,@option,@optiondirect,@prn1,@prn2,@salespos,@fgc,@bgc,@fontbold,@fontitalic," & _
                "@fontname,@fontsize,@available,1,now(),0,0,0,0,@barcode,0,1,'',@sort)" & _
                "on duplicate key update flddescription = @description," & _
                    "flddescriptionnl = @description,flddescriptionfr = @description, flddescriptionen = @description, flddescriptionde = @description," & _
                    "fldprice1 = @price1,fldprice2 = @price2, fldprice3 = @price3,fldprice4 = @price4, fldprice5 = @price5, fldprice6 = @price6," & _
                 "fldtva1 = @tva1,fldtva2 = @tva2,fldtva3 = @tva3,fldtva4 = @tva4,fldtva5 = @tva5," & _
                "fldsalesgroupid = @salesgroupid,fldsalespos = @salespos" & _
                    ",fldfgc = @fgc,fldbgc = @bgc,fldfontbold = @fontbold, fldfontitalic = @fontitalic,fldfontname = @fontname," & _
                "fldfontsize = @fontsize," & _
                "fldbarcode = @barcode ;"

                ' sSqlselect is appended to but emptied after each row, so every command holds
                ' exactly one statement with its own parameters.
                Dim lCommand2 As New MySqlCommand(sSqlselect, dbconn)
                lCommand2.Parameters.AddWithValue("@productid", reader.Item("fldautoid"))
                lCommand2.Parameters.AddWithValue("@description", reader.Item("flddescription"))
                lCommand2.Parameters.AddWithValue("@salesgroupid", reader.Item("fldgroep"))
                lCommand2.Parameters.AddWithValue("@price1", rprice1)
                lCommand2.Parameters.AddWithValue("@price2", rprice2)
                lCommand2.Parameters.AddWithValue("@price3", rprice3)
                lCommand2.Parameters.AddWithValue("@price4", rprice4)
                lCommand2.Parameters.AddWithValue("@price5", rprice5)
                lCommand2.Parameters.AddWithValue("@price6", rprice6)
                lCommand2.Parameters.AddWithValue("@tva1", fldtva1)
                lCommand2.Parameters.AddWithValue("@tva2", fldtva2)
                lCommand2.Parameters.AddWithValue("@tva3", fldtva3)
                lCommand2.Parameters.AddWithValue("@tva4", fldtva4)
                lCommand2.Parameters.AddWithValue("@tva5", fldtva5)
                lCommand2.Parameters.AddWithValue("@option", fldoption)
                lCommand2.Parameters.AddWithValue("@optiondirect", reader.Item("fldoptiondirect"))
                lCommand2.Parameters.AddWithValue("@prn1", reader.Item("fldprinter1"))
                lCommand2.Parameters.AddWithValue("@prn2", reader.Item("fldprinter2"))
                lCommand2.Parameters.AddWithValue("@salespos", fldsalesposition)
                lCommand2.Parameters.AddWithValue("@fgc", lBFgc.ToArgb)
                lCommand2.Parameters.AddWithValue("@bgc", lBBgc.ToArgb)
                ' The bold and italic flags are passed as their text form rather than as the raw
                ' reader value.
                lCommand2.Parameters.AddWithValue("@fontbold", reader.Item("fldfontbold").ToString())
                lCommand2.Parameters.AddWithValue("@fontitalic", reader.Item("fldfontitalic").ToString())
                lCommand2.Parameters.AddWithValue("@fontname", reader.Item("fldfontname"))
                lCommand2.Parameters.AddWithValue("@fontsize", reader.Item("fldfontsize"))
                lCommand2.Parameters.AddWithValue("@available", fldavailable)
                lCommand2.Parameters.AddWithValue("@barcode", reader.Item("fldbarcode"))
                ' fldsort receives the article's PLU as text and is written only when the product
                ' is first inserted.
                lCommand2.Parameters.AddWithValue("@sort", reader.Item("fldplu").ToString())
                lCommand2.ExecuteNonQuery()
                sSqlselect = ""
            End While
            reader.Close()
        Catch ex As Exception
            ' Any failure (a NULL in a Decimal or Long field, a bad cast, or a SQL error) stops
            ' the loop at that row. Nothing here wraps the upserts in a transaction, so rows
            ' already written are not undone by this method.
            RegisterError(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name, False)
            bReturn = False
        Finally
            ' The remote connection is closed whether or not the copy succeeded; dbconn is left
            ' open for the caller.
            If remotedbconn.State <> ConnectionState.Closed Then remotedbconn.Close()
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Builds the job text for the sync tool. It copies every table from the source (Settings 10 to
    ''' 13) to the target (Settings 119 to 122) and stops at the first error. The setting values are
    ''' escaped for XML.
    ''' </summary>
    Function CreateSyncXML() 'Return XML
        ' The function has no declared return type, so callers receive the String as an Object.
        ' The text is built by plain concatenation with line feeds between elements.
        Dim sReturn As String = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf
        sReturn &= "<job version=""12.41"">" & vbLf
        sReturn &= "<syncjob>" & vbLf
        sReturn &= "<fkcheck check=""yes"" />" & vbLf
        ' The password is written into the pwd element as escaped plain text, matching
        ' isencoded="no".
        sReturn &= "<passwords isencoded=""no"" />" & vbLf
        'source
        sReturn &= "<source>" & vbLf
        ' Within 10 to 13, the source fields come from host 10, user 12, password 13 and database
        ' 11.
        sReturn &= "<host>" & Security.SecurityElement.Escape(Settings(10)) & "</host>" & vbLf
        sReturn &= "<user>" & Security.SecurityElement.Escape(Settings(12)) & "</user>" & vbLf
        sReturn &= "<pwd>" & Security.SecurityElement.Escape(Settings(13)) & "</pwd>" & vbLf

        ' Both ends use a fixed port of 3306, and no Settings value can change it.
        sReturn &= "<port>3306</port>" & vbLf
        sReturn &= "<compressed>0</compressed><readonly>0</readonly>" & vbLf
        sReturn &= "<ssl>0</ssl>" & vbLf
        sReturn &= "<sslauth>0</sslauth>" & vbLf
        sReturn &= "<clientkey></clientkey>" & vbLf
        sReturn &= "<clientcert></clientcert>" & vbLf
        sReturn &= "<cacert></cacert>" & vbLf
        sReturn &= "<cipher></cipher>" & vbLf
        sReturn &= "<charset></charset>" & vbLf
        sReturn &= "<database>" & Security.SecurityElement.Escape(Settings(11)) & "</database>" & vbLf
        sReturn &= "</source>" & vbLf
        'target
        sReturn &= "<target>" & vbLf
        ' The target mirrors the source layout: host 119, user 121, password 122 and database 120.
        sReturn &= "<host>" & Security.SecurityElement.Escape(Settings(119)) & "</host>" & vbLf
        sReturn &= "<user>" & Security.SecurityElement.Escape(Settings(121)) & "</user>" & vbLf
        sReturn &= "<pwd>" & Security.SecurityElement.Escape(Settings(122)) & "</pwd>" & vbLf
        sReturn &= "<port>3306</port>" & vbLf
        sReturn &= "<compressed>0</compressed><readonly>0</readonly>" & vbLf
        sReturn &= "<ssl>0</ssl>" & vbLf
        sReturn &= "<sslauth>0</sslauth>" & vbLf
        sReturn &= "<clientkey></clientkey>" & vbLf
        sReturn &= "<clientcert></clientcert>" & vbLf
        sReturn &= "<cacert></cacert>" & vbLf
        sReturn &= "<cipher></cipher>" & vbLf
        sReturn &= "<charset></charset>" & vbLf
        sReturn &= "<database>" & Security.SecurityElement.Escape(Settings(120)) & "</database>" & vbLf
        sReturn &= "</target>" & vbLf
        ' These final elements select all tables, a direct sync, abort on the first error and no
        ' report.
        sReturn &= "<tables all=""yes"" />" & vbLf
        sReturn &= "<sync_action type=""directsync"" />" & vbLf
        sReturn &= "<abortonerror abort=""yes"" />" & vbLf
        sReturn &= "<sendreport send=""no"" /></syncjob>" & vbLf
        sReturn &= "</job>"
        Return sReturn
    End Function

End Module
