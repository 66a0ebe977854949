Imports System.Globalization
Imports Xunit

' The French interface as Main sets it: the chosen language's UI culture, the global strings read
' again (LocalizeResources), then the main window built.
Public Class FrenchInterfaceTests

    <Fact>
    Public Sub MainWindowMenusAndGlobalStringsAreFrench()
        TestEnvironment.Prepare()
        g_strInterfaceLanguage = "fr"
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(g_strInterfaceLanguage)
        Try
            SPSM.LocalizeResources()
            Using frmMain As New MDI
                Assert.Equal("&Fichier", frmMain.mnuFile.Text)
            End Using
            Assert.Equal("Quantités", g_strMDI_QUANTITIES)
        Finally
            g_strInterfaceLanguage = "en"
            Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("en")
            SPSM.LocalizeResources()
        End Try
    End Sub

End Class
