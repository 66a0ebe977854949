#Region " ASSOCIATED COMPONENTS "

Imports System
Imports System.IO
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Image
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Collections
Imports System.Runtime.InteropServices
Imports RTBEx
Imports Microsoft.Win32
Imports System.Drawing.Printing

#End Region

Partial Public Class MDI
    Inherits System.Windows.Forms.Form

#Region " VARIABLE DECLARATIONS "

    'CONTROLS

    'ADDITIONAL CLASSWIDE VARIABLES

    'ADDITIONAL DECLARATIONS

    'PARAMETER EDITOR WINDOW COLLECTIONS

    'DATA WINDOW COLLECTIONS

    'WINDOW PROPERTIES

#End Region

#Region " HANDLER SUBROUTINES "

#Region "VARIABLE HOUSEKEEPING "

    ''' <summary>
    ''' Removes the Hidden Parameters 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RemoveHiddenParamsFromComboBox()

        'ON ERROR
        Dim objVSPSMCR As VisualSPSMConfigurationReader
        Dim strItem As String

        Try
            m_blnLoading = True

            ' With an empty list the hidden-parameter configuration is not read at all.
            If cboAllParameters.Items.Count > 0 Then
                objVSPSMCR = New VisualSPSMConfigurationReader()
                objVSPSMCR.LoadHiddenParameters()
                ' Items are split on commas exactly as stored. Surrounding spaces are kept, so
                ' "a, b" looks for " b" and will not match an item named "b".
                For Each strItem In objVSPSMCR.HiddenParameterString.Split(","c)
                    ' Remove drops only the first matching item and does nothing for a name
                    ' that is not in the list.
                    cboAllParameters.Items.Remove(strItem)
                Next
                objVSPSMCR = Nothing
            End If

            m_blnLoading = False

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)

        End Try

    End Sub

#End Region

