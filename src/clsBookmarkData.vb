''' <summary>
''' The tag of a table-of-contents node: the book page and the outline item it leads to.
''' </summary>
Public Class clsBookmarkData
    Public iPage As Integer
    Public iBookmark As Integer
End Class
