' Runs the main form's start-up in a fixed order. It finds the file that holds the database
' connection string, either through a path stored in lan.txt in My Documents or through
' startup.txt beside the executable or in My Documents, and encrypts plain-text copies of both
' files in place on first use. It then opens a MySQL connection, reloads the settings and brings
' the schema up to date in one batch keyed on the version in Settings(66). On the same connection
' it sets the license label and looks up the DIVERSE product id. Only after that does it start the
' order or printer thread, open up to three serial ports from settings loaded earlier, and fill
' the labels and the login form's process buttons.
Imports MySql.Data.MySqlClient
Imports System
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Threading

Partial Public Class Main
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Every step after the database block reads Settings, which LoadSettings fills inside that
   ''' block's Try. If the connection fails, the rest of Load still runs on the values present after
   ''' ClearSettings. When another instance is found, the Else branch's End stops the application at
   ''' once, so none of this setup runs and blnInitiated is never set.
   ''' </summary>
   Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Dim fromLanFile As Boolean = False

      ' The window size is fixed before anything else and does not depend on any stored setting.
      Me.Width = 1024
      Me.Height = 768

      ' A True result from CheckForExistingInstance sends control to the End statement in the Else
      ' branch. That ends the whole application, not just this form.
      If Not CheckForExistingInstance() Then

         'Welke taal wordt gekozen ?
         ReDim LG(411, 1)
         ' LG is redimensioned to 412 by 2 just before SetLG runs. A ReDim without Preserve
         ' discards any earlier contents of the array.
         SetLG()
         ' lan.txt holds the path of the connection file, not the connection string itself. When
         ' it exists, it takes precedence over both startup.txt locations.
         Dim fname = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\lan.txt" 'file verborgen achter lan.txt
         If My.Computer.FileSystem.FileExists(fname) = False Then
