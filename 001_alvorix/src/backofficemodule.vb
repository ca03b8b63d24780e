' Loads Z records and terminal names from a MySQL database into shared lists, fills combo boxes
' from those lists, and provides helpers for printing or previewing a C1FlexGrid, escaping text
' for SQL, building tab-indented lines and saving a grid to Excel. InitDB must run after
' connectdata is set and before GetZ or GetTerminals, because those two only copy the cached lists
' and never query the database.
Imports backofficelibrary

Module backofficemodule
    ''' <summary>
    ''' While this is empty, InitDB skips the database entirely and leaves both lists empty.
    ''' </summary>
    Public connectdata As String = ""
    Public lstZ As List(Of lstItem) = New List(Of lstItem)
    Public lstTerminals As List(Of String) = New List(Of String)

    Sub InitDB()
        ' Clearing first keeps repeated calls from duplicating entries; after an error the lists
        ' may hold only part of the rows.
        lstZ.Clear()
        lstTerminals.Clear()
        If connectdata.Length > 0 Then
            Dim lSQL As String = "select fldz,flddatetime from tblz order by fldz desc;"
            Dim lconn As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection(connectdata)
            Try
                lconn.Open()
                Dim lcmd As New MySql.Data.MySqlClient.MySqlCommand(lSQL, lconn)
                Dim lre As MySql.Data.MySqlClient.MySqlDataReader = lcmd.ExecuteReader
                While lre.Read
                    ' Each item carries fldz as its value and "fldz : dd/MM/yyyy HH:mm:ss" as its
                    ' text; because of the descending sort, GetZ preselects the highest fldz.
                    lstZ.Add(New lstItem(lre("fldz"), lre("fldz") & " : " & Format(lre("flddatetime"), "dd/MM/yyyy HH:mm:ss"), ""))
                End While
                ' The reader must be closed before the same command and connection run the second
                ' query.
                lre.Close()
                lSQL = "select fldterminal from tblticket group by fldterminal;"
                ' "Alle" goes in first so it sits at index 0 and is the default selection in
                ' GetTerminals; it is added only if the Z query succeeded.
                lstTerminals.Add("Alle")
                lcmd.CommandText = lSQL
                lre = lcmd.ExecuteReader
                While lre.Read
                    lstTerminals.Add(lre("fldterminal"))
                End While
                lre.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                If lconn.State <> ConnectionState.Closed Then lconn.Close()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' combo is late bound, so any control with Items and SelectedIndex works; the first item is
    ''' selected when the list is not empty.
    ''' </summary>
    Sub GetZ(ByRef combo)
        combo.Items.Clear()
        For Each item In lstZ
            combo.Items.Add(item)
        Next
        If combo.Items.Count > 0 Then combo.SelectedIndex = 0
    End Sub
    Sub GetTerminals(ByRef combo)
        combo.items.clear()
        For Each item In lstTerminals
            combo.items.add(item)
        Next
        If combo.items.count > 0 Then combo.SelectedIndex = 0
    End Sub

    Public Sub PrintFlex(lflex As C1.Win.C1FlexGrid.C1FlexGrid, lParent As Form, lPrintflags As C1.Win.C1FlexGrid.PrintGridFlags, Optional lPreview As Boolean = True, Optional lHeader As String = "", Optional lLandscape As Boolean = False)
        ' Progress marker read by the Catch block to decide whether the grid's display settings
        ' must be restored.
        Dim lErrTag As Long = 0
        Dim bShowCursors As Boolean
        Try
            Dim frm As New frmPreview
            bShowCursors = lflex.ShowCursor ' keep the settings to reset the grid to their original state when printing is done
            frm.doc.PageLayout.PageSettings.LeftMargin = 10
            frm.doc.PageLayout.PageSettings.RightMargin = 10
            lErrTag = 10
            lflex.Redraw = False    ' stop repainting the grid while adjusting its look
            lflex.ShowCursor = False
            lflex.Select(0, 0)    ' must set the selection so the active cell does not show up
            lflex.PrintParameters.Header = lHeader
            lflex.PrintParameters.Footer = "Print :" & Now()
            lflex.PrintParameters.PrintGridFlags = lPrintflags ' print options
            lErrTag = 20    ' flag that the grid has ben modified for painting  

            frm.C1PrintPreviewControl1.SuspendLayout()  ' stop painting to avoid flicker (ResumeLayout is called below)
            If lLandscape Then lflex.PrintParameters.PrintDocument.DefaultPageSettings.Landscape = True
            lErrTag = 30
            ' PrintDocument margins are in hundredths of an inch, so 39 is about one centimetre on
            ' each side.
            lflex.PrintParameters.PrintDocument.DefaultPageSettings.Margins.Left = 39
            lflex.PrintParameters.PrintDocument.DefaultPageSettings.Margins.Right = 39
            lflex.PrintParameters.PrintDocument.DefaultPageSettings.Margins.Top = 39
            lflex.PrintParameters.PrintDocument.DefaultPageSettings.Margins.Bottom = 39

            lErrTag = 40
            ' The preview control renders the grid's own PrintDocument, so the header, footer and
            ' flags set above apply to both preview and print.
            frm.C1PrintPreviewControl1.Document = lflex.PrintParameters.PrintDocument
            lErrTag = 50
            frm.C1PrintPreviewControl1.ResumeLayout()
            lErrTag = 60
            ' release the grid and restore it to its original state
            lflex.ShowCursor = bShowCursors
            lflex.Redraw = True
            ' Without preview, the document is printed straight from the preview pane and the form
            ' is closed without ever being shown.
            If Not lPreview Then
                lErrTag = 100
                Dim ps As New System.Drawing.Printing.PrinterSettings
                ps.Duplex = Drawing.Printing.Duplex.Simplex

                lErrTag = 110
                frm.C1PrintPreviewControl1.PreviewPane.Print()

                lErrTag = 120
                frm.Close()
            Else
                lErrTag = 200
                ' The preview becomes an MDI child only when the parent is an MDI container;
                ' otherwise it opens as a separate window.
                If lParent.IsMdiContainer Then frm.MdiParent = lParent
                frm.Show()
            End If
        Catch ex As Exception
            ' From lErrTag 10 on the grid may be changed for printing: it is restored.
            If lErrTag >= 10 Then
                lflex.ShowCursor = bShowCursors
                lflex.Redraw = True
            End If
            MsgBox(ex.Message)
        End Try
    End Sub
    Function PrepareForQuery(lstring As String) As String
        Dim result As String = lstring
        If IsNothing(result) Then result = ""
        ' Backslashes are doubled before quotes are escaped, so the backslash added to a quote is
        ' not doubled again; for example it's becomes it\'s. Nothing becomes an empty string.
        result = result.Replace("\", "\\").Replace("'", "\'")

        Return result
    End Function

    ''' <summary>
    ''' Prepends lLevel tabs and appends CRLF; for example "x" with lLevel 2 gives two tabs, then x,
    ''' then a line break. A zero or negative level adds no tabs.
    ''' </summary>
    Function EJL(ltext As String, Optional lLevel As Integer = 0) As String
        Dim res As String = ""
        Try

            If lLevel > 0 Then
                For i As Integer = 0 To lLevel - 1
                    res += vbTab
                Next
            End If
            res += ltext
            res += vbCrLf
        Catch ex As Exception

        End Try
        Return res
    End Function
    Public Sub SaveExcel(_flex As C1.Win.C1FlexGrid.C1FlexGrid, Optional lTitle As String = "", Optional lSheetname As String = "book1")
        Try
            Dim lSaveFileDialog As SaveFileDialog
            lSaveFileDialog = New SaveFileDialog
            Dim lSheet As String = lSheetname
            lSaveFileDialog.Filter = "*.xls|*.xls"
            If lSaveFileDialog.ShowDialog() = DialogResult.OK Then
                ' Sheet names longer than 30 characters are cut down to their first 30.
                If lSheet.Length > 30 Then lSheet = lSheet.Substring(0, 30)
                Application.DoEvents()
                ' AsDisplayed writes the cell values as they are formatted on screen.
                _flex.SaveExcel(lSaveFileDialog.FileName, lSheet, C1.Win.C1FlexGrid.FileFlags.AsDisplayed)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        Finally

        End Try
    End Sub
End Module
