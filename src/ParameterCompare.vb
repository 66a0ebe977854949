' Lets the user pick two parameter files, runs the external compparm.exe on them with options
' taken from the form's controls, and shows the captured console output in a new rich-text child
' window of the MDI parent. The Load handler pre-fills both file paths from the simulation and the
' configured directories. The browse handlers fill the text boxes through one shared
' OpenFileDialog. The execute handler checks all inputs, builds the argument string, reads
' standard output, and can save it to an include file before it closes this form.
Option Explicit On 
Imports System.IO
Imports System.Text.RegularExpressions
Imports VB = Microsoft.VisualBasic
Partial Public Class ParameterCompare

#Region " Members "

    ' Reference to the form's container.
    Private m_objSimulation As SPSM.Simulation
    ''' <summary>
    ''' Supplies the collection passed to each new ShowRichText window and becomes that window's
    ''' MdiParent.
    ''' </summary>
    Private m_objParentForm As MDI
    ''' <summary>
    ''' Raised to True only while the code itself assigns text to the file boxes, and lowered right
    ''' after.
    ''' </summary>
    Private m_blnAllowTextChange As Boolean = False
    Private m_strFile1 As String = ""
    Private m_strFile2 As String = ""

    ''' <summary>
    ''' Sets form level variables.
    ''' </summary>
    ''' <param name="objSimulation"></param>
    ''' <param name="objParentForm"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal objSimulation As Object, ByVal objParentForm As MDI)

        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' It is necessary to manually cast the object to the desired type.
        m_objSimulation = CType(objSimulation, SPSM.Simulation)
        m_objParentForm = objParentForm

    End Sub

#End Region

    Private Sub ParameterCompare_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Starts the width combo on its first list entry, so a width is always shown.
            cboMaxOutputWidth.SelectedIndex = 0

            m_blnAllowTextChange = True

            ' File1 is the specified MPR file
            Dim strDefaultFile As String
            Dim strFile1 As String = m_objSimulation.BaseTaxTransferParameters("MPRSFILE").Value
            ' Keeps only the part after the last "/". For "dir/x.mpr" this gives "x.mpr". With no
            ' slash, LastIndexOf returns -1, so Substring(0) keeps the whole value.
            strFile1 = strFile1.Substring(strFile1.LastIndexOf("/") + 1)
            txtFile1.Text = SPSM.g_strSPSDPath & "\" & strFile1
            ' File2 is derived from the name of the simulation, with the extension of cpr
            If (m_objSimulation.Name <> "") Then
                ' The default second file is only offered when "<simulation dir>\<name>.cpr"
                ' already exists, so the box is otherwise left as it was.
                strDefaultFile = SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".cpr"
                If (File.Exists(strDefaultFile)) Then
                    txtFile2.Text = strDefaultFile
                End If
            End If

            m_blnAllowTextChange = False

            ' Matches the form colour so the output name box looks inactive, in line with the
            ' unchecked include option.
            txtFileName.BackColor = Me.BackColor
            txtFileName.Focus()
        Catch Ex As Exception
            ' Every handler reports errors this way, with the failing method's name, the message
            ' and the stack trace. The caption is this literal text.
            MessageBox.Show(Ex.TargetSite.Name & ": " & Ex.Message & System.Environment.NewLine & Ex.StackTrace, "g_strruntimeerrormsg")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse1.Click, btnBrowse2.Click
        Try
            ' The dialog is shared by all three browse buttons, so title, start folder and filter
            ' are set again on each use.
            OpenFileDialog1.Title = SPSM.g_strSEL_BROWSE_PARAMETER
            OpenFileDialog1.InitialDirectory = SPSM.g_strSimulationDirectory

            Dim strFilter As String
            strFilter = _
                SPSM.g_strDIALOG_ALL_PARM_FILTER & "|" & _
                SPSM.g_strDIALOG_CPR_FILTER & "|" & _
                SPSM.g_strDIALOG_APR_FILTER & "|" & _
                SPSM.g_strDIALOG_MPR_FILTER
            OpenFileDialog1.Filter = strFilter

            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                m_blnAllowTextChange = True
                ' Determine which button was clicked
                Dim objButton As Button = CType(sender, Button)
                ' Both buttons share this handler, so the sender's control name decides which text
                ' box gets the chosen path.
                If objButton.Name = "btnBrowse1" Then
                    ' Clicked file 1
                    txtFile1.Text = OpenFileDialog1.FileName
                Else
                    ' Clicked file 2
                    txtFile2.Text = OpenFileDialog1.FileName
                End If
                m_blnAllowTextChange = False
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.TargetSite.Name & ": " & Ex.Message & System.Environment.NewLine & Ex.StackTrace, "g_strruntimeerrormsg")
        End Try
    End Sub

#Region " Button Clicks "

    Private Sub btnExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExecute.Click
        Dim objNewForm As ShowRichText
        Dim objMatch As Match
        Dim p As Process
        Dim consoleOut As String
        Dim strFile1 As String
        Dim strFile2 As String

        ' Argument List
        Dim strOutFile As String = ""
        Dim COMMANDLINE As String = "compparm.exe"
        Dim strInclude As String = " "
        Dim strMaxOutputWidth As String = " -w80"         'default width
        Dim strSep As String = " -sep"                    'with separators
        Dim strInclude2 As String = " -12"                'compare both parameters by default
        Dim strParam1 As String = " !1"
        Dim strParam2 As String = " !2"
        Dim strParameters As String = ""

        Dim outputFile As StreamWriter

        Try
            ' Nothing runs unless both input paths point at existing files. Otherwise the else
            ' branch shows a message.
            If File.Exists(txtFile1.Text) AndAlso File.Exists(txtFile2.Text) Then

                ' Determine option values
                objMatch = SPSM.g_regexPositiveInteger.Match(cboMaxOutputWidth.Text)
                ' A width that fails the positive-integer pattern stops the run and returns focus
                ' to the combo. For example "120" gives " -w120".
                If objMatch.Success Then
                    strMaxOutputWidth = " -w" & cboMaxOutputWidth.Text
                Else
                    MessageBox.Show(SPSM.g_strCMP_INVALID_MAXWIDTH, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                    cboMaxOutputWidth.Focus()
                    Exit Sub
                End If

                ' Each checkbox maps to a "-" flag when checked and a "!" flag when not, so every
                ' option is passed explicitly either way.
                If chkUseSeparator.Checked Then
                    strSep = " -sep "
                Else
                    strSep = " !sep "
                End If

                If chkBothParameters.Checked Then
                    strParameters = " -12 "
                Else
                    strParameters = " !12 "
                End If

                If chkFile1Parameters.Checked Then
                    strParameters = strParameters & " -1 "
                Else
                    strParameters = strParameters & " !1 "
                End If

                If chkFile2Parameters.Checked Then
                    strParameters = strParameters & " -2 "
                Else
                    strParameters = strParameters & " !2 "
                End If

                If chkCreateInclude.Checked Then
                    ' Validate make sure there is an output filename before generating an output file...
                    '
                    If txtFileName.Text.Trim = "" Then
                        MessageBox.Show(SPSM.g_strCMP_INVALID_OUTPUT_FILENAME, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                        Exit Sub
                    End If

                    Dim objInfo As New FileInfo(txtFileName.Text)
                    ' Only the text before the first dot of the file name is checked against the
                    ' pattern, so "out.v2.cpi" is tested as "out".
                    objMatch = SPSM.g_regexFilenameFormatNoExt2.Match(objInfo.Name.Split(".".ToCharArray())(0))
                    If Not (objMatch.Success) Then
                        MessageBox.Show(SPSM.g_strCMP_INVALID_OUTPUT_FILENAME, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                        txtFileName.Focus()
                        Exit Sub
                    End If

                    strInclude = " -i "
                End If

                ' Quotes are added so paths containing spaces reach the tool as single arguments.
                strFile1 = " """ & txtFile1.Text & """"
                strFile2 = " """ & txtFile2.Text & """"

                p = New Process
                p.StartInfo.FileName = SPSM.g_strSPSMWin32Path & "\" & COMMANDLINE
                ' strOutFile is still empty here and is set only after the run. With width 100,
                ' separators on, both on, file 1 off, file 2 on and no include, the arguments are
                ' "  -w100 -sep  -12  !1  -2  "a" "b"".
                p.StartInfo.Arguments = (strInclude & strMaxOutputWidth & strSep & strParameters & strFile1 & strFile2 & strOutFile)
                ' UseShellExecute must be False for standard output redirection to be allowed.
                p.StartInfo.UseShellExecute = False
                p.StartInfo.RedirectStandardOutput = True
                p.StartInfo.CreateNoWindow = True
                p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                p.Start()
                ' Blocks until the tool closes its output, so consoleOut holds the whole report
                ' before anything is shown or saved.
                consoleOut = p.StandardOutput.ReadToEnd
                p.Dispose()

                ' File.CreateText overwrites any existing file of that name with the captured
                ' output.
                If chkCreateInclude.Checked Then
                    strOutFile = txtFileName.Text

                    'create file for saving
                    outputFile = File.CreateText(strOutFile)

                    'write contents to file
                    outputFile.Write(consoleOut)

                    'write content buffer
                    outputFile.Flush()

                    'close file handle
                    outputFile.Close()
                End If

                ' The form is hidden first, then the result window is created. Exit Sub follows
                ' Me.Close so nothing else runs.
                Me.Visible = False

                ' Create and show new window with the console output
                objNewForm = New ShowRichText(0, SPSM.g_strCMP_FORM_TITLE, consoleOut, m_objParentForm.m_colShowText, New Point(-1, -1), , True, strOutFile)
                ' The window is kept hidden while it is attached to the MDI parent, then shown.
                objNewForm.Visible = False
                objNewForm.MdiParent = m_objParentForm
                objNewForm.Show()
                Me.Close()
                Exit Sub

            Else
                ' At this point, input files do not exist

                MessageBox.Show(SPSM.g_strCMP_INVALID_INPUT_FILES, SPSM.g_strMDI_MESSAGEBOX_TITLE)
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.TargetSite.Name & ": " & Ex.Message & System.Environment.NewLine & Ex.StackTrace, "g_strruntimeerrormsg")
        End Try
    End Sub

    ' Create an output file to store data
    Private Sub chkCreateInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreateInclude.CheckedChanged
        ' Unchecking also clears the name, so an old output path is never carried into a later
        ' run.
        If chkCreateInclude.Checked Then
            txtFileName.Enabled = True
            txtFileName.BackColor = Color.White
            btnBrowse3.Enabled = True
        Else
            txtFileName.Text = ""
            txtFileName.Enabled = False
            txtFileName.BackColor = Me.BackColor
            btnBrowse3.Enabled = False
        End If
    End Sub

#End Region


#Region " Browse Button Clicks "

    Private Sub btnBrowse3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse3.Click
        Try
            With OpenFileDialog1

                .Title = SPSM.g_strSEL_BROWSE_PARAMETER
                .InitialDirectory = SPSM.g_strSimulationDirectory

                Dim strFilter As String
                strFilter = _
                    SPSM.g_strDIALOG_CPI_FILTER
                .Filter = strFilter

                ' The include file may not exist yet, so the dialog must accept a new name.
                .CheckFileExists = False

                If .ShowDialog() = DialogResult.OK Then
                    m_blnAllowTextChange = True
                    txtFileName.Text = .FileName
                    m_blnAllowTextChange = False
                End If

            End With
        Catch Ex As Exception
            MessageBox.Show(Ex.TargetSite.Name & ": " & Ex.Message & System.Environment.NewLine & Ex.StackTrace, "g_strruntimeerrormsg")
        End Try
    End Sub

#End Region

    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub
End Class
