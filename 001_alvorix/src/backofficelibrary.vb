Namespace Global.backofficelibrary

    ''' <summary>A value and the text shown for it in combos, grid cells and the export.</summary>
    Public Class lstItem
        Private ReadOnly id As Long
        Private ReadOnly description As String
        Private ReadOnly tag As String

        Public Sub New(id As Long, description As String, tag As String)
            Me.id = id
            Me.description = description
            Me.tag = tag
        End Sub

        Public Function GetID() As Long
            Return id
        End Function

        Public Function GetDescription() As String
            Return description
        End Function

        Public Overrides Function ToString() As String
            Return description
        End Function
    End Class

    ''' <summary>The print preview PrintFlex fills with a grid's print document.</summary>
    Public Class frmPreview
        Inherits System.Windows.Forms.Form

        Friend doc As New C1.C1Preview.C1PrintDocument
        Friend WithEvents C1PrintPreviewControl1 As New C1.Win.C1Preview.C1PrintPreviewControl With {.Dock = DockStyle.Fill}

        Public Sub New()
            Text = "Preview"
            Size = New Size(900, 700)
            Controls.Add(C1PrintPreviewControl1)
        End Sub
    End Class

End Namespace
