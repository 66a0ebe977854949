Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' The conversion wizard (UpgradeInterface, Converter, SPSMUPG) on the older simulation in Data/Upgrade: CPRVER 16.0,
' the unknown parameter OLDPARM, difference files marking GROWTH 1.050 and the variant CHILDBEN 1500.00.
' The modal windows the code opens are answered by a timer that ticks inside their message loop.
Public Class UpgradeTests

    ''' <summary>
    ''' A new temporary folder for each test, since xUnit makes a new instance of the class for
    ''' every test, so a test can rewrite or delete its copies without affecting another test.
    ''' </summary>
    Private ReadOnly m_strDir As String = TestEnvironment.NewTemporaryFolder()
    Private ReadOnly m_colMessages As New List(Of String)

    ''' <summary>
    ''' Copies every file of Data/Upgrade into the test's folder and makes that folder the
    ''' simulation directory, so each open and each wizard run reads and writes only there.
    ''' </summary>
    Public Sub New()
        TestEnvironment.Prepare()
        g_blnEnableConversion = True
        For Each strFile As String In Directory.GetFiles(Path.Combine(TestEnvironment.DataFolder, "Upgrade"))
            File.Copy(strFile, Path.Combine(m_strDir, Path.GetFileName(strFile)))
        Next
        g_strSimulationDirectory = m_strDir
    End Sub

    ''' <summary>
    ''' File dialogs get m_strDir joined with strSaveAs, so "new" names the new simulation's files
    ''' new.*. With the default "", Path.Combine gives the folder itself. Any other window is noted
    ''' by its type name and closed.
    ''' </summary>
    Private Sub AnswerModals(ByVal action As Action, Optional ByVal strSaveAs As String = "")
        TestEnvironment.AnswerModals(action, m_colMessages, Path.Combine(m_strDir, strSaveAs))
    End Sub

    ''' <summary>
    ''' The wizard is set up to convert old.cpr in the test folder from 16.0 to 17.0.
    ''' </summary>
    Private Function NewWizard() As UpgradeInterface
        Dim frmWizard As New UpgradeInterface
        frmWizard.strOldVersion = "16.0"
        frmWizard.strNewVersion = "17.0"
        frmWizard.strPath = m_strDir
        frmWizard.strFileName = "old.cpr"
        Return frmWizard
    End Function

    ''' <summary>
    ''' Calls the wizard's non-public instance method of that name through reflection and returns
    ''' its result, which is Nothing for a Sub.
    ''' </summary>
    Private Shared Function RunPrivate(ByVal frmWizard As UpgradeInterface, ByVal strName As String, ParamArray args() As Object) As Object
        Return GetType(UpgradeInterface).GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmWizard, args)
    End Function

    ''' <summary>
    ''' Opens the simulation into a new main window that starts with an empty simulation, as
    ''' TestEnvironment.NewSimulationInMainWindow does before File &gt; New.
    ''' </summary>
    Private Function OpenInMainWindow(ByVal strFileName As String) As MDI
        g_frmMDI = New MDI
        g_frmMDI.m_objSimulation = New SPSM.Simulation("", "")
        AnswerModals(Sub() g_frmMDI.OpenExistingSimulation(m_strDir, strFileName, True))
        Return g_frmMDI
    End Function

    <Fact>
    Public Sub OpeningAnOlderSimulationWithDifferenceFilesStartsTheWizard()
        OpenInMainWindow("old.cpr")
        ' The second window, the wizard, is closed by the timer after its type name is noted,
        ' which is why only the start of the note is checked.
        Assert.Equal(g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE, m_colMessages(0))
        Assert.StartsWith("UpgradeInterface", m_colMessages(1))
    End Sub

    <Fact>
    Public Sub OpeningAnOlderClassicSimulationGivesItsMessage()
        ' "*.?pd" matches the difference files (.cpd, .apd, .mpd). Without them the older
        ' simulation gives MDI_SIM_OLDER instead of starting the wizard.
        For Each strFile As String In Directory.GetFiles(m_strDir, "*.?pd")
            File.Delete(strFile)
        Next
        OpenInMainWindow("old.cpr")
        Assert.Equal({g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE, g_objResources.GetString("MDI_SIM_OLDER")}, m_colMessages.ToArray)
    End Sub

    <Fact>
    Public Sub OpeningASimulationWithABlankVersionGivesItsMessage()
        Dim strCpr As String = Path.Combine(m_strDir, "old.cpr")
        ' Only the version's value is removed, leaving a bare CPRVER line. The previous version is
        ' cleared too, and the expected message is MDI_SIM_PREDATES.
        File.WriteAllText(strCpr, File.ReadAllText(strCpr).Replace("CPRVER           16.0", "CPRVER"))
        g_strPrevSPSMVersion = ""
        OpenInMainWindow("old.cpr")
        Assert.Equal({g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE, g_objResources.GetString("MDI_SIM_PREDATES")}, m_colMessages.ToArray)
    End Sub

    <Fact>
    Public Sub WizardStepsWriteTheNewSimulationWithTheChangedValuesAndItOpens()
        Dim frmWizard As UpgradeInterface = NewWizard()
        ' GoToStep 1 runs the steps through to the Save As dialog, which is given m_strDir\new.
        ' The log names the unknown OLDPARM with its file and reports step 7 passed.
        AnswerModals(Sub() RunPrivate(frmWizard, "GoToStep", 1), "new")
        Assert.Contains("old.cpr - OLDPARM", frmWizard.strConversionLog)
        Assert.Contains(String.Format(g_objResources.GetString("UPG_PASSED_STEP_NUM"), 7), frmWizard.strConversionLog)
        Assert.Equal({String.Format(g_objResources.GetString("UPG_SAVED_FILES_TO"), m_strDir & "\new")}, m_colMessages.ToArray)
        For Each strFile As String In {"new.cpr", "new.apr", "new_B.mpr", "new_V.mpr", "new.cpd", "new.apd", "new_B.mpd", "new_V.mpd"}
            Assert.True(File.Exists(Path.Combine(m_strDir, strFile)), strFile)
        Next
        Assert.Contains("CPRVER           17.0", File.ReadAllText(Path.Combine(m_strDir, "new.cpr")))
        ' The values marked in the difference files are carried over, while the base child benefit
        ' keeps its reference 1200.00.
        Assert.Contains("GROWTH          1.050", File.ReadAllText(Path.Combine(m_strDir, "new.apr")))
        Assert.Contains("CHILDBEN      1500.00", File.ReadAllText(Path.Combine(m_strDir, "new_V.mpr")))
        Assert.Contains("CHILDBEN      1200.00", File.ReadAllText(Path.Combine(m_strDir, "new_B.mpr")))

        Dim frmMain As MDI = OpenInMainWindow("new.cpr")
        Assert.Equal("new", frmMain.m_objSimulation.Name)
        Assert.Equal("1500.00", frmMain.m_objSimulation.VariantTaxTransferParameters("CHILDBEN").Value.Trim)
    End Sub

    ' Options' format check on loading: the default files of the reference folder are read and checked without a message.
    <Fact>
    Public Sub WizardWithTheFormatCheckOnLoadingWritesTheNewSimulation()
        ' Globals outlive the test in this process, so the option is reset in Finally even when
        ' the wizard throws.
        g_blnEnableFormatCheckOnLoadingSim = True
        Try
            AnswerModals(Sub() RunPrivate(NewWizard(), "GoToStep", 1), "new")
        Finally
            g_blnEnableFormatCheckOnLoadingSim = False
        End Try
        Assert.Equal({String.Format(g_objResources.GetString("UPG_SAVED_FILES_TO"), m_strDir & "\new")}, m_colMessages.ToArray)
        Assert.Contains("CHILDBEN      1500.00", File.ReadAllText(Path.Combine(m_strDir, "new_V.mpr")))
    End Sub

    <Fact>
    Public Sub StepTwoRefusesBaseMethodThree()
        Dim strCpr As String = Path.Combine(m_strDir, "old.cpr")
        ' With BASMETH 3 the wizard shows the glass-box check and then the aborted message, and
        ' writes no new.cpr.
        File.WriteAllText(strCpr, File.ReadAllText(strCpr).Replace("BASMETH             2", "BASMETH             3"))
        Dim frmWizard As UpgradeInterface = NewWizard()
        AnswerModals(Sub() RunPrivate(frmWizard, "GoToStep", 1))
        Assert.Equal({g_objResources.GetString("UPG_BASMETH_GLASSBOX_CHECK"), g_objResources.GetString("UPG_ABORTED")}, m_colMessages.ToArray)
        Assert.False(File.Exists(Path.Combine(m_strDir, "new.cpr")))
    End Sub

    <Fact>
    Public Sub ConversionLogShowsTheLog()
        Dim frmWizard As UpgradeInterface = NewWizard()
        Dim strShown As String = ""
        ' Step one runs on its own here. It fills strConversionLog, which includes OLDPARM.
        Assert.True(CBool(RunPrivate(frmWizard, "DoStep1")))
        ' A timer of its own reads the ConversionLog's text before closing it.
        ' TestEnvironment.AnswerModals would note only a control text longer than 40 characters.
        Dim tmrRead As New Timer With {.Interval = 200}
        AddHandler tmrRead.Tick, Sub()
                                     For Each frm As Form In Application.OpenForms
                                         If TypeOf frm Is ConversionLog Then
                                             strShown = CType(frm, ConversionLog).txtLog.Text
                                             frm.Close()
                                             Exit For
                                         End If
                                     Next
                                 End Sub
        tmrRead.Start()
        ' The click handler gets the wizard as sender. The timer ticks inside the log window's
        ' modal loop and closes it, so this call returns.
        RunPrivate(frmWizard, "btnViewConversionLog_Click", frmWizard, EventArgs.Empty)
        tmrRead.Stop()
        Assert.Equal(frmWizard.strConversionLog, strShown)
        Assert.Contains("OLDPARM", strShown)
    End Sub

End Class
