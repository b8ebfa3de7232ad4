' Defines the option objects the property grids edit: a minimum-maximum range, password settings,
' character groups with a list of custom groups, pronounceable-password settings and the engine
' seed. Attributes give each property its label, category and help text. Simple properties state
' their start value with DefaultValue. Object-valued properties instead have private Reset and
' ShouldSerialize methods, which the grid finds by name through reflection. LengthRange and
' CharacterGroup carry ExpandableObjectConverter, so the grid opens them into their own fields.
Imports System.ComponentModel

' The option classes the program shows in its property grids and saves as presets. They hold no
' generic types and no events, so the SOAP formatter can write them.
' No category shares its name with one of its properties: Mono's PropertyGrid leaves such a
' category out.

<Serializable(), TypeConverter(GetType(ExpandableObjectConverter))>
Public Class LengthRange

    ''' <summary>
    ''' The bounds are stored as given; nothing here checks that Min is at most Max.
    ''' </summary>
    Public Sub New(ByVal vMin As Integer, ByVal vMax As Integer)
        Min = vMin
        Max = vMax
    End Sub

    <DisplayName("Minimum"), Description("The shortest length allowed.")>
    Public Property Min As Integer

    <DisplayName("Maximum"), Description("The longest length allowed. In Trial Version at most 8.")>
    Public Property Max As Integer

    Public Overrides Function ToString() As String
        ' This is the text of the collapsed grid row; Min 6 and Max 8 give "6 - 8".
        Return Min & " - " & Max
    End Function

End Class

<Serializable()>
Public Class PasswordOptions

    Public Enum CharacterTypeApproximationValues
        None = 0
        AllAbsolutely = 1
    End Enum

    <Category("Size"), DisplayName("Length"), Description("The minimum and maximum length of a password.")>
    Public Property PasswordLength As New LengthRange(8, 8)

    ''' <summary>
    ''' The DefaultValue attribute converts the member name "AllAbsolutely" to the enum value. It
    ''' must name the same member as the initializer, or the grid shows the start value as changed
    ''' and Reset sets another value.
    ''' </summary>
    <Category("Characters"), DisplayName("Character Type Approximation"), DefaultValue(GetType(CharacterTypeApproximationValues), "AllAbsolutely"),
     Description("None draws each character on its own; AllAbsolutely puts every character group in use in each password at least once.")>
    Public Property CharacterTypeApproximation As CharacterTypeApproximationValues = CharacterTypeApproximationValues.AllAbsolutely

    <Category("Characters"), DisplayName("Group Order"), DefaultValue("(luns)"),
     Description("The order of the character groups: l lowercase, u uppercase, n numbers, s special. Groups in parentheses are mixed at random; the others come in runs in the given order.")>
    Public Property GroupOrder As String = "(luns)"

    ' Reset and ShouldSerialize give the grid's Reset the defaults an attribute cannot hold: the
    ' values the program sets at start (frmMain.Initialize).
    Private Sub ResetPasswordLength()
        ' A new range is assigned rather than changing Min and Max in place, so the grid sees the
        ' property itself change.
        PasswordLength = New LengthRange(8, 8)
    End Sub

    Private Function ShouldSerializePasswordLength() As Boolean
        ' The grid shows the value as changed and offers Reset when either bound differs from 8; 8
        ' - 12 gives True.
        Return PasswordLength.Min <> 8 OrElse PasswordLength.Max <> 8
    End Function

End Class

