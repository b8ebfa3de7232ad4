Imports System.ComponentModel
Imports System.Data.Odbc
Imports System.IO

' Word lists: files of one word a line, and data-bound dictionaries read through ODBC. A preset
' keeps the settings only; the words are read when a mask uses them.

<Serializable(), TypeConverter(GetType(ExpandableObjectConverter))>
Public Class Dictionary

    ''' <summary>
    ''' Holds the cached result of Words. It is NonSerialized, so a saved preset carries only the
    ''' settings. Nothing means the file must be read again on the next call.
    ''' </summary>
    <NonSerialized()> Private vWords As String()
    Private vPath As String = ""
    Private vMinLength As Integer = 1
    Private vMaxLength As Integer = 100

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each value goes through its property, and every setter clears the cache, so the file is
    ''' first read on the first Words call.
    ''' </summary>
    Public Sub New(ByVal vName As String, ByVal vFilePath As String, ByVal vMinimum As Integer, ByVal vMaximum As Integer, ByVal vDescription As String)
        Name = vName
        Path = vFilePath
        MinLength = vMinimum
        MaxLength = vMaximum
        Description = vDescription
    End Sub

    <DisplayName("Name"), Description("The name of the dictionary.")>
    Public Property Name As String = ""

    <DisplayName("Path"), Description("The file the words are read from, one word a line.")>
    Public Property Path As String
        Get
            Return vPath
        End Get
        Set(ByVal value As String)
            vPath = value
            ' Clearing the cache makes the next Words call read the new file. The two length
            ' setters do the same, so a changed range is applied on the next read.
            vWords = Nothing
        End Set
    End Property

    <DisplayName("Minimum Word Length"), DefaultValue(1), Description("Shorter words are left out.")>
    Public Property MinLength As Integer
        Get
            Return vMinLength
        End Get
        Set(ByVal value As Integer)
            vMinLength = value
            vWords = Nothing
        End Set
    End Property

    <DisplayName("Maximum Word Length"), DefaultValue(100), Description("Longer words are left out.")>
    Public Property MaxLength As Integer
        Get
            Return vMaxLength
        End Get
        Set(ByVal value As Integer)
            vMaxLength = value
            vWords = Nothing
        End Set
    End Property

    <DisplayName("Description"), DefaultValue(""), Description("A note about the dictionary.")>
    Public Property Description As String = ""

    <DisplayName("In Use"), DefaultValue(True), Description("Whether masks take words from this dictionary.")>
    Public Property InUse As Boolean = True

    ' The words of the file that fit the length range, at most MaxWords of them (trial limit).
    ' A missing file gives no words.
    Friend Function Words() As String()
        If vWords Is Nothing Then
            Dim vList As New List(Of String)
            ' Backslashes become the platform's separator, so a stored path such as
            ' "lists\words.txt" also opens where the separator is '/'.
            Dim vFile As String = vPath.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
            ' A missing file leaves the list empty, and that empty array is cached like any other.
            ' The words stay empty until Path or a length is set again.
            If File.Exists(vFile) Then
                For Each vLine As String In File.ReadAllLines(vFile)
                    Dim vWord As String = vLine.Trim()
                    ' Lines are trimmed and blank ones skipped. Both bounds are inclusive: with
                    ' MinLength 3 and MaxLength 5, "cat" and "horse" are kept, while "at" and
                    ' "horses" are not.
                    If vWord.Length > 0 AndAlso vWord.Length >= vMinLength AndAlso vWord.Length <= vMaxLength Then vList.Add(vWord)
                    ' Reading stops once MaxWords words are kept, so the result is the first
                    ' matching lines in file order, not a random sample.
                    If vList.Count = TrialLimits.MaxWords Then Exit For
                Next
            End If
            vWords = vList.ToArray()
        End If
        Return vWords
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class

