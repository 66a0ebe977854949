' Runs a settings dialog that loads program-wide defaults from shared globals into its controls,
' lets the user edit them, and on OK validates the choices, writes them back to the globals and
' persists each one through SaveSettings. Base and variant run methods are stored as codes where 0
' means not run, with the combo indexes shifted by 1 and 2 respectively. When a glass box
' executable is chosen, OK makes sure its EN and FR metadata XML files sit beside it, running the
' executable through a hidden command shell to produce them if either is missing. The working
' directory box accepts changes only from the folder browser, and the form refuses to close while
' the global simulation directory does not exist.
Option Strict On
Option Explicit On 

Imports System.IO
Imports VisualSPSM.SPSM

Public Class Options

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Raised only around the folder browser's assignment so the TextChanged guard lets that one
    ''' change through; every other change to the working directory box is reverted.
    ''' </summary>
    Private m_blnAllowTextChange As Boolean = False
    ''' <summary>
    ''' Mirrors chkIncludeDescriptions through its CheckedChanged handler; because Load sets the box
    ''' from the global, it starts equal to g_blnIncludeDescriptionsInTree and differs only after
    ''' the user toggles the box.
    ''' </summary>
    Private m_blnIncludeDescriptions As Boolean
    ''' <summary>
    ''' Remembers the last glass box path so that unchecking the box, which clears the text, and
    ''' checking it again restores the path without another file dialog.
    ''' </summary>
    Private strTempGlassBoxEXELocation As String

    ''' <summary>
    ''' Setting the working directory text here passes the TextChanged guard because the value
    ''' equals the global it would be reset to.
    ''' </summary>
    Private Sub Options_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtCurrentWorkingDirectory.Text = g_strSimulationDirectory
        ' When the language is forced by the override, the choice is hidden and OK never saves a
        ' language.
        If g_blnInterfaceLanguageOverride = True Then
            lblLanguageLabel.Visible = False
            optEnglish.Visible = False
            optFrench.Visible = False
        Else
            ' Any language other than fr shows English as selected.
            If g_strInterfaceLanguage = "fr" Then
                optEnglish.Checked = False
                optFrench.Checked = True
            Else
                optEnglish.Checked = True
                optFrench.Checked = False
            End If
        End If
        chkOpenTablesAfterExe.Checked = g_blnOpenTablesAfterExe
        chkIncludeDescriptions.Checked = g_blnIncludeDescriptionsInTree
        chkFormatValidationOnLoadingSim.Checked = g_blnEnableFormatCheckOnLoadingSim
        chkExecuteAutoSave.Checked = g_blnExecuteAutoSave

        'Call the routine to initialize the combo boxes
        'and update their selections from the user preferences.
        initBaseOptions()
        ' The combos must be filled before SelectedIndex is set below, or the index would be out
        ' of range.
        initVariantOptions()

        'Update the base combo selection.
        If g_intBASMETHDefault = 0 Then
            chkRunBase.Checked = False
            cboBase.Enabled = False
            cboBase.SelectedIndex = -1
        Else
            chkRunBase.Checked = True
            cboBase.Enabled = True
            ' Base codes 1 to 3 map back to combo indexes 0 to 2, so a stored code of 2 selects
            ' the second item.
            cboBase.SelectedIndex = g_intBASMETHDefault - 1
        End If

        'Update the variant combo selection.
        If g_intVARMETHDefault = 0 Then
            chkRunVariant.Checked = False
            cboVariant.Enabled = False
            cboVariant.SelectedIndex = -1
        Else
            chkRunVariant.Checked = True
            cboVariant.Enabled = True
            ' Variant codes start at 2, so a stored code of 3 selects index 1.
            cboVariant.SelectedIndex = g_intVARMETHDefault - 2
        End If

        ' The browse button follows the checkbox, but the stored path is shown either way, so a
        ' path can appear while the box is unchecked.
        If g_blnUseGlassBoxEXEDefault = True Then
            chkGlassBox.Checked = True
            btnBrowseGlassBoxLocation.Enabled = True
        Else
            chkGlassBox.Checked = False
            btnBrowseGlassBoxLocation.Enabled = False
        End If
        txtGlassBoxLocation.Text = g_strGlassBoxEXEDefault
        ' Seeds the remembered path that the checkbox and browse handlers restore.
        strTempGlassBoxEXELocation = txtGlassBoxLocation.Text
        txtMRSFileLocation.Text = g_strMRSFileLocationDefault
    End Sub

    ''' <summary>
    ''' The item order matters to OK: index 0 is the choice that needs an MRS file and index 2 the
    ''' one that needs a glass box executable.
    ''' </summary>
    Private Sub initBaseOptions()
        'Initialize the options in the base combobox.
        cboBase.Items.Clear()
        cboBase.Items.Add(g_objResources.GetString("OPT_BASEFILE"))
        cboBase.Items.Add(g_objResources.GetString("OPT_BASESTANDARD"))
        cboBase.Items.Add(g_objResources.GetString("OPT_BASEALTERNATE"))
    End Sub

    ''' <summary>
    ''' Index 1 here is the choice that needs a glass box executable in OK.
    ''' </summary>
    Private Sub initVariantOptions()
        'Initialize the options in the variant combobox.
        cboVariant.Items.Clear()
        cboVariant.Items.Add(g_objResources.GetString("OPT_VARIANTSTANDARD"))
        cboVariant.Items.Add(g_objResources.GetString("OPT_VARIANTALTERNATE"))
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' Browsing starts from the current global directory, not from the text box.
        FolderBrowserDialog1.SelectedPath = g_strSimulationDirectory
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            m_blnAllowTextChange = True
            txtCurrentWorkingDirectory.Text = FolderBrowserDialog1.SelectedPath
            m_blnAllowTextChange = False
        End If

    End Sub

    ''' <summary>
    ''' Validates in stages and leaves with Exit Sub at the first failure, before any SaveSettings
    ''' call; only when every check passes does it persist the settings and close with OK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try

            If chkRunBase.Checked = True Or chkRunVariant.Checked = True Then
                ' The third base option or the second variant option requires a glass box
                ' executable; with a run unchecked its index is -1 and cannot match.
                If cboBase.SelectedIndex = 2 Or cboVariant.SelectedIndex = 1 Then
                    If chkGlassBox.Checked = False Then
                        MessageBox.Show(g_objResources.GetString("SIMMGT_GLASS_BOX_MUST_SPECIFY"))
                        Exit Sub
                    Else
                        If chkGlassBox.Checked = True And txtGlassBoxLocation.Text.Trim = "" Then
                            MessageBox.Show(g_objResources.GetString("SIMMGT_GLASS_BOX_MUST_SPECIFY"))
                            Exit Sub
                        End If
                    End If
                End If
            End If

            'Validate the MRS file selection.
            If chkRunBase.Checked = True AndAlso cboBase.SelectedIndex = 0 Then
                ' The MRS file is needed only for a base run using the first option; in every
                ' other case the stored location is cleared.
                If txtMRSFileLocation.Text.Trim = "" Then
                    MessageBox.Show(g_objResources.GetString("SIMMGT_MRS_MUST_SPECIFY"))
                    Exit Sub
                ElseIf System.IO.File.Exists(txtMRSFileLocation.Text.Trim) = True Then
                    ' Only a path to an existing file is kept.
                    g_strMRSFileLocationDefault = txtMRSFileLocation.Text.Trim
                Else
                    MessageBox.Show(g_objResources.GetString("SIMMGT_MRS_MUST_EXIST"))
                    Exit Sub
                End If
            Else
                g_strMRSFileLocationDefault = ""
            End If

            ' Whenever the box is checked the file must exist, whatever run options are chosen.
            If chkGlassBox.Checked = True Then
                If txtGlassBoxLocation.Text.Trim = "" Then
                    MessageBox.Show(g_objResources.GetString("SIMMGT_GLASS_BOX_MUST_SPECIFY"))
                    Exit Sub
                ElseIf System.IO.File.Exists(txtGlassBoxLocation.Text.Trim) = False Then
                    MessageBox.Show(g_objResources.GetString("SIMMGT_GLASS_BOX_MUST_EXIST"))
                    Exit Sub
                End If
            End If

            ' This runs only when chkGlassBox is checked. A path loaded at startup can be present
            ' while the box is unchecked.
            If chkGlassBox.Checked AndAlso txtGlassBoxLocation.Text.Trim <> "" Then
                Dim blnResults As Boolean = True
                ' For C:\Models\Run.exe this gives the name Run.exe, the folder C:\Models and the
                ' metadata names RunEN.xml and RunFR.xml; the replace ignores case and replaces
                ' every .exe in the name, so RUN.EXE gives RUNEN.xml.
                Dim strGlassBoxEXEFileName As String = Path.GetFileName(txtGlassBoxLocation.Text.Trim)
                Dim strGlassBoxEXEPath As String = Path.GetDirectoryName(txtGlassBoxLocation.Text.Trim)
                Dim strGlassBoxEXEMetaDataFileNameEN As String = Replace(strGlassBoxEXEFileName, ".exe", "EN.xml", 1, -1, CompareMethod.Text)
                Dim strGlassBoxEXEMetaDataFileNameFR As String = Replace(strGlassBoxEXEFileName, ".exe", "FR.xml", 1, -1, CompareMethod.Text)

                'If any of the metadata file is not present then create both metadata files again
                If File.Exists(strGlassBoxEXEPath & "\" & strGlassBoxEXEMetaDataFileNameEN) = False Then
                    blnResults = False
                End If
                If File.Exists(strGlassBoxEXEPath & "\" & strGlassBoxEXEMetaDataFileNameFR) = False Then
                    blnResults = False
                End If

                ' Both files are regenerated together when either one is missing.
                If blnResults = False Then
                    CreateNewGlassBoxMetaDataFiles(txtGlassBoxLocation.Text.Trim)
                End If

                ' Checks again after the run; if it did not leave both files, the form stays open
                ' with a message.
                blnResults = True
                If File.Exists(strGlassBoxEXEPath & "\" & strGlassBoxEXEMetaDataFileNameEN) = False Then
                    blnResults = False
                End If
                If File.Exists(strGlassBoxEXEPath & "\" & strGlassBoxEXEMetaDataFileNameFR) = False Then
                    blnResults = False
                End If
                If blnResults = False Then
                    MessageBox.Show(g_objResources.GetString("OPT_META_DATA_NOT_CREATED"))
                    Exit Sub
                End If
            End If

            ' The run defaults below are set in the globals before the directory check, so a
            ' missing directory leaves them changed in memory while nothing has been persisted
            ' yet.
            g_blnUseGlassBoxEXEDefault = chkGlassBox.Checked
            g_strGlassBoxEXEDefault = txtGlassBoxLocation.Text.Trim
            If chkRunBase.Checked = True Then
                'Save the set values instead of the index.
                g_intBASMETHDefault = cboBase.SelectedIndex + 1
            Else
                g_intBASMETHDefault = 0
            End If
            If chkRunVariant.Checked = True Then
                'Save the set values instead of the index.
                g_intVARMETHDefault = cboVariant.SelectedIndex + 2
            Else
                g_intVARMETHDefault = 0
            End If

            ' Check if the current working directory really exists
            If Directory.Exists(txtCurrentWorkingDirectory.Text.Trim) Then
                g_strSimulationDirectory = txtCurrentWorkingDirectory.Text
            Else
                MessageBox.Show(g_objResources.GetString("SIM_DIR_NOT_EXIST"), g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OK)
                Exit Sub
            End If

            ' The directory is the first setting persisted, and only after it was found to exist.
            SaveSettings(g_strApplicationKey, "Startup", "SimulationDirectory", g_strSimulationDirectory)

            ' Only the saved setting changes; g_strInterfaceLanguage keeps its running value, so
            ' the message appears each time OK is pressed with a language other than the running
            ' one.
            If g_blnInterfaceLanguageOverride = False Then
                If optEnglish.Checked = True Then
                    If g_strInterfaceLanguage <> "en" Then
                        MessageBox.Show(g_objResources.GetString("OPT_LANGUAGECHANGE_MESSAGE"), "Language change", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    SaveSettings(g_strApplicationKey, "Startup", "InterfaceLanguage", "en")
                Else
                    If g_strInterfaceLanguage <> "fr" Then
                        MessageBox.Show(g_objResources.GetString("OPT_LANGUAGECHANGE_MESSAGE"), "Changement de langue", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    SaveSettings(g_strApplicationKey, "Startup", "InterfaceLanguage", "fr")
                End If
            End If

            g_blnOpenTablesAfterExe = chkOpenTablesAfterExe.Checked
            SaveSettings(g_strApplicationKey, "Startup", "OpenTablesAfterExe", g_blnOpenTablesAfterExe.ToString)

            ' The message and save happen only on a real change; at this point the field and the
            ' checkbox hold the same value.
            If m_blnIncludeDescriptions <> g_blnIncludeDescriptionsInTree Then
                MessageBox.Show(g_objResources.GetString("OPT_INCLUDEPARAMETERDESCRIPTIONS_MESSAGE"), g_objResources.GetString("OPT_INCLUDEPARAMETERDESCRIPTIONS_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                SaveSettings(g_strApplicationKey, "Startup", "IncludeDescriptions", m_blnIncludeDescriptions.ToString)
                g_blnIncludeDescriptionsInTree = chkIncludeDescriptions.Checked
            End If

            ' Run flags and run types are saved separately; the types use the same shifted codes
            ' as the globals, and 0 when nothing is selected.
            SaveSettings(g_strApplicationKey, "Startup", "DefaultRunBase", chkRunBase.Checked.ToString)
            SaveSettings(g_strApplicationKey, "Startup", "DefaultRunVariant", chkRunVariant.Checked.ToString)

            If cboBase.SelectedIndex > -1 Then
                'The combo index values 0 to 2 are saved as 1 to 3.
                SaveSettings(g_strApplicationKey, "Startup", "DefaultRunBaseType", (cboBase.SelectedIndex + 1).ToString)
            Else
                SaveSettings(g_strApplicationKey, "Startup", "DefaultRunBaseType", "0")
            End If

            If cboVariant.SelectedIndex > -1 Then
                'The combo index values 0 and 1 are saved as 2 and 3.
                SaveSettings(g_strApplicationKey, "Startup", "DefaultRunVariantType", (cboVariant.SelectedIndex + 2).ToString)
            Else
                SaveSettings(g_strApplicationKey, "Startup", "DefaultRunVariantType", "0")
            End If

            SaveSettings(g_strApplicationKey, "Startup", "DefaultRunGlassBox", chkGlassBox.Checked.ToString)
            SaveSettings(g_strApplicationKey, "Startup", "DefaultGlassBoxEXE", txtGlassBoxLocation.Text)

            SaveSettings(g_strApplicationKey, "Startup", "ExecuteAutoSave", chkExecuteAutoSave.Checked.ToString)
            g_blnExecuteAutoSave = chkExecuteAutoSave.Checked

            SaveSettings(g_strApplicationKey, "Startup", "EnableFormatCheckOnLoadingSim", chkFormatValidationOnLoadingSim.Checked.ToString)
            g_blnEnableFormatCheckOnLoadingSim = chkFormatValidationOnLoadingSim.Checked

            ' Closing still runs its directory check, which the check above has just satisfied.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' Any unexpected error is shown with its stack trace and the dialog stays open.
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Sub

    ''' <summary>
    ''' Writes each setting to two stores: the per-user area used by the Visual Basic SaveSetting
    ''' function under AppName, Section and Key, and g_objConfigInfo under Key alone. Errors are
    ''' reported here and not rethrown, so btnOK goes on to the next setting.
    ''' </summary>
    Private Sub SaveSettings(ByVal AppName As String, ByVal Section As String, ByVal Key As String, ByVal Setting As String)
        Try

            SaveSetting(AppName, Section, Key, Setting)
            g_objConfigInfo.SetValue(Key, Setting)

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Nothing is saved; the Closing handler can still cancel the close.
        Me.Close()
    End Sub

    Private Sub txtCurrentWorkingDirectory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCurrentWorkingDirectory.KeyPress
        ' Swallowing every typed character makes the box read-only to the keyboard, leaving the
        ' folder browser as the way to change it.
        e.Handled = True
    End Sub

    Private Sub txtCurrentWorkingDirectory_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrentWorkingDirectory.TextChanged
        ' Catches changes that bypass KeyPress, such as a paste, and puts the global directory
        ' back.
        If m_blnAllowTextChange = False Then
            txtCurrentWorkingDirectory.Text = g_strSimulationDirectory
        End If
    End Sub

    Private Sub chkIncludeDescriptions_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeDescriptions.CheckedChanged
        m_blnIncludeDescriptions = chkIncludeDescriptions.Checked
    End Sub

    Private Sub btnSetParameterEditorBackgroundColours_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetParameterEditorBackgroundColours.Click
        Dim objParameterBkgColours As New ParameterEditorBackgroundColour
        ' The colour dialog is modal and is not affected by OK or Cancel on this form.
        objParameterBkgColours.ShowDialog()
    End Sub

    Private Sub chkGlassBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGlassBox.Click
        ' Checked already holds the new state here. A remembered path is restored; the file dialog
        ' opens only when there is none.
        If chkGlassBox.Checked = True Then
            OpenFileDialog1.InitialDirectory = g_strSimulationDirectory
            If strTempGlassBoxEXELocation <> "" Then
                txtGlassBoxLocation.Text = strTempGlassBoxEXELocation
                OpenFileDialog1.InitialDirectory = strTempGlassBoxEXELocation
            End If
            btnBrowseGlassBoxLocation.Enabled = True
            If txtGlassBoxLocation.Text.Trim = "" Then
                OpenFileDialog1.Filter = g_objResources.GetString("OPT_SPSM_EXE_FILTER")
                If txtGlassBoxLocation.Text.Trim <> "" AndAlso System.IO.File.Exists(txtGlassBoxLocation.Text.Trim) Then
                    OpenFileDialog1.FileName = txtGlassBoxLocation.Text.Trim
                End If
                If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                    txtGlassBoxLocation.Text = OpenFileDialog1.FileName
                    strTempGlassBoxEXELocation = txtGlassBoxLocation.Text
                End If
            End If
        Else
            ' Unchecking clears the text but keeps strTempGlassBoxEXELocation, so rechecking
            ' brings the path back.
            txtGlassBoxLocation.Text = ""
            btnBrowseGlassBoxLocation.Enabled = False
        End If
    End Sub

    Private Sub btnBrowseGlassBoxLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseGlassBoxLocation.Click
        OpenFileDialog1.InitialDirectory = g_strSimulationDirectory
        ' An empty box is refilled from the remembered path, and the dialog starts there.
        If txtGlassBoxLocation.Text = "" AndAlso strTempGlassBoxEXELocation <> "" Then
            txtGlassBoxLocation.Text = strTempGlassBoxEXELocation
            OpenFileDialog1.InitialDirectory = strTempGlassBoxEXELocation
        End If

        OpenFileDialog1.Filter = g_objResources.GetString("OPT_SPSM_EXE_FILTER")
        ' The dialog preselects the current path only when that file exists.
        If txtGlassBoxLocation.Text.Trim <> "" AndAlso System.IO.File.Exists(txtGlassBoxLocation.Text.Trim) Then
            OpenFileDialog1.FileName = txtGlassBoxLocation.Text.Trim
        End If
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtGlassBoxLocation.Text = OpenFileDialog1.FileName
            strTempGlassBoxEXELocation = txtGlassBoxLocation.Text
        End If
    End Sub

    Private Sub chkRunBase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRunBase.Click
        'When the base run is checked, select the standard option by default.
        If chkRunBase.Checked = True Then
            cboBase.Enabled = True
            ' Index 1 is the standard base option.
            cboBase.SelectedIndex = 1
        Else
            cboBase.Enabled = False
            cboBase.SelectedIndex = -1
        End If
    End Sub

    Private Sub chkRunVariant_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRunVariant.Click
        If chkRunVariant.Checked = True Then
            cboVariant.Enabled = True
            ' Index 0 is the standard variant option.
            cboVariant.SelectedIndex = 0
        Else
            cboVariant.Enabled = False
            cboVariant.SelectedIndex = -1
        End If
    End Sub

    Private Sub btnBrowseMRSFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseMRSFile.Click
        OpenFileDialog1.InitialDirectory = g_strSimulationDirectory
        OpenFileDialog1.Filter = g_objResources.GetString("OPT_MRS_FILTER")
        ' No check is made here; OK verifies that the chosen MRS file exists.
        If txtMRSFileLocation.Text.Trim <> "" AndAlso System.IO.File.Exists(txtMRSFileLocation.Text.Trim) Then
            OpenFileDialog1.FileName = txtMRSFileLocation.Text.Trim
        End If
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtMRSFileLocation.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Feeds environment setup and the executable's -doc command into a hidden cmd.exe, then waits
    ''' for the shell to exit while keeping the UI responsive; the caller checks afterwards whether
    ''' the metadata files appeared.
    ''' </summary>
    Private Sub CreateNewGlassBoxMetaDataFiles(ByVal GlassBoxExecutableFileName As String)
        Dim objProcess As Process
        Dim objStreamWriter As System.IO.StreamWriter
        Dim strResults As String

        Dim strGlassBoxEXEMetaDataCommandEN As String = ""

        ' Quoting keeps a path with spaces as one argument, for example "C:\My Models\Run.exe"
        ' -doc.
        strGlassBoxEXEMetaDataCommandEN = """" & GlassBoxExecutableFileName & """" & " -doc"

        Cursor = Cursors.WaitCursor

        objProcess = New Process

        objProcess.StartInfo.FileName = "CMD.EXE"
        ' Shell execution must be off for standard input and output to be redirected.
        objProcess.StartInfo.UseShellExecute = False
        objProcess.StartInfo.RedirectStandardInput = True
        objProcess.StartInfo.RedirectStandardOutput = True
        objProcess.StartInfo.CreateNoWindow = True
        objProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        ' The command runs in the simulation directory.
        objProcess.StartInfo.WorkingDirectory = g_strSimulationDirectory
        objProcess.Start()

        objStreamWriter = objProcess.StandardInput

        'Add the SPsM path to the beginning of the active path of this new process
        objStreamWriter.WriteLine("SET PATH=" & g_strSPSMWin32Path & ";%PATH%")
        ' Prepended after the SPSM path, so this folder is searched first when the two differ.
        If g_strMDI_CURRENT_EXECUTABLE_PATH <> g_strSPSMWin32Path Then
            objStreamWriter.WriteLine("SET PATH=" & g_strMDI_CURRENT_EXECUTABLE_PATH & ";%PATH%")
        End If
        objStreamWriter.WriteLine("SET SPSM=" & g_strSPSMPath)
        objStreamWriter.WriteLine("SET SPSD=" & g_strSPSDPath)
        ' Any language other than en gives F.
        If g_strInterfaceLanguage = "en" Then
            objStreamWriter.WriteLine("SET SPSMLANG=E")
        Else
            objStreamWriter.WriteLine("SET SPSMLANG=F")
        End If

        objStreamWriter.WriteLine(strGlassBoxEXEMetaDataCommandEN)

        ' EXIT ends the shell once the command finishes, and closing the writer marks the end of
        ' input.
        objStreamWriter.WriteLine("EXIT")

        objStreamWriter.Close()

        ' Output is drained while waiting so the child cannot stall on a full pipe.
        Do Until objProcess.HasExited
            Application.DoEvents()
            Dim varHasContentToRead As Boolean = False
            Do Until objProcess.StandardOutput.Peek = -1
                varHasContentToRead = True
                strResults = strResults & objProcess.StandardOutput.ReadLine & vbCrLf
            Loop
            ' Flush all data into the bit bucket.
            If varHasContentToRead = True Then
                objProcess.StandardOutput.DiscardBufferedData()
            End If
        Loop

        ' Picks up whatever output remains after the shell exits.
        strResults = strResults & objProcess.StandardOutput.ReadToEnd

        objProcess.Dispose()

        Cursor = Cursors.Default

    End Sub

    Private Sub chkGlassBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGlassBox.CheckedChanged

    End Sub

    Private Sub Options_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Blocks every close, including Cancel and the close after OK, while the global simulation
        ' directory does not exist.
        If Directory.Exists(g_strSimulationDirectory) = False Then
            MessageBox.Show(g_objResources.GetString("SIM_DIR_NOT_EXIST"), g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OK)
            e.Cancel = True
        End If
    End Sub

    Private Sub chkGlassBox_ContextMenuChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGlassBox.ContextMenuChanged

    End Sub
End Class
