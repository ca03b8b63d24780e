' The images the forms use. The art is missing: each name gives a blank placeholder image.
Namespace My.Resources
    ''' <summary>
    ''' Friend Module members are shared and need no instance, so the forms reach each image as
    ''' My.Resources.Name anywhere in this assembly, but not from outside it.
    ''' </summary>
    Friend Module Resources

        ''' <summary>
        ''' Every call builds a new 32 by 32 bitmap with the Bitmap(width, height) constructor,
        ''' which uses the 32-bit ARGB format with all pixels zero, so the image is fully
        ''' transparent.
        ''' </summary>
        Private Function Placeholder() As System.Drawing.Bitmap
            ' No instance is cached, so each read allocates its own GDI+ bitmap, and whoever keeps
            ' it owns it and its Dispose.
            Return New System.Drawing.Bitmap(32, 32)
        End Function

        ''' <summary>
        ''' Like every property in this module, the getter only forwards to Placeholder. Two reads
        ''' of Barcode therefore give two different objects, and an Is comparison between them is
        ''' False.
        ''' </summary>
        Friend ReadOnly Property Barcode As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        ''' <summary>
        ''' Assigning this to a control's Image keeps that one instance. Reading the property again
        ''' later gives a different bitmap, not the one the control shows.
        ''' </summary>
        Friend ReadOnly Property accept As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property add As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property addproduct As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property articles As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property changeproduttype As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property copy As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property currentstock As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        ''' <summary>
        ''' delete, deleteall, deleteone and deletesmall return bitmaps of the same size and
        ''' content. A caller cannot tell them apart except by which property it read.
        ''' </summary>
        Friend ReadOnly Property delete As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property deleteall As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property deleteone As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property deletesmall As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property documentdelete As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property externalsales As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property financial As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property foodgrey As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property graduated As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property groups As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        ''' <summary>
        ''' home and homesmall both come back 32 by 32, so code that depends on a smaller size for
        ''' the small variant gets no difference here.
        ''' </summary>
        Friend ReadOnly Property home As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property homesmall As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property inout As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property invoice As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property keyboard As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property login As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property logo1 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property logout As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        ''' <summary>
        ''' The card payment images come from the same Placeholder call, so they return identical
        ''' blank bitmaps.
        ''' </summary>
        Friend ReadOnly Property maestrocardpayment As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property maximumstock As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property menuprice2 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property message_small As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property minimumstock As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property noregister As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property paparclip48 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property paymentmethodcardvisa As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property paymentmethodmastercard As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property paymethod_small As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property presys As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property preview As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property printers As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property register As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property save As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        ''' <summary>
        ''' The Get body is the same as the others. Adding a new image means adding one more
        ''' property that returns Placeholder().
        ''' </summary>
        Friend ReadOnly Property scale As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property search1 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property setup As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property stock As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property tabelname As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property time1 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property trash16 As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property useraccount As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        Friend ReadOnly Property viewcontent As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

        ''' <summary>
        ''' Last property of the module. Each property is read-only, so callers cannot replace an
        ''' image through this module.
        ''' </summary>
        Friend ReadOnly Property wallet As System.Drawing.Bitmap
            Get
                Return Placeholder()
            End Get
        End Property

    End Module
End Namespace
