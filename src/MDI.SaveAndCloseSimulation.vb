' Saves and closes the open simulation from the main MDI window. SaveSimulation writes the
' control, adjustment, base and variant tax-transfer parameter files. Only when the control file
' is written does it go on to the difference files, the state file, clearing the unsaved markers
' and updating the recent-simulations menu. SaveSimulationAs renames the simulation and its
' file-name control parameters, then calls SaveSimulation. CloseSimulation tears down windows,
' data and menus once OKToContinue allows it. SaveParameterFile writes one category chosen through
' the dialog's filter and then runs an external executable over the new file.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Partial Public Class MDI
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Methods"


    ''' <summary>
    ''' Saves a simulation's files to a specified path, and updates the simulation file directory if 
    '''  one of the files' names changes
    ''' </summary>
    ''' <param name="strPath">path to save files to.</param>
    ''' <returns>true if all files were saved, false if not</returns>
    Private Function SaveSimulation(ByVal strPath As String) As Boolean


        Dim blnFoundMatchingName As Boolean
        Dim MRUSub As MenuItem
        Dim blnTooMany As Boolean
        Dim i As Integer
        Dim objParamEditor As ParameterEditor

        Dim objProcess As New System.Diagnostics.Process
        Dim blnSaveOK As Boolean
        Dim strActiveChildName As String = ""

        ' Starts True and becomes False only when the control parameter file fails to save; every
        ' step after the writes depends on it.
        Dim blnCtlFileOK As Boolean = True

        Try
            ' Any exception before the success point below leaves this False, so the caller sees a
            ' failed save.
            blnSaveOK = False
            If Not VB.IsNothing(Me.ActiveMdiChild) Then

                ' The caption is kept so that, after the save, any child window with the same
                ' caption can be brought back to the front.
                strActiveChildName = Me.ActiveMdiChild.Text

            End If
            'validate the value of the active parameter editor
            If Not VB.IsNothing(Me.ActiveMdiChild) AndAlso Me.ActiveMdiChild.Name = "ParameterEditor" Then

                ' This runs before any file is written, so whatever ValidateValue does to the
                ' active editor's value is in place when the parameters are saved.
                DirectCast(Me.ActiveMdiChild, ParameterEditor).ValidateValue()

            End If

            'save all the simulation's files, testing success only for the .cpr file    
            If Me.m_objSimulation.ParameterWriter.SaveParametersToFile(strPath, _
                                                                       m_objSimulation.Name & ".cpr", _
                                                                       m_objSimulation.ControlParameters, _
                                                                       g_enuParameterCategory.ControlParameter) Then


                ' For a simulation named Run1, the four writes produce Run1.cpr, Run1.apr,
                ' Run1_B.mpr and Run1_V.mpr, all in strPath.
                Me.m_objSimulation.ParameterWriter.SaveParametersToFile(strPath, _
                                                                        m_objSimulation.Name & ".apr", _
                                                                        m_objSimulation.AdjustmentParameters, _
                                                                        g_enuParameterCategory.AdjustmentParameter)

                Me.m_objSimulation.ParameterWriter.SaveParametersToFile(strPath, _
                                                                        m_objSimulation.Name & "_B.mpr", _
                                                                        m_objSimulation.BaseTaxTransferParameters, _
                                                                        g_enuParameterCategory.BaseTaxTransferParameter)

                Me.m_objSimulation.ParameterWriter.SaveParametersToFile(strPath, _
                                                                        m_objSimulation.Name & "_V.mpr", _
                                                                        m_objSimulation.VariantTaxTransferParameters, _
                                                                        g_enuParameterCategory.VariantTaxTransferParameter)


            Else

                ' With the control file failed, no editor, tree, flag or menu is touched; the
                ' error message is shown further down.
                blnCtlFileOK = False

            End If
            If blnCtlFileOK Then
                'save the simulations difference files, if any
                SaveSimulationDifferenceFiles(strPath)

                ' The title bar is reset from the simulation name, which SaveSimulationAs may have
                ' just changed.
                SetTitleBar(Me.m_objSimulation.Name)

                ' The state file goes into the same directory as the parameter files.
                SaveMDIStateFile(strPath, Me.m_objSimulation.Name)

                'update the parameter editors and treeviews
                For Each objParamEditor In m_colCtlParameterEditors
                    With objParamEditor
                        ' Each editor is told its current value is now the saved one, its tree
                        ' node's Tag takes that value, and a trailing "*" is cut from its caption,
                        ' e.g. "TAXRATE*" becomes "TAXRATE".
                        .ChangesSaved()
                        UpdateParameterNodeTag(.ParmName, .ParameterCategory, .ParameterValue())
                        If .Text.EndsWith("*") Then
                            .Text = .Text.Trim.Substring(0, .Text.Length - 1)
                        End If
                    End With
                Next objParamEditor
                ' The same three steps repeat for the adjustment, base and variant tax-transfer
                ' editors, each collection matching one of the files written above.
                For Each objParamEditor In m_colAdjParameterEditors
                    With objParamEditor
                        .ChangesSaved()
                        UpdateParameterNodeTag(.ParmName, .ParameterCategory, .ParameterValue())
                        If .Text.EndsWith("*") Then
                            .Text = .Text.Trim.Substring(0, .Text.Length - 1)
                        End If
                    End With
                Next objParamEditor
                For Each objParamEditor In m_colBTTParameterEditors
                    With objParamEditor
                        .ChangesSaved()
                        UpdateParameterNodeTag(.ParmName, .ParameterCategory, .ParameterValue())
                        If .Text.EndsWith("*") Then
                            .Text = .Text.Trim.Substring(0, .Text.Length - 1)
                        End If
                    End With
                Next objParamEditor
                For Each objParamEditor In m_colVTTParameterEditors
                    With objParamEditor
                        .ChangesSaved()
                        UpdateParameterNodeTag(.ParmName, .ParameterCategory, .ParameterValue())
                        If .Text.EndsWith("*") Then
                            .Text = .Text.Trim.Substring(0, .Text.Length - 1)
                        End If
                    End With
                Next objParamEditor
                ' Only the root node is passed to the helpers, and the guard avoids Nodes.Item(0)
                ' on an empty tree, which would throw.
                If Me.treCtlParams.Nodes.Count > 0 Then
                    Me.RemoveNodesAsterisk(Me.treCtlParams.Nodes.Item(0))
                    Me.ClearTreeNodeHighlighting(Me.treCtlParams.Nodes.Item(0))
                End If
                If Me.treAdjParams.Nodes.Count > 0 Then
                    Me.RemoveNodesAsterisk(Me.treAdjParams.Nodes.Item(0))
                    Me.ClearTreeNodeHighlighting(Me.treAdjParams.Nodes.Item(0))
                End If
                If Me.treBTTParams.Nodes.Count > 0 Then
                    Me.RemoveNodesAsterisk(Me.treBTTParams.Nodes.Item(0))
                    Me.ClearTreeNodeHighlighting(Me.treBTTParams.Nodes.Item(0))
                End If
                If Me.treVTTParams.Nodes.Count > 0 Then
                    Me.RemoveNodesAsterisk(Me.treVTTParams.Nodes.Item(0))
                    Me.ClearTreeNodeHighlighting(Me.treVTTParams.Nodes.Item(0))
                End If
                ' Success is set only after all editors and trees are updated; an exception in the
                ' recent-menu code below is caught and still leaves this True.
                blnSaveOK = True

                Me.m_blnUnsavedChanges = False

                ' This looks for an existing recent entry equal to path plus "\" plus name; for
                ' directory D and name Run1 that is "D\Run1". The loop stops at the first match.
                blnFoundMatchingName = False
                i = 1
                Do While i <= Me.mnuFRecentSim.MenuItems.Count And Not blnFoundMatchingName

                    blnFoundMatchingName = (Me.mnuFRecentSim.MenuItems(i - 1).Text = strPath & "\" & Me.m_objSimulation.Name)

                    i = i + 1
                Loop

                If Not blnFoundMatchingName Then

                    ' The list is capped at four. When full, the entry at index 0 is dropped and
                    ' the new one is added at the end, so items run oldest first; a matching entry
                    ' stays where it is.
                    blnTooMany = (Me.mnuFRecentSim.MenuItems.Count = 4)

                    If blnTooMany Then

                        Me.mnuFRecentSim.MenuItems.RemoveAt(0)
                        MRUSub = Me.mnuFRecentSim.MenuItems.Add(strPath & "\" & Me.m_objSimulation.Name)
                        ' Every item added here gets the same click handler as the other recent
                        ' entries.
                        AddHandler MRUSub.Click, AddressOf mnuFileRecent_Click

                    Else

                        MRUSub = Me.mnuFRecentSim.MenuItems.Add(strPath & "\" & Me.m_objSimulation.Name)
                        AddHandler MRUSub.Click, AddressOf mnuFileRecent_Click


                    End If

                End If

                ' Entries are saved as MRU1, MRU2 and so on, in menu order, under the "Startup"
                ' section of g_strApplicationKey.
                For i = 1 To Me.mnuFRecentSim.MenuItems.Count
                    SaveSetting(g_strApplicationKey, "Startup", "MRU" & CStr(i), Me.mnuFRecentSim.MenuItems(i - 1).Text)
                Next i

                If strActiveChildName <> "" Then
                    Dim objForm As Form
                    ' Every child whose caption equals the saved one is raised, not just the
                    ' first.
                    For Each objForm In Me.MdiChildren

                        If objForm.Text = strActiveChildName Then

                            objForm.BringToFront()

                        End If
                    Next

                End If
            End If 'control file was saved ok

            If Not blnCtlFileOK Then

                ' Reached only when the control file failed; the return value is forced to False.
                MessageBox.Show(g_objResources.GetString("MDI_CANT_SAVE_SIM"))
                blnSaveOK = False

            End If



        Catch exp As Exception
            ' Details of any exception are shown to the user, and blnSaveOK keeps whatever value
            ' it had reached.
            MessageBox.Show(exp.TargetSite.Name & ": " & exp.Message & Environment.NewLine & exp.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)

        End Try

        Return blnSaveOK

    End Function

    ''' <summary>
    ''' The tree for the category is searched from its root for the first token of the name split on
    ''' space, "*", "-", "(" and ")"; "TAXRATE *" and "TAXRATE(1)" both look up "TAXRATE". A missing
    ''' node is ignored, while an empty tree throws on Nodes(0) and the error is shown.
    ''' </summary>
    Private Sub UpdateParameterNodeTag(ByVal ParmName As String, ByVal ParmCategory As g_enuParameterCategory, ByVal NewParmValue As String)

        Dim treParmTree As TreeView
        Dim nodParm As TreeNode
        Try
            treParmTree = Me.GetTreeView(ParmCategory)
            'get the correct node from the correct treeview
            nodParm = Me.FindTreeNode(treParmTree.Nodes(0), ParmName.Split(" *-()".ToCharArray)(0))

            'update the node's tag with the parameter's value
            If nodParm IsNot Nothing Then

                nodParm.Tag = NewParmValue

            End If

        Catch exp As Exception
            MessageBox.Show(exp.TargetSite.Name & ": " & exp.Message & Environment.NewLine & exp.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)

        End Try

    End Sub

    ''' <summary>
    ''' allows the user to save the current simulation to a new directory, and set that as the current simulation.
    ''' </summary>
    ''' <returns>true if all files were saved under a different name, false if not</returns>
    Private Function SaveSimulationAs() As Boolean

        Dim blnSaveOK As Boolean
        Dim strDir As String
        Dim strNewName As String
        Dim strSimFileName As String

        Try

            'initialize the return value
            blnSaveOK = False
            'set the playpen as the default directory
            If Me.m_objSimulation.Name = g_strMDI_SIM_UNTITLED Then

                ' An untitled simulation and a named one get different dialog titles.
                Me.frmSaveSimAsFileDialog.Title = g_objResources.GetString("MDI_SAVE_SIM_TITLE_AS")

            Else

                Me.frmSaveSimAsFileDialog.Title = g_objResources.GetString("MDI_SAVE_SIM_TITLE")
            End If
            Me.frmSaveSimAsFileDialog.InitialDirectory = g_strSimulationDirectory

            ' The dialog opens with the current Source as the suggested file name.
            Me.frmSaveSimAsFileDialog.FileName = Me.m_objSimulation.Source

            Me.frmSaveSimAsFileDialog.Filter = g_strDIALOG_CPR_FILTER

            'get a directory from the user
            If Me.frmSaveSimAsFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                strSimFileName = Me.frmSaveSimAsFileDialog.FileName

                ' The text after the last "\" or "/" is taken; with no separator LastIndexOfAny
                ' gives -1, so the whole string is kept.
                strNewName = strSimFileName.Substring(strSimFileName.LastIndexOfAny("\/".ToCharArray) + 1)

                ' Only the text before the first dot becomes the name, so "Run.v2.cpr" gives
                ' "Run".
                strNewName = strNewName.Split(".".ToCharArray)(0)
                ' This is called before the file-name parameters are rewritten, and the block
                ' below builds them from m_objSimulation.Name.
                SetCurrentSimulation(strNewName)

                'strip the directory from the filename
                strDir = strSimFileName.Substring(0, strSimFileName.LastIndexOfAny("\/".ToCharArray))

                'change load source parameters in the control parameter collection
                With Me.m_objSimulation


                    ' For the name Run1, the input and output .apr become Run1.apr, the variant
                    ' ones Run1_V.mpr and the base Run1_B.mpr. These are the names SaveSimulation
                    ' writes.
                    .ControlParameters("INPAPR").Value = .Name & ".apr"
                    .ControlParameters("OUTAPR").Value = .Name & ".apr"
                    .ControlParameters("INPVARMPR").Value = .Name & "_V.mpr"
                    .ControlParameters("OUTVARMPR").Value = .Name & "_V.mpr"
                    .ControlParameters("INPBASMPR").Value = .Name & "_B.mpr"
                    'Cross version safe for OUTBASMPR
                    If Val(g_strSPSMVersion) >= 15.1 Then
                        .ControlParameters("OUTBASMPR").Value = .Name & "_B.mpr"
                    End If
                    .ControlParameters("OUTCPR").Value = .Name & ".cpr"
                    .ControlParameters("OUTLOG").Value = .Name & ".log"
                    .ControlParameters("OUTVARMRS").Value = .Name & ".mrs"
                    .ControlParameters("OUTASC").Value = .Name & ".prn"
                    .ControlParameters("OUTTBL").Value = .Name & ".tbl"

                End With

                ' Open editors for the parameters just rewritten pick up the new file names before
                ' SaveSimulation copies editor values into the tree tags.
                RefreshOpenParameterEditors()

                ' All files are written into the directory the user chose.
                blnSaveOK = Me.SaveSimulation(strDir)

                If blnSaveOK Then

                    'set the simulation's file root name and directory
                    Me.m_objSimulation.Source = strNewName
                    ' Source and directory change only on success. On failure the simulation name
                    ' and control parameters above have already been changed.
                    Me.SetSimulationDirectory(strDir)

                End If

            End If

        Catch exp As Exception
            MessageBox.Show(exp.TargetSite.Name & ": " & exp.Message & Environment.NewLine & exp.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)

        End Try

        Return blnSaveOK

    End Function
    ''' <summary>
    ''' Walks all of the ParmEditor forms, checking for matching names to the elements in a string 
    '''  populated only with ITP names. If a match is found, the matching form's value will be refreshed.
    ''' </summary>
    Private Function RefreshOpenParameterEditors() As Boolean
        Dim strITP As String()
        Dim strITPtoSync As String

        ' The names of the file-name control parameters that SaveSimulationAs rewrites.
        strITP = New String() {"INPAPR", _
                                       "INPVARMPR", _
                                       "INPBASMPR", _
                                       "OUTBASMPR", _
                                       "OUTCPR", _
                                       "OUTAPR", _
                                       "OUTVARMPR", _
                                       "OUTLOG", _
                                       "OUTVARMRS", _
                                       "OUTASC", _
                                       "OUTTBL"}
        Try

            For Each strITPtoSync In strITP

                Dim mdiSimChild As System.Windows.Forms.Form
                Dim PEditor As ParameterEditor

                ' Each name is checked against every MDI child, and only ParameterEditor children
                ' whose ParmName equals it exactly are refreshed.
                For Each mdiSimChild In Me.MdiChildren

                    If TypeOf mdiSimChild Is ParameterEditor Then

                        PEditor = CType(mdiSimChild, ParameterEditor)
                        If PEditor.ParmName = strITPtoSync Then

                            PEditor.RefreshValuesFromMDI(strITPtoSync)

                        End If

                    End If

                Next

            Next

        Catch exp As Exception
            MessageBox.Show(exp.TargetSite.Name & ": " & exp.Message & Environment.NewLine & exp.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Function
    ''' <summary>
    ''' closes all windows associated with a simulation.
    ''' </summary>
    ''' <returns>true if all windows were closed, false if any window remains open</returns>
    Private Function CloseSimulation() As Boolean

        ' The result stays False when the user declines or an exception occurs, and the windows
        ' then stay as they are.
        CloseSimulation = False
        Try
            ' Nothing is closed unless OKToContinue, given Yes/No/Cancel buttons, returns True.
            If OKToContinue(MessageBoxButtons.YesNoCancel) Then

                SetStatusBar(g_enuStatusBarPanel.CurrentStatus, g_strSB_LOADING_MESSAGE, g_enuMouseCursors.Wait)

                ' The state file is written before any window closes and before the simulation
                ' name is cleared below.
                SaveMDIStateFile(g_strSimulationDirectory, Me.m_objSimulation.Name)

                CloseAllEditWindows(False)

                CloseAllViewerWindows()

                ResetCascade()

                ResetTreeviews()

                ' Source, name and tables are cleared, and SetCurrentSimulation is given an empty
                ' name, so no simulation remains current.
                m_objSimulation.Source = ""
                m_objSimulation.Name = ""
                m_objSimulation.Tables.Clear()
                SetCurrentSimulation("")

                SetStatusBar(g_enuStatusBarPanel.STCSourceFile, "", g_enuMouseCursors.Arrow)

                Me.Panel1.Visible = False

                ' With no simulation open, the save, execute, print, parameter file, state, view,
                ' tools and help commands are all switched off.
                Me.EnableDisableSave(False)
                Me.mnuFileCloseSimulation.Enabled = False
                Me.EnableDisableExecute(False)
                Me.mnuFilePrint.Enabled = False
                Me.mnuFileReadParameterFile.Enabled = False
                Me.mnuFileSaveParameterFile.Enabled = False
                Me.mnuFileLoadState.Enabled = False
                Me.mnuFileSaveState.Enabled = False
                Me.mnuViewControlParameters.Enabled = False
                Me.mnuViewAdjustmentParameters.Enabled = False
                Me.mnuViewBaseTaxTransferParameters.Enabled = False
                Me.mnuViewVariantTaxTransferParameters.Enabled = False
                Me.mnuViewLog.Enabled = False
                Me.mnuViewMicrodata.Enabled = False
                Me.mnuViewOutputTable.Enabled = False
                Me.mnuToolsBatch.Enabled = False
                Me.mnuToolsCompareParameters.Enabled = False
                Me.mnuToolsExport.Enabled = False
                Me.mnuToolsGoalSeeker.Enabled = False
                Me.mnuToolsUpdateParameterFiles.Enabled = False
                Me.mnuSimulationManagement.Enabled = False
                Me.Panel1.Visible = False
                Me.tbrContextSensitiveHelp.Enabled = False

                CloseSimulation = True
            End If


        Catch exp As Exception
            MessageBox.Show(exp.TargetSite.Name & ": " & exp.Message & Environment.NewLine & exp.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)

        Finally
            ' The Finally block returns the status bar and cursor to the ready state on every
            ' path, including a declined close or an exception.
            SetStatusBar(g_enuStatusBarPanel.CurrentStatus, g_strSB_READY_MESSAGE, g_enuMouseCursors.Arrow)

        End Try

    End Function
    ''' <summary>
    ''' saves the parameters from an open ParameterEditor to a new file
    ''' </summary>
    Private Sub SaveParameterFile()
        Dim blnSaveOK As Boolean
        blnSaveOK = True
        Dim objEditorColl As VB.Collection
        Dim objParameters As SPSM.ParameterCollection
        Dim enuParameterCategory As SPSM.g_enuParameterCategory = g_enuParameterCategory.Unknown
        Dim treActiveParamTree As TreeView
        Try
            Dim objCompparmProcess As System.Diagnostics.Process
            Dim objParameterEditor As ParameterEditor
            Dim strOutput As String
            Dim strDataFile As String
            Dim strShortDataFileName As String
            Dim strShortDataFilePath As String
            Dim strPath As String
            Dim stmOutputFileWriter As System.IO.StreamWriter

            Dim strSaveDialogFilter As String

            ' The order of these three filters fixes the FilterIndex values used below: 1 for
            ' control, 2 for adjustment, 3 for tax-transfer files.
            strSaveDialogFilter = g_strDIALOG_CPR_FILTER & "|" & g_strDIALOG_APR_FILTER & "|" & g_strDIALOG_MPR_FILTER
            Me.frmSaveSimAsFileDialog.Filter = strSaveDialogFilter

            Me.frmSaveSimAsFileDialog.FileName = ""
            Me.frmSaveSimAsFileDialog.InitialDirectory = g_strSimulationDirectory

            Me.frmSaveSimAsFileDialog.Title = g_objResources.GetString("MDI_FILE_SAVE_PARAMETER_DIALOG_TITLE")

            'get a directory from the user
            If Me.frmSaveSimAsFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                strDataFile = Me.frmSaveSimAsFileDialog.FileName

                'get the short data file name (starting after the last \)...
                strShortDataFileName = strDataFile.Substring(strDataFile.LastIndexOfAny("\/".ToCharArray) + 1)

                'get the short data file path (ending at name of directory the data file is in)...
                strShortDataFilePath = strDataFile.Substring(0, strDataFile.LastIndexOfAny("\/".ToCharArray))

                'refresh any open parameter editor forms
                RefreshOpenParameterEditors()


                ' The active editor's value is validated after the refresh and before the category
                ' is written.
                If Not VB.IsNothing(Me.ActiveMdiChild) AndAlso Me.ActiveMdiChild.Name = "ParameterEditor" Then

                    DirectCast(Me.ActiveMdiChild, ParameterEditor).ValidateValue()

                End If

                'show the appropriate selection screen if this in a variant/base TTP
                Select Case Me.frmSaveSimAsFileDialog.FilterIndex
                    Case 1 'CPR
                        enuParameterCategory = SPSM.g_enuParameterCategory.ControlParameter
                        objParameters = Me.m_objSimulation.ControlParameters
                        objEditorColl = Me.m_colCtlParameterEditors
                        treActiveParamTree = Me.treCtlParams
                    Case 2 'APR
                        enuParameterCategory = SPSM.g_enuParameterCategory.AdjustmentParameter
                        objParameters = Me.m_objSimulation.AdjustmentParameters
                        objEditorColl = Me.m_colAdjParameterEditors
                        treActiveParamTree = Me.treAdjParams
                    Case 3 'MPR
                        ' A chosen base option picks the base tax-transfer set; any other result
                        ' of the dialog, including closing it, picks the variant set.
                        Dim SBV As SelectBaseVariant
                        SBV = New SelectBaseVariant(g_strSAVE_AS_BASE_VARIANT)
                        SBV.ShowDialog()
                        If SBV.optBase.Checked Then
                            enuParameterCategory = SPSM.g_enuParameterCategory.BaseTaxTransferParameter
                            objParameters = Me.m_objSimulation.BaseTaxTransferParameters
                            objEditorColl = Me.m_colBTTParameterEditors
                            treActiveParamTree = Me.treBTTParams

                            ' The last four characters, the ".mpr" extension, are dropped and the
                            ' rest is checked for "_B". "Tax.mpr" becomes "Tax_B.mpr", while
                            ' "Tax_B.mpr" is kept; a name shorter than four characters throws.
                            If strShortDataFileName.Remove(strShortDataFileName.Length - 4, 4).EndsWith("_B") = False Then

                                strShortDataFileName = strShortDataFileName.Remove(strShortDataFileName.Length - 4, 4) & "_B.mpr"

                            End If
                        Else
                            enuParameterCategory = SPSM.g_enuParameterCategory.VariantTaxTransferParameter
                            objParameters = Me.m_objSimulation.VariantTaxTransferParameters
                            objEditorColl = Me.m_colVTTParameterEditors
                            treActiveParamTree = Me.treVTTParams

                            ' Same rule for the variant set, so "Tax.mpr" becomes "Tax_V.mpr".
                            If strShortDataFileName.Remove(strShortDataFileName.Length - 4, 4).EndsWith("_V") = False Then

                                strShortDataFileName = strShortDataFileName.Remove(strShortDataFileName.Length - 4, 4) & "_V.mpr"

                            End If
                        End If

                        SBV.Close()
                End Select

                ' Only the selected category is written, into the directory the user chose.
                blnSaveOK = Me.m_objSimulation.ParameterWriter.SaveParametersToFile(strShortDataFilePath, _
                                                                                    strShortDataFileName, _
                                                                                    objParameters, _
                                                                                    enuParameterCategory)


                'run compparm to ensure the parameters are valid
                If blnSaveOK Then

                    objCompparmProcess = New System.Diagnostics.Process

                    ' The executable named by g_strCompparmExecutable is run from the
                    ' g_strSPSMWin32Path directory.
                    objCompparmProcess.StartInfo.FileName = g_strSPSMWin32Path & _
                                                            "\" & g_strCompparmExecutable

                    objCompparmProcess.StartInfo.Arguments = BuildCompparmCommand(strShortDataFilePath, _
                                                                                  strShortDataFileName, _
                                                                                  enuParameterCategory, _
                                                                                  "")

                    ' Standard output can only be redirected when UseShellExecute is False.
                    objCompparmProcess.StartInfo.UseShellExecute = False

                    objCompparmProcess.StartInfo.RedirectStandardOutput = True

                    objCompparmProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden

                    objCompparmProcess.Start()

                    'read compparm output
                    strOutput = objCompparmProcess.StandardOutput.ReadToEnd

                    ' The report goes next to the saved file with the file's last character
                    ' replaced by "d"; "Run1_B.mpr" gives "Run1_B.mpd" and "Run1.cpr" gives
                    ' "Run1.cpd". CreateText replaces any file already there.
                    strPath = strShortDataFilePath & "\" & strShortDataFileName.Remove(strShortDataFileName.Length - 1, 1) & "d"

                    stmOutputFileWriter = System.IO.File.CreateText(strPath)
                    stmOutputFileWriter.WriteLine(strOutput)
                    stmOutputFileWriter.Flush()

                    stmOutputFileWriter.Close()
                    objCompparmProcess.Dispose()

                    'mark each parameter editor's most recently saved values
                    For Each objParameterEditor In objEditorColl
                        ' Only editors of the saved category are marked, and only that tree loses
                        ' its asterisks. Tree highlighting and the simulation-wide unsaved flag
                        ' are left as they were.
                        objParameterEditor.ChangesSaved()
                    Next objParameterEditor
                    'update the treeview
                    If treActiveParamTree.Nodes.Count > 0 Then
                        RemoveNodesAsterisk(treActiveParamTree.Nodes.Item(0))
                    End If
                Else 'saveparametersfile failed - starting failed or the save threw an exception

                    ' Reached when SaveParametersToFile returns False; the external program is
                    ' then not run.
                    MessageBox.Show(g_objResources.GetString("MDI_CANT_SAVE_PARM_FILE"))

                End If
            End If

        Catch exp As Exception
            ' Any exception, including one from starting the external program or writing its
            ' report, is shown to the user here.
            MessageBox.Show(exp.TargetSite.Name & ": " & exp.Message & Environment.NewLine & exp.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)

        End Try

    End Sub

#End Region

    
End Class
