' Part of the MDI main form that switches groups of menu and toolbar items on or off, finds
' parameter nodes in the control, adjustment, base and variant parameter trees by name or tag, and
' opens or reuses editor and viewer child windows. Editing a parameter flows from
' EditComboParameter through FindTreeNode to ExpandTreeToFoundNode and then OpenParameterForm,
' which reuses an open editor from the category's editor collection or creates one at the next
' cascade position. Modification state is shown as a trailing asterisk on node text.
' AppendNodeAsterisk and UnappendNodeAsterisk change one node and then call UpdateAsterisks, which
' walks up to the root. Shared state includes m_objSimulation, m_TopicName, the per-category
' editor collections and the cascade position kept by ResetCascade and NextCascadeLocation.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports SPSM
Imports RichTextBoxExVB

Partial Public Class MDI
    Inherits System.Windows.Forms.Form

#Region " MDI Properties "

    ''' <summary>
    ''' Plain wrapper over m_DisplayBase with no checks or side effects.
    ''' </summary>
    Friend Property DisplayBase() As g_BaseVariantValue
        Get
            Return m_DisplayBase
        End Get
        Set(ByVal Value As g_BaseVariantValue)
            m_DisplayBase = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain wrapper over m_DisplayVariant with no checks or side effects.
    ''' </summary>
    Friend Property DisplayVariant() As g_BaseVariantValue
        Get
            Return m_DisplayVariant
        End Get
        Set(ByVal Value As g_BaseVariantValue)
            m_DisplayVariant = Value
        End Set
    End Property

#End Region

#Region " MDI Methods "

