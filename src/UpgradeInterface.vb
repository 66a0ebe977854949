' Upgrades a saved simulation to the current version through a one-run wizard form. The caller
' fills the public version, path and file fields, and the Continue button calls GoToStep, which
' chains seven steps; each step runs only if every earlier one returned True. DoStep1 loads the
' simulation into the shared Converter.m_SimToConvert. Steps 2 to 6 read its parameter collections
' to refuse unsupported cases or flag malformed values. DoStep7 builds Converter.m_SimToConvertTO
' from default files, copies changed values across and saves it. Every step appends to
' strConversionLog and Label1, and after a successful run the Continue button opens the saved
' simulation.
Option Explicit On

Partial Public Class UpgradeInterface
    Inherits System.Windows.Forms.Form

    ' New features included:
    '   - Resolution of APR file problems

#Region " Public Variables "
    ' These variables store information about the simulation is to be upgraded.
    Public strOldVersion As String      ' old version number of the sim
    ''' <summary>
    ''' Used in the load message and passed as the first format argument of the step 4 and 7 error
    ''' messages.
    ''' </summary>
    Public strNewVersion As String      ' latest vesion of VisualSPSM
    ''' <summary>
    ''' Starts at 0, and btnContinue_Click increments it before calling GoToStep, so the first click
    ''' passes 1. GoToStep only does work when it gets 1.
    ''' </summary>
    Private currStep As Integer = 0     ' current conversion step
    ''' <summary>
    ''' Folder that DoStep1 opens the simulation from and that the difference-file paths are built
    ''' on. The save dialog in DoStep7 also opens here. It is joined with "\", so it must not end
    ''' with a backslash.
    ''' </summary>
    Public strPath As String            ' path of the simulation
    ''' <summary>
    ''' DoStep1LoadDifferenceFiles uses the text before the first '/', '\' or '.' as the simulation
    ''' base name, so "abc.cns" gives "abc". A value holding a full path would give the drive or
    ''' first folder instead.
    ''' </summary>
    Public strFileName As String        ' name of the .cns file
    ''' <summary>
    ''' Only ever appended to, by every step, cancel and abort path, and never cleared. The log
    ''' button shows whatever it holds at that moment.
    ''' </summary>
    Public strConversionLog As String = "" 'text of the conversion log

#End Region

#Region " Private Variables "
    ''' <summary>
    ''' Same two characters as vbCrLf. Doubled in the load message to leave a blank line before the
    ''' target-version text.
    ''' </summary>
    Private strCRLF As String = Convert.ToChar(13) & Convert.ToChar(10)
    ''' <summary>
    ''' Converter that DoStep1 loads with and DoStep7 saves with. The simulations themselves live in
    ''' Converter's shared fields, reached through the class name rather than through this instance.
    ''' It is set to Nothing whenever the form closes.
    ''' </summary>
    Private cv As New Converter
    ''' <summary>
    ''' Set True only when all seven steps succeed. btnContinue_Click opens the converted simulation
    ''' only when this flag is True and both converted fields below are filled.
    ''' </summary>
    Private OkToLoad As Boolean = False
    ''' <summary>
    ''' Set by DoStep7 after a successful save, to the chosen folder and the base file name without
    ''' extension.
    ''' </summary>
    Private strConvertedPathName As String = ""
    Private strConvertedFileName As String = ""
    ''' <summary>
    ''' Chooses the "classic" or "visual" wording in the load message and is copied into the
    ''' converter's upgrader in DoStep1. The constructor resets it to False, so the caller must set
    ''' it after New and before the form loads.
    ''' </summary>
    Friend IsClassicConversion As Boolean

