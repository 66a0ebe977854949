' Handles the main window's menu commands: reading and saving parameter files, running the
' simulation, clipboard and undo actions, switching parameter tabs, opening viewers and tool
' dialogs, arranging and closing child windows, and help. Each handler works on the shared
' m_objSimulation object and on the form's MDI children. Most handlers wrap their work in a Try
' block that reports an exception with its method name, message and stack trace instead of letting
' it escape the event. The read handler turns the chosen file's extension into a parameter
' category before calling ReadParameterFile, then gathers the reader's errors into one warning.
' The viewer and Goal Seeker commands first look for an open window by its caption prefix and
' reuse it rather than opening a second one.
Option Strict Off
Option Explicit On

Partial Public Class MDI
	Inherits System.Windows.Forms.Form
	
#Region "Main Menu Event Procedures"
    '**************************************************************************
    '   File Menu
    '**************************************************************************
    Private Sub mnuFileReadParameterFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileReadParameterFile.Click
        Dim strFilter As String
        Dim strFileNameWithExtension As String
        Dim strFileName As String
        Dim strFilePath As String
        Dim strExtension As String
        Dim eParCat As g_enuParameterCategory
        ' intIndex is the 1-based position of the filter entry whose text holds the chosen
        ' extension; it stays 0 if no split element matches.
        Dim intIndex As Integer
        Dim strParErrMsg As String = ""
        Dim strSplitString() As String
        Dim frmSelBV As SelectBaseVariant
        Dim frmSelBV2 As SelectBaseVariant
        Dim pos As Integer

        Try
            ' Title, starting folder and filter are set on every call before the dialog is shown.
            With frmOpenSimFileDialog
                .Title = g_strMDI_FILE_READ_PARAMETER_DIALOG_TITLE
                .InitialDirectory = g_strSimulationDirectory

                ' The order of these nine entries fixes the index values used by the Select Case
                ' below, so adding or moving a filter shifts every later case.
                strFilter = g_strDIALOG_CPR_FILTER & "|" _
                          & g_strDIALOG_CPD_FILTER & "|" _
                          & g_strDIALOG_CPI_FILTER & "|" _
                          & g_strDIALOG_APR_FILTER & "|" _
                          & g_strDIALOG_APD_FILTER & "|" _
                          & g_strDIALOG_API_FILTER & "|" _
                          & g_strDIALOG_MPR_FILTER & "|" _
                          & g_strDIALOG_MPD_FILTER & "|" _
                          & g_strDIALOG_MPI_FILTER

                .Filter = strFilter

                'Display the dialog
                If .ShowDialog() = DialogResult.OK Then
                    'Get file name and file type that the user selected
                    strFileNameWithExtension = .FileName
                    ' Takes the part after the last backslash or slash; for example,
                    ' C:\sim\run.xyz gives run.xyz here, and the next line gives the path C:\sim
                    ' without the trailing separator.
                    strFileName = strFileNameWithExtension.Substring(strFileNameWithExtension.LastIndexOfAny("\/".ToCharArray) + 1)
                    strFilePath = strFileNameWithExtension.Substring(0, strFileNameWithExtension.LastIndexOfAny("\/".ToCharArray))
                    ' Takes the last four characters, which is a three-letter extension with its
                    ' dot; a name shorter than four characters throws, and the Catch reports it.
                    strExtension = strFileName.Substring(strFileName.Length - 4, 4)

                    'can't trust the filterindex, so find the filter entry that holds the extension
                    If InStr(strFilter.ToLower, strExtension.ToLower) <= 0 Then
                        ' The extension must appear somewhere in the combined filter text,
                        ' ignoring case, or the file is rejected before any read.
                        MessageBox.Show(g_objResources.GetString("UPG_SAVING_INVALID_FILE_NAME"), g_objResources.GetString("UPG_SAVING_INVALID_FILE_NAME"), MessageBoxButtons.OK)
                        Exit Sub
                    Else
                        strSplitString = strFilter.Split("|".ToCharArray)
                        If strSplitString.Length > 0 Then
                            For pos = 0 To strSplitString.Length - 1
                                If InStr(strSplitString(pos).ToLower, strExtension.ToLower) > 0 Then
                                    ' Each filter entry adds a description and a pattern to the
                                    ' split, so there are two elements per entry; pos 0 or 1 gives
                                    ' 1, and pos 4 or 5 gives 3. The first matching element wins,
                                    ' whether it is a description or a pattern.
                                    intIndex = pos \ 2 + 1
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                    ' Indexes 1 to 6 map straight to a category, while 7 to 9 first ask the user
                    ' whether to read the file as base or variant; the pairs 2 and 3, 5 and 6, and
                    ' 8 and 9 each share one category.
                    Select Case intIndex
                        Case 1
                            eParCat = g_enuParameterCategory.ControlParameter
                        Case 2, 3
                            eParCat = g_enuParameterCategory.ControlParameterDifference
                        Case 4
                            eParCat = g_enuParameterCategory.AdjustmentParameter
                        Case 5, 6
                            eParCat = g_enuParameterCategory.AdjustmentParameterDifference
                        Case 7
                            ' The dialog is modal, so optBase is read only after the user has
                            ' closed it.
                            frmSelBV = New SelectBaseVariant(g_strREAD_AS_BASE_VARIANT)
                            frmSelBV.ShowDialog()
                            If frmSelBV.optBase.Checked Then
                                eParCat = g_enuParameterCategory.BaseTaxTransferParameter
                            Else
                                eParCat = g_enuParameterCategory.VariantTaxTransferParameter
                            End If
                            frmSelBV.Close()
                        Case 8, 9
                            frmSelBV2 = New SelectBaseVariant(g_strREAD_AS_BASE_VARIANT)
                            frmSelBV2.ShowDialog()
                            If frmSelBV2.optBase.Checked Then
                                eParCat = g_enuParameterCategory.BaseTaxTransferParameterDifference
                            Else
                                eParCat = g_enuParameterCategory.VariantTaxTransferParameterDifference
                            End If
                            frmSelBV2.Dispose()
                    End Select
                    ' ReadParameterFile receives m_objSimulation.ControlParameters whatever
                    ' category was chosen above.
                    ReadParameterFile(strFilePath, strFileName, m_objSimulation.ControlParameters, eParCat, True)
                    ' The reader's errors are copied and then cleared, so the next read does not
                    ' report them again.
                    If m_objSimulation.ParameterReader.ParameterReadFileErrors <> "" Then
                        strParErrMsg = strParErrMsg & m_objSimulation.ParameterReader.ParameterReadFileErrors
                        m_objSimulation.ParameterReader.ClearParameterReadFileErrors()
                    End If
                End If

                ' This is also reached when the file dialog is cancelled; strParErrMsg is then
                ' still empty, so nothing is shown.
                If strParErrMsg <> "" Then
                    Windows.Forms.MessageBox.Show(strParErrMsg, "READ The Following Errors occurred while reading in the Simulation.", _
                                      MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End With

        Catch ex As Exception
            ' Most handlers below use this same report: the failing method's name, the message and
            ' the stack trace in one box titled g_strRuntimeErrormsg.
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' SaveParameterFile chooses the target file itself; this handler only adds the error report
    ''' around it.
    ''' </summary>
    Private Sub mnuFileSaveParameterFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveParameterFile.Click
        Try
            'Get the file to which to save the parameters
            SaveParameterFile()
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other File handlers this one has no Try block, so an exception from Execute is
    ''' not reported here.
    ''' </summary>
    Private Sub mnuFileExecuteSimulation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExecuteSimulation.Click
        'First, Make Sure We're not still editing a cell in any parameter grid
        If EndAllParameterEditorGridEditing() = False Then
            'grid editing has returned false, thus either an error occured
            'or (more likely) there was some data that was not validated,
            'we cannot execute the simulation with data in our parameter grids
            Exit Sub
        Else
            'end of all grid editing has returned true, and we can run the simualtor
            Execute()
        End If
    End Sub

    ''' <summary>
    ''' The form closes only if the user confirms and CloseSimulation returns True; either refusal
    ''' leaves the application running.
    ''' </summary>
    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click

        If MessageBox.Show(g_strMDI_CONFIRM_EXIT_APP, g_strMDI_MESSAGEBOX_TITLE, _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                                 Windows.Forms.DialogResult.Yes Then
            If CloseSimulation() Then Me.Close()
        End If
    End Sub

    '**************************************************************************
    '   Edit Menu
    '**************************************************************************
    Private Sub mnuEditUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditUndo.Click
        ' Undo applies only to a parameter editor, matched by the child form's Name rather than by
        ' its type; any other active window, or none, does nothing.
        If IsNothing(ActiveMdiChild) Then Exit Sub
        If ActiveMdiChild.Name = "ParameterEditor" Then
            CType(ActiveMdiChild, ParameterEditor).UndoParameterEdit()
        End If

    End Sub

    Private Sub mnuEditCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCopy.Click
        Try
            ' Copy is a Friend method that other code can call too; this wrapper only adds the
            ' error report.
            Copy()
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub mnuEditPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditPaste.Click
        Try
            Paste()
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    ' Copy and Paste act on the active window: the selection of its text box, or the table of a
    ' parameter editor that holds one.
    Friend Sub Copy()
        ' With no active child there is nothing to copy from, and a table editor takes priority
        ' over whatever control has focus inside it.
        If IsNothing(ActiveMdiChild) Then Exit Sub
        If IsTableEditor(ActiveMdiChild) Then
            CType(ActiveMdiChild, ParameterEditor).CopyTableToClipboard()
        ElseIf TypeOf ActiveMdiChild.ActiveControl Is TextBoxBase Then
            CType(ActiveMdiChild.ActiveControl, TextBoxBase).Copy()
        End If
    End Sub

    ''' <summary>
    ''' Paste makes the same checks in the same order as Copy: table editors paste into their table,
    ''' other windows into the focused text box, and any other control ignores the command.
    ''' </summary>
    Friend Sub Paste()
        If IsNothing(ActiveMdiChild) Then Exit Sub
        If IsTableEditor(ActiveMdiChild) Then
            CType(ActiveMdiChild, ParameterEditor).PasteClipboardToTable()
        ElseIf TypeOf ActiveMdiChild.ActiveControl Is TextBoxBase Then
            CType(ActiveMdiChild.ActiveControl, TextBoxBase).Paste()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only for a ParameterEditor whose ParameterType is vector, table, lookup_xy or
    ''' lookup_slope; editors of any other type fall back to text-box copy and paste.
    ''' </summary>
    Private Function IsTableEditor(ByVal frmChild As Form) As Boolean
        If Not TypeOf frmChild Is ParameterEditor Then Return False
        Select Case CType(frmChild, ParameterEditor).ParameterType
            Case g_enuParmType.vector, g_enuParmType.table, g_enuParmType.lookup_xy, g_enuParmType.lookup_slope
                Return True
        End Select
        Return False
    End Function

    '    '**************************************************************************
    '    '   View Menu
    '    '**************************************************************************
    Private Sub mnuViewControlParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewControlParameters.Click
        Try
            ' The tab is switched only while Panel1 is visible; when it is hidden the command does
            ' nothing.
            If Panel1.Visible Then tabParameters.SelectedTab = tabCtlParams
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub mnuViewAdjustmentParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewAdjustmentParameters.Click
        Try
            ' Same rule as the control parameter command, selecting tabAdjParams.
            If Panel1.Visible Then tabParameters.SelectedTab = tabAdjParams
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub mnuViewBaseTaxTransferParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewBaseTaxTransferParameters.Click
        Try
            ' Same rule, selecting tabBTTParams.
            If Panel1.Visible Then tabParameters.SelectedTab = tabBTTParams
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub
    Private Sub mnuViewVariantTaxTransferParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewVariantTaxTransferParameters.Click
        Try
            ' Same rule, selecting tabVTTParams.
            If Panel1.Visible Then tabParameters.SelectedTab = tabVTTParams
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub mnuViewOutputTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewOutputTable.Click
        Try
            ' Same rule, selecting tabTables.
            If Panel1.Visible Then tabParameters.SelectedTab = tabTables
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub mnuViewMicrodata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewMicrodata.Click
        Dim blnFormOpen As Boolean = False
        Dim frmForm As Form
        Dim strFileName As String

        Try
            'Check whether a view form is already opened against this microdata.
            For Each frmForm In m_colShowText
                ' Viewer forms are looked up in m_colShowText; a form whose caption begins with
                ' the microdata title is brought forward instead of opening a second one.
                If frmForm.Text.StartsWith(g_strGEN_MICRODATA_VIEWER_TITLE) Then
                    frmForm.Activate()
                    blnFormOpen = True
                    Exit For
                End If
            Next

            If Not blnFormOpen Then
                ' The microdata file is the simulation name with a .prn extension in the
                ' simulation directory; for example, directory C:\sims and name Run1 give
                ' C:\sims\Run1.prn.
                strFileName = g_strSimulationDirectory & "\" & m_objSimulation.Name & ".prn"
                If g_blnEnableNotepadForMicrodata Then
                    ' The path is wrapped in quotes so that a directory containing spaces reaches
                    ' Notepad as one argument.
                    Process.Start("Notepad.exe", """" & strFileName & """")
                Else
                    OpenViewerFormText(g_enuViewerType.Microdata, _
                                       strFileName, g_strGEN_MICRODATA_VIEWER_TITLE, New System.Drawing.Point(-1, -1))
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub mnuViewLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewLog.Click
        Dim blnFormOpen As Boolean = False
        Dim frmForm As Form
        Dim strFileName As String

        Try
            'Check whether a view form is already opened against this log.
            For Each frmForm In m_colShowText
                ' Same lookup as the microdata command, keyed on the log viewer title.
                If frmForm.Text.StartsWith(g_strGEN_LOG_VIEWER_TITLE) Then
                    frmForm.Activate()
                    blnFormOpen = True
                    Exit For
                End If
            Next

            If Not blnFormOpen Then
                ' The log file is the simulation name with .log, and it is shown in the rich text
                ' viewer rather than the plain text one.
                strFileName = g_strSimulationDirectory & "\" & m_objSimulation.Name & ".log"
                OpenViewerFormRichText(g_enuViewerType.Log, _
                                   strFileName, g_strGEN_LOG_VIEWER_TITLE, New System.Drawing.Point(-1, -1))
            End If

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Sub

    '    '**************************************************************************
    '    '   Tools Menu
    '    '**************************************************************************
    Private Sub mnuToolsCompareParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsCompareParameters.Click
        Dim frmCompMain As ParameterCompare
        Try
            ' The compare, export, update and batch dialogs are all modal, so each handler waits
            ' here until the user closes its dialog.
            frmCompMain = New ParameterCompare(m_objSimulation, Me)
            frmCompMain.ShowInTaskbar = False
            frmCompMain.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub mnuToolsExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsExport.Click
        Dim frmExpMain As Export
        Try
            frmExpMain = New Export(m_objSimulation)
            frmExpMain.ShowInTaskbar = False
            frmExpMain.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Counts nodes whose text begins with "Qua" in objNode, in all its later siblings and in all
    ''' their descendants. For example, take a root with children A "Qua1" and B, where B has child
    ''' "Qua2": the root adds 0 and recurses into A, A adds 1 and recurses into B, and B adds 0 and
    ''' recurses into its child, which adds 1, giving 2.
    ''' </summary>
    Private Function CountTables(ByVal objNode As TreeNode) As Integer
        ' Each call starts at zero and adds the counts returned by its recursive calls.
        Dim TtlCount As Integer = 0

        Try

            ' The match is on a prefix only and is case-sensitive.
            If objNode.Text.StartsWith("Qua") Then
                TtlCount += 1
            End If

            ' The three branches cover child only, sibling only, and both; a node with neither
            ' adds only its own count. Siblings are also followed by recursion, so call depth
            ' grows with the number of siblings as well as with tree depth.
            If objNode.NextNode Is Nothing And Not (objNode.FirstNode Is Nothing) Then
                TtlCount += CountTables(objNode.FirstNode)
            ElseIf objNode.FirstNode Is Nothing And Not (objNode.NextNode Is Nothing) Then
                TtlCount += CountTables(objNode.NextNode)
            ElseIf Not (objNode.FirstNode Is Nothing) And Not (objNode.NextNode Is Nothing) Then
                TtlCount += CountTables(objNode.NextNode)
                TtlCount += CountTables(objNode.FirstNode)
            End If

            Return TtlCount
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
        ' Reached only after an exception; a failure in a nested call shows its own message and
        ' adds 0, while the calls above it carry on.
        Return 0
    End Function

    Private Sub mnuToolsGoalSeeker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsGoalSeeker.Click
        Dim blnCont As Boolean = False
        Dim blnIsWinOpen As Boolean = False
        Dim objForm As Form
        Dim frmTabGoalSkr As GoalSeeker

        Try

            ' GetNodeCount(True) counts nodes at every level, so an empty tree is rejected before
            ' the recursive count runs.
            If m_objSimulation.TableTree.GetNodeCount(True) = 0 Then
                MessageBox.Show("No Tables exist. Please create some tables first.")
                Exit Sub
            End If

            ' A tree can have nodes but none starting with "Qua", and that is also treated as
            ' having no tables.
            If CountTables(m_objSimulation.TableTree) = 0 Then
                MessageBox.Show("No Tables exist. Please create some tables first.")
                Exit Sub
            End If

            ' Only one Goal Seeker child is allowed: an existing one, found by its caption prefix,
            ' gets focus and the handler stops.
            For Each objForm In Me.MdiChildren
                If objForm.Text.StartsWith("Goal Seeker") Or objForm.Text.StartsWith("FRENCH") Then
                    blnIsWinOpen = True
                    objForm.Focus()
                    Exit Sub
                End If
            Next

            ' An unnamed or untitled simulation must be saved first; if SaveSimulationAs returns
            ' False, the Goal Seeker is not opened.
            If m_objSimulation.Name = "" OrElse m_objSimulation.Name = g_strMDI_SIM_UNTITLED Then
                blnCont = SaveSimulationAs()
            Else
                blnCont = True
            End If

            If blnCont Then
                ' Opened as a modeless MDI child, unlike the modal tool dialogs, so the user can
                ' keep working in other windows.
                frmTabGoalSkr = New GoalSeeker(m_objSimulation, Me)
                frmTabGoalSkr.ShowInTaskbar = False
                frmTabGoalSkr.MdiParent = Me
                frmTabGoalSkr.Show()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Sub

    Private Sub mnuToolsUpdateParameterFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsUpdateParameterFiles.Click
        Dim frmUpdate As ParameterUpdate
        Try
            ' ParameterUpdate is created without the simulation, unlike the other tool dialogs.
            frmUpdate = New ParameterUpdate
            frmUpdate.ShowInTaskbar = False
            frmUpdate.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub


    Private Sub mnuToolsBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsBatch.Click

        Dim frmBatch As Batch

        Try
            'Create and show the dialog
            frmBatch = New Batch(m_objSimulation)
            frmBatch.ShowInTaskbar = False
            frmBatch.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub mnuToolsOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsOptions.Click
        Dim frmOptions As Options

        Try
            frmOptions = New Options
            ' The status bar panes are refreshed only when the user confirms with OK; a cancelled
            ' dialog leaves them as they were.
            If frmOptions.ShowDialog() = DialogResult.OK Then
                'Update the file name status bar pane in case changes to the simulation file
                SetSimulationDirectory(g_strSimulationDirectory)

                'Update the Status of the executable path
                SetStatusBar(g_enuStatusBarPanel.CurrentExecutable, g_strMDI_CURRENT_EXECUTABLE, g_enuMouseCursors.Arrow)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub
    '    
    '    '**************************************************************************
    '    '   Window Menu 
    '    '**************************************************************************
    Private Sub mnuWindowTile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWindowTile.Click
        ' Arranges all MDI children as horizontal tiles.
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub mnuWindowCloseAllEditWindows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWindowCloseAllEditWindows.Click
        Try
            CloseAllEditWindows(True)
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub
    Private Sub mnuWindowCloseAllOutputWindows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWindowCloseAllOutputWindows.Click
        Dim objForm As System.Windows.Forms.Form
        Try
            ' Table windows are closed first; then viewer windows are closed by caption, meaning
            ' any child whose title contains "Micro", "Log" or "Journal", matched
            ' case-sensitively.
            CloseAllTableWindows()

            For Each objForm In Me.MdiChildren
                If objForm.Text.IndexOf("Micro") > -1 Or objForm.Text.IndexOf("Log") > -1 Or objForm.Text.IndexOf("Journal") > -1 Then
                    objForm.Close()
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Sub

    Private Sub mnuCloseAllWindows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseAllWindows.Click
        Try
            ' Closes only table windows, so viewer and edit windows stay open, unlike the
            ' output-window command.
            CloseAllTableWindows()
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub
    '    
    '    '**************************************************************************
    '    '   Help Menu 
    '    '**************************************************************************
    Private Sub mnuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpContents.Click
        Try
            'Display the help
            m_TopicName = ""
            Help()
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub
#End Region

End Class
