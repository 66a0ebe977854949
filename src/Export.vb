' Exports a simulation's .tbl table file to CSV by running an external converter program. On load
' the form pre-fills the table path and output stem from the simulation's name when a matching
' .tbl exists, and defaults the output folder to a CSV subfolder of the simulation directory. The
' browse handlers let the user replace the file and the folder. Export checks the stem and folder
' against shared regexes and creates the folder if it is missing. It then turns four checkboxes
' into command-line switches, runs import.exe from the Win32 path, waits for it, and closes the
' form only when the exit code is 0.
#Region "Namespaces"
Imports System.Text.RegularExpressions
Imports System.IO 'import the System.IO namespace
#End Region
Public Class Export

#Region "Declarations"
    ''' <summary>
    ''' Assigned in the constructor and read by Export_Load, so a null simulation sends the load
    ''' into its catch handler.
    ''' </summary>
    Private m_objSimulation As SPSM.Simulation
    ''' <summary>
    ''' Set to True only while the load and browse handlers write txtTableFile and txtStem, then
    ''' reset to False.
    ''' </summary>
    Private m_blnAllowTextChange As Boolean = False
    ''' <summary>
    ''' Built from the simulation name, e.g. "Run1" gives the simulation directory plus "\Run1.tbl".
    ''' </summary>
    Private m_strTableFile As String = ""
    ''' <summary>
    ''' The Object argument is converted to the typed field at run time, so an argument that is not
    ''' a Simulation throws there.
    ''' </summary>
    Public Sub New(ByVal objSimulation As Object)
        InitializeComponent()
        m_objSimulation = objSimulation
    End Sub
#End Region

#Region "Form Load"
    Private Sub Export_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            txtTableFile.Text = ""
            txtStem.Text = ""

            ' The boxes are filled only when the simulation has a name and its .tbl file exists;
            ' otherwise they stay empty.
            If m_objSimulation.Name <> "" Then
                m_strTableFile = SPSM.g_strSimulationDirectory + "\" + m_objSimulation.Name + ".tbl"
                If File.Exists(m_strTableFile) Then
                    m_blnAllowTextChange = True
                    m_strTableFile = m_strTableFile

                    txtTableFile.Text = m_strTableFile
                    txtStem.Text = m_objSimulation.Name
                    m_blnAllowTextChange = False
                End If
            End If

            ' Set whether or not a table file was found.
            txtFolder.Text = SPSM.g_strSimulationDirectory + "\CSV"
        Catch ex As Exception
            ' Shows the failing method's name, the message and the stack trace, under a literal
            ' title string.
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, "g_strruntimeerrormsg")
        End Try
    End Sub
#End Region

#Region "Button - Browse"
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            OpenFileDialog1.Title = SPSM.g_strGEN_BROWSE_SIMULATION_DIALOG_TITLE
            OpenFileDialog1.InitialDirectory = SPSM.g_strSimulationDirectory
            OpenFileDialog1.Filter = SPSM.g_strDIALOG_TBL_FILTER

            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim i As Integer
                m_blnAllowTextChange = True
                Dim strFile As String = OpenFileDialog1.FileName 'assign selected file to new name
                ' Example: "C:\sims\Run1.tbl" puts i just after the last backslash, and the
                ' Replace on the next lines turns "Run1.tbl" into "Run1". With no separator,
                ' LastIndexOfAny returns -1, so i is 0 and the whole path is used.
                i = strFile.LastIndexOfAny("\/".ToCharArray) + 1
                txtTableFile.Text = strFile
                txtStem.Text = strFile.Substring(i, strFile.Length - i).Replace(".tbl", "")
                m_blnAllowTextChange = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, "g_strruntimeerrormsg")
        End Try
    End Sub
#End Region

#Region "Button - Close"
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

#Region "Button - Export"
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            ' The trailing space is trimmed before the name is used as the executable path and in
            ' the error message.
            Dim strFilePrefix As String = "import.exe "
            Dim strOutFolder As String
            Dim strIRT As String = ""
            Dim strFrenchSep As String = ""
            Dim strRetainFormat As String = ""
            Dim strRetainBars As String = ""
            Dim strTableFileName As String = txtTableFile.Text
            Dim strTableStem As String = txtStem.Text
            strOutFolder = txtFolder.Text
            Dim _group As Group

            If File.Exists(txtTableFile.Text) Then
                ' The stem must match the shared no-extension filename pattern, because it becomes
                ' the output file name.
                _group = SPSM.g_regexFilenameFormatNoExt2.Match(txtStem.Text)
                If _group.Success = True Then
                    strTableStem = txtStem.Text
                Else
                    MessageBox.Show(SPSM.g_strEXP_INVALID_STEMNAME, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                    txtStem.Focus()
                    Exit Sub
                End If

                _group = SPSM.g_regexDirectoryFormat.Match(txtFolder.Text)
                If _group.Success = True Then 'test whether this format does string matches the regEx pattern
                    ' Missing folders are created. Path and IO errors show the system message,
                    ' while any other error shows the generic invalid-folder text.
                    If Directory.Exists(txtFolder.Text) = False Then
                        Try
                            Directory.CreateDirectory(txtFolder.Text)
                        Catch ex As DirectoryNotFoundException
                            MessageBox.Show(ex.Message, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                            txtFolder.Focus()
                            Exit Sub
                        Catch ex As IOException
                            MessageBox.Show(ex.Message, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                            txtFolder.Focus()
                            Exit Sub
                        Catch ex As Exception
                            MessageBox.Show(SPSM.g_strEXP_INVALID_OUTPUT_FOLDER, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                            txtFolder.Focus()
                            Exit Sub
                        End Try
                    End If
                    ' Only the opening quote is added here; the closing quote is appended after
                    ' the stem when the arguments are built.
                    strOutFolder = " " + """" + txtFolder.Text
                Else
                    MessageBox.Show(SPSM.g_strEXP_INVALID_OUTPUT_FOLDER, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                    txtFolder.Focus()
                    Exit Sub
                End If

                ' Each checked box adds one space-padded switch. In the arguments they are always
                ' joined in the order bars, format, French separator, titles.
                If chkRestrictTitles.Checked = True Then
                    strIRT = " -s "
                Else
                    strIRT = ""
                End If

                If chkFrenchSep.Checked = True Then
                    strFrenchSep = " -f "
                Else
                    strFrenchSep = ""
                End If

                If chkRetainFormat.Checked = True Then
                    strRetainFormat = " -t "
                Else
                    strRetainFormat = ""
                End If

                If chkRetainBars.Checked = True Then
                    strRetainBars = " -b "
                Else
                    strRetainBars = ""
                End If

                ' Quoting keeps a path that contains spaces as a single argument.
                strTableFileName = " " + """" + strTableFileName + """"

                Dim p As New Process()
                p.StartInfo.FileName = SPSM.g_strSPSMWin32Path & "\" & strFilePrefix.Trim
                ' Example: table C:\sims\Run1.tbl, folder C:\out, stem Run1, with bars and French
                ' checked, gives ` -b  -f  "C:\sims\Run1.tbl" "C:\out\Run1"`.
                p.StartInfo.Arguments = strRetainBars + strRetainFormat + strFrenchSep + strIRT + strTableFileName + strOutFolder + "\" + strTableStem + """"
                p.StartInfo.UseShellExecute = True
                p.StartInfo.RedirectStandardOutput = False
                p.StartInfo.CreateNoWindow = True
                p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden

                ' Wait for the converter to finish; the completion message and Close follow only
                ' when it exits with code 0.
                p.Start()
                p.WaitForExit()
                ' The exit code is read before Dispose releases the process object.
                Dim intExitCode As Integer = p.ExitCode
                p.Dispose()
                ' A non-zero code leaves the form open, so the user can change the inputs and try
                ' again.
                If intExitCode <> 0 Then
                    MessageBox.Show(strFilePrefix.Trim() + " exited with code " + intExitCode.ToString(), SPSM.g_strMDI_MESSAGEBOX_TITLE)
                    Exit Sub
                End If
                MessageBox.Show(SPSM.g_strEXP_EXPORT_COMPLETE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                Me.Close()
            Else
                ' Reached when the table path box does not name an existing file; focus returns to
                ' that box.
                MessageBox.Show(SPSM.g_strCMP_INVALID_INPUT_FILES, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                txtTableFile.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, "g_strruntimeerrormsg")
        End Try
    End Sub
#End Region

#Region "Button - BrowseFolders"
    Private Sub btnBrowseFolders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseFolders.Click
        Try
            FolderBrowserDialog1.ShowNewFolderButton = True
            ' The dialog opens at the folder currently in the text box.
            FolderBrowserDialog1.SelectedPath = txtFolder.Text
            FolderBrowserDialog1.ShowDialog()
            ' The dialog result is not checked, so after Cancel the box takes whatever
            ' SelectedPath still holds.
            If FolderBrowserDialog1.SelectedPath <> "" Then
                txtFolder.Text = FolderBrowserDialog1.SelectedPath
            Else
                txtFolder.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, "g_strruntimeerrormsg")
        End Try
    End Sub
#End Region


End Class
