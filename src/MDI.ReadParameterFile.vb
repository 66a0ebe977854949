' Loads parameter values from a file into one of the simulation's four parameter collections,
' builds the argument string for a compparm run, and moves the previous run's output files aside.
' ReadParameterFile chooses the target collection from the category and hands the file to
' m_objSimulation.ParameterReader. On success it refreshes every editor in the matching editor
' collection and marks the form as having unsaved changes. The shared flag
' SPSM.g_blnReadingParameterFile stays True for the whole load and is reset in Finally, so it is
' cleared on success, on a rejected file and on an exception. RenameOutputFiles works on files
' named after the simulation in SPSM.g_strSimulationDirectory, handling .log, .tbl and .prn each
' in its own Try block.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports RTBExVB
Imports System.Management
Imports System.ComponentModel

Partial Public Class MDI
    Inherits System.Windows.Forms.Form

#Region "Variables and Declarations - MDI"
    ' Simulation Variables

    ' Collections of Parameter Editors
#End Region

#Region "Read Parameter Files - MDI"
    ' Reads Parameter File
    Private Sub ReadParameterFile( _
            ByVal strPath As String, _
            ByVal strFileName As String, _
            ByVal colParameters As SPSM.ParameterCollection, _
            ByVal enuCategory As SPSM.g_enuParameterCategory)

        ' Everything below runs inside Try, so an exception from the reader or from an editor
        ' refresh is reported in a message box instead of reaching the caller. The Finally block
        ' always clears the reading flag.
        Try

            ' Fixed at True and passed unchanged to every load call below; nothing in this method
            ' changes it.
            Dim blnUseCurrentYear As Boolean = True
            ' Set before the first load and cleared only in Finally, so it stays True across the
            ' load and the editor refreshes, including when Exit Sub leaves early.
            SPSM.g_blnReadingParameterFile = True
            Dim editor As ParameterEditor

            ' This overload always passes False as the skip argument to the reader. Otherwise it
            ' matches the overload below, which takes that value from its caller.
            Dim blnSkipMissingParameters As Boolean = False
   
            ' Each case loads into the simulation collection that matches the category. The four
            ' plain categories pass True as the seventh reader argument and the four Difference
            ' categories pass False. A plain category and its Difference form refresh the same
            ' editor collection. A category that matches no case loads nothing, yet still reaches
            ' the line that sets m_blnUnsavedChanges.
            Select Case enuCategory

                Case SPSM.g_enuParameterCategory.ControlParameter

                    ' A False result from the reader is treated as an incompatible file: the
                    ' message is shown and nothing else in the method runs.
                    If Not m_objSimulation.ParameterReader.LoadParameterValuesFromFile( _
                                  strPath, strFileName, m_objSimulation.ControlParameters, _
                                  enuCategory, _
                                  SPSM.g_strSPSMVersion, blnUseCurrentYear, True, blnSkipMissingParameters, False) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)

                        ' Exit Sub skips the editor refresh and leaves m_blnUnsavedChanges as it
                        ' was, but the Finally block still runs and resets the reading flag.
                        Exit Sub

                    End If

                    ' Editors are refreshed only after a successful load, so they show the values
                    ' just read into ControlParameters.
                    For Each editor In m_colCtlParameterEditors
                        editor.RefreshValues()
                    Next

                Case SPSM.g_enuParameterCategory.AdjustmentParameter

                    ' Same steps as the control case, but the target is AdjustmentParameters and a
                    ' failure shows the adjustment message.
                    If Not m_objSimulation.ParameterReader.LoadParameterValuesFromFile( _
                                  strPath, strFileName, m_objSimulation.AdjustmentParameters, _
                                  enuCategory, _
                                  SPSM.g_strSPSMVersion, blnUseCurrentYear, True, blnSkipMissingParameters, False) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_ADJ_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)

                        Exit Sub

                    End If

                    For Each editor In m_colAdjParameterEditors
                        editor.RefreshValues()
                    Next

                Case SPSM.g_enuParameterCategory.BaseTaxTransferParameter

                    ' Base and variant tax-transfer failures share the TT message, while control
                    ' and adjustment each have their own.
                    If Not m_objSimulation.ParameterReader.LoadParameterValuesFromFile( _
                                strPath, strFileName, m_objSimulation.BaseTaxTransferParameters, _
                                enuCategory, _
                                SPSM.g_strSPSMVersion, blnUseCurrentYear, True, blnSkipMissingParameters, False) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_TT_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)

                        Exit Sub

                    End If

                    For Each editor In m_colBTTParameterEditors
                        editor.RefreshValues()
                    Next

                Case SPSM.g_enuParameterCategory.VariantTaxTransferParameter

                    If Not m_objSimulation.ParameterReader.LoadParameterValuesFromFile( _
                               strPath, strFileName, m_objSimulation.VariantTaxTransferParameters, _
                               enuCategory, _
                               SPSM.g_strSPSMVersion, blnUseCurrentYear, True, blnSkipMissingParameters, False) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_TT_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)

                        Exit Sub

                    End If

                    For Each editor In m_colVTTParameterEditors
                        editor.RefreshValues()
                    Next

                ' The Difference cases load into the same collections as their plain counterparts.
                ' They differ only in passing False as the seventh reader argument.
                Case SPSM.g_enuParameterCategory.ControlParameterDifference

                    If Not m_objSimulation.ParameterReader.LoadParameterValuesFromFile( _
                                  strPath, strFileName, m_objSimulation.ControlParameters, _
                                  enuCategory, _
                                  SPSM.g_strSPSMVersion, blnUseCurrentYear, False, blnSkipMissingParameters, False) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)

                        Exit Sub

                    End If

                    For Each editor In m_colCtlParameterEditors
                        editor.RefreshValues()
                    Next

                Case SPSM.g_enuParameterCategory.AdjustmentParameterDifference

                    If Not m_objSimulation.ParameterReader.LoadParameterValuesFromFile( _
                                  strPath, strFileName, m_objSimulation.AdjustmentParameters, _
                                  enuCategory, _
                                  SPSM.g_strSPSMVersion, blnUseCurrentYear, False, blnSkipMissingParameters, False) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_ADJ_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)

                        Exit Sub

                    End If

                    For Each editor In m_colAdjParameterEditors
                        editor.RefreshValues()
                    Next

                Case SPSM.g_enuParameterCategory.BaseTaxTransferParameterDifference

                    If Not m_objSimulation.ParameterReader.LoadParameterValuesFromFile( _
                                strPath, strFileName, m_objSimulation.BaseTaxTransferParameters, _
                                enuCategory, _
                                SPSM.g_strSPSMVersion, blnUseCurrentYear, False, blnSkipMissingParameters, False) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_TT_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)

                        Exit Sub

                    End If

                    For Each editor In m_colBTTParameterEditors
                        editor.RefreshValues()
                    Next

                Case SPSM.g_enuParameterCategory.VariantTaxTransferParameterDifference

                    If Not m_objSimulation.ParameterReader.LoadParameterValuesFromFile( _
                                strPath, strFileName, m_objSimulation.VariantTaxTransferParameters, _
                                enuCategory, _
                                SPSM.g_strSPSMVersion, blnUseCurrentYear, False, blnSkipMissingParameters, False) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_TT_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)

                        Exit Sub

                    End If

                    For Each editor In m_colVTTParameterEditors
                        editor.RefreshValues()
                    Next

            End Select
            ' Reached only when no case exited early. That includes a category matching no case,
            ' so the form is then marked changed although nothing was loaded.
            m_blnUnsavedChanges = True
        Catch ex As System.Exception
            ' The exception is shown with the failing method's name, its message and its stack
            ' trace, and is not rethrown. An exception raised before the line above leaves
            ' m_blnUnsavedChanges unchanged.
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)

        Finally
            ' Runs on every exit path: normal completion, Exit Sub after a rejected file, or an
            ' exception.
            SPSM.g_blnReadingParameterFile = False

        End Try

    End Sub

    ''' <summary>
    ''' Same steps as the overload above, except that the skip argument given to the reader comes
    ''' from SkipMissingParameters instead of being fixed at False.
    ''' </summary>
    Private Sub ReadParameterFile( _
            ByVal strPath As String, _
            ByVal strFileName As String, _
            ByVal colParameters As SPSM.ParameterCollection, _
            ByVal enuCategory As SPSM.g_enuParameterCategory, _
            ByVal SkipMissingParameters As Boolean)

        Try

            Dim blnUseCurrentYear As Boolean = True
            SPSM.g_blnReadingParameterFile = True
            Dim editor As ParameterEditor

            ' This is the only point where this overload differs: the caller's value is passed
            ' unchanged to every one of the eight load calls.
            Dim blnSkipMissingParameters As Boolean = SkipMissingParameters

            ' Cases match the first overload one for one. Plain categories pass True and
            ' Difference categories pass False as the seventh reader argument, and the editors are
            ' refreshed only after a successful load.
            Select Case enuCategory
                Case SPSM.g_enuParameterCategory.ControlParameter

                    If Not m_objSimulation.ParameterReader.LoadParameterValuesFromFile( _
                                  strPath, strFileName, m_objSimulation.ControlParameters, _
                                  enuCategory, _
                                  SPSM.g_strSPSMVersion, blnUseCurrentYear, True, blnSkipMissingParameters, False) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)

                        Exit Sub

                    End If

                    For Each editor In m_colCtlParameterEditors
                        editor.RefreshValues()
                    Next

                Case SPSM.g_enuParameterCategory.AdjustmentParameter

                    If Not m_objSimulation.ParameterReader.LoadParameterValuesFromFile( _
                                    strPath, strFileName, m_objSimulation.AdjustmentParameters, _
                                    enuCategory, _
                                    SPSM.g_strSPSMVersion, blnUseCurrentYear, True, blnSkipMissingParameters, False) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_ADJ_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)

                        Exit Sub

                    End If

                    For Each editor In m_colAdjParameterEditors
                        editor.RefreshValues()
                    Next

                Case SPSM.g_enuParameterCategory.BaseTaxTransferParameter

                    If Not m_objSimulation.ParameterReader.LoadParameterValuesFromFile( _
                                strPath, strFileName, m_objSimulation.BaseTaxTransferParameters, _
                                enuCategory, _
                                SPSM.g_strSPSMVersion, blnUseCurrentYear, True, blnSkipMissingParameters, False) Then
                        ' Both tax-transfer categories, base and variant, report a rejected file
                        ' with the same TT message.
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_TT_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)

                        Exit Sub

                    End If

                    For Each editor In m_colBTTParameterEditors
                        editor.RefreshValues()
                    Next

                Case SPSM.g_enuParameterCategory.VariantTaxTransferParameter

                    If Not m_objSimulation.ParameterReader.LoadParameterValuesFromFile( _
                               strPath, strFileName, m_objSimulation.VariantTaxTransferParameters, _
                                enuCategory, _
                                SPSM.g_strSPSMVersion, blnUseCurrentYear, True, blnSkipMissingParameters, False) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_TT_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)

                        Exit Sub

                    End If

                    For Each editor In m_colVTTParameterEditors
                        editor.RefreshValues()
                    Next

                Case SPSM.g_enuParameterCategory.ControlParameterDifference

                    If Not m_objSimulation.ParameterReader.LoadParameterValuesFromFile( _
                                  strPath, strFileName, m_objSimulation.ControlParameters, _
                                  enuCategory, _
                                  SPSM.g_strSPSMVersion, blnUseCurrentYear, False, blnSkipMissingParameters, False) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)

                        Exit Sub

                    End If

                    For Each editor In m_colCtlParameterEditors
                        editor.RefreshValues()
                    Next

                Case SPSM.g_enuParameterCategory.AdjustmentParameterDifference

                    If Not m_objSimulation.ParameterReader.LoadParameterValuesFromFile( _
                                  strPath, strFileName, m_objSimulation.AdjustmentParameters, _
                                  enuCategory, _
                                  SPSM.g_strSPSMVersion, blnUseCurrentYear, False, blnSkipMissingParameters, False) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_ADJ_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)

                        Exit Sub

                    End If

                    For Each editor In m_colAdjParameterEditors
                        editor.RefreshValues()
                    Next

                Case SPSM.g_enuParameterCategory.BaseTaxTransferParameterDifference

                    If Not m_objSimulation.ParameterReader.LoadParameterValuesFromFile( _
                                strPath, strFileName, m_objSimulation.BaseTaxTransferParameters, _
                                enuCategory, _
                                SPSM.g_strSPSMVersion, blnUseCurrentYear, False, blnSkipMissingParameters, False) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_TT_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)

                        Exit Sub

                    End If

                    For Each editor In m_colBTTParameterEditors
                        editor.RefreshValues()
                    Next

                Case SPSM.g_enuParameterCategory.VariantTaxTransferParameterDifference

                    If Not m_objSimulation.ParameterReader.LoadParameterValuesFromFile( _
                                strPath, strFileName, m_objSimulation.VariantTaxTransferParameters, _
                                enuCategory, _
                                SPSM.g_strSPSMVersion, blnUseCurrentYear, False, blnSkipMissingParameters, False) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_TT_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)

                        Exit Sub

                    End If

                    For Each editor In m_colVTTParameterEditors
                        editor.RefreshValues()
                    Next

            End Select

            ' Set only when the selected case neither exited early nor threw. As in the first
            ' overload, a category matching no case still reaches this line.
            m_blnUnsavedChanges = True
        Catch ex As System.Exception
            ' Reported and swallowed, so the caller continues as if the call had returned
            ' normally.
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        Finally
            ' Clears the shared flag on every path, including the Exit Sub after a rejected file.
            SPSM.g_blnReadingParameterFile = False

        End Try

    End Sub

