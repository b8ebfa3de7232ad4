Imports System.Configuration
Imports System.Net

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Update Check "

    ''' <summary>
    ''' Asks the update source named by the UpdateSource setting of the program's .config file for
    ''' the latest version: its first line is the version, its second the download page. Every
    ''' answer is recorded as LastUpdateCheck.
    ''' </summary>
    Private Function GetLatestVersion(ByRef vDownloadPage As String) As Version
        Dim vLines() As String = Split(Replace(New WebClient().DownloadString(ConfigurationManager.AppSettings("UpdateSource")), vbCr, ""), vbLf)
        SetKeyValue(frmOptions.SettingsKey, "LastUpdateCheck", Now.ToString)
        vDownloadPage = vLines(1).Trim
        Return New Version(vLines(0).Trim)
    End Function

    Private Function OfferUpdate(ByVal vLatest As Version, ByVal vDownloadPage As String) As Boolean
        If vLatest <= New Version(Application.ProductVersion) Then Return False
        If MsgBox("Password Generator " & vLatest.ToString & " is available (you have " & Application.ProductVersion & "). Would you like to open the download page?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Check for Updates") = MsgBoxResult.Yes Then
            OpenAddress(vDownloadPage)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Opens a web or mail address with the desktop's handler. Mono 6.8's Process.Start of an
    ''' address fails before it reaches xdg-open (Cannot find the specified file), so on Unix
    ''' xdg-open is started with the address itself, quoted as one argument.
    ''' </summary>
    Friend Sub OpenAddress(ByVal vAddress As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start("xdg-open", """" & vAddress & """")
        Else
            Process.Start(vAddress)
        End If
    End Sub

    ''' <summary>
    ''' Opens the help at a navigator (Index, Find) or a topic's page. Mono 6.8's ShowHelp
    ''' overloads with a navigator do nothing; only ShowHelp(parent, url) starts the viewer, so on
    ''' Unix the help opens there (its own Index and Search serve), at the page as xchm takes it.
    ''' </summary>
    Friend Sub OpenHelp(ByVal vNavigator As HelpNavigator, Optional ByVal vTopic As String = Nothing)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Help.ShowHelp(Me, "file:" & Application.StartupPath & "\pg2005.chm#xchm:/" & vTopic)
        Else
            Help.ShowHelp(Me, Application.StartupPath & "\pg2005.chm", vNavigator, vTopic)
        End If
    End Sub

    Public Sub CheckForUpdates()
        Dim vDownloadPage As String = ""
        Try
            If Not OfferUpdate(GetLatestVersion(vDownloadPage), vDownloadPage) Then
                MsgBox("You have the latest version of Password Generator (" & Application.ProductVersion & ").", MsgBoxStyle.Information, "Check for Updates")
            End If
        Catch ex As Exception
            MsgBox("The update information cannot be reached: " & ex.Message, MsgBoxStyle.Exclamation, "Check for Updates")
        End Try
    End Sub

    ''' <summary>
    ''' Checks at start when no check is recorded or the last one is over a week old, and speaks
    ''' only of a newer version.
    ''' </summary>
    Public Sub CheckForUpdatesAtStart()
        If Not vNoLastUpdateCheck AndAlso Now.Subtract(vLastUpdateCheck).TotalDays <= 7 Then Exit Sub
        Dim vDownloadPage As String = ""
        Try
            OfferUpdate(GetLatestVersion(vDownloadPage), vDownloadPage)
        Catch
        End Try
    End Sub

#End Region

End Class