#Region "TREEVIEW HOUSEKEEPING "

    ''' <summary>
    ''' Loads Variables to PARAMETER TREE and TABLE TREE from .apr, .cpr, .cmt
    ''' and .atl files.
    ''' </summary>
    ''' <returns>Returns TRUE if the load process is successful, FALSE otherwise</returns>
    ''' <remarks>This function is called from inside the SIMULATION MANAGEMENT Subs into frmParams.vb</remarks>
    Private Function LoadMetaData() As Boolean

        Return m_objSimulation.LoadMetaData(m_objSimulation)

    End Function

    ''' <summary>
    ''' Determine if any variables in the selected TREEVIEW contain an ASTERISK.
    ''' </summary>
    ''' <param name="treNode">TreeNode: Selected rteChildform</param>
    ''' <returns>Boolean; true if node contains children with changed values, false if not.</returns> 
    ''' <remarks></remarks>
    Friend Function HasAsterisks(ByVal treNode As TreeNode) As Boolean

        Dim treChildNode As TreeNode

        ' Example: children "A" and "B*" return True at this level. Children "A" and "B"
        ' continue the search at the parent.
        If treNode.Nodes.Count > 0 Then
            For Each treChildNode In treNode.Nodes
                If treChildNode.Text.EndsWith("*") Then
                    Return True
                End If
            Next
        End If

        'IF NO ASTERISKS ARE FOUND, RECURSE AND CALL THIS PROCEDURE WITH THE PARENT of THE SELECTED NODE (HELP FINDS NODES ON OTHER TABS.)
        If Not treNode.Parent Is Nothing Then
            ' Only the direct children of each node are tested, never deeper descendants.
            ' Walking up tests the children of each ancestor, so a starred sibling or a
            ' starred child of any ancestor also counts. When the root is reached with no star
            ' found, the function falls through and returns False.
            Return HasAsterisks(treNode.Parent)
        End If

    End Function

    ''' <summary>
    ''' Verifies that any unsaved changes are desired to be saved.
    ''' </summary>
    ''' <param name="intButtons">The button structure of the message box.</param>
    ''' <returns>TRUE if the action should proceed, FALSE if not.</returns>
    ''' <remarks>CALLED FROM frmMDI.vb, FormClosing, LoadSimulationMetadata, LoadSimulation. </remarks>
    Private Function OKToContinue(ByVal intButtons As MessageBoxButtons) As Boolean

        Dim strMessage As String
        Dim blnParameters As Boolean
        Dim blnTables As Boolean
        Dim intResult As DialogResult

        Try
            ' Each of the four parameter trees must have a root node here. If one is empty,
            ' Nodes(0) throws, the handler shows the error, and the function returns False.
            ' The caller then does not proceed.
            If m_blnUnsavedChanges Then

                'TEST TREEVIEWS FOR ASTERISKS.
                If Not blnParameters Then

                    'CHECK EACH TREEVIEW FOR CHANGED VARIABLES
                    If HasAsterisks(treAdjParams.Nodes(0)) OrElse HasAsterisks(treBTTParams.Nodes(0)) OrElse HasAsterisks(treVTTParams.Nodes(0)) OrElse HasAsterisks(treCtlParams.Nodes(0)) Then
                        blnParameters = True
                    End If

                End If

                'GET THE USER'S RESPONSE
                If blnParameters And Panel1.Visible Then
                    ' The user is asked only when a changed parameter is found and Panel1 is
                    ' visible. In every other case the result is treated as No, and the action
                    ' proceeds without saving.
                    intResult = System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_SAVE_PENDING, SPSM.g_strMDI_MESSAGEBOX_TITLE, intButtons, MessageBoxIcon.None)
                Else : intResult = DialogResult.No
                End If

                'RETURN THE PROPER RESULT.
                Select Case intResult
                    Case Windows.Forms.DialogResult.OK, Windows.Forms.DialogResult.Yes   'SAVE AND PROCEED. 
                        ' The action proceeds only if the save or Save As completes.
                        If m_objSimulation.Name = SPSM.g_strMDI_SIM_UNTITLED Then
                            Return SaveSimulationAs()
                        Else : Return SaveSimulation(SPSM.g_strSimulationDirectory)
                        End If

                    Case Windows.Forms.DialogResult.No   'DON'T SAVE, BUT PROCEED ANYWAY.
                        Return True

                    Case Else ' CANCEL: DON'T SAVE, DON'T PROCEED.
                        Return False

                End Select

            End If

            ' With no unsaved changes the action always proceeds without a prompt.
            Return True

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)

        End Try

    End Function

#End Region

#Region "TREEVIEW POPULATION "

