Namespace My.Resources

    ''' <summary>
    ''' The images the code reads: the layer state icons that the layer report puts into Excel, and
    ''' the dark-theme toolbar images of the link manager and the link audit. No image files ship, so
    ''' each is a blank placeholder: a new 16 x 16 transparent bitmap on every read, as a resource
    ''' manager hands out a new copy on every read.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        ''' <summary>
        ''' Every image in the module comes from here, so all of them share one size and format; a
        ''' 16 x 16 Bitmap made without a pixel format is 32-bit ARGB with every pixel zero, which
        ''' is why it is transparent.
        ''' </summary>
        Private Function BlankImage() As Bitmap
            ' Each call allocates a new GDI+ bitmap that the caller owns and may dispose; nothing
            ' is cached, so disposing the result of one read never affects another read.
            Return New Bitmap(16, 16)
        End Function

        ''' <summary>
        ''' Two reads of the same property give two distinct objects, so these images can be
        ''' compared only by content, never by reference.
        ''' </summary>
        Friend ReadOnly Property _LayUse As Bitmap
            Get
                ' A caller that reads a property inside a loop allocates one bitmap per pass;
                ' reading it once and reusing the result keeps a single bitmap.
                Return BlankImage()
            End Get
        End Property

        ''' <summary>
        ''' Changing the size or format in BlankImage changes every layer icon and every toolbar
        ''' image together, since no property builds its own bitmap.
        ''' </summary>
        Friend ReadOnly Property _LayUnl As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property _LayUnu As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property _LayFrz As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property _LayLoc As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property _LayNop As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property _LayOff As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property _LayOne As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property _LayPlt As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property _LayThw As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        ''' <summary>
        ''' The toolbar images start here; because they are blank like the layer icons, any control
        ''' drawing one of them shows no visible picture, only its text if it has any.
        ''' </summary>
        Friend ReadOnly Property APPLY_DK As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property ARROWLT_DK As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property CAD_DK As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property CHECK0_DK As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property CHECK1_DK As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property DELETE_DK As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property EXCEL_DK As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property GRID_DK As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property INFO_DK As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property OPEN_DK As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property PRINT_DK As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property REFRESH_DK As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property WORD_DK As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

        Friend ReadOnly Property ZOOMOBJ_DK As Bitmap
            Get
                Return BlankImage()
            End Get
        End Property

    End Module

End Namespace
