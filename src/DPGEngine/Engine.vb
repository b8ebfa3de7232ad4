' The password engine: password, mask, pronounceable and username generation.

' Trial limits; nothing lifts them.
Friend Module TrialLimits
    ''' <summary>
    ''' Generate clamps each quantity to MaxQuantity, and PickLength caps each length at MaxLength.
    ''' The strings below are the only characters their groups can give, whatever the options hold.
    ''' </summary>
    Public Const MaxQuantity As Integer = 100
    Public Const MaxLength As Integer = 8
    Public Const MaxWords As Integer = 5
    Public Const MaxRecords As Integer = 5
    Public Const MaxPronounceableNumbers As Integer = 1
    Public Const LowerCase As String = "abcdef"
    Public Const UpperCase As String = "ABCDEF"
    Public Const Numbers As String = "0123"
    Public Const Special As String = "-_"
    Public Const Custom As String = "trial"
    Public Const Consonants As String = "bcd"
    Public Const Vowels As String = "ae"
    Public Const DoubleConsonants As String = "lm"
    Public Const PronounceableNumbers As String = "0123"

    ' The characters of vChars that vAllowed holds, each once, in the order of vChars.
    Public Function Allowed(ByVal vChars As String, ByVal vAllowed As String) As String
        ' Keeps the order of vChars and drops repeats, so Allowed("zaab", "abcdef") gives "ab". An
        ' empty vChars or no overlap gives "", which callers treat as a group with nothing to
        ' give.
        Dim vResult As String = ""
        For Each c As Char In vChars
            If vAllowed.IndexOf(c) >= 0 AndAlso vResult.IndexOf(c) < 0 Then vResult &= c
        Next
        Return vResult
    End Function
End Module

' A reason the options cannot give a password; becomes a WarningCreated event.
Friend Class EngineWarning
    Inherits Exception

    ''' <summary>
    ''' Title and source travel with the exception, so Generate's catch can pass both to
    ''' WarningCreated together with the Message.
    ''' </summary>
    Public ReadOnly Title As String
    Public ReadOnly WarningSource As Engine.EWSources

    Public Sub New(ByVal vTitle As String, ByVal vDescription As String, ByVal vSource As Engine.EWSources)
        MyBase.New(vDescription)
        Title = vTitle
        WarningSource = vSource
    End Sub
End Class