#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Runs the designer setup first so the controls exist. Then it clears IsClassicConversion,
    ''' which the caller may set afterwards.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        IsClassicConversion = False
    End Sub

#End Region

#Region " Form Load "
    ''' <summary>
    ''' Builds the welcome text by appending to Label1's designer text, so strOldVersion and
    ''' strNewVersion must be set before the form is shown. It also clears the status bar.
    ''' </summary>
    Private Sub UpgradeInterface_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = g_objResources.GetString("UPG_WELCOME")
        btnViewConversionLog.Text = String.Format(g_objResources.GetString("UPG_REVIEW_LOG_BTN"))

        ' Display the conversion message to the user
        If IsClassicConversion Then
            ' UPG_CONVERT_FROM gets the old version as {0} and the resource word for the
            ' simulation kind as {1}.
            Label1.Text &= vbCrLf & _
                String.Format(g_objResources.GetString("UPG_CONVERT_FROM"), strOldVersion, g_objResources.GetString("UPG_CLASSIC_SIMULATION"))
        Else
            Label1.Text &= vbCrLf & _
                String.Format(g_objResources.GetString("UPG_CONVERT_FROM"), strOldVersion, g_objResources.GetString("UPG_VISUAL_SIMULATION"))
        End If
        ' The target-version line goes after a blank line. It reuses strNewVersion as {0} of
        ' UPG_CONVERT_TO.
        Label1.Text &= strCRLF & strCRLF & _
            String.Format(g_objResources.GetString("UPG_CONVERT_TO"), strNewVersion)

        ' Refresh repaints the cleared status bar at once, without waiting for the message loop.
        StatusBar1.Text = ""
        StatusBar1.Refresh()
    End Sub
#End Region

#Region " Button Clicks "
    ''' <summary>
    ''' Creates a new log dialog on each click, so it always shows the log as it stands now,
    ''' including cancel and abort notes. ShowDialog blocks this form until the log window is
    ''' closed.
    ''' </summary>
    Private Sub btnViewConversionLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewConversionLog.Click
        ' The user has clicked the log button.  Show it to them.
        Dim objLog As New ConversionLog

        objLog.txtLog.Text = strConversionLog
        objLog.txtLog.ReadOnly = True
        objLog.txtLog.BackColor = Color.White
        ' A fixed-width font keeps the multi-line parameter entries and their value lists aligned
        ' in columns.
        objLog.txtLog.Font = New Font("Courier New", 10, FontStyle.Regular)
        ' Clears any selection, so the log opens without highlighted text.
        objLog.txtLog.SelectionLength = 0

        objLog.ShowDialog()
    End Sub

    ''' <summary>
    ''' The button has two roles, chosen by its current text. Before a run it starts the conversion.
    ''' After a successful run GoToStep has set its text to the open-simulation title, and then a
    ''' click opens the converted simulation and closes the form.
    ''' </summary>
    Private Sub btnContinue_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        ' Continue to the next step.

        If StrComp(btnContinue.Text, String.Format(g_objResources.GetString("MDI_FILE_OPEN_SIMULATION_DIALOG_TITLE"))) = 0 Then
            ' Releases the converter before the form closes in open mode.
            cv = Nothing    ' get rid of it

            ' Opens only when the run succeeded and DoStep7 recorded both values. For folder
            ' "C:\sims" and name "new", this opens "new.cpr" in "C:\sims". In every other case the
            ' form just closes.
            If OkToLoad AndAlso strConvertedPathName <> "" AndAlso strConvertedFileName <> "" Then
                Me.Cursor = Cursors.WaitCursor
                g_frmMDI.OpenExistingSimulation(strConvertedPathName, strConvertedFileName & ".cpr", True)
            End If

            Close()  ' bye-bye!
            Exit Sub
        End If  ' otherwise, continue...

        ' The first click moves the step from 0 to 1, and GoToStep(1) then runs the whole chain.
        currStep += 1   ' increment the step 
        GoToStep(currStep) ' try to continue
    End Sub

    ''' <summary>
    ''' The button's text is the state. GoToStep sets the literal "Exit/Sortie" when a run ends, and
    ''' this comparison must match that literal exactly, so the two lines have to change together.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' If the convsertion is completed, then the button is tagged as Exit.

        If StrComp(btnCancel.Text, "Exit/Sortie") = 0 Then
            ' After a finished or failed run the form closes without asking.
            cv = Nothing    ' get rid of it
            Close()  ' bye-bye!
            Exit Sub
        End If  ' otherwise, cancel the conversion...

        ' Make sure the user really wants to cancel.
        If MessageBox.Show(String.Format(g_objResources.GetString("UPG_CANCEL_CONFIRMATION_QUESTION")), String.Format(g_objResources.GetString("UPG_CANCEL_CONFIRMATION")), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            cv = Nothing    ' get rid of the converter object
            ' Records the cancellation in the log before the form closes.
            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_CONVERSION_CANCELED"))
            Close() ' close the upgrade window
        End If
    End Sub
#End Region

#Region " Upgrade procedures "
    ''' <summary>
    ''' Only StepNum 1 does anything: it calls DoStep1 to DoStep7 in order, each guarded by the
    ''' success of the one before. If DoStep3 returns False, steps 4 to 7 are skipped and
    ''' UpgradeAborted runs. Any other StepNum skips the steps and falls through to the failure
    ''' branch.
    ''' </summary>
    Private Function GoToStep(ByVal StepNum As Integer) As Boolean
        ' Right now we have 7 steps: Steps 1-3 reflect a logical approach to processing a simulation
        Dim UpgradeSuccess As Boolean = False
        Try
            ' The Finally block below restores the default cursor, even when an exception leaves
            ' this method.
            Me.Cursor = Cursors.WaitCursor
            If StepNum = 1 Then ' Open the files (think of a Classic simulation case first): Note: we open then just display the content
                UpgradeSuccess = DoStep1()
                If UpgradeSuccess Then
                    UpgradeSuccess = DoStep2()
                End If

                If UpgradeSuccess Then
                    UpgradeSuccess = DoStep3()
                End If

                If UpgradeSuccess Then
                    UpgradeSuccess = DoStep4()
                End If

                If UpgradeSuccess Then
                    UpgradeSuccess = DoStep5()
                End If

                If UpgradeSuccess Then
                    UpgradeSuccess = DoStep6()
                End If

                If UpgradeSuccess Then
                    UpgradeSuccess = DoStep7()
                End If
            End If

            ' The run is over whatever the outcome, so the log becomes viewable and Cancel turns
            ' into an exit button.
            btnViewConversionLog.Visible = True
            btnViewConversionLog.Enabled = True
            ' btnCancel_Click compares against this exact literal to close without confirmation.
            btnCancel.Text = "Exit/Sortie"  ' no longer cancel...  the process is complete
            btnCancel.Focus()

            ' Only a full chain of True results lets the user load the converted simulation.
            If UpgradeSuccess Then
                OkToLoad = True
                strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_CONVERSION_COMPLETE"))
                ' Allow user to open the simulation
                btnContinue.Visible = True
                ' btnContinue_Click compares its text against this same resource string to switch
                ' into open mode.
                btnContinue.Text = String.Format(g_objResources.GetString("MDI_FILE_OPEN_SIMULATION_DIALOG_TITLE"))
                btnContinue.Focus()
            Else ' the upgrade was not successful.
                ' On failure, shows the abort message and logs it. The Continue button is hidden
                ' so the failed run cannot be opened.
                UpgradeAborted()
                btnContinue.Visible = False ' There is no option to continue opening the simulation, when the conversion is not successful!!!
            End If

        Catch ex As Exception
            ' Catches exceptions raised outside the steps, since the steps catch their own. If the
            ' exception comes before the log button is shown, the button stays in its earlier
            ' state; only Cancel is switched to exit.
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
            btnCancel.Text = "Exit/Sortie"  ' no longer cancel...
            btnCancel.Focus()
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Uses the same UPG_ABORTED text for both the message and the caption. It adds the same text
    ''' to the log.
    ''' </summary>
    Private Sub UpgradeAborted()
        MessageBox.Show(String.Format(g_objResources.GetString("UPG_ABORTED")), String.Format(g_objResources.GetString("UPG_ABORTED")), MessageBoxButtons.OK, MessageBoxIcon.Error)
        strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_ABORTED"))
    End Sub

    ''' <summary>
    ''' Loads the simulation and then its optional difference files. It returns False when the
    ''' loaded simulation has an empty name or when an exception is caught; the Catch ends without
    ''' Return, so the Boolean default False comes back.
    ''' </summary>
    Private Function DoStep1() As Boolean
        ' Must load sim from files:
        Try
            strConversionLog &= String.Format(g_objResources.GetString("UPG_STEP_NUM"), 1) & vbCrLf & _
            String.Format(g_objResources.GetString("UPG_LOADING_SIM_FILES"))

            StatusBar1.Text = String.Format(g_objResources.GetString("UPG_LOADING_SIM_FILES2"))
            Label1.Text = String.Format(g_objResources.GetString("UPG_LOADING_SIM_FILES2"))
            StatusBar1.Refresh()
            ' Tells the converter that the main simulation files are being read. It is switched to
            ' True before the difference files are read.
            cv.ReadingParameterFile = False
            ' Each run gets a new upgrader. The classic flag is copied before
            ' OpenExistingSimulation so it is in force while the files load.
            cv.UPG = New SPSMUPG
            cv.UPG.m_IsClassicConversion = IsClassicConversion
            ' Fills the shared Converter.m_SimToConvert, which every later step reads.
            cv.OpenExistingSimulation(strPath, strFileName, Converter.m_SimToConvert, False)
            ' An empty name is taken to mean the load failed. The step then stops without writing
            ' more to the log.
            If Converter.m_SimToConvert.Name = "" Then Return False ' Cannot continue to open Simulation

            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_LOADING_SIM_FILES_FINISHED")) & vbCrLf & _
            String.Format(g_objResources.GetString("UPG_LOADING_SIM_DIFF_FILES"))
            Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_LOADING_SIM_FILES_FINISHED")) & vbCrLf & _
                String.Format(g_objResources.GetString("UPG_LOADING_SIM_DIFF_FILES"))

            ' Switched before the difference files, so the converter treats the following reads as
            ' parameter files.
            cv.ReadingParameterFile = True
            DoStep1LoadDifferenceFiles()

            strConversionLog &= vbCrLf & _
            String.Format(g_objResources.GetString("UPG_LOADING_SIM_DIFF_FILES_FINISHED"))

            Label1.Text &= vbCrLf & _
                String.Format(g_objResources.GetString("UPG_LOADING_SIM_DIFF_FILES_FINISHED"))

            ' BadParameters may be Nothing, in which case nothing is logged. Otherwise its entries
            ' are joined one per line; for example, "A" and "B" become "A", a line break, then
            ' "B".
            If Not IsNothing(Converter.m_SimToConvert.ParameterReader.BadParameters) Then
                Dim strMessage As String = ""
                Dim str As String
                ' When a parameter is omitted the ParameterReader can not detect it since it is no longer in the correct location.
                ' Gather whatever omitted parameters the ParameterReader has found and display them in the convesion log:
                For Each str In Converter.m_SimToConvert.ParameterReader.BadParameters
                    ' The first entry goes in without a leading line break, so the joined text
                    ' does not begin with an empty line.
                    If StrComp(strMessage, "") = 0 Then
                        strMessage = str
                    Else
                        strMessage &= vbCrLf & str
                    End If
                Next

                ' The resource is formatted with an empty argument, and the joined names go on the
                ' following line.
                strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_OMITTED_PARAMETERS"), "")
                strConversionLog &= vbCrLf & strMessage
            End If

            StatusBar1.Text = String.Format(g_objResources.GetString("UPG_LOADING_FINISHED"))
            StatusBar1.Refresh()

            strConversionLog &= vbCrLf & _
            String.Format(g_objResources.GetString("UPG_COMPLETED_STEP_NUM"), 1)

            Return True

        Catch ex As Exception
            ' Shows and logs the error, then falls off the end of the function, so it returns
            ' False.
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_ERROR_OCCURRED")) & vbCrLf & _
                    ex.TargetSite.Name & ": " & ex.Message & vbCrLf & vbCrLf & _
                    String.Format(g_objResources.GetString("UPG_ABORTED"))
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Layers up to four difference files onto the parameter collections already loaded, each into
    ''' its own collection and category. A missing file is skipped, so a simulation may have none of
    ''' them. It returns True unless an exception is caught.
    ''' </summary>
    Private Function DoStep1LoadDifferenceFiles() As Boolean
        ' This function loads the Difference files for a simulation that has been saved with previous to VS 4.2.  
        Dim strSimName As String = ""
        Try
            DoStep1LoadDifferenceFiles = False
            ' VB string literals have no escape sequences, so "/\\." splits on '/', '\' (twice)
            ' and '.'. Only the first segment is kept: "abc.cns" becomes "abc".
            strSimName = strFileName.Split("/\\.".ToCharArray)(0)

            ' For strPath "C:\sims" and base "abc", this checks "C:\sims\abc.cpd". The .apd,
            ' _B.mpd and _V.mpd files are checked the same way.
            If IO.File.Exists(strPath & "\" & strSimName & ".cpd") Then
                ' All four difference loads pass the same final flags: True, False, True.
                Converter.m_SimToConvert.ParameterReader.LoadParameterValuesFromFile(strPath, strSimName & ".cpd", _
                                        Converter.m_SimToConvert.ControlParameters, SPSMUPG.g_enuParameterCategory.ControlParameterDifference, "", True, False, True)
                ' Note: no warning messages while updating the control parameters 
            End If

            If IO.File.Exists(strPath & "\" & strSimName & ".apd") Then
                Converter.m_SimToConvert.ParameterReader.LoadParameterValuesFromFile(strPath, strSimName & ".apd", _
                                            Converter.m_SimToConvert.AdjustmentParameters, SPSMUPG.g_enuParameterCategory.AdjustmentParameterDifference, "", True, False, True)
                ' Note: no warning messages while updating the Adjustment parameters 
            End If

            ' The _B and _V suffixes separate the base and variant tax/transfer difference files,
            ' which go into different collections.
            If IO.File.Exists(strPath & "\" & strSimName & "_B.mpd") Then
                Converter.m_SimToConvert.ParameterReader.LoadParameterValuesFromFile(strPath, strSimName & "_B.mpd", _
                                    Converter.m_SimToConvert.BaseTaxTransferParameters, SPSMUPG.g_enuParameterCategory.BaseTaxTransferParameterDifference, "", True, False, True)
                ' Note: no warning messages while updating the Base Tax/Transfer Formula parameters 
            End If

            If IO.File.Exists(strPath & "\" & strSimName & "_V.mpd") Then
                Converter.m_SimToConvert.ParameterReader.LoadParameterValuesFromFile(strPath, strSimName & "_V.mpd", _
                                Converter.m_SimToConvert.VariantTaxTransferParameters, SPSMUPG.g_enuParameterCategory.VariantTaxTransferParameterDifference, "", True, False, True)
                ' Note: no warning messages while updating the Variant Tax/Transfer Formula parameters 
            End If

            DoStep1LoadDifferenceFiles = True

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Function

    ''' <summary>
    ''' Refuses the conversion when BASMETH or VARMETH equals "3" after trimming, so " 3" is refused
    ''' too. Any other value passes. An exception from these lookups is caught below, and the step
    ''' then returns False.
    ''' </summary>
    Private Function DoStep2() As Boolean
        ' Now have tests to see if the conversion can be performed

        Dim BasMeth As String
        Dim VarMeth As String
        Try
            strConversionLog &= vbCrLf & _
            String.Format(g_objResources.GetString("UPG_STEP_NUM"), 2) & vbCrLf & _
            String.Format(g_objResources.GetString("UPG_ALG_CHECK"))
            Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_ALG_CHECK"))

            BasMeth = Converter.m_SimToConvert.ControlParameters.Item("BASMETH").Value
            VarMeth = Converter.m_SimToConvert.ControlParameters.Item("VARMETH").Value

            ' The base method is checked first, so a simulation with both set to "3" reports only
            ' the base message.
            If BasMeth.Trim = "3" Then
                MessageBox.Show(String.Format(g_objResources.GetString("UPG_BASMETH_GLASSBOX_CHECK")), String.Format(g_objResources.GetString("UPG_UNABLE_TO_CONVERT")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_BASMETH_GLASSBOX_CHECK"))
                Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_BASMETH_GLASSBOX_CHECK"))
                Return False
            End If

            If VarMeth.Trim = "3" Then
                MessageBox.Show(String.Format(g_objResources.GetString("UPG_VARMETH_GLASSBOX_CHECK")), String.Format(g_objResources.GetString("UPG_UNABLE_TO_CONVERT")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_VARMETH_GLASSBOX_CHECK"))
                Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_VARMETH_GLASSBOX_CHECK"))
                Return False
            End If

            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_PASSED_STEP_NUM"), 2)

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_ERROR_OCCURRED")) & vbCrLf & _
                            ex.TargetSite.Name & ": " & ex.Message & vbCrLf & vbCrLf & _
                            String.Format(g_objResources.GetString("UPG_ABORTED"))
        End Try
    End Function

    ''' <summary>
    ''' Refuses the conversion when BASMETH or REFFLAG equals "1" after trimming. Together with
    ''' DoStep2, this means BASMETH values 1 and 3 both stop the run.
    ''' </summary>
    Private Function DoStep3() As Boolean
        ' Can't convert a sim that is based on a saved simulation's result (i.e., a "Result Year" simulation)
        Try
            strConversionLog &= vbCrLf & _
                String.Format(g_objResources.GetString("UPG_STEP_NUM"), 3) & vbCrLf & _
                String.Format(g_objResources.GetString("UPG_RESULT_FILES_CHECK"))
            Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_RESULT_FILES_CHECK"))

            Dim BasMeth As String = Converter.m_SimToConvert.ControlParameters.Item("BASMETH").Value

            If BasMeth.Trim = "1" Then
                MessageBox.Show(String.Format(g_objResources.GetString("UPG_BASMETH_RESULT_FILES_CHECK")), String.Format(g_objResources.GetString("UPG_UNABLE_TO_CONVERT")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_BASMETH_RESULT_FILES_CHECK"))
                Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_BASMETH_RESULT_FILES_CHECK"))
                Return False
            End If
            Dim RefFlag As String = Converter.m_SimToConvert.ControlParameters.Item("REFFLAG").Value

            If RefFlag.Trim = "1" Then
                MessageBox.Show(String.Format(g_objResources.GetString("UPG_REFFLAG_RESULT_FILES_CHECK")), String.Format(g_objResources.GetString("UPG_UNABLE_TO_CONVERT")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_REFFLAG_RESULT_FILES_CHECK"))
                Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_REFFLAG_RESULT_FILES_CHECK"))
                Return False
            End If

            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_PASSED_STEP_NUM"), 3)

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_ERROR_OCCURRED")) & vbCrLf & _
                            ex.TargetSite.Name & ": " & ex.Message & vbCrLf & vbCrLf & _
                            String.Format(g_objResources.GetString("UPG_ABORTED"))
        End Try
    End Function

    ''' <summary>
    ''' Checks that the default files named by the four parameters exist in SPSM.g_strSPSDPath. An
    ''' empty value aborts the run. A file name is the second segment after splitting on '/', '\'
    ''' and '.', and only names of 4 or 7 characters are checked; other lengths pass unchecked.
    ''' </summary>
    Private Function DoStep4() As Boolean
        ' Assure that the referenced simulation/result files exist in the version directory.  Otherwise, the conversion must be aborted.
        Try
            strConversionLog &= vbCrLf & _
                    String.Format(g_objResources.GetString("UPG_STEP_NUM"), 4) & vbCrLf & _
                    String.Format(g_objResources.GetString("UPG_SIM_VALIDITY_CHECK"))
            Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_SIM_VALIDITY_CHECK"))

            Dim str As String
            Dim strtemp As String = ""

            ' look for minimum needed files:
            ' .CPR
            str = Converter.m_SimToConvert.ControlParameters.Item("CPRSFILE").Value
            ' Only CPRSFILE is trimmed before the empty test. A CPRSFILE holding only spaces
            ' therefore goes to the else branch, while such a value in the other three does not.
            If str.Trim <> "" Then
                ' "spsd/abcd.cpr" splits into "spsd", "abcd" and "cpr", giving "abcd". A value
                ' with no separator has a single segment, so index 1 throws, and the Catch returns
                ' False.
                strtemp = CType(str.Split("/\\.".ToCharArray), String())(1)
                If strtemp.Length = 4 Or strtemp.Length = 7 Then ' it's 4 for Classic 7 for Vs4
                    ' With the example above, this looks for "abcd.cpr" directly in g_strSPSDPath.
                    If Not IO.File.Exists(SPSM.g_strSPSDPath & "\" & strtemp & ".cpr") Then
                        MessageBox.Show(String.Format(g_objResources.GetString("UPG_NO_RUN_SIMS_BASED_ON"), strNewVersion, strtemp), String.Format(g_objResources.GetString("UPG_UNABLE_TO_CONVERT")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_NO_RUN_SIMS_BASED_ON"), strNewVersion, strtemp)
                        Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_NO_RUN_SIMS_BASED_ON"), strNewVersion, strtemp)
                        Return False
                    End If
                End If
            Else
                ' This is reached before any name has been parsed, so the message gets an empty
                ' name.
                MessageBox.Show(String.Format(g_objResources.GetString("UPG_NO_RUN_SIMS_BASED_ON"), strNewVersion, strtemp), String.Format(g_objResources.GetString("UPG_UNABLE_TO_CONVERT")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_NO_RUN_SIMS_BASED_ON"), strNewVersion, strtemp)
                Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_NO_RUN_SIMS_BASED_ON"), strNewVersion, strtemp)
                Return False
            End If

            ' .APR
            str = Converter.m_SimToConvert.AdjustmentParameters.Item("APRSFILE").Value
            If str <> "" Then
                strtemp = CType(str.Split("/\\.".ToCharArray), String())(1)
                If strtemp.Length = 4 Or strtemp.Length = 7 Then  ' it's 4 for Classic 7 for Vs4
                    ' For 7-character names, characters 2 and 3 are replaced with "??", which
                    ' Directory.GetFiles matches as any single characters. "abcdefg" becomes the
                    ' pattern "ab??efg.apr", which matches "ab12efg.apr". Any one match passes.
                    If strtemp.Length = 7 Then ' meaning that we were loading a VS4 sim.  Look for a VS4 APR file name
                        strtemp = strtemp.Substring(0, 2) & "??" & strtemp.Substring(4)
                        Dim strAPR As String() = IO.Directory.GetFiles(SPSM.g_strSPSDPath, strtemp & ".apr")
                        If strAPR.Length <= 0 Then
                            MessageBox.Show(String.Format(g_objResources.GetString("UPG_NO_RUN_SIMS_BASED_ON"), strNewVersion, strtemp), String.Format(g_objResources.GetString("UPG_UNABLE_TO_CONVERT")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_NO_RUN_SIMS_BASED_ON"), strNewVersion, strtemp)
                            Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_NO_RUN_SIMS_BASED_ON"), strNewVersion, strtemp)
                            Return False
                        Else
                            ' Only the count of matches mattered, so the list is dropped.
                            strAPR = Nothing
                        End If
                    Else
                        ' A 4-character APR name needs an exact file, and its message uses
                        ' GEN_MISSING_APR_FILE instead of UPG_NO_RUN_SIMS_BASED_ON.
                        If Not IO.File.Exists(SPSM.g_strSPSDPath & "\" & strtemp & ".apr") Then
                            MessageBox.Show(String.Format(g_objResources.GetString("GEN_MISSING_APR_FILE"), strNewVersion, strtemp), String.Format(g_objResources.GetString("UPG_UNABLE_TO_CONVERT")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("GEN_MISSING_APR_FILE"), strNewVersion, strtemp)
                            Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("GEN_MISSING_APR_FILE"), strNewVersion, strtemp)
                            Return False
                        End If
                    End If
                End If
            Else
                MessageBox.Show(String.Format(g_objResources.GetString("GEN_MISSING_APR_FILE"), strNewVersion, strtemp), String.Format(g_objResources.GetString("UPG_UNABLE_TO_CONVERT")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("GEN_MISSING_APR_FILE"), strNewVersion, strtemp)
                Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("GEN_MISSING_APR_FILE"), strNewVersion, strtemp)
                Return False
            End If

            ' .MPR (Base)
            str = Converter.m_SimToConvert.BaseTaxTransferParameters.Item("MPRSFILE").Value
            ' The base and variant collections both use the key "MPRSFILE", and both are checked
            ' against ".mpr" files in the same folder.
            If str <> "" Then
                strtemp = CType(str.Split("/\\.".ToCharArray), String())(1)
                If strtemp.Length = 4 Or strtemp.Length = 7 Then ' it's 4 for Classic 7 for Vs4
                    If Not IO.File.Exists(SPSM.g_strSPSDPath & "\" & strtemp & ".mpr") Then
                        MessageBox.Show(String.Format(g_objResources.GetString("UPG_NO_RUN_SIMS_BASED_ON"), strNewVersion, strtemp), String.Format(g_objResources.GetString("UPG_UNABLE_TO_CONVERT")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_NO_RUN_SIMS_BASED_ON"), strNewVersion, strtemp)
                        Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_NO_RUN_SIMS_BASED_ON"), strNewVersion, strtemp)
                        Return False
                    End If
                End If
            Else
                MessageBox.Show(String.Format(g_objResources.GetString("GEN_MISSING_MPR_FILE"), strNewVersion, strtemp), String.Format(g_objResources.GetString("UPG_UNABLE_TO_CONVERT")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("GEN_MISSING_MPR_FILE"), strNewVersion, strtemp)
                Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("GEN_MISSING_MPR_FILE"), strNewVersion, strtemp)
                Return False
            End If

            ' .MPR (Variant)
            str = ""
            ' Same check as the base MPR, on the variant collection.
            str = Converter.m_SimToConvert.VariantTaxTransferParameters.Item("MPRSFILE").Value
            If str <> "" Then
                strtemp = CType(str.Split("/\\.".ToCharArray), String())(1)
                If strtemp.Length = 4 Or strtemp.Length = 7 Then '---- 4 for Classic 7 for Vs4
                    If Not IO.File.Exists(SPSM.g_strSPSDPath & "\" & strtemp & ".mpr") Then
                        MessageBox.Show(String.Format(g_objResources.GetString("UPG_NO_RUN_SIMS_BASED_ON"), strNewVersion, strtemp), String.Format(g_objResources.GetString("UPG_UNABLE_TO_CONVERT")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_NO_RUN_SIMS_BASED_ON"), strNewVersion, strtemp)
                        Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_NO_RUN_SIMS_BASED_ON"), strNewVersion, strtemp)
                        Return False
                    End If
                End If
            Else
                MessageBox.Show(String.Format(g_objResources.GetString("GEN_MISSING_MPR_FILE"), strNewVersion, strtemp), String.Format(g_objResources.GetString("UPG_UNABLE_TO_CONVERT")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("GEN_MISSING_MPR_FILE"), strNewVersion, strtemp)
                Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("GEN_MISSING_MPR_FILE"), strNewVersion, strtemp)
                Return False
            End If

            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_PASSED_STEP_NUM"), 4)

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_ERROR_OCCURRED")) & vbCrLf & _
                            ex.TargetSite.Name & ": " & ex.Message & vbCrLf & vbCrLf & _
                            String.Format(g_objResources.GetString("UPG_ABORTED"))
        End Try
    End Function

    ''' <summary>
    ''' Aborts when any of INPSPD, INPWGT or INPFXV has a value and any of the three is marked
    ''' modified. The two tests are made separately across all three. So INPSPD holding a value with
    ''' Modified "FALSE", plus INPWGT empty with Modified "TRUE", still aborts.
    ''' </summary>
    Private Function DoStep5() As Boolean

        ' Assure that the data bases have not been customized
        Dim strIncInpSpd As String, strIncInpWgt As String, strIncInpFxv As String
        ' Pre-set to empty so the comparisons below never see an unassigned string, even if a
        ' lookup throws.
        strIncInpSpd = ""
        strIncInpWgt = ""
        strIncInpFxv = ""

        Dim msg As String
        Try
            strConversionLog &= vbCrLf & _
                String.Format(g_objResources.GetString("UPG_STEP_NUM"), 5) & vbCrLf & _
                String.Format(g_objResources.GetString("UPG_DB_WGT_VALIDITY_CHECK"))
            Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_DB_WGT_VALIDITY_CHECK"))

            strIncInpSpd = Converter.m_SimToConvert.ControlParameters.Item("INPSPD").Value
            strIncInpWgt = Converter.m_SimToConvert.ControlParameters.Item("INPWGT").Value
            strIncInpFxv = Converter.m_SimToConvert.ControlParameters.Item("INPFXV").Value


            ' At this point, we know sim is based upon a model year file (not a simulation), 
            ' now test whether the INP** is Default.
            If StrComp(strIncInpSpd, "") <> 0 OrElse StrComp(strIncInpWgt, "") <> 0 OrElse StrComp(strIncInpFxv, "") <> 0 Then
                ' Modified is compared as text against exactly "TRUE", case-sensitively. Or
                ' evaluates all three lookups every time.
                If StrComp(Converter.m_SimToConvert.ControlParameters.Item("INPSPD").Modified, "TRUE") = 0 Or _
                    StrComp(Converter.m_SimToConvert.ControlParameters.Item("INPWGT").Modified, "TRUE") = 0 Or _
                    StrComp(Converter.m_SimToConvert.ControlParameters.Item("INPFXV").Modified, "TRUE") = 0 Then
                    ' in order to assure that the user uses the VS4 defaul wgt data base, we'll inform the user 
                    ' about the changes in the simulation data base.
                    msg = String.Format(g_objResources.GetString("UPG_NON_DEFAULT_WGT_FILES"))
                    ' The dialog caption is the abort text, while the body explains the
                    ' non-default data files.
                    MessageBox.Show(msg, String.Format(g_objResources.GetString("UPG_ABORTED")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                    strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_NON_DEFAULT_WGT_FILES"))
                    strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_ABORTED"))

                    Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_NON_DEFAULT_WGT_FILES"))
                    Return False
                End If
            End If

            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_PASSED_STEP_NUM"), 5)

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_ERROR_OCCURRED")) & vbCrLf & _
                            ex.TargetSite.Name & ": " & ex.Message & vbCrLf & vbCrLf & _
                            String.Format(g_objResources.GetString("UPG_ABORTED"))
        End Try
    End Function

    ''' <summary>
    ''' Checks the four collections in order: control, adjustment, base, variant. Once one fails,
    ''' the rest are not checked, so their bad values are not marked "ERROR". The step returns True
    ''' even after a failure, adding only a note to the log and label; it returns False only from
    ''' its Catch.
    ''' </summary>
    Private Function DoStep6() As Boolean
        ' Assure that the parameters that shouldn't be changed have not been changed
        Try
            strConversionLog &= vbCrLf & _
                String.Format(g_objResources.GetString("UPG_STEP_NUM"), 6) & vbCrLf & _
                String.Format(g_objResources.GetString("UPG_PARAMETER_VALIDITY_CHECK"))
            Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_PARAMETER_VALIDITY_CHECK"))

            Dim boolValid As Boolean = False

            boolValid = ValidateParametersMetaData(Converter.m_SimToConvert.ControlParameters)
            If boolValid Then
                boolValid = ValidateParametersMetaData(Converter.m_SimToConvert.AdjustmentParameters)
            End If
            If boolValid Then
                boolValid = ValidateParametersMetaData(Converter.m_SimToConvert.BaseTaxTransferParameters)
            End If
            If boolValid Then
                boolValid = ValidateParametersMetaData(Converter.m_SimToConvert.VariantTaxTransferParameters)
            End If

            If boolValid Then
                strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_PASSED_STEP_NUM"), 6)
            Else
                Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_REVIEW_LOG"))
                ' A failed validation is logged as a pass with an extra note that the parameter
                ' configuration was altered.
                strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_PASSED_STEP_NUM"), 6) & " " & String.Format(g_objResources.GetString("UPG_PARAMETER_CONFIG_ALTERED"))
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_ERROR_OCCURRED")) & vbCrLf & _
                            ex.TargetSite.Name & ": " & ex.Message & vbCrLf & vbCrLf & _
                            String.Format(g_objResources.GetString("UPG_ABORTED"))
        End Try
    End Function

    ''' <summary>
    ''' For each non-hidden parameter with a value, counts the items separated by ',' or ';' and
    ''' compares the count with Max and Cols, depending on ParmType. Each offender is logged and
    ''' marked Modified "ERROR", which UpdateParameterValue later treats like "TRUE", so the value
    ''' is still carried into the converted simulation. It returns False if anything was flagged or
    ''' an exception was caught.
    ''' </summary>
    Private Function ValidateParametersMetaData(ByVal parm As SPSMUPG.ParameterCollection) As Boolean
        Dim vartemp As String
        Dim p As SPSMUPG.Parameter
        Dim nItems As Integer = 0
        Dim boolResults As Boolean = True
        Try
            ' The hidden-parameter list is read again on every call, as one comma-separated
            ' string.
            Dim thisVsmConfig As New VisualSPSMConfigurationReader
            Dim strHiddenParametersList As String = thisVsmConfig.HiddenParameterString
            Dim arrHiddenParametersList As String() = strHiddenParametersList.Split(",".ToCharArray)

            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_PARAMETER_CONFIG_CHECK"))
            Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_PARAMETER_CONFIG_CHECK"))
            ' Check that the parameter meta data is being observed.  
            ' Help restricts IA users from making incorrect parameter value entries but it could be that the user is manually modifiying values in the simulation.
            For Each p In parm
                ' Array.IndexOf needs an exact, case-sensitive match against the upper-cased name.
                ' A list entry only counts as hidden if it is upper case and has no spaces around
                ' its commas.
                If Array.IndexOf(arrHiddenParametersList, p.Name.ToUpper) = -1 Then  ' not a hidden parameter
                    ' Empty values are skipped, so an empty value never counts against any limit.
                    If StrComp(p.Value, "") <> 0 Then   ' has a value...  needs to be checked
                        ' Only these five ParmType values are checked. Parameters of any other
                        ' type pass.
                        Select Case p.ParmType
                            Case SPSMUPG.g_enuParmType.unknown, SPSMUPG.g_enuParmType.scalar
                                ' These are the single-value parameters.
                                If StrComp(p.DataType.ToUpper, "STRING") = 0 Then
                                    ' No need to check since strings can have more than 1 item.
                                Else
                                    vartemp = p.Value
                                    ' For non-string single values, "1,2" gives 2 items and is
                                    ' flagged, while "1" passes. String parameters are skipped
                                    ' because they may contain separators.
                                    If vartemp.Split(",;".ToCharArray).Length > 1 Then
                                        DebugWriteline(p)
                                        strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_PARAMETER_CONFIG_INVALID"), p.ParmType.ToString & " " & p.Name, p.Max, p.Cols, p.Value, vartemp.Split(",;".ToCharArray).Length.ToString)
                                        p.Modified = "ERROR"
                                        boolResults = False
                                    End If
                                End If

                            Case SPSMUPG.g_enuParmType.vector
                                ' Max is text converted to Integer. A non-numeric Max throws, and
                                ' the Catch then makes the whole collection fail.
                                nItems = CType(p.Max, Integer)
                                vartemp = p.Value
                                ' With Max "5", the value "1;2;3;4;5;6" gives 6 items and is
                                ' flagged. Fewer items than Max are allowed.
                                If vartemp.Split(",;".ToCharArray).Length > nItems Then
                                    DebugWriteline(p)
                                    strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_PARAMETER_CONFIG_INVALID"), p.ParmType.ToString & " " & p.Name, p.Max, p.Cols, p.Value, vartemp.Split(",;".ToCharArray).Length.ToString)
                                    p.Modified = "ERROR"
                                    boolResults = False
                                End If

                            Case SPSMUPG.g_enuParmType.lookup_xy, SPSMUPG.g_enuParmType.lookup_slope
                                vartemp = p.Value
                                ' The item count must be a whole multiple of Cols, and the number
                                ' of rows must not exceed Max. With Cols "2" and Max "3",
                                ' "1,2,3,4" gives 2 rows and passes, "1,2,3" fails the multiple
                                ' test, and 8 items (4 rows) fail the row limit.
                                If vartemp.Split(",;".ToCharArray).Length Mod CType(p.Cols, Double) = 0 AndAlso _
                                    CType(vartemp.Split(",;".ToCharArray).Length / CType(p.Cols, Integer), Double) <= CType(p.Max, Integer) Then
                                Else
                                    DebugWriteline(p)
                                    strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_PARAMETER_CONFIG_INVALID"), p.ParmType.ToString & " " & p.Name, p.Max, p.Cols, p.Value, vartemp.Split(",;".ToCharArray).Length.ToString)
                                    p.Modified = "ERROR"
                                    boolResults = False
                                End If

                            Case SPSMUPG.g_enuParmType.table
                                ' With Max "4" and Cols "3", the limit is 12 items. Nine items (3
                                ' rows) pass, 10 fail the multiple test, and 15 fail the total.
                                nItems = CType(p.Max, Double) * CType(p.Cols, Double) ' total number of values.  The number of rows can be less.
                                vartemp = p.Value
                                If vartemp.Split(",;".ToCharArray).Length Mod CType(p.Cols, Double) <> 0 OrElse vartemp.Split(",;".ToCharArray).Length > nItems Then
                                    DebugWriteline(p)
                                    strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_PARAMETER_CONFIG_INVALID"), p.ParmType.ToString & " " & p.Name, p.Max, p.Cols, p.Value, vartemp.Split(",;".ToCharArray).Length.ToString)
                                    p.Modified = "ERROR"
                                    boolResults = False
                                End If
                        End Select
                    End If
                End If
            Next

            ' The summary line reports the result for this one collection.
            If boolResults Then
                strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_PARAMETER_CONFIG_PASSED"))
                Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_PARAMETER_CONFIG_PASSED"))
            Else
                strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_PARAMETER_CONFIG_FAILED"))
                Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_PARAMETER_CONFIG_FAILED"))
            End If
            Return boolResults

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_ERROR_OCCURRED")) & vbCrLf & _
                            ex.TargetSite.Name & ": " & ex.Message & vbCrLf & vbCrLf & _
                            String.Format(g_objResources.GetString("UPG_ABORTED"))
        End Try
    End Function

    Private Sub DebugWriteline(ByVal p As SPSMUPG.Parameter)
    End Sub

    ''' <summary>
    ''' Asks for a new file name until one is accepted or the user aborts, builds the new simulation
    ''' from default files, copies values across and saves. It then releases both shared simulations
    ''' and records where the result went. It returns True only after a save, and False after an
    ''' abort, a missing APR file or an exception.
    ''' </summary>
    Private Function DoStep7() As Boolean
        ' Save the converted sim to disk and open it
        Dim strSimName As String
        Dim SaveConvertedSim As New SaveFileDialog

        Try
            strSimName = strFileName.Split("._".ToCharArray)(0)
            strConversionLog &= vbCrLf & _
            String.Format(g_objResources.GetString("UPG_STEP_NUM"), 7) & " " & _
                String.Format(g_objResources.GetString("UPG_SAVING_SIM"))
            Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_SAVING_SIM"))

            Dim strAPRpath As String
            Dim strMPRpath As String
            Dim strExt As String
            Dim vartemp As String

            ' An empty FileName makes the loop below run at least once.
            SaveConvertedSim.FileName = ""
            SaveConvertedSim.DefaultExt = ""
            ' The loop ends only when FileName is non-empty. Every rejection below clears it or
            ' leaves it empty, and a successful save keeps it.
            Do While SaveConvertedSim.FileName = ""
                SaveConvertedSim.InitialDirectory = strPath
                ' Cancel asks whether to abort. Answering No shows the dialog again.
                If SaveConvertedSim.ShowDialog <> Windows.Forms.DialogResult.Cancel Then  '' get the new sim name and location
                    If SaveConvertedSim.FileName <> "" Then
                        If Not IO.File.Exists(SaveConvertedSim.FileName) Then
                            ' The base name and folder of the chosen file drive every later path:
                            ' "C:\sims\new.cns" gives "new" and "C:\sims".
                            strAPRpath = IO.Path.GetFileNameWithoutExtension(SaveConvertedSim.FileName)
                            strMPRpath = IO.Path.GetDirectoryName(SaveConvertedSim.FileName)
                            strExt = IO.Path.GetExtension(SaveConvertedSim.FileName)

                            ' make sure new file name does not exist in the directory (could cause problems).
                            If IO.File.Exists(strMPRpath & "\" & strAPRpath & ".apd") Or IO.File.Exists(strMPRpath & "\" & strAPRpath & ".cpd") Or _
                                IO.File.Exists(strMPRpath & "\" & strAPRpath & "_B.mpd") Or IO.File.Exists(strMPRpath & "\" & strAPRpath & "_V.mpd") Or _
                                IO.File.Exists(strMPRpath & "\" & strAPRpath & ".apr") Or IO.File.Exists(strMPRpath & "\" & strAPRpath & ".cpr") Or _
                                IO.File.Exists(strMPRpath & "\" & strAPRpath & "_B.mpr") Or IO.File.Exists(strMPRpath & "\" & strAPRpath & "_V.mpr") Then
                                ' Reached when any of the eight companion files (.apd, .cpd,
                                ' _B.mpd, _V.mpd, .apr, .cpr, _B.mpr, _V.mpr) already exists under
                                ' the new base name. The name is then rejected.
                                MessageBox.Show(String.Format(g_objResources.GetString("UPG_SAVING_FILES_ALREADY_EXIST")), String.Format(g_objResources.GetString("UPG_SAVING_INVALID_PATHFILE_NAME")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                SaveConvertedSim.FileName = ""
                                Continue Do
                            End If

                            ' Renames the source simulation to the new base name as well.
                            Converter.m_SimToConvert.Name = strAPRpath    ' change the name of the sim to the new name

                            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_LOADING_DEFAULT_SIM_FILES"))

                            ' Load the default files for the converted simulaton so that the paramter values can be transfer from the original simulation. 
                            Converter.m_SimToConvertTO = New SPSMUPG.Simulation(strAPRpath, strAPRpath)
                            ' Metadata is loaded before any parameter values are read into the new
                            ' simulation.
                            Converter.m_SimToConvertTO.LoadMetaData(Converter.m_SimToConvertTO)
                            ' Marks the following reads as default files rather than parameter
                            ' difference files.
                            cv.ReadingParameterFile = False
                            vartemp = Converter.m_SimToConvert.ControlParameters.Item("CPRSFILE").Value
                            ' Same second-segment rule as DoStep4. The split already removed every
                            ' '/', so LastIndexOf returns -1 and Substring keeps the whole
                            ' segment: "abcd" becomes "abcd.cpr".
                            vartemp = CType(vartemp.Split("/\\.".ToCharArray), String())(1)
                            'When loading the new simulation we need to know what is the base year in order to load the corresponding CPR file(only for bayr.cpr is different)
                            vartemp = vartemp.Substring(vartemp.LastIndexOf("/") + 1, vartemp.Length - vartemp.LastIndexOf("/") - 1) & ".cpr"
                            ' The default control values come from g_strSPSDPath with flags False,
                            ' False, False, unlike the difference loads in step 1.
                            Converter.m_SimToConvertTO.ParameterReader.LoadParameterValuesFromFile(g_strSPSDPath, vartemp, _
                                                  Converter.m_SimToConvertTO.ControlParameters, SPSMUPG.g_enuParameterCategory.ControlParameter, "", False, False, False)

                            Dim strAPR As String
                            Dim strApr1 As String
                            Dim nApr As Integer
                            Dim strApr2 As String

                            vartemp = Converter.m_SimToConvert.AdjustmentParameters.Item("APRSFILE").Value
                            vartemp = CType(vartemp.Split("/\\.".ToCharArray), String())(1)
                            vartemp = vartemp.Substring(vartemp.LastIndexOf("/") + 1, vartemp.Length - vartemp.LastIndexOf("/") - 1) & ".apr"
                            ' If the exact APR file is missing, a numbered replacement is searched
                            ' for.
                            If Not IO.File.Exists(g_strSPSDPath & "\" & vartemp) Then
                                strAPR = vartemp
                                nApr = 0
                                ' For "abcdefg.apr", Substring(5, 2) is "fg". The candidates are
                                ' then "ba00_fg.apr", "ba01_fg.apr" and so on.
                                strApr1 = vartemp.Substring(5, 2)
                                strApr2 = "ba" & String.Format("{0:00}_", nApr) & strApr1 & ".apr"
                                Do While Not IO.File.Exists(g_strSPSDPath & "\" & strApr2) And nApr < 100
                                    ' The next number is read back from characters 2 and 3 of the
                                    ' previous candidate, then incremented. Candidates "ba00_" to
                                    ' "ba99_" are tried; after "ba99_" misses, nApr becomes 100
                                    ' and the loop stops.
                                    nApr = CType(strApr2.Substring(2, 2), Integer)
                                    nApr += 1
                                    strApr2 = "ba" & String.Format("{0:00}_", nApr) & strApr1 & ".apr"
                                Loop

                                ' The first existing candidate is used. The source's APRSFILE then
                                ' holds that file's full path in g_strSPSDPath.
                                If nApr <> 100 Then
                                    vartemp = strApr2
                                    Converter.m_SimToConvert.AdjustmentParameters.Item("APRSFILE").Value = g_strSPSDPath & "\" & vartemp 'Adjusment parameter values are used as INPVALS to the APR-J related files 
                                Else
                                    MessageBox.Show("APR file does not exist", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    strConversionLog &= vbCrLf & "APR file does not exist" & vbCrLf
                                    ' Exit Function returns False, so GoToStep shows the abort
                                    ' message as well.
                                    Exit Function
                                End If
                            End If
                            ' vartemp is either the exact APR name or the candidate found above.
                            Converter.m_SimToConvertTO.ParameterReader.LoadParameterValuesFromFile(g_strSPSDPath, vartemp, _
                                                        Converter.m_SimToConvertTO.AdjustmentParameters, SPSMUPG.g_enuParameterCategory.AdjustmentParameter, "", False, False, False)
                            ' Note: no warning messages while updating the Adjusment parameters 

                            vartemp = Converter.m_SimToConvert.BaseTaxTransferParameters.Item("MPRSFILE").Value
                            ' The base and variant MPR names are taken from each collection's own
                            ' MPRSFILE.
                            vartemp = CType(vartemp.Split("/\\.".ToCharArray), String())(1)
                            vartemp = vartemp.Substring(vartemp.LastIndexOf("/") + 1, vartemp.Length - vartemp.LastIndexOf("/") - 1) & ".mpr"
                            Converter.m_SimToConvertTO.ParameterReader.LoadParameterValuesFromFile(g_strSPSDPath, vartemp, _
                                                        Converter.m_SimToConvertTO.BaseTaxTransferParameters, SPSMUPG.g_enuParameterCategory.BaseTaxTransferParameter, "", False, False, False)
                            ' Note: no warning messages while updating the Base Taxt/Transfer Formula parameters 

                            vartemp = Converter.m_SimToConvert.VariantTaxTransferParameters.Item("MPRSFILE").Value
                            vartemp = CType(vartemp.Split("/\\.".ToCharArray), String())(1)
                            vartemp = vartemp.Substring(vartemp.LastIndexOf("/") + 1, vartemp.Length - vartemp.LastIndexOf("/") - 1) & ".mpr"
                            Converter.m_SimToConvertTO.ParameterReader.LoadParameterValuesFromFile(g_strSPSDPath, vartemp, _
                                                        Converter.m_SimToConvertTO.VariantTaxTransferParameters, SPSMUPG.g_enuParameterCategory.VariantTaxTransferParameter, "", False, False, False)
                            ' Note: no warning messages while updating the Variant Tax/Transfer parameters 
                            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_LOADING_DEFAULT_SIM_FILES_FINISHED"))
                            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_UPDATE_PARAMETER_VALUES"))
                            ' Copies the source values onto the freshly loaded defaults before
                            ' saving.
                            UpdateParameterValues()
                            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_SAVING_FILES_TO"), strMPRpath & "\" & strAPRpath)
                            StatusBar1.Text = String.Format(g_objResources.GetString("UPG_SAVING_FILES_TO"), strMPRpath & "\" & strAPRpath)
                            ' Saves the new simulation into the chosen folder under the chosen
                            ' base name.
                            cv.SaveSimulation(strMPRpath, strAPRpath, Converter.m_SimToConvertTO)

                            ' Clears both shared simulations. Any later code that reads
                            ' Converter.m_SimToConvert needs DoStep1 to run again first.
                            Converter.m_SimToConvertTO.ParameterMetaData = Nothing
                            Converter.m_SimToConvertTO = Nothing
                            Converter.m_SimToConvert.ParameterMetaData = Nothing
                            Converter.m_SimToConvert = Nothing
                            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_SAVED_FILES_TO"), strMPRpath & "\" & strAPRpath)
                            MessageBox.Show(String.Format(g_objResources.GetString("UPG_SAVED_FILES_TO"), strMPRpath & "\" & strAPRpath))
                            'to track the location from where to open the new simulation
                            strConvertedPathName = strMPRpath
                            strConvertedFileName = strAPRpath

                        Else
                            ' The chosen file itself already exists. The name is cleared so the
                            ' dialog shows again.
                            MessageBox.Show(String.Format(g_objResources.GetString("UPG_FILE_ALREADY_EXISTS")), String.Format(g_objResources.GetString("UPG_SAVING_INVALID_PATHFILE_NAME")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            SaveConvertedSim.FileName = ""
                            Continue Do
                        End If
                    Else
                        ' An empty name leaves FileName empty, so the loop shows the dialog again.
                        MessageBox.Show(String.Format(g_objResources.GetString("UPG_SELECT_FILENAME_TO_SAVE_TO")), String.Format(g_objResources.GetString("UPG_SAVING_INVALID_FILE_NAME")), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Continue Do
                    End If
                Else
                    Dim Response As DialogResult
                    ' This prompt uses fixed English text rather than a resource string.
                    Response = MessageBox.Show("Are you sure that you want to abort the conversion?", "Confirm Abort Conversion", System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    ' Yes returns False, and GoToStep then reports the abort.
                    If Response = DialogResult.Yes Then
                        Exit Function
                    End If
                End If
            Loop

            ' After the loop, the folder and name variables hold the values that were saved.
            Label1.Text &= vbCrLf & String.Format(g_objResources.GetString("UPG_SAVED_FILES_TO"), strMPRpath & "\" & strAPRpath)
            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_PASSED_STEP_NUM"), 7) & strCRLF & _
                    String.Format(g_objResources.GetString("UPG_SAVED_FILES_TO"), strMPRpath & "\" & strAPRpath)

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
            strConversionLog &= vbCrLf & String.Format(g_objResources.GetString("UPG_ERROR_OCCURRED")) & vbCrLf & _
                            ex.TargetSite.Name & ": " & ex.Message & vbCrLf & vbCrLf & _
                            String.Format(g_objResources.GetString("UPG_ABORTED"))
        End Try
    End Function

    ''' <summary>
    ''' Runs the copy for the four collection pairs in a fixed order: adjustment, control, base,
    ''' variant. Both shared simulations must still be loaded, so it can only run inside DoStep7
    ''' before they are cleared.
    ''' </summary>
    Private Sub UpdateParameterValues()
        UpdateParameterValue(Converter.m_SimToConvert.AdjustmentParameters, Converter.m_SimToConvertTO.AdjustmentParameters)
        UpdateParameterValue(Converter.m_SimToConvert.ControlParameters, Converter.m_SimToConvertTO.ControlParameters)
        UpdateParameterValue(Converter.m_SimToConvert.BaseTaxTransferParameters, Converter.m_SimToConvertTO.BaseTaxTransferParameters)
        UpdateParameterValue(Converter.m_SimToConvert.VariantTaxTransferParameters, Converter.m_SimToConvertTO.VariantTaxTransferParameters)
    End Sub

    Private Sub UpdateParameterValue(ByVal ParamColl As SPSMUPG.ParameterCollection)
        Dim par As SPSMUPG.Parameter
        For Each par In ParamColl
        Next
    End Sub

    ''' <summary>
    ''' Copies a source value into the target parameter of the same name when all three conditions
    ''' hold. The source must be marked "TRUE" or "ERROR", or be hidden. The target must be found,
    ''' and the source value must not be blank after trimming. Hidden values are copied silently.
    ''' Others are logged with the target's default as the old value and the source value as the new
    ''' one.
    ''' </summary>
    Private Sub UpdateParameterValue(ByVal ParmFromCol As SPSMUPG.ParameterCollection, ByVal ParmToCol As SPSMUPG.ParameterCollection)
        ' testing to see if the parameters, which are going to be imported, do not change the parameter configuration in the converted sim model
        ' Only non-hidden parameters values should be import from the original to the converted sim. Any other changes are not allowed. 
        ' We tryed to keep the original sim as closed as possible to the converted sim.

        Dim bolVal As Boolean = False
        Dim paramFrom, paramTO As SPSMUPG.Parameter
        Dim strSSS As String = ""
        ' Loads the hidden-parameter list before the loop queries it with IsParameterHidden.
        Dim vsmConfig As New VisualSPSMConfigurationReader
        Dim BolIsHiddenParm As Boolean = False
        Dim modifiedParams As Collections.Specialized.StringCollection
        vsmConfig.LoadHiddenParameters()
        Try
            For Each paramFrom In ParmFromCol
                BolIsHiddenParm = vsmConfig.IsParameterHidden(paramFrom.Name)
                ' Values marked "ERROR" by ValidateParametersMetaData pass this test too, so
                ' flagged values are still carried over.
                If paramFrom.Modified = "TRUE" OrElse paramFrom.Modified = "ERROR" OrElse BolIsHiddenParm Then
                    paramTO = ParmToCol.Item(paramFrom.Name)
                    ' Skips missing targets and names that do not match. A source value of "  "
                    ' trims to empty and is not copied, so the target keeps its default.
                    If Not paramTO Is Nothing AndAlso paramTO.Name = paramFrom.Name AndAlso _
                        StrComp(paramFrom.Value.Trim, "") <> 0 Then
                        'need to be assure that a hidden parameter from the original simulation is replaced in the converted simulation. Can not tranfer it since it is hidden.
                        If Not BolIsHiddenParm AndAlso Not bolVal Then
                            bolVal = True
                            modifiedParams = New Collections.Specialized.StringCollection
                        End If
                        If Not BolIsHiddenParm Then                         ' add the paramter name to the Modified collection configuraton
                            ' Only an exact "en" gets English text. Any other language code gets
                            ' French.
                            If StrComp(g_strInterfaceLanguage, "en") = 0 Then
                                Dim strCategory As String = paramFrom.Category.ToString
                                ' The old value is read from the target before the assignment
                                ' below overwrites it.
                                modifiedParams.Add(strCategory & " - " & paramFrom.Name & vbCrLf & "OLD VALUE:" & paramTO.Value.Trim & vbCrLf & "NEW VALUE:" & paramFrom.Value.Trim)
                            Else
                                Dim strCategory As String
                                ' Maps the four category names to French labels. Any other
                                ' category keeps its raw name.
                                Select Case paramFrom.Category.ToString.Trim.ToUpper
                                    Case "ADJUSTMENTPARAMETER"
                                        strCategory = "Paramètre d'ajustement"
                                    Case "CONTROLPARAMETER"
                                        strCategory = "Paramètre de commande"
                                    Case "BASETAXTRANSFERPARAMETER"
                                        strCategory = "Paramètre de taxe/transfert de base"
                                    Case "VARIANTTAXTRANSFERPARAMETER"
                                        strCategory = "Paramètre de taxe/transfert variante"
                                    Case Else
                                        strCategory = paramFrom.Category.ToString
                                End Select

                                modifiedParams.Add(strCategory & " - " & paramFrom.Name & vbCrLf & "La valeur ancien :" & paramTO.Value.Trim & vbCrLf & "La valeur nouvel :" & paramFrom.Value.Trim)
                            End If
                            ' Overwritten only after the old value has been captured in the log
                            ' entry.
                            paramTO.Value = paramFrom.Value
                        Else
                            ' Hidden parameters are copied without a log entry.
                            paramTO.Value = paramFrom.Value
                        End If
                    End If
                End If
                ' Also reassigned at the top of each pass, so every parameter is checked on its
                ' own.
                BolIsHiddenParm = False
            Next
            ' The "Modified Parameters" header is written only when at least one non-hidden value
            ' was copied.
            If bolVal Then
                If StrComp(g_strInterfaceLanguage, "en") = 0 Then
                    strConversionLog &= vbCrLf & vbCrLf & "Modified Parameters:" & vbCrLf
                Else
                    strConversionLog &= vbCrLf & vbCrLf & "Les paramètres modifiées :" & vbCrLf
                End If

                ' Each entry already spans three lines (category and name, old value, new value),
                ' followed by a line break.
                For Each strSSS In modifiedParams
                    strConversionLog &= strSSS & vbCrLf
                Next
            End If
        Catch ex As Exception
            ' DoStep7 shows and logs the error and saves nothing, so no user value is lost unseen.
            Throw
        End Try
    End Sub

#End Region

End Class
