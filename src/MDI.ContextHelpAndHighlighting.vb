' Runs the MDI parent's context help, the colouring of the four parameter trees, the Edit and Help
' menu states, the tree clicks that open parameter editors, and the hiding and showing of the base
' and variant tax transfer tabs. The help topic is the first token of either the selected tree
' node's text or the active ParameterEditor's parameter name. Highlighting walks each tree from
' its first root through FirstNode and NextNode links, and treats node text that ends in "*" as a
' marked parameter. The menu popups first validate every open ParameterEditor child, then set menu
' items from the active editor. The hide and show methods rebuild the tab collection, parking
' removed pages in DeletedTabPages so ShowBase can put the base tab back.
Option Strict On
Option Explicit On 

Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports System.Windows.Forms

Partial Public Class MDI
    Inherits System.Windows.Forms.Form

#Region "Private Variables"

#End Region
#Region "Methods"
    ''' <summary>
    ''' Gets the topic from GetTopicName and trims it. A blank topic calls Help with no argument,
    ''' and any other topic is passed to Help. Errors appear in a message box that shows the failing
    ''' method's name, the message and the stack trace, titled g_strRuntimeErrormsg, and many
    ''' handlers below report errors the same way.
    ''' </summary>
    Public Sub ContextHelp()
        Dim strTopicName As String

        strTopicName = ""

        Try
            strTopicName = GetTopicName()
            ' A blank topic comes from the Tables tab, from an unrecognised tab, from a node text
            ' that starts with a separator, or from a failure inside GetTopicName.
            If strTopicName.Trim = "" Then
                Help()
            ElseIf InStr(strTopicName.Trim, ".", CompareMethod.Binary) > 0 Then
                Throw New System.Exception("")
            Else
                Help(strTopicName.Trim)
            End If

        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)

        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Chooses the topic source from the kind of active control: a tree uses the selected node of
    ''' the tree on the current tab, and a form uses the active ParameterEditor child. Any other
    ''' control gives an empty string.
    ''' </summary>
    Private Function GetTopicName() As String
        Dim ParmName As String = ""

        Try
            If TypeOf Me.ActiveControl Is TreeView Then
                Dim strTab As String
                strTab = tabParameters.SelectedTab.Name
                If strTab = "tabAdjParams" Then
                    ' The split is on space, asterisk, hyphen and period, and only the first piece
                    ' is kept. For example, "ABC-Rate *" splits into "ABC", "Rate", "", "", which
                    ' gives "ABC". The text "*ABC" gives "" because the first piece is empty. With
                    ' no selected node, the call raises an error, and the handler shows it and
                    ' returns "".
                    ParmName = treAdjParams.SelectedNode.Text.Split(" *-.".ToCharArray).GetValue(0).ToString
                ElseIf strTab = "tabBTTParams" Then
                    ParmName = treBTTParams.SelectedNode.Text.Split(" *-.".ToCharArray).GetValue(0).ToString
                ElseIf strTab = "tabCtlParams" Then
                    ParmName = treCtlParams.SelectedNode.Text.Split(" *-.".ToCharArray).GetValue(0).ToString
                ElseIf strTab = "tabVTTParams" Then
                    ParmName = treVTTParams.SelectedNode.Text.Split(" *-.".ToCharArray).GetValue(0).ToString
                ElseIf strTab = "tabTables" Then
                    ParmName = ""
                Else
                    ParmName = ""
                End If
            ElseIf TypeOf Me.ActiveControl Is Form Then
                ' When the active form is not a ParameterEditor, ParmName stays "", so ContextHelp
                ' falls back to general help.
                If TypeOf Me.ActiveMdiChild Is ParameterEditor Then
                    Dim activeParameterEditor As ParameterEditor = DirectCast(Me.ActiveMdiChild, ParameterEditor)
                    ParmName = activeParameterEditor.ParmName.Split(" *-.".ToCharArray).GetValue(0).ToString
                End If
            End If

            ' This is the only assignment of the result outside the handler. After an exception,
            ' the function returns an empty string.
            GetTopicName = ParmName
        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)
            GetTopicName = ""
        End Try
    End Function
    ''' <summary>
    ''' Clears highlighting across all four trees, starting from the first root node of each tree.
    ''' Only the adjustment tree's node collection is checked before the four walks start.
    ''' </summary>
    Private Sub ClearAllTreeNodesHighlighting()
        Try
            If Not treAdjParams Is Nothing Then
                If Not treAdjParams.Nodes Is Nothing AndAlso treAdjParams.Nodes.Count > 0 Then
                    ClearTreeNodeHighlighting(treAdjParams.Nodes(0))
                    ClearTreeNodeHighlighting(treBTTParams.Nodes(0))
                    ClearTreeNodeHighlighting(treVTTParams.Nodes(0))
                    ClearTreeNodeHighlighting(treCtlParams.Nodes(0))
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub
    ''' <summary>
    ''' Walks the node, its descendants, and its later siblings with their descendants, so a call on
    ''' Nodes(0) covers a whole tree. The recursion follows each sibling link one level deeper, so
    ''' the stack depth grows with the length of the sibling chains.
    ''' </summary>
    Private Sub ClearTreeNodeHighlighting(ByVal objNode As TreeNode)
        Try
            ' The three branches cover a node with only children, a node with only later siblings,
            ' and a node with both. A last leaf matches none of them and stops the recursion. Each
            ' node is visited once, so visiting siblings before children does not change the
            ' result.
            If objNode.NextNode Is Nothing And Not (objNode.FirstNode Is Nothing) Then
                ClearTreeNodeHighlighting(objNode.FirstNode)
            ElseIf objNode.FirstNode Is Nothing And Not (objNode.NextNode Is Nothing) Then
                ClearTreeNodeHighlighting(objNode.NextNode)
            ElseIf Not (objNode.FirstNode Is Nothing) And Not (objNode.NextNode Is Nothing) Then
                ClearTreeNodeHighlighting(objNode.NextNode)
                ClearTreeNodeHighlighting(objNode.FirstNode)
            End If
            'Clear highlighting for unmodified parameters

            If Not objNode.Text.EndsWith("*") Then
                HighlightNode(objNode, objNode.TreeView.BackColor)
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the node's background. Both the clearing walk and the setting walk use this method.
    ''' </summary>
    Friend Sub HighlightNode(ByVal objNode As TreeNode, ByVal colour As System.Drawing.Color)
        objNode.BackColor = colour
    End Sub
    Friend Sub HighlightNodeFont(ByVal objNode As TreeNode, ByVal colour As System.Drawing.Color)
        objNode.ForeColor = colour
    End Sub
    ''' <summary>
    ''' Copies only for vector, table, lookup_xy and lookup_slope parameters, and quietly does
    ''' nothing for other types. mnuEdit_Popup enables this menu item for the same four types.
    ''' </summary>
    Private Sub mnuCopyTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopyTable.Click
        Try
            If TypeOf (Me.ActiveMdiChild) Is ParameterEditor Then
                Dim activeParameterEditor As ParameterEditor = DirectCast(Me.ActiveMdiChild, ParameterEditor)

                Select Case activeParameterEditor.ParameterType

                    Case g_enuParmType.vector, g_enuParmType.table, g_enuParmType.lookup_xy, g_enuParmType.lookup_slope
                        activeParameterEditor.CopyTableToClipboard()

                End Select
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub
    ''' <summary>
    ''' Pastes for the same four parameter types as the copy handler.
    ''' </summary>
    Private Sub mnuPasteTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPasteTable.Click
        Try
            If TypeOf (Me.ActiveMdiChild) Is ParameterEditor Then
                Dim activeParameterEditor As ParameterEditor = DirectCast(Me.ActiveMdiChild, ParameterEditor)

                Select Case activeParameterEditor.ParameterType

                    Case g_enuParmType.vector, g_enuParmType.table, g_enuParmType.lookup_xy, g_enuParmType.lookup_slope
                        activeParameterEditor.PasteClipboardToTable()

                End Select
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub

    Private Sub mnuRestoreData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRestoreData.Click
        Try
            If TypeOf (Me.ActiveMdiChild) Is ParameterEditor Then
                Dim ParamEditor As ParameterEditor = DirectCast(Me.ActiveMdiChild, ParameterEditor)
                ' Restore is skipped for the editor whose parameter label reads "GLASSEXE".
                If ParamEditor.lblParamName.Text <> "GLASSEXE" Then
                    ParamEditor.RestoreData()
                End If
            End If

        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the Edit menu items each time the menu opens.
    ''' </summary>
    Private Sub mnuEdit_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.Popup
        ' If any open editor fails validation, that editor gets focus and the menu items keep
        ' whatever state they had from the last popup.
        If Not ParameterEditorValidation() Then Exit Sub

        Try
            If TypeOf (Me.ActiveMdiChild) Is ParameterEditor Then
                Dim activeParameterEditor As ParameterEditor = DirectCast(Me.ActiveMdiChild, ParameterEditor)
                ' Restore is enabled only for a parameter that is not read-only.
                If activeParameterEditor.IsParameterReadOnly = False Then
                    EnableDisableParameterRestore(True)
                Else
                    EnableDisableParameterRestore(False)
                End If

                Select Case activeParameterEditor.ParameterType
                    ' These are the same four types that mnuCopyTable_Click and
                    ' mnuPasteTable_Click act on.
                    Case g_enuParmType.vector, g_enuParmType.table, g_enuParmType.lookup_xy, g_enuParmType.lookup_slope
                        EnableDisableCopyPasteTable(True)
                    Case Else
                        EnableDisableCopyPasteTable(False)
                End Select

            Else
                ' With no ParameterEditor active, both restore and copy/paste are disabled.
                EnableDisableParameterRestore(False)
                EnableDisableCopyPasteTable(False)

            End If

        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub
    Private Sub mnuHelp_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Popup
        If Not ParameterEditorValidation() Then Exit Sub

        Try
            If TypeOf (Me.ActiveMdiChild) Is ParameterEditor Then
                ' The parameter help item is shown only while a ParameterEditor is the active
                ' child.
                mnuParameterHelp.Visible = True
            Else
                mnuParameterHelp.Visible = False
            End If

        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub

    ''' <summary>
    ''' Calls ValidateValue on each ParameterEditor child in MdiChildren order. On the first editor
    ''' that is still invalid, it focuses that editor and returns False, and the later editors are
    ''' not validated. With no editors open, it returns True.
    ''' </summary>
    Private Function ParameterEditorValidation() As Boolean
        Dim ChildForm As Form
        For Each ChildForm In Me.MdiChildren
            If TypeOf ChildForm Is ParameterEditor Then
                Dim Pared As ParameterEditor
                Pared = DirectCast(ChildForm, ParameterEditor)
                Pared.ValidateValue()
                If Not Pared.IsParameterValid Then
                    Pared.Focus()
                    Return False
                End If
            End If
        Next
        Return True
    End Function
    Private Sub mnuParameterHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuParameterHelp.Click
        Try
            If TypeOf (Me.ActiveMdiChild) Is ParameterEditor Then
                Dim Pared As ParameterEditor
                Pared = DirectCast(Me.ActiveMdiChild, ParameterEditor)
                Pared.ParameterHelp()

            End If

        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub

    Private Sub TreeView_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles treCtlParams.Enter, treAdjParams.Enter, treBTTParams.Enter, treVTTParams.Enter

    End Sub
    Private Sub Tree_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles treCtlParams.LostFocus, treAdjParams.LostFocus, treBTTParams.LostFocus, treVTTParams.LostFocus
        ' m_TopicName holds the first token of the selected node while the pointer is over a tree.
        ' This handler and Tree_MouseLeave reset it to "".
        m_TopicName = ""
    End Sub
    Private Sub Tree_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles treCtlParams.MouseEnter, treAdjParams.MouseEnter, treBTTParams.MouseEnter, treVTTParams.MouseEnter
        Try
            Dim tree As TreeView = CType(sender, TreeView)
            Dim node As TreeNode
            node = tree.SelectedNode
            If Not node Is Nothing Then
                ' Uses the same split rule as GetTopicName, so both produce the same token for the
                ' same node.
                m_TopicName = node.Text.Split(" *-.".ToCharArray).GetValue(0).ToString
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub
    Private Sub Tree_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles treCtlParams.MouseLeave, treAdjParams.MouseLeave, treBTTParams.MouseLeave, treVTTParams.MouseLeave
        Try
            m_TopicName = ""
        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub
    ''' <summary>
    ''' Opens, or brings forward, the editor of the parameter clicked in a tree. Group nodes open
    ''' nothing (OpenParameterForm skips them).
    ''' </summary>
    Private Sub Tree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles treCtlParams.Click, treAdjParams.Click, treBTTParams.Click, treVTTParams.Click
        Try
            ' Clicks are ignored while m_blnLoading is set or before a simulation exists, because
            ' the parameter collections below come from m_objSimulation.
            If m_blnLoading OrElse IsNothing(m_objSimulation) Then Exit Sub
            ' Right clicks open no editor.
            If TypeOf e Is MouseEventArgs AndAlso DirectCast(e, MouseEventArgs).Button = MouseButtons.Right Then Exit Sub
            Dim tree As TreeView = CType(sender, TreeView)
            ' SelectedNode is still the previous node during Click, so take the node under the mouse.
            Dim tn As TreeNode = tree.GetNodeAt(tree.PointToClient(Control.MousePosition))
            ' Clicks on empty space return Nothing, and these are ignored along with nodes that
            ' have empty text.
            If IsNothing(tn) OrElse tn.Text = "" Then Exit Sub
            ' Selecting the clicked node keeps SelectedNode in step with the editor that is
            ' opened, which GetTopicName and Tree_MouseEnter later read.
            tree.SelectedNode = tn
            Dim colParams As ParameterCollection
            ' Picks the collection by matching the tree's Name. Case Else serves the variant tree
            ' and any other tree that raises this event.
            Select Case tree.Name
                Case treCtlParams.Name : colParams = m_objSimulation.ControlParameters
                Case treAdjParams.Name : colParams = m_objSimulation.AdjustmentParameters
                Case treBTTParams.Name : colParams = m_objSimulation.BaseTaxTransferParameters
                Case Else : colParams = m_objSimulation.VariantTaxTransferParameters
            End Select
            OpenParameterForm(tn, colParams, New Point(-1, -1), New Size)
        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the upgrade dialog's version, file and path fields, then shows it modally, so this
    ''' call does not return until the dialog closes.
    ''' </summary>
    Private Sub CallUpgradeWizard(Optional ByVal FileName As String = "", Optional ByVal PathName As String = "", Optional ByVal IsClassicSimulation As Boolean = False)
        Try
            Dim ofmupdate As New UpgradeInterface
            ofmupdate.strNewVersion = g_strSPSMVersion
            ' When no previous version is recorded, the dialog is given the text "Pre 14.0" as the
            ' old version.
            If g_strPrevSPSMVersion = "" Then
                ofmupdate.strOldVersion = "Pre 14.0"
            Else
                ofmupdate.strOldVersion = g_strPrevSPSMVersion
            End If
            ofmupdate.IsClassicConversion = IsClassicSimulation
            ofmupdate.strFileName = FileName
            ofmupdate.strPath = PathName
            ofmupdate.ShowDialog()
        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub
    ''' <summary>
    ''' Ends pending grid edits in every parameter editor and validates each one. It returns False
    ''' at the first invalid editor and True when all are valid.
    ''' </summary>
    Private Function EndAllParameterEditorGridEditing() As Boolean
        Dim ChildForm As Form
        Dim blnValid As Boolean
        blnValid = True
        Try
            For Each ChildForm In Me.MdiChildren
                ' Editors are matched by form Name here, while ParameterEditorValidation matches
                ' by type.
                If ChildForm.Name = "ParameterEditor" Then
                    Dim Pared As ParameterEditor
                    Pared = DirectCast(ChildForm, ParameterEditor)
                    ' Committing the grid edit first lets the validation below see the value that
                    ' was typed.
                    If Pared.grdValues.Visible = True Then
                        Pared.EndEditGrdValues()
                    End If
                    If Pared.btnCopyFromClipboard.Visible = True Then
                        ' Selecting this button moves focus inside the editor before Validate
                        ' runs.
                        Pared.btnCopyFromClipboard.Select()
                    End If
                    ' Form.Validate validates the editor's active control, and then
                    ' IsParameterValid is read.
                    Pared.Validate()
                    Pared.Refresh()
                    If Pared.IsParameterValid = False Then
                        blnValid = False
                        Exit For
                    End If
                End If
            Next
            ' After an exception, the function falls through without a Return, so it yields the
            ' Boolean default, False.
            Return blnValid
        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Function

    Private Sub cboAllParameters_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cboAllParameters.DragDrop
        ' Puts the dropped text into the combo, then passes the combo to AutocompleteCombo_Leave,
        ' so dropped text goes through the same routine as typed text.
        cboAllParameters.Text = e.Data.GetData(DataFormats.Text).ToString
        AutocompleteCombo_Leave(cboAllParameters)
    End Sub

    ''' <summary>
    ''' Colours the four parameter tab pages from configuration, using the system default back
    ''' colour unless ApplyBackgroundColourToTree is "TRUE" (trimmed, any case).
    ''' </summary>
    Protected Friend Sub SetTreeBackgroundColours()
        Dim ControlColor As Color = Control.DefaultBackColor
        Dim AdjustmentColor As Color = Control.DefaultBackColor
        Dim BaseColor As Color = Control.DefaultBackColor
        Dim VariantColor As Color = Control.DefaultBackColor
        Try
            If g_objConfigInfo.GetValue("ApplyBackgroundColourToTree").Trim.ToUpper = "TRUE" Then
                ' Each value is parsed with CInt as a packed ARGB integer. If a value fails to
                ' parse, the empty handler stops the run there: for example, a bad BaseBackColour
                ' leaves the control and adjustment colours applied and the base and variant tabs
                ' on the default.
                ControlColor = Color.FromArgb(CInt(g_objConfigInfo.GetValue("ControlBackColour")))
                AdjustmentColor = Color.FromArgb(CInt(g_objConfigInfo.GetValue("AdjustmentBackColour")))
                BaseColor = Color.FromArgb(CInt(g_objConfigInfo.GetValue("BaseBackColour")))
                VariantColor = Color.FromArgb(CInt(g_objConfigInfo.GetValue("VariantBackColour")))
            End If
        Catch ex As System.Exception

        End Try

        ' These assignments sit outside the Try, so the tabs are always set, to configured or
        ' default colours.
        tabAdjParams.BackColor = AdjustmentColor
        tabBTTParams.BackColor = BaseColor
        tabCtlParams.BackColor = ControlColor
        tabVTTParams.BackColor = VariantColor
    End Sub

    ''' <summary>
    ''' Applies NodeColour to the marked leaves of all four trees. The guard checks only the
    ''' adjustment tree for nodes.
    ''' </summary>
    Protected Friend Sub SetModifiedTreeNodesHighlighting(ByVal NodeColour As System.Drawing.Color)
        Try
            If Not treAdjParams Is Nothing Then
                If Not treAdjParams.Nodes Is Nothing AndAlso treAdjParams.Nodes.Count > 0 Then
                    SetTreeNodeHighlighting(treAdjParams.Nodes(0), NodeColour)
                    SetTreeNodeHighlighting(treBTTParams.Nodes(0), NodeColour)
                    SetTreeNodeHighlighting(treVTTParams.Nodes(0), NodeColour)
                    SetTreeNodeHighlighting(treCtlParams.Nodes(0), NodeColour)
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub

    ''' <summary>
    ''' Colours one tree, chosen by category, and checks that tree for nodes first. A category that
    ''' is not listed does nothing. This overload takes the enum and the one below takes a TreeNode.
    ''' </summary>
    Friend Sub SetTreeNodeHighlighting(ByVal ParameterType As g_enuParameterCategory, ByVal NodeColour As System.Drawing.Color)
        Select Case ParameterType
            Case g_enuParameterCategory.AdjustmentParameter
                If Not treAdjParams Is Nothing Then
                    If Not treAdjParams.Nodes Is Nothing AndAlso treAdjParams.Nodes.Count > 0 Then
                        SetTreeNodeHighlighting(treAdjParams.Nodes(0), NodeColour)
                    End If
                End If

            Case g_enuParameterCategory.ControlParameter
                If Not treCtlParams Is Nothing Then
                    If Not treCtlParams.Nodes Is Nothing AndAlso treCtlParams.Nodes.Count > 0 Then
                        SetTreeNodeHighlighting(treCtlParams.Nodes(0), NodeColour)
                    End If
                End If
            Case g_enuParameterCategory.BaseTaxTransferParameter
                If Not treBTTParams Is Nothing Then
                    If Not treBTTParams.Nodes Is Nothing AndAlso treBTTParams.Nodes.Count > 0 Then
                        SetTreeNodeHighlighting(treBTTParams.Nodes(0), NodeColour)
                    End If
                End If
            Case g_enuParameterCategory.VariantTaxTransferParameter
                If Not treVTTParams Is Nothing Then
                    If Not treVTTParams.Nodes Is Nothing AndAlso treVTTParams.Nodes.Count > 0 Then
                        SetTreeNodeHighlighting(treVTTParams.Nodes(0), NodeColour)
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Walks the nodes the same way as ClearTreeNodeHighlighting. It colours only nodes that end in
    ''' "*" and have no children, so group nodes never take NodeColour, and unmarked nodes keep
    ''' their colour.
    ''' </summary>
    Private Sub SetTreeNodeHighlighting(ByVal objNode As TreeNode, ByVal NodeColour As System.Drawing.Color)
        Try
            If objNode.NextNode Is Nothing And Not (objNode.FirstNode Is Nothing) Then
                SetTreeNodeHighlighting(objNode.FirstNode, NodeColour)
            ElseIf objNode.FirstNode Is Nothing And Not (objNode.NextNode Is Nothing) Then
                SetTreeNodeHighlighting(objNode.NextNode, NodeColour)
            ElseIf Not (objNode.FirstNode Is Nothing) And Not (objNode.NextNode Is Nothing) Then
                SetTreeNodeHighlighting(objNode.NextNode, NodeColour)
                SetTreeNodeHighlighting(objNode.FirstNode, NodeColour)
            End If
            'always Highlight modified end parameters without children
            If objNode.Text.EndsWith("*") And objNode.Nodes.Count = 0 Then
                HighlightNode(objNode, NodeColour)
            End If

        Catch ex As System.Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + Environment.NewLine + ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the texts of the checked nodes in the control tree, joined by ", ".
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click

        Dim ParmStr As String

        ParmStr = DisplayChecked(treCtlParams.Nodes(0), ParmStr)

        MessageBox.Show(ParmStr)

    End Sub

    ''' <summary>
    ''' Visits later siblings, then children, then the node itself, and puts each checked text at
    ''' the front of the list. The result is in top-down display order: for a root R with children A
    ''' and B, where A has a child A1 and all are checked, B is added first, then A1, then A, then
    ''' R, which gives "R, A, A1, B".
    ''' </summary>
    Private Function DisplayChecked(ByVal objnode As TreeNode, ByRef ParStr As String) As String
        Try
            If objnode.NextNode Is Nothing And Not (objnode.FirstNode Is Nothing) Then
                DisplayChecked(objnode.FirstNode, ParStr)
            ElseIf objnode.FirstNode Is Nothing And Not (objnode.NextNode Is Nothing) Then
                DisplayChecked(objnode.NextNode, ParStr)
            ElseIf Not (objnode.FirstNode Is Nothing) And Not (objnode.NextNode Is Nothing) Then
                DisplayChecked(objnode.NextNode, ParStr)
                DisplayChecked(objnode.FirstNode, ParStr)
            End If
            If objnode.Checked = True Then
                ' A string that is Nothing compares equal to "" in Visual Basic, so the first
                ' checked text is stored without a leading comma.
                If ParStr = "" Then
                    ParStr = objnode.Text
                Else
                    ParStr = objnode.Text + ", " + ParStr
                End If
            End If
            Return ParStr
        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Removes the base tax transfer tab and keeps it in DeletedTabPages for ShowBase.
    ''' </summary>
    Private Sub HideBase()
        Dim i As Integer
        Dim HidePages As New ArrayList
        ' The BASMETH control parameter is written before the presence check, so it is updated
        ' even when the tab is already hidden.
        SetParameterValue(g_enuParameterCategory.ControlParameter, "BASMETH", g_intBASMETH.ToString)
        For i = 0 To tabParameters.TabPages.Count - 1
            If tabParameters.TabPages(i) Is tabBTTParams Then
                ' 1000 serves as a found flag. When the tab is absent, the loop ends with i equal
                ' to the page count and the method returns.
                i = 1000
                Exit For
            End If
        Next
        If i <> 1000 Then Exit Sub
        tabParameters.SuspendLayout()
        For i = 0 To tabParameters.TabPages.Count - 1
            If Not tabParameters.TabPages(i) Is tabBTTParams Then
                HidePages.Add(tabParameters.TabPages(i))
            Else
                DeletedTabPages.Add(tabParameters.TabPages(i))
            End If
        Next
        ' Clears the tabs and re-adds the kept pages inside SuspendLayout and ResumeLayout, so the
        ' control lays out once for the whole rebuild.
        tabParameters.TabPages.Clear()
        tabParameters.TabPages.AddRange(CType(HidePages.ToArray(GetType(TabPage)), TabPage()))
        tabParameters.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Puts the base tax transfer tab back from DeletedTabPages if it is not already shown. BASMETH
    ''' is written first either way.
    ''' </summary>
    Private Sub ShowBase()
        Dim i As Integer
        Dim ShowPages As New ArrayList
        SetParameterValue(g_enuParameterCategory.ControlParameter, "BASMETH", g_intBASMETH.ToString)
        For i = 0 To tabParameters.TabPages.Count - 1
            If tabParameters.TabPages(i) Is tabBTTParams Then
                Exit Sub
            End If
        Next
        tabParameters.SuspendLayout()
        For i = 0 To tabParameters.TabPages.Count - 1
            ShowPages.Add(tabParameters.TabPages(i))
        Next
        If DeletedTabPages.Count > 0 Then
            For i = 0 To DeletedTabPages.Count - 1
                If DeletedTabPages(i) Is tabBTTParams Then
                    ' Inserts at index 2, so visible pages P0, P1, P2 become P0, P1, base tab, P2.
                    ' At least two pages must already be present, or Insert raises an error.
                    ShowPages.Insert(2, DeletedTabPages(i))
                    ' Removing the entry stops the page from being restored twice. Leaving the
                    ' loop right away avoids reading indices that shifted after the removal.
                    DeletedTabPages.RemoveAt(i)
                    Exit For
                End If
            Next
        End If
        tabParameters.TabPages.Clear()
        tabParameters.TabPages.AddRange(CType(ShowPages.ToArray(GetType(TabPage)), TabPage()))
        tabParameters.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Works like HideBase, but for the variant tax transfer tab and the VARMETH control parameter.
    ''' The removed page is parked in the same DeletedTabPages list.
    ''' </summary>
    Private Sub HideVariant()
        Dim i As Integer
        Dim HidePages As New ArrayList
        SetParameterValue(g_enuParameterCategory.ControlParameter, "VARMETH", g_intVARMETH.ToString)
        For i = 0 To tabParameters.TabPages.Count - 1
            If tabParameters.TabPages(i) Is tabVTTParams Then
                i = 1000
                Exit For
            End If
        Next
        If i <> 1000 Then Exit Sub
        tabParameters.SuspendLayout()
        For i = 0 To tabParameters.TabPages.Count - 1
            If Not tabParameters.TabPages(i) Is tabVTTParams Then
                HidePages.Add(tabParameters.TabPages(i))
            Else
                DeletedTabPages.Add(tabParameters.TabPages(i))
            End If
        Next
        tabParameters.TabPages.Clear()
        tabParameters.TabPages.AddRange(CType(HidePages.ToArray(GetType(TabPage)), TabPage()))
        tabParameters.ResumeLayout()
    End Sub
#End Region


#Region " Windows Form Designer generated code "

#End Region

End Class
