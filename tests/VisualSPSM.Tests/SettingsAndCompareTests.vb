Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Tools > Options, the editor colours, File > Simulation management with the glass-box stand-in, and
' Tools > Compare parameters.
Public Class SettingsAndCompareTests

    ''' <summary>
    ''' Collects the texts that AnswerModals records while answering modal windows.
    ''' </summary>
    Private ReadOnly m_colMessages As New List(Of String)

    ' Every setting Options and the colours dialog write; a test that saves settings puts them back.
    Private Shared ReadOnly SettingKeys() As String = {"SimulationDirectory", "InterfaceLanguage", "OpenTablesAfterExe",
        "IncludeDescriptions", "DefaultRunBase", "DefaultRunVariant", "DefaultRunBaseType", "DefaultRunVariantType",
        "DefaultRunGlassBox", "DefaultGlassBoxEXE", "ExecuteAutoSave", "EnableFormatCheckOnLoadingSim",
        "ControlBackColour", "AdjustmentBackColour", "BaseBackColour", "VariantBackColour", "ModifiedControlColour",
        "ModifiedAdjustmentColour", "ModifiedBaseColour", "ModifiedVariantColour", "ApplyBackgroundColourToTree"}

    Public Sub New()
        TestEnvironment.Prepare()
    End Sub

    ' The settings (under the tests' own key) and config values, and a way to put them back.
    Private Function KeepSettings() As Action
        ' Marks a key that was absent from the settings store, so the restore deletes it instead
        ' of writing a value.
        Const Missing As String = "<missing>"
        Dim colRegistry As New Dictionary(Of String, String)
        Dim colConfig As New Dictionary(Of String, String)
        For Each strKey As String In SettingKeys
            colRegistry(strKey) = GetSetting(g_strApplicationKey, "Startup", strKey, Missing)
            colConfig(strKey) = g_objConfigInfo.GetValue(strKey)
        Next
        ' These are the globals that Options sets beside the stored settings. They are captured
        ' here so the restore puts them back too.
        Dim blnOpenTables As Boolean = g_blnOpenTablesAfterExe
        Dim blnAutoSave As Boolean = g_blnExecuteAutoSave
        Dim blnFormatCheck As Boolean = g_blnEnableFormatCheckOnLoadingSim
        Dim intBase As Integer = g_intBASMETHDefault
        Dim intVariant As Integer = g_intVARMETHDefault
        Dim blnGlassBox As Boolean = g_blnUseGlassBoxEXEDefault
        Dim strGlassBox As String = g_strGlassBoxEXEDefault
        Dim strMRS As String = g_strMRSFileLocationDefault
        ' The returned closure holds the captured values. It writes each setting back, deletes the
        ' ones that were missing, and sets a config value only where it differs from the one kept.
        Return Sub()
                   For Each strKey As String In SettingKeys
                       If colRegistry(strKey) = Missing Then
                           Try
                               ' DeleteSetting throws when the key is not there, and the empty
                               ' Catch ignores that.
                               DeleteSetting(g_strApplicationKey, "Startup", strKey)
                           Catch
                           End Try
                       Else
                           SaveSetting(g_strApplicationKey, "Startup", strKey, colRegistry(strKey))
                       End If
                       If g_objConfigInfo.GetValue(strKey) <> colConfig(strKey) Then g_objConfigInfo.SetValue(strKey, colConfig(strKey))
                   Next
                   g_blnOpenTablesAfterExe = blnOpenTables
                   g_blnExecuteAutoSave = blnAutoSave
                   g_blnEnableFormatCheckOnLoadingSim = blnFormatCheck
                   g_intBASMETHDefault = intBase
                   g_intVARMETHDefault = intVariant
                   g_blnUseGlassBoxEXEDefault = blnGlassBox
                   g_strGlassBoxEXEDefault = strGlassBox
                   g_strMRSFileLocationDefault = strMRS
               End Sub
    End Function

    ' A new folder holding links glass.exe and GLASS.EXE to the glass-box stand-in, as stubs/GlassBox
    ' does; the first is the one to choose.
    Private Function GlassBoxInNewFolder() As String
        Dim strFolder As String = TestEnvironment.NewTemporaryFolder()
        ' The two links point to the same file under both spellings of the name.
        For Each strName As String In {"GLASS.EXE", "glass.exe"}
            Dim objLink As Process = Process.Start("ln", "-s """ & Path.Combine(TestEnvironment.RepositoryRoot, "stubs", "GlassBox", "glass.exe") & """ """ & Path.Combine(strFolder, strName) & """")
            ' The loop waits for ln to finish, so each link exists before the returned path is
            ' used.
            objLink.WaitForExit()
        Next
        Return Path.Combine(strFolder, "glass.exe")
    End Function

    <Fact>
    Public Sub OptionsShowAndKeepTheSettingsCancelKeepsTheOldAndAMissingFolderIsRefused()
        Dim restore As Action = KeepSettings()
        Dim strOldDirectory As String = g_strSimulationDirectory
        Try
            Dim strFolder As String = TestEnvironment.NewTemporaryFolder()
            g_strSimulationDirectory = strFolder
            g_blnOpenTablesAfterExe = True
            ' The stored value 2 shows as combo index 1, as asserted below, so the index is the
            ' value minus 1. Index 2, chosen further on, is therefore stored as 3.
            g_intBASMETHDefault = 2
            g_intVARMETHDefault = 2

            ' OK keeps what was changed: no tables after a run, alternate base with the glass box.
            Dim frmOptions As New Options
            ' Show, not ShowDialog, is used so the test can set the form's controls and then press
            ' its buttons.
            frmOptions.Show()
            Assert.Equal(strFolder, frmOptions.txtCurrentWorkingDirectory.Text)
            Assert.True(frmOptions.chkOpenTablesAfterExe.Checked)
            Assert.Equal(1, frmOptions.cboBase.SelectedIndex)
            frmOptions.chkOpenTablesAfterExe.Checked = False
            frmOptions.cboBase.SelectedIndex = 2
            frmOptions.chkGlassBox.Checked = True
            frmOptions.txtGlassBoxLocation.Text = GlassBoxInNewFolder()
            TestEnvironment.AnswerModals(Sub() frmOptions.btnOK.PerformClick(), m_colMessages)
            Assert.Empty(m_colMessages)
            ' OK disposes the form once the settings have passed its checks.
            Assert.True(frmOptions.IsDisposed)
            Assert.False(g_blnOpenTablesAfterExe)
            ' The setting is also written to the store as the text "False".
            Assert.Equal("False", GetSetting(g_strApplicationKey, "Startup", "OpenTablesAfterExe"))
            Assert.Equal(3, g_intBASMETHDefault)
            Assert.Equal("3", GetSetting(g_strApplicationKey, "Startup", "DefaultRunBaseType"))
            Assert.Equal("True", GetSetting(g_strApplicationKey, "Startup", "DefaultRunGlassBox"))

            ' Cancel keeps the old values.
            frmOptions = New Options
            frmOptions.Show()
            ' The new form reads the value saved by the OK above.
            Assert.False(frmOptions.chkOpenTablesAfterExe.Checked)
            frmOptions.chkOpenTablesAfterExe.Checked = True
            TestEnvironment.AnswerModals(Sub() frmOptions.btnCancel.PerformClick(), m_colMessages)
            ' Cancel leaves both the global and the store as OK left them.
            Assert.False(g_blnOpenTablesAfterExe)
            Assert.Equal("False", GetSetting(g_strApplicationKey, "Startup", "OpenTablesAfterExe"))

            ' The dialog does not close while the simulation folder does not exist.
            g_strSimulationDirectory = Path.Combine(strFolder, "gone")
            frmOptions = New Options
            frmOptions.Show()
            TestEnvironment.AnswerModals(Sub() frmOptions.btnCancel.PerformClick(), m_colMessages)
            ' The missing folder gives one message, and the form stays open.
            Assert.Equal({g_objResources.GetString("SIM_DIR_NOT_EXIST")}, m_colMessages)
            Assert.False(frmOptions.IsDisposed)
            g_strSimulationDirectory = strFolder
            ' With the folder back, Cancel closes and disposes the form.
            frmOptions.btnCancel.PerformClick()
            Assert.True(frmOptions.IsDisposed)
        Finally
            ' The directory is restored first, then the settings and the globals.
            g_strSimulationDirectory = strOldDirectory
            restore()
        End Try
    End Sub

    <Fact>
    Public Sub ChosenEditorColourIsKeptAndRecoloursTheOpenEditorAndModifiedNodes()
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        Dim restore As Action = KeepSettings()
        Try
            ' PHASEINC is modified so its tree node takes the modified colour that is checked at
            ' the end.
            frmMain.SetParameterValue(g_enuParameterCategory.BaseTaxTransferParameter, "PHASEINC", "35000")
            Dim tnNode As TreeNode = frmMain.FindTreeNode(frmMain.treBTTParams.Nodes(0), "PHASEINC")
            Dim frmEditor As ParameterEditor = CType(frmMain.OpenParameterForm(tnNode, frmMain.m_objSimulation.BaseTaxTransferParameters, New Drawing.Point(-1, -1)), ParameterEditor)
            ' An opaque colour is compared through ToArgb, because Color equality would also
            ' compare names and not just values.
            Dim colChosen As Drawing.Color = Drawing.Color.FromArgb(255, 128, 255, 128)

            Dim frmColours As New ParameterEditorBackgroundColour
            frmColours.Show()
            ' The colour dialog answers with the chosen colour.
            TestEnvironment.AnswerModals(Sub() frmColours.btnSetBaseBackColour.PerformClick(), m_colMessages, "",
                                         Sub(frm)
                                             frmColours.ColorDialog1.Color = colChosen
                                             ' The dialog's OK button is reached through
                                             ' ColorDialog's private okButton field and clicked,
                                             ' so the dialog closes with the chosen colour.
                                             CType(GetType(ColorDialog).GetField("okButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frmColours.ColorDialog1), Button).PerformClick()
                                         End Sub)
            ' The label beside the button shows the colour that the dialog returned.
            Assert.Equal(colChosen.ToArgb, frmColours.lblBaseBackColour.BackColor.ToArgb)
            ' The preset makes the modified colours those of the backgrounds.
            frmColours.btnPresetModifiedColours.PerformClick()
            Assert.Equal(colChosen.ToArgb, frmColours.lblModifiedBaseParmColour.BackColor.ToArgb)
            TestEnvironment.AnswerModals(Sub() frmColours.btnOK.PerformClick(), m_colMessages)
            Assert.Empty(m_colMessages)

            ' The base colour goes to the config values, and the modified colour goes to the
            ' settings store.
            Assert.Equal(colChosen.ToArgb.ToString, g_objConfigInfo.GetValue("BaseBackColour"))
            Assert.Equal(colChosen.ToArgb.ToString, GetSetting(g_strApplicationKey, "Startup", "ModifiedBaseColour"))
            ' The editor that was already open and the modified node are both recoloured without
            ' being reopened.
            Assert.Equal(colChosen.ToArgb, frmEditor.txtNewValue.BackColor.ToArgb)
            Assert.Equal(colChosen.ToArgb, tnNode.BackColor.ToArgb)
        Finally
            restore()
        End Try
    End Sub

    <Fact>
    Public Sub SimulationManagementSwitchesToTheGlassBoxAndBackAndExecuteRunsIt()
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        Dim strGlassBox As String = GlassBoxInNewFolder()
        ' Opens Simulation Management as a modal, sets the glass-box box and its path (empty when
        ' the box is cleared), and presses OK.
        Dim answer As Action(Of Boolean) =
            Sub(blnGlassBox)
                TestEnvironment.AnswerModals(Sub() frmMain.mnuSimulationManagement.PerformClick(), m_colMessages, "",
                                             Sub(frm)
                                                 Dim frmManagement As SimulationManagement = CType(frm, SimulationManagement)
                                                 frmManagement.chkGlassBox.Checked = blnGlassBox
                                                 frmManagement.txtGlassBoxLocation.Text = If(blnGlassBox, strGlassBox, "")
                                                 frmManagement.btnOK.PerformClick()
                                             End Sub)
            End Sub
        Try
            ' With the glass box: its -doc writes the metadata beside it, and the simulation uses it.
            answer(True)
            Assert.Empty(m_colMessages)
            ' The -doc run wrote GLASSEN.xml into the folder that holds the links.
            Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(strGlassBox), "GLASSEN.xml")))
            Assert.Equal("GLASS.EXE", g_strMDI_CURRENT_EXECUTABLE)
            ' The control parameter holds the folder joined by a backslash to the upper-case name,
            ' not the path that was chosen.
            Assert.Equal(Path.GetDirectoryName(strGlassBox) & "\GLASS.EXE", frmMain.m_objSimulation.ControlParameters("GLASSEXE").Value)
            Assert.Contains("GLASS.EXE", frmMain.sbrStatusBar.Panels(4).Text)

            ' Back to the model executable.
            answer(False)
            Assert.Empty(m_colMessages)
            Assert.Equal("SPSM.EXE", g_strMDI_CURRENT_EXECUTABLE)
            Assert.Equal(TestEnvironment.Win32Folder, g_strMDI_CURRENT_EXECUTABLE_PATH)
            ' Leaving the glass box clears the control parameter.
            Assert.Equal("", frmMain.m_objSimulation.ControlParameters("GLASSEXE").Value)

            ' And again the glass box, which then runs the simulation.
            answer(True)
            ' Execute asks for a file name, which is answered with glass.cpr. A successful run
            ' leaves glass.tbl in the simulation folder.
            TestEnvironment.AnswerModals(Sub() frmMain.mnuFileExecuteSimulation.PerformClick(), m_colMessages,
                                         Path.Combine(g_strSimulationDirectory, "glass.cpr"))
            Assert.Contains(g_strSST_SUCCESS, m_colMessages)
            Assert.True(File.Exists(Path.Combine(g_strSimulationDirectory, "glass.tbl")))
        Finally
            ' The executable globals are reset whatever happened, so later tests run with the
            ' model executable.
            g_strMDI_CURRENT_EXECUTABLE_PATH = TestEnvironment.Win32Folder
            g_strMDI_CURRENT_EXECUTABLE = "SPSM.EXE"
            g_strGlassBoxEXE = ""
            g_blnUseGlassBoxEXE = False
        End Try
    End Sub

    <Fact>
    Public Sub CompareShowsTheDifferencesAndWritesTheIncludeFile()
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        ' CHILDBEN is changed from its reference value 1200.00, so the compare has one known
        ' difference.
        frmMain.SetParameterValue(g_enuParameterCategory.BaseTaxTransferParameter, "CHILDBEN", "1500.00")
        ' Saving as cmp.cpr gives the simulation folder the cmp_B.mpr file that the compares below
        ' read.
        TestEnvironment.AnswerModals(Sub() frmMain.mnuFileSaveSimulationAs.PerformClick(), m_colMessages,
                                     Path.Combine(g_strSimulationDirectory, "cmp.cpr"))
        Dim strInclude As String = Path.Combine(g_strSimulationDirectory, "diff.mpi")
        ' The field is private, so it is reached by reflection. compare sets it True while filling
        ' the file boxes and back to False before Execute.
        Dim fldAllow As FieldInfo = GetType(ParameterCompare).GetField("m_blnAllowTextChange", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim compare As Action(Of String, Boolean) =
            Sub(strFile2, blnInclude)
                Dim frmCompare As New ParameterCompare(frmMain.m_objSimulation, frmMain)
                frmCompare.Show()
                fldAllow.SetValue(frmCompare, True)
                frmCompare.txtFile2.Text = strFile2
                frmCompare.chkCreateInclude.Checked = blnInclude
                If blnInclude Then frmCompare.txtFileName.Text = strInclude
                fldAllow.SetValue(frmCompare, False)
                TestEnvironment.AnswerModals(Sub() frmCompare.btnExecute.PerformClick(), m_colMessages)
                ' Execute can leave the form open. It is then closed, so no compare form stays
                ' behind.
                If Not frmCompare.IsDisposed Then frmCompare.Close()
            End Sub

        ' No second file: refused with its message.
        m_colMessages.Clear()
        compare("", False)
        Assert.Equal({g_strCMP_INVALID_INPUT_FILES}, m_colMessages)

        ' The saved base file against the reference file (File 1 by default): the report, then the
        ' include file.
        m_colMessages.Clear()
        compare(Path.Combine(g_strSimulationDirectory, "cmp_B.mpr"), False)
        Assert.Empty(m_colMessages)
        Dim frmReport As ShowRichText = frmMain.MdiChildren.OfType(Of ShowRichText).Single()
        ' Each report line starts with the number of its file, so the two values of CHILDBEN
        ' appear as 1 and 2.
        Assert.Contains("1: CHILDBEN 1200.00", frmReport.rtbRichText.Text)
        Assert.Contains("2: CHILDBEN 1500.00", frmReport.rtbRichText.Text)
        frmReport.Close()
        compare(Path.Combine(g_strSimulationDirectory, "cmp_B.mpr"), True)
        Assert.Empty(m_colMessages)
        frmReport = frmMain.MdiChildren.OfType(Of ShowRichText).Single()
        Assert.Matches("CHILDBEN +1500.00", frmReport.rtbRichText.Text)
        ' When an include file is made, the report's text equals the file's content once both are
        ' trimmed.
        Assert.Equal(frmReport.rtbRichText.Text.Trim, File.ReadAllText(strInclude).Trim)
    End Sub

End Class
