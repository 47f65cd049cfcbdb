' Stand-in for the Xpdf viewer ActiveX control (AxXpdfViewer), written for this project; it is
' not the vendor's control and renders nothing of the PDF's own drawing. It keeps the state the
' program reads and sets, raises the viewer's events, and reads the PDF file for real through
' PdfPig (page count, page size and rotation, outline, words and where they stand). The page is
' drawn as a plain placeholder: a white sheet with its words at their places, at the zoom; the
' page rotation is not drawn. Selection, find, highlights, snapshot and printing use that drawing.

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
        Private m_boolContinuousMode As Boolean
        ' How far the view has moved right of and down from the page's top-left corner, in pixels.
        Private m_iScrollX As Integer
        Private m_iScrollY As Integer
        ' Per page: its size and its words with their boxes, in points from the top-left corner.
        Private m_szPage() As SizeF = New SizeF() {}
        Private m_lstWords() As List(Of KeyValuePair(Of String, RectangleF))
        Private m_iZoom As Integer = 100
        Private m_boolSelecting As Boolean
        Private m_ptSelectStart As PointF
        Private m_rctSelect As RectangleF
        Private m_iSelectPage As Integer
        Private m_iFindPage As Integer
        Private m_iFindPos As Integer
        Private m_iHighlightPage As Integer
        Private m_strHighlightWords() As String = New String() {}
        Private m_clrHighlight As Color

        ' The gap around a page, and between pages in continuous mode, in pixels.
        Private Const PAGE_GAP As Integer = 20

        Public Property ContainingControl As ContainerControl
        Public Property OcxState As AxHost.State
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
                ReDim m_szPage(objDoc.NumberOfPages - 1)
                ReDim m_lstWords(objDoc.NumberOfPages - 1)
                For iCtr = 1 To objDoc.NumberOfPages
                    Dim objPage As Content.Page = objDoc.GetPage(iCtr)
                    m_iPageRotation(iCtr - 1) = objPage.Rotation.Value
                    m_szPage(iCtr - 1) = New SizeF(CSng(objPage.Width), CSng(objPage.Height))
                    m_lstWords(iCtr - 1) = New List(Of KeyValuePair(Of String, RectangleF))
                    For Each objWord As Content.Word In objPage.GetWords()
                        ' The box is as high as the font, from its baseline, whatever letters the word has.
                        Dim dblSize As Double = objWord.Letters(0).PointSize
                        Dim dblTop As Double = objPage.Height - objWord.Letters(0).StartBaseLine.Y - dblSize * 0.8
                        m_lstWords(iCtr - 1).Add(New KeyValuePair(Of String, RectangleF)(objWord.Text,
                            New RectangleF(CSng(objWord.BoundingBox.Left), CSng(dblTop), CSng(objWord.BoundingBox.Width), CSng(dblSize))))
                    Next
                    m_strPageText(iCtr - 1) = String.Join(" ", m_lstWords(iCtr - 1).Select(Function(w) w.Key))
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
            m_iFindPage = 0
            m_iHighlightPage = 0
            m_rctSelect = RectangleF.Empty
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
                m_iScrollY = 0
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

        ''' <summary>
        ''' Continuous mode shows the pages one under the other; otherwise one page alone.
        ''' </summary>
        Public Property continuousMode As Boolean
            Get
                Return m_boolContinuousMode
            End Get
            Set(ByVal Value As Boolean)
                m_boolContinuousMode = Value
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property rotate As Integer
            Get
                Return m_iRotate
            End Get
        End Property

        ''' <summary>
        ''' Moves the view by pixels: right by dx and, as the PDF's y axis points up, up by dy. In
        ''' continuous mode a move past the end of the page goes on into the next (or previous) page.
        ''' </summary>
        Public Sub scrollBy(ByVal dx As Integer, ByVal dy As Integer)
            Dim iY As Integer
            m_iScrollX += dx
            m_iScrollY -= dy
            Do While continuousMode AndAlso m_iPage < numPages AndAlso m_iScrollY > PageHeight(m_iPage) + PAGE_GAP
                iY = m_iScrollY - PageHeight(m_iPage) - PAGE_GAP
                currentPage = m_iPage + 1
                m_iScrollY = iY
            Loop
            Do While continuousMode AndAlso m_iPage > 1 AndAlso m_iScrollY < 0
                iY = m_iScrollY + PageHeight(m_iPage - 1) + PAGE_GAP
                currentPage = m_iPage - 1
                m_iScrollY = iY
            Loop
            Invalidate()
        End Sub

        ''' <summary>
        ''' The zoom in percent; -1 fits the whole page in the window, -2 fits its width.
        ''' </summary>
        Public Property zoom As Integer
            Get
                Return m_iZoom
            End Get
            Set(ByVal Value As Integer)
                m_iZoom = Value
                m_iScrollX = 0
                m_iScrollY = 0
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The percentage the current page is shown at, also in the fit modes.
        ''' </summary>
        Public ReadOnly Property zoomPercent As Double
            Get
                If m_iPage = 0 OrElse m_iZoom > 0 Then Return m_iZoom
                Dim szPage As SizeF = m_szPage(m_iPage - 1)
                Dim dblWidth As Double = (Width - 2 * PAGE_GAP) * 100.0 / szPage.Width
                If m_iZoom = -2 Then Return dblWidth
                Return Math.Min(dblWidth, (Height - 2 * PAGE_GAP) * 100.0 / szPage.Height)
            End Get
        End Property

        Private Function PageHeight(ByVal iPage As Integer) As Integer
            Return CInt(m_szPage(iPage - 1).Height * zoomPercent / 100)
        End Function

#End Region

#Region "Selection, text, find and highlights"

        ''' <summary>
        ''' The rectangle last selected on the page (a drag while the mouse events are not sent to
        ''' the program, or a find), in points from the page's top-left corner.
        ''' </summary>
        Public ReadOnly Property selectX1 As Double
            Get
                Return m_rctSelect.Left
            End Get
        End Property

        Public ReadOnly Property selectY1 As Double
            Get
                Return m_rctSelect.Top
            End Get
        End Property

        Public ReadOnly Property selectX2 As Double
            Get
                Return m_rctSelect.Right
            End Get
        End Property

        Public ReadOnly Property selectY2 As Double
            Get
                Return m_rctSelect.Bottom
            End Get
        End Property

        Public Sub clearSelection()
            m_rctSelect = RectangleF.Empty
            Invalidate()
        End Sub

        ''' <summary>
        ''' The words of a page whose middle lies in the rectangle (points), a line break between lines.
        ''' </summary>
        Public Function extractText(ByVal iPage As Integer, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As String
            Dim objText As New System.Text.StringBuilder
            Dim sngLastY As Single = -1
            For Each objWord As KeyValuePair(Of String, RectangleF) In m_lstWords(iPage - 1)
                Dim sngX As Single = objWord.Value.Left + objWord.Value.Width / 2
                Dim sngY As Single = objWord.Value.Top + objWord.Value.Height / 2
                If sngX < x1 OrElse sngX > x2 OrElse sngY < y1 OrElse sngY > y2 Then Continue For
                If objText.Length > 0 Then objText.Append(If(Math.Abs(sngY - sngLastY) > objWord.Value.Height / 2, ControlChars.NewLine, " "))
                objText.Append(objWord.Key)
                sngLastY = sngY
            Next
            Return objText.ToString()
        End Function

        ''' <summary>
        ''' The placeholder drawing of a rectangle of a page (points) at the current zoom.
        ''' </summary>
        Public Function getAreaImage(ByVal iPage As Integer, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Image
            Dim sngScale As Single = CSng(zoomPercent / 100)
            Dim objImage As New Bitmap(Math.Max(1, CInt((x2 - x1) * sngScale)), Math.Max(1, CInt((y2 - y1) * sngScale)))
            Using objGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(objImage)
                DrawPage(objGraphics, iPage, sngScale, New PointF(CSng(-x1 * sngScale), CSng(-y1 * sngScale)), False)
            End Using
            Return objImage
        End Function

        ''' <summary>
        ''' Finds the text (any case) from the last match on the current page, or from its start (its
        ''' end going back), or from the document's first (last) page when boolFromEnd. A match
        ''' becomes the selection and its page the current page; nothing found returns False.
        ''' </summary>
        Public Function findText(ByVal strText As String, ByVal boolBackward As Boolean, ByVal boolFromEnd As Boolean) As Boolean
            Dim iPage As Integer = m_iPage
            Dim iStart As Integer = If(boolBackward, Integer.MaxValue, 0)
            Dim iFound, iNext, iOffset As Integer

            If boolFromEnd Then
                iPage = If(boolBackward, numPages, 1)
            ElseIf m_iFindPage = m_iPage Then
                iStart = If(boolBackward, m_iFindPos, m_iFindPos + 1)
            End If
            Do While iPage >= 1 AndAlso iPage <= numPages
                If boolBackward Then
                    ' The last match that starts before iStart.
                    iFound = -1
                    iNext = m_strPageText(iPage - 1).IndexOf(strText, StringComparison.OrdinalIgnoreCase)
                    Do While iNext >= 0 AndAlso iNext < iStart
                        iFound = iNext
                        iNext = m_strPageText(iPage - 1).IndexOf(strText, iNext + 1, StringComparison.OrdinalIgnoreCase)
                    Loop
                Else
                    iFound = m_strPageText(iPage - 1).IndexOf(strText, Math.Min(iStart, m_strPageText(iPage - 1).Length), StringComparison.OrdinalIgnoreCase)
                End If
                If iFound >= 0 Then
                    ' The selection is the box around the words the match touches.
                    m_rctSelect = RectangleF.Empty
                    For Each objWord As KeyValuePair(Of String, RectangleF) In m_lstWords(iPage - 1)
                        If iOffset + objWord.Key.Length > iFound AndAlso iOffset < iFound + strText.Length Then
                            m_rctSelect = If(m_rctSelect.IsEmpty, objWord.Value, RectangleF.Union(m_rctSelect, objWord.Value))
                        End If
                        iOffset += objWord.Key.Length + 1
                    Next
                    m_iSelectPage = iPage
                    currentPage = iPage
                    m_iFindPage = iPage
                    m_iFindPos = iFound
                    Invalidate()
                    Return True
                End If
                iPage += If(boolBackward, -1, 1)
                iStart = If(boolBackward, Integer.MaxValue, 0)
            Loop
            Return False
        End Function

        ''' <summary>
        ''' Marks these words (any case, punctuation around them ignored) on a page in a colour.
        ''' </summary>
        Public Sub highlightWords(ByVal iPage As Integer, ByVal strWords() As String, ByVal clrColour As Color)
            m_iHighlightPage = iPage
            m_strHighlightWords = strWords
            m_clrHighlight = clrColour
            Invalidate()
        End Sub

        Public Sub clearHighlights()
            m_iHighlightPage = 0
            Invalidate()
        End Sub

        ''' <summary>
        ''' Prints the document (the pages the settings ask for) on the printer of the settings, each
        ''' page's placeholder drawing fitted into the margins.
        ''' </summary>
        Public Sub printDoc(ByVal objSettings As System.Drawing.Printing.PrinterSettings)
            Dim iPage As Integer = 1
            Dim iLast As Integer = numPages
            If objSettings.PrintRange = System.Drawing.Printing.PrintRange.SomePages Then
                iPage = Math.Max(1, objSettings.FromPage)
                iLast = Math.Min(numPages, objSettings.ToPage)
            End If
            Using objPrint As New System.Drawing.Printing.PrintDocument
                objPrint.PrinterSettings = objSettings
                objPrint.DocumentName = IO.Path.GetFileName(m_strFile.Replace("\", "/"))
                AddHandler objPrint.PrintPage,
                    Sub(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
                        Dim szPage As SizeF = m_szPage(iPage - 1)
                        Dim sngScale As Single = Math.Min(e.MarginBounds.Width / szPage.Width, e.MarginBounds.Height / szPage.Height)
                        DrawPage(e.Graphics, iPage, sngScale, e.MarginBounds.Location, False)
                        iPage += 1
                        e.HasMorePages = iPage <= iLast
                    End Sub
                objPrint.Print()
            End Using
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
                Dim ptViewer As Point = ToViewerPoint(e.Location)
                RaiseEvent MouseDownEvent(Me, New IXpdfViewerEvents_MouseDownEvent(ptViewer.X, ptViewer.Y, ButtonNumber(e)))
            ElseIf Not enableMouseEvents AndAlso e.Button = MouseButtons.Left AndAlso m_iPage > 0 Then
                ' While the program takes no mouse events, a drag selects a rectangle.
                m_boolSelecting = True
                m_iSelectPage = m_iPage
                m_ptSelectStart = ToPagePoint(e.Location)
                m_rctSelect = RectangleF.Empty
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If enableMouseEvents AndAlso (enableMouseBtnEvents And ButtonNumber(e)) <> 0 Then
                Dim ptViewer As Point = ToViewerPoint(e.Location)
                RaiseEvent MouseUpEvent(Me, New IXpdfViewerEvents_MouseUpEvent(ptViewer.X, ptViewer.Y, ButtonNumber(e)))
            ElseIf m_boolSelecting Then
                m_boolSelecting = False
                SelectTo(e.Location)
                If m_rctSelect.Width > 0 AndAlso m_rctSelect.Height > 0 Then RaiseEvent selectDone(Me, EventArgs.Empty)
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If enableMouseMoveEvents Then
                Dim ptViewer As Point = ToViewerPoint(e.Location)
                RaiseEvent MouseMoveEvent(Me, New IXpdfViewerEvents_MouseMoveEvent(ptViewer.X, ptViewer.Y, ButtonNumber(e)))
            ElseIf m_boolSelecting Then
                SelectTo(e.Location)
            End If
        End Sub

        ' Where a point of the window lies on the page (in continuous mode, in the document), in pixels
        ' at the zoom from the top-left corner: the mouse events report this, so that a drag that
        ' scrolls the view by the offset from where the button went down keeps that point under it.
        Private Function ToViewerPoint(ByVal ptPixel As Point) As Point
            Dim iY As Integer = ptPixel.Y - PAGE_GAP + m_iScrollY
            Dim iPage As Integer
            If continuousMode Then
                For iPage = 1 To m_iPage - 1
                    iY += PageHeight(iPage) + PAGE_GAP
                Next
            End If
            Return New Point(ptPixel.X - PAGE_GAP + m_iScrollX, iY)
        End Function

        Private Function ToPagePoint(ByVal ptPixel As Point) As PointF
            Dim sngScale As Single = CSng(zoomPercent / 100)
            Return New PointF((ptPixel.X - PAGE_GAP + m_iScrollX) / sngScale, (ptPixel.Y - PAGE_GAP + m_iScrollY) / sngScale)
        End Function

        Private Sub SelectTo(ByVal ptPixel As Point)
            Dim ptEnd As PointF = ToPagePoint(ptPixel)
            m_rctSelect = RectangleF.FromLTRB(Math.Min(m_ptSelectStart.X, ptEnd.X), Math.Min(m_ptSelectStart.Y, ptEnd.Y),
                                              Math.Max(m_ptSelectStart.X, ptEnd.X), Math.Max(m_ptSelectStart.Y, ptEnd.Y))
            Invalidate()
        End Sub

        ' A white sheet at the origin with the page's words at their places, and the highlights and
        ' the selection on it.
        Private Sub DrawPage(ByVal objGraphics As System.Drawing.Graphics, ByVal iPage As Integer, ByVal sngScale As Single, ByVal ptOrigin As PointF, ByVal boolSelection As Boolean)
            Dim szPage As SizeF = m_szPage(iPage - 1)
            objGraphics.FillRectangle(Brushes.White, ptOrigin.X, ptOrigin.Y, szPage.Width * sngScale, szPage.Height * sngScale)
            For Each objWord As KeyValuePair(Of String, RectangleF) In m_lstWords(iPage - 1)
                Dim rctWord As New RectangleF(ptOrigin.X + objWord.Value.X * sngScale, ptOrigin.Y + objWord.Value.Y * sngScale,
                                              objWord.Value.Width * sngScale, objWord.Value.Height * sngScale)
                If iPage = m_iHighlightPage AndAlso m_strHighlightWords.Contains(objWord.Key.Trim(".,;:!?()""'".ToCharArray()), StringComparer.OrdinalIgnoreCase) Then
                    Using objBrush As New SolidBrush(m_clrHighlight)
                        objGraphics.FillRectangle(objBrush, rctWord)
                    End Using
                End If
                Using objFont As New Font(FontFamily.GenericSansSerif, Math.Max(1, rctWord.Height * 0.9F), GraphicsUnit.Pixel)
                    objGraphics.DrawString(objWord.Key, objFont, Brushes.Black, rctWord.X, rctWord.Y - rctWord.Height * 0.1F)
                End Using
            Next
            If boolSelection AndAlso iPage = m_iSelectPage AndAlso Not m_rctSelect.IsEmpty Then
                Using objBrush As New SolidBrush(Color.FromArgb(60, Color.Blue))
                    objGraphics.FillRectangle(objBrush, ptOrigin.X + m_rctSelect.X * sngScale, ptOrigin.Y + m_rctSelect.Y * sngScale,
                                              m_rctSelect.Width * sngScale, m_rctSelect.Height * sngScale)
                End Using
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If m_iPage = 0 Then Exit Sub
            Dim sngScale As Single = CSng(zoomPercent / 100)
            Dim iPage As Integer = m_iPage
            Dim sngY As Single = PAGE_GAP - m_iScrollY
            DrawPage(e.Graphics, m_iPage, sngScale, New PointF(PAGE_GAP - m_iScrollX, sngY), True)
            If Not continuousMode Then Exit Sub
            ' In continuous mode the pages around it are drawn above and below it.
            Do While iPage > 1 AndAlso sngY > 0
                iPage -= 1
                sngY -= PageHeight(iPage) + PAGE_GAP
                DrawPage(e.Graphics, iPage, sngScale, New PointF(PAGE_GAP - m_iScrollX, sngY), True)
            Loop
            iPage = m_iPage
            sngY = PAGE_GAP - m_iScrollY + PageHeight(m_iPage) + PAGE_GAP
            Do While iPage < numPages AndAlso sngY < Height
                iPage += 1
                DrawPage(e.Graphics, iPage, sngScale, New PointF(PAGE_GAP - m_iScrollX, sngY), True)
                sngY += PageHeight(iPage) + PAGE_GAP
            Loop
        End Sub

#End Region

    End Class

End Namespace
