Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Sets the program's globals as Main does, with the stand-in model data of stubs/.
Friend Module TestEnvironment

    Friend ReadOnly RepositoryRoot As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."))
    Friend ReadOnly DataFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")
    Friend ReadOnly SPSDFolder As String = Path.Combine(RepositoryRoot, "stubs", "SPSD")
    Friend ReadOnly Win32Folder As String = Path.Combine(RepositoryRoot, "stubs", "SPSM", "win32")

    Private m_blnPrepared As Boolean

    Friend Sub Prepare()
        ' Main's cultures, on the thread that runs the test.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fr-FR")
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("en")
        If m_blnPrepared Then Exit Sub
        ' The module's resource manager takes the assembly that first uses the module: in the
        ' program that is the program itself, here it is the tests.
        SPSM.g_objResources = New Resources.ResourceManager("VisualSPSM.Resources", GetType(SPSM).Assembly)
        SPSM.g_strInterfaceLanguage = "en"
        SPSM.g_strSPSMVersion = "17.0"
        SPSM.g_strSPSDPath = SPSDFolder
        SPSM.g_strSPSMPath = Path.Combine(RepositoryRoot, "stubs", "SPSM")
        SPSM.g_strSPSMWin32Path = Win32Folder
        SPSM.g_strMDI_CURRENT_EXECUTABLE_PATH = Win32Folder
        SPSM.g_strMDI_CURRENT_EXECUTABLE = "SPSM.EXE"
        SPSM.g_intBASMETH = 2
        SPSM.g_BaseYear = "2005"
        ' Settings (simulation folder, recent simulations) go under a key of the tests' own.
        SPSM.g_strApplicationKey = "VisualSPSM 17.0 tests"
        SPSM.g_intVARMETH = 2
        SPSM.LocalizeResources()
        m_blnPrepared = True
    End Sub

    ' The main window with a new simulation from the reference files: File > New simulation, its
    ' dialog answered with OK.
    Friend Function NewSimulationInMainWindow(ByVal colMessages As List(Of String)) As MDI
        Prepare()
        g_strSimulationDirectory = NewTemporaryFolder()
        g_frmMDI = New MDI
        g_frmMDI.m_objSimulation = New SPSM.Simulation("", "")
        AnswerModals(Sub() g_frmMDI.mnuFileNewSimulation.PerformClick(), colMessages, "",
                     Sub(frm) CType(frm, NewSimulation).btnOK.PerformClick())
        Return g_frmMDI
    End Function

    ' Runs action while a timer answers every modal window: a message box is noted in colMessages and
    ' closed (or given the answer enuMessageAnswer), a file dialog gets the name strFile (or is
    ' cancelled when it is Nothing), any other window goes to answerForm, or is noted by type and
    ' closed.
    Friend Sub AnswerModals(ByVal action As Action, ByVal colMessages As List(Of String), Optional ByVal strFile As String = "", Optional ByVal answerForm As Action(Of Form) = Nothing, Optional ByVal enuMessageAnswer As DialogResult = DialogResult.None)
        Dim tmrAnswer As New Timer With {.Interval = 200}
        AddHandler tmrAnswer.Tick, Sub()
                                       For Each frm As Form In Application.OpenForms
                                           If Not frm.Modal Then Continue For
                                           Dim fldText As FieldInfo = frm.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                           Dim fldOwner As FieldInfo = frm.GetType.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)
                                           If fldText IsNot Nothing Then
                                               colMessages.Add(CStr(fldText.GetValue(frm)))
                                               If enuMessageAnswer = DialogResult.None Then frm.Close() Else frm.DialogResult = enuMessageAnswer
                                           ElseIf fldOwner IsNot Nothing AndAlso TypeOf fldOwner.GetValue(frm) Is FileDialog Then
                                               Dim objDialog As Object = fldOwner.GetValue(frm)
                                               ' No file: the dialog is cancelled.
                                               If strFile Is Nothing Then
                                                   CType(GetType(FileDialog).GetField("cancelButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objDialog), Button).PerformClick()
                                                   Exit For
                                               End If
                                               Dim cboName As ComboBox = CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objDialog), ComboBox)
                                               cboName.Text = strFile
                                               CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objDialog), Button).PerformClick()
                                           ElseIf answerForm IsNot Nothing Then
                                               answerForm(frm)
                                           Else
                                               colMessages.Add(frm.GetType.Name & ": " & frm.Controls.Cast(Of Control).Select(Function(c) c.Text).FirstOrDefault(Function(s) s.Length > 40))
                                               frm.Close()
                                           End If
                                           Exit For
                                       Next
                                   End Sub
        tmrAnswer.Start()
        Try
            action()
        Finally
            tmrAnswer.Stop()
            tmrAnswer.Dispose()
        End Try
    End Sub

    Friend Function NewTemporaryFolder() As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "vspsm-test-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

End Module
