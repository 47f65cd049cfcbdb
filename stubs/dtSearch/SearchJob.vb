' Stand-in for the dtSearch.Engine search library, written for this project; it is not the
' vendor's library. It searches the PDF files an index folder lists (Documents.txt), page by
' page, reading their text through PdfPig: phrases, AND, OR, w/N and parentheses, with optional
' stemming, phonic (Soundex), synonym (Synonyms.txt) and fuzzy word matching.

Imports System.Text.RegularExpressions
Imports UglyToad.PdfPig

Namespace dtSearch.Engine

    ''' <summary>Ways a request word may match a page word besides exactly.</summary>
    <Flags()> Public Enum SearchFlags
        dtsSearchStemming = 1
        dtsSearchPhonic = 2
        dtsSearchSynonyms = 4
        dtsSearchFuzzy = 8
    End Enum

    ''' <summary>The answer of a status handler.</summary>
    Public Enum AbortValue
        [Continue] = 0
        Cancel = 1
    End Enum

    ''' <summary>Asked before each page is searched; Cancel stops the search (results found so far are kept).</summary>
    Public Interface ISearchStatusHandler
        Function CheckForAbort() As AbortValue
    End Interface

    ''' <summary>One search: set the request, the index folders and the options, then call Execute.</summary>
    Public Class SearchJob

        ' A parsed request: a phrase (strWords) or an operator (OR, AND, NEAR) with its two sides.
        Private Class clsNode
            Public strOp As String
            Public strWords() As String
            Public iNear As Integer
            Public objLeft As clsNode
            Public objRight As clsNode
        End Class

        ' A page: its words as written, stripped of punctuation, lower case; and what each request word matches.
        Private Class clsPage
            Public strText() As String
            Public strStripped() As String
            Public strWord() As String
            Public dicSynonyms As Dictionary(Of String, HashSet(Of Integer))
            Public dicMatches As New Dictionary(Of String, Boolean())
        End Class

        Public Property Request As String
        ''' <summary>The index folders; each holds Documents.txt and optionally Synonyms.txt.</summary>
        Public ReadOnly Property IndexesToSearch As New System.Collections.Specialized.StringCollection
        Public Property SearchFlags As SearchFlags
        ''' <summary>Edits allowed per word when dtsSearchFuzzy is set.</summary>
        Public Property Fuzziness As Integer
        ''' <summary>Words of context on each side of the first hit.</summary>
        Public Property ContextWords As Integer
        Public Property BeforeHit As String = ""
        Public Property AfterHit As String = ""
        Public Property StatusHandler As ISearchStatusHandler
        ''' <summary>The matching pages, set by Execute.</summary>
        Public ReadOnly Property Results As SearchResults
        ''' <summary>True when the status handler cancelled the search.</summary>
        Public ReadOnly Property Cancelled As Boolean

        Private m_lstTokens As List(Of String)
        Private m_iPos As Integer

        ''' <summary>Runs the search; a request it cannot parse throws ArgumentException.</summary>
        Public Sub Execute()
            If String.IsNullOrWhiteSpace(Request) Then Throw New ArgumentException("The search request is empty.")
            m_lstTokens = Tokenize(Request)
            m_iPos = 0
            Dim objRoot As clsNode = ParseLevel(0)
            If m_iPos < m_lstTokens.Count Then
                If m_lstTokens(m_iPos) = ")" Then Throw New ArgumentException("The search request has a ')' without a '('.")
                Throw New ArgumentException("AND, OR or w/N is missing before '" & m_lstTokens(m_iPos) & "'.")
            End If
            _Results = New SearchResults
            _Cancelled = False
            For Each strFolder As String In IndexesToSearch
                Dim strList As String = IO.Path.Combine(strFolder, "Documents.txt")
                If Not IO.File.Exists(strList) Then Continue For
                Dim dicSynonyms = ReadSynonyms(IO.Path.Combine(strFolder, "Synonyms.txt"))
                For Each strLine As String In IO.File.ReadAllLines(strList)
                    If strLine.Trim() = "" Then Continue For
                    Dim strFile As String = IO.Path.GetFullPath(IO.Path.Combine(strFolder, strLine.Trim().Replace("\"c, IO.Path.DirectorySeparatorChar)))
                    If Not IO.File.Exists(strFile) Then Continue For
                    Using objDoc As PdfDocument = PdfDocument.Open(strFile)
                        For iPage As Integer = 1 To objDoc.NumberOfPages
                            If StatusHandler IsNot Nothing AndAlso StatusHandler.CheckForAbort() = AbortValue.Cancel Then
                                _Cancelled = True
                                Return
                            End If
                            Dim lstText As New List(Of String), lstStripped As New List(Of String)
                            For Each objWord In objDoc.GetPage(iPage).GetWords()
                                Dim strWord As String = StripWord(objWord.Text)
                                If strWord = "" Then Continue For
                                lstText.Add(objWord.Text)
                                lstStripped.Add(strWord)
                            Next
                            Dim objPage As New clsPage With {.strText = lstText.ToArray(), .strStripped = lstStripped.ToArray(),
                                .strWord = lstStripped.Select(AddressOf LowerWord).ToArray(), .dicSynonyms = dicSynonyms}
                            Dim lstGroups = Evaluate(objRoot, objPage)
                            If lstGroups.Count > 0 Then _Results.m_lstItems.Add(MakeItem(iPage, objPage, lstGroups))
                        Next
                    End Using
                Next
            Next
        End Sub

        ' The result item of a matching page: its hits, and the context around the first hit group.
        Private Function MakeItem(ByVal iPage As Integer, ByVal objPage As clsPage, ByVal lstGroups As List(Of Integer())) As SearchResultsItem
            Dim setHits As New SortedSet(Of Integer)(lstGroups.SelectMany(Function(g) g))
            Dim iFirst() As Integer = lstGroups.OrderBy(Function(g) g(0)).ThenByDescending(Function(g) g(g.Length - 1)).First()
            Dim iFrom As Integer = Math.Max(0, iFirst(0) - ContextWords)
            Dim iTo As Integer = Math.Min(objPage.strText.Length - 1, iFirst(iFirst.Length - 1) + ContextWords)
            Dim lstContext As New List(Of String)
            For iCtr As Integer = iFrom To iTo
                lstContext.Add(If(setHits.Contains(iCtr), BeforeHit & objPage.strText(iCtr) & AfterHit, objPage.strText(iCtr)))
            Next
            Return New SearchResultsItem With {.PageNumber = iPage,
                .HitWords = setHits.Select(Function(i) objPage.strStripped(i)).Distinct(StringComparer.OrdinalIgnoreCase).ToArray(),
                .Context = String.Join(" ", lstContext)}
        End Function

        ' Splits the request into "(", ")", quoted texts (kept with their opening quote) and words.
        Private Shared Function Tokenize(ByVal strRequest As String) As List(Of String)
            Dim lstTokens As New List(Of String)
            Dim iCtr As Integer = 0
            Do While iCtr < strRequest.Length
                Dim chrNext As Char = strRequest(iCtr)
                If Char.IsWhiteSpace(chrNext) Then
                    iCtr += 1
                ElseIf chrNext = "("c OrElse chrNext = ")"c Then
                    lstTokens.Add(chrNext.ToString())
                    iCtr += 1
                ElseIf chrNext = """"c Then
                    Dim iEnd As Integer = strRequest.IndexOf(""""c, iCtr + 1)
                    If iEnd < 0 Then Throw New ArgumentException("The search request has a '""' without a closing '""'.")
                    lstTokens.Add(strRequest.Substring(iCtr, iEnd - iCtr))
                    iCtr = iEnd + 1
                Else
                    Dim iStart As Integer = iCtr
                    Do While iCtr < strRequest.Length AndAlso Not Char.IsWhiteSpace(strRequest(iCtr)) AndAlso "()""".IndexOf(strRequest(iCtr)) < 0
                        iCtr += 1
                    Loop
                    lstTokens.Add(strRequest.Substring(iStart, iCtr - iStart))
                End If
            Loop
            Return lstTokens
        End Function

        ' 0 for OR, 1 for AND, 2 for w/N, -1 for anything else.
        Private Shared Function OpLevel(ByVal strToken As String) As Integer
            If String.Equals(strToken, "OR", StringComparison.OrdinalIgnoreCase) Then Return 0
            If String.Equals(strToken, "AND", StringComparison.OrdinalIgnoreCase) Then Return 1
            If Regex.IsMatch(strToken, "^[wW]/\d{1,6}$") Then Return 2
            Return -1
        End Function

        ' Parses operators of iLevel and tighter (0 OR, 1 AND, 2 w/N, 3 a phrase or a group).
        Private Function ParseLevel(ByVal iLevel As Integer) As clsNode
            If iLevel = 3 Then Return ParsePrimary()
            Dim objNode As clsNode = ParseLevel(iLevel + 1)
            Do While m_iPos < m_lstTokens.Count AndAlso OpLevel(m_lstTokens(m_iPos)) = iLevel
                Dim strOp As String = m_lstTokens(m_iPos).ToUpperInvariant()
                m_iPos += 1
                objNode = New clsNode With {.strOp = If(iLevel = 2, "NEAR", strOp), .objLeft = objNode, .objRight = ParseLevel(iLevel + 1)}
                If iLevel = 2 Then objNode.iNear = CInt(strOp.Substring(2))
            Loop
            Return objNode
        End Function

        Private Function ParsePrimary() As clsNode
            If m_iPos >= m_lstTokens.Count Then Throw New ArgumentException("The search request ends with an operator that has nothing after it.")
            Dim strToken As String = m_lstTokens(m_iPos)
            If strToken = "(" Then
                m_iPos += 1
                Dim objGroup As clsNode = ParseLevel(0)
                If m_iPos >= m_lstTokens.Count OrElse m_lstTokens(m_iPos) <> ")" Then Throw New ArgumentException("The search request has a '(' without a ')'.")
                m_iPos += 1
                Return objGroup
            End If
            If strToken = ")" Then Throw New ArgumentException("The search request has a ')' in the wrong place.")
            If OpLevel(strToken) >= 0 Then Throw New ArgumentException("The operator '" & strToken & "' needs words on both sides.")
            Dim lstWords As New List(Of String)
            Do While m_iPos < m_lstTokens.Count
                strToken = m_lstTokens(m_iPos)
                If strToken = "(" OrElse strToken = ")" OrElse OpLevel(strToken) >= 0 Then Exit Do
                For Each strPart As String In strToken.TrimStart(""""c).Split(New Char() {}, StringSplitOptions.RemoveEmptyEntries)
                    Dim strWord As String = LowerWord(StripWord(strPart))
                    If strWord <> "" Then lstWords.Add(strWord)
                Next
                m_iPos += 1
            Loop
            If lstWords.Count = 0 Then Throw New ArgumentException("The search request has a phrase with no words in it.")
            Return New clsNode With {.strWords = lstWords.ToArray()}
        End Function

        ' The hit groups of a node on a page: each the sorted word positions of one match.
        Private Function Evaluate(ByVal objNode As clsNode, ByVal objPage As clsPage) As List(Of Integer())
            Dim lstGroups As New List(Of Integer())
            If objNode.strOp Is Nothing Then
                Dim boolMatch = objNode.strWords.Select(Function(s) WordMatches(s, objPage)).ToArray()
                For iStart As Integer = 0 To objPage.strWord.Length - objNode.strWords.Length
                    Dim boolAll As Boolean = True
                    For iCtr As Integer = 0 To objNode.strWords.Length - 1
                        If Not boolMatch(iCtr)(iStart + iCtr) Then boolAll = False : Exit For
                    Next
                    If boolAll Then lstGroups.Add(Enumerable.Range(iStart, objNode.strWords.Length).ToArray())
                Next
                Return lstGroups
            End If
            Dim lstLeft = Evaluate(objNode.objLeft, objPage)
            If objNode.strOp = "OR" Then
                lstGroups.AddRange(lstLeft)
                lstGroups.AddRange(Evaluate(objNode.objRight, objPage))
                Return lstGroups
            End If
            If lstLeft.Count = 0 Then Return lstGroups
            Dim lstRight = Evaluate(objNode.objRight, objPage)
            If objNode.strOp = "AND" Then
                If lstRight.Count > 0 Then lstGroups.AddRange(lstLeft) : lstGroups.AddRange(lstRight)
                Return lstGroups
            End If
            For Each iLeft As Integer() In lstLeft
                For Each iRight As Integer() In lstRight
                    ' Adjacent words are distance 1; overlapping occurrences do not count.
                    Dim iDistance As Integer = Math.Max(iRight(0) - iLeft(iLeft.Length - 1), iLeft(0) - iRight(iRight.Length - 1))
                    If iDistance >= 1 AndAlso iDistance <= objNode.iNear Then lstGroups.Add(iLeft.Union(iRight).OrderBy(Function(i) i).ToArray())
                Next
            Next
            Return lstGroups
        End Function

        ' Which words of the page a request word matches under the search flags.
        Private Function WordMatches(ByVal strRequest As String, ByVal objPage As clsPage) As Boolean()
            Dim boolMatch() As Boolean = Nothing
            If objPage.dicMatches.TryGetValue(strRequest, boolMatch) Then Return boolMatch
            Dim boolStem As Boolean = (SearchFlags And SearchFlags.dtsSearchStemming) <> 0
            Dim boolPhonic As Boolean = (SearchFlags And SearchFlags.dtsSearchPhonic) <> 0
            Dim boolFuzzy As Boolean = (SearchFlags And SearchFlags.dtsSearchFuzzy) <> 0 AndAlso Fuzziness > 0 AndAlso Fuzziness < strRequest.Length
            Dim setGroups As HashSet(Of Integer) = Nothing
            Dim boolSynonyms As Boolean = (SearchFlags And SearchFlags.dtsSearchSynonyms) <> 0 AndAlso objPage.dicSynonyms.TryGetValue(strRequest, setGroups)
            Dim strStem As String = Stem(strRequest), strSoundex As String = Soundex(strRequest)
            ReDim boolMatch(objPage.strWord.Length - 1)
            For iCtr As Integer = 0 To objPage.strWord.Length - 1
                Dim strWord As String = objPage.strWord(iCtr)
                Dim setWord As HashSet(Of Integer) = Nothing
                boolMatch(iCtr) = strWord = strRequest OrElse
                    (boolStem AndAlso Stem(strWord) = strStem) OrElse
                    (boolPhonic AndAlso strSoundex <> "" AndAlso Soundex(strWord) = strSoundex) OrElse
                    (boolSynonyms AndAlso objPage.dicSynonyms.TryGetValue(strWord, setWord) AndAlso setWord.Overlaps(setGroups)) OrElse
                    (boolFuzzy AndAlso Math.Abs(strWord.Length - strRequest.Length) <= Fuzziness AndAlso Distance(strRequest, strWord) <= Fuzziness)
            Next
            objPage.dicMatches(strRequest) = boolMatch
            Return boolMatch
        End Function

        ' A word without leading and trailing punctuation and symbols.
        Private Shared Function StripWord(ByVal strWord As String) As String
            Return Regex.Replace(strWord, "^[\p{P}\p{S}]+|[\p{P}\p{S}]+$", "")
        End Function

        ' The form words are compared in: lower case, with a typographic apostrophe made plain.
        Private Shared Function LowerWord(ByVal strWord As String) As String
            Return strWord.ToLowerInvariant().Replace(ChrW(&H2019), "'"c)
        End Function

        ' A small English suffix stemmer: plural endings, then ing/ed/er/ly, then a final e.
        Private Shared Function Stem(ByVal strWord As String) As String
            strWord = StripSuffix(strWord, {"ies", "es", "s"})
            strWord = StripSuffix(strWord, {"ing", "ed", "er", "ly"})
            Return StripSuffix(strWord, {"e"})
        End Function

        Private Shared Function StripSuffix(ByVal strWord As String, ByVal strSuffixes() As String) As String
            For Each strSuffix As String In strSuffixes
                If strWord.EndsWith(strSuffix, StringComparison.Ordinal) AndAlso Not strWord.EndsWith("ss", StringComparison.Ordinal) AndAlso strWord.Length - strSuffix.Length >= 3 Then
                    Return strWord.Substring(0, strWord.Length - strSuffix.Length) & If(strSuffix = "ies", "y", "")
                End If
            Next
            Return strWord
        End Function

        ' The Soundex code of a word (its letters a-z only), "" when it has none.
        Private Shared Function Soundex(ByVal strWord As String) As String
            Const CODES As String = "01230120022455012623010202"
            Dim strLetters As New String(strWord.ToLowerInvariant().Where(Function(c) c >= "a"c AndAlso c <= "z"c).ToArray())
            If strLetters = "" Then Return ""
            Dim strCode As String = Char.ToUpperInvariant(strLetters(0)).ToString()
            Dim chrLast As Char = CODES(AscW(strLetters(0)) - 97)
            For iCtr As Integer = 1 To strLetters.Length - 1
                Dim chrCode As Char = CODES(AscW(strLetters(iCtr)) - 97)
                If chrCode <> "0"c AndAlso chrCode <> chrLast Then strCode &= chrCode
                ' h and w do not separate letters of the same code; vowels do.
                If strLetters(iCtr) <> "h"c AndAlso strLetters(iCtr) <> "w"c Then chrLast = chrCode
                If strCode.Length = 4 Then Exit For
            Next
            Return strCode.PadRight(4, "0"c)
        End Function

        ' Damerau-Levenshtein distance (optimal string alignment).
        Private Shared Function Distance(ByVal strA As String, ByVal strB As String) As Integer
            Dim iD(strA.Length, strB.Length) As Integer
            For iCtr As Integer = 0 To strA.Length : iD(iCtr, 0) = iCtr : Next
            For iCtr As Integer = 0 To strB.Length : iD(0, iCtr) = iCtr : Next
            For i As Integer = 1 To strA.Length
                For j As Integer = 1 To strB.Length
                    iD(i, j) = Math.Min(Math.Min(iD(i - 1, j) + 1, iD(i, j - 1) + 1), iD(i - 1, j - 1) + If(strA(i - 1) = strB(j - 1), 0, 1))
                    If i > 1 AndAlso j > 1 AndAlso strA(i - 1) = strB(j - 2) AndAlso strA(i - 2) = strB(j - 1) Then iD(i, j) = Math.Min(iD(i, j), iD(i - 2, j - 2) + 1)
                Next
            Next
            Return iD(strA.Length, strB.Length)
        End Function

        ' Synonyms.txt: one group a line, words separated by commas, ; starts a comment line.
        Private Shared Function ReadSynonyms(ByVal strFile As String) As Dictionary(Of String, HashSet(Of Integer))
            Dim dicSynonyms As New Dictionary(Of String, HashSet(Of Integer))
            If Not IO.File.Exists(strFile) Then Return dicSynonyms
            Dim iGroup As Integer = 0
            For Each strLine As String In IO.File.ReadAllLines(strFile)
                If strLine.Trim() = "" OrElse strLine.TrimStart().StartsWith(";") Then Continue For
                iGroup += 1
                For Each strPart As String In strLine.Split(","c)
                    Dim strWord As String = LowerWord(StripWord(strPart.Trim()))
                    If strWord = "" Then Continue For
                    If Not dicSynonyms.ContainsKey(strWord) Then dicSynonyms(strWord) = New HashSet(Of Integer)
                    dicSynonyms(strWord).Add(iGroup)
                Next
            Next
            Return dicSynonyms
        End Function

    End Class

    ''' <summary>The pages a search found.</summary>
    Public Class SearchResults
        Friend ReadOnly m_lstItems As New List(Of SearchResultsItem)

        Public ReadOnly Property Count As Integer
            Get
                Return m_lstItems.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal iIndex As Integer) As SearchResultsItem
            Get
                Return m_lstItems(iIndex)
            End Get
        End Property
    End Class

    ''' <summary>One page that matches the request.</summary>
    Public Class SearchResultsItem
        ''' <summary>1-based page in its PDF.</summary>
        Public Property PageNumber As Integer
        ''' <summary>The matched words as written on the page, punctuation stripped, each distinct one once.</summary>
        Public Property HitWords As String()
        ''' <summary>The words around the first hit, each hit wrapped in BeforeHit and AfterHit.</summary>
        Public Property Context As String
    End Class

End Namespace
