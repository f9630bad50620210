' The program's images: blank placeholders of the right size for every image the files name (the art is
' not part of this source).
Namespace My.Resources

    ''' <summary>
    ''' Every property getter calls Blank, so each read builds a new Bitmap. Two reads of the same
    ''' property never return the same object, and whatever reads one holds the only reference to it
    ''' and should dispose it.
    ''' </summary>
    Friend Module Resources

        ''' <summary>
        ''' Returns a square bitmap, Size pixels on each side, in the default 32-bit ARGB format
        ''' with every pixel zero, so it draws as fully transparent. A Size of zero or less makes
        ''' the Bitmap constructor throw ArgumentException.
        ''' </summary>
        Private Function Blank(Size As Integer) As Bitmap
            Return New Bitmap(Size, Size)
        End Function

        ''' <summary>
        ''' Each property name ends in its side length, and the getter passes that number to Blank;
        ''' for example, _16 gives a 16 by 16 bitmap.
        ''' </summary>
        Friend ReadOnly Property Information_16 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend ReadOnly Property Scripture_16 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend ReadOnly Property Search_16 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend ReadOnly Property Tool_AnalysisChapter_16 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend ReadOnly Property Tool_AnalysisVerse_16 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend ReadOnly Property Tool_Commentary_16 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend ReadOnly Property Tool_Decks_16 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        ''' <summary>
        ''' This is the only 64-pixel image; the other getters all pass 16, so a layout that expects
        ''' this one to be larger must read it from here.
        ''' </summary>
        Friend ReadOnly Property Tool_Decks_64 As Bitmap
            Get
                Return Blank(64)
            End Get
        End Property
        Friend ReadOnly Property Tool_Game_Bounce_16 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend ReadOnly Property Tool_Game_Catchem_16 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend ReadOnly Property Tool_Game_Chapterid_16 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend ReadOnly Property Tool_Game_Crush_16 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend ReadOnly Property Tool_Game_Keywordtest_16 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend ReadOnly Property Tool_Jump_16 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend ReadOnly Property Tool_Lists_16 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend ReadOnly Property Tool_Quote_16 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property
        Friend ReadOnly Property Tool_Sq_16 As Bitmap
            Get
                Return Blank(16)
            End Get
        End Property

    End Module

End Namespace
