Imports System.IO
Imports System.Drawing.Printing
Imports System.Text
Imports System.Text.RegularExpressions
Imports SPSM


Partial Public Class MDI
    Inherits System.Windows.Forms.Form

#Region " Member Vars "

#End Region

#Region "File Menu"

#Region "Execute"

    Friend Sub Execute()

        'sets the strings required to be passed to the windows command line terminal
        'also sets the window of the command prompt and under what working directory
        'open the terminal in.

        Dim strTableList As String
        Dim strOutput As String
        Dim rtbContents As ShowRichText
        Dim blnSaved As Boolean
        Dim blnUnexpectedError As Boolean
        Dim dtStartTime As System.DateTime  'start time of the execute command
        Dim dtEndTime As System.DateTime    'end time of the execute command
        Dim strExecuteOutput As String = ""

        Try

            Dim fPEValue As ParameterEditor
            Dim strCommand As String
            Dim strTimeCalcs As String
            Dim blnReadOutput As Boolean

            'save the time
            dtStartTime = System.DateTime.Now

            'update unsaved changes
            UpdateUnsavedChanges()

            'save the time
            dtEndTime = System.DateTime.Now

            strTimeCalcs = "UpdateUnsavedChanges = " & dtEndTime.Subtract(dtStartTime).Milliseconds.ToString

            dtStartTime = System.DateTime.Now
            ' A named simulation is saved silently when auto-save is on. An untitled simulation,
            ' or one with unsaved changes, goes through Save As, and cancelling that leaves
            ' blnSaved False so nothing runs. Otherwise the user must confirm with OK.
            If g_blnExecuteAutoSave AndAlso m_objSimulation.Name <> g_strMDI_SIM_UNTITLED Then
                Me.Save()
                blnSaved = True
            ElseIf m_objSimulation.Name = g_strMDI_SIM_UNTITLED Or m_blnUnsavedChanges Then
                If SaveSimulationAs() Then
                    blnSaved = True
                Else
                    blnSaved = False
                End If
            Else
                blnSaved = Me.OKToContinue(MessageBoxButtons.OKCancel)
            End If
            dtEndTime = System.DateTime.Now

            strTimeCalcs &= vbCrLf & "SaveSimulation = " & dtEndTime.Subtract(dtStartTime).Milliseconds.ToString

            'close all the open GUI edit child forms
            Dim fChild As Form


            'save the time
            dtStartTime = System.DateTime.Now

            dtEndTime = System.DateTime.Now

            strTimeCalcs &= vbCrLf & "CloseMDI = " & dtEndTime.Subtract(dtStartTime).Milliseconds.ToString


            'process the command if the current simulation is save
            dtStartTime = System.DateTime.Now
            If blnSaved Then

                'Build the command line string from the simulation info
                If g_strInterfaceLanguage = "en" Then
                    ' The simulation file is passed as a bare name plus ".cpr", so it resolves
                    ' against the working directory set below. The two branches differ only in the
                    ' language-specific answer tokens (Y/GO versus O/ALLER), which must match the
                    ' SPSMLANG value written below.
                    strCommand = """" & g_strMDI_CURRENT_EXECUTABLE_PATH & "\" & g_strMDI_CURRENT_EXECUTABLE & """ " & _
                        m_objSimulation.Name & ".cpr" & "##N#N#N#Y#UIFLAG#" & m_objSimulation.VariantTaxTransferParameters("UIFLAG").Value & "#GO"
                Else
                    strCommand = """" & g_strMDI_CURRENT_EXECUTABLE_PATH & "\" & g_strMDI_CURRENT_EXECUTABLE & """ " & _
                        m_objSimulation.Name & ".cpr" & "##N#N#N#O#UIFLAG#" & m_objSimulation.VariantTaxTransferParameters("UIFLAG").Value & "#ALLER"
                End If

                'ensure that the command line is not too long
                If strCommand.Length > 255 Then
                    ' Both refusals happen before RenameOutputFiles and before CMD starts, so a
                    ' refused run changes nothing on disk.
                    MessageBox.Show("FR: Classic SPSM command string is too long at " & strCommand.Length.ToString & " character(s).",
                                    "FR: Unable to Execute", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                'ensure that the values passed to the command prompt hold no shell characters
                Dim strCommandValues As String = m_objSimulation.Name & m_objSimulation.VariantTaxTransferParameters("UIFLAG").Value
                ' The name and the UIFLAG value are the only user-supplied parts of strCommand.
                ' Because the line is typed into CMD's stdin, these characters would be read as
                ' CMD operators, quoting or variable expansion instead of literal text.
                If strCommandValues.IndexOfAny("&|<>^%""".ToCharArray) > -1 Then
                    MessageBox.Show("The simulation contains characters that cannot be passed to the command line.",
                                    "FR: Unable to Execute", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                ' MdiChildren returns an array, so closing forms inside this loop does not disturb the
                ' iteration.
                For Each fChild In Me.MdiChildren

                    If fChild.Text.IndexOf("Micro") > -1 Then fChild.Close()

                    ' Matches titles with "Table" at position 0 or 1. The second space-separated word
                    ' is recorded so the table can be reopened after the run. Example: "Table 1U"
                    ' records "1U". The title must contain a space after "Table", or Split(...)(1)
                    ' throws.
                    If fChild.Text.IndexOf("Table") > -1 And fChild.Text.IndexOf("Table") < 2 Then

                        If strTableList = "" Then
                            strTableList = fChild.Text.Split(" ".ToCharArray)(1)
                        Else
                            strTableList = strTableList & "," & fChild.Text.Split(" ".ToCharArray)(1)
                        End If

                        fChild.Close()

                    End If
                Next

                RenameOutputFiles()
                'create the process
                Dim fProcess As New Process
                Dim fStandardInput As StreamWriter 'message writer

                'setup the process
                fProcess.StartInfo.FileName = "CMD.EXE"
                ' Redirecting stdin and stdout requires UseShellExecute to be False.
                fProcess.StartInfo.UseShellExecute = False
                fProcess.StartInfo.RedirectStandardInput = True
                fProcess.StartInfo.RedirectStandardOutput = True
                fProcess.StartInfo.CreateNoWindow = True
                fProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                ' Output files are written here. This is the same folder the log, .prn and
                ' parameter files are read from afterwards.
                fProcess.StartInfo.WorkingDirectory = g_strSimulationDirectory
                Me.Cursor = Cursors.WaitCursor
                'start the process
                fProcess.Start()


                'setup the message writing
                fStandardInput = fProcess.StandardInput

                'send the message to the command line to execute the command
                fStandardInput.WriteLine("SET PATH=" & g_strSPSMWin32Path & ";%PATH%")
                ' Each SET prepends to PATH, so when the executable folder differs from the Win32
                ' folder it ends up first. Example: PATH=exe;win32;old PATH.
                If Not g_strMDI_CURRENT_EXECUTABLE_PATH = g_strSPSMWin32Path Then
                    fStandardInput.WriteLine("SET PATH=" & g_strMDI_CURRENT_EXECUTABLE_PATH & ";%PATH%")
                End If
                fStandardInput.WriteLine("SET SPSM=" & g_strSPSMPath)
                fStandardInput.WriteLine("SET SPSD=" & g_strSPSDPath)
                If (g_strInterfaceLanguage = "en") Then
                    fStandardInput.WriteLine("SET SPSMLANG=E")
                Else
                    fStandardInput.WriteLine("SET SPSMLANG=F")
                End If
                fStandardInput.WriteLine(strCommand)
                ' EXIT makes CMD end once the model returns. Without it CMD waits for more input
                ' and HasExited never becomes true.
                fStandardInput.WriteLine("EXIT")

                'close the stream
                fStandardInput.Close()

                'look for a return value
                While Not fProcess.HasExited
                    ' DoEvents keeps the form painting and responding to input while this loop
                    ' polls for the CMD process to end.
                    Application.DoEvents()

                    'grab the return from the process
                    blnReadOutput = False
                    ' The child's stdout is drained while it runs so the redirected pipe cannot
                    ' fill and stall the model. Lines are appended with vbCrLf, so line breaks in
                    ' the captured text are normalised.
                    While fProcess.StandardOutput.Peek() <> -1
                        blnReadOutput = True
                        strOutput &= fProcess.StandardOutput.ReadLine() & vbCrLf
                    End While
                    If blnReadOutput Then
                        fProcess.StandardOutput.DiscardBufferedData()
                    End If
                End While
                dtEndTime = System.DateTime.Now

                strTimeCalcs &= vbCrLf & "Executing = " & dtEndTime.Subtract(dtStartTime).Milliseconds.ToString

                'save the time
                dtStartTime = System.DateTime.Now

                ' Picks up anything written between the last poll and the process exit, so
                ' strOutput holds the whole console output.
                strOutput &= fProcess.StandardOutput.ReadToEnd()
                ' Kept for the no-log-file window later in this method.
                strExecuteOutput = strOutput
                fProcess.Dispose()


                'see if there was an unusual error
                Dim mUnexpectedError As Match = g_regexUnexpectedError.Match(strOutput)

                'search for fortran error to determine if we need to show the output or special message (Note that the log file can be used as a debugging tool).
                If mUnexpectedError.Success Then
                    blnUnexpectedError = True
                    MessageBox.Show(g_strSST_UNEXPECTED, g_strSST_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    blnUnexpectedError = False
                End If

                ' The diagnostic window is always shown on an unexpected error, even when
                ' diagnostic output is turned off.
                If g_blnEnableDiagnosticOutput Or blnUnexpectedError Then
                    Dim rtbDiag As New ShowRichText(0, "Diagnostic output: Simulation", strOutput, Me.m_colShowText,
                                                New System.Drawing.Point(-1, -1), Nothing, True, "")
                    rtbDiag.MdiParent = Me
                    rtbDiag.Show()
                    rtbDiag.WindowState = FormWindowState.Maximized
                    rtbDiag.rtbRichText.SelectionStart = rtbDiag.rtbRichText.Text.Length - 1
                    rtbDiag.rtbRichText.ScrollToCaret()
                End If


                'if an unexpected error occured then exit the execute command
                If blnUnexpectedError Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                dtEndTime = System.DateTime.Now

                strTimeCalcs &= vbCrLf & "ShowLog = " & dtEndTime.Subtract(dtStartTime).Milliseconds.ToString

                'save the time
                dtStartTime = System.DateTime.Now

                'Determines what MPR file has been used by simulation controls parameters.
                ReadParameterFile(g_strSimulationDirectory, m_objSimulation.ControlParameters("OUTCPR").Value,
                                  m_objSimulation.ControlParameters, g_enuParameterCategory.ControlParameter)

                ' OUTCPR is reread first because it reloads the control parameters holding the
                ' OUT* file names used below. A blank OUTVARMPR falls back to the default name,
                ' e.g. simulation "base" gives "base_V.mpr".
                If m_objSimulation.ControlParameters("OUTVARMPR").Value.Trim = "" Then
                    m_objSimulation.ControlParameters("OUTVARMPR").Value = m_objSimulation.Name & "_V.mpr"
                End If

                'in case there is no OUTVARMPR output in the cpr file
                If Not System.IO.File.Exists(g_strSimulationDirectory & "\" & m_objSimulation.ControlParameters("OUTVARMPR").Value.Trim) Then
                    ' The default name is also used when the named file is missing, so the reread
                    ' never targets a nonexistent OUT* file.
                    m_objSimulation.ControlParameters("OUTVARMPR").Value = m_objSimulation.Name & "_V.mpr"
                End If

                'reads the file based on the name in the appropriate control paramenter variable
                ReadParameterFile(g_strSimulationDirectory, m_objSimulation.ControlParameters("OUTVARMPR").Value,
                    m_objSimulation.VariantTaxTransferParameters, g_enuParameterCategory.VariantTaxTransferParameter)

                ' Unlike OUTVARMPR, a nonblank OUTAPR is used as is, with no existence check.
                If m_objSimulation.ControlParameters("OUTAPR").Value.Trim = "" Then
                    m_objSimulation.ControlParameters("OUTAPR").Value = m_objSimulation.Name & ".apr"
                End If

                ' apr file names can be use with new names
                ReadParameterFile(g_strSimulationDirectory, m_objSimulation.ControlParameters("OUTAPR").Value,
                    m_objSimulation.AdjustmentParameters, g_enuParameterCategory.AdjustmentParameter)

                ' We need to read the BASE_CHILD_TAX_TRANSFER parameter file in SPSM 15.1
                ' WHEN FiSCaL is not selected (UIFLAG = ON), the variant tax part is set to
                ' BASE so we can append OUTBASMPR for both FiSCaL and Non-FiSCaL

                If Val(g_strSPSMVersion) >= 15.1 Then
                    ' The base file is reread only for version 15.1 and later, with a default of
                    ' Name_B.mpr.
                    If m_objSimulation.ControlParameters("OUTBASMPR").Value.Trim = "" Then
                        m_objSimulation.ControlParameters("OUTBASMPR").Value = m_objSimulation.Name & "_B.mpr"
                    End If

                    'reads the file based on the name in the appropriate control paramenter variable
                    ReadParameterFile(g_strSimulationDirectory, m_objSimulation.ControlParameters("OUTBASMPR").Value,
                        Me.m_objSimulation.BaseTaxTransferParameters, g_enuParameterCategory.BaseTaxTransferParameter)

                End If

                dtEndTime = System.DateTime.Now

                strTimeCalcs &= vbCrLf & "ReReadParameterFiles = " & dtEndTime.Subtract(dtStartTime).Milliseconds.ToString

                'save the time
                dtStartTime = System.DateTime.Now

                'update the editor objects
                For Each fPEValue In m_colCtlParameterEditors
                    ' RefreshValues shows the values the model wrote back. ChangesSaved then marks
                    ' them as unmodified so they do not count as user edits.
                    fPEValue.RefreshValues()
                    fPEValue.ChangesSaved()
                Next fPEValue

                For Each fPEValue In m_colAdjParameterEditors
                    fPEValue.RefreshValues()
                    fPEValue.ChangesSaved()
                Next fPEValue

                For Each fPEValue In m_colBTTParameterEditors
                    fPEValue.RefreshValues()
                    fPEValue.ChangesSaved()
                Next fPEValue

                For Each fPEValue In m_colVTTParameterEditors
                    fPEValue.RefreshValues()
                    fPEValue.ChangesSaved()
                Next fPEValue

                dtEndTime = System.DateTime.Now

                strTimeCalcs &= vbCrLf & "RefreshParameterEditors = " & dtEndTime.Subtract(dtStartTime).Milliseconds.ToString

                'save the time
                dtStartTime = System.DateTime.Now

                'saves the simulation difference files
                SaveSimulationDifferenceFiles(g_strSimulationDirectory)

                dtEndTime = System.DateTime.Now

                strTimeCalcs &= vbCrLf & "SaveDifferenceFiles = " & dtEndTime.Subtract(dtStartTime).Milliseconds.ToString

                'save the time
                dtStartTime = System.DateTime.Now

                'updates the defaults file and table GUI object
                'load the MDI table
                LoadTableInfo(m_objSimulation.Name)


                dtEndTime = System.DateTime.Now

                strTimeCalcs &= vbCrLf & "LoadTable = " & dtEndTime.Subtract(dtStartTime).Milliseconds.ToString

                'save the time
                dtStartTime = System.DateTime.Now

                'open up the tables after execute so they can be reloaded
                If g_blnOpenTablesAfterExe Then
                    ' Tables "0" and "1U" are opened when the option is set. Tables closed before
                    ' the run are reopened from strTableList.
                    Me.OpenTableForm("0", New System.Drawing.Point(-1, -1), Nothing)
                    Me.OpenTableForm("1U", New System.Drawing.Point(-1, -1), Nothing)
                End If

                'if there are other open tables open them after a simulation is done executing
                If strTableList <> "" Then
                    For Each strTableName As String In strTableList.Split(",".ToCharArray)
                        Me.OpenTableForm(strTableName, New System.Drawing.Point(-1, -1), Nothing)
                    Next
                End If

                dtEndTime = System.DateTime.Now

                strTimeCalcs &= vbCrLf & "RefreshOutputTables = " & dtEndTime.Subtract(dtStartTime).Milliseconds.ToString

                'refresh any open tables
                'save the time
                dtStartTime = System.DateTime.Now

                Call RefreshOpenTables()

                dtEndTime = System.DateTime.Now

                strTimeCalcs &= vbCrLf & "RefreshOpenTables = " & dtEndTime.Subtract(dtStartTime).Milliseconds.ToString

                'save the time
                dtStartTime = System.DateTime.Now

                Dim strLogFile As String 'log file name
                strLogFile = g_strSimulationDirectory & "\" & m_objSimulation.Name & ".log"

                ' Every value now matches the saved files, so change highlighting and asterisks
                ' are cleared. Each tree must have at least one root node.
                ClearAllTreeNodesHighlighting()
                RemoveNodesAsterisk(treAdjParams.Nodes(0))
                RemoveNodesAsterisk(treBTTParams.Nodes(0))
                RemoveNodesAsterisk(treCtlParams.Nodes(0))
                RemoveNodesAsterisk(treVTTParams.Nodes(0))

                dtEndTime = System.DateTime.Now

                strTimeCalcs &= vbCrLf & "ClearAsterisks = " & dtEndTime.Subtract(dtStartTime).Milliseconds.ToString

                'save the time
                dtStartTime = System.DateTime.Now

                If File.Exists(strLogFile) Then 'show log file if need be
                    Dim fShowText As Form

                    'displays the log file
                    For Each fShowText In m_colShowText
                        ' Only the first open log viewer is refreshed. If none is open,
                        ' rtbContents stays Nothing and a viewer is opened below only when the log
                        ' shows an error.
                        If fShowText.Text.StartsWith(g_strGEN_LOG_VIEWER_TITLE) AndAlso TypeOf (fShowText) Is ShowRichText Then
                            rtbContents = CType(fShowText, ShowRichText)
                            rtbContents.rtbRichText.Text = GetFileContent(strLogFile).Trim

                            'highlights the errors and warnings within the rich text
                            rtbContents.HighlightErrors()
                            rtbContents.HighlightWarnings()
                            Exit For
                        End If
                    Next

                    'checks for errors in the log file.  If errors are found
                    'that indicates the behaviour of the simulation request is
                    ' not what we want then we throw up an error message box.
                    'if a FORTRAN error has occured, we output the log file and prompt the user, because
                    'this specific error is difficult to fins (it often occurs in a subtle way)
                    Dim rbooLogError As Match = g_regexLogError.Match(GetFileContent(strLogFile))

                    If rbooLogError.Success Then 'if an error occured...

                        'creates a new rich text box if it has not been displayed yet
                        If IsNothing(rtbContents) Then
                            rtbContents = OpenViewerFormRichText(4, strLogFile, g_strGEN_LOG_VIEWER_TITLE, New System.Drawing.Point(-1, -1), Nothing)
                        End If

                        rtbContents.WindowState = FormWindowState.Maximized
                        rtbContents.rtbRichText.SelectionStart = rtbContents.rtbRichText.Text.Length - 1
                        rtbContents.rtbRichText.ScrollToCaret()

                        'displays the error message for the user
                        MessageBox.Show(g_strSST_FAILURE, g_strSST_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                        'displays the success message
                    Else
                        MessageBox.Show(g_strSST_SUCCESS, g_strSST_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If 'end of log error if

                    mnuViewLog.Enabled = True

                Else 'no log file then something is very wrong
                    ' No log file means the model produced nothing readable, so the raw console
                    ' output is shown in its place.
                    mnuViewLog.Enabled = False

                    Dim rtbError As New ShowRichText
                    rtbError.rtbRichText.Text = strExecuteOutput
                    rtbError.HighlightErrors()
                    rtbError.HighlightWarnings()

                    rtbError.MdiParent = Me
                    rtbError.Text = g_strSST_FAILURE
                    rtbError.Show()
                    MessageBox.Show("No log file created.", "An Error has Occurred", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                End If

                dtEndTime = System.DateTime.Now

                strTimeCalcs &= vbCrLf & "ShowLogFile if Applicable = " & dtEndTime.Subtract(dtStartTime).Milliseconds.ToString

                'save the time
                dtStartTime = System.DateTime.Now

                'checks the micro data file and shows the text in the correct viewing window
                If File.Exists(g_strSimulationDirectory & "\" & m_objSimulation.Name & ".prn") Then
                    ' If the .prn file exists, open microdata viewers are reloaded; if not, the
                    ' menu is disabled and those viewers are closed.
                    mnuViewMicrodata.Enabled = True

                    'refreshes the microdata viewwindow if the window is open
                    Dim strMicroDataFile As String
                    strMicroDataFile = g_strSimulationDirectory & "\" & m_objSimulation.Name & ".prn"
                    Dim fShowText As Form
                    For Each fShowText In m_colShowText
                        'if the form text starts with the title of the microdata form then show contents
                        If fShowText.Text.StartsWith(g_strGEN_MICRODATA_VIEWER_TITLE) AndAlso TypeOf (fShowText) Is ShowRichText Then
                            CType(fShowText, ShowRichText).rtbRichText.Text = GetFileContent(strMicroDataFile).Trim
                        End If
                    Next
                Else
                    mnuViewMicrodata.Enabled = False
                    'close the micro data form if it is open
                    Dim fShowText As Form
                    For Each fShowText In m_colShowText
                        If fShowText.Text.StartsWith(g_strGEN_MICRODATA_VIEWER_TITLE) Then
                            fShowText.Close()
                        End If
                    Next
                End If

                dtEndTime = System.DateTime.Now

                strTimeCalcs &= vbCrLf & "MakeMicrodataAvailable = " & dtEndTime.Subtract(dtStartTime).Milliseconds.ToString

            Else
                MessageBox.Show(g_objResources.GetString("MDI_CANT_EXECUTE"))
            End If

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        Finally

            Me.Cursor = Cursors.Default

        End Try
    End Sub
#End Region


#End Region

#Region "Check Vars"

    ''' <summary>
    ''' This function checks whether the flags have been set
    ''' based on what variables have been chosen by the user.
    ''' </summary>
    ''' <returns>True if every flag that is turned on has its variable set.</returns>
    ''' <remarks></remarks>
    Private Function CheckFlags() As Boolean

        ' Each flag set to exactly "1" requires its companion parameter to be nonblank. A missing
        ' flag parameter is skipped, but the companion is looked up without a Nothing check. If an
        ' exception is caught, the function falls through and returns False, the default Boolean.
        Try
            'data checking
            If Not m_objSimulation Is Nothing AndAlso Not m_objSimulation.ControlParameters Is Nothing Then
                Dim P As Parameter

                P = m_objSimulation.ControlParameters("XTFLAG")
                If Not P Is Nothing AndAlso P.Value = "1" Then
                    P = m_objSimulation.ControlParameters("XTSPEC")
                    ' Trim makes a whitespace-only value count as empty.
                    If P.Value.Trim = "" Then
                        Return False
                    End If
                End If

                P = m_objSimulation.ControlParameters("ASCFLAG")
                If Not P Is Nothing AndAlso P.Value = "1" Then
                    P = m_objSimulation.ControlParameters("ASCVARS")
                    If P.Value.Trim = "" Then
                        Return False
                    End If
                End If

                P = m_objSimulation.ControlParameters("SELFLAG")
                If Not P Is Nothing AndAlso P.Value = "1" Then
                    P = m_objSimulation.ControlParameters("SELSPEC")
                    If P.Value.Trim = "" Then
                        Return False
                    End If
                End If

                P = m_objSimulation.ControlParameters("UVARFLAG")
                If Not P Is Nothing AndAlso P.Value = "1" Then
                    P = m_objSimulation.ControlParameters("UVAR")
                    If P.Value.Trim = "" Then
                        Return False
                    End If
                End If

                P = m_objSimulation.ControlParameters("DISTFLAG")
                If Not P Is Nothing AndAlso P.Value = "1" Then
                    P = m_objSimulation.ControlParameters("DISTVAR")
                    If P.Value.Trim = "" Then
                        Return False
                    End If
                End If

                P = m_objSimulation.ControlParameters("REFFLAG")
                If Not P Is Nothing AndAlso P.Value = "1" Then
                    P = m_objSimulation.ControlParameters("INPREF")
                    If P.Value.Trim = "" Then
                        Return False
                    End If
                End If


            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "Warning/Avertissement", MessageBoxButtons.OK)
        End Try

    End Function

    ''' <summary>
    ''' There should be a variable after any given flag is turned on.
    ''' </summary>
    ''' <returns>False when a variable is set but its flag is not turned on.</returns>
    ''' <remarks>
    ''' Error catching code to prevent the SPSM from throwing fortran
    ''' errors at the user as much as possible.
    ''' </remarks>
    Private Function CheckVars() As Boolean

        ' This is the reverse of CheckFlags: a nonblank specification requires its flag to be
        ' exactly "1". The value is not trimmed here, so a whitespace-only specification counts as
        ' set and fails when its flag is off.
        Try

            'data checking
            If Not m_objSimulation Is Nothing AndAlso Not m_objSimulation.ControlParameters Is Nothing Then
                Dim P As Parameter

                P = m_objSimulation.ControlParameters("XTSPEC")
                If Not P Is Nothing AndAlso P.Value <> "" Then
                    P = m_objSimulation.ControlParameters("XTFLAG")
                    If P.Value <> "1" Then Return False
                End If

                P = m_objSimulation.ControlParameters("ASCVARS")
                If Not P Is Nothing AndAlso P.Value <> "" Then
                    P = m_objSimulation.ControlParameters("ASCFLAG")
                    If P.Value <> "1" Then Return False
                End If

                P = m_objSimulation.ControlParameters("SELSPEC")
                If Not P Is Nothing AndAlso P.Value <> "" Then
                    P = m_objSimulation.ControlParameters("SELFLAG")
                    If P.Value <> "1" Then Return False
                End If

                P = m_objSimulation.ControlParameters("UVAR")
                If Not P Is Nothing AndAlso P.Value <> "" Then
                    P = m_objSimulation.ControlParameters("UVARFLAG")
                    If P.Value <> "1" Then Return False
                End If

                P = m_objSimulation.ControlParameters("DISTVAR")
                If Not P Is Nothing AndAlso P.Value <> "" Then
                    P = m_objSimulation.ControlParameters("DISTFLAG")
                    If P.Value <> "1" Then Return False
                End If

                P = m_objSimulation.ControlParameters("INPREF")
                If Not P Is Nothing AndAlso P.Value <> "" Then
                    P = m_objSimulation.ControlParameters("REFFLAG")
                    If P.Value <> "1" Then Return False
                End If

            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Function

#End Region

End Class
