Imports System.Text.RegularExpressions
Imports Generic = System.Collections.Generic

' The mask notation (masks and username masks): l u n s * A [text] {x;m,n} (...) <k;alt;...>.

Partial Public Class Engine

    ''' <summary>
    ''' Represents one parsed piece of a mask. Items holds the parts of a mix or repetition, Min and
    ''' Max hold a repetition's bounds, Key holds a choice group's name, and Text holds a literal.
    ''' </summary>
    Private Class MaskNode
        Public Kind As Char             ' l u n s * A, t = text, r = repeat, m = mix, g = choice
        Public Text As String
        Public Items As List(Of MaskNode)
        Public Min, Max As Integer
        Public Key As String
    End Class

    ' The words masks take for A, read once per call.
    Private vWords As List(Of String)

    Private Function PrepareMask(ByVal vMask As String) As Func(Of String)
        If String.IsNullOrEmpty(vMask) Then Throw New EngineWarning("Empty Mask", "The mask is empty.", EWSources.Masks)
        Dim vChoices As New Generic.Dictionary(Of String, List(Of List(Of MaskNode)))
        Dim vNodes As List(Of MaskNode) = ParseMask(vMask, vChoices)
        ' Clearing the list per call means a mask without A never reads a dictionary. A mask with
        ' A reads the dictionaries at its first A and reuses the list for every later password of
        ' the call.
        vWords = Nothing
        ' The mask is parsed once per call. Each password gets a new used-alternatives map, so
        ' "not used yet" in a choice group counts within one password only.
        Return Function() Produce(vNodes, vChoices, New Generic.Dictionary(Of String, List(Of Integer)))
    End Function

    Private Function MaskWarning(ByVal vText As String) As EngineWarning
        Return New EngineWarning("Invalid Mask", vText, EWSources.Masks)
    End Function

    Private Function ParseMask(ByVal s As String, ByVal vChoices As Generic.Dictionary(Of String, List(Of List(Of MaskNode)))) As List(Of MaskNode)
        Dim vNodes As New List(Of MaskNode)
        Dim i As Integer = 0
        While i < s.Length
            Dim c As Char = s(i)
            ' Kind starts as the character itself, which stands for l, u, n, s, * and A. Brackets
            ' and any other character overwrite it below.
            Dim vNode As New MaskNode With {.Kind = c}
            If "[({<".IndexOf(c) >= 0 Then
                Dim j As Integer = FindClose(s, i)
                Dim vInner As String = s.Substring(i + 1, j - i - 1)
                ' i moves to the closing bracket, and the i += 1 at the end of the loop steps past
                ' it.
                i = j
                Select Case c
                    Case "["c
                        vNode.Kind = "t"c
                        vNode.Text = vInner
                    Case "("c
                        vNode.Kind = "m"c
                        vNode.Items = ParseMask(vInner, vChoices)
                    Case "{"c
                        ' The greedy first group takes everything before the last separator, so
                        ' "{l;2,4}" and "{l,2,4}" both repeat "l" 2 to 4 times, and "{[a;b];1,3}"
                        ' keeps "[a;b]" as its part.
                        Dim vMatch As Match = Regex.Match(vInner, "^(.+)[;,]\s*(\d+)\s*,\s*(\d+)$", RegexOptions.Singleline)
                        If Not vMatch.Success Then Throw MaskWarning("The repetition {" & vInner & "} cannot be read; write {x;minimum,maximum}.")
                        vNode.Kind = "r"c
                        vNode.Items = ParseMask(vMatch.Groups(1).Value, vChoices)
                        vNode.Min = CInt(vMatch.Groups(2).Value)
                        vNode.Max = CInt(vMatch.Groups(3).Value)
                        If vNode.Min > vNode.Max Then Throw MaskWarning("In {" & vInner & "} the minimum is above the maximum.")
                    Case "<"c
                        Dim vParts As List(Of String) = SplitChoices(vInner)
                        vNode.Kind = "g"c
                        ' The first part is the key. Alternatives given later under the same key
                        ' replace the earlier ones in vChoices.
                        vNode.Key = vParts(0)
                        If vParts.Count > 1 Then
                            Dim vAlternatives As New List(Of List(Of MaskNode))
                            For k As Integer = 1 To vParts.Count - 1
                                ' Alternatives are parsed with the same vChoices, so a group
                                ' defined inside one is known to everything parsed after it.
                                vAlternatives.Add(ParseMask(vParts(k), vChoices))
                            Next
                            vChoices(vNode.Key) = vAlternatives
                        ElseIf Not vChoices.ContainsKey(vNode.Key) Then
                            Throw MaskWarning("The choice group <" & vNode.Key & "> is used before it is given its alternatives.")
                        End If
                End Select
            ElseIf "lun*sA".IndexOf(c) < 0 Then
                vNode.Kind = "t"c
                ' Any other character, such as '-', becomes one character of literal text.
                vNode.Text = c
            End If
            vNodes.Add(vNode)
            i += 1
        End While
        Return vNodes
    End Function

    ' The position of the bracket closing the one at s(i); brackets inside are skipped whole.
    Private Function FindClose(ByVal s As String, ByVal i As Integer) As Integer
        Dim vCloser As Char = "])}>"("[({<".IndexOf(s(i)))
        Dim j As Integer = i + 1
        While j < s.Length
            If s(j) = vCloser Then Return j
            ' Text in square brackets is not searched for nested brackets, so "[a(b]" is the text
            ' "a(b". Inside the other brackets a nested bracket is skipped whole, so in
            ' "({l;1,2})" the ')' is found after the braces.
            If vCloser <> "]"c AndAlso "[({<".IndexOf(s(j)) >= 0 Then j = FindClose(s, j)
            j += 1
        End While
        Throw MaskWarning("The mask has a '" & s(i) & "' that is not closed with '" & vCloser & "'.")
    End Function

    ' The parts of a choice group, split at the ';' that lie outside brackets.
    Private Function SplitChoices(ByVal s As String) As List(Of String)
        Dim vParts As New List(Of String)
        Dim vStart As Integer = 0
        Dim j As Integer = 0
        While j < s.Length
            If "[({<".IndexOf(s(j)) >= 0 Then
                j = FindClose(s, j)
            ElseIf s(j) = ";"c Then
                ' Semicolons inside brackets are jumped over with FindClose, so "k;l[;];n" splits
                ' into "k", "l[;]" and "n".
                vParts.Add(s.Substring(vStart, j - vStart))
                vStart = j + 1
            End If
            j += 1
        End While
        ' The last part is added even when empty, so the list always holds at least the key.
        vParts.Add(s.Substring(vStart))
        Return vParts
    End Function

    Private Function Produce(ByVal vNodes As List(Of MaskNode), ByVal vChoices As Generic.Dictionary(Of String, List(Of List(Of MaskNode))), ByVal vUsed As Generic.Dictionary(Of String, List(Of Integer))) As String
        Dim vResult As New System.Text.StringBuilder
        For Each vNode As MaskNode In vNodes
            vResult.Append(ProduceNode(vNode, vChoices, vUsed))
        Next
        Return vResult.ToString()
    End Function

    Private Function ProduceNode(ByVal vNode As MaskNode, ByVal vChoices As Generic.Dictionary(Of String, List(Of List(Of MaskNode))), ByVal vUsed As Generic.Dictionary(Of String, List(Of Integer))) As String
        Select Case vNode.Kind
            Case "t"c
                Return vNode.Text
            Case "A"c
                If vWords Is Nothing Then vWords = CollectWords()
                Return vWords(vRandom.Next(vWords.Count))
            Case "r"c
                Dim vResult As String = ""
                ' The count is drawn once, because a For bound is evaluated once. Each repetition
                ' is produced anew, so {l;2,3} gives two or three separately drawn letters.
                For k As Integer = 1 To vRandom.Next(vNode.Min, vNode.Max + 1)
                    vResult &= Produce(vNode.Items, vChoices, vUsed)
                Next
                Return vResult
            Case "m"c
                Dim vPieces As New List(Of String)
                For Each vItem As MaskNode In vNode.Items
                    vPieces.Add(ProduceNode(vItem, vChoices, vUsed))
                Next
                ' Parts are shuffled as whole pieces, so "(l[ab])" gives a letter then "ab", or
                ' "ab" then a letter, never a split "ab".
                Shuffle(vPieces)
                Return String.Join("", vPieces)
            Case "g"c
                ' An alternative of the group not used yet in this password; once all are used,
                ' any of them.
                Dim vAlternatives As List(Of List(Of MaskNode)) = vChoices(vNode.Key)
                ' The used list starts empty on a key's first use and is emptied once every
                ' alternative has been taken. So "<k;a;b;c><k><k>" gives a, b and c in random
                ' order, and a fourth <k> starts over.
                If Not vUsed.ContainsKey(vNode.Key) OrElse vUsed(vNode.Key).Count = vAlternatives.Count Then vUsed(vNode.Key) = New List(Of Integer)
                Dim vFree As New List(Of Integer)
                For k As Integer = 0 To vAlternatives.Count - 1
                    If Not vUsed(vNode.Key).Contains(k) Then vFree.Add(k)
                Next
                Dim vPick As Integer = vFree(vRandom.Next(vFree.Count))
                vUsed(vNode.Key).Add(vPick)
                Return Produce(vAlternatives(vPick), vChoices, vUsed)
            Case Else
                ' l u n s, or * for any of the four.
                Dim vChars As String = If(vNode.Kind = "*"c, GroupChars("l"c) & GroupChars("u"c) & GroupChars("n"c) & GroupChars("s"c), GroupChars(vNode.Kind))
                If vChars = "" Then Throw New EngineWarning("No Characters", "The mask uses '" & vNode.Kind & "' but its character group has no characters left.", EWSources.CharacterGroups)
                Return RandomChar(vChars)
        End Select
    End Function

    ' The words of the dictionaries and the data-bound dictionaries in use. A data-bound
    ' dictionary that cannot be read raises ErrorOccured; the other words are still used.
    Private Function CollectWords() As List(Of String)
        ' The default dictionary's words come first, and the data-bound ones are added after them,
        ' each opening its own connection.
        Dim vList As New List(Of String)(Dictionaries.Words())
        For Each vDictionary As DBDictionary In DBDictionaries.Dictionaries
            If vDictionary.InUse Then
                Try
                    vList.AddRange(vDictionary.Words())
                Catch ex As Exception
                    ' The error is reported and the loop goes on, so one unreachable database does
                    ' not block the others or the default words.
                    RaiseError(ex, EWSources.DBDictionaries)
                End Try
            End If
        Next
        If vList.Count = 0 Then Throw New EngineWarning("No Words", "The mask uses A, but the dictionaries in use give no words.", EWSources.Masks)
        Return vList
    End Function

End Class
