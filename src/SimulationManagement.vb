''' <summary>
''' Dialog that edits the simulation run settings held in shared SPSM fields: whether a base run and
''' a variant run happen and with which method, an optional Glass Box executable, and an MRS file
''' for file-based base runs. Load copies the shared values into the controls, and the check boxes
''' and Browse buttons adjust them while the form is open. OK validates everything before writing
''' any shared value, so a failed check leaves the settings untouched and the form open. After
''' writing, OK notifies the main MDI form only about values that changed, and before accepting a
''' Glass Box executable it runs that program to produce its English and French XML files if they
''' are missing.
''' </summary>
Public Class SimulationManagement

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Private Member Variables"

    ''' <summary>
    ''' Path shown when the form loaded; unchecking Glass Box clears the text box, and this copy
    ''' lets checking it again, or browsing with an empty box, restore that path.
    ''' </summary>
    Private strTempGlassBoxEXELocation As String

#End Region

    Private Sub SimulationManagement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Control captions are re-read from this form's own resources each time it loads, before
        ' the controls are filled from the shared settings.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SimulationManagement))
        Me.GroupBox3.Text = resources.GetString("GroupBox3.Text")
        Me.lblMRSFile.Text = resources.GetString("lblMRSFile.Text")
        Me.btnBrowseGlassBoxLocation.Text = resources.GetString("btnBrowseGlassBoxLocation.Text")
        Me.chkGlassBox.Text = resources.GetString("chkGlassBox.Text")
        Me.btnBrowseMRSFile.Text = resources.GetString("btnBrowseMRSFile.Text")
        Me.chkRunBase.Text = resources.GetString("chkRunBase.Text")
        Me.chkRunVariant.Text = resources.GetString("chkRunVariant.Text")
        Me.btnCancel.Text = resources.GetString("btnCancel.Text")
        Me.Text = resources.GetString("$this.Text")

        'Initialize the appropriate base options
        initBaseOptions()

        'Initialize the appropriate variant options
        initVariantOptions()

        ' When both methods are negative, all five settings are reset to their defaults together
        ' before any control reads them.
        If SPSM.g_intBASMETH < 0 And SPSM.g_intVARMETH < 0 Then
            SPSM.g_intBASMETH = SPSM.g_intBASMETHDefault
            SPSM.g_intVARMETH = SPSM.g_intVARMETHDefault
            SPSM.g_strGlassBoxEXE = SPSM.g_strGlassBoxEXEDefault
            SPSM.g_strMRSFileLocation = SPSM.g_strMRSFileLocationDefault
            SPSM.g_blnUseGlassBoxEXE = SPSM.g_blnUseGlassBoxEXEDefault
        End If

        'Base Selection
        If SPSM.g_intBASMETH <= 0 Then
            Me.chkRunBase.Checked = False
            Me.cboBase.Enabled = False
            Me.cboBase.SelectedIndex = -1
        Else
            Me.chkRunBase.Checked = True
            Me.cboBase.Enabled = True
            ' Base methods 1 to 3 map to list indexes 0 to 2, so a method of 3 selects the third
            ' item.
            Me.cboBase.SelectedIndex = SPSM.g_intBASMETH - 1
        End If

        'Variant Selection
        If SPSM.g_intVARMETH <= 0 Then
            Me.chkRunVariant.Checked = False
            Me.cboVariant.Enabled = False
            Me.cboVariant.SelectedIndex = -1
        Else
            Me.chkRunVariant.Checked = True
            Me.cboVariant.Enabled = True
            ' Variant methods start at 2, so method 2 selects index 0 and method 3 selects index
            ' 1; btnOK_Click adds 2 back when saving.
            Me.cboVariant.SelectedIndex = SPSM.g_intVARMETH - 2
        End If

        If SPSM.g_blnUseGlassBoxEXE Then
            Me.chkGlassBox.Checked = True
            Me.btnBrowseGlassBoxLocation.Enabled = True
        Else
            Me.chkGlassBox.Checked = False
            Me.btnBrowseGlassBoxLocation.Enabled = False
        End If
        ' The box is filled from the saved path even when Glass Box is unchecked.
        Me.txtGlassBoxLocation.Text = SPSM.g_strGlassBoxEXE

        Me.strTempGlassBoxEXELocation = Me.txtGlassBoxLocation.Text
        Me.txtMRSFileLocation.Text = SPSM.g_strMRSFileLocation
    End Sub
    Private Sub initBaseOptions()
        Me.cboBase.Items.Clear()

        ' The order of these items fixes the index meanings used elsewhere: 0 is the file option,
        ' 1 standard, 2 alternate.
        Me.cboBase.Items.Add(SPSM.g_objResources.GetString("OPT_BASEFILE"))
        Me.cboBase.Items.Add(SPSM.g_objResources.GetString("OPT_BASESTANDARD"))
        Me.cboBase.Items.Add(SPSM.g_objResources.GetString("OPT_BASEALTERNATE"))
    End Sub
    Private Sub initVariantOptions()
        Me.cboVariant.Items.Clear()

        ' Index 0 is standard and index 1 alternate; index 1 is the choice that needs a Glass Box
        ' executable in btnOK_Click.
        Me.cboVariant.Items.Add(SPSM.g_objResources.GetString("OPT_VARIANTSTANDARD"))
        Me.cboVariant.Items.Add(SPSM.g_objResources.GetString("OPT_VARIANTALTERNATE"))
    End Sub
    Private Sub chkGlassBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGlassBox.Click
        Dim selRtn As Int32
        ' Checking the box restores the path remembered at load and enables Browse; unchecking
        ' clears the path and disables Browse.
        If Me.chkGlassBox.Checked = True Then
            Me.OpenFileDialog1.InitialDirectory = SPSM.g_strSimulationDirectory
            If strTempGlassBoxEXELocation <> "" Then
                Me.txtGlassBoxLocation.Text = strTempGlassBoxEXELocation
                Me.OpenFileDialog1.InitialDirectory = strTempGlassBoxEXELocation
            End If
            ' Enabling the Browse... button
            Me.btnBrowseGlassBoxLocation.Enabled = True

            ' With no path to restore, the file dialog opens at once so the user can pick the
            ' executable; cancelling leaves the box empty, and btnOK_Click then refuses to close.
            If Me.txtGlassBoxLocation.Text.Trim = "" Then
                Me.OpenFileDialog1.InitialDirectory = SPSM.g_strSimulationDirectory
                Me.OpenFileDialog1.Filter = SPSM.g_objResources.GetString("OPT_SPSM_EXE_FILTER")
                If Me.txtGlassBoxLocation.Text.Trim <> "" Then
                    If System.IO.File.Exists(Me.txtGlassBoxLocation.Text.Trim) Then
                        Me.OpenFileDialog1.FileName = Me.txtGlassBoxLocation.Text.Trim
                    End If
                End If
                selRtn = Me.OpenFileDialog1.ShowDialog
                If selRtn = Windows.Forms.DialogResult.OK Then
                    Me.txtGlassBoxLocation.Text = Me.OpenFileDialog1.FileName()
                End If
            End If
        Else
            Me.txtGlassBoxLocation.Text = ""
            Me.btnBrowseGlassBoxLocation.Enabled = False
        End If

    End Sub

    Private Sub btnBrowseGlassBoxLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseGlassBoxLocation.Click
        Dim selRtn As Int32

        Me.OpenFileDialog1.InitialDirectory = SPSM.g_strSimulationDirectory
        ' An empty box is refilled from the path remembered at load, and the dialog starts in that
        ' location instead of the simulation directory.
        If Me.txtGlassBoxLocation.Text = "" Then
            If strTempGlassBoxEXELocation <> "" Then
                Me.txtGlassBoxLocation.Text = strTempGlassBoxEXELocation
                Me.OpenFileDialog1.InitialDirectory = strTempGlassBoxEXELocation
            End If
        End If
        Me.OpenFileDialog1.Filter = SPSM.g_objResources.GetString("OPT_SPSM_EXE_FILTER")
        ' The dialog preselects the current path only when that file exists.
        If Me.txtGlassBoxLocation.Text.Trim <> "" Then
            If System.IO.File.Exists(Me.txtGlassBoxLocation.Text.Trim) Then
                Me.OpenFileDialog1.FileName = Me.txtGlassBoxLocation.Text.Trim
            End If
        End If
        selRtn = Me.OpenFileDialog1.ShowDialog
        If selRtn = Windows.Forms.DialogResult.OK Then
            Me.txtGlassBoxLocation.Text = Me.OpenFileDialog1.FileName()
        End If
    End Sub

    ''' <summary>
    ''' The MRS file is only required when the base run uses the file option, but it can be browsed
    ''' for at any time.
    ''' </summary>
    Private Sub btnBrowseMRSFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseMRSFile.Click
        Dim selRtn As Int32
        Me.OpenFileDialog1.InitialDirectory = SPSM.g_strSimulationDirectory
        Me.OpenFileDialog1.Filter = SPSM.g_objResources.GetString("OPT_MRS_FILTER")
        If Me.txtMRSFileLocation.Text.Trim <> "" Then
            If System.IO.File.Exists(Me.txtMRSFileLocation.Text.Trim) Then
                Me.OpenFileDialog1.FileName = Me.txtMRSFileLocation.Text.Trim
            End If
        End If
        selRtn = Me.OpenFileDialog1.ShowDialog
        If selRtn = Windows.Forms.DialogResult.OK Then
            Me.txtMRSFileLocation.Text = Me.OpenFileDialog1.FileName()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Old values are kept so that, after saving, only settings that really changed trigger
            ' updates on the main form.
            Dim strPrevGlassBoxEXE As String
            Dim blnPrevGlassBoxEXEinUse As Boolean
            Dim intPrevBASMETH As Integer
            Dim intPrevVARMETH As Integer

            strPrevGlassBoxEXE = SPSM.g_strGlassBoxEXE
            blnPrevGlassBoxEXEinUse = SPSM.g_blnUseGlassBoxEXE
            intPrevBASMETH = SPSM.g_intBASMETH
            intPrevVARMETH = SPSM.g_intVARMETH

            ' Unchecked runs leave their list at -1, so base index 2 or variant index 1 can only
            ' be seen when that run is checked; either alternate choice requires a Glass Box
            ' executable.
            If (Me.chkRunBase.Checked Or Me.chkRunVariant.Checked) AndAlso (Me.cboBase.SelectedIndex = 2 Or Me.cboVariant.SelectedIndex = 1) Then
                If Not Me.chkGlassBox.Checked Then
                    System.Windows.Forms.MessageBox.Show(SPSM.g_objResources.GetString("SIMMGT_GLASS_BOX_MUST_SPECIFY"))
                    Exit Sub
                ElseIf Me.chkGlassBox.Checked And Me.txtGlassBoxLocation.Text.Trim = "" Then
                    System.Windows.Forms.MessageBox.Show(SPSM.g_objResources.GetString("SIMMGT_GLASS_BOX_MUST_SPECIFY"))
                    Exit Sub
                End If
            End If
            If (Me.chkGlassBox.Checked) AndAlso (Me.txtGlassBoxLocation.Text.Trim = "") Then
                System.Windows.Forms.MessageBox.Show(SPSM.g_objResources.GetString("SIMMGT_GLASS_BOX_MUST_SPECIFY"))
                Exit Sub
            End If
            ' Each failed check shows its message and leaves with nothing written, keeping the
            ' form open for correction.
            If (Me.chkGlassBox.Checked) AndAlso (Me.txtGlassBoxLocation.Text.Trim <> "") AndAlso (Not System.IO.File.Exists(Me.txtGlassBoxLocation.Text.Trim)) Then
                System.Windows.Forms.MessageBox.Show(SPSM.g_objResources.GetString("SIMMGT_GLASS_BOX_MUST_EXIST"))
                Exit Sub
            End If
            ' This runs only when Glass Box is checked, because the load step fills the box from
            ' the saved setting even when Glass Box is unchecked.
            If (Me.chkGlassBox.Checked) AndAlso (Me.txtGlassBoxLocation.Text.Trim <> "") Then
                Dim blnMetaDataFilesPresent As Boolean = True
                Dim strGlassBoxFileName As String = System.IO.Path.GetFileName(Me.txtGlassBoxLocation.Text.Trim)
                Dim strGlassBoxEXEDirectory As String = System.IO.Path.GetDirectoryName(Me.txtGlassBoxLocation.Text.Trim)
                ' With "model.exe" this gives "modelEN.xml" and "modelFR.xml" in the same folder.
                ' The match ignores case, so a name ending in ".EXE" is handled the same way.
                Dim strGBOutFileEN As String = Replace(strGlassBoxFileName, ".exe", "EN.xml", 1, -1, CompareMethod.Text)
                Dim strGBOutFileFR As String = Replace(strGlassBoxFileName, ".exe", "FR.xml", 1, -1, CompareMethod.Text)
                ' Both XML files are checked in the executable's own directory; if either is
                ' missing, the executable is run once to regenerate them.
                If Not System.IO.File.Exists(strGlassBoxEXEDirectory & "\" & strGBOutFileEN) Then blnMetaDataFilesPresent = False
                If Not System.IO.File.Exists(strGlassBoxEXEDirectory & "\" & strGBOutFileFR) Then blnMetaDataFilesPresent = False
                If Not blnMetaDataFilesPresent Then CreateNewGlassBoxMetaDataFiles(Me.txtGlassBoxLocation.Text.Trim)
                ' The flag is reset and both files are checked again, because the generator can
                ' finish without producing them.
                blnMetaDataFilesPresent = True
                If Not System.IO.File.Exists(strGlassBoxEXEDirectory & "\" & strGBOutFileEN) Then blnMetaDataFilesPresent = False
                If Not System.IO.File.Exists(strGlassBoxEXEDirectory & "\" & strGBOutFileFR) Then blnMetaDataFilesPresent = False
                If Not blnMetaDataFilesPresent Then
                    System.Windows.Forms.MessageBox.Show(SPSM.g_objResources.GetString("OPT_META_DATA_NOT_CREATED"))
                    Exit Sub
                End If
            End If
            ' Only a base run with the file option, index 0, needs an MRS file; in every other
            ' case the saved location is cleared.
            If Me.chkRunBase.Checked AndAlso Me.cboBase.SelectedIndex = 0 Then
                If Me.txtMRSFileLocation.Text.Trim = "" Then
                    System.Windows.Forms.MessageBox.Show(SPSM.g_objResources.GetString("OPT_MRS_MUST_SPECIFY"))
                    Exit Sub
                Else
                    If System.IO.File.Exists(Me.txtMRSFileLocation.Text.Trim) Then
                        SPSM.g_strMRSFileLocation = Me.txtMRSFileLocation.Text.Trim
                    Else
                        System.Windows.Forms.MessageBox.Show(SPSM.g_objResources.GetString("OPT_MRS_MUST_EXIST"))
                        Exit Sub
                    End If
                End If
            Else
                SPSM.g_strMRSFileLocation = ""
            End If
            ' All validation has passed at this point, so the shared settings are written.
            SPSM.g_blnUseGlassBoxEXE = Me.chkGlassBox.Checked
            SPSM.g_strGlassBoxEXE = Me.txtGlassBoxLocation.Text.Trim
            If Me.chkRunBase.Checked Then
                ' This reverses the load mapping: base index 2 is saved as method 3.
                SPSM.g_intBASMETH = Me.cboBase.SelectedIndex + 1
            Else
                SPSM.g_intBASMETH = 0
            End If
            If Me.chkRunVariant.Checked Then
                ' Variant index 0 is saved as method 2 and index 1 as method 3; an unchecked run
                ' is saved as 0.
                SPSM.g_intVARMETH = Me.cboVariant.SelectedIndex + 2
            Else
                SPSM.g_intVARMETH = 0
            End If

            Me.DialogResult = Windows.Forms.DialogResult.OK

            ' If the Glass Box setting was switched, the main form gets the new path or an empty
            ' one; if it stayed on, the main form is told only when the path changed, and if it
            ' stayed off, nothing is sent.
            If blnPrevGlassBoxEXEinUse <> SPSM.g_blnUseGlassBoxEXE Then
                If SPSM.g_blnUseGlassBoxEXE Then
                    SPSM.g_frmMDI.UpdateGLASSBOX(True, SPSM.g_strGlassBoxEXE)
                Else
                    SPSM.g_frmMDI.UpdateGLASSBOX(False, "")
                End If
            ElseIf SPSM.g_blnUseGlassBoxEXE Then
                If strPrevGlassBoxEXE <> SPSM.g_strGlassBoxEXE Then
                    SPSM.g_frmMDI.UpdateGLASSBOX(True, SPSM.g_strGlassBoxEXE)
                End If
            End If

            If intPrevBASMETH <> SPSM.g_intBASMETH Then
                SPSM.g_frmMDI.UpdateBASMETH()
            End If
            If intPrevVARMETH <> SPSM.g_intVARMETH Then
                SPSM.g_frmMDI.UpdateVARMETH()
            End If

            'Updating Base/Variant
            If intPrevBASMETH <> SPSM.g_intBASMETH Or intPrevVARMETH <> SPSM.g_intVARMETH Then
                ' The integer method numbers are cast directly to the enumeration, so its values
                ' must match the numbers saved above.
                SPSM.g_frmMDI.DisplayBase = CType(SPSM.g_intBASMETH, SPSM.g_BaseVariantValue)
                SPSM.g_frmMDI.DisplayVariant = CType(SPSM.g_intVARMETH, SPSM.g_BaseVariantValue)
                SPSM.g_frmMDI.BaseVariantChanged()
            End If

            Me.Close()
        Catch ex As Exception
            ' Any unexpected error shows the failing method, message and stack trace; the form
            ' stays open.
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing without writing anything leaves every shared setting as it was.
        Me.Close()
    End Sub

    Private Sub chkRunBase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRunBase.Click
        If Me.chkRunBase.Checked Then
            Me.cboBase.Enabled = True
            ' Checking Run Base selects index 1, the standard option, rather than the file option,
            ' which would also need an MRS file.
            Me.cboBase.SelectedIndex = 1
        Else
            Me.cboBase.Enabled = False
            Me.cboBase.SelectedIndex = -1
        End If
    End Sub

    Private Sub chkRunVariant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRunVariant.Click
        If Me.chkRunVariant.Checked Then
            Me.cboVariant.Enabled = True
            ' Checking Run Variant selects index 0, the standard option.
            Me.cboVariant.SelectedIndex = 0
        Else
            Me.cboVariant.Enabled = False
            Me.cboVariant.SelectedIndex = -1
        End If
    End Sub

    Private Sub CreateNewGlassBoxMetaDataFiles(ByVal GlassBoxExecutableFileName As String)
        ' The path is wrapped in quotes so a directory containing spaces reaches the shell as one
        ' argument; -doc is the switch passed to the executable.
        Dim strCommand As String = """" & GlassBoxExecutableFileName & """" & " -doc"
        Me.Cursor = Cursors.WaitCursor
        Dim myProcess As New Process
        ' The command shell is started hidden with redirected input and output, and the commands
        ' below are written to its input one line at a time.
        myProcess.StartInfo.FileName = "CMD.EXE"
        myProcess.StartInfo.UseShellExecute = False
        myProcess.StartInfo.RedirectStandardInput = True
        myProcess.StartInfo.RedirectStandardOutput = True
        myProcess.StartInfo.CreateNoWindow = True
        myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        myProcess.StartInfo.WorkingDirectory = SPSM.g_strSimulationDirectory
        myProcess.Start()
        Dim strOutput As String
        Dim SW As System.IO.StreamWriter = myProcess.StandardInput
        ' Each SET puts its directory in front of the existing PATH; the second is added only when
        ' it differs from the first, so the current executable's directory ends up searched first.
        SW.WriteLine("SET PATH=" & SPSM.g_strSPSMWin32Path & ";%PATH%")
        If SPSM.g_strMDI_CURRENT_EXECUTABLE_PATH <> SPSM.g_strSPSMWin32Path Then
            SW.WriteLine("SET PATH=" & SPSM.g_strMDI_CURRENT_EXECUTABLE_PATH & ";%PATH%")
        End If
        SW.WriteLine("SET SPSM=" & SPSM.g_strSPSMPath)
        SW.WriteLine("SET SPSD=" & SPSM.g_strSPSDPath)
        ' The language variable is E only for an interface language of exactly "en" and F for any
        ' other value.
        If SPSM.g_strInterfaceLanguage = "en" Then
            SW.WriteLine("SET SPSMLANG=E")
        Else
            SW.WriteLine("SET SPSMLANG=F")
        End If
        SW.WriteLine(strCommand)
        ' EXIT ends the shell after the executable returns, and closing the input stream lets the
        ' shell read every queued command.
        SW.WriteLine("EXIT")
        SW.Close()
        ' The form keeps handling window messages while it waits, and any output already available
        ' is drained each time so the shell's output does not fill up and block it.
        Do Until myProcess.HasExited
            ' Slowing the process down until is it complete.
            Application.DoEvents()
            Dim blnLineRead As Boolean = False
            Do While myProcess.StandardOutput.Peek <> -1
                ' This is making the input / output to and from
                ' the command window work.
                blnLineRead = True
                strOutput &= myProcess.StandardOutput.ReadLine & vbNewLine
            Loop
            If blnLineRead Then myProcess.StandardOutput.DiscardBufferedData()
        Loop
        ' Reading the rest of the output from the data.
        strOutput &= myProcess.StandardOutput.ReadToEnd
        myProcess.Dispose()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub chkGlassBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGlassBox.CheckedChanged

    End Sub
End Class
