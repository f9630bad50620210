Imports System.Drawing
''' <summary>
''' لیست تصاویر صفحات
''' </summary>
Friend Class PageImageList
    Inherits List(Of Image)
End Class
