Imports System.Configuration
Imports System.IO

''' <summary>
''' The update check at start (frmMain.CheckForUpdatesAtStart) against the update server's
''' stand-in, a latest.txt file named by the UpdateSource setting of the tests' own .config file.
''' </summary>
<TestFixture()> _
Public Class UpdateTests

    <Test()> _
    Public Sub StartCheckAtTheSameVersionRecordsTheCheckAndSaysNothing()
        ' The program's version, as its own code sees Application.ProductVersion
        Dim vMain As frmMain = StartProgram()
        Dim vVersion As String = vMain.ProductVersion
        Dim vLatest As String = New Uri(ConfigurationManager.AppSettings("UpdateSource")).LocalPath
        File.WriteAllText(vLatest, vVersion & vbLf & "http://www.vendor.example/Products/PasswordGenerator/download.aspx" & vbLf)
        Main.vNoLastUpdateCheck = True
        Dim vBefore As Date = Now.AddSeconds(-1)

        ' A newer version would stop here on its message box.
        vMain.CheckForUpdatesAtStart()

        File.Delete(vLatest)
        Dim vChecked As String = GetKeyValue(frmOptions.SettingsKey, "LastUpdateCheck", False)
        Assert.IsNotEmpty(vChecked, "no check recorded")
        Assert.GreaterOrEqual(CDate(vChecked), vBefore)
    End Sub

End Class
