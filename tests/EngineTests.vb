Imports System.Data.Odbc
Imports System.IO
Imports System.Text.RegularExpressions
Imports DPGEngine
Imports NUnit.Framework

' The password engine through the calls the program makes, set up as frmMain.Initialize does.
<TestFixture>
Public Class EngineTests

    ' The test dictionary has 7 words; the trial reads only the first 5 (W).
    Private Const W As String = "(?:apple|river|stone|cloud|garden)"
    ''' <summary>
    ''' Path of the seven-word dictionary file written once for the whole fixture; each engine built
    ''' in NewEngine points its default dictionary at it.
    ''' </summary>
    Private vDicPath As String
    ''' <summary>
    ''' A new engine for every test, so options changed and handlers added in one test never carry
    ''' into the next.
    ''' </summary>
    Private vEngine As Engine

    ''' <summary>
    ''' Runs once before all tests; File.WriteAllLines overwrites, so a file left by an earlier run
    ''' is replaced rather than added to.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub WriteDictionary()
        vDicPath = Path.Combine(Path.GetTempPath(), "dpg-engine-tests.dic")
        File.WriteAllLines(vDicPath, {"apple", "river", "stone", "cloud", "garden", "forest", "window"})
    End Sub

    ''' <summary>
    ''' Runs before every test, so each starts from the same options; with length 8 to 8, every
    ''' default password is exactly eight characters, which the {8} patterns below rely on.
    ''' </summary>
    <SetUp>
    Public Sub NewEngine()
        vEngine = New Engine()
        With vEngine.PasswordOptions
            .PasswordLength.Min = 8
            .PasswordLength.Max = 8
            ' AllAbsolutely with the parenthesised order "(luns)" is the setting under which the
            ' first test expects lower, upper and number all present; Special has density 0, and
            ' that pattern allows no special character.
            .CharacterTypeApproximation = PasswordOptions.CharacterTypeApproximationValues.AllAbsolutely
            .GroupOrder = "(luns)"
        End With
        With vEngine.CharacterGroups
            .LowerCase = New CharacterGroup With {.Name = "LowerCase", .Density = 10}
            .UpperCase = New CharacterGroup With {.Name = "UpperCase", .Density = 10}
            .Numbers = New CharacterGroup With {.Name = "Numbers", .Density = 6}
            .Special = New CharacterGroup With {.Name = "Special", .Density = 0}
            ' Left empty; TrialLimitsHoldWhateverTheOptionsSay adds a group to it.
            .CustomGroups = New CustomGroupsCollection()
        End With
        With vEngine.PronounceableOptions
            .Consonants = "bcdfghjklmnpqrstvwxz"
            .DoubleConsonants = "clmnpst"
            .Vowels = "aeiouy"
            .Numbers = "0123456789"
            .NumbersCount = 2
            .NumbersPosition = Pronounceable.eNumbersPosition.Mix
            .LetterCaseMask = "A"
        End With
        ' Backslashes, as the program writes StartupPath & "\Dictionaries\default.dic".
        vEngine.Dictionaries.DefaultDictionary = New Dictionary("Default", Path.GetDirectoryName(vDicPath) & "\" & Path.GetFileName(vDicPath), 1, 100, "")
        vEngine.Dictionaries.CustomDictionaries = New CustomDictionariesCollection()
        vEngine.GenerationMode = Engine.GenMode.Password
        ' A nonzero seed makes runs repeatable: AFixedSeedRepeatsTheOutputAndSeedZeroDoesNot
        ' expects two calls with this seed to give equal arrays.
        vEngine.Options.RandomSeed = 7
    End Sub

    ''' <summary>
    ''' An empty array would pass the loop without checking anything, hence the first assert; every
    ''' capital W in the pattern becomes the word alternation, so patterns must not use W for
    ''' anything else. Example: "^W[0-3]{2}$" becomes
    ''' "^(?:apple|river|stone|cloud|garden)[0-3]{2}$".
    ''' </summary>
    Private Shared Sub AssertAllMatch(ByVal vValues As String(), ByVal vPattern As String)
        Assert.That(vValues, [Is].Not.Empty)
        For Each v As String In vValues
            Assert.That(v, Does.Match(vPattern.Replace("W", W)))
        Next
    End Sub

    <Test>
    Public Sub PasswordsWithTheDefaultsHoldEveryGroupInTheTrialSets()
        Dim vPasswords As String() = vEngine.Passwords(30)
        Assert.That(vPasswords.Length, [Is].EqualTo(30))
        ' The three lookaheads demand at least one character from each of the lower, upper and
        ' number trial sets; the class and {8} reject any other character and any length but
        ' eight.
        AssertAllMatch(vPasswords, "^(?=.*[a-f])(?=.*[A-F])(?=.*[0-3])[a-fA-F0-3]{8}$")
        ' One generation is expected to add two rows to Output; the warning test reads column 1 of
        ' its last row.
        Assert.That(vEngine.Output.Rows.Count, [Is].EqualTo(2))
    End Sub

    <Test>
    Public Sub GroupOrderWithoutParenthesesGivesRuns()
        ' Without parentheses, "nul" is expected to give one run of numbers, then upper case, then
        ' lower case, each at least one character long.
        vEngine.PasswordOptions.GroupOrder = "nul"
        AssertAllMatch(vEngine.Passwords(20), "^[0-3]+[A-F]+[a-f]+$")
    End Sub

    <TestCase("[+1 (]nnn[) ]nnn[-]nn[-]nn", "^\+1 \([0-3]{3}\) [0-3]{3}-[0-3]{2}-[0-3]{2}$")>
    <TestCase("A[-]unn", "^W-[A-F][0-3]{2}$")>
    <TestCase("n[-]{u;2,5}", "^[0-3]-[A-F]{2,5}$")>
    <TestCase("(lun)", "^(?=.*[a-f])(?=.*[A-F])(?=.*[0-3]).{3}$")>
    <TestCase("<1;u;n>[-]A[-]<1>", "^(?:[A-F]-W-[0-3]|[0-3]-W-[A-F])$")>
    <TestCase("(lu{n;1,4})", "^(?=.*[a-f])(?=.*[A-F])[a-fA-F]*[0-3]{1,4}[a-fA-F]*$")>
    <TestCase("<1;u[*](ln);nnnun;l{n,1,5}>[-](All)[-]{n;1,3}<1>uu<1>", "^X-(?:[a-f]{2}W|[a-f]W[a-f]|W[a-f]{2})-[0-3]{1,3}X[A-F]{2}X$")>
    <TestCase("********", "^[-_a-fA-F0-3]{8}$")>
    Public Sub ShippedMasksGivePasswordsOfTheirShape(ByVal vMask As String, ByVal vPattern As String)
        ' X stands for the three alternatives of the choice group in the seventh case: u[*](ln)
        ' gives an upper letter, a literal asterisk, then a lower letter and a digit in either
        ' order; nnnun gives three digits, an upper letter and a digit; l{n,1,5} gives a lower
        ' letter and one to five digits. The same X appears at each <1>.
        AssertAllMatch(vEngine.Masks(30, vMask), vPattern.Replace("X", "(?:[A-F]\*(?:[a-f][0-3]|[0-3][a-f])|[0-3]{3}[A-F][0-3]|[a-f][0-3]{1,5})"))
    End Sub

    <Test>
    Public Sub SampleUsernameMaskGivesAWordAndTwoDigits()
        Dim vCount As Integer = 0
        ' The handler keeps the count passed with each event, so after ten usernames the last
        ' value seen must be 10; the count therefore starts at 1.
        AddHandler vEngine.UsernameGenerated, Sub(u, k) vCount = k
        AssertAllMatch(vEngine.Usernames(10, "Ann"), "^W[0-3]{2}$")
        Assert.That(vCount, [Is].EqualTo(10))
    End Sub

    ' s, a character standing for itself, and a choice group used more often than it has
    ' alternatives.
    <Test>
    Public Sub MaskElementsTheShippedMasksLeaveOut()
        ' s gives - or _, the first <2> gives a lower letter and a digit in either order, each
        ' later <2> gives one character of either group, and x, . and # come out as written.
        AssertAllMatch(vEngine.Masks(40, "s<2;l;n><2><2>x.#"), "^[-_](?:[a-f][0-3]|[0-3][a-f])[a-f0-3]x\.#$")
    End Sub

    <Test>
    Public Sub MixedPartsAndChoicesVaryBetweenPasswords()
        ' Forty results give every variant room to appear; Has.Some needs only one match per
        ' pattern, so the test checks variety, not frequency.
        Dim vPasswords As String() = vEngine.Masks(40, "(ln)<1;u;s>")
        Assert.That(vPasswords, Has.Some.Match("^[a-f][0-3]"))
        Assert.That(vPasswords, Has.Some.Match("^[0-3][a-f]"))
        Assert.That(vPasswords, Has.Some.Match("[A-F]$"))
        Assert.That(vPasswords, Has.Some.Match("[-_]$"))
    End Sub

    <Test>
    Public Sub PronounceableAlternatesConsonantsAndVowelsWithOneDigit()
        For Each v As String In vEngine.PronounceablePasswords(40)
            ' The letter case mask "A" is expected to capitalise the first letter, which may
            ' follow the single digit.
            Assert.That(v, Does.Match("^[0-3]?[A-Z]"))
            Assert.That(v.Length, [Is].InRange(6, 8))
            Dim vLetters As String = Regex.Replace(v, "[0-3]", "").ToLower()
            ' Removing the digits shortens the value by exactly one, so each password holds
            ' exactly one digit.
            Assert.That(v.Length - vLetters.Length, [Is].EqualTo(1), v)
            ' Consonants and vowels alternate, with ll or mm as doubled consonants; only b, c, d,
            ' a and e are expected from the longer sets.
            Assert.That(vLetters, Does.Match("^(?:[bcd]|ll|mm)?(?:[ae](?:[bcd]|ll|mm))*[ae]?$"), v)
        Next
    End Sub

    <Test>
    Public Sub TrialLimitsHoldWhateverTheOptionsSay()
        vEngine.PasswordOptions.PasswordLength.Min = 20
        ' Neither the minimum of 20 nor the maximum of Integer.MaxValue is expected to change the
        ' eight-character result, and 500 passwords are cut to 100.
        vEngine.PasswordOptions.PasswordLength.Max = Integer.MaxValue
        vEngine.CharacterGroups.LowerCase.Characters = "xyzabc"
        vEngine.CharacterGroups.Special.Density = 5
        ' CustomGroups is filled through the non-generic IList, so the collection must implement
        ' it.
        DirectCast(vEngine.CharacterGroups.CustomGroups, IList).Add(New CharacterGroup With {.Name = "Mine", .Characters = "trialxyz!", .Density = 10})
        Dim vPasswords As String() = vEngine.Passwords(500)
        Assert.That(vPasswords.Length, [Is].EqualTo(100))
        ' Only characters that also lie in the fixed sets pass: abc from the new lower-case set, -
        ' and _ from Special, and t, r, i, l from the custom group.
        AssertAllMatch(vPasswords, "^[abcA-F0-3\-_tril]{8}$")
    End Sub

    <Test>
    Public Sub StopGenerationEndsTheLoopAtOnce()
        ' Stopping at the third event makes Passwords(50) return three; the Masks call that
        ' follows still returns its full two.
        AddHandler vEngine.PasswordGenerated, Sub(p, k) If k = 3 Then vEngine.StopGeneration()
        Assert.That(vEngine.Passwords(50).Length, [Is].EqualTo(3))
        Assert.That(vEngine.Masks(2, "nn").Length, [Is].EqualTo(2))
    End Sub

    <TestCase("MinAboveMax", Engine.EWSources.PasswordOptions)>
    <TestCase("NoGroups", Engine.EWSources.CharacterGroups)>
    <TestCase("UnclosedBracket", Engine.EWSources.Masks)>
    <TestCase("NoVowels", Engine.EWSources.Pronounceable)>
    Public Sub OptionsThatCannotGiveAPasswordRaiseAWarning(ByVal vCase As String, ByVal vSource As Engine.EWSources)
        Dim vWarnings As New List(Of Engine.EWSources)
        AddHandler vEngine.WarningCreated, Sub(t, d, s) vWarnings.Add(s)
        Dim vResult As String()
        ' Each case sets options that cannot give a password; the expected outcome is an empty
        ' result, exactly one warning from the listed source, and a last Output row starting with
        ' "Warning". Any unknown case name falls into Case Else.
        Select Case vCase
            Case "MinAboveMax"
                vEngine.PasswordOptions.PasswordLength.Min = 8
                vEngine.PasswordOptions.PasswordLength.Max = 6
                vResult = vEngine.Passwords(5)
            Case "NoGroups"
                vEngine.CharacterGroups.Numbers.Density = 0
                ' With Numbers at density 0 and lower and upper case limited to x, y, z, outside
                ' the trial sets, no group is left to draw from.
                vEngine.CharacterGroups.LowerCase.Characters = "xyz"
                vEngine.CharacterGroups.UpperCase.Characters = "XYZ"
                vResult = vEngine.Passwords(5)
            Case "UnclosedBracket"
                ' The opening parenthesis before l is never closed.
                vResult = vEngine.Masks(5, "n(lu{n;1,2}")
            Case Else
                ' None of these vowels lies in the trial's a and e, so no vowel is left.
                vEngine.PronounceableOptions.Vowels = "iou"
                vResult = vEngine.PronounceablePasswords(5)
        End Select
        Assert.That(vResult, [Is].Empty)
        Assert.That(vWarnings, [Is].EqualTo({vSource}))
        Assert.That(CStr(vEngine.Output.Rows(vEngine.Output.Rows.Count - 1)(1)), Does.StartWith("Warning"))
    End Sub

    <Test>
    Public Sub AFixedSeedRepeatsTheOutputAndSeedZeroDoesNot()
        ' Two calls with seed 7 must give equal arrays; with seed 0 two calls must differ.
        Assert.That(vEngine.Masks(20, "A{*;4,8}"), [Is].EqualTo(vEngine.Masks(20, "A{*;4,8}")))
        vEngine.Options.RandomSeed = 0
        Assert.That(vEngine.Passwords(20), [Is].Not.EqualTo(vEngine.Passwords(20)))
    End Sub

    <Test>
    Public Sub DataBoundDictionaryGivesItsFirstFiveRecordsAndSurvivesABadConnection()
        Dim vDb As String = Path.Combine(Path.GetTempPath(), "dpg-engine-tests.db")
        File.Delete(vDb)
        ' Builds a six-row SQLite table over ODBC; without the driver the test is ignored rather
        ' than failed.
        Try
            Using vConnection As New OdbcConnection("Driver=SQLite3;Database=" & vDb)
                vConnection.Open()
                For Each vSql As String In {"CREATE TABLE words (id INTEGER, word TEXT)", "INSERT INTO words VALUES (1,'one'),(2,'two'),(3,'three'),(4,'four'),(5,'five'),(6,'six')"}
                    Using vCommand As New OdbcCommand(vSql, vConnection)
                        vCommand.ExecuteNonQuery()
                    End Using
                Next
            End Using
        Catch ex As Exception
            Assert.Ignore("The SQLite ODBC driver is not available: " & ex.Message)
        End Try

        Dim vErrors As New List(Of Engine.EWSources)
        AddHandler vEngine.ErrorOccured, Sub(e, s) vErrors.Add(s)
        ' With the default dictionary off, A draws only from the database; a hundred usernames are
        ' expected to show exactly the first five records, never "six".
        vEngine.Dictionaries.DefaultDictionary.InUse = False
        vEngine.DBDictionaries.Dictionaries.Add(New DBDictionary With {.Name = "Numbers", .ConnectionString = "Driver=SQLite3;Database=" & vDb, .Query = "SELECT word FROM words ORDER BY id"})
        Dim vWords As String() = vEngine.Usernames(100, "A")
        Assert.That(vWords.Distinct(), [Is].EquivalentTo({"one", "two", "three", "four", "five"}))
        Assert.That(vErrors, [Is].Empty)

        ' A second dictionary with a missing driver: Masks still returns all ten, and exactly one
        ' error, from DBDictionaries, is raised.
        vEngine.DBDictionaries.Dictionaries.Add(New DBDictionary With {.Name = "Broken", .ConnectionString = "Driver=NoSuchDriver;Database=" & vDb, .Query = "SELECT 1"})
        Assert.That(vEngine.Masks(10, "An").Length, [Is].EqualTo(10))
        Assert.That(vErrors, [Is].EqualTo({Engine.EWSources.DBDictionaries}))
    End Sub

    ' DoGenerate asks for the usernames after the passwords: a Stop during the passwords ends both.
    <Test>
    Public Sub AStopEndsTheUsernamesOfTheSameGenerationToo()
        ' Kept in a variable so RemoveHandler detaches the same delegate; after removal, Passwords
        ' and Usernames run in full again.
        Dim vStop As Engine.PasswordGeneratedEventHandler = Sub(p, k) vEngine.StopGeneration()
        AddHandler vEngine.PasswordGenerated, vStop
        vEngine.Passwords(50)
        Assert.That(vEngine.Usernames(50, "A").Length, [Is].EqualTo(1))
        RemoveHandler vEngine.PasswordGenerated, vStop
        vEngine.Passwords(50)
        Assert.That(vEngine.Usernames(50, "A").Length, [Is].EqualTo(50))
    End Sub

End Class
