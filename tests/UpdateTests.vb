Option Strict Off

Imports System.Configuration
Imports System.IO
Imports NUnit.Framework
Imports Password_Generator

''' <summary>
''' The update check at start (frmMain.CheckForUpdatesAtStart) against the update server's
''' stand-in, a latest.txt file named by the UpdateSource setting of the test's own .config file.
''' </summary>
<TestFixture()> _
Public Class UpdateTests

    <Test()> _
    Public Sub StartCheckAtTheSameVersionRecordsTheCheckAndSaysNothing()
        ' The program's version, as its own code sees Application.ProductVersion
        Dim vMain As frmMain = StartProgram()
        Dim vVersion As String = vMain.ProductVersion
        Dim vLatest As String = Path.Combine(Path.GetTempPath(), "pg2005-latest-test.txt")
        File.WriteAllText(vLatest, vVersion & vbLf & "http://www.vendor.example/Products/PasswordGenerator/download.aspx" & vbLf)
        Dim vConfig As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        vConfig.AppSettings.Settings.Remove("UpdateSource")
        vConfig.AppSettings.Settings.Add("UpdateSource", New Uri(vLatest).AbsoluteUri)
        vConfig.Save()
        ConfigurationManager.RefreshSection("appSettings")
        Main.vNoLastUpdateCheck = True
        Dim vBefore As Date = Now.AddSeconds(-1)

        ' A newer version would stop here on its message box.
        vMain.CheckForUpdatesAtStart()

        Dim vChecked As String = GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(vVersion, 8) & "\\Settings\\Misc\\", "LastUpdateCheck", False)
        File.Delete(vLatest)
        Assert.GreaterOrEqual(CDate(vChecked), vBefore)
    End Sub

End Class
