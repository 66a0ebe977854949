Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.IO
Imports Microsoft.Win32.Registry
Imports System.Runtime.InteropServices
Imports System.Management


Partial Public Class ParameterEditor
    Inherits System.Windows.Forms.Form


#Region " Properties "

    Friend ReadOnly Property ParameterType() As SPSM.g_enuParmType
        Get
            Return m_objParameter.ParmType
        End Get
    End Property

    Friend ReadOnly Property ParameterCategory() As SPSM.g_enuParameterCategory
        Get
            Return m_objParameter.Category
        End Get
    End Property

    Friend ReadOnly Property IsParameterValid() As Boolean
        Get
            ' Validity is recomputed on every read, so m_IsParameterValid on its own reflects only
            ' the last ValidateValue call.
            ValidateValue()
            Return m_IsParameterValid
        End Get
    End Property

    Friend ReadOnly Property IsParameterReadOnly() As Boolean
        Get
            ' The check ignores case and trailing blanks. The keystroke and focus handlers below
            ' match only the exact lowercase "true".
            If m_objParameter.IsNoChanges.TrimEnd.ToUpper = "TRUE" Then
                'IsFixed might be incorrectly set, so just check if no changes are allowed
                Return True
            End If
            Return False
        End Get
    End Property

    Friend ReadOnly Property ParmName() As String
        Get
            Return m_strParmName
        End Get
    End Property

#End Region

