Imports Microsoft.Win32

''' <summary>
''' Registry, array and table helpers shared by the forms.
''' </summary>
Module MiscFunctions

    ''' <summary>
    ''' Opens a key under HKEY_CURRENT_USER for writing, creating it when it is missing.
    ''' </summary>
    Public Function GetKey(ByVal vSubKey As String) As RegistryKey
        Return Registry.CurrentUser.CreateSubKey(vSubKey)
    End Function

    ''' <summary>
    ''' Reads a value as text; a missing value gives "".
    ''' </summary>
    Public Function GetKeyValue(ByVal vSubKey As String, ByVal vName As String, ByVal vCreate As Boolean) As String
        Dim vKey As RegistryKey = Registry.CurrentUser.OpenSubKey(vSubKey)
        If vKey Is Nothing Then Return ""
        Dim vValue As Object = vKey.GetValue(vName)
        vKey.Close()
        If vValue Is Nothing Then Return ""
        Return CStr(vValue)
    End Function

    Public Sub SetKeyValue(ByVal vSubKey As String, ByVal vName As String, ByVal vValue As Object)
        Dim vKey As RegistryKey = GetKey(vSubKey)
        ' Enums are kept by their number, so they read back with CInt.
        If TypeOf vValue Is [Enum] Then vValue = CInt(vValue)
        vKey.SetValue(vName, CStr(vValue))
        vKey.Close()
    End Sub

    Public Function ItemExists(ByVal vArray() As String, ByVal vItem As String) As Boolean
        If vArray Is Nothing Then Return False
        Return Array.IndexOf(vArray, vItem) > -1
    End Function

    Public Function DeleteFromArray(ByVal vArray() As String, ByVal vItem As String) As String()
        Dim vList As New ArrayList(vArray)
        vList.Remove(vItem)
        Return CType(vList.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' Every cell value of the table, row by row.
    ''' </summary>
    Public Function DataTableToArray(ByVal vTable As DataTable) As Object()
        Dim vList As New ArrayList
        For Each vRow As DataRow In vTable.Rows
            vList.AddRange(vRow.ItemArray)
        Next
        Return vList.ToArray()
    End Function

    Public Function ArrayToString(ByVal vArray() As String, ByVal vSeparator As String) As String
        Return String.Join(vSeparator, vArray)
    End Function

End Module