#End Region

#Region "Other Functions - MDI"

    ' Builds Compparm Command Line
    Private Function BuildCompparmCommand( _
            ByVal strPath As String, _
            ByVal strFileName As String, _
            ByVal ParamCategory As SPSM.g_enuParameterCategory, _
        Optional ByVal strExecutable As String = "") As String

        ' Builds only the arguments, starting with a space so they can follow an executable name.
        ' Example: with a CPRSFILE value of ctl.prs, strPath C:\Sim and strFileName run.ctl, the
        ' result is  -i "ctl.prs" "C:\Sim\run.ctl".
        Dim strCommand As String
        ' Stays Nothing for any category other than the four plain ones, since no case assigns it.
        ' That includes all four Difference categories.
        Dim strParameterFile As String

        Try
            ' Each plain category reads its own file-name parameter. Both tax-transfer categories
            ' read MPRSFILE, from the base or the variant collection.
            Select Case ParamCategory
                Case SPSM.g_enuParameterCategory.ControlParameter
                    strParameterFile = m_objSimulation.ControlParameters("CPRSFILE").Value
                Case SPSM.g_enuParameterCategory.AdjustmentParameter
                    strParameterFile = m_objSimulation.AdjustmentParameters("APRSFILE").Value
                Case SPSM.g_enuParameterCategory.BaseTaxTransferParameter
                    strParameterFile = m_objSimulation.BaseTaxTransferParameters("MPRSFILE").Value
                Case SPSM.g_enuParameterCategory.VariantTaxTransferParameter
                    strParameterFile = m_objSimulation.VariantTaxTransferParameters("MPRSFILE").Value
            End Select
            ' The parameter file value and the path and file name are each wrapped in quotes, so
            ' each reaches compparm as one argument. strPath should not end with a backslash,
            ' since one is added here.
            If Not String.IsNullOrEmpty(strParameterFile) Then
                ' Quote marks inside the value are removed before the outer quotes are added. For
                ' example, my"file.prs becomes "myfile.prs", so the value cannot end the quoted
                ' argument early.
                strParameterFile = """" & strParameterFile.Replace("""", "") & """"
            End If
            ' Nothing or an empty parameter file joins as an empty string. With strPath C:\Sim and
            ' strFileName run.ctl, that gives  -i  "C:\Sim\run.ctl", with two spaces after -i and
            ' no parameter file. strPath and strFileName are not stripped of quote marks.
            strCommand = " -i " & strParameterFile & " " & """" & strPath & "\" & strFileName & """"
            Return strCommand
        Catch ex As System.Exception
            ' After the message the function ends without reaching Return, so the caller receives
            ' Nothing.
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        End Try

    End Function
''' <summary>
''' Moves the previous run's .log, .tbl and .prn files to .bak names. For a simulation named base in
''' C:\Sim, C:\Sim\base.log becomes C:\Sim\base.log.bak. The three blocks apply the same rules, so a
''' change to one usually belongs in all three.
''' </summary>
Private Sub RenameOutputFiles()
    'This subroutine renames any output .prn and .log files from the previous MINT Run
    'with a .bak extension - note that in DSMOD, it is normal for DSM applications to 
    'leave .tbl and .prn files open, hence the renaming and not deleting.
    Try
        ' The old .bak is deleted first because the Visual Basic Rename raises an error when the
        ' target name already exists. And evaluates both Exists calls, and this branch needs both
        ' files to be present.
        If System.IO.File.Exists(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".log.bak") And System.IO.File.Exists(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".log") Then
            'A .log.bak is left over from a previous simulation
            System.IO.File.Delete(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".log.bak")
            ' If this Rename fails, for example because another program holds the .log open, the
            ' old .bak is already gone and the .log stays in place. The empty Catch hides the
            ' error.
            Rename(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".log", SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".log.bak")
        ElseIf System.IO.File.Exists(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".log.bak") = True Then
            'Don't do anything - the log file already exists
        ElseIf System.IO.File.Exists(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".log") Then
            'the log file exists but has not been renamed
            Rename(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".log", SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".log.bak")
        Else
            'No action - no log file exists but that should be ok
        End If
    Catch ex As System.Exception
        'Do nothing
    End Try

    ' Each extension has its own Try, so a failure with the .log file does not stop the .tbl and
    ' .prn steps.
    Try
        ' Same order as the .log block: the old .tbl.bak is removed only when a fresh .tbl exists
        ' to take its name. When only the .bak exists it is kept.
        If System.IO.File.Exists(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".tbl.bak") And System.IO.File.Exists(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".tbl") Then
            'A .tbl.bak is left over from a previous MINT simulation
            System.IO.File.Delete(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".tbl.bak")
            ' A failure here leaves base.tbl unrenamed, with base.tbl.bak already deleted. The
            ' next run then takes the rename-only branch.
            Rename(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".tbl", SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".tbl.bak")
        ElseIf System.IO.File.Exists(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".tbl.bak") = True Then
            'Don't do anything - the tbl.bak file already exists
        ElseIf System.IO.File.Exists(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".tbl") Then
            'the tbl file exists but has not been renamed
            Rename(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".tbl", SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".tbl.bak")
        Else
            'No action - no tbl file exists but that should be ok
        End If
    Catch ex As System.Exception
        'Do nothing
    End Try

    ' Third independent block, so the .prn step is still attempted whatever happened with the .log
    ' and .tbl files.
    Try
        ' The branch order decides the outcome. Both files present means delete the .bak and then
        ' rename. Only the .bak present means no change. Only the .prn present means rename.
        ' Neither present means no action.
        If System.IO.File.Exists(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".prn.bak") And System.IO.File.Exists(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".prn") Then
            'A .prn.bak is left over from a previous simulation
            System.IO.File.Delete(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".prn.bak")
            ' Rename is given full paths built from SPSM.g_strSimulationDirectory and
            ' m_objSimulation.Name, so it does not depend on the current directory.
            Rename(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".prn", SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".prn.bak")
        ElseIf System.IO.File.Exists(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".prn.bak") = True Then
            'Don't do anything - the prn.bak file already exists
        ElseIf System.IO.File.Exists(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".prn") Then
            'the prn file exists but has not been renamed
            Rename(SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".prn", SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".prn.bak")
        Else
            'No action - no prn file exists but that should be ok
        End If
    Catch ex As System.Exception
        'Do nothing
    End Try

End Sub

#End Region
End Class
