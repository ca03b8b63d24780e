''' <summary>Drives the forms the way a user does: answers modal dialogs, types into grid cells.</summary>
Public Module FormDriver

    ''' <summary>Answers the next modal dialog of type T when it shows.</summary>
    Public Sub AnswerDialog(Of T As Form)(answer As Action(Of T))
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso f.Modal)
                                   If dialog Is Nothing Then Return
                                   timer.Stop()
                                   answer(dialog)
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers the message boxes that show next, in order; the list holds those answered.</summary>
    Public Function AnswerMessages(ParamArray answers() As DialogResult) As List(Of Form)
        Dim answered As New List(Of Form)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim box = Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso f.GetType().Name = "MessageBoxForm" AndAlso Not answered.Contains(f))
                                   If box Is Nothing Then Return
                                   box.DialogResult = answers(answered.Count)
                                   answered.Add(box)
                                   If answered.Count = answers.Length Then timer.Stop()
                               End Sub
        timer.Start()
        Return answered
    End Function

    ''' <summary>Answers the next open or save dialog (Mono's own file dialog form) with path, typed into its file name box.</summary>
    Public Sub AnswerFileDialog(path As String)
        AnswerDialog(Of Form)(Sub(f)
                                  f.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                  CType(f.AcceptButton, Button).PerformClick()
                              End Sub)
    End Sub

    ''' <summary>Types text into a grid cell through the grid's own editor (a ComboList column through its drop-down).</summary>
    Public Sub EditCell(grid As C1.Win.C1FlexGrid.C1FlexGrid, row As Integer, col As Integer, text As String)
        Dim view = grid.Controls.OfType(Of DataGridView)().First()
        view.CurrentCell = view(col, row)
        If view.BeginEdit(True) Then
            view.EditingControl.Text = text
            view.EndEdit()
        Else
            ' leaving the drop-down commits the choice
            Dim combo = view.Controls.OfType(Of ComboBox)().Single(Function(c) c.Visible)
            Assert.Contains(text, combo.Items.Cast(Of Object).Select(Function(i) i.ToString()))
            combo.Text = text
            view.Focus()
            Application.DoEvents()
        End If
    End Sub

End Module