#Region " Undo Routines "

    ''' <summary>
    ''' The Edit menu item and the toolbar button are always set together so they cannot disagree.
    ''' </summary>
    Friend Sub EnableDisableUndo(ByVal enable As Boolean)
        Me.mnuEditUndo.Enabled = enable
        Me.tbrUndo.Enabled = enable
    End Sub

#End Region

#Region " Copy/Paste Routines "

    Friend Sub EnableDisableCopyPaste(ByVal enable As Boolean)
        Me.mnuEditCopy.Enabled = enable
        Me.tbrCopy.Enabled = enable
        Me.mnuEditPaste.Enabled = enable
        Me.tbrPaste.Enabled = enable
    End Sub

    Friend Sub EnableDisableSave(ByVal enable As Boolean)
        Me.mnuFileSaveSimulation.Enabled = enable
        Me.mnuFileSaveSimulationAs.Enabled = enable
        Me.tbrSave.Enabled = enable
    End Sub

    ''' <summary>
    ''' Unlike the other toggles, this one also hides the table items when disabled.
    ''' </summary>
    Friend Sub EnableDisableCopyPasteTable(ByVal enable As Boolean)
        Me.mnuCopyTable.Enabled = enable
        Me.mnuPasteTable.Enabled = enable

        Me.mnuCopyTable.Visible = enable
        Me.mnuPasteTable.Visible = enable
    End Sub

    ''' <summary>
    ''' Like the table toggle, this hides the restore item as well as disabling it.
    ''' </summary>
    Friend Sub EnableDisableParameterRestore(ByVal enable As Boolean)
        Me.mnuRestoreData.Enabled = enable
        Me.mnuRestoreData.Visible = enable
    End Sub

    Friend Sub EnableDisableExecute(ByVal enable As Boolean)
        Me.mnuFileExecuteSimulation.Enabled = enable
        Me.tbrExecute.Enabled = enable
    End Sub

    ''' <summary>
    ''' Opens an editor for a parameter named by the user. The tree behind the selected tab is
    ''' searched first, then the others. Names that exist only in the node held at BTTParamsArray(0)
    ''' produce an "unavailable" message, and unknown names are ignored silently.
    ''' </summary>
    Friend Sub EditComboParameter(ByVal SelectedTab As TabPage, ByVal ParameterName As String)

        Dim colParams As ParameterCollection
        Dim I As Integer
        Dim booBTT As Boolean = False
        Dim booVTT As Boolean = False
        Dim tn As TreeNode

        Try

            ' The base and variant tab pages may not be present in tabParameters, so their
            ' presence is recorded before any of their trees is searched as a fallback.
            For I = 0 To (tabParameters.TabPages.Count - 1)
                If tabParameters.TabPages.Item(I) Is tabBTTParams Then booBTT = True
                If tabParameters.TabPages.Item(I) Is tabVTTParams Then booVTT = True
            Next

            If ParameterName <> "" Then

                ' The match is on the tab control's Name. A tab with any other name leaves tn as
                ' Nothing, which sends the search into the fallback order below.
                Select Case CType(SelectedTab, Control).Name

                    Case "tabCtlParams"
                        ' Each tree is searched from its first root node only, so an empty tree
                        ' raises an exception that the Catch below reports.
                        tn = FindTreeNode(treCtlParams.Nodes.Item(0), ParameterName)
                        If Not IsNothing(tn) Then
                            colParams = m_objSimulation.ControlParameters
                        End If

                    Case "tabAdjParams"
                        tn = FindTreeNode(treAdjParams.Nodes.Item(0), ParameterName)
                        If Not IsNothing(tn) Then
                            colParams = m_objSimulation.AdjustmentParameters
                        End If

                    Case "tabBTTParams"
                        tn = FindTreeNode(treBTTParams.Nodes.Item(0), ParameterName)
                        If Not IsNothing(tn) Then
                            colParams = m_objSimulation.BaseTaxTransferParameters
                        End If

                    Case "tabVTTParams"
                        tn = FindTreeNode(treVTTParams.Nodes.Item(0), ParameterName)
                        If Not IsNothing(tn) Then
                            colParams = m_objSimulation.VariantTaxTransferParameters
                        End If

                End Select

                ' Fallback order is control, adjustment, then base and variant, with the last two
                ' only when their tab page is shown. The first tree that contains the name wins.
                If IsNothing(tn) Then

                    tn = FindTreeNode(treCtlParams.Nodes.Item(0), ParameterName)
                    If Not IsNothing(tn) Then
                        colParams = m_objSimulation.ControlParameters
                    Else

                        tn = FindTreeNode(treAdjParams.Nodes.Item(0), ParameterName)
                        If Not IsNothing(tn) Then
                            colParams = m_objSimulation.AdjustmentParameters
                        Else
                            If booBTT Then
                                For I = 0 To (tabParameters.TabPages.Count - 1)
                                    If tabParameters.TabPages.Item(I) Is tabBTTParams Then
                                        tn = FindTreeNode(treBTTParams.Nodes.Item(0), ParameterName)
                                        If Not IsNothing(tn) Then
                                            colParams = m_objSimulation.BaseTaxTransferParameters
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If

                            If IsNothing(tn) And booVTT Then
                                For I = 0 To (tabParameters.TabPages.Count - 1)
                                    If tabParameters.TabPages.Item(I) Is tabVTTParams Then
                                        tn = FindTreeNode(treVTTParams.Nodes.Item(0), ParameterName)
                                        If Not IsNothing(tn) Then
                                            colParams = m_objSimulation.VariantTaxTransferParameters
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If
                        End If

                    End If
                End If

                If Not IsNothing(tn) Then

                    m_TopicName = ParameterName

                    ' GoToTab True switches to the tab holding the found tree. HighLight False
                    ' leaves the node's font colour unchanged.
                    ExpandTreeToFoundNode(tn, True, False)

                    ' The point (-1, -1) asks OpenParameterForm to choose the next cascade
                    ' location, and an empty Size is passed for the window size.
                    OpenParameterForm(tn, colParams, New Point(-1, -1), New Size)

                    Exit Sub

                Else

                    tn = FindTreeNode(CType(BTTParamsArray(0), TreeNode), ParameterName)
                    If Not IsNothing(tn) Then

                        ' The interface language picks between the English and French text; any
                        ' code other than "en" gets French.
                        If g_strInterfaceLanguage = "en" Then
                            MessageBox.Show("Parameter: " + ParameterName + " is unavailable for editing.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show("La paramètre: " + ParameterName + " est non disponible pour modification.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                    End If

                    Exit Sub

                End If
            Else

                MessageBox.Show(g_strMDI_MUST_SELECT_PARAMETER, g_strMDI_MESSAGEBOX_TITLE)

                Exit Sub

            End If

        Catch ex As Exception

            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)

        End Try

    End Sub

    ''' <summary>
    ''' Scrolls and expands the tree so objNode is visible, optionally brings its tab to the front,
    ''' and focuses the tree. A tree whose control name is not in the list leaves the selected tab
    ''' as it was.
    ''' </summary>
    Private Sub ExpandTreeToFoundNode(ByVal objNode As TreeNode, ByVal GoToTab As Boolean, ByVal HighLight As Boolean)
        Try
            objNode.EnsureVisible()
            If GoToTab Then
                Select Case CType(objNode.TreeView, Control).Name
                    Case "treCtlParams"
                        tabParameters.SelectedTab = tabCtlParams
                    Case "treAdjParams"
                        tabParameters.SelectedTab = tabAdjParams
                    Case "treBTTParams"
                        tabParameters.SelectedTab = tabBTTParams
                    Case "treVTTParams"
                        tabParameters.SelectedTab = tabVTTParams
                    Case "treTables"
                        tabParameters.SelectedTab = tabTables
                End Select
            End If
            CType(objNode.TreeView, Control).Focus()
            ' Only leaf nodes get the yellow font, because nodes with children are groups rather
            ' than parameters.
            If HighLight AndAlso objNode.Nodes.Count = 0 Then HighlightNodeFont(objNode, Color.Yellow)
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub

    ''' <summary>
    ''' Opens or brings forward the editor for the parameter at tn, looked up in colParams. Returns
    ''' the newly created editor, or Nothing when the node text starts with a space or the name is
    ''' not in colParams.
    ''' </summary>
    Friend Function OpenParameterForm(ByVal tn As TreeNode, ByVal colParams As ParameterCollection, ByVal ptLocation As Point, Optional ByVal szSize As Size = Nothing) As Form

        Dim objParam As Parameter
        Dim strParname As String
        Dim objPED As ParameterEditor
        Dim colPED As Collection

        Try

            If tn.Text.Chars(0) <> Chr(32) OrElse IsNothing(tn) Then

                ' The parameter name is the text before the first space, hyphen or asterisk. For
                ' example, "RATE - tax rate*" gives "RATE".
                strParname = tn.Text.Split(" -*".ToCharArray)(0)
                objParam = colParams.Item(strParname)

                If Not IsNothing(objParam) Then

                    ' The category picks the collection of open editors and the window title. Base
                    ' and variant titles add a category label, so the same name can be open once
                    ' for each.
                    Select Case objParam.Category

                        Case g_enuParameterCategory.ControlParameter

                            colPED = m_colCtlParameterEditors
                            strParname = g_strPED_TITLE & objParam.Name

                        Case g_enuParameterCategory.AdjustmentParameter

                            colPED = m_colAdjParameterEditors
                            strParname = g_strPED_TITLE & objParam.Name

                        Case g_enuParameterCategory.BaseTaxTransferParameter

                            colPED = m_colBTTParameterEditors
                            strParname = g_strPED_TITLE & objParam.Name & " (" & g_strPED_TITLE_CATEGORY_BASE & ")"

                        Case g_enuParameterCategory.VariantTaxTransferParameter

                            colPED = m_colVTTParameterEditors
                            strParname = g_strPED_TITLE & objParam.Name & " (" & g_strPED_TITLE_CATEGORY_VARIANT & ")"

                    End Select

                    For Each objPED In colPED
                        ' An editor whose title carries a trailing "*" is a modified one and still
                        ' counts as already open.
                        If objPED.ParmName = strParname OrElse objPED.ParmName = strParname & "*" Then
                            objPED.Activate()
                            objPED.Focus()
                            Exit Function
                        End If
                    Next

                    Dim intCount As Integer = 0
                    ' handle minimized open children
                    For Each frm As Form In Me.MdiChildren
                        intCount += 1
                    Next

                    ' calc starting point
                    If intCount = 0 Then Me.ResetCascade()

                    ' calc next location
                    If ptLocation.X = -1 And ptLocation.Y = -1 Then
                        ptLocation = Me.NextCascadeLocation()
                    End If

                    objPED = New ParameterEditor(Me, m_objSimulation, objParam, colPED, ptLocation, szSize)

                End If

                ' objPED stays Nothing when the name is not in colParams, so nothing is shown in
                ' that case.
                If Not objPED Is Nothing Then
                    With objPED
                        .MdiParent = Me
                        .Show()
                        .Activate()
                        m_TopicName = objParam.Name
                        objPED.Focus()
                    End With
                End If

            End If

            OpenParameterForm = objPED
            Exit Function

        Catch ex As Exception

            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)

        End Try
    End Function

    ''' <summary>
    ''' Depth-first, pre-order search below and including objNode. The first node whose name part
    ''' equals strParameterToFind is returned, so a later duplicate is never reached. A null start
    ''' node or an exception gives Nothing.
    ''' </summary>
    Friend Function FindTreeNode(ByVal objNode As TreeNode, ByVal strParameterToFind As String) As TreeNode

        Dim strParameterName As String
        Dim objTmpNode As TreeNode
        Dim objReturnODE As TreeNode

        Try

            If IsNothing(objNode) Then
                FindTreeNode = Nothing
                Exit Function
            End If

            ' Space, asterisk and hyphen all end the name. For example, "RATE*" and "RATE - desc"
            ' both give "RATE", and "*" is already removed here.
            strParameterName = objNode.Text.Split(" * -".ToCharArray).GetValue(0).ToString

            If strParameterName.TrimEnd("*"c) = strParameterToFind Then
                FindTreeNode = objNode
                Exit Function
            Else

                ' Recurse down through the nodes to find desired parameter
                For Each objTmpNode In objNode.Nodes

                    objReturnODE = FindTreeNode(objTmpNode, strParameterToFind)

                    If Not IsNothing(objReturnODE) Then
                        FindTreeNode = objReturnODE
                        Exit Function
                    End If

                Next

            End If

        Catch ex As Exception

            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)

        End Try

    End Function

    ''' <summary>
    ''' Same pre-order walk as FindTreeNode, but compares Tag.ToString exactly. Nodes without a Tag
    ''' never match, not even a search for Nothing.
    ''' </summary>
    Friend Function FindTreeNodeByTag(ByVal objNode As TreeNode, ByVal strTagToFind As String) As TreeNode

        Dim strCheckTag As String
        Dim objTmpNode As TreeNode
        Dim objReturnODE As TreeNode

        Try

            If IsNothing(objNode) Then
                FindTreeNodeByTag = Nothing
                Exit Function
            End If

            If Not IsNothing(objNode.Tag) Then
                strCheckTag = objNode.Tag.ToString
            Else
                strCheckTag = Nothing
            End If

            If Not strCheckTag Is Nothing AndAlso strCheckTag = strTagToFind Then
                FindTreeNodeByTag = objNode
                Exit Function
            Else

                ' Recurse down through the nodes to find desired tag
                For Each objTmpNode In objNode.Nodes

                    objReturnODE = FindTreeNodeByTag(objTmpNode, strTagToFind)

                    If Not IsNothing(objReturnODE) Then
                        FindTreeNodeByTag = objReturnODE
                        Exit Function
                    End If

                Next

            End If

        Catch ex As Exception

            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)

        End Try

    End Function

    ''' <summary>
    ''' Maps a parameter category to its tree. Any other category returns Nothing, so callers must
    ''' check the result.
    ''' </summary>
    Friend Function GetTreeView(ByVal enuCategory As g_enuParameterCategory) As TreeView
        Try

            Select Case enuCategory

                Case g_enuParameterCategory.ControlParameter
                    GetTreeView = treCtlParams

                Case g_enuParameterCategory.AdjustmentParameter
                    GetTreeView = treAdjParams

                Case g_enuParameterCategory.BaseTaxTransferParameter
                    GetTreeView = treBTTParams

                Case g_enuParameterCategory.VariantTaxTransferParameter
                    GetTreeView = treVTTParams

                Case Else
                    GetTreeView = Nothing
            End Select

        Catch ex As Exception

            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)

        End Try
    End Function

    ''' <summary>
    ''' Marks a node as modified and then brings the asterisks on all its ancestors up to date.
    ''' UpdateAsterisks runs even when the node was already marked.
    ''' </summary>
    Friend Sub AppendNodeAsterisk(ByVal treParent As TreeNode)
        Try
            If Not treParent.Text.EndsWith("*") Then
                ' Trailing spaces are trimmed first, so "RATE " becomes "RATE*" and the name split
                ' in FindTreeNode still finds "RATE".
                treParent.Text = treParent.Text.TrimEnd + "*"

                ' If no child nodes, highlight with the modified colour of the tree's category
                If treParent.Nodes.Count = 0 Then
                    ' Only leaves get a background colour, chosen from the modified colour for the
                    ' tree's category. A node in any other tree falls back to the variant colour.
                    If treParent.TreeView Is treCtlParams Then
                        HighlightNode(treParent, colModifiedControlParameterColour)
                    ElseIf treParent.TreeView Is treAdjParams Then
                        HighlightNode(treParent, colModifiedAdjustmentParameterColour)
                    ElseIf treParent.TreeView Is treBTTParams Then
                        HighlightNode(treParent, colModifiedBaseParameterColour)
                    ElseIf treParent.TreeView Is treVTTParams Then
                        HighlightNode(treParent, colModifiedVariantParameterColour)
                    Else
                        HighlightNode(treParent, colModifiedVariantParameterColour)
                    End If

                End If

            End If

            UpdateAsterisks(treParent)

        Catch ex As Exception

            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)

        End Try
    End Sub

    ''' <summary>
    ''' Clears one node's modified mark and resets its font and background to the tree's own
    ''' colours. A null node is ignored. The node must belong to a TreeView, or the exception is
    ''' reported by the Catch.
    ''' </summary>
    Friend Sub UnappendNodeAsterisk(ByVal treParent As TreeNode)
        Try
            If Not treParent Is Nothing Then
                If treParent.Text.EndsWith("*") Then
                    ' Only the final character is removed, so a node holding two trailing
                    ' asterisks would keep one.
                    treParent.Text = treParent.Text.Substring(0, treParent.Text.Length - 1)

                    ' Restore the tree's default colours
                    HighlightNodeFont(treParent, treParent.TreeView.ForeColor)
                    HighlightNode(treParent, treParent.TreeView.BackColor)
                End If

                UpdateAsterisks(treParent)
            End If

        Catch ex As Exception

            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)

        End Try
    End Sub

    ''' <summary>
    ''' Recomputes asterisks from treNode up to the root and has no exception handler of its own, so
    ''' errors reach the caller's Try. Trace for leaf L under G under root R after L is marked: G's
    ''' asterisks are stripped, then G is recomputed and marked because child L ends in "*". The
    ''' same happens for R, and the walk stops at R.
    ''' </summary>
    Friend Sub UpdateAsterisks(ByVal treNode As TreeNode)
        Dim booHasModifiedNode As Boolean = False
        Dim tn As TreeNode

        ' If has modified child node, add asterisk to parent
        If treNode.Nodes.Count > 0 Then
            ' A node is marked at most once, and this pass only adds marks. A node with no marked
            ' children loses its asterisk only when one of its children's calls strips its parent.
            For Each tn In treNode.Nodes
                If tn.Text.EndsWith("*") Then
                    If treNode.Text.EndsWith("*") Then
                        Exit For
                    Else
                        treNode.Text = treNode.Text.TrimEnd + "*"
                        Exit For
                    End If
                End If
            Next
        End If

        If Not treNode.Parent Is Nothing Then
            ' booHasModifiedNode stays False, so this branch always strips the parent's trailing
            ' asterisks. The recursive call below then re-adds one if any of the parent's children
            ' is still marked.
            If booHasModifiedNode Then
                ' Test for parent also having been flagged
                If Not treNode.Parent.Text.EndsWith("*") Then
                    treNode.Parent.Text = treNode.Parent.Text.TrimEnd + "*"
                End If
            ElseIf treNode.Parent.Text.EndsWith("*") Then
                treNode.Parent.Text = treNode.Parent.Text.TrimEnd("*".ToCharArray)
            End If
            UpdateAsterisks(treNode.Parent)
        End If
    End Sub

