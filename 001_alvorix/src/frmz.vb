Imports backofficelibrary

''' <summary>The Z report of a chosen Z, as the register computes and journals it.</summary>
Public Class frmz
    Inherits System.Windows.Forms.Form

    Friend cbz As New ToolStripComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 220}
    Friend WithEvents btRun As New ToolStripButton With {.Image = My.Resources.Resources.run32, .Text = "Z-rapport", .TextImageRelation = TextImageRelation.ImageAboveText}
    Friend WithEvents btExit As New ToolStripButton With {.Image = My.Resources.Resources.exit_32, .Text = "Exit", .TextImageRelation = TextImageRelation.ImageAboveText}
    Friend txtreport As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 10)}

    Public Sub New()
        Text = "Z-rapport"
        Size = New Size(600, 700)
        Dim bar As New ToolStrip
        bar.Items.AddRange({cbz, btRun, btExit})
        Controls.Add(txtreport)
        Controls.Add(bar)
        GetZ(cbz)
    End Sub

    Private Sub btRun_Click(sender As Object, e As EventArgs) Handles btRun.Click
        If cbz.SelectedItem Is Nothing Then Return
        ' A fresh Main is created on every run and never shown. DoSetLEG must come first, because
        ' it resets cLG and pLG to 0, and DoSetConnectdata then sets them from Settings(87).
        Dim register As New Dalbelix.Main
        register.DoSetLEG()
        register.DoSetConnectdata(connectdata)
        Dim journal As String = ""
        ' PrintReport opens a closed connection itself but never closes it, so Using closes it
        ' here.
        Using conn As New MySql.Data.MySqlClient.MySqlConnection(connectdata)
            ' With blnExternal True, the journal starts with the header text from prnHeader rather
            ' than the tab-indented title. The returned printer text, ESC codes included, is
            ' discarded.
            register.PrintReport(conn, CType(cbz.SelectedItem, lstItem).GetID, journal, True)
        End Using
        ' Addlines puts a tab before every journal line, and removing tabs leaves the lines flush
        ' left in the box.
        txtreport.Text = journal.Replace(vbTab, "")
    End Sub

    Private Sub btExit_Click(sender As Object, e As EventArgs) Handles btExit.Click
        Close()
    End Sub
End Class
