' Handles the setup form's events: loading serial presets, sending a Z number to presys, editing
' fields through the on-screen keyboard form, toggling order-printer controls, opening the journal
' reader, syncing products, sending a test mail and saving API terminal flags. Several handlers
' open a child dialog. When that dialog returns Abort, they set this form's own DialogResult to
' Abort so the abort reaches whoever showed setup. Each database handler opens its own
' MySqlConnection from Connectdata, logs exceptions through RegisterError and closes the
' connection in Finally.
Imports MySql.Data.MySqlClient
Imports System.Net.Mail

Partial Public Class frmSetup
    Inherits System.Windows.Forms.Form

    Private Sub btAdditmatSettings_Click(sender As System.Object, e As System.EventArgs) Handles btAdditmatSettings.Click
        ' Only after confirmation, the serial combo boxes jump to fixed list positions and the
        ' exit code becomes "OUT". The port itself is left untouched, which is why the user is
        ' then told to pick it.
        If MessageBox.Show("Addimat RS232 settings laden?", GetLG(3, True), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            cbcommkeyspeed.SelectedIndex = 2
            chkCommkeydtr.Checked = True
            chkCommkeyrts.Checked = False
            cbCommkeyparity.SelectedIndex = 0
            cbcommkeyStopbits.SelectedIndex = 1
            cbcommkeyendchar.SelectedIndex = 2
            cbcommkeyhandshake.SelectedIndex = 0
            cbcommkeydatababits.SelectedIndex = 1
            txtExitCode.Text = "OUT"
            MessageBox.Show("Geef correcte RS232 poort", GetLG(3, True), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub btPushZToPresys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPushZToPresys.Click
        ' lZ stays 0 unless the export dialog returns OK, so Cancel or Abort skip the whole send
        ' branch below.
        Dim lZ As Long = 0

        ' The presys push is offered only when setting 85 is exactly "1"; any other value just
        ' shows the unknown-data message.
        If Settings(85) = "1" Then
            frmExportZ.ShowDialog()
            If frmExportZ.DialogResult = DialogResult.OK Then
                lZ = frmExportZ.result
            ElseIf frmExportZ.DialogResult = DialogResult.Abort Then
                ' Setting DialogResult on this form closes it when it is shown modally, passing
                ' the abort on to the caller.
                DialogResult = System.Windows.Forms.DialogResult.Abort
            End If
            If lZ > 0 Then
                If MessageBox.Show("Verstuur Z (" & lZ & ") naar presys.", GetLG(3, True), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    ' CInt throws OverflowException for a Z beyond the Int32 range, and nothing in
                    ' this handler catches it.
                    If PushZtoPresys(CInt(lZ)) Then
                        MessageBox.Show("Z(" & lZ & ") werd naar presys verstuurd!", GetLG(3, True), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Else
                        MessageBox.Show("Z(" & lZ & ") werd NIET naar presys verstuurd!", GetLG(3, True), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If
                End If
            End If
        Else
            MsgBox("Gegevens presys zijn onbekend.")
        End If

    End Sub

    Private Sub txtlocation5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtlocation5.TextChanged

    End Sub

    ''' <summary>
    ''' Preloads the current text into the shared frmkeyboard instance and shows it modally. The
    ''' result is copied back only on OK, so Cancel leaves the field unchanged.
    ''' </summary>
    Private Sub txtgroupwaiters_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtgroupwaiters.DoubleClick
        frmkeyboard.txtresult.Text = txtgroupwaiters.Text
        frmkeyboard.Text = "groep personeel"
        frmkeyboard.ShowDialog()
        If frmkeyboard.DialogResult = DialogResult.OK Then
            txtgroupwaiters.Text = frmkeyboard.result
        ElseIf frmkeyboard.DialogResult = DialogResult.Abort Then
            DialogResult = System.Windows.Forms.DialogResult.Abort
        End If
    End Sub

    ''' <summary>
    ''' Same keyboard round trip as the staff group field, with the dialog caption taken from
    ''' Label61.
    ''' </summary>
    Private Sub txtzerokey_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtzerokey.DoubleClick
        frmkeyboard.txtresult.Text = txtzerokey.Text
        frmkeyboard.Text = Label61.Text
        frmkeyboard.ShowDialog()
        If frmkeyboard.DialogResult = DialogResult.OK Then
            txtzerokey.Text = frmkeyboard.result
        ElseIf frmkeyboard.DialogResult = DialogResult.Abort Then
            DialogResult = System.Windows.Forms.DialogResult.Abort
        End If
    End Sub

    Private Sub rbPrinterOrder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPrinterOrder.CheckedChanged
        ValidateTerminals(rbPrinterOrder.Checked)
    End Sub

    ''' <summary>
    ''' Visibility is read from rbPrinterOrder.Checked itself. So when Total is picked and Order
    ''' clears, the table list, its label and the group combo are all hidden, and picking Order
    ''' shows them again.
    ''' </summary>
    Private Sub ValidateTerminals(ByVal lValid As Boolean)
        clTables.Visible = rbPrinterOrder.Checked
        Label66.Visible = rbPrinterOrder.Checked
        cbGroupOrder.Visible = rbPrinterOrder.Checked
    End Sub

    Private Sub rbPrinterTotal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPrinterTotal.CheckedChanged
        ValidateTerminals(Not rbPrinterTotal.Checked)
    End Sub

    Private Sub txtPrinterRedirect_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrinterRedirect.DoubleClick
        KeyboardInput(Me, "", txtPrinterRedirect.Text)
    End Sub

    Private Sub tbExtra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbExtra.Click

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        tbExtra.Hide()
    End Sub

    Private Sub btReadJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReadJournal.Click
        ' A fresh journal form is built on each click, so its date picker always starts at today's
        ' date with no time part.
        Dim frm As New frmReadJournal
        frm.DateTimePicker1.Value = Now.Date
        frm.ShowDialog()

        If frm.DialogResult = Windows.Forms.DialogResult.Abort Then DialogResult = System.Windows.Forms.DialogResult.Abort

    End Sub

    Private Sub btSyncCassys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSyncCassys.Click
        ' MessageBoxDefaultButton.Button2 makes No the default answer, so pressing Enter does not
        ' start a sync.
        If MessageBox.Show("Producten synchroniseren?", "Waarschuwing", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Dim dbcon As New MySqlConnection(Connectdata)

            Try
                dbcon.Open()

                ' The open connection is handed to SyncCassysProducts, and its Boolean result
                ' picks the success or error message. An exception skips both messages and is
                ' logged instead.
                If SyncCassysProducts(dbcon) Then
                    MessageBox.Show("Producten werden gesynchroniseerd!", "Informatie", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Er heeft zich een probleem voorgedaan bij het syncrhoniseren van de producten!" & Chr(10) & "Raadpleeg uw systeem administrator!", "Fout!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Catch ex As Exception
                RegisterError(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod.Name, True)
            Finally
                ' Runs on success, failure and exception alike, and closes only a connection that
                ' Open actually left in a non-closed state.
                If Not dbcon.State = ConnectionState.Closed Then dbcon.Close()
            End Try
        End If
    End Sub

    Private Sub btTestMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTestMail.Click
        Try
            ' Receiver, sender and server must all be filled in. Otherwise the click does nothing
            ' and gives no message.
            If txtMailadres.Text.Length > 0 And txtmailfrom.Text.Length > 0 And txtMailserver.Text.Length > 0 Then
                ' Both are released after the send, also when it fails.
                Using mailer As New SmtpClient, mail As New MailMessage

                mailer.UseDefaultCredentials = False
                ' Credentials are set only when both user and password are given. Since
                ' UseDefaultCredentials is False, the mail is otherwise sent without
                ' authentication.
                If txtmailpwd.Text.Length > 0 And txtMailUser.Text.Length > 0 Then
                    mailer.Credentials = New System.Net.NetworkCredential(txtMailUser.Text, txtmailpwd.Text)
                End If

                ' NumericUpDown.Value is a Decimal, and Convert.ToInt32 rounds it to the nearest
                ' integer.
                mailer.Port = Convert.ToInt32(nmMailPort.Value)
                mailer.EnableSsl = chkUseSSL.Checked

                mailer.Host = txtMailserver.Text

                mail.From = New MailAddress(txtmailfrom.Text)
                mail.To.Add(txtMailadres.Text)
                mail.Subject = "Testmail vanuit cassys"
                mail.IsBodyHtml = False
                mail.Body = "testmail"

                mailer.Send(mail)
                MessageBox.Show("Mail verstuurd naar " & txtMailadres.Text, "Melding", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Using
            End If
        Catch ex As Exception
            ' Any failure is shown as its raw exception text. This includes an address rejected by
            ' MailAddress or To.Add, and an SMTP connect or send error.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Label84_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label84.Click

    End Sub

    Private Sub Label84_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label84.DoubleClick
        ' Fills in a fixed mail account as sender and login, using plain SMTP on port 25 with SSL
        ' turned off.
        txtmailfrom.Text = "sender@provider.example"
        txtMailUser.Text = "sender@provider.example"
        txtmailpwd.Text = "<MAIL_PASSWORD>"
        txtMailserver.Text = "mail.provider.example"
        chkUseSSL.Checked = False
        nmMailPort.Value = 25
    End Sub

    Private Sub vsAPI_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles vsAPI.AfterEdit
        Dim dbcon As New MySqlConnection(Connectdata)
        Try
            dbcon.Open()
            ' The edited cell's value picks the literal: a checked cell gives "set fldused = 1",
            ' an unchecked one "set fldused = 0". Only these two literals enter the SQL text.
            Dim strsql As String = "update tblapiterminal set fldused = " & IIf(vsAPI.Item(e.Row, e.Col), "1", "0") & " where fldterminal = @terminal;"
            Dim dbcommand As New MySqlCommand(strsql, dbcon)
            ' The terminal key comes from the edited row's fldterminal column and is bound as a
            ' parameter. Every row of that terminal gets the new flag.
            dbcommand.Parameters.AddWithValue("@terminal", Convert.ToString(vsAPI.Item(e.Row, "fldterminal")))

            dbcommand.ExecuteNonQuery()
        Catch ex As Exception
            RegisterError(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod.Name, True)
        Finally
            If dbcon.State <> ConnectionState.Closed Then dbcon.Close()
        End Try
    End Sub

    Private Sub chkSortSales_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSortSales.CheckedChanged

    End Sub
End Class