startupLookup:
            ' The copy in the application folder wins, and My Documents is tried only when that
            ' copy is absent. The My Documents path is not checked here; the FileExists test
            ' further down decides whether it is usable.
            LocalStartupFile = True
            fname = My.Application.Info.DirectoryPath & "\startup.txt"
            If My.Computer.FileSystem.FileExists(fname) = False Then fname = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\startup.txt"
         Else
            Dim objReader = New StreamReader(fname)
            Dim tekst = objReader.ReadToEnd()
            objReader.Close()

            ' A path still in plain text is recognised by the drive separator ":\", e.g.
            ' "D:\data\startup.txt". It is encrypted and written back over lan.txt, while this run
            ' keeps using the plain text. On later starts the file holds Encrypt's output, which
            ' takes the Decrypt branch as long as that output contains no ":\".
            If tekst.Contains(":\") Then
               Dim testenc = Encrypt(tekst)
               Dim objWriter = New StreamWriter(fname)
               objWriter.WriteLine(testenc)
               objWriter.Close()
               fname = tekst
            Else
               fname = Decrypt(tekst)
            End If

            LocalStartupFile = False
            ' fromLanFile marks that the path came from lan.txt. If that file turns out to be
            ' missing further down, the code can go back once to the startup.txt lookup.
            fromLanFile = True
         End If


         ' The hash is computed over the lower-cased executable path. The label therefore shows
         ' the same value whatever the letter case of the path the program was started from.
         Dim exePath = System.Windows.Forms.Application.ExecutablePath
         Dim hashw = hash_generator(exePath.ToLower)
         lblhash.Text = "sha1: " & hashw

         ' Connectdata receives the whole file content. A read failure is logged and the
         ' installation dialog is shown modally, after which start-up continues with Connectdata
         ' as it then stands.
         If My.Computer.FileSystem.FileExists(fname) Then 'startup.txt
            Try
               Dim objReader = New StreamReader(fname)
               Connectdata = objReader.ReadToEnd()
               objReader.Close()

            Catch ex As Exception
               RegisterError(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name, True)
               frmInstallation.ShowDialog() 'bestand niet aanwezig, dit is reden initialisatie

            End Try
         Else
            ' fromLanFile is cleared before the jump, so the lookup is retried at most once. A
            ' second miss opens the installation dialog.
            If fromLanFile Then
               fromLanFile = False
               ' The jump lands inside the first If branch. It sets LocalStartupFile back to True,
               ' which was cleared for the lan.txt case, and re-resolves fname to a startup.txt
               ' before coming back to the FileExists test.
               GoTo startupLookup
            End If
            ' Reached when no connection file exists, or when the retry found none. The dialog is
            ' modal, so Load waits for it to close and then carries on.
            frmInstallation.ShowDialog() 'bestand niet aanwezig, dit is reden initialisatie
         End If


         ' A connection string stored in plain text starts with "server", e.g.
         ' "server=host;database=...". It is encrypted and written over the same file, but this
         ' run keeps the plain value in Connectdata. StartsWith is case-sensitive, so text
         ' beginning "Server" or any other word is sent to Decrypt.
         If Connectdata.StartsWith("server") Then
            Dim encr = Encrypt(Connectdata)
            Dim objWriter = New StreamWriter(fname)
            objWriter.WriteLine(encr)
            objWriter.Close()
         Else
            Connectdata = Decrypt(Connectdata)
         End If


         'maak de journal directory, deze wordt gebruikt voor alle versies 
         If Not My.Computer.FileSystem.DirectoryExists(EJournalFolder) Then My.Computer.FileSystem.CreateDirectory(EJournalFolder)



         ' lc.txt in the application folder is decrypted and split on ";" into ValidLicense, so
         ' "a;b;c" becomes three elements. Without the file, ValidLicense is left as it was.
         Dim fname2 = My.Application.Info.DirectoryPath & "\lc.txt"
         If My.Computer.FileSystem.FileExists(fname2) Then
            Dim objReader = New StreamReader(fname2)
            Dim tekst = objReader.ReadToEnd()
            Dim tekstdec = Decrypt(tekst)
            ValidLicense = Split(tekstdec, ";")
         End If



         ' ClearSettings runs before the connection is attempted, so it takes effect even when
         ' Open fails and LoadSettings never runs.
         ClearSettings()
         ' The connection is opened inside the Try and closed in Finally. The immediate inserts of
         ' upgrade steps 8 and 13 and the main upgrade batch all use it.
         Dim conn As MySqlConnection = New MySqlConnection(Connectdata)
         Try

            ' The terminal id is the computer name followed by getMacAddress's result in
            ' parentheses. It is built before Open, so it is set even when the connection fails
            ' and is still available for lblterminal further down.
            TerminalIdentification = My.Computer.Name & "(" & getMacAddress() & ")"

            conn.Open()
            RegisterError(My.Computer.Name + " => Program start:", "", False)
            ' The start-up action is written before LoadSettings, so it does not depend on any
            ' stored setting.
            createaction(conn, enServerations.ejournal, "Program start" & vbLf, "", TerminalIdentification, False, "0")
            LoadSettings(conn)
            ' FDMConnected becomes True only for a non-empty Settings(24) other than "GEEN" or
            ' "NONE" in any letter case. The window title line near the end tests the opposite
            ' condition.
            If Settings(24) <> "" And UCase(Settings(24)) <> "GEEN" And UCase(Settings(24)) <> "NONE" Then FDMConnected = True

            ' Defaults filled here exist in memory only; this method never writes Settings(65) or
            ' Settings(87) back to the database.
            If Settings(65) = "" Then Settings(65) = "2015-01-15 00:00:00" 'voor backward compatible is dit nodig.
            If Settings(87) = "" Then Settings(87) = "0" '0 = Nederlands , 1= french, 2 = english
            ' pLG is assigned after the default, so an empty language setting yields "0".
            pLG = Settings(87)


            Dim sql As String

            'update settings en tabellen
            If Settings(66) = "" Then Settings(66) = "1"

            ' Settings(66) is the stored schema version. Each block below tests it, appends its
            ' statements to sql and sets the next version, so the following block matches in the
            ' same pass. A database at version 30 runs blocks 30 to 36 and ends at 37, while an
            ' empty value is defaulted to 1 and runs every block. The blocks must stay in
            ' ascending order for this cascade to work.
            sql = ""
            ' Each block only changes the in-memory version. The stored row is written once, with
            ' the final value, when the batch runs.
            If Settings(66) = "1" Then 'fldinfo veld vegroten
               sql = sql + "alter table tblactions modify fldinfo varchar(2048) comment 'infoveld';"
               Settings(66) = "2"
            End If


            If Settings(66) = "2" Then 'table z toevoegen van fldps en fldpr
               sql = sql + "alter table tblz add fldps decimal(10,2) default'0' comment'ns' not null;"
               sql = sql + "alter table tblz add fldpr decimal(10,2) default'0' comment'nr' not null;"
               Settings(66) = "3"
            End If


            If Settings(66) = "3" Then 'fldregistration toevoegen aan tblticket
               sql = sql + "alter table tblticket add fldregistration varchar(64) default'direct' comment'registratie' not null;"
               Settings(66) = "4"
            End If

            If Settings(66) = "4" Then 'tabellen aanpassen voor indexering,  geoptimaliseerd
               sql = sql + "alter table `tblorder` add index `flddatetime` (`flddatetime`);"
               sql = sql + "alter table `tblorder` add index `fldprocessed` (`fldprocessed`);"
               Settings(66) = "5"
            End If

            If Settings(66) = "5" Then 'tabellen aanpassen voor totaal in ticket tafel
               sql = sql + "alter table tblticket add fldtotal decimal(10,2) default '0' comment 'totaal incl. BTW' not null;"
               sql = sql + "update tblticket set  fldtotal = (select sum(fldqty*fldprice) from tblticketdetail where tblticket.fldticketid = tblticketdetail.fldticketid);"
               Settings(66) = "6"
            End If

            If Settings(66) = "6" Then 'tabellen aanpassen voor totaal in order tafel
               sql = sql + "alter table tblorder add fldtotal decimal(10,2) default '0' comment 'totaal order inc. BTW' not null;"
               sql = sql + "update tblorder set  fldtotal = (select sum(fldqty*fldprice) from tblorderdetail where tblorder.fldorderid = tblorderdetail.fldorderid);"
               Settings(66) = "7"
            End If

            If Settings(66) = "7" Then 'fldinfo toevoegen aan tblticketpay
               sql = sql + "alter table tblticketpay add fldinfo varchar(32) default '' NOT NULL comment 'informatie bij ticket';"
               Settings(66) = "8"
            End If

            ' Step 8 is not added to the batch. It runs its own parameterized REPLACE at once, so
            ' the row for pay method id 20 is written even if the batch later fails. If the image
            ' resource is Nothing, no row is written but the version still advances.
            If Settings(66) = "8" Then 'toevoegen van paymethods facturatie
               Dim img As System.Drawing.Image
               img = My.Resources.invoice
               If Not IsNothing(img) Then
                  Dim ms As New System.IO.MemoryStream
                  ' Save leaves the stream positioned at its end, so the position is reset to 0
                  ' before reading. Img_Data has upper bound Length - 1, exactly ms.Length bytes,
                  ' so a single Read copies the whole PNG.
                  img.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                  Dim Img_Data(0 To ms.Length - 1) As Byte
                  ms.Position = 0
                  ms.Read(Img_Data, 0, ms.Length)

                  ' REPLACE INTO deletes a row that clashes on a primary or unique key and inserts
                  ' the new one. Running this step again therefore replaces the row rather than
                  ' raising a duplicate-key error.
                  Dim sqlpay = "replace into tblpaymethods (fldpaymethod, fldid, fldused,fldpicture) VALUES    (?paymethod, ?id, ?used,?file)"
                  Dim cmdpay = New MySqlCommand(sqlpay, conn)
                  cmdpay.Parameters.AddWithValue("?paymethod", "Facturatie")
                  cmdpay.Parameters.AddWithValue("?id", "20")
                  cmdpay.Parameters.AddWithValue("?used", "0")
                  cmdpay.Parameters.AddWithValue("?File", Img_Data)
                  cmdpay.ExecuteNonQuery()
               End If
               Settings(66) = "9"
            End If

            If Settings(66) = "9" Then 'field qrversion toevoegen
               sql = sql + "alter table tbltables add fldqrversion int(11) default '0' NOT NULL comment 'versie van de geprinte qr code';"
               Settings(66) = "10"
            End If

            If Settings(66) = "10" Then 'fldmessage veld vegroten
               sql = sql + "alter table tblerror modify fldmessage varchar(2048) comment 'omschrijving fout';"
               Settings(66) = "11"
            End If

            If Settings(66) = "11" Then 'fldinfo veld vegroten
               sql = sql + "alter table tblactions modify fldinfo varchar(4096) comment 'infoveld';"
               Settings(66) = "12"
            End If

            If Settings(66) = "12" Then 'toevoegen fldfrom, fldtill  tblproducts
               sql = sql + "alter table tblproducts add fldfrom time default '00:00:00' NOT NULL comment 'product beschikbaar vanaf';"
               sql = sql + "alter table tblproducts add fldtill time default '23:59:59' NOT NULL comment 'product beschikbaar tot';"

               Settings(66) = "13"
            End If

            ' This uses the same immediate REPLACE pattern as step 8, for pay method id 21, with
            ' its own image resource.
            If Settings(66) = "13" Then 'toevoegen van presys 21
               Dim img As System.Drawing.Image
               img = My.Resources.presys
               If Not IsNothing(img) Then
                  Dim ms As New System.IO.MemoryStream
                  img.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                  Dim Img_Data(0 To ms.Length - 1) As Byte
                  ms.Position = 0
                  ms.Read(Img_Data, 0, ms.Length)

                  Dim sqlpay = "replace into tblpaymethods (fldpaymethod, fldid, fldused,fldpicture) VALUES    (?paymethod, ?id, ?used,?file)"
                  Dim cmdpay = New MySqlCommand(sqlpay, conn)
                  cmdpay.Parameters.AddWithValue("?paymethod", "Presys")
                  cmdpay.Parameters.AddWithValue("?id", "21")
                  cmdpay.Parameters.AddWithValue("?used", "0")
                  cmdpay.Parameters.AddWithValue("?File", Img_Data)
                  cmdpay.ExecuteNonQuery()
               End If
               Settings(66) = "14"
            End If

            If Settings(66) = "14" Then 'toevoegen van de tbljournal
               sql = sql + "CREATE TABLE `tbljournal` (`fldid` int(11) unsigned NOT NULL AUTO_INCREMENT, `flddatetime` timestamp NOT NULL DEFAULT CURRENT_TIMESTAMP, `fldjournal` varchar(4096) DEFAULT NULL, `fldbck` char(1) DEFAULT '0', PRIMARY KEY (`fldid`) ) ENGINE=MyISAM AUTO_INCREMENT=11 DEFAULT CHARSET=latin1 ROW_FORMAT=COMPACT;"

               Settings(66) = "15"
            End If


            If Settings(66) = "15" Then 'taal van de gebruiker toevoegen
               sql = sql + "alter table tblusers add fldlg int(11) default '0' NOT NULL comment 'taal van de gebruiker';"
               Settings(66) = "16"
            End If

            If Settings(66) = "16" Then 'toegang tot groep personeel toevoegen
               sql = sql + "alter table tblusers add fldgroupwaiter char(1) default '0' NOT NULL comment 'toegang tot groep personeel';"
               Settings(66) = "17"
            End If

            If Settings(66) = "17" Then 'sortering product
               sql = sql + "alter table tblproducts add fldsort varchar(8) default '' NOT NULL comment 'product sortering';"
               Settings(66) = "18"
            End If

            If Settings(66) = "18" Then 'type van tafel
               sql = sql + "alter table tbltables add fldtype char(1) default '0' NOT NULL comment 'type van tafel';"
               Settings(66) = "19"
            End If

            If Settings(66) = "19" Then 'toevoegen van tblbckorder
               ' The long definitions are joined with + across source lines. The spaces at the
               ' start or end of each piece keep the column clauses separated in the final SQL.
               sql = sql + "CREATE TABLE `tblbckorder` (`fldorderid` int(11) unsigned NOT NULL AUTO_INCREMENT COMMENT 'orderid',`flduserid` int(11) NOT NULL DEFAULT '0' COMMENT '0 = self order', " +
                  " `flddatetime` datetime NOT NULL, `fldregistration` varchar(64) NOT NULL COMMENT 'tafel/name/direct', `flduserinfo` varchar(64) NOT NULL COMMENT 'identification van self order', " +
                  " `fldprocessed` char(1) NOT NULL DEFAULT '0', " +
                  " `fldtraining` char(1) NOT NULL DEFAULT '0' COMMENT 'training ticket', " +
                  " `fldterminal` varchar(64) NOT NULL COMMENT 'terminal waarop de actie gebeurt is', " +
                  " `fldnoprint` char(1) DEFAULT '0' COMMENT 'aangeven of de brestelticket moeten geprint worden', " +
                  " `fldtotal` decimal(10,2) NOT NULL DEFAULT '0.00' COMMENT 'totaal order inc. BTW', " +
                  " PRIMARY KEY (`fldorderid`), " +
                  " KEY `flddatetime` (`flddatetime`),  " +
                  " KEY `fldprocessed` (`fldprocessed`) ) ENGINE=MyISAM AUTO_INCREMENT=729 DEFAULT CHARSET=latin1 ROW_FORMAT=DYNAMIC;"

               sql = sql + "CREATE TABLE `tblbckorderdetail` ( `fldorderid` int(11) unsigned NOT NULL DEFAULT '0', " +
                           " `fldsequence` int(11) NOT NULL DEFAULT '0', `fldproductid` int(11) DEFAULT '0', `fldqty` decimal(10,2) DEFAULT '0.00', `fldprice` decimal(10,2) DEFAULT '0.00', " +
                           "`fldtva` int(11) DEFAULT '0', `fldcomments` varchar(128) DEFAULT NULL,  `fldtypeproduct` char(1) NOT NULL DEFAULT '0', " +
                           " `fldupdate` datetime DEFAULT NULL ) ENGINE=MyISAM DEFAULT CHARSET=latin1;"

               Settings(66) = "20"
            End If

            If Settings(66) = "20" Then 'Toevoegen veld type in ticketdetail
               sql = sql + "alter table tblticketdetail add fldtypeproduct char(1) default '0' NOT NULL comment 'type van het product';"
               Settings(66) = "21"
            End If

            If Settings(66) = "21" Then 'tabel staff toevoegen
               sql = sql + "CREATE TABLE `tblstaff` (`fldid` int(11) unsigned NOT NULL AUTO_INCREMENT COMMENT 'uniek regsitratienummer', `fldZ` int(11) unsigned NOT NULL DEFAULT '0' COMMENT 'Z nummer voor verbruik personeel'," +
                        "`flduserid` int(11) NOT NULL DEFAULT '0' COMMENT 'gebruiker waarop het verbruikpersoneel getikt is', " +
                        " `flddatetime` datetime NOT NULL, `fldproductid` int(11) NOT NULL COMMENT 'productid', `flddescription` varchar(64) NOT NULL COMMENT 'omschrijving van het product', " +
                        " `fldqty` decimal(10,2) NOT NULL DEFAULT '0' COMMENT 'aantal', " +
                        " `fldprice` decimal(10,2) NOT NULL DEFAULT '0' COMMENT 'prijs van het product in normale verkoop', " +
                        " `fldtva` int(11) NOT NULL DEFAULT '21' COMMENT 'btw voor het product in normale verkoop', " +
                        " `fldterminal` varchar(64) NOT NULL COMMENT 'terminal waarop de actie gebeurt is', " +
                        " PRIMARY KEY (`fldid`), " +
                        " KEY `fldz` (`fldz`),  " +
                        " KEY `flduserid` (`flduserid`) ) ENGINE=MyISAM AUTO_INCREMENT=729 DEFAULT CHARSET=latin1 ROW_FORMAT=DYNAMIC;"
               Settings(66) = "22"
            End If

            If Settings(66) = "22" Then 'toevoegen van tbldopay
               sql = sql + "CREATE TABLE `tbldopay` (  `id` int(11) unsigned NOT NULL AUTO_INCREMENT, `fldregistration` varchar(64) DEFAULT NULL, `fldpaymethod` varchar(16) DEFAULT NULL, " +
                              " PRIMARY KEY (`id`) ) ENGINE=Memory DEFAULT CHARSET=utf8 ROW_FORMAT=DYNAMIC;"

               Settings(66) = "23"
            End If

            If Settings(66) = "23" Then 'type in tblorderdetail val in int indien date is doorgekomen vandaar converteren
               ' After this step, fldtypeproduct has the same int type in the order, backup order
               ' and ticket detail tables.
               sql = sql + "alter table tblorderdetail modify `fldtypeproduct` int(11) default 0 NOT NULL;"
               sql = sql + "alter table tblbckorderdetail modify `fldtypeproduct` int(11) default 0 NOT NULL;"
               sql = sql + "alter table tblticketdetail modify `fldtypeproduct` int(11) default 0 NOT NULL;"
               Settings(66) = "24"
            End If

            If Settings(66) = "24" Then 'idprimary in de printers
               sql = sql + "alter table tblprinters add fldprimary char(1) default '0' NOT NULL comment 'primaire printer voor de terminal';"
               sql = sql + "alter table tblprinters add fldactive char(1) default '1' NOT NULL comment 'printer is geactiveerd';"
               sql = sql + "alter table tblprinters add fldordergroup int(11) default '0' not null comment 'voorkeur bestelprinter afhankelijk van de tafel';"
               sql = sql + "alter table tbltables add fldordergroup int(11) default '0' not null comment 'voorkeur bestelprinter afhankelijk van de tafel';"

               Settings(66) = "25"
            End If

            If Settings(66) = "25" Then 'toelaten uitgebreide geldige terminals voor de bestelprinters
               sql = sql + "alter table tblprinters add fldvalidterminal varchar(254) default '' NOT NULL comment 'geldige terminals voor deze bestelprinter';"
               sql = sql + "ALTER TABLE tblsettings MODIFY fldterminal varchar(64);"
               Settings(66) = "26"
            End If


            'voor alle tabellen een sync field toevoegen met default op '0'
            If Settings(66) = "26" Then
               ' Step 26 gives each listed table an indexed fldsync flag with default '0', so
               ' every existing row starts out marked as ready for synchronisation. tblsettings
               ' gains the column in this same batch, before the final REPLACE, which names only
               ' fldid, fldvalue and fldterminal, so that row takes the default.
               sql = sql + "alter table tblbckorder add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblbckorder add index (fldsync);"

               sql = sql + "alter table tblbckorderdetail add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblbckorderdetail add index (fldsync);"

               sql = sql + "alter table tbldopay add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tbldopay add index (fldsync);"

               sql = sql + "alter table tblheaderfooter add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblheaderfooter add index (fldsync);"

               sql = sql + "alter table tbljournal add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tbljournal add index (fldsync);"

               sql = sql + "alter table tbllocations add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tbllocations add index (fldsync);"

               sql = sql + "alter table tblmenu add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblmenu add index (fldsync);"

               sql = sql + "alter table tblmessages add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblmessages add index (fldsync);"


               sql = sql + "alter table tblorder add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblorder add index (fldsync);"

               sql = sql + "alter table tblorderdetail add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblorderdetail add index (fldsync);"

               sql = sql + "alter table tblpaymethods add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblpaymethods add index (fldsync);"

               sql = sql + "alter table tblprinters add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblprinters add index (fldsync);"

               sql = sql + "alter table tblproducts add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblproducts add index (fldsync);"


               sql = sql + "alter table tblpwd add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblpwd add index (fldsync);"

               sql = sql + "alter table tblsalesgroups add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblsalesgroups add index (fldsync);"

               sql = sql + "alter table tblsettings add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblsettings add index (fldsync);"

               sql = sql + "alter table tblstaff add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblstaff add index (fldsync);"

               sql = sql + "alter table tbltables add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tbltables add index (fldsync);"

               sql = sql + "alter table tblticket add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblticket add index (fldsync);"

               sql = sql + "alter table tblticketdetail add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblticketdetail add index (fldsync);"

               sql = sql + "alter table tblticketpay add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblticketpay add index (fldsync);"

               sql = sql + "alter table tbltime add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tbltime add index (fldsync);"

               sql = sql + "alter table tbltva add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tbltva add index (fldsync);"

               sql = sql + "alter table tblusers add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblusers add index (fldsync);"

               sql = sql + "alter table tblz add fldsync char(1) default '0' NOT NULL COMMENT '0 = record klaar voor synchronisatie,1 = record is gesynchroniseerd';"
               sql = sql + "alter table tblz add index (fldsync);"

               Settings(66) = "27"
            End If


            If Settings(66) = "27" Then 'toevoegen van tblfinance
               sql = sql + "CREATE TABLE `tblfinance` (  `fldZ` int(11) NOT NULL DEFAULT '0' COMMENT 'Z-nimmer',  `flduserid` int(11) NOT NULL DEFAULT '0' COMMENT 'Gebruiker'," +
                              " `fldmethod` varchar(32) NOT NULL DEFAULT '0' COMMENT 'Betaalmethode', `fldamount` decimal(10,2) DEFAULT '0.00' COMMENT 'Werkelijk ontvangen', " +
                              " PRIMARY KEY (`fldZ`,`flduserid`,`fldmethod`)  ) ENGINE=MyISAM DEFAULT CHARSET=utf8 ROW_FORMAT=DYNAMIC;"
               Settings(66) = 28
            End If


            'cassys sql table toevoegen bij keyboard 
            If Settings(66) = "28" Then
               sql = sql + "alter table tblproducts add fldcassysid int(11) default '0' NOT NULL COMMENT 'sync id voor cassys sql';"
               sql = sql + "alter table tblproducts add fldcassysreference varchar(32) default '' NOT NULL COMMENT 'cassys sql reference';"
               sql = sql + "alter table tblproducts add fldak decimal(10,4) default '0' NOT NULL COMMENT 'aankoopprijs';"
               sql = sql + "alter table tblproducts add fldcoef decimal(10,4) default '0' NOT NULL COMMENT 'aankoop coefficient';"

               Settings(66) = "29"
            End If


            If Settings(66) = "29" Then 'tabellen uitbreiden met rekeningnummer en 5 analytische sleutelwoorden
               sql = sql + "alter table tblproducts add fldaccount int(11) default '0' NOT NULL COMMENT 'rekeningnummer voor het product';"
               sql = sql + "alter table tblproducts add fldkey1 varchar(15) default '' NOT NULL COMMENT 'analytische sleutel 1';"
               sql = sql + "alter table tblproducts add fldkey2 varchar(15) default '' NOT NULL COMMENT 'analytische sleutel 2';"
               sql = sql + "alter table tblproducts add fldkey3 varchar(15) default '' NOT NULL COMMENT 'analytische sleutel 3';"
               sql = sql + "alter table tblproducts add fldkey4 varchar(15) default '' NOT NULL COMMENT 'analytische sleutel 4';"
               sql = sql + "alter table tblproducts add fldkey5 varchar(15) default '' NOT NULL COMMENT 'analytische sleutel 5';"

               Settings(66) = "30"
            End If

            ' The composite keys on tblorderdetail and tblbckorderdetail are (fldorderid,
            ' fldsequence). From this step on, two detail lines of one order need distinct
            ' sequence numbers.
            If Settings(66) = "30" Then 'primary toevoegen tabellen cassys, is alleen bij virgin applied, 
               sql = sql + "alter table tbllocations add primary key(fldlocationid);"
               sql = sql + "alter table tbloption add primary key(fldproductid,fldoptionid,fldsalesposition);"
               sql = sql + "alter table tblorderdetail add primary key(fldorderid,fldsequence);"
               sql = sql + "alter table tbltva add primary key(fldtvaid);"
               sql = sql + "alter table tblbckorderdetail add primary key(fldorderid,fldsequence);"
               Settings(66) = "31"
            End If

            If Settings(66) = "31" Then 'fldpriority toevoegen aan tblproducts
               sql = sql + "alter table tblproducts add fldpriority int(11) default '0' NOT NULL COMMENT 'sortering volgens verkoop';"
               Settings(66) = "32"
            End If


            If Settings(66) = "32" Then 'tbltapiterminal toevoegen aantal toelaten terminals komt eind uit in een jsonfile voor de api te ondeersteunen
               ' Only this CREATE TABLE uses IF NOT EXISTS, so this step does not fail when
               ' tblapiterminal is already present.
               sql = sql + "CREATE TABLE IF NOT EXISTS `tblapiterminal` (  " +
                              "`fldterminal` varchar(32) NOT NULL DEFAULT 'demo' COMMENT 'naam van de terminal', " +
                              "`fldused` char(1) NOT NULL DEFAULT '0' COMMENT 'aangeven of de terminal aan een toestel is toegekend',  " +
                              "`fldpermanent` char(1) NOT NULL DEFAULT '0' COMMENT 'oem licentie', " +
                              "`fldsince` datetime NOT NULL COMMENT 'aangeven wanneer het terminal toegekend is', " +
                              "`fldlastuser` int(11) NOT NULL DEFAULT 0 COMMENT 'laatste gebruiker die deze terminal gebruikt heeft',  " +
                              "`fldlastlogon` datetime NOT NULL COMMENT 'aangeven wanneer het toestel het laast aangemeld is', " +
                              "PRIMARY KEY (`fldterminal`)" +
                              ") ENGINE=MyIsam DEFAULT CHARSET=utf8;"
               Settings(66) = "33"
            End If


            If Settings(66) = "33" Then
               sql = sql + "alter table tblsalesgroups add fldpicversion int(11) default '0' NOT NULL COMMENT 'version id voor picture';"
               Settings(66) = "34"
            End If


            If Settings(66) = "34" Then 'administratieve groeop en ID
               sql = sql + "alter table tblproducts add fldsupplier varchar(32) default '' NOT NULL COMMENT 'leveracier';"
               sql = sql + "alter table tblproducts add fldadmingroup varchar(32) default '' NOT NULL COMMENT 'administratieve groep';"
               sql = sql + "alter table tblproducts add fldreference varchar(32) default '' NOT NULL COMMENT 'extra referentie';"
               sql = sql + "alter table tblproducts add fldaktva decimal(10,2) default '0' NOT NULL COMMENT 'btw voor de aankoopprijs';"


               Settings(66) = "35"
            End If


            If Settings(66) = "35" Then 'cashpayed toevoegen in open ticket en tblticket
               sql = sql + "alter table tbldopay add fldcashpayed decimal(10,2) default '0' NOT NULL COMMENT 'bedrag dat de klant chash betaal heef en waarop moet terug betaald worden';"
               sql = sql + "alter table tblticket add fldcashpayed decimal(10,2) default '0' NOT NULL COMMENT 'bedrag dat de klant chash betaal heef en waarop moet terug betaald worden';"

               Settings(66) = "36"
            End If

            If Settings(66) = "36" Then 'tblticket cashrounding
               sql = sql + "alter table tblticket add fldround decimal(10,2) default '0' NOT NULL COMMENT 'Bedrag van de afronding';"
               Settings(66) = "37"
            End If


            ' This statement is appended unconditionally, so sql is never empty and the batch,
            ' with its version row, runs on every start. Each start moves products with
            ' fldsalespos above 60 back to position 0 and sets their fldsync to 0. It follows the
            ' step-26 ALTERs in the batch, so on an upgraded database fldsync exists by the time
            ' it runs.
            sql = sql + "update tblproducts set fldsync = 0, fldsalespos = 0 where fldsalespos > 60;"

            If sql.Length > 0 Then
               Dim cmd = New MySqlCommand(sql, conn)
               ' The version row is placed at the end of the batch, so it is written only when every
               ' upgrade before it has run, with ?settingsversion bound to the in-memory version
               ' after all blocks have run.
               sql = sql + "replace into tblsettings (fldid,fldvalue,fldterminal)values(66,?settingsversion,'00000000');"
               cmd.CommandText = sql
               ' The whole string is sent as one multi-statement command. Settings(66) already
               ' holds the final version in memory, so the rest of this session sees the upgraded
               ' version even when the batch raises an exception.
               cmd.Parameters.AddWithValue("?settingsversion", Settings(66))
               cmd.ExecuteNonQuery()
            End If


            ' The license check runs after the upgrade batch on the same open connection. Only on
            ' success does the label also show Settings(78).
            If ValidateLicense(conn, "") Then
               lbllicense.Text = GetLG(4, True) + Settings(78)
            Else
               lbllicense.Text = GetLG(5, True)
            End If


            ' The match is on the exact description 'DIVERSE', and only the first row read is
            ' used. When no such product exists, DiverseProductID keeps its previous value.
            sql = "select fldproductid from tblproducts where flddescription = 'DIVERSE' ;"
            Dim cmde = New MySqlCommand(sql, conn)
            Dim dr = cmde.ExecuteReader()
            If dr.Read() Then
               DiverseProductID = dr("fldproductid")
            End If
            dr.Close()


         Catch ex As Exception
            ' Any failure from Open onward is logged here and skips the rest of the block,
            ' including the upgrades, the license label and the DIVERSE lookup. Load then goes on
            ' with the thread and serial-port setup, using whatever Settings hold.
            RegisterError(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name, True)
         Finally
            ' Finally closes the connection in every outcome. The state check avoids calling Close
            ' on a connection that never opened.
            If conn.State <> ConnectionState.Closed Then conn.Close()
         End Try


         ' Settings(63) = "1" reveals the training button and narrows btStop to 141 pixels
         ' alongside it.
         If Settings(63) = "1" Then
            btTraining.Visible = True
            btStop.Width = 141

         End If

         'start thread for handling de tickets
         Try
            ' This computer's name is compared with Settings(1) without regard to case. The
            ' matching terminal runs HandleOrders, and every other terminal runs PrinterHandler.
            ' Both are background threads, so neither keeps the process running after the
            ' foreground threads end.
            If My.Computer.Name.ToUpper = Settings(1).ToUpper Then 'settings(1) is geldige computer naam waar orders mogen geproduceerd worden voor hot processing
               background = New System.Threading.Thread(New ThreadStart(AddressOf HandleOrders))
               background.IsBackground = True
               background.Start()
            Else
               'starts thread for printing only
               background = New System.Threading.Thread(New ThreadStart(AddressOf PrinterHandler))
               background.IsBackground = True
               background.Start()
            End If
         Catch ex As Exception
            RegisterError(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name, True)
         End Try


         Try
            ' Settings(8) is defaulted to "0" because the next line converts the string to
            ' Boolean. "0" gives False, "1" or any other non-zero number gives True, and an empty
            ' string would not convert. A value that cannot convert raises an exception that is
            ' caught just below.
            If Settings(8) = "" Then Settings(8) = "0" 'keylogger
            If Settings(8) Then
               'de keylogger wordt automatisch geinitialiseerd
               'id de idle tijd wordt bereikt dan wordt de keylogger opgeroepen
               'Keylogger initialiseren
               'frmkeylogger op talen zetten
               frmkeylog.readkey = True

               ' readkey is set before Show so the form already has it when first shown. The form
               ' is shown, given one DoEvents pass and hidden again.
               frmkeylog.Show() 'enkel maar om de application readDoEvent() op gang te houden

               System.Windows.Forms.Application.DoEvents()
               frmkeylog.Hide()

            End If '0 = welkomstscherm niet actief, 1 = welkomst gebruiker is actief
         Catch ex As Exception
            RegisterError(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name, True)
         End Try


         ' Settings(33) is converted to Boolean the same way as Settings(8). This If is not inside
         ' a Try, so Settings(33) must hold "0", "1" or another value that converts to Boolean.
         If Settings(33) = "" Then Settings(33) = "0"
         If Settings(33) Then 'com active

            ' commkey takes its port name from Settings(35), parity from 38, data bits from 36,
            ' stop bits from 37, baud rate from 34, DTR from 39, RTS from 40 and handshake from
            ' 41. The barcode and display ports below follow the same layout, shifted by ten and
            ' twenty.
            Try
               'controle of er wel effectief een com datagreen is
               commkey.PortName = Settings(35)

               'parity instellen
               Select Case LCase(Settings(38))
                  ' Parity names are compared in lower case. A value that is not listed leaves the
                  ' port's current parity unchanged.
                  Case "none"
                     commkey.Parity = IO.Ports.Parity.None
                  Case "even"
                     commkey.Parity = IO.Ports.Parity.Even
                  Case "odd"
                     commkey.Parity = IO.Ports.Parity.Odd
                  Case "mark"
                     commkey.Parity = IO.Ports.Parity.Mark
                  Case "space"
                     commkey.Parity = IO.Ports.Parity.Space
               End Select


               commkey.DataBits = Settings(36)


               'stopbits instellen
               Select Case Settings(37)
                  ' "0", "1" and "2" map directly. Every other stop-bit value, including "1.5" or
                  ' an empty string, selects OnePointFive.
                  Case "0"
                     commkey.StopBits = IO.Ports.StopBits.None
                  Case "1"
                     commkey.StopBits = IO.Ports.StopBits.One
                  Case "2"
                     commkey.StopBits = IO.Ports.StopBits.Two
                  Case Else
                     commkey.StopBits = IO.Ports.StopBits.OnePointFive
               End Select

               commkey.BaudRate = CLng(Settings(34))
               commkey.DtrEnable = Settings(39)
               commkey.RtsEnable = Settings(40)

               'Handshake bapalen
               Select Case LCase(Settings(41))
                  ' Handshake is matched on "geen" rather than "none". Any value that is not
                  ' listed, "none" included, keeps the port's current handshake.
                  Case "geen"
                     commkey.Handshake = IO.Ports.Handshake.None
                  Case "xonxoff"
                     commkey.Handshake = IO.Ports.Handshake.XOnXOff
                  Case "rts"
                     commkey.Handshake = IO.Ports.Handshake.RequestToSend
                  Case "rtsxonxoff"
                     commkey.Handshake = IO.Ports.Handshake.RequestToSendXOnXOff
               End Select
               ' A failed Open only shows a message box here. The receive thread below is outside
               ' this Try and is started regardless.
               commkey.Open()
            Catch ex As Exception
               'maak com inactief 
               MessageBox.Show(ex.Message, GetLG(3, True), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


            ' myDelegate points at ShowData, and RxThread runs as a named background thread. Both
            ' are set up only when Settings(33) is on.
            myDelegate = AddressOf ShowData 'ophalen van de seriale lijn voor data en convertie naar een qr code dataEventArgs
            rxThreadHandle = New System.Threading.Thread(AddressOf RxThread) 'Start het thread
            rxThreadHandle.IsBackground = True
            rxThreadHandle.Name = "SerialStream RxThread"
            rxThreadHandle.Start()

         End If

         If Settings(43) = "" Then Settings(43) = "0"
         ' The barcode port uses Settings(43) to Settings(51). The If that tests Settings(43) is
         ' outside the Try, so the same Boolean conversion rule as Settings(33) applies.
         If Settings(43) Then  'barcode active
            Try
               'controle of er wel effectief een com datagreen is
               commbarcode.PortName = Settings(45)

               'parity instellen
               Select Case LCase(Settings(48))
                  Case "none"
                     commbarcode.Parity = IO.Ports.Parity.None
                  Case "even"
                     commbarcode.Parity = IO.Ports.Parity.Even
                  Case "odd"
                     commbarcode.Parity = IO.Ports.Parity.Odd
                  Case "mark"
                     commbarcode.Parity = IO.Ports.Parity.Mark
                  Case "space"
                     commbarcode.Parity = IO.Ports.Parity.Space
               End Select

               commbarcode.DataBits = Settings(46)

               'stopbits instellen
               Select Case Settings(47)
                  Case "0"
                     commbarcode.StopBits = IO.Ports.StopBits.None
                  Case "1"
                     commbarcode.StopBits = IO.Ports.StopBits.One
                  Case "2"
                     commbarcode.StopBits = IO.Ports.StopBits.Two
                  Case Else
                     commbarcode.StopBits = IO.Ports.StopBits.OnePointFive
               End Select


               commbarcode.BaudRate = CLng(Settings(44))
               commbarcode.DtrEnable = Settings(49)
               commbarcode.RtsEnable = Settings(50)

               'Handshake bepalen
               Select Case LCase(Settings(51))
                  Case "geen"
                     commbarcode.Handshake = IO.Ports.Handshake.None
                  Case "xonxoff"
                     commbarcode.Handshake = IO.Ports.Handshake.XOnXOff
                  Case "rts"
                     commbarcode.Handshake = IO.Ports.Handshake.RequestToSend
                  Case "rtsxonxoff"
                     commbarcode.Handshake = IO.Ports.Handshake.RequestToSendXOnXOff
               End Select

               commbarcode.Open()

               ' Unlike the key port, the barcode receive thread is started inside the Try after
               ' Open. A failed Open is logged and no thread is started.
               BC_myDelegate = AddressOf ShowBarcode 'ophalen van de seriale lijn voor barcode 
               BC_rxThreadHandle = New System.Threading.Thread(AddressOf BC_RxThread) 'Start het thread
               BC_rxThreadHandle.IsBackground = True
               BC_rxThreadHandle.Name = "SerialStream RxThread BARCODE"
               BC_rxThreadHandle.Start()

            Catch ex As Exception 'geen serial lijn 
               'maak com inactief 
               RegisterError(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name, True)
            End Try
         End If


         ' The customer display uses Settings(53) to Settings(61). Its enable test is inside the
         ' Try, so a value that does not convert to Boolean is logged instead of stopping Load. No
         ' receive thread is started for this port.
         If Settings(53) = "" Then Settings(53) = 0
         Try
            If Settings(53) Then 'actief

               'controle of er wel effectief een com datagreen is
               commcustomerDisplay.PortName = Settings(55)

               'parity instellen
               Select Case LCase(Settings(58))
                  Case "none"
                     commcustomerDisplay.Parity = IO.Ports.Parity.None
                  Case "even"
                     commcustomerDisplay.Parity = IO.Ports.Parity.Even
                  Case "odd"
                     commcustomerDisplay.Parity = IO.Ports.Parity.Odd
                  Case "mark"
                     commcustomerDisplay.Parity = IO.Ports.Parity.Mark
                  Case "space"
                     commcustomerDisplay.Parity = IO.Ports.Parity.Space
               End Select

               commcustomerDisplay.DataBits = Settings(56)

               'stopbits instellen
               Select Case Settings(57)
                  Case "0"
                     commcustomerDisplay.StopBits = IO.Ports.StopBits.None
                  Case "1"
                     commcustomerDisplay.StopBits = IO.Ports.StopBits.One
                  Case "2"
                     commcustomerDisplay.StopBits = IO.Ports.StopBits.Two
                  Case Else
                     commcustomerDisplay.StopBits = IO.Ports.StopBits.OnePointFive
               End Select


               commcustomerDisplay.BaudRate = CLng(Settings(54))
               commcustomerDisplay.DtrEnable = Settings(59)
               commcustomerDisplay.RtsEnable = Settings(60)

               'Handshake bapalen
               Select Case LCase(Settings(61))
                  Case "geen"
                     commcustomerDisplay.Handshake = IO.Ports.Handshake.None
                  Case "xonxoff"
                     commcustomerDisplay.Handshake = IO.Ports.Handshake.XOnXOff
                  Case "rts"
                     commcustomerDisplay.Handshake = IO.Ports.Handshake.RequestToSend
                  Case "rtsxonxoff"
                     commcustomerDisplay.Handshake = IO.Ports.Handshake.RequestToSendXOnXOff
               End Select
               commcustomerDisplay.Open()

            End If

         Catch ex As Exception
            RegisterError(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name, True)
         End Try


         ' The registration label is a fixed prefix followed by Settings(80).
         lblregistrationid.Text = "BCYS001" + Settings(80)
         lblterminal.Text = GetLG(6, True) & TerminalIdentification
         ' The version text is a constant in this code and is not read from the assembly.
         lblversion.Text = GetLG(7, True) & "202001"

         ' The default of 48 is kept in memory only and is not written back.
         If Settings(75) = "" Then Settings(75) = 48



         ' This tests the negation of the FDMConnected condition. With no FDM configured, the
         ' title becomes a fixed name and the current year; otherwise the existing title is kept.
         If Settings(24) = "" Or UCase(Settings(24)) = "GEEN" Or UCase(Settings(24)) = "NONE" Then Me.Text = "Cassys  " & Year(Now)

         'starten van de processen 
         Dim links(5) As String 'splitlink
         links(0) = ""
         links(1) = ""
         links(2) = ""
         links(3) = ""
         links(4) = ""
         links(5) = ""

         Try
            ' The first part becomes btProcess1's caption, and the button is shown only when both
            ' parts are non-empty. The exception is swallowed, so a bad entry leaves the button as
            ' it was.
            splitlink(Settings(108), links(0), links(1))
            If links(0).Length > 0 And links(1).Length > 0 Then
               frmlogin.btProcess1.Text = links(0)
               frmlogin.btProcess1.Visible = True
            End If
         Catch

         End Try

         Try
            ' This follows the same rule for Settings(109) and btProcess2. Each button has its own
            ' Try, so a bad entry for one does not stop the others.
            splitlink(Settings(109), links(2), links(3))
            If links(2).Length > 0 And links(3).Length > 0 Then
               frmlogin.btProcess2.Text = links(2)
               frmlogin.btProcess2.Visible = True
            End If
         Catch
         End Try

         Try
            ' This follows the same rule for Settings(110) and btProcess3.
            splitlink(Settings(110), links(4), links(5))
            If links(4).Length > 0 And links(5).Length > 0 Then
               frmlogin.btProcess3.Text = links(4)
               frmlogin.btProcess3.Visible = True
            End If
         Catch
         End Try

         ' blnInitiated is set only after the whole start-up path has run, including steps that
         ' failed and were only logged. An instance that ended at the End statement never reaches
         ' this line.
         blnInitiated = True
      Else
         End
      End If
   End Sub


End Class
