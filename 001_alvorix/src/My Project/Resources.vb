' The images the forms use. The art is missing: each name gives a blank placeholder image.
Namespace My.Resources
    ''' <summary>
    ''' Friend, so these images are visible only inside this assembly; every property below gets its
    ''' image from Placeholder, so all of them yield the same kind of bitmap.
    ''' </summary>
    Friend Module Resources

        ''' <summary>
        ''' Builds a brand-new 32 by 32 pixel bitmap on every call, with no caching, so each
        ''' property read costs an allocation and hands the caller its own instance to dispose.
        ''' </summary>
        Private Function Placeholder() As System.Drawing.Bitmap
            Return New System.Drawing.Bitmap(32, 32)
        End Function

        ''' <summary>
        ''' Like every property here, the getter calls Placeholder on each read, so two reads of the
        ''' same property never return the same object.
        ''' </summary>
        Friend ReadOnly Property Open32 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property products_32 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property users As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property if_checkout_47678 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property showtables As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property euro As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property tva32 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property price32 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property Z32 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        ''' <summary>
        ''' The leading underscore lets a name that starts with digits be a legal Visual Basic
        ''' identifier.
        ''' </summary>
        Friend ReadOnly Property _1497560306_moneybag_euro As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        ''' <summary>
        ''' frmz reads exit_32 once, in the initializer of its Exit button, so the button keeps that
        ''' single bitmap.
        ''' </summary>
        Friend ReadOnly Property exit_32 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property excell_32 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        ''' <summary>
        ''' frmz reads run32 once, in the initializer of its run button.
        ''' </summary>
        Friend ReadOnly Property run32 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property print_32 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property save_32 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

    End Module
End Namespace
