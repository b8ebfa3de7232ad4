Imports System.IO
Imports System.Runtime.Serialization.Formatters.Soap

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Presets "

    ' Each preset holds one of the engine's option objects, written with the SOAP formatter. An
    ' empty path asks for a file; a given path is read or written silently, and a missing file is
    ' passed over, as with the mask lists.

    Private Sub OpenGroupPreset(ByVal vPath As String)
        ' OpenPreset returns Nothing when the dialog is cancelled, the file is missing or the file
        ' cannot be read, and the current options are then kept unchanged.
        Dim vPreset As Object = OpenPreset(Of DPGEngine.CharacterGroupsOptions)(vPath, "cgp", "Character Group Presets")
        If vPreset Is Nothing Then Exit Sub
        ' The engine's object is replaced first and the grid is then pointed at it, because the
        ' grid would otherwise still hold the old object and its edits would not reach the engine.
        vEngine.CharacterGroups = vPreset
        pgvCharacterGroups.SelectedObject = vEngine.CharacterGroups
    End Sub

    Private Sub SaveGroupPreset(ByVal vPath As String)
        ' The engine's current object is written as it stands; an empty path asks for the file
        ' name first.
        SavePreset(vPath, "cgp", "Character Group Presets", vEngine.CharacterGroups)
    End Sub

    Private Sub OpenDictionaryPreset(ByVal vPath As String)
        Dim vPreset As Object = OpenPreset(Of DPGEngine.DictionariesOptions)(vPath, "dyp", "Dictionary Presets")
        If vPreset Is Nothing Then Exit Sub
        vEngine.Dictionaries = vPreset
        pgvDictionaries.SelectedObject = vEngine.Dictionaries
    End Sub

    Private Sub SaveDictionaryPreset(ByVal vPath As String)
        SavePreset(vPath, "dyp", "Dictionary Presets", vEngine.Dictionaries)
    End Sub

    Private Sub OpenDBDictionaryPreset(ByVal vPath As String)
        Dim vPreset As Object = OpenPreset(Of DPGEngine.DBDictionariesOptions)(vPath, "dbdyp", "Data-Bound Dictionary Presets")
        If vPreset Is Nothing Then Exit Sub
        vEngine.DBDictionaries = vPreset
        pgvDBDictionaries.SelectedObject = vEngine.DBDictionaries
    End Sub

    Private Sub SaveDBDictionaryPreset(ByVal vPath As String)
        SavePreset(vPath, "dbdyp", "Data-Bound Dictionary Presets", vEngine.DBDictionaries)
    End Sub

    Private Sub OpenPronounceablePreset(ByVal vPath As String)
        Dim vPreset As Object = OpenPreset(Of DPGEngine.Pronounceable)(vPath, "pnp", "Pronounceable Presets")
        If vPreset Is Nothing Then Exit Sub
        vEngine.PronounceableOptions = vPreset
        pgvPronounceable.SelectedObject = vEngine.PronounceableOptions
    End Sub

    Private Sub SavePronounceablePreset(ByVal vPath As String)
        SavePreset(vPath, "pnp", "Pronounceable Presets", vEngine.PronounceableOptions)
    End Sub

    ''' <summary>
    ''' Reads a preset; Nothing when no file was chosen, the file is missing or cannot be read
    ''' as a preset of this kind.
    ''' </summary>
    Private Function OpenPreset(Of T)(ByVal vPath As String, ByVal vExt As String, ByVal vName As String) As T
        ' Only an empty path opens the dialog; a given path that does not exist returns Nothing
        ' without any message.
        If vPath = "" Then
            Dim PresetOpenDialog As New OpenFileDialog
            With PresetOpenDialog
                .CheckFileExists = True
                .DefaultExt = vExt
                .Filter = vName & " (*." & vExt & ")|*." & vExt
                .InitialDirectory = Application.StartupPath + "\Presets"
                .Title = "Open " & vName & "..."
            End With
            ' Cancelling the dialog returns Nothing, so the caller keeps its current options.
            If PresetOpenDialog.ShowDialog <> DialogResult.OK Then Return Nothing
            vPath = PresetOpenDialog.FileName
        ElseIf File.Exists(vPath) = False Then
            Return Nothing
        End If

        Dim vStream As Stream = Nothing
        Try
            vStream = New FileStream(vPath, FileMode.Open, FileAccess.Read)
            ' DirectCast throws when the file holds a different kind of object, for example a
            ' dictionary preset opened as a group preset, and that case lands in the Catch like
            ' any unreadable file.
            Return DirectCast(New SoapFormatter().Deserialize(vStream), T)
        Catch ex As Exception
            ' Every failure here, whether opening, deserializing or the cast, is shown to the user
            ' and turned into Nothing rather than thrown.
            MsgBox("The preset " & vPath & " cannot be read: " & ex.Message, MsgBoxStyle.Exclamation)
            Return Nothing
        Finally
            ' Finally runs even after the Return inside Try, so the file is closed on success and
            ' on failure alike.
            If vStream IsNot Nothing Then vStream.Close()
        End Try
    End Function

    Private Sub SavePreset(ByVal vPath As String, ByVal vExt As String, ByVal vName As String, ByVal vPreset As Object)
        If vPath = "" Then
            Dim PresetSaveDialog As New SaveFileDialog
            With PresetSaveDialog
                .AddExtension = True
                .DefaultExt = vExt
                .Filter = vName & " (*." & vExt & ")|*." & vExt
                .InitialDirectory = Application.StartupPath + "\Presets"
                .OverwritePrompt = True
                .Title = "Save " & vName & " as..."
            End With
            ' A cancelled dialog writes nothing.
            If PresetSaveDialog.ShowDialog <> DialogResult.OK Then Exit Sub
            vPath = PresetSaveDialog.FileName
        End If

        ' FileMode.Create empties an existing file before writing. The stream is opened outside
        ' the Try and there is no Catch, so errors from opening or serializing reach the caller;
        ' Finally only closes the stream.
        Dim vStream As New FileStream(vPath, FileMode.Create)
        Try
            Call New SoapFormatter().Serialize(vStream, vPreset)
        Finally
            vStream.Close()
        End Try
    End Sub

#End Region

End Class
