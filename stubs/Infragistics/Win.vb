' Infragistics.Win stand-in: a small stand-in for the Infragistics grid/tree/group-box controls,
' written for this project on Windows Forms, not the vendor's code.
' This file: Appearance, FontData, the shared enums, UIElement and the rich-text cell editor.

Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default] = 0
        [True] = 1
        [False] = 2
    End Enum

    Public Enum VAlign
        Top = 0
        Middle = 1
        Bottom = 2
    End Enum

    ''' <summary>Font name and size of an Appearance. Changed is raised when either is set.</summary>
    Public Class FontData
        Private m_Name As String
        Private m_SizeInPoints As Single

        Public Event Changed As EventHandler

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property SizeInPoints() As Single
            Get
                Return m_SizeInPoints
            End Get
            Set(ByVal value As Single)
                m_SizeInPoints = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>A font from the set name and size; whatever is not set comes from baseFont.</summary>
        Friend Function ToFont(ByVal baseFont As Font) As Font
            Dim strName As String = baseFont.FontFamily.Name
            Dim sngSize As Single = baseFont.SizeInPoints
            If Not String.IsNullOrEmpty(m_Name) Then strName = m_Name
            If m_SizeInPoints > 0 Then sngSize = m_SizeInPoints
            Return New Font(strName, sngSize, baseFont.Style, GraphicsUnit.Point)
        End Function
    End Class

    Public Class Appearance
        Public Property BackColor() As Color = Color.Empty
        Public Property BackColor2() As Color = Color.Empty
        Public Property BorderColor() As Color = Color.Empty
        Public Property BorderColor2() As Color = Color.Empty
        Public Property ForeColor() As Color = Color.Empty
        Public Property TextVAlign() As VAlign = VAlign.Middle
        Public ReadOnly Property FontData() As New FontData
    End Class

    ''' <summary>The on-screen part of a grid cell; the program only asks for it.</summary>
    Public Class UIElement
        Friend Sub New()
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.EmbeddableEditors

    ''' <summary>
    ''' Set as a grid column's Editor: the cells keep their RTF as the value and show its text, a
    ''' coloured word in its colour.
    ''' </summary>
    Public Class RichTextEditor
        Private m_Converter As RichTextBox
        Private m_Cache As New Dictionary(Of String, String)
        Private m_WordCache As New Dictionary(Of String, List(Of KeyValuePair(Of String, Color)))

        ''' <summary>The text a cell value shows: RTF is converted to plain text, anything else is shown as is.</summary>
        Friend Function GetDisplayText(ByVal value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            Dim strValue As String = value.ToString()
            If Not IsRtf(strValue) Then Return strValue

            Dim strText As String = Nothing
            If Not m_Cache.TryGetValue(strValue, strText) Then
                If m_Converter Is Nothing Then m_Converter = New RichTextBox
                Try
                    m_Converter.Rtf = strValue
                    strText = m_Converter.Text
                Catch ex As ArgumentException
                    strText = strValue
                End Try
                m_Cache(strValue) = strText
            End If
            Return strText
        End Function

        Private Shared Function IsRtf(ByVal strValue As String) As Boolean
            Return strValue.TrimStart().StartsWith("{\rtf")
        End Function

        ''' <summary>The words of an RTF value, each with the colour of its first letter; Nothing for other values.</summary>
        Friend Function GetColouredWords(ByVal value As Object) As List(Of KeyValuePair(Of String, Color))
            Dim lstWords As List(Of KeyValuePair(Of String, Color)) = Nothing
            Dim iStart As Integer
            Dim strValue As String = Convert.ToString(value)
            If Not IsRtf(strValue) Then Return Nothing
            If m_WordCache.TryGetValue(strValue, lstWords) Then Return lstWords

            lstWords = New List(Of KeyValuePair(Of String, Color))
            If m_Converter Is Nothing Then m_Converter = New RichTextBox
            m_Converter.Rtf = strValue
            For Each strWord As String In m_Converter.Text.Split(" "c)
                If strWord <> "" Then
                    m_Converter.Select(iStart, 1)
                    lstWords.Add(New KeyValuePair(Of String, Color)(strWord, m_Converter.SelectionColor))
                End If
                iStart += strWord.Length + 1
            Next
            m_WordCache(strValue) = lstWords
            Return lstWords
        End Function
    End Class

End Namespace