<Serializable(), TypeConverter(GetType(ExpandableObjectConverter))>
Public Class CharacterGroup

    ''' <summary>
    ''' ToString returns this Name, so it is the text of the group's collapsed row.
    ''' </summary>
    <DisplayName("Name"), Description("The name of the group.")>
    Public Property Name As String = ""

    <DisplayName("Characters"), DefaultValue(""), Description("The characters of the group. Empty means the standard set of the group (not for custom groups).")>
    Public Property Characters As String = ""

    ''' <summary>
    ''' There is no DefaultValue here, so a group added through the collection editor starts with
    ''' Density 0.
    ''' </summary>
    <DisplayName("Density"), Description("How often the group's characters are drawn, relative to the other groups. 0 means the group is not used.")>
    Public Property Density As Integer

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class

<Serializable()>
Public Class CustomGroupsCollection
    Inherits CollectionBase

    ' The grid's collection editor makes items of this property's type.
    Default Public ReadOnly Property Item(ByVal vIndex As Integer) As CharacterGroup
        Get
            ' List is CollectionBase's inner IList. An item that is not a CharacterGroup fails the
            ' cast, and an index outside 0 to Count - 1 throws.
            Return CType(List(vIndex), CharacterGroup)
        End Get
    End Property

End Class

<Serializable()>
Public Class CharacterGroupsOptions

    ''' <summary>
    ''' Each default group carries its Name, because Changed compares the Name as well as the
    ''' Density.
    ''' </summary>
    <Category("Standard"), DisplayName("Lower Case"), Description("Lowercase letters (l in masks). In Trial Version: abcdef.")>
    Public Property LowerCase As New CharacterGroup With {.Name = "LowerCase", .Density = 10}

    <Category("Standard"), DisplayName("Upper Case"), Description("Uppercase letters (u in masks). In Trial Version: ABCDEF.")>
    Public Property UpperCase As New CharacterGroup With {.Name = "UpperCase", .Density = 10}

    <Category("Standard"), DisplayName("Numbers"), Description("Digits (n in masks). In Trial Version: 0123.")>
    Public Property Numbers As New CharacterGroup With {.Name = "Numbers", .Density = 6}

    <Category("Standard"), DisplayName("Special"), Description("Punctuation (s in masks). In Trial Version: -_.")>
    Public Property Special As New CharacterGroup With {.Name = "Special", .Density = 0}

    ''' <summary>
    ''' The collection starts empty, and ShouldSerializeCustomGroups treats an empty collection as
    ''' the default.
    ''' </summary>
    <Category("Custom"), DisplayName("Custom Groups"), Description("Groups of your own characters, used in Password mode. In Trial Version only the characters of 'trial'.")>
    Public Property CustomGroups As New CustomGroupsCollection

    ' The groups as the program sets them at start, for the grid's Reset (see PasswordOptions).
    Private Sub ResetLowerCase()
        LowerCase = New CharacterGroup With {.Name = "LowerCase", .Density = 10}
    End Sub

    Private Function ShouldSerializeLowerCase() As Boolean
        ' Each ShouldSerialize method passes the same Name and Density that its Reset method
        ' assigns, so a group counts as unchanged right after Reset.
        Return Changed(LowerCase, "LowerCase", 10)
    End Function

    Private Sub ResetUpperCase()
        UpperCase = New CharacterGroup With {.Name = "UpperCase", .Density = 10}
    End Sub

    Private Function ShouldSerializeUpperCase() As Boolean
        Return Changed(UpperCase, "UpperCase", 10)
    End Function

    Private Sub ResetNumbers()
        Numbers = New CharacterGroup With {.Name = "Numbers", .Density = 6}
    End Sub

    Private Function ShouldSerializeNumbers() As Boolean
        Return Changed(Numbers, "Numbers", 6)
    End Function

    Private Sub ResetSpecial()
        Special = New CharacterGroup With {.Name = "Special", .Density = 0}
    End Sub

    Private Function ShouldSerializeSpecial() As Boolean
        Return Changed(Special, "Special", 0)
    End Function

    Private Sub ResetCustomGroups()
        CustomGroups = New CustomGroupsCollection
    End Sub

    Private Function ShouldSerializeCustomGroups() As Boolean
        ' Any custom group at all, even one with no characters, counts as a change; Reset replaces
        ' the collection with an empty one.
        Return CustomGroups.Count > 0
    End Function

    Private Shared Function Changed(ByVal vGroup As CharacterGroup, ByVal vName As String, ByVal vDensity As Integer) As Boolean
        ' Any difference in any of the three fields counts as a change. For example, Numbers with
        ' Density 6 and no characters gives False, and Density 8 gives True. In VB, Nothing equals
        ' "", so a Nothing Characters value also counts as unchanged.
        Return vGroup.Name <> vName OrElse vGroup.Characters <> "" OrElse vGroup.Density <> vDensity
    End Function

End Class

<Serializable()>
Public Class Pronounceable

    Public Enum eNumbersPosition
        Mix = 0
        AtStart = 1
        AtEnd = 2
    End Enum

    <Category("Size"), DisplayName("Length"), Description("The minimum and maximum length of a password. In Trial Version at most 8.")>
    Public Property Length As New LengthRange(6, 8)

    <Category("Letters"), DisplayName("Consonants"), DefaultValue("bcdfghjklmnpqrstvwxz"), Description("The consonants letters are taken from. In Trial Version: bcd.")>
    Public Property Consonants As String = "bcdfghjklmnpqrstvwxz"

    <Category("Letters"), DisplayName("Vowels"), DefaultValue("aeiouy"), Description("The vowels letters are taken from. In Trial Version: ae.")>
    Public Property Vowels As String = "aeiouy"

    <Category("Letters"), DisplayName("Double Consonants"), DefaultValue("clmnpst"), Description("Consonants that may come doubled after a vowel. In Trial Version: lm.")>
    Public Property DoubleConsonants As String = "clmnpst"

    <Category("Digits"), DisplayName("Numbers"), DefaultValue("0123456789"), Description("The digits numbers are taken from. In Trial Version: 0123.")>
    Public Property Numbers As String = "0123456789"

    <Category("Digits"), DisplayName("Numbers Count"), DefaultValue(2), Description("How many digits each password has. In Trial Version at most 1.")>
    Public Property NumbersCount As Integer = 2

    <Category("Digits"), DisplayName("Numbers Position"), DefaultValue(GetType(eNumbersPosition), "Mix"), Description("Where the digits go: mixed among the letters, at the start or at the end.")>
    Public Property NumbersPosition As eNumbersPosition = eNumbersPosition.Mix

    ''' <summary>
    ''' "A" makes only the first letter upper case; every letter after it is lower case.
    ''' </summary>
    <Category("Letters"), DisplayName("Letter Case Mask"), DefaultValue("A"), Description("The case of the letters by position: A upper case, a lower case. Letters past the mask are lower case.")>
    Public Property LetterCaseMask As String = "A"

    ' The length as at start, for the grid's Reset (see PasswordOptions).
    Private Sub ResetLength()
        Length = New LengthRange(6, 8)
    End Sub

    Private Function ShouldSerializeLength() As Boolean
        ' 6 - 10 or 4 - 8 give True; only 6 - 8 gives False.
        Return Length.Min <> 6 OrElse Length.Max <> 8
    End Function

End Class

''' <summary>
''' RandomSeed has no Category or Description, so the grid shows it under its own name with no help
''' text; as an Integer it starts at 0.
''' </summary>
<Serializable()>
Public Class EngineOptions

    ' 0 gives a new seed for every generation; any other value gives the same output for the
    ' same options.
    Public Property RandomSeed As Integer

End Class
