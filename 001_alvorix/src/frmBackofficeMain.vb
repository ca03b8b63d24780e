' Hosts the back-office window. At startup it takes a connection string from settings, and the
' user can also pick one from a file. It stores the string back in settings and starts the
' database with InitDB. The file is kept encrypted with AES: Encrypt and Decrypt derive the same
' key and IV from one password and salt, so each reverses the other. Most buttons first check that
' connectdata is non-empty. Some open MDI child windows, while setup, users, tables and payment
' changes go through a new Main object that gets DoSetLEG and DoSetConnectdata before its action.
Imports System.Security.Cryptography
Imports System.Text
Imports Dalbelix

Public Class frmBackofficeMain
  Private Sub btOpen_Click(sender As System.Object, e As System.EventArgs) Handles btOpen.Click
    Dim ofd As New OpenFileDialog
    ofd.Filter = "Cassys R startup|*.txt"
    If ofd.ShowDialog(Me) = DialogResult.OK Then
      Dim fn As String = ofd.FileName
      ' If the file is gone by now, reading is skipped and the previous connectdata goes through
      ' the checks below.
      If My.Computer.FileSystem.FileExists(fn) Then
        Try
          Dim reader As New System.IO.StreamReader(fn)
          ' If the read fails, connectdata keeps its earlier value and the file is left as it is.
          connectdata = reader.ReadToEnd()
          reader.Close()
        Catch ex As Exception
          MsgBox(ex.Message)
          Exit Sub
        End Try
      End If
      ' A file starting with "server" is taken as a plain connection string and written back
      ' encrypted, while connectdata itself stays plain. Any other content is decrypted; a failed
      ' decrypt gives "", and then the connection stays as it was.
      If connectdata.StartsWith("server") Then
        Dim encrypted As String = Encrypt(connectdata)
        Dim writer As New System.IO.StreamWriter(fn)
        writer.WriteLine(encrypted)
        writer.Close()
      Else
        connectdata = Decrypt(connectdata)
        If connectdata.Length = 0 Then
          connectdata = My.Settings.connectdata
          MsgBox("Ongeldig bestand : " & fn, MsgBoxStyle.Critical)
          Exit Sub
        End If
      End If
      ' Settings get the plain string, not the encrypted text, so Load can use it without
      ' decrypting.
      My.Settings.connectdata = connectdata
      lblconnection.Text = connectdata
      InitDB()

    End If
  End Sub

  Private Sub frmBackofficeMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    Try
      connectdata = My.Settings.connectdata
    Catch ex As Exception
      'no connect string, no xml connectstring section
      connectdata = ""
    End Try
    ' With no string, InitDB is not called, and the buttons' length checks keep their windows shut
    ' until a file is opened.
    If connectdata.Length > 0 Then
      lblconnection.Text = connectdata
      InitDB()
    End If

  End Sub


  ''' <summary>
  ''' Takes the UTF-16 bytes of the text and derives 32 bytes from the key and salt for the AES-256
  ''' key, then the next 16 bytes for the IV. It returns the ciphertext as Base64, and the same
  ''' input always gives the same output. With the default PKCS7 padding, a 10-character string
  ''' becomes 20 bytes, is padded to 32, and comes out as 44 Base64 characters.
  ''' </summary>
  Function Encrypt(clearText As String) As String
    Dim encryptionKey As String = "<ENCRYPTION_KEY_PLACEHOLDER>"
    Dim clearBytes As Byte() = Encoding.Unicode.GetBytes(clearText)
    Using encryptor As Aes = Aes.Create()
      Dim pdb As New Rfc2898DeriveBytes(encryptionKey, Encoding.ASCII.GetBytes("<SALT_PLACEHOLDER>"))
      encryptor.Key = pdb.GetBytes(32)
      encryptor.IV = pdb.GetBytes(16)
      Using ms As New  _
          System.IO.MemoryStream()
        Using cs As New  _
          CryptoStream(ms, encryptor.CreateEncryptor(), CryptoStreamMode.Write)
          cs.Write(clearBytes, 0, clearBytes.Length)
          ' Closing the CryptoStream writes the final padded block and also closes ms. ToArray
          ' still works on a closed MemoryStream, but reading it before this close would miss the
          ' last block.
          cs.Close()
        End Using
        clearText = Convert.ToBase64String(ms.ToArray())
      End Using
    End Using
    Return clearText
  End Function


  ''' <summary>
  ''' Mirrors Encrypt with the same key and salt, taking the key bytes before the IV bytes. Swapping
  ''' that order would give a different key. Any exception, such as invalid Base64 or bad padding,
  ''' ends in an empty string.
  ''' </summary>
  Function Decrypt(cipherText As String) As String
    Try
      Dim EncryptionKey As String = "<ENCRYPTION_KEY_PLACEHOLDER>"
      Dim cipherBytes As Byte() = Convert.FromBase64String(cipherText)
      Using encryptor As Aes = Aes.Create()
        Dim pdb As New Rfc2898DeriveBytes(EncryptionKey, Encoding.ASCII.GetBytes("<SALT_PLACEHOLDER>"))
        encryptor.Key = pdb.GetBytes(32)
        encryptor.IV = pdb.GetBytes(16)
        Using ms As New IO.MemoryStream()
          Using cs As New  _
              CryptoStream(ms, encryptor.CreateDecryptor(), CryptoStreamMode.Write)
            cs.Write(cipherBytes, 0, cipherBytes.Length)
            cs.Close()
          End Using
          cipherText = Encoding.Unicode.GetString(ms.ToArray())
        End Using
      End Using
      Return cipherText
    Catch ex As Exception
      Return ""
    End Try

  End Function

  ''' <summary>
  ''' With no connection string, the click does nothing and shows no message, as in the handlers
  ''' that follow.
  ''' </summary>
  Private Sub btProducten_Click(sender As System.Object, e As System.EventArgs) Handles btProducten.Click
    If connectdata.Length > 0 Then
      Dim f As New frmProducts
      f.MdiParent = Me
      f.Show()
    End If
  End Sub

  Private Sub btIncome_Click(sender As System.Object, e As System.EventArgs) Handles btIncome.Click
    If connectdata.Length > 0 Then
      Dim f As New frmPayments
      f.MdiParent = Me
      f.Show()
    End If
  End Sub

  Private Sub bttva_Click(sender As System.Object, e As System.EventArgs) Handles bttva.Click
    If connectdata.Length > 0 Then
      Dim f As New frmtva
      f.MdiParent = Me
      f.Show()
    End If
  End Sub

  Private Sub btchangeprice_Click(sender As System.Object, e As System.EventArgs) Handles btchangeprice.Click
    If connectdata.Length > 0 Then
      Dim f As New frmPriceChange
      f.MdiParent = Me
      f.Show()
    End If
  End Sub

  Private Sub btZ_Click(sender As System.Object, e As System.EventArgs) Handles btZ.Click
    If connectdata.Length > 0 Then
      Dim f As New frmz
      f.MdiParent = Me
      f.Show()
    End If
  End Sub

  Private Sub btExit_Click(sender As System.Object, e As System.EventArgs) Handles btExit.Click
    Me.Close()
  End Sub

  Private Sub btSetupProducts_Click(sender As System.Object, e As System.EventArgs) Handles btSetupProducts.Click
    If connectdata.Length > 0 Then
      Dim f As New Main
      f.DoSetLEG()
      f.DoSetConnectdata(connectdata)
      f.DoSetupProducts(True)

    End If

  End Sub

  Private Sub btUsers_Click(sender As System.Object, e As System.EventArgs) Handles btUsers.Click
    If connectdata.Length > 0 Then
      Dim f As New Main
      f.DoSetLEG()
      f.DoSetConnectdata(connectdata)
      f.DoSetUsers(True)
    End If
  End Sub

  Private Sub btTables_Click(sender As System.Object, e As System.EventArgs) Handles btTables.Click
    If connectdata.Length > 0 Then
      Dim f As New Main
      f.DoSetLEG()
      f.DoSetConnectdata(connectdata)
      f.DoSetTables()
    End If
  End Sub

  ''' <summary>
  ''' Unlike the other windows, this one opens even when connectdata is empty.
  ''' </summary>
  Private Sub btMoneyCount_Click(sender As System.Object, e As System.EventArgs) Handles btMoneyCount.Click
    Dim f As New frmFinances
    f.MdiParent = Me
    f.Show()
  End Sub

  ''' <summary>
  ''' The selection dialog is modal, and only an OK result passes its SelectedZ on to
  ''' DoChangePayment.
  ''' </summary>
  Private Sub btchangePayment_Click(sender As System.Object, e As System.EventArgs) Handles btchangePayment.Click
    If connectdata.Length > 0 Then
      Dim f As New frmSelectZ
      f.ShowDialog()
      If f.DialogResult = Windows.Forms.DialogResult.OK Then
        Dim zID As Long = f.SelectedZ
        Dim pp As New Main
        pp.DoSetLEG()
        pp.DoSetConnectdata(connectdata)
        pp.DoChangePayment(zID)
      End If
    End If

  End Sub

  Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
  End Sub
End Class