#Region " Viewer Forms "

    ''' <summary>
    ''' Opens a rich-text viewer for an existing, non-empty file, with error and warning lines
    ''' highlighted. A missing or empty file returns Nothing with no message.
    ''' </summary>
    Friend Function OpenViewerFormRichText(ByVal enuViewerType As g_enuViewerType, ByVal strFilePathName As String, ByVal strTitle As String, ByVal ptLocation As Point, Optional ByVal szSize As Size = Nothing) As ShowRichText

        Dim frmView As ShowRichText
        Dim strText As String

        Try
            If File.Exists(strFilePathName) Then
                strText = GetFileContent(strFilePathName)
                If strText <> "" Then
                    ' Compute the next location if none was passed in
                    If ptLocation.X = -1 And ptLocation.Y = -1 Then ptLocation = Me.NextCascadeLocation()

                    ' The window title is strTitle followed directly by the full path, so strTitle
                    ' must supply its own separator.
                    frmView = New ShowRichText(enuViewerType, strTitle & strFilePathName, strText, m_colShowText, ptLocation, szSize, False, strFilePathName)

                    With frmView
                        .MdiParent = Me
                        .Show()
                        ' Highlighting runs after Show, once the form is attached to this MDI
                        ' parent and visible.
                        .HighlightErrors()
                        .HighlightWarnings()
                    End With

                    OpenViewerFormRichText = frmView
                End If
            End If
        Catch ex As System.IO.IOException
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "Input/Output Error")
        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "Out of Memory Error")
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        End Try

    End Function

    ''' <summary>
    ''' Same as OpenViewerFormRichText, but without the error and warning highlighting.
    ''' </summary>
    Friend Function OpenViewerFormText(ByVal enuViewerType As g_enuViewerType, ByVal strFilePathName As String, ByVal strTitle As String, ByVal ptLocation As Point, Optional ByVal szSize As Size = Nothing) As ShowRichText

        Dim frmView As ShowRichText
        Dim strText As String

        Try
            If File.Exists(strFilePathName) Then
                strText = GetFileContent(strFilePathName)
                If strText <> "" Then
                    ' Compute the next location if none was passed in
                    If ptLocation.X = -1 And ptLocation.Y = -1 Then ptLocation = Me.NextCascadeLocation()

                    frmView = New ShowRichText(enuViewerType, strTitle & strFilePathName, strText, m_colShowText, ptLocation, szSize, False, strFilePathName)
                    ' The local copy of the file text is released once it has been passed to the
                    ' viewer, which matters for large files.
                    strText = ""  ' Free up this string

                    With frmView
                        .MdiParent = Me
                        .Show()
                    End With

                    OpenViewerFormText = frmView
                End If
            End If
        Catch ex As System.IO.IOException
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "Input/Output Error")
        Catch ex As OutOfMemoryException
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "Out of Memory Error")
        Catch ex As ExecutionEngineException
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "Fatal Execution Error")
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        End Try

    End Function

#End Region

#End Region

#End Region

End Class