#Region " Events "

    Private Sub grdValues_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdValues.BindingContextChanged

        'Note: Each time the values are sent to the datagrid, the binding context is changed,
        '   which calls this method
    End Sub

    Private Sub grdValues_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdValues.DataSourceChanged

        'does not get called for some reason

    End Sub

    Private Sub grdValues_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles grdValues.Validating

        'we're checking the numeric entries when the values are sent to the parameter

    End Sub


    Friend Sub RestoreData()
        'this sets the parameter grid
        Dim blnNothingRestored As Boolean

        Dim tnParameter As TreeNode
        Dim blnParmFound As Boolean

        Try

            ' The name is trimmed and upper-cased here, so any casing of GLASSEXE leaves the
            ' method before any tree is searched.
            If m_objParameter.Name.Trim.ToUpper = "GLASSEXE" Then
                'If the parameter is for INSTALLS\BIN and GLASS32.EXE then 
                '   disable the RestoreData button
                'If the old value is 0, then the icon will not show a star (yet it has been modified)
                '   so restoring the data now will not be useful
                'User can restore this particular parameter from TreeView
                Exit Sub
            End If

            'search for the parameter
            Select Case m_objParameter.Category

                Case SPSM.g_enuParameterCategory.AdjustmentParameter
                    tnParameter = m_objMDIParent.FindTreeNode(m_objMDIParent.treAdjParams.Nodes(0), m_objParameter.Name)

                Case SPSM.g_enuParameterCategory.ControlParameter
                    tnParameter = m_objMDIParent.FindTreeNode(m_objMDIParent.treCtlParams.Nodes(0), m_objParameter.Name)

                Case SPSM.g_enuParameterCategory.BaseTaxTransferParameter
                    tnParameter = m_objMDIParent.FindTreeNode(m_objMDIParent.treBTTParams.Nodes(0), m_objParameter.Name)

                Case SPSM.g_enuParameterCategory.VariantTaxTransferParameter
                    tnParameter = m_objMDIParent.FindTreeNode(m_objMDIParent.treVTTParams.Nodes(0), m_objParameter.Name)

                Case Else
                    tnParameter = Nothing
                    MessageBox.Show("huh? Unknown category type - RestoreData - " & m_objParameter.Category.ToString, "Unknown Category Type", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Select

            blnParmFound = False

            ' blnParmFound was just set to False, so only a found tree node decides whether
            ' anything is restored. A category with no tree falls through with tnParameter =
            ' Nothing.
            If Not IsNothing(tnParameter) And Not blnParmFound Then

                'change tag into text within the datagrid

                Select Case m_objParameter.ParmType

                    Case SPSM.g_enuParmType.vector, g_enuParmType.table, g_enuParmType.lookup_xy, g_enuParmType.lookup_slope

                        ' For grid types the node's Tag holds the original value string, in the
                        ' same format that ParameterValue() returns. An identical string counts as
                        ' nothing to restore.
                        If Not IsNothing(tnParameter.Tag) Then

                            'The tag is equal to the original value

                            'first see if the replacement value is the same
                            'Do not send the new value to the database

                            If tnParameter.Tag.ToString = ParameterValue() Then
                                blnNothingRestored = True
                            Else
                                'remove all old values
                                EndEditGrdValues()

                                ' The grid is reloaded from the original string, and then the
                                ' DataView is bound again so the grid shows the restored rows.
                                InsertDatagridValues(tnParameter.Tag.ToString)
                                grdValues.DataSource = m_dtValue.DefaultView
                            End If

                            blnParmFound = True
                            Exit Select
                        Else
                            MessageBox.Show _
                                   (g_objResources.GetString("PED_NO_PREVIOUS_DATA"), _
                                    g_objResources.GetString("PED_UNABLE_RESTORE"), _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning)
                            Exit Select
                        End If

                    Case SPSM.g_enuParmType.scalar
                        If Not IsNothing(tnParameter.Tag) Then
                            'replace the value

                            'first see if the replacement value is the same
                            'Do not send the new value to the database

                            If txtNewValue.Text = tnParameter.Tag.ToString Then
                                blnNothingRestored = True
                            Else
                                ' With validation enabled, this assignment raises TextChanged. The
                                ' restore is therefore pushed onto the undo stack like a normal
                                ' edit.
                                txtNewValue.Text = tnParameter.Tag.ToString
                            End If

                            blnParmFound = True
                            Exit Select
                        Else
                            MessageBox.Show _
                                   (g_objResources.GetString("PED_NO_PREVIOUS_DATA"), _
                                    g_objResources.GetString("PED_UNABLE_RESTORE"), _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning)
                            Exit Select
                        End If

                    Case SPSM.g_enuParmType.unknown
                        If chkValue.Visible Then
                            'The Tag is the original value
                            If Not IsNothing(tnParameter.Tag) Then
                                'enable flag
                                If tnParameter.Tag.ToString = "1" Or tnParameter.Tag.ToString.ToLower = "true" Then
                                    If chkValue.Checked = True Then
                                        blnNothingRestored = True
                                    Else
                                        ' Changing Checked raises chkValue_CheckedChanged, which
                                        ' writes "1" or "0" to the text box and to the parameter.
                                        chkValue.Checked = True
                                    End If
                                Else
                                    If chkValue.Checked = False Then
                                        blnNothingRestored = True
                                    Else
                                        chkValue.Checked = False
                                    End If
                                End If
                                blnParmFound = True
                            Else
                                MessageBox.Show _
                                       (g_objResources.GetString("PED_NO_PREVIOUS_DATA"), _
                                        g_objResources.GetString("PED_UNABLE_RESTORE"), _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Warning)
                            End If
                        End If

                    Case Else
                        MessageBox.Show("huh? Setting - RestoreData - " & m_objParameter.ParmType.ToString, "Unknown Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Select

            End If

            If blnParmFound Then
                'No need to set m_dtToUI( ) to ..., because the TextBox_TextChanged( ) event is fired
                '   removing the star in front of the parm

                m_objMDIParent.HighlightNode(tnParameter, tnParameter.TreeView.BackColor)
                m_objMDIParent.HighlightNodeFont(tnParameter, tnParameter.TreeView.ForeColor)

                ' This runs after the restored value has gone through the change handlers, so
                ' exactly one trailing "*" is stripped last from both the title and the tree node.
                If Me.Text.EndsWith("*") Then Me.Text = Me.Text.Substring(0, Me.Text.Length - 1)
                If tnParameter.Text.EndsWith("*") Then tnParameter.Text = tnParameter.Text.Substring(0, tnParameter.Text.Length - 1)

            End If
            'if blnParmFound=false at this point, then the user has not modified the parameter value,
            '   hence, the restore button should be disabled

            m_objMDIParent.UpdateAsterisks(tnParameter)

            If blnNothingRestored = False Then

            Else
                blnParmFound = True
                ' This message is shown only when the current value already equals the original
                ' one.
                MessageBox.Show(g_objResources.GetString("MDI_RESTORE_UNNECESSARY"), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            tnParameter = Nothing


        Catch excRuntime As Exception
            MessageBox.Show _
                (excRuntime.TargetSite.Name & ": " & excRuntime.Message & Environment.NewLine & _
                    excRuntime.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)

        End Try

    End Sub

    Private Sub btnRestoreData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRestoreData.Click

        Me.RestoreData()

    End Sub

    Friend Sub ParameterHelp()

        Try
            m_objMDIParent.Help(m_objParameter.Name)

        Catch excRuntime As Exception
            MessageBox.Show _
                (excRuntime.TargetSite.Name & ": " & excRuntime.Message & Environment.NewLine & _
                    excRuntime.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Sub


    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ParameterHelp()

    End Sub

    Private Sub grdValues_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdValues.CurrentCellChanged

        'the current cell changed

    End Sub

    Private Sub grdValues_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdValues.Leave

    End Sub

    Private Sub btnCopyFromClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyFromClipboard.Click


        ' Copies data from clipboard into the datagrid

        Try

            CopyClipboardToTable(grdValues)

        Catch excRuntime As Exception
            MessageBox.Show _
                (excRuntime.TargetSite.Name & ": " & excRuntime.Message & Environment.NewLine & _
                    excRuntime.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Sub

    Private Sub chkValue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkValue.CheckedChanged

        'User is enabling/disabling parameters
        If chkValue.Checked Then
            txtNewValue.Text = "1"
        Else
            txtNewValue.Text = "0"
        End If

        ' Setting txtNewValue.Text above first raises TextChanged, which pushes an undo entry and
        ' calls UpdateFlag. UpdateFlag sets Checked to the value it already has, which raises no
        ' new CheckedChanged, so the two handlers do not loop. The value is stored here without
        ' going through ValidateValue.
        m_objParameter.Value = txtNewValue.Text

    End Sub


    Private Sub txtNewValue_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewValue.KeyPress

        ' Marking the key as handled drops the character before it reaches the box. This applies
        ' only when IsNoChanges is exactly "true".
        If m_objParameter.IsNoChanges = "true" Then e.Handled = True
    End Sub

    Private Sub txtNewValue_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewValue.GotFocus

        ' Focus is moved off the value box at once, so a no-changes parameter cannot be edited
        ' through it even when the box is not read-only.
        If m_objParameter.IsNoChanges = "true" Then txtSource.Focus()

    End Sub

    Private Sub btnCopyTableData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyTableData.Click
        Try
            CopyTableToClipboard(grdValues)
        Catch excRuntime As Exception
            MessageBox.Show _
                (excRuntime.TargetSite.Name & ": " & excRuntime.Message & Environment.NewLine & _
                    excRuntime.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)

        End Try
    End Sub

    Private Sub EditParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim szSetSize As New Size


        Try
            ' This suppresses the TextChanged, Validating and grid change handlers while Load sets
            ' controls up. Programmatic assignments during setup then push nothing onto the undo
            ' stack. On success it is reset only after RedrawForm, so a layout change there cannot
            ' count as an edit.
            m_blnNoValidation = True

            'If m_objParameter is nothing, then it is likely that the member variables (m_strParmName) are not initialized
            '   properly in the constructor

            If m_objParameter.IsNoChanges = "true" AndAlso _
                m_objParameter.ParmType = SPSM.g_enuParmType.scalar Then
                ' A no-changes scalar becomes read-only here. Grid types rely on the row and
                ' button settings further down.
                txtNewValue.ReadOnly = True
            End If

            If m_objParameter.ParmType <> SPSM.g_enuParmType.scalar Then
                'SP doesn't seem to differentiate between static and dynamic parameters
                'SP always displays the fixed parameter components of the parameter value
                'Static parameters do not set row header
                'SP displays the first cell as the value!!

                If m_objParameter.ParmType = g_enuParmType.vector Then
                    ' A vector has a single column, so its header is hidden. Only fixed vectors
                    ' show row headers. CBool accepts "True"/"False" in any case or a number.
                    grdValues.ColumnHeadersVisible = False
                    If CBool(m_objParameter.IsFixed) Then
                        grdValues.RowHeadersVisible = True
                    End If
                Else
                    grdValues.ColumnHeadersVisible = True
                End If

                'Create the necessary number of rows, and columns
                ' When set to true, the number of columns becomes unchangeable
                ' a table for example, always has two columns

                If Me.CreateDataTable Then
                    'True means table was initialized from file successfully
                    ' If the parameter is already specified in the project file, then populate the datagrid

                    If m_objParameter.Value <> "" Then
                        ' An empty stored value leaves the table with whatever CreateDataTable
                        ' built, and it is still bound below.
                        Me.InsertDatagridValues(m_objParameter.Value)
                    End If
                    grdValues.DataSource = m_dtValue.DefaultView


                    'DataColumn.ColumnChanged event gets raised when the value is changed in the datagrid
                    Dim dcChanging As DataColumn
                    For Each dcChanging In m_dtValue.Columns
                        SizeColumnToFitContent(dcChanging.Ordinal, 0)
                    Next

                    ' The handlers are attached only after InsertDatagridValues and the DataSource
                    ' binding. Filling the table from the stored value therefore creates no undo
                    ' entries and does not mark the parameter as changed.
                    AddHandler m_dtValue.ColumnChanging, AddressOf m_dtValue_ColumnChanging
                    AddHandler m_dtValue.ColumnChanged, AddressOf m_dtValue_ColumnChanged
                    AddHandler m_dtValue.RowChanged, AddressOf m_dtValue_RowChanged
                    For Each objColumnStyle As DataGridTextBoxColumn In grdValues.TableStyles(0).GridColumnStyles
                        AddHandler objColumnStyle.TextBox.KeyPress, AddressOf grdValuesCell_KeyPress
                    Next

                    'adding from memory or removing rows from a vector is not allowed
                    If ((m_objParameter.ParmType = g_enuParmType.table) Or (m_objParameter.ParmType = g_enuParmType.vector)) And _
                        Not (m_objParameter.Max = "0") Then
                        'allow more than one row
                    End If

                    'g_enuParmType.vector has only 1 column
                    If ((m_objParameter.ParmType = g_enuParmType.table) Or _
                        (m_objParameter.ParmType = g_enuParmType.vector) Or _
                        (m_objParameter.ParmType = g_enuParmType.lookup_slope) Or _
                        (m_objParameter.ParmType = g_enuParmType.lookup_xy)) Then

                        ' The grid itself never adds or deletes rows for these types. Rows change
                        ' only through btnAddRow and btnDeleteRow.
                        DisallowNewRow(grdValues)
                        DisallowDeleteRow(grdValues)

                    End If

                    If ((m_objParameter.ParmType = g_enuParmType.table) Or _
                        (m_objParameter.ParmType = g_enuParmType.vector) Or _
                        (m_objParameter.ParmType = g_enuParmType.lookup_slope) Or _
                        (m_objParameter.ParmType = g_enuParmType.lookup_xy)) And _
                        Not (m_objParameter.Max = "0") Then
                        ' RedrawForm runs at the end of Load and sets these buttons' visibility
                        ' again from IsFixed, so that call decides the final state.
                        btnAddRow.Visible = True
                        btnDeleteRow.Visible = True
                    End If

                End If
            End If


            ' Unlike RestoreData, this match is case-sensitive.
            If m_objParameter.Name = "GLASSEXE" Then
                'Do not allow copy and paste for GLASS32.EXE or INPBASMRS
                txtNewValue.Enabled = False
                btnBrowse.Visible = True
                btnBrowse.Enabled = False

                'disable the "Reset Original Value" button which resets the value to T
                'INSTALLS\BIN\GLASS32.EXE
                g_frmMDI.mnuRestoreData.Enabled = False 'Restore data disabled
            Else
                If m_objParameter.Name = "INPBASMRS" Then
                    'Do not allow copy and paste for INPBASMRS
                    'user must type in text manually because setting focus to the ToolBar2Cut clicks
                    'also clicks a button because of unknown reasons
                    'Use the browse button to set the path of input.mrs
                    btnBrowse.Visible = True
                Else
                    btnBrowse.Visible = False
                End If

            End If

            Me.RedrawForm()


            ' Validation must be re-enabled before the user can type. Every later change to the
            ' text boxes is recorded for undo from this point on.
            m_blnNoValidation = False

            'set the help to the current topic by default
            m_objMDIParent.m_TopicName = m_objParameter.Name


            ' This runs after RedrawForm, so it has the last word on headers for one-column
            ' tables.
            If m_objParameter.ParmType = SPSM.g_enuParmType.table And m_objParameter.Cols = "1" Then
                'Do not display the first column of a one column table
                grdValues.ColumnHeadersVisible = False
            End If
        Catch excRuntime As Exception
            m_blnNoValidation = False
            MessageBox.Show _
                 (excRuntime.TargetSite.Name & ": " & excRuntime.Message & Environment.NewLine & _
                     excRuntime.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Sub

    Protected Friend Sub RedrawForm()


        'initial size of the form is not zero when called by calling frame with ShowDialog( )
        If Not m_szInitialSize.IsEmpty Then Me.Size = m_szInitialSize

        If ((m_objParameter.ParmType = g_enuParmType.table) Or _
            (m_objParameter.ParmType = g_enuParmType.vector) Or _
            (m_objParameter.ParmType = g_enuParmType.lookup_slope) Or _
            (m_objParameter.ParmType = g_enuParmType.lookup_xy)) And _
            m_objParameter.IsFixed.ToUpper = "FALSE" Then
            btnAddRow.Visible = True
            btnDeleteRow.Visible = True
            btnAddRow.Enabled = True
            btnDeleteRow.Enabled = True

            'Reduce the size of the datagrid
            If lblUpdatelbl.Visible Then
                ' With Height = 400 the update label sits at 335, the source label at 303, the row
                ' buttons at 274, and the grid ends 10 pixels above the buttons.
                lblUpdatelbl.Top = Me.Height - 65
                txtUpdate.Top = lblUpdatelbl.Top
            End If
            If lblSourcelbl.Visible AndAlso lblUpdatelbl.Visible Then
                'update and source
                lblSourcelbl.Top = lblUpdatelbl.Top - 32
                txtSource.Top = lblSourcelbl.Top
            End If
            If lblSourcelbl.Visible And lblUpdatelbl.Visible Then
                btnAddRow.Top = lblSourcelbl.Top - 29
            ElseIf lblSourcelbl.Visible Then
                btnAddRow.Top = lblSourcelbl.Top - 29
            ElseIf lblUpdatelbl.Visible Then
                btnAddRow.Top = lblUpdatelbl.Top - 29
            Else
                ' With no labels visible, the buttons sit 30 pixels above the bottom edge.
                btnAddRow.Top = Me.Height - btnAddRow.Height - 30
            End If

            btnDeleteRow.Top = btnAddRow.Top
            grdValues.Height = btnAddRow.Top - grdValues.Top - 10

        Else
            btnAddRow.Visible = False
            btnDeleteRow.Visible = False
            'Read-only or not fixed can still add/delete rows from "memory" not the file
            btnAddRow.Enabled = False
            btnDeleteRow.Enabled = False
        End If


        If btnBrowse.Visible Then
            btnBrowse.Top = txtNewValue.Top + txtNewValue.Height + 5
        End If


        If chkValue.Visible Then
            'change the left attribute to lblValues.Left + lblValues.Width + 50
            chkValue.Left = lblValues.Left + lblValues.Width + 50
        End If


        'backcolor may be set after the new value
        'the colour of the parameter depends on the parameter type
        Dim objColor As System.Drawing.Color = Color.White

        Select Case m_objParameter.Category
            Case g_enuParameterCategory.ControlParameter
                ' Each configured colour is read as one packed 32-bit ARGB integer, with alpha in
                ' the top byte. A category not listed keeps White.
                objColor = Color.FromArgb(CInt(g_objConfigInfo.GetValue("ControlBackColour")))
            Case g_enuParameterCategory.AdjustmentParameter
                objColor = Color.FromArgb(CInt(g_objConfigInfo.GetValue("AdjustmentBackColour")))
            Case g_enuParameterCategory.BaseTaxTransferParameter
                objColor = Color.FromArgb(CInt(g_objConfigInfo.GetValue("BaseBackColour")))
            Case g_enuParameterCategory.VariantTaxTransferParameter
                objColor = Color.FromArgb(CInt(g_objConfigInfo.GetValue("VariantBackColour")))
        End Select

        txtNewValue.BackColor = objColor
        txtSource.BackColor = objColor
        txtUpdate.BackColor = objColor

        Me.DataGridTableStyle1.BackColor = objColor
        ' Using the same colour for both keeps the rows from striping.
        Me.DataGridTableStyle1.AlternatingBackColor = objColor

        ' The location is reset last, so resizing above cannot leave the form moved.
        Me.Location = m_ptInitialLocation

    End Sub

    Private Sub TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewValue.TextChanged, txtUpdate.TextChanged, txtSource.TextChanged
        Try

            If m_blnNoValidation Then
                Exit Sub
            End If

            ' Dispatch is by the control's Name string, so renaming any of the three text boxes
            ' silently drops its undo and flag handling. Each case pushes the previous text before
            ' recording the current one. Undo pops an entry such as "txtSource=<old text>" and
            ' gets the value from before this change.
            Select Case DirectCast(sender, System.Windows.Forms.TextBox).Name

                Case "txtSource"
                    m_objPreviousParameterValues.Push(txtSource.Name & "=" & m_strPreviousSource)
                    m_objMDIParent.EnableDisableUndo(True)
                    m_strPreviousSource = txtSource.Text

                Case "txtUpdate"
                    m_objPreviousParameterValues.Push(txtUpdate.Name & "=" & m_strPreviousUpdate)
                    m_objMDIParent.EnableDisableUndo(True)
                    m_strPreviousUpdate = txtUpdate.Text
                Case "txtNewValue"
                    'flags should always be 0 or 1

                    m_objPreviousParameterValues.Push(txtNewValue.Name & "=" & m_strPreviousValue)
                    m_objMDIParent.EnableDisableUndo(True)
                    m_strPreviousValue = txtNewValue.Text

                    ' This keeps the check box in step with text typed directly. Any text other
                    ' than "1" unchecks it.
                    UpdateFlag()

            End Select

            Call Me.MarkAsChanged()

        Catch excRuntime As Exception
            MessageBox.Show _
                (excRuntime.TargetSite.Name & ": " & excRuntime.Message & Environment.NewLine & _
                    excRuntime.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Sub
    Private Sub UpdateFlag()
        Try
            'It is never the case that both txtNewValue and chkValue can be unhidden
            'because both mean the same thing

            If m_objParameter.IsFlag = "true" Then
                If Not IsNothing(txtNewValue.Text) AndAlso txtNewValue.Text = "1" Then
                    chkValue.Checked = True
                Else
                    chkValue.Checked = False
                End If
            End If
        Catch excRuntime As Exception
            MessageBox.Show _
                  (excRuntime.TargetSite.Name & ": " & excRuntime.Message & Environment.NewLine & _
                      excRuntime.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub txtNewValue_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNewValue.Validating, txtUpdate.Validating, txtSource.Validating

        Try
            'Save the text box's content to the array instantly
            'txtNewValue, txtSource, txtUpdate
            If m_blnNoValidation Then Exit Sub

            Select Case DirectCast(sender, System.Windows.Forms.TextBox).Name

                Case "txtSource"
                    m_objParameter.Source = txtSource.Text
                    ' Any interface language other than EN writes the French source field. Source
                    ' itself always receives the text.
                    If g_strInterfaceLanguage.Trim.ToUpper = "EN" Then
                        m_objParameter.SourceENG = txtSource.Text
                    Else
                        m_objParameter.SourceFRE = txtSource.Text
                    End If

                Case "txtUpdate"
                    m_objParameter.Update = txtUpdate.Text

                Case "txtNewValue"

                    'this section replaces Undetect() function of SP

                    'first time this function is called, m_objParameter.Value is empty

                    ValidateValue()
                    ' An invalid value is never written to the parameter. Cancelling keeps focus
                    ' in the box until the value is corrected.
                    If m_IsParameterValid Then
                        'Update value to parameter
                        m_objParameter.Value = txtNewValue.Text
                        ' TextChanged has already called MarkAsChanged for each change, so this
                        ' adds it only for edits flagged as Modified.
                        If txtNewValue.Modified Then MarkAsChanged()
                    Else
                        MessageBox.Show _
                         (g_objResources.GetString("PED_INVALID_PARAMETER_FIX"), _
                          g_objResources.GetString("PED_INVALID_PARAMETER"), _
                          MessageBoxButtons.OK, MessageBoxIcon.Information)

                        e.Cancel = True

                        'Do not update the value
                    End If



            End Select

        Catch excRuntime As Exception
            MessageBox.Show _
                 (excRuntime.TargetSite.Name & ": " & excRuntime.Message & Environment.NewLine & _
                     excRuntime.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Sub

    Private Sub m_dtValue_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        'The values in grdValues has been modified

        Try

            If m_blnNoValidation Then Exit Sub

            'Undo function must be enabled

            m_objPreviousParameterValues.Push( _
                grdValues.Name() & "=" & m_strPreviousValue & "=" & m_dtValue.Rows.Count)
            m_objMDIParent.EnableDisableUndo(True)

            'Save the contents of the grid to the parameter
            m_objParameter.Value = GetParameterValue(e.Row)
            m_strPreviousValue = m_objParameter.Value
            ' This sets the MDI parent's unsaved flag directly, besides MarkAsChanged below.
            m_objMDIParent.m_blnUnsavedChanges = True

            'update the listview and treeview
            Call Me.MarkAsChanged()

        Catch excRuntime As Exception
            MessageBox.Show _
                 (excRuntime.TargetSite.Name & ": " & excRuntime.Message & Environment.NewLine & _
                     excRuntime.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Sub

    Private Sub m_dtValue_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        'The number of rows has been modified

        Try

            If m_blnNoValidation Then Exit Sub

            'Undo function must be enabled
            m_objPreviousParameterValues.Push(grdValues.Name & "=" & m_strPreviousValue & "=" & m_dtValue.Rows.Count)

            m_objMDIParent.EnableDisableUndo(True)

            'Save the contents of the grid to the parameter
            m_objParameter.Value = GetParameterValue(e.Row)
            m_strPreviousValue = m_objParameter.Value
            m_objMDIParent.m_blnUnsavedChanges = True

        Catch excRuntime As Exception
            MessageBox.Show _
                 (excRuntime.TargetSite.Name & ": " & excRuntime.Message & Environment.NewLine & _
                     excRuntime.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Sub


#End Region

End Class