<Serializable()>
Public Class CustomDictionariesCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Returns the index at which CollectionBase's list placed the item.
    ''' </summary>
    Public Function Add(ByVal vDictionary As Dictionary) As Integer
        Return List.Add(vDictionary)
    End Function

    Default Public Property Item(ByVal vIndex As Integer) As Dictionary
        Get
            Return CType(List(vIndex), Dictionary)
        End Get
        Set(ByVal value As Dictionary)
            List(vIndex) = value
        End Set
    End Property

End Class

''' <summary>
''' Groups the word-list settings shown in the property grid. Only DefaultDictionary is read when a
''' mask needs words.
''' </summary>
<Serializable()>
Public Class DictionariesOptions

    <Category("Dictionaries"), DisplayName("Default"), Description("The default English dictionary.")>
    Public Property DefaultDictionary As New Dictionary

    <Category("Dictionaries"), DisplayName("Given Names"), Description("Given names. Not available in Trial Version.")>
    Public Property GivenNamesDictionary As New Dictionary

    <Category("Dictionaries"), DisplayName("Family Names"), Description("Family names. Not available in Trial Version.")>
    Public Property FamilyNamesDictionary As New Dictionary

    <Category("Dictionaries"), DisplayName("Movie Characters"), Description("Names of movie characters. Not available in Trial Version.")>
    Public Property MovieCharactersDictionary As New Dictionary

    <Category("Dictionaries"), DisplayName("Custom Dictionaries"), Description("Dictionaries of your own. Not available in Trial Version.")>
    Public Property CustomDictionaries As New CustomDictionariesCollection

    ' An empty collection as at start, for the grid's Reset (see PasswordOptions).
    Private Sub ResetCustomDictionaries()
        ' Reset puts a new empty collection in place rather than clearing the old one, so a
        ' reference to the old collection held elsewhere keeps its items.
        CustomDictionaries = New CustomDictionariesCollection
    End Sub

    ''' <summary>
    ''' By the ShouldSerialize naming convention, the property grid and designer serialization treat
    ''' the collection as changed only when it holds at least one dictionary.
    ''' </summary>
    Private Function ShouldSerializeCustomDictionaries() As Boolean
        Return CustomDictionaries.Count > 0
    End Function

    ' Trial: only the Default dictionary gives words.
    Friend Function Words() As String()
        ' A missing or unused Default dictionary yields an empty array rather than Nothing, so
        ' CollectWords can still add the data-bound words to it.
        If DefaultDictionary Is Nothing OrElse Not DefaultDictionary.InUse Then Return New String() {}
        ' The given-names, family-names, movie-characters and custom dictionaries are not read
        ' here, whatever their InUse setting.
        Return DefaultDictionary.Words()
    End Function

End Class

''' <summary>
''' Holds the settings of a query-backed word list. Unlike Dictionary it keeps no cache, so each
''' Words call opens a new connection and runs the query again.
''' </summary>
<Serializable(), TypeConverter(GetType(ExpandableObjectConverter))>
Public Class DBDictionary

    <DisplayName("Name"), Description("The name of the dictionary.")>
    Public Property Name As String = "Data-Bound Dictionary"

    <DisplayName("Connection String"), Description("The ODBC connection string, e.g. Driver=SQLite3;Database=/path/words.db")>
    Public Property ConnectionString As String = ""

    <DisplayName("Query"), Description("The SQL query; the first column of its records gives the words. In Trial Version at most 5 records are read.")>
    Public Property Query As String = ""

    <DisplayName("In Use"), Description("Whether masks take words from this dictionary.")>
    Public Property InUse As Boolean = True

    ' The first column of the query's first MaxRecords records.
    Friend Function Words() As String()
        Dim vList As New List(Of String)
        ' The connection, command and reader sit in Using blocks, so they are disposed in reverse
        ' order even when an exception leaves the method. The exception itself goes on to the
        ' caller, CollectWords.
        Using vConnection As New OdbcConnection(ConnectionString)
            vConnection.Open()
            Using vCommand As New OdbcCommand(Query, vConnection)
                Using vReader As OdbcDataReader = vCommand.ExecuteReader()
                    Dim vRecords As Integer = 0
                    ' The count test comes before Read, so no record past the limit is fetched.
                    ' Records with a null first column still count: first columns null, "a", "b",
                    ' "c", "d", "e" give the four words a to d.
                    While vRecords < TrialLimits.MaxRecords AndAlso vReader.Read()
                        vRecords += 1
                        ' CStr turns a non-text first column, such as a number, into its text
                        ' form.
                        If Not vReader.IsDBNull(0) Then vList.Add(CStr(vReader(0)))
                    End While
                End Using
            End Using
        End Using
        Return vList.ToArray()
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class

<Serializable()>
Public Class DBDictionariesCollection
    Inherits CollectionBase

    Public Function Add(ByVal vDictionary As DBDictionary) As Integer
        Return List.Add(vDictionary)
    End Function

    Default Public Property Item(ByVal vIndex As Integer) As DBDictionary
        Get
            Return CType(List(vIndex), DBDictionary)
        End Get
        Set(ByVal value As DBDictionary)
            List(vIndex) = value
        End Set
    End Property

End Class

<Serializable()>
Public Class DBDictionariesOptions

    <Category("Dictionaries"), DisplayName("Data-Bound Dictionaries"), Description("Dictionaries whose words come from a database query through ODBC.")>
    Public Property Dictionaries As New DBDictionariesCollection

    ' An empty collection as at start, for the grid's Reset (see PasswordOptions).
    Private Sub ResetDictionaries()
        Dictionaries = New DBDictionariesCollection
    End Sub

    ''' <summary>
    ''' As with the custom dictionaries, an empty collection is neither shown as changed nor
    ''' serialized.
    ''' </summary>
    Private Function ShouldSerializeDictionaries() As Boolean
        Return Dictionaries.Count > 0
    End Function

End Class
