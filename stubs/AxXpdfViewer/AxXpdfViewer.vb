' Stand-in for the Xpdf viewer ActiveX control (AxXpdfViewer), written for this project; it is
' not the vendor's control and renders nothing. It keeps the state the program reads and sets,
' raises the viewer's events, and reads the PDF file for real through PdfPig (page count, page
' rotation, outline, page text). The page is drawn as a plain placeholder: its number and text.

Imports UglyToad.PdfPig

Namespace AxXpdfViewer

    Public Class IXpdfViewerEvents_MouseDownEvent
        Public x As Integer
        Public y As Integer
        Public button As Integer
        Public Sub New(ByVal x As Integer, ByVal y As Integer, ByVal button As Integer)
            Me.x = x : Me.y = y : Me.button = button
        End Sub
    End Class

    Public Class IXpdfViewerEvents_MouseUpEvent
        Inherits IXpdfViewerEvents_MouseDownEvent
        Public Sub New(ByVal x As Integer, ByVal y As Integer, ByVal button As Integer)
            MyBase.New(x, y, button)
        End Sub
    End Class

    Public Class IXpdfViewerEvents_MouseMoveEvent
        Inherits IXpdfViewerEvents_MouseDownEvent
        Public Sub New(ByVal x As Integer, ByVal y As Integer, ByVal button As Integer)
            MyBase.New(x, y, button)
        End Sub
    End Class

    Public Class AxXpdfViewer
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Event pageChange As EventHandler
        Public Event selectDone As EventHandler
        Public Event MouseDownEvent(ByVal sender As Object, ByVal e As IXpdfViewerEvents_MouseDownEvent)
        Public Event MouseUpEvent(ByVal sender As Object, ByVal e As IXpdfViewerEvents_MouseUpEvent)
        Public Event MouseMoveEvent(ByVal sender As Object, ByVal e As IXpdfViewerEvents_MouseMoveEvent)

        Private m_strFile As String = ""
        Private m_iPage As Integer
        Private m_strPageText() As String = New String() {}
        Private m_iPageRotation() As Integer = New Integer() {}
        Private m_iOutlinePage() As Integer = New Integer() {}
        Private m_strOutlineTitle() As String = New String() {}
        Private m_iOutlineLevel() As Integer = New Integer() {}
        Private m_iRotate As Integer
        Private m_iScrollX As Integer
        Private m_iScrollY As Integer

        Public Property ContainingControl As ContainerControl
        Public Property OcxState As AxHost.State
        Public Property continuousMode As Boolean
        Public Property enableMouseEvents As Boolean
        Public Property enableMouseMoveEvents As Boolean
        Public Property enableMouseBtnEvents As Integer

        Public Sub New()
            Me.DoubleBuffered = True
            Me.BackColor = Color.Gray
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

#Region "Document"

        ''' <summary>
        ''' Opens a PDF and shows its first page. A file that cannot be read throws, as the control does.
        ''' </summary>
        Public Sub loadFile(ByVal strFile As String)
            Dim iCtr As Integer
            Using objDoc As PdfDocument = PdfDocument.Open(strFile.Replace("\", "/"))
                ReDim m_strPageText(objDoc.NumberOfPages - 1)
                ReDim m_iPageRotation(objDoc.NumberOfPages - 1)
                For iCtr = 1 To objDoc.NumberOfPages
                    Dim objPage As Content.Page = objDoc.GetPage(iCtr)
                    m_strPageText(iCtr - 1) = String.Join(" ", objPage.GetWords().Select(Function(w) w.Text))
                    m_iPageRotation(iCtr - 1) = objPage.Rotation.Value
                Next
                Dim objOutline As Outline.Bookmarks = Nothing
                Dim lstPages As New List(Of Integer)
                Dim lstTitles As New List(Of String)
                Dim lstLevels As New List(Of Integer)
                If objDoc.TryGetBookmarks(objOutline) Then
                    For Each objNode As Outline.BookmarkNode In objOutline.GetNodes()
                        Dim objDocNode As Outline.DocumentBookmarkNode = TryCast(objNode, Outline.DocumentBookmarkNode)
                        lstPages.Add(If(objDocNode Is Nothing, 1, objDocNode.PageNumber))
                        lstTitles.Add(objNode.Title)
                        lstLevels.Add(objNode.Level)
                    Next
                End If
                m_iOutlinePage = lstPages.ToArray()
                m_strOutlineTitle = lstTitles.ToArray()
                m_iOutlineLevel = lstLevels.ToArray()
            End Using
            m_strFile = strFile
            m_iScrollX = 0
            m_iScrollY = 0
            m_iPage = 0
            currentPage = 1
        End Sub

        Public ReadOnly Property numPages As Integer
            Get
                Return m_strPageText.Length
            End Get
        End Property

        ''' <summary>
        ''' Setting a page outside 1..numPages keeps the nearest page; a change raises pageChange.
        ''' </summary>
        Public Property currentPage As Integer
            Get
                Return m_iPage
            End Get
            Set(ByVal Value As Integer)
                If numPages = 0 Then Exit Property
                Value = Math.Max(1, Math.Min(numPages, Value))
                If Value = m_iPage Then Exit Property
                m_iPage = Value
                Invalidate()
                RaiseEvent pageChange(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub gotoFirstPage()
            currentPage = 1
        End Sub

        Public Sub gotoLastPage()
            currentPage = numPages
        End Sub

        Public Sub gotoNextPage()
            currentPage = m_iPage + 1
        End Sub

        Public Sub gotoPreviousPage()
            currentPage = m_iPage - 1
        End Sub

        ''' <summary>
        ''' Goes to the page of the outline item with this index, counted from 0 in document order.
        ''' </summary>
        Public Sub gotoOutlineTarget(ByVal iItem As Integer)
            currentPage = m_iOutlinePage(iItem)
        End Sub

        ''' <summary>
        ''' The outline, flattened in document order: item i has a title, a level (0 at the top)
        ''' and the page it points to.
        ''' </summary>
        Public ReadOnly Property numOutlineItems As Integer
            Get
                Return m_iOutlinePage.Length
            End Get
        End Property

        Public Function getOutlineTitle(ByVal iItem As Integer) As String
            Return m_strOutlineTitle(iItem)
        End Function

        Public Function getOutlineLevel(ByVal iItem As Integer) As Integer
            Return m_iOutlineLevel(iItem)
        End Function

        Public Function getOutlinePage(ByVal iItem As Integer) As Integer
            Return m_iOutlinePage(iItem)
        End Function

        Public Function getPageRotation(ByVal iPage As Integer) As Integer
            Return m_iPageRotation(iPage - 1)
        End Function

        Public Property rotate As Integer
            Get
                Return m_iRotate
            End Get
            Set(ByVal Value As Integer)
                m_iRotate = Value
                Invalidate()
            End Set
        End Property

        Public Sub scrollBy(ByVal dx As Integer, ByVal dy As Integer)
            m_iScrollX += dx
            m_iScrollY += dy
            Invalidate()
        End Sub

#End Region

#Region "Mouse and drawing"

        Private Function ButtonNumber(ByVal e As MouseEventArgs) As Integer
            Select Case e.Button
                Case MouseButtons.Left : Return 1
                Case MouseButtons.Right : Return 2
                Case MouseButtons.Middle : Return 4
            End Select
            Return 0
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If enableMouseEvents AndAlso (enableMouseBtnEvents And ButtonNumber(e)) <> 0 Then
                RaiseEvent MouseDownEvent(Me, New IXpdfViewerEvents_MouseDownEvent(e.X, e.Y, ButtonNumber(e)))
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If enableMouseEvents AndAlso (enableMouseBtnEvents And ButtonNumber(e)) <> 0 Then
                RaiseEvent MouseUpEvent(Me, New IXpdfViewerEvents_MouseUpEvent(e.X, e.Y, ButtonNumber(e)))
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If enableMouseMoveEvents Then
                RaiseEvent MouseMoveEvent(Me, New IXpdfViewerEvents_MouseMoveEvent(e.X, e.Y, ButtonNumber(e)))
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If m_iPage = 0 Then Exit Sub
            Dim rctPage As New Rectangle(20 - m_iScrollX, 20 - m_iScrollY, Math.Max(100, Width - 40), Math.Max(100, Height - 40))
            e.Graphics.FillRectangle(Brushes.White, rctPage)
            e.Graphics.DrawString("Page " & m_iPage & " of " & numPages & ControlChars.NewLine & ControlChars.NewLine & m_strPageText(m_iPage - 1),
                                  Font, Brushes.Black, New RectangleF(rctPage.X + 10, rctPage.Y + 10, rctPage.Width - 20, rctPage.Height - 20))
        End Sub

#End Region

    End Class

End Namespace
