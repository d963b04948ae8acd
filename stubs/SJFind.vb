' Stand-in for the maker's library SJFind, which can't be had: the search options and the search
' in a text, plain or by regular expression. Called members only.
Namespace SJFind

    Public Enum SearchDirection
        Forward
        Back
    End Enum

    Public Enum FindType
        Find
        SingleReplace
        AllReplace
    End Enum

    Public Class FindOptions
        Public EnteredSearchString As String = ""
        Public ReplacementString As String = ""
        Public Sensitive As Boolean
        Public UseRegex As Boolean
        Public Direction As SearchDirection = SearchDirection.Forward
        Public FindType As FindType = FindType.Find

        Public Sub CopyFrom(ByVal Other As FindOptions)
            EnteredSearchString = Other.EnteredSearchString
            ReplacementString = Other.ReplacementString
            Sensitive = Other.Sensitive
            UseRegex = Other.UseRegex
            Direction = Other.Direction
            FindType = Other.FindType
        End Sub

        ''' <summary>
        ''' The search as a regular expression: the entered text escaped unless UseRegex.
        ''' </summary>
        Public Function GetRegex() As Regex
            Dim strPattern As String = EnteredSearchString
            If Not UseRegex Then
                strPattern = Regex.Escape(strPattern)
            End If
            Return New Regex(strPattern, If(Sensitive, RegexOptions.None, RegexOptions.IgnoreCase))
        End Function
    End Class

    Public Class clsFind
        Public CurrentFind As New FindOptions
        Private mvarText As String = ""
        Private mvarStartFrom As Integer
        Private mvarMatchValue As String = ""
        Private mvarLastMatch As String = ""

        Public ReadOnly Property MatchValue As String
            Get
                Return mvarMatchValue
            End Get
        End Property

        Public Sub SetText(ByVal strText As String)
            mvarText = strText
        End Sub

        Public Sub SetStartFrom(ByVal Position As Integer)
            mvarStartFrom = Position
        End Sub

        ''' <summary>
        ''' The position of the next match forward, or of the previous one backward, from the start
        ''' position; -1 when there is none (the caller asks before it wraps, so WrapAround stays False).
        ''' A forward search skips the match it returned last, which the caller has selected.
        ''' </summary>
        Public Function Find(ByVal WrapAround As Boolean) As Integer
            Dim rx As Regex = CurrentFind.GetRegex()
            Dim mtc As Match = Nothing
            If CurrentFind.Direction = SearchDirection.Forward Then
                mtc = NextMatch(rx, mvarStartFrom)
                If mtc IsNot Nothing AndAlso MatchKey(mtc, rx) = mvarLastMatch Then
                    mtc = NextMatch(rx, mvarStartFrom + 1)
                End If
            Else
                For Each m As Match In rx.Matches(mvarText)
                    If m.Index < mvarStartFrom Then
                        mtc = m
                    End If
                Next
            End If
            If mtc Is Nothing Then
                mvarLastMatch = ""
                Return -1
            End If
            mvarMatchValue = mtc.Value
            mvarLastMatch = MatchKey(mtc, rx)
            Return mtc.Index
        End Function

        Private Function NextMatch(ByVal rx As Regex, ByVal Position As Integer) As Match
            If Position > mvarText.Length Then
                Return Nothing
            End If
            Dim mtc As Match = rx.Match(mvarText, Position)
            Return If(mtc.Success, mtc, Nothing)
        End Function

        ''' <summary>
        ''' What makes a match the same one: the text, the search and the place.
        ''' </summary>
        Private Function MatchKey(ByVal mtc As Match, ByVal rx As Regex) As String
            Return mtc.Index & ChrW(0) & rx.ToString() & ChrW(0) & rx.Options & ChrW(0) & mvarText
        End Function
    End Class

End Namespace