#Region "LOADTREEVIEWS"

    ''' <summary>
    ''' Loads the Parameters TREEVIEW and the VARIABLE TREE on SETCONFIG form.
    ''' </summary>
    ''' <param>NONE</param>
    ''' <remarks>Called from SimulationMetadataResult.</remarks>
    Private Sub LoadTreeViews()

        'ON ERROR
        Dim treNodes As TreeNode

        Try
            m_blnLoading = True

            'LOAD THE TREEVIEW CONTROLS
            treNodes = m_objSimulation.ControlParameterTree
            ' LoadTreeview clears the view before adding the root. A node still attached to
            ' this view from an earlier load can then be added again, since a TreeNode may
            ' belong to only one tree at a time. It also leaves the root selected, which is
            ' what the Expand call on the next line acts on.
            LoadTreeview(treCtlParams, treNodes)
            treCtlParams.SelectedNode.Expand()

            treNodes = m_objSimulation.AdjustmentParameterTree
            LoadTreeview(treAdjParams, treNodes)
            treAdjParams.SelectedNode.Expand()

            treNodes = m_objSimulation.BaseTaxParameterTree
            LoadTreeview(treBTTParams, treNodes)
            treBTTParams.SelectedNode.Expand()

            treNodes = m_objSimulation.VarTaxParameterTree
            LoadTreeview(treVTTParams, treNodes)
            treVTTParams.SelectedNode.Expand()

            treNodes = m_objSimulation.TableTree
            LoadTreeview(treTables, treNodes)
            treTables.SelectedNode.Expand()

            m_blnLoading = False

        Catch etype As Exception

            System.Windows.Forms.MessageBox.Show(etype.TargetSite.Name & ": " & etype.Message & System.Environment.NewLine & etype.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)

        End Try

    End Sub

    ''' <summary>
    ''' Loads variables from CONFIGURATION FILES to TREEVIEW nodes.
    ''' </summary>
    ''' <param name="trev">TREEVIEW to contains the variables.</param>
    ''' <param name="nodes">ARRAY of TREENODES containing VARIABLES.</param>
    ''' <returns>NONE</returns>
    ''' <remarks></remarks>
    Private Sub LoadTreeview(ByVal trev As TreeView, ByVal nodes As TreeNode)

        'EMPTY EXISTING TREENODE CONTENTS
        trev.Nodes.Clear()

        'ADD NEW TREENODES
        trev.Nodes.Add(nodes)

        'RETURN TO TREENODE ROOT
        trev.SelectedNode = nodes

    End Sub

    ''' <summary>
    ''' Updates the Treeview according to the comments entered by the user.
    ''' </summary>
    ''' <param name="trev">TREEVIEW to contains the variables.</param>
    ''' <param name="nodes">ARRAY of TREENODES containing VARIABLES.</param>
    ''' <returns>NONE</returns>
    ''' <remarks></remarks>
    Private Sub UpdateTreeview(ByVal trev As TreeView, ByVal nodes As TreeNode)

        'EMPTY EXISTING TREENODE CONTENTS
        trev.Nodes.Clear()

        'ADD NEW TREENODES
        trev.Nodes.Add(nodes)

        'RETURN TO TREENODE ROOT
        trev.SelectedNode = nodes

    End Sub

#End Region

#Region "LOADCOMBOBOXES"

    ''' <summary>
    ''' Load the inventory of each parameter type from the SIMULATION sub-elements.
    ''' Adds all the variables into the cboAllParameters listbox.
    ''' </summary>
    ''' <remarks>Called from the SIMULATION METADATA loading routines in MODULE FLP.</remarks>
    Private Sub LoadComboboxes()

        Dim arrParams As New ArrayList
        Dim objParameter As SPSM.Parameter

        'ON ERROR
        Try
            m_blnLoading = True

            'CONTROL PARAMETER
            For Each objParameter In m_objSimulation.ControlParameters
                arrParams.Add(objParameter.Name)
            Next

            'ADJUSTMENT PARAMETER
            For Each objParameter In m_objSimulation.AdjustmentParameters
                arrParams.Add(objParameter.Name)
            Next

            'VARIANT TAX TRANSFER PARAMETERS
            For Each objParameter In m_objSimulation.VariantTaxTransferParameters
                arrParams.Add(objParameter.Name)
            Next

            'BASE TAX TRANSFER PARAMETERS (DOESN'T ADD PARAMETERS WITH THE SAME NAME)
            For Each objParameter In m_objSimulation.BaseTaxTransferParameters
                ' Only base names are checked against names already collected. Duplicates
                ' within or across the control, adjustment and variant lists stay in the combo
                ' box.
                If Not arrParams.Contains(objParameter.Name) Then arrParams.Add(objParameter.Name)
            Next

            'LOAD A COMBINED LIST OF ALL VARIABLES INTO THE COMBO BOX.
            cboAllParameters.Items.Clear()
            cboAllParameters.Items.AddRange(arrParams.ToArray)
            ' Setting SelectedIndex to 0 on an empty list would throw, so the selection is
            ' made only when something was loaded.
            If cboAllParameters.Items.Count > 0 Then
                cboAllParameters.SelectedIndex = 0
            End If

            m_blnLoading = False

        Catch etype As Exception

            System.Windows.Forms.MessageBox.Show(etype.TargetSite.Name & ": " & etype.Message & System.Environment.NewLine & etype.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Closes all visible viewer windows.
    ''' </summary>
    ''' <remarks>Called by ResetWorkspace and Workspace_SubClosed().</remarks>
    Friend Sub CloseAllViewerWindows()

        'ON ERROR
        Dim colCloseList As Collection
        Dim objChildForm As Form

        Try
            colCloseList = New Collection

            'GATHER A LIST OF FORMS TO CLOSE BEFORE THEY CAN BE CLOSED.
            'CLOSE FORM DATA WINDOWS
            If Not IsNothing(m_colShowText) Then
                If m_colShowText.Count > 0 Then
                    For Each objChildForm In m_colShowText
                        ' Forms are keyed by caption, and Collection.Add throws on a duplicate
                        ' key. Two viewers with the same caption stop the gathering: no window
                        ' is closed and the collections are not reset.
                        colCloseList.Add(objChildForm, objChildForm.Text)
                    Next
                End If
            End If

            'CLOSE TABLE DATA WINDOWS
            If Not IsNothing(m_colShowTable) Then
                If m_colShowTable.Count > 0 Then
                    For Each objChildForm In m_colShowTable
                        ' Every item in m_colShowTable must be a ShowTable, or the cast
                        ' throws. Table windows are keyed here by their table key label, but
                        ' in CloseAllTableWindows by their caption.
                        colCloseList.Add(objChildForm, CType(objChildForm, ShowTable).lblTableKey.Text)
                    Next
                End If
            End If

            'UNLOAD THE FORMS.
            For Each objChildForm In colCloseList
                objChildForm.Close()
            Next

            'UPDATE THE COLLECTIONS.
            colCloseList = Nothing
            m_colShowText = Nothing
            ' Both collections end up empty but not Nothing, so later adds need no null check.
            m_colShowText = New Collection
            m_colShowTable = Nothing
            m_colShowTable = New Collection

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)

        End Try

    End Sub

    ''' <summary>
    ''' RESET TREEVIEWS TO DEFAULT
    ''' </summary>
    ''' <remarks>Called by:: cmdToolbarCancel_Click, BestBackMetaDataResult.</remarks>
    Friend Sub ResetTreeviews()

        'ON ERROR
        Try
            'RESET NODES
            If treCtlParams.Nodes.Count > 0 Then RemoveNodesAsterisk(treCtlParams.Nodes(0))
            If treAdjParams.Nodes.Count > 0 Then RemoveNodesAsterisk(treAdjParams.Nodes(0))
            If treBTTParams.Nodes.Count > 0 Then RemoveNodesAsterisk(treBTTParams.Nodes(0))
            If treVTTParams.Nodes.Count > 0 Then RemoveNodesAsterisk(treVTTParams.Nodes(0))

            treCtlParams.CollapseAll()
            treAdjParams.CollapseAll()
            treBTTParams.CollapseAll()
            treVTTParams.CollapseAll()
            ' treTables is collapsed but not passed through RemoveNodesAsterisk.
            treTables.CollapseAll()

            'EXPAND ROOT
            If treCtlParams.GetNodeCount(True) > 0 Then treCtlParams.Nodes(0).Expand()
            If treAdjParams.GetNodeCount(True) > 0 Then treAdjParams.Nodes(0).Expand()
            If treBTTParams.GetNodeCount(True) > 0 Then treBTTParams.Nodes(0).Expand()
            If treVTTParams.GetNodeCount(True) > 0 Then treVTTParams.Nodes(0).Expand()

            If treTables.GetNodeCount(True) > 0 Then
                treTables.Nodes(0).Expand()
                If treTables.Nodes(0).GetNodeCount(True) > 0 Then
                    treTables.Nodes(0).Nodes(0).Expand()
                    ' The tables root must have at least three children. GetNodeCount only
                    ' shows there is one or more. With fewer than three, the indexer throws,
                    ' the error box is shown, and the first tab is not selected.
                    treTables.Nodes(0).Nodes(1).Expand()
                    treTables.Nodes(0).Nodes(2).Expand()
                End If
            End If

            'RETURN TO THE FIRST TAB
            tabParameters.SelectedTab = tabCtlParams

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Sub

    ''' <summary>
    ''' Close any active PARAMETER EDITOR WINDOWS.
    ''' </summary>
    ''' <param name="Validate">When TRUE, VALIDATES the contents of 
    ''' the active editor's INPUT BOXES. Otherwise closes editors 
    ''' WITHOUT validation. </param>
    ''' <remarks>1) Checklist for adding additional Editor collection(s)
    '''	            Dimension the required variable(s) in declarations,
    '''	            Add condition below to loop to close the window,
    '''	            Add condition to AddEditorToCollection(ByVal strValue As String).
    ''' CALLED BY: CLOSEALLDIALOGSWITHCANCEL, LOADSIMULATION, RESETWORKSPACE. </remarks>
    ''' 
    Friend Sub CloseAllEditWindows(ByVal Validate As Boolean)

        'ON ERROR
        Dim colParameterEditors As Collection
        Dim ParameterEditor As ParameterEditor
        Dim blnClosingApp As Boolean

        Try
            'CREATE A LIST FORMS TO BE CLOSED BEFORE LOOPING BEGINS
            colParameterEditors = New Collection

            'CONROL PARAMETERS
            If Not IsNothing(m_colCtlParameterEditors) Then
                If m_colCtlParameterEditors.Count > 0 Then
                    For Each ParameterEditor In m_colCtlParameterEditors
                        ' Editors from all four collections share one key space by caption. A
                        ' repeated caption makes Add throw, and then no editor is closed and
                        ' the validation flag is left untouched.
                        colParameterEditors.Add(ParameterEditor, ParameterEditor.Text)
                    Next
                End If
            End If

            'ADJUSTMENT PARAMETERS
            If Not IsNothing(m_colAdjParameterEditors) Then
                If m_colAdjParameterEditors.Count > 0 Then
                    For Each ParameterEditor In m_colAdjParameterEditors
                        colParameterEditors.Add(ParameterEditor, ParameterEditor.Text)
                    Next
                End If
            End If

            'BASE TAX TRANSFER PARAMETERS
            If Not IsNothing(m_colBTTParameterEditors) Then
                If m_colBTTParameterEditors.Count > 0 Then
                    For Each ParameterEditor In m_colBTTParameterEditors
                        colParameterEditors.Add(ParameterEditor, ParameterEditor.Text)
                    Next
                End If
            End If

            'VARIANT TAX TRANSFER PARAMETERS
            If Not IsNothing(m_colVTTParameterEditors) Then
                If m_colVTTParameterEditors.Count > 0 Then
                    For Each ParameterEditor In m_colVTTParameterEditors
                        colParameterEditors.Add(ParameterEditor, ParameterEditor.Text)
                    Next
                End If
            End If

            'SAVE THE VALUE OF THE APP CLOSING FLAG.
            blnClosingApp = SPSM.g_blnClosingApp

            'SET CLOSE APP FLAG TO NOT VALIDATE THE CHANGES.
            SPSM.g_blnClosingApp = Not Validate

            'CLOSE ALL EDITOR WINDOWS
            For Each ParameterEditor In colParameterEditors
                ' Each Close runs while g_blnClosingApp holds Not Validate. The previous value
                ' is put back only after the whole loop completes.
                ParameterEditor.Close()
            Next

            'REACTIVATE VALIDATION.
            SPSM.g_blnClosingApp = blnClosingApp

            'UPDATE THE COLLECTIONS.
            colParameterEditors = Nothing
            ' The four collections are replaced with new empty ones, so editors opened
            ' afterwards start from an empty set.
            m_colCtlParameterEditors = Nothing
            m_colAdjParameterEditors = Nothing
            m_colBTTParameterEditors = Nothing
            m_colVTTParameterEditors = Nothing

            'RENEW COLLECTIONS
            m_colCtlParameterEditors = New Collection
            m_colAdjParameterEditors = New Collection
            m_colBTTParameterEditors = New Collection
            m_colVTTParameterEditors = New Collection

            'ASSIGN FIRST LOCATION FOR STARTING WINDOW CASCADING.
            m_ptNextCascadeLocation.X = -1
            ' This point is shared with table windows. CloseAllTableWindows resets it too, so
            ' closing either kind restarts cascading for both.
            m_ptNextCascadeLocation.Y = -1

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)

        End Try

    End Sub

    ''' <summary>
    ''' Closes all visible table windows.
    ''' </summary>
    ''' <remarks>Called by CloseSimulation, ResetWorkspace, and 
    ''' SetConfigMetadataResult.</remarks>
    Friend Sub CloseAllTableWindows()

        'ON ERROR
        Dim colCloseList As Collection
        Dim objChildForm As Form

        Try
            colCloseList = New Collection

            'GATHER A LIST OF FORMS TO CLOSE BEFORE THEY CAN BE CLOSED.
            'CLOSE TABLE DATA WINDOWS
            If Not IsNothing(m_colShowTable) Then
                If m_colShowTable.Count > 0 Then
                    For Each objChildForm In m_colShowTable
                        colCloseList.Add(objChildForm, objChildForm.Text)
                    Next
                End If
            End If

            'UNLOAD THE FORMS.
            For Each objChildForm In colCloseList
                objChildForm.Close()
            Next

            'UPDATE THE COLLECTIONS.
            colCloseList = Nothing
            m_colShowTable = Nothing
            m_colShowTable = New Collection

            'ASSIGN FIRST LOCATION FOR STARTING WINDOW CASCADING.
            m_ptNextCascadeLocation.X = -1
            ' Resetting here also restarts cascading for parameter editors that are still
            ' open, since they use the same point.
            m_ptNextCascadeLocation.Y = -1

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)

        End Try

    End Sub

    ''' <summary>
    ''' Saves the Simulation contents, or calls the SAVE AS function if the 
    ''' SIMULATION status is "UNTITLED".
    ''' </summary>
    ''' <remarks>Called from frmMDI.vb.</remarks>
    Private Sub Save()

        'ON ERROR
        Try
            'CALL THE SAVEAS ROUTINE IF THIS WORKSPACE IS "UNTITLED."
            If m_objSimulation.Name = SPSM.g_strMDI_SIM_UNTITLED Then
                ' The unsaved flag and Undo are cleared only when the save reports success. A
                ' cancelled Save As or a failed save keeps the pending changes marked.
                If SaveSimulationAs() Then
                    'SET FLAGS FOR CHANGES TO BE OKAYED.
                    m_blnUnsavedChanges = False
                    EnableDisableUndo(False)
                End If

                'OTHERWISE, JUST SAVE THE RELEVANT FILES.
            ElseIf SaveSimulation(SPSM.g_strSimulationDirectory) Then
                'SET FLAGS FOR CHANGES TO BE OKAYED.
                m_blnUnsavedChanges = False
                EnableDisableUndo(False)
            End If

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)

        End Try

    End Sub

    ''' <summary>
    ''' Save the Difference Files.
    ''' </summary>
    ''' <param name="strPath">Directory where files are saved (simulation directory).</param>
    ''' <returns>Boolean; TRUE if SUCCESSFUL, assuming both files are saved.</returns>
    ''' <remarks>Called from SaveSimulation and SaveSimulationAs.</remarks>
    Private Function SaveSimulationDifferenceFiles(ByVal strPath As String) As Boolean

        'ON ERROR
        Dim processOutput As New Process
        Dim strWrite As String

        Dim sprocBatProcessor As StreamWriter
        Dim strMessage As String

        Try
            ' True means cmd was started and ran the script through to EXIT. The comparison
            ' tool's own success or failure for each file is not read here. Any exception
            ' leaves the result False.
            SaveSimulationDifferenceFiles = False

            'EXECUTE A COMMAND VIA CMD.EXE TO GENERATE THE DIFFERENCE FILES, ALSO USING THE "SET" INFO.
            processOutput.StartInfo.FileName = "CMD.EXE"
            ' Redirecting standard input and output requires UseShellExecute = False. Without
            ' it, Start throws and no command could be fed in.
            processOutput.StartInfo.UseShellExecute = False
            processOutput.StartInfo.RedirectStandardInput = True
            processOutput.StartInfo.RedirectStandardOutput = True
            processOutput.StartInfo.CreateNoWindow = True
            processOutput.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            processOutput.StartInfo.WorkingDirectory = strPath
            ' The SET lines written next change only this cmd instance's environment. PATH is
            ' extended for the comparison executable without altering this application's
            ' environment. Relative file names below resolve against strPath, the working
            ' directory.
            processOutput.Start()

            'WRITE THE CHANGELOGS (MDI and MET) TO DISK. 
            sprocBatProcessor = processOutput.StandardInput

            'SET DIRECTORY PATHS FOR CURRENT WINDOW INSTANCE OF CMD.EXE
            sprocBatProcessor.WriteLine("SET PATH=" & SPSM.g_strSPSMWin32Path & ";%PATH%")
            sprocBatProcessor.WriteLine("SET SPSM=" & SPSM.g_strSPSMPath)
            sprocBatProcessor.WriteLine("SET SPSD=" & SPSM.g_strSPSDPath)
            ' Only the exact value "en" selects E. Every other interface language, including
            ' an empty one, selects F.
            If SPSM.g_strInterfaceLanguage = "en" Then
                sprocBatProcessor.WriteLine("SET SPSMLANG=E")
            Else
                sprocBatProcessor.WriteLine("SET SPSMLANG=F")
            End If

            'CONTROL PARAMETER DIFFERENCE
            strWrite = SPSM.g_strCompparmExecutable & " " & BuildCompparmCommand(strPath, m_objSimulation.Name & ".cpr", SPSM.g_enuParameterCategory.ControlParameter, "") & " > """ & m_objSimulation.Name & ".cpd"""
            ' Each comparison reads one parameter file and redirects its output to a file with
            ' the same base name. For a simulation named sim1: sim1.cpr gives sim1.cpd,
            ' sim1.apr gives sim1.apd, sim1_B.mpr gives sim1_B.mpd and sim1_V.mpr gives
            ' sim1_V.mpd. The output name is quoted so a name containing spaces stays one
            ' redirect target.
            sprocBatProcessor.WriteLine(strWrite)

            'ADJUSTMENT PARAMETER DIFFERENCE
            strWrite = SPSM.g_strCompparmExecutable & " " & BuildCompparmCommand(strPath, m_objSimulation.Name & ".apr", SPSM.g_enuParameterCategory.AdjustmentParameter, "") & " > """ & m_objSimulation.Name & ".apd"""
            sprocBatProcessor.WriteLine(strWrite)

            'BASE TAX TRANSFER PARAMETER DIFFERENCE
            strWrite = SPSM.g_strCompparmExecutable & " " & BuildCompparmCommand(strPath, m_objSimulation.Name & "_B.mpr", SPSM.g_enuParameterCategory.BaseTaxTransferParameter, "") & " > """ & m_objSimulation.Name & "_B.mpd"""
            sprocBatProcessor.WriteLine(strWrite)

            'VARIANT TAX TRANSFER PARAMETER DIFFERENCE
            strWrite = SPSM.g_strCompparmExecutable & " " & BuildCompparmCommand(strPath, m_objSimulation.Name & "_V.mpr", SPSM.g_enuParameterCategory.VariantTaxTransferParameter, "") & " > """ & m_objSimulation.Name & "_V.mpd"""
            sprocBatProcessor.WriteLine(strWrite)

            'EXIT THE PROMPT.
            sprocBatProcessor.WriteLine("EXIT")

            'CLOSE AND COMPLETE THE WRITE ACTIONS.
            sprocBatProcessor.Close()

            'CLOSE THE DOS PROMPT INSTANCE.
            strMessage = processOutput.StandardOutput.ReadToEnd
            ' ReadToEnd returns only once cmd closes its output, which happens after it runs
            ' EXIT. So by this point every comparison above has finished and its output file
            ' is complete. The script, including EXIT, was already written and stdin closed,
            ' so the read cannot wait on input this code still has to send.
            processOutput.Dispose()

            'RETURN TRUE IF SUCCESSFUL.
            SaveSimulationDifferenceFiles = True

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)

        End Try

    End Function

#End Region

#End Region

End Class