Partial Public Class Engine

    Public Enum EWSources
        PasswordOptions
        CharacterGroups
        Pronounceable
        DBDictionaries
        Masks
    End Enum

    Public Enum GenMode
        Password
        Mask
        Pronounceable
    End Enum

    Public Event ErrorOccured(ByVal vEx As Exception, ByVal vSource As EWSources)
    Public Event WarningCreated(ByVal vTitle As String, ByVal vDesc As String, ByVal vSource As EWSources)
    Public Event PasswordGenerated(ByVal vPassword As String, ByVal vNum As Integer)
    Public Event UsernameGenerated(ByVal vUsername As String, ByVal vNum As Integer)

    ''' <summary>
    ''' In password and pronounceable modes the character sets are fixed when a generation starts.
    ''' PasswordLength, the pronounceable Length, LetterCaseMask and NumbersPosition are read again
    ''' for each password.
    ''' </summary>
    Public Property PasswordOptions As New PasswordOptions
    Public Property CharacterGroups As New CharacterGroupsOptions
    Public Property PronounceableOptions As New Pronounceable
    Public Property Dictionaries As New DictionariesOptions
    Public Property DBDictionaries As New DBDictionariesOptions
    Public Property Options As New EngineOptions
    Public Property GenerationMode As GenMode = GenMode.Password
    ''' <summary>
    ''' AddOutput only appends rows, one at the start and one at the end of a call plus one per
    ''' warning or error, so the table grows with every call.
    ''' </summary>
    Public ReadOnly Property Output As New DataTable("Output")

    ''' <summary>
    ''' One shared generator hands out seeds, so calls without a fixed seed get different sequences.
    ''' vRandom is replaced at the start of every Generate call.
    ''' </summary>
    Private Shared ReadOnly vSeeds As New Random()
    Private vRandom As Random
    Private vStop As Boolean

    Public Sub New()
        Output.Columns.Add("Time", GetType(DateTime))
        Output.Columns.Add("Event", GetType(String))
    End Sub

    ''' <summary>
    ''' This only raises a flag. Generate checks it after each item and its event, so a
    ''' PasswordGenerated handler can call this and still keep the item just made.
    ''' </summary>
    Public Sub StopGeneration()
        vStop = True
    End Sub

    Public Function Passwords(ByVal quantity As Integer) As String()
        Return Generate(quantity, "passwords", False, EWSources.PasswordOptions, AddressOf PreparePassword)
    End Function

    Public Function Masks(ByVal quantity As Integer, ByVal mask As String) As String()
        ' The lambda defers parsing the mask until Generate's Try block, so a bad mask becomes a
        ' WarningCreated event rather than an exception thrown out of Masks.
        Return Generate(quantity, "passwords from mask " & mask, False, EWSources.Masks, Function() PrepareMask(mask))
    End Function

    Public Function PronounceablePasswords(ByVal quantity As Integer) As String()
        Return Generate(quantity, "pronounceable passwords", False, EWSources.Pronounceable, AddressOf PreparePronounceable)
    End Function

    Public Function Usernames(ByVal quantity As Integer, ByVal mask As String) As String()
        Return Generate(quantity, "usernames from mask " & mask, True, EWSources.Masks, Function() PrepareMask(mask))
    End Function

    ' The loop all four calls share. vPrepare checks the options and returns the function that
    ' makes one string.
    Private Function Generate(ByVal vQuantity As Integer, ByVal vWhat As String, ByVal vUsernames As Boolean, ByVal vSource As EWSources, ByVal vPrepare As Func(Of Func(Of String))) As String()
        ' Usernames follow the passwords of the same generation, so a Stop ends them too.
        If Not vUsernames Then vStop = False
        ' A RandomSeed of 0 draws a fresh seed. Any other value seeds the generator the same way
        ' on each call, so the same options and seed give the same list again.
        vRandom = New Random(If(Options.RandomSeed = 0, vSeeds.Next(), Options.RandomSeed))
        ' A negative quantity becomes 0 and anything above MaxQuantity is cut to it, so asking for
        ' 250 makes 100.
        vQuantity = Math.Max(0, Math.Min(vQuantity, TrialLimits.MaxQuantity))
        Dim vResult As New List(Of String)
        AddOutput("Generation of " & vQuantity & " " & vWhat & " started.")
        Try
            ' vPrepare runs once, so option checks and mask parsing happen before the first item.
            ' A warning they raise ends the call with no items at all.
            Dim vMake As Func(Of String) = vPrepare()
            For k As Integer = 1 To vQuantity
                Dim vValue As String = vMake()
                vResult.Add(vValue)
                If vUsernames Then
                    RaiseEvent UsernameGenerated(vValue, k)
                Else
                    RaiseEvent PasswordGenerated(vValue, k)
                End If
                ' If vStop was left True by an earlier stopped run, a username call still adds one
                ' item before leaving, because the check follows the item.
                If vStop Then Exit For
            Next
        Catch ex As EngineWarning
            AddOutput("Warning: " & ex.Title & ": " & ex.Message)
            RaiseEvent WarningCreated(ex.Title, ex.Message, ex.WarningSource)
            ' A warning thrown inside the loop, such as the no-words warning at the first A, also
            ' discards the items already made and skips the end row.
            Return New String() {}
        Catch ex As Exception
            ' Any other exception is reported and ends the loop, but the items made before it are
            ' still returned and the end row is written.
            RaiseError(ex, vSource)
        End Try
        AddOutput("Generation ended: " & vResult.Count & " " & vWhat & (If(vStop, " (stopped).", ".")))
        Return vResult.ToArray()
    End Function

    Private Sub AddOutput(ByVal vEvent As String)
        Output.Rows.Add(DateTime.Now, vEvent)
    End Sub

    Private Sub RaiseError(ByVal ex As Exception, ByVal vSource As EWSources)
        AddOutput("Error: " & ex.Message)
        RaiseEvent ErrorOccured(ex, vSource)
    End Sub

    Private Function RandomChar(ByVal vChars As String) As Char
        ' vChars must not be empty. Each caller either checks this or passes a set its Prepare
        ' step has checked.
        Return vChars(vRandom.Next(vChars.Length))
    End Function

    Private Sub Shuffle(Of T)(ByVal vItems As List(Of T))
        ' Fisher–Yates shuffle: each position, from the end down, swaps with a random position at
        ' or before it, so every order is equally likely. Lists of 0 or 1 items are left
        ' unchanged.
        For i As Integer = vItems.Count - 1 To 1 Step -1
            Dim j As Integer = vRandom.Next(i + 1)
            Dim vItem As T = vItems(i)
            vItems(i) = vItems(j)
            vItems(j) = vItem
        Next
    End Sub

    ' A length from the range, capped at the trial maximum.
    Private Function PickLength(ByVal vRange As LengthRange, ByVal vSource As EWSources) As Integer
        ' Both checks look at the options' range before the cap, so a range of 3 to 20 passes even
        ' though 20 is never reached.
        If vRange.Min > vRange.Max Then Throw New EngineWarning("Invalid Length", "The minimum length (" & vRange.Min & ") is above the maximum length (" & vRange.Max & ").", vSource)
        If vRange.Max < 1 Then Throw New EngineWarning("Invalid Length", "The maximum length must be at least 1.", vSource)
        Dim vMax As Integer = Math.Min(vRange.Max, TrialLimits.MaxLength)
        ' Random.Next excludes its upper bound, hence vMax + 1. A range of 5 to 20 gives 5 to 8. A
        ' range of 10 to 20 always gives 8, because the lower bound is capped too. A range of 0 to
        ' 3 gives 1 to 3.
        Return vRandom.Next(Math.Min(Math.Max(vRange.Min, 1), vMax), vMax + 1)
    End Function

#Region " Character groups "

    ' The characters a standard group gives: its Characters within the trial set; empty
    ' Characters give the whole trial set.
    Private Function GroupChars(ByVal vLetter As Char) As String
        With CharacterGroups
            Select Case vLetter
                Case "l"c : Return StandardChars(.LowerCase, TrialLimits.LowerCase)
                Case "u"c : Return StandardChars(.UpperCase, TrialLimits.UpperCase)
                Case "n"c : Return StandardChars(.Numbers, TrialLimits.Numbers)
                Case Else : Return StandardChars(.Special, TrialLimits.Special)
            End Select
        End With
    End Function

    Private Function StandardChars(ByVal vGroup As CharacterGroup, ByVal vAllowed As String) As String
        ' A group's own characters outside the allowed set are dropped, so lower-case Characters
        ' "xyzab" give "ab".
        Return TrialLimits.Allowed(If(vGroup.Characters = "", vAllowed, vGroup.Characters), vAllowed)
    End Function

#End Region

#Region " Password mode "

    ''' <summary>
    ''' Represents one group taking part in a password: its usable characters, its weight, and the
    ''' characters drawn for the current password. Drawn is cleared at the start of each password.
    ''' </summary>
    Private Class GroupInUse
        Public Letter As Char
        Public Chars As String
        Public Density As Integer
        Public Drawn As New List(Of Char)
    End Class

    Private Function PreparePassword() As Func(Of String)
        ' Groups in use: density above 0 and some characters left.
        Dim vGroups As New List(Of GroupInUse)
        Dim vStandard As CharacterGroup() = {CharacterGroups.LowerCase, CharacterGroups.UpperCase, CharacterGroups.Numbers, CharacterGroups.Special}
        For i As Integer = 0 To 3
            Dim vChars As String = GroupChars("luns"(i))
            If vStandard(i).Density > 0 AndAlso vChars <> "" Then vGroups.Add(New GroupInUse With {.Letter = "luns"(i), .Chars = vChars, .Density = vStandard(i).Density})
        Next
        For Each vGroup As CharacterGroup In CharacterGroups.CustomGroups
            Dim vChars As String = TrialLimits.Allowed(vGroup.Characters, TrialLimits.Custom)
            ' Every custom group gets the letter 'c', which no group order can name, so custom
            ' characters always land in the first mix.
            If vGroup.Density > 0 AndAlso vChars <> "" Then vGroups.Add(New GroupInUse With {.Letter = "c"c, .Chars = vChars, .Density = vGroup.Density})
        Next
        If vGroups.Count = 0 Then Throw New EngineWarning("No Characters", "No character group with a density above 0 has characters to give.", EWSources.CharacterGroups)

        Dim vOrder As List(Of String) = ParseGroupOrder(PasswordOptions.GroupOrder)
        Dim vAll As Boolean = (PasswordOptions.CharacterTypeApproximation = PasswordOptions.CharacterTypeApproximationValues.AllAbsolutely)
        ' The check uses the capped maximum. With five groups in use and a maximum of 4, no
        ' password could hold one character of each, so the warning comes before any password is
        ' made.
        If vAll AndAlso Math.Min(PasswordOptions.PasswordLength.Max, TrialLimits.MaxLength) < vGroups.Count Then
            Throw New EngineWarning("Password Too Short", "A password of at most " & Math.Min(PasswordOptions.PasswordLength.Max, TrialLimits.MaxLength) & " characters cannot hold all " & vGroups.Count & " character groups in use.", EWSources.PasswordOptions)
        End If
        ' This call runs only for its warnings on an invalid range. The actual length is picked
        ' per password in MakePassword.
        PickLength(PasswordOptions.PasswordLength, EWSources.PasswordOptions)

        Return Function() MakePassword(vGroups, vOrder, vAll)
    End Function

    ' The group order as a list of parts: "l" is a run of that group, "(un)" a random mix.
    Private Function ParseGroupOrder(ByVal vOrder As String) As List(Of String)
        Dim vParts As New List(Of String)
        ' vOpen is -1 outside parentheses, the index of '(' inside them, and -2 after an
        ' unreadable character. A stray ')', a nested '(', any other letter or an unclosed '('
        ' leaves it at a value other than -1, which raises the warning.
        Dim vOpen As Integer = -1
        For i As Integer = 0 To vOrder.Length - 1
            Dim c As Char = vOrder(i)
            If c = "("c AndAlso vOpen < 0 Then
                vOpen = i
            ElseIf c = ")"c AndAlso vOpen >= 0 Then
                ' A mix keeps its parentheses, so "l(un)s" parses to "l", "(un)" and "s". Letters
                ' inside a mix are added only as part of it.
                vParts.Add(vOrder.Substring(vOpen, i - vOpen + 1))
                vOpen = -1
            ElseIf "luns".IndexOf(c) >= 0 Then
                If vOpen < 0 Then vParts.Add(c)
            Else
                vOpen = -2
                Exit For
            End If
        Next
        If vOpen <> -1 Then Throw New EngineWarning("Invalid Group Order", "The group order """ & vOrder & """ cannot be read. Use the letters l, u, n and s, and parentheses for groups mixed at random, e.g. (luns).", EWSources.PasswordOptions)
        Return vParts
    End Function

    Private Function MakePassword(ByVal vGroups As List(Of GroupInUse), ByVal vOrder As List(Of String), ByVal vAll As Boolean) As String
        Dim vLength As Integer = PickLength(PasswordOptions.PasswordLength, EWSources.PasswordOptions)
        ' When every group must appear, the length is raised to the group count: three groups and
        ' a picked length of 2 give 3 characters.
        If vAll Then vLength = Math.Max(vLength, vGroups.Count)
        Dim vTotal As Integer = 0
        For Each vGroup As GroupInUse In vGroups
            vGroup.Drawn.Clear()
            vTotal += vGroup.Density
            ' Under AllAbsolutely, each group gets one character before the weighted draws. The
            ' draw loop then starts at vGroups.Count, so the total stays at vLength.
            If vAll Then vGroup.Drawn.Add(RandomChar(vGroup.Chars))
        Next
        For i As Integer = If(vAll, vGroups.Count, 0) To vLength - 1
            ' This is a weighted choice by density. With lower case 2 and numbers 1, vTotal is 3
            ' and r is 0, 1 or 2. Both 0 and 1 fall in lower case. For 2, subtracting 2 leaves 0,
            ' and subtracting 1 gives -1 and picks numbers, so lower case wins two times in three.
            Dim r As Integer = vRandom.Next(vTotal)
            For Each vGroup As GroupInUse In vGroups
                r -= vGroup.Density
                If r < 0 Then
                    vGroup.Drawn.Add(RandomChar(vGroup.Chars))
                    Exit For
                End If
            Next
        Next

        ' Each part of the order in turn; groups the order does not name join its first mix (or
        ' a mix at the end).
        Dim vResult As New System.Text.StringBuilder
        Dim vNamed As String = String.Join("", vOrder)
        Dim vUnnamedDone As Boolean = False
        Dim vParts As New List(Of String)(vOrder)
        ' Without any mix in the order, an empty mix "()" is appended that takes only the unnamed
        ' groups, placing them at the end. An empty order therefore gives one shuffled mix of all
        ' groups.
        If Not vParts.Exists(Function(p) p.StartsWith("(")) Then vParts.Add("()")
        For Each vPart As String In vParts
            Dim vChars As New List(Of Char)
            For Each vGroup As GroupInUse In vGroups
                ' A part takes the drawn characters of each group it names. The first mix also
                ' takes the groups named nowhere, and vUnnamedDone keeps later mixes from taking
                ' them again.
                If vPart.IndexOf(vGroup.Letter) >= 0 OrElse (vPart.StartsWith("(") AndAlso Not vUnnamedDone AndAlso vNamed.IndexOf(vGroup.Letter) < 0) Then vChars.AddRange(vGroup.Drawn)
            Next
            If vPart.StartsWith("(") Then
                ' Only mixes are shuffled, so order "u(ln)" always begins with the upper-case
                ' characters, followed by lower case, numbers and any unnamed groups in random
                ' order.
                Shuffle(vChars)
                vUnnamedDone = True
            End If
            vResult.Append(vChars.ToArray())
        Next
        Return vResult.ToString()
    End Function

#End Region

#Region " Pronounceable mode "

    Private Function PreparePronounceable() As Func(Of String)
        With PronounceableOptions
            Dim vConsonants As String = TrialLimits.Allowed(.Consonants, TrialLimits.Consonants)
            Dim vVowels As String = TrialLimits.Allowed(.Vowels, TrialLimits.Vowels)
            Dim vDoubles As String = TrialLimits.Allowed(.DoubleConsonants, TrialLimits.DoubleConsonants)
            Dim vNumbers As String = TrialLimits.Allowed(.Numbers, TrialLimits.PronounceableNumbers)
            ' NumbersCount is clamped to the range 0 to MaxPronounceableNumbers, so any count
            ' above 1 gives a single digit.
            Dim vCount As Integer = Math.Max(0, Math.Min(.NumbersCount, TrialLimits.MaxPronounceableNumbers))
            If vConsonants = "" OrElse vVowels = "" Then Throw New EngineWarning("No Letters", "Pronounceable passwords need at least one consonant and one vowel (in Trial Version consonants bcd, vowels ae).", EWSources.Pronounceable)
            If vCount > 0 AndAlso vNumbers = "" Then Throw New EngineWarning("No Numbers", "Numbers Count is above 0 but no numbers are left (in Trial Version 0123).", EWSources.Pronounceable)
            PickLength(.Length, EWSources.Pronounceable)
            Return Function() MakePronounceable(vConsonants, vVowels, vDoubles, vNumbers, vCount)
        End With
    End Function

    Private Function MakePronounceable(ByVal vConsonants As String, ByVal vVowels As String, ByVal vDoubles As String, ByVal vNumbers As String, ByVal vCount As Integer) As String
        ' Digits come out of the picked length. A length of 6 with one number gives 5 letters and
        ' a digit. A length of 1 with one number gives the digit alone.
        Dim vLetters As Integer = Math.Max(0, PickLength(PronounceableOptions.Length, EWSources.Pronounceable) - vCount)
        Dim vWord As New System.Text.StringBuilder
        ' The first letter is a vowel or a consonant at random, and the kind alternates after each
        ' step.
        Dim vVowel As Boolean = (vRandom.Next(2) = 0)
        While vWord.Length < vLetters
            If vVowel Then
                vWord.Append(RandomChar(vVowels))
            ElseIf vWord.Length > 0 AndAlso vDoubles <> "" AndAlso vLetters - vWord.Length >= 2 AndAlso vRandom.Next(4) = 0 Then
                vWord.Append(RandomChar(vDoubles), 2)
            Else
                vWord.Append(RandomChar(vConsonants))
            End If
            vVowel = Not vVowel
        End While

        ' Case by letter position.
        Dim vMask As String = PronounceableOptions.LetterCaseMask
        For i As Integer = 0 To vWord.Length - 1
            ' Only an 'A' at position i makes that letter upper case. Any other mask character, or
            ' a position past the mask's end, leaves the letter as drawn, so mask "Aaa" on "bacad"
            ' gives "Bacad".
            If i < vMask.Length AndAlso vMask(i) = "A"c Then vWord(i) = Char.ToUpper(vWord(i))
        Next

        For i As Integer = 1 To vCount
            Dim vDigit As Char = RandomChar(vNumbers)
            Select Case PronounceableOptions.NumbersPosition
                Case Pronounceable.eNumbersPosition.AtStart : vWord.Insert(0, vDigit)
                Case Pronounceable.eNumbersPosition.AtEnd : vWord.Append(vDigit)
                Case Else
                    ' Any place but between the letters of a doubled consonant.
                    Dim vPlaces As New List(Of Integer)
                    For p As Integer = 0 To vWord.Length
                        ' Places run from 0 to the word's end inclusive. A place is skipped when
                        ' the letters on both sides match ignoring case, so in "bemma" place 3,
                        ' between the two m's, is left out. An empty word offers only place 0.
                        If p = 0 OrElse p = vWord.Length OrElse Char.ToLower(vWord(p - 1)) <> Char.ToLower(vWord(p)) Then vPlaces.Add(p)
                    Next
                    vWord.Insert(vPlaces(vRandom.Next(vPlaces.Count)), vDigit)
            End Select
        Next
        Return vWord.ToString()
    End Function

#End Region

End Class
