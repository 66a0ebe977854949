' Dialog for setting up a simulation run. It lists the .cpr control files of a folder, switches
' the base and variant runs on with a method for each, and picks a custom executable and a source
' output file. Load copies the shared g_ settings into the controls. OK checks the controls,
' writes them back to those globals and then tells g_frmMDI through DisplayBase, DisplayVariant
' and BaseVariantChanged. When a custom executable is named, OK makes sure its EN and FR XML
' metadata files exist and are not older than it, and rebuilds them by running the executable with
' -doc in a hidden command shell.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports RTBExVB

Public Class NewSimulation
	
	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
	End Sub
	
	''' <summary>
	''' Holds the folder last passed to GetCPRFiles, so toggling chkDeflated can list the same
	''' folder again without being given it.
	''' </summary>
	Private m_strPath As String
	''' <summary>
	''' Matches stems that are "ba" plus two digits, optionally followed by "_" and two more
	''' digits, such as "ba05" or "ba05_01".
	''' </summary>
	Private g_regexDefaultSimulationFilenameStem As New System.Text.RegularExpressions.Regex("^ba[0-9][0-9]$|^ba[0-9][0-9]_[0-9][0-9]$")
	''' <summary>
	''' Remembers the executable path loaded from g_strGlassBoxEXE, so unchecking chkGlassBox (which
	''' clears the text box) and checking it again brings the path back. Only Load sets it.
	''' </summary>
	Private strTempGlassBoxEXELocation As String
	
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		OK()
	End Sub
	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub chkDeflated_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDeflated.CheckedChanged
		GetCPRFiles(m_strPath)
	End Sub

  ''' <summary>
  ''' Fills cboFileName from the *.cpr files in strPath, walking them with Dir(). Names whose stem
  ''' matches the regex are shown as a year: if the two digits after "ba" compare as a string at or
  ''' below "30" the century is "20", otherwise "19". For example "ba05.cpr" becomes "ba2005.cpr",
  ''' then "2005.cpr", then "2005", and "ba95_01.cpr" becomes "1995_01". With chkDeflated checked,
  ''' only the "_NN" forms are listed. With it unchecked, only the plain forms and all other .cpr
  ''' files are listed, and those other files keep their full names.
  ''' </summary>
  Public Sub GetCPRFiles(ByVal strPath As String)
    Dim alFiles As New System.Collections.ArrayList
    Dim blnDefaultStem As Boolean = False
    Dim strFile As String
    Dim strBaseYear As String
    Dim intBaseYearItem As Integer
    Try
      m_strPath = strPath
      cboFileName.Items.Clear()
      strFile = Dir(m_strPath & "\*.cpr", FileAttribute.Normal)
      If strFile = "" Then
        MessageBox.Show("No Control files found.", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End If
      Do While strFile <> ""
        blnDefaultStem = False
        ' The stem is the file name minus its last four characters, which for a *.cpr match is the
        ' ".cpr" extension.
        blnDefaultStem = g_regexDefaultSimulationFilenameStem.IsMatch(Mid(strFile, 1, strFile.Length - 4))
        Dim strDisplayName As String = ""
        If blnDefaultStem Then
          If Mid(strFile, 3, 2) <= "30" Then
            strDisplayName = strFile.Insert(2, "20")
          Else
            strDisplayName = strFile.Insert(2, "19")
          End If
          strDisplayName = strDisplayName.Substring(2)
          strDisplayName = strDisplayName.Substring(0, strDisplayName.Length - 4)
          If chkDeflated.Checked Then
            ' An underscore seven characters from the end marks the "_NN" form, for example
            ' "ba05_01.cpr" (length 11, "_" at index 4).
            If strFile.LastIndexOf("_") = strFile.Length - 7 Then
              cboFileName.Items.Add(strDisplayName)
            End If
          ElseIf strFile.LastIndexOf("_") <> strFile.Length - 7 Then
            cboFileName.Items.Add(strDisplayName)
          End If
        ElseIf Not chkDeflated.Checked Then
          strDisplayName = strFile
          cboFileName.Items.Add(strDisplayName)
        End If
        strFile = Dir()
      Loop
      ' If nothing matched, the list stays empty with no selection. The "No Control files found"
      ' message above covers only the case where the folder has no .cpr files at all.
      If cboFileName.Items.Count > 0 Then cboFileName.SelectedIndex = 0
      strBaseYear = g_BaseYear
      ' FindString returns -1 when no item starts with the base year; the selection made on the
      ' line above is then kept.
      intBaseYearItem = cboFileName.FindString(strBaseYear)
      If intBaseYearItem >= 0 Then cboFileName.SelectedIndex = intBaseYearItem
    Catch ex As Exception
      ' Any failure while listing is reported with the failing method, the message and the stack
      ' trace, and the combo box is left with whatever items were added before it.
      MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
    End Try
  End Sub
	
	''' <summary>
	''' Copies the global run settings into the controls. The combo lists must be filled before
	''' SelectedIndex is set from the method numbers.
	''' </summary>
	Private Sub NewSimulation_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
			' Handle up characters (making the find function more user friendly)
            AddHandler Me.cboFileName.KeyUp, AddressOf SPSM.ComboBox_KeyUp
            AddHandler Me.cboFileName.KeyDown, AddressOf SPSM.ComboBox_KeyDown
            AddHandler Me.cboFileName.KeyPress, AddressOf SPSM.ComboBox_KeyPress
            AddHandler Me.cboFileName.Leave, AddressOf SPSM.ComboBox_Leave

    ' Both lists are rebuilt from resources, so the item order here fixes how the method numbers
    ' map to indexes.
    initBaseOptions()
    initVariantOptions()

    ' Enforce the updated code for initial parameter setting and allow these to be set from the SIMMGT logic.
    If g_intBASMETH < 0 And g_intVARMETH < 0 Then
      g_intBASMETH = g_intBASMETHDefault
      g_intVARMETH = g_intVARMETHDefault
      g_strGlassBoxEXE = g_strGlassBoxEXEDefault
      g_strMRSFileLocation = g_strMRSFileLocationDefault
      g_blnUseGlassBoxEXE = g_blnUseGlassBoxEXEDefault
    End If

    If g_intBASMETH <= 0 Then
      chkRunBase.Checked = False
      cboBase.Enabled = False
      cboBase.SelectedIndex = -1
    Else
      chkRunBase.Checked = True
      cboBase.Enabled = True
      ' Base methods 1 to 3 map to list indexes 0 to 2, for example method 2 selects the second
      ' item. OK reverses this with SelectedIndex + 1.
      cboBase.SelectedIndex = g_intBASMETH - 1
    End If

    If g_intVARMETH <= 0 Then
      chkRunVariant.Checked = False
      cboVariant.Enabled = False
      cboVariant.SelectedIndex = -1
    Else
      chkRunVariant.Checked = True
      cboVariant.Enabled = True
      ' Variant methods start at 2, so method 2 selects index 0 and method 3 selects index 1. OK
      ' adds 2 back.
      cboVariant.SelectedIndex = g_intVARMETH - 2
    End If

    If g_strGlassBoxEXE <> "" Then
      txtGlassBoxLocation.Text = g_strGlassBoxEXE
      strTempGlassBoxEXELocation = txtGlassBoxLocation.Text
    End If

    If g_blnUseGlassBoxEXE Then
      chkGlassBox.Checked = True
      btnBrowseGlassBoxLocation.Enabled = True
    Else
      btnBrowseGlassBoxLocation.Enabled = False
      chkGlassBox.Checked = False
    End If

    txtMRSFileLocation.Text = g_strMRSFileLocation

  End Sub

  Private Sub initBaseOptions()
    cboBase.Items.Clear()
    cboBase.Items.Add(g_objResources.GetString("OPT_BASEFILE"))
    cboBase.Items.Add(g_objResources.GetString("OPT_BASESTANDARD"))
    cboBase.Items.Add(g_objResources.GetString("OPT_BASEALTERNATE"))
  End Sub

  Private Sub initVariantOptions()
    cboVariant.Items.Clear()
    cboVariant.Items.Add(g_objResources.GetString("OPT_VARIANTSTANDARD"))
    cboVariant.Items.Add(g_objResources.GetString("OPT_VARIANTALTERNATE"))
  End Sub

  ''' <summary>
  ''' Checks the form in a fixed order and stops at the first problem with a message, leaving the
  ''' dialog open. The globals and g_frmMDI are updated only after every check has passed.
  ''' </summary>
  Friend Sub OK()
    ' Check that glass box exe file is specified when required
    If (chkRunBase.Checked = True Or chkRunVariant.Checked = True) AndAlso (cboBase.SelectedIndex = 2 Or cboVariant.SelectedIndex = 1) Then
      If chkGlassBox.Checked = False Then
        MessageBox.Show(g_objResources.GetString("SIMMGT_GLASS_BOX_MUST_SPECIFY"))
        Exit Sub
      ElseIf txtGlassBoxLocation.Text.Trim = "" Then
        MessageBox.Show(g_objResources.GetString("SIMMGT_GLASS_BOX_MUST_SPECIFY"))
        Exit Sub
      ElseIf chkGlassBox.Checked = True And txtGlassBoxLocation.Text.Trim = "" Then
        MessageBox.Show(g_objResources.GetString("SIMMGT_GLASS_BOX_MUST_SPECIFY"))
        Exit Sub
      ElseIf txtGlassBoxLocation.Text.Trim = "" Then
        MessageBox.Show(g_objResources.GetString("SIMMGT_GLASS_BOX_MUST_SPECIFY"))
        Exit Sub
      End If
    End If

    ' Need to check that glass box location is populated when the glass box option is checked.
    If chkGlassBox.Checked = True And txtGlassBoxLocation.Text.Trim = "" Then
      MessageBox.Show(g_objResources.GetString("SIMMGT_GLASS_BOX_MUST_SPECIFY"))
      Exit Sub
    ElseIf chkGlassBox.Checked = True And txtGlassBoxLocation.Text.Trim <> "" Then
      If System.IO.File.Exists(txtGlassBoxLocation.Text.Trim) = False Then
        MessageBox.Show(g_objResources.GetString("SIMMGT_GLASS_BOX_MUST_EXIST"))
        Exit Sub
      End If
    End If

    ' This block runs whenever the text box holds a path, whether or not chkGlassBox is checked.
    ' The metadata names come from the executable name by a case-insensitive swap of ".exe", so
    ' "Model.EXE" gives "ModelEN.xml" and "ModelFR.xml" in the same folder.
    If txtGlassBoxLocation.Text.Trim <> "" Then
      Dim blnCreationDateOK As Boolean = True
      Dim strGlassBoxEXEFileName As String
      Dim strPath As String
      Dim strFileNameEN As String
      Dim strFileNameFR As String

      strGlassBoxEXEFileName = System.IO.Path.GetFileName(txtGlassBoxLocation.Text.Trim)
      strPath = System.IO.Path.GetDirectoryName(txtGlassBoxLocation.Text.Trim)
      strFileNameEN = Replace(strGlassBoxEXEFileName, ".exe", "EN.xml", 1, -1, CompareMethod.Text)
      strFileNameFR = Replace(strGlassBoxEXEFileName, ".exe", "FR.xml", 1, -1, CompareMethod.Text)

      'see if the meta data files have been created W/ the latest version of a given GB.exe
      If System.IO.File.Exists(strPath & "\" & strFileNameEN) = False Then
        blnCreationDateOK = False
      ElseIf DateTime.Compare(System.IO.File.GetCreationTime(strPath & "\" & strFileNameEN), System.IO.File.GetCreationTime(txtGlassBoxLocation.Text.Trim)) < 0 Then
        blnCreationDateOK = False
      End If
      If System.IO.File.Exists(strPath & "\" & strFileNameFR) = False Then
        blnCreationDateOK = False
      ElseIf DateTime.Compare(System.IO.File.GetCreationTime(strPath & "\" & strFileNameFR), System.IO.File.GetCreationTime(txtGlassBoxLocation.Text.Trim)) < 0 Then
        blnCreationDateOK = False
      End If

      If blnCreationDateOK = False Then
        'try to create them
        Call CreateNewGlassBoxMetaDataFiles(txtGlassBoxLocation.Text.Trim)
      End If

      'Verify that metadata files now exist.
      blnCreationDateOK = True
      If System.IO.File.Exists(strPath & "\" & strFileNameEN) = False Then
        blnCreationDateOK = False
      End If
      If System.IO.File.Exists(strPath & "\" & strFileNameFR) = False Then
        blnCreationDateOK = False
      End If
      If blnCreationDateOK = False Then
        'warn the user
        MessageBox.Show(g_objResources.GetString("OPT_META_DATA_NOT_CREATED"))
        Exit Sub
      End If
    End If

    ' Only the first base option (index 0) uses the source output file, which must exist. For
    ' every other choice, the stored location is cleared.
    If chkRunBase.Checked = True AndAlso cboBase.SelectedIndex = 0 Then
      'a source output file must be supplied and must exist.
      If txtMRSFileLocation.Text.Trim = "" Then
        MessageBox.Show(g_objResources.GetString("OPT_MRS_MUST_SPECIFY"))
        Exit Sub
      ElseIf System.IO.File.Exists(txtMRSFileLocation.Text.Trim) Then
        g_strMRSFileLocation = txtMRSFileLocation.Text.Trim
      Else
        MessageBox.Show(g_objResources.GetString("OPT_MRS_MUST_EXIST"))
        Exit Sub
      End If
    Else
      'do not store the MRS location; it is not applicable.
      g_strMRSFileLocation = ""
    End If

    If chkGlassBox.Checked = True AndAlso txtGlassBoxLocation.Text.Trim <> "" Then
      ' The path is stored as chosen; the executable name is upper-cased below.
      g_strGlassBoxEXE = txtGlassBoxLocation.Text.Trim
      g_strMDI_CURRENT_EXECUTABLE_PATH = System.IO.Path.GetDirectoryName(txtGlassBoxLocation.Text.Trim)
      g_strMDI_CURRENT_EXECUTABLE = System.IO.Path.GetFileName(txtGlassBoxLocation.Text.Trim).ToUpper
      g_blnUseGlassBoxEXE = True
    Else
      ' Without a custom executable, the settings fall back to SPSM.EXE in g_strSPSMWin32Path.
      g_strGlassBoxEXE = g_strSPSMWin32Path & "\SPSM.EXE"
      g_strMDI_CURRENT_EXECUTABLE_PATH = g_strSPSMWin32Path
      g_strMDI_CURRENT_EXECUTABLE = "SPSM.EXE"
      g_blnUseGlassBoxEXE = False
    End If


    If chkRunBase.Checked = True Then
      If cboBase.SelectedIndex > -1 Then
        g_intBASMETH = cboBase.SelectedIndex + 1
      Else
        ' A checked run with no method selected is stored as 0 and the box is unchecked, so 0
        ' always means "not run".
        chkRunBase.Checked = False
        g_intBASMETH = 0
      End If
    Else
      g_intBASMETH = 0
    End If

    If chkRunVariant.Checked = True Then
      If cboVariant.SelectedIndex > -1 Then
        ' add value of 2 because VARMETH starts at 2 with original base
        g_intVARMETH = cboVariant.SelectedIndex + 2
      Else
        chkRunVariant.Checked = False
        g_intVARMETH = 0
      End If
    Else
      g_intVARMETH = 0
    End If


    Me.DialogResult = Windows.Forms.DialogResult.OK

    ' DialogResult is set before the main window is notified, and Close is the last step.
    g_frmMDI.DisplayBase = g_intBASMETH
    g_frmMDI.DisplayVariant = g_intVARMETH
    g_frmMDI.BaseVariantChanged()
    Me.Close()

  End Sub

  ''' <summary>
  ''' Starts CMD.EXE with redirected input and output and no window, then writes a small script to
  ''' it: extend PATH, set SPSM, SPSD and SPSMLANG (E for an "en" interface, F otherwise), run the
  ''' executable with -doc, and exit. The -doc step is expected to write the XML files that OK then
  ''' checks for.
  ''' </summary>
  Private Sub CreateNewGlassBoxMetaDataFiles(ByVal GlassBoxExecutableFileName As String)

    ' this function will create new metadata XML file(s) for the latest glassbox; they may already exists but be outdated.
    Dim strOutput As String
    Dim strCreateDocCMD As String
    ' Shell and wait command for Execute
    strCreateDocCMD = """" & GlassBoxExecutableFileName & """" & " -doc"
    Me.Cursor = Cursors.WaitCursor

    Dim oprocPrint As New System.Diagnostics.Process()
    oprocPrint.StartInfo.FileName = "CMD.EXE"
    oprocPrint.StartInfo.UseShellExecute = False
    oprocPrint.StartInfo.RedirectStandardInput = True
    oprocPrint.StartInfo.RedirectStandardOutput = True
    oprocPrint.StartInfo.CreateNoWindow = True
    oprocPrint.StartInfo.WindowStyle = ProcessWindowStyle.Normal
    oprocPrint.StartInfo.WorkingDirectory = g_strSimulationDirectory
    oprocPrint.Start()
    Dim osw As System.IO.StreamWriter
    osw = oprocPrint.StandardInput
    osw.WriteLine("SET PATH=" & g_strSPSMWin32Path & ";%PATH%")
    ' OK calls this before it updates g_strMDI_CURRENT_EXECUTABLE_PATH, so the directory added
    ' here is the value held from before, not necessarily the folder of the executable being run.
    If g_strMDI_CURRENT_EXECUTABLE_PATH <> g_strSPSMWin32Path Then
      osw.WriteLine("SET PATH=" & g_strMDI_CURRENT_EXECUTABLE_PATH & ";%PATH%")
    End If
    osw.WriteLine("SET SPSM=" & g_strSPSMPath)
    osw.WriteLine("SET SPSD=" & g_strSPSDPath)
    If g_strInterfaceLanguage = "en" Then
      osw.WriteLine("SET SPSMLANG=E")
    Else
      osw.WriteLine("SET SPSMLANG=F")
    End If
    osw.WriteLine(strCreateDocCMD)
    osw.WriteLine("EXIT")
    ' Closing standard input ends the script, so the shell can reach EXIT and quit.
    osw.Close()
    Dim bool_output_present As Boolean
    ' Polls until the shell exits, calling DoEvents so the form keeps repainting, and gathers any
    ' output lines into strOutput. Whatever is left is read once the shell has exited.
    Do While oprocPrint.HasExited = False
      System.Windows.Forms.Application.DoEvents()
      bool_output_present = False
      Do While oprocPrint.StandardOutput.Peek() <> -1
        bool_output_present = True
        strOutput = strOutput & oprocPrint.StandardOutput.ReadLine & vbCrLf
      Loop
      If bool_output_present Then oprocPrint.StandardOutput.DiscardBufferedData()
    Loop
    strOutput = strOutput & oprocPrint.StandardOutput.ReadToEnd() 'get last data from standard output if present
    oprocPrint.Dispose()
    Me.Cursor = Cursors.Default
  End Sub

  ''' <summary>
  ''' When the box is checked, the remembered path is restored. If there is still no path, the file
  ''' dialog opens at once. Unchecking clears the path and disables browsing.
  ''' </summary>
  Private Sub chkGlassBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGlassBox.Click
    If chkGlassBox.Checked = True Then
      OpenFileDialog1.InitialDirectory = g_strSimulationDirectory
      If strTempGlassBoxEXELocation <> "" Then
        txtGlassBoxLocation.Text = strTempGlassBoxEXELocation
        OpenFileDialog1.InitialDirectory = strTempGlassBoxEXELocation
      End If
      btnBrowseGlassBoxLocation.Enabled = True
      If txtGlassBoxLocation.Text.Trim = "" Then
        OpenFileDialog1.InitialDirectory = g_strSimulationDirectory
        OpenFileDialog1.Filter = g_objResources.GetString("OPT_SPSM_EXE_FILTER")
        If txtGlassBoxLocation.Text.Trim <> "" Then
          If System.IO.File.Exists(txtGlassBoxLocation.Text.Trim) = True Then
            OpenFileDialog1.FileName = txtGlassBoxLocation.Text.Trim
          End If
        End If
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
          txtGlassBoxLocation.Text = OpenFileDialog1.FileName
        End If
      End If
    Else
      txtGlassBoxLocation.Text = ""
      btnBrowseGlassBoxLocation.Enabled = False
    End If
  End Sub

  ''' <summary>
  ''' Starts browsing from the remembered path when the text box is empty, and preselects the
  ''' current file if it exists. Cancelling the dialog leaves the text unchanged.
  ''' </summary>
  Private Sub btnBrowseGlassBoxLocation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBrowseGlassBoxLocation.Click
    'user wants to browse for a custom location for the glass box.
    OpenFileDialog1.InitialDirectory = g_strSimulationDirectory
    If txtGlassBoxLocation.Text = "" Then
      If strTempGlassBoxEXELocation <> "" Then
        txtGlassBoxLocation.Text = strTempGlassBoxEXELocation
        OpenFileDialog1.InitialDirectory = strTempGlassBoxEXELocation
      End If
    End If
    OpenFileDialog1.Filter = g_objResources.GetString("OPT_SPSM_EXE_FILTER")
    If txtGlassBoxLocation.Text.Trim <> "" Then
      If System.IO.File.Exists(txtGlassBoxLocation.Text.Trim) = True Then
        OpenFileDialog1.FileName = txtGlassBoxLocation.Text.Trim
      End If
    End If
    If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
      txtGlassBoxLocation.Text = OpenFileDialog1.FileName
    End If
  End Sub

  Private Sub chkRunBase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRunBase.Click
    If chkRunBase.Checked = True Then
      cboBase.Enabled = True
      ' Turning the base run on selects the second item by default, which is base method 2.
      cboBase.SelectedIndex = 1
    Else
      cboBase.Enabled = False
      cboBase.SelectedIndex = -1
    End If
  End Sub


  Private Sub chkRunVariant_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRunVariant.Click
    If chkRunVariant.Checked = True Then
      cboVariant.Enabled = True
      ' Turning the variant run on selects the first item by default, which is variant method 2.
      cboVariant.SelectedIndex = 0
    Else
      cboVariant.Enabled = False
      cboVariant.SelectedIndex = -1
    End If
  End Sub


  ''' <summary>
  ''' Preselects the current source output file only if it exists. Cancelling the dialog keeps the
  ''' text box as it was.
  ''' </summary>
  Private Sub btnBrowseMRSFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBrowseMRSFile.Click
    'user wants to browse for a custom location for the MRS DLL.
    OpenFileDialog1.InitialDirectory = g_strSimulationDirectory
    OpenFileDialog1.Filter = g_objResources.GetString("OPT_MRS_FILTER")
    If txtMRSFileLocation.Text.Trim <> "" Then
      If System.IO.File.Exists(txtMRSFileLocation.Text.Trim) = True Then
        OpenFileDialog1.FileName = txtMRSFileLocation.Text.Trim
      End If
    End If

    If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
      txtMRSFileLocation.Text = OpenFileDialog1.FileName
    End If
  End Sub

  Private Sub chkGlassBox_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGlassBox.CheckedChanged

  End Sub
End Class
