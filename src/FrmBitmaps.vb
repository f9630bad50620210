''' <summary>
''' The program's image lists, keyed by name: blank placeholders of the list's size for every key the
''' files name (the art is not part of this source).
''' </summary>
Public Class FrmBitmaps
    Inherits Form

    Public Shared ReadOnly Iml16x16 As ImageList = ImageListMake(16,
        {"Checkbox0.png", "Checkbox1.png", "ChevronRight", "DecksCardsBookmark", "DecksCardsBookmarkNone", "DecksCardsStatus",
         "DecksCardsStatusDoneRight", "DecksCardsStatusDoneWrong", "DecksCardsStatusMissed", "DecksCardsStatusPending",
         "DialogCancel_White", "Memory", "MemoryConsec", "QuizRightMissed", "SearchFullVerse0", "SearchFullVerse1",
         "ShowAnswer", "SspPause", "SspStart", "SspStop"}.Concat(
        [Enum].GetNames(GetType(EnumListid)).Select(Function(Name) ListidImageKey(CType([Enum].Parse(GetType(EnumListid), Name), EnumListid)))).ToArray)
    Public Shared ReadOnly Iml32x32 As ImageList = ImageListMake(32,
        "Bulb", "Bulb0", "Bulb1", "DecksCards", "DecksCardsBookmark", "DecksCardsListAll", "DecksCardsListMissed", "DecksCardsRight",
        "DecksCardsShow", "DecksCardsWrong", "QuizRight", "QuizShow", "QuizWrong")
    Public Shared ReadOnly Iml64x64 As ImageList = ImageListMake(64, "Search_64.png")

    Private Shared Function ImageListMake(Size As Integer, ParamArray Keys() As String) As ImageList
        Dim Iml As New ImageList With {.ImageSize = New Size(Size, Size), .ColorDepth = ColorDepth.Depth32Bit}
        For Each Key In Keys
            Iml.Images.Add(Key, New Bitmap(Size, Size))
        Next
        Return Iml
    End Function
End Class
