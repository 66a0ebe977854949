' Validates and commits edits to one parameter, keeps this editor window and the MDI parent's
' toolbar in step with it, and reloads, undoes or reformats its shown value. Grid edits pass
' through m_dtValue_ColumnChanging, which checks each proposed cell against a regular expression
' chosen by the parameter's data type and then either writes the value itself or restores the old
' one. The shared flag m_blnNoValidation must be set around every write this class makes to the
' table, so that the column-changing handler does not check that write again; RefreshValues,
' RefreshValuesFromMDI and UndoParameterEdit set it for their whole run. Whenever a shown value
' differs from m_strPreviousValue or from the box text, MarkAsChanged is called. The undo stack
' m_objPreviousParameterValues decides whether the MDI undo command is enabled on focus, on close
' and on undo.
Imports System.Text.RegularExpressions

Partial Public Class ParameterEditor
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Validates one proposed grid cell. The handler writes an accepted value into the row itself,
    ''' and that write raises this event again, so each such write is wrapped in m_blnNoValidation
    ''' and the nested call exits at once. A refused value is replaced in e.ProposedValue, so the
    ''' row keeps usable contents.
    ''' </summary>
    Private Sub m_dtValue_ColumnChanging(ByVal sender As Object, _
                                         ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim blnIsValid As Boolean = False
        Dim strMessage As String = ""
        Dim objMatch As Match

        Try
            ' The flag is set while this class writes cells itself; without this exit each such
            ' write would be checked and rewritten a second time.
            If m_blnNoValidation Then Exit Sub

            ' A trailing decimal point is dropped from numeric input before any pattern is tried,
            ' so "12." is checked and stored as "12".
            If SPSM.CultureSettings.MyIsNumeric(e.ProposedValue) Then
                If CStr(e.ProposedValue).EndsWith(".") Then
                    e.ProposedValue = CStr(e.ProposedValue).Replace(".", "")
                End If
            End If

            ' Chooses the pattern. Integers are checked as flag, then option, then plain integer,
            ' in that order; doubles are checked as fraction or decimal. String and char accept
            ' anything, and any other data type is refused with an empty message.
            Select Case m_objParameter.DataType
                Case "int"
                    If m_objParameter.IsFlag = "true" Then
                        objMatch = SPSM.g_regexIsFlag.Match(CStr(e.ProposedValue))
                        blnIsValid = objMatch.Success
                        If Not blnIsValid Then
                            strMessage = SPSM.g_strPED_INVALID_FLAG
                        End If
                    ElseIf m_objParameter.IsOption = "true" Then
                        objMatch = SPSM.g_regexIsOption.Match(CStr(e.ProposedValue))
                        blnIsValid = objMatch.Success
                        If Not blnIsValid Then
                            strMessage = SPSM.g_strPED_INVALID_OPTION
                        End If
                    Else
                        objMatch = SPSM.g_regexRegularInteger.Match(CStr(e.ProposedValue))
                        blnIsValid = objMatch.Success
                        If Not blnIsValid Then
                            strMessage = SPSM.g_strPED_INVALID_INTEGER
                        End If
                    End If
                Case "double"
                    ' A leading point is padded with a zero, so ".25" is tested and stored as
                    ' "0.25".
                    If CStr(e.ProposedValue).StartsWith(".") Then
                        e.ProposedValue = "0" + CStr(e.ProposedValue)
                    End If
                    ' Only the Y column of a lookup_xy fraction parameter uses the fraction
                    ' pattern. Other fraction parameters and all other doubles use the decimal
                    ' pattern.
                    If (m_objParameter.ParmType = SPSM.g_enuParmType.lookup_xy) And (m_objParameter.IsFraction = "true") And (e.Column.ColumnName = "Y") Then
                        'This test is for the case of a fraction lookup, in case the user tries to put in an integer value.
                        'It's a timesaver for the user, so we don't have to make them type in lots of ".00"s to 0"s.
                        objMatch = SPSM.g_regexIsFraction.Match(CStr(e.ProposedValue))
                        blnIsValid = objMatch.Success
                        If Not blnIsValid Then
                            strMessage = SPSM.g_strPED_INVALID_FRACTION
                        End If
                    ElseIf m_objParameter.IsFraction = "true" Then
                        objMatch = SPSM.g_regexRegularDecimal.Match(CStr(e.ProposedValue))
                        blnIsValid = objMatch.Success
                        If Not blnIsValid Then
                            strMessage = SPSM.g_strPED_INVALID_DECIMAL
                        End If
                    Else
                        objMatch = SPSM.g_regexRegularDecimal.Match(CStr(e.ProposedValue))
                        blnIsValid = objMatch.Success
                        If Not blnIsValid Then
                            strMessage = SPSM.g_strPED_INVALID_DECIMAL
                        End If
                    End If
                Case "string", "char"
                    blnIsValid = True
                Case Else
                    blnIsValid = False
            End Select

            If blnIsValid Then
                ' An unchanged value skips both the write and the stale marking below.
                If Not Object.Equals(e.ProposedValue, e.Row(e.Column)) Then
                    ' Editing any column but Slope of an xy lookup makes the slope of that row
                    ' stale, so column 2 is set to "(?)". The column is read-only and is unlocked
                    ' only for this one write.
                    If (m_objParameter.ParmType = SPSM.g_enuParmType.lookup_xy) And (Not e.Column.ColumnName.Equals("Slope")) Then
                        m_blnNoValidation = True
                        m_dtValue.Columns(2).ReadOnly = False
                        e.Row(2) = "(?)"
                        m_dtValue.Columns(2).ReadOnly = True
                        m_blnNoValidation = False
                    ElseIf (m_objParameter.ParmType = SPSM.g_enuParmType.lookup_slope) And (Not e.Column.ColumnName.Equals("Y")) Then
                        m_blnNoValidation = True
                        m_dtValue.Columns(1).ReadOnly = False
                        If grdValues.CurrentRowIndex = 0 Then
                            e.Row(1) = "0"
                        Else
                            e.Row(1) = "(?)"
                        End If
                        m_dtValue.Columns(1).ReadOnly = True
                        m_blnNoValidation = False
                    End If
                    ' The accepted value is written here under the flag, so the ColumnChanging
                    ' raised by this write returns at once.
                    m_blnNoValidation = True
                    e.Row(e.Column) = e.ProposedValue
                    m_blnNoValidation = False
                End If
            Else
                ' Mono's cell editor commits its text again while this commit runs (ColumnChanged,
                ' EndEditGrdValues): it is told it holds no edit, or the refusal comes back for ever.
                CType(CType(grdValues.TableStyles(0).GridColumnStyles(e.Column.Ordinal), DataGridTextBoxColumn).TextBox, DataGridTextBox).IsInEditOrNavigateMode = True
                ' On refusal the cell keeps a usable value. A new cell still holding DBNull gets 1
                ' for an option parameter and 0 otherwise; an existing cell is set back to its
                ' current contents, so typing "abc" over 7 leaves 7. The message chosen above is
                ' shown in each case.
                If e.Row(e.Column) Is System.DBNull.Value Then
                    If m_objParameter.IsOption = "true" Then
                        e.ProposedValue = 1
                        MessageBox.Show(strMessage, SPSM.g_strMDI_TITLE, _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        e.ProposedValue = 0
                        MessageBox.Show(strMessage, SPSM.g_strMDI_TITLE, _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Else
                    e.ProposedValue = e.Row(e.Column)
                    MessageBox.Show(strMessage, SPSM.g_strMDI_TITLE, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        Catch ex As Exception
            ' Errors are shown to the user with the method name and stack trace instead of being
            ' passed on to the data table.
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + System.Environment.NewLine + ex.StackTrace, _
                         SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Unless the whole application is closing, an invalid value cancels the close. A valid one
    ''' removes this window from m_colEditWindows and sets the undo command from the size of the
    ''' undo stack.
    ''' </summary>
    Private Sub ParameterEditor_Closing(ByVal sender As System.Object, _
                                        ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim intCounter As Integer
        Dim frmCurrent As Form

        Try
            'A flag that will get set when the MDI is closing
            If Not SPSM.g_blnClosingApp Then
                ValidateValue()
                If Not m_IsParameterValid Then
                    e.Cancel = True
                Else
                    ' The collection key is ParmName with any trailing "*" removed, so "RATE*" is
                    ' removed under "RATE".
                    m_colEditWindows.Remove(Me.ParmName.TrimEnd(CType("*", Char)))
                    If m_objPreviousParameterValues.Count > 0 Then
                        Call m_objMDIParent.EnableDisableUndo(True)
                    Else
                        Call m_objMDIParent.EnableDisableUndo(False)
                    End If
                End If
            End If
            ' Counts the parameter editors that stay open after this event: every other one, plus
            ' this one if its close was cancelled. When none are left, the toolbar undo button is
            ' disabled directly.
            intCounter = 0
            For Each frmCurrent In SPSM.g_frmMDI.MdiChildren
                If TypeOf (frmCurrent) Is ParameterEditor AndAlso (frmCurrent IsNot Me OrElse e.Cancel) Then
                    intCounter = intCounter + 1
                End If
            Next

            If intCounter = 0 Then
                SPSM.g_frmMDI.tbrUndo.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + System.Environment.NewLine + ex.StackTrace, _
                         SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Losing focus validates the value and then commits any open grid cell edit.
    ''' </summary>
    Private Sub ParameterEditor_Leave(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles Me.Leave
        ValidateValue()
        EndEditGrdValues()
    End Sub

    ''' <summary>
    ''' Runs on both Enter and Activated, so the MDI toolbar follows whichever editor has focus.
    ''' Undo is enabled only when this editor's undo stack has entries, copy and paste are always
    ''' enabled, and table copy and paste only for grid types.
    ''' </summary>
    Private Sub ParameterEditor_Enter(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles Me.Enter, Me.Activated
        If m_objPreviousParameterValues.Count > 0 Then
            Call m_objMDIParent.EnableDisableUndo(True)
        Else
            Call m_objMDIParent.EnableDisableUndo(False)
        End If
        Call m_objMDIParent.EnableDisableCopyPaste(True)

        Select Case m_objParameter.ParmType
            Case SPSM.g_enuParmType.vector, SPSM.g_enuParmType.table, SPSM.g_enuParmType.lookup_xy, SPSM.g_enuParmType.lookup_slope
                Call m_objMDIParent.EnableDisableCopyPasteTable(True)
            Case Else
                Call m_objMDIParent.EnableDisableCopyPasteTable(False)
        End Select

        ' The MDI parent keeps the focused parameter's name in m_TopicName.
        m_objMDIParent.m_TopicName = m_objParameter.Name
    End Sub

    ''' <summary>
    ''' Reloads the display after the parameter may have been replaced in the simulation. Only the
    ''' parts that differ are updated, and the window is marked changed when any part did.
    ''' Validation stays off for the whole run and is turned back on in Finally, even after an
    ''' error.
    ''' </summary>
    Public Sub RefreshValues()
        Try
            m_blnNoValidation = True
            ' The parameter is looked up again by name in the collection of its category, since
            ' the held reference may no longer be the object the simulation holds. A category not
            ' listed here keeps the old object.
            Select Case m_objParameter.Category
                Case SPSM.g_enuParameterCategory.ControlParameter
                    m_objParameter = m_objSimulation.ControlParameters.Item(m_objParameter.Name)
                Case SPSM.g_enuParameterCategory.AdjustmentParameter
                    m_objParameter = m_objSimulation.AdjustmentParameters.Item(m_objParameter.Name)
                Case SPSM.g_enuParameterCategory.BaseTaxTransferParameter
                    m_objParameter = m_objSimulation.BaseTaxTransferParameters.Item(m_objParameter.Name)
                Case SPSM.g_enuParameterCategory.VariantTaxTransferParameter
                    m_objParameter = m_objSimulation.VariantTaxTransferParameters.Item(m_objParameter.Name)
            End Select

            'Only if the value has changed. Same with source and update fields.
            If txtSource.Text = "" Then
                ' An empty source box is hidden together with its label, so it stays empty and
                ' hidden on later refreshes.
                txtSource.Visible = False
                lblSourcelbl.Visible = False
            Else
                ' The box is compared with Source but ends up showing SourceENG for interface
                ' language "EN" and SourceFRE for any other language. The box therefore counts as
                ' unchanged only when its text equals Source.
                If txtSource.Text <> m_objParameter.Source Then
                    txtSource.Text = m_objParameter.Source
                    If SPSM.g_strInterfaceLanguage.Trim.ToUpper = "EN" Then
                        txtSource.Text = m_objParameter.SourceENG
                    Else
                        txtSource.Text = m_objParameter.SourceFRE
                    End If
                    MarkAsChanged()
                End If
            End If

            ' The update box follows the same rule as the source box: hidden when empty, otherwise
            ' refreshed only when it differs.
            If txtUpdate.Text = "" Then
                txtUpdate.Visible = False
                lblUpdatelbl.Visible = False
            Else
                If txtUpdate.Text <> m_objParameter.Update Then
                    txtUpdate.Text = m_objParameter.Update
                    MarkAsChanged()
                End If
            End If

            ' Grid types are reloaded from the value string only when it differs from
            ' m_strPreviousValue, which is then updated so that the next refresh skips the reload.
            Select Case m_objParameter.ParmType
                Case SPSM.g_enuParmType.vector, SPSM.g_enuParmType.table, SPSM.g_enuParmType.lookup_xy, SPSM.g_enuParmType.lookup_slope
                    If m_strPreviousValue <> m_objParameter.Value Then
                        InsertDatagridValues(m_objParameter.Value)
                        m_strPreviousValue = m_objParameter.Value
                        MarkAsChanged()
                    End If
                Case SPSM.g_enuParmType.scalar
                    ' A flag is shown as a check box, ticked only for the value "1" and set on
                    ' every refresh. Other scalars go to the text box only when the value changed.
                    If m_objParameter.IsFlag = "true" Then
                        chkValue.Checked = (m_objParameter.Value = "1")
                    Else
                        If m_strPreviousValue <> m_objParameter.Value Then
                            txtNewValue.Text = m_objParameter.Value
                        End If
                    End If
                    ' m_strPreviousValue is updated after the text box check above, because that
                    ' check needs the old value.
                    If m_strPreviousValue <> m_objParameter.Value Then
                        m_strPreviousValue = m_objParameter.Value
                        MarkAsChanged()
                    End If
                Case SPSM.g_enuParmType.unknown
                Case Else
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + System.Environment.NewLine + ex.StackTrace, _
                         SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
        Finally
            m_blnNoValidation = False
        End Try
    End Sub

    ''' <summary>Updates the ParameterEditor after a new parameter value is read from the simpar.dat file</summary>
    ''' <param name="ParmName">The Parameter name. By passing this name, we insure that we are looking for the correct instance
    ''' of ParmEdit. This method is called from MDI.ReloadParameters when iterating through the MDI's MdiChildren property.</param>
    Public Sub RefreshValuesFromMDI(ByVal ParmName As String)
        ' Follows the same steps as RefreshValues; only the control-parameter lookup differs.
        Try
            m_blnNoValidation = True

            'We need to reget the objParam object in case this parameter is changed within another TTD
            Select Case m_objParameter.Category
                Case SPSM.g_enuParameterCategory.ControlParameter
                    ' Control parameters are taken from the MDI parent's simulation using the
                    ' ParmName argument. The other categories use this editor's m_objSimulation
                    ' and the stored name.
                    With CType(Me.MdiParent, MDI)
                        m_objParameter = .m_objSimulation.ControlParameters.Item(ParmName)
                    End With
                Case SPSM.g_enuParameterCategory.AdjustmentParameter
                    m_objParameter = m_objSimulation.AdjustmentParameters.Item(m_objParameter.Name)
                Case SPSM.g_enuParameterCategory.BaseTaxTransferParameter
                    m_objParameter = m_objSimulation.BaseTaxTransferParameters.Item(m_objParameter.Name)
                Case SPSM.g_enuParameterCategory.VariantTaxTransferParameter
                    m_objParameter = m_objSimulation.VariantTaxTransferParameters.Item(m_objParameter.Name)
            End Select


            'Only if the value has changed. Same with source and update fields.
            If txtSource.Text = "" Then
                txtSource.Visible = False
                lblSourcelbl.Visible = False
            Else
                If txtSource.Text <> m_objParameter.Source Then
                    txtSource.Text = m_objParameter.Source
                    If SPSM.g_strInterfaceLanguage.Trim.ToUpper = "EN" Then
                        txtSource.Text = m_objParameter.SourceENG
                    Else
                        txtSource.Text = m_objParameter.SourceFRE
                    End If
                    MarkAsChanged()
                End If
            End If

            If txtUpdate.Text = "" Then
                txtUpdate.Visible = False
                lblUpdatelbl.Visible = False
            Else
                If txtUpdate.Text <> m_objParameter.Update Then
                    txtUpdate.Text = m_objParameter.Update
                    MarkAsChanged()
                End If
            End If

            ' The value refresh follows RefreshValues: grids and the text box change only when the
            ' value differs, and the flag check box is set every time.
            Select Case m_objParameter.ParmType
                Case SPSM.g_enuParmType.vector, SPSM.g_enuParmType.table, SPSM.g_enuParmType.lookup_xy, SPSM.g_enuParmType.lookup_slope
                    If m_strPreviousValue <> m_objParameter.Value Then
                        InsertDatagridValues(m_objParameter.Value)
                        m_strPreviousValue = m_objParameter.Value
                        MarkAsChanged()
                    End If
                Case SPSM.g_enuParmType.scalar
                    If m_objParameter.IsFlag = "true" Then
                        chkValue.Checked = (m_objParameter.Value = "1")
                    Else
                        If m_strPreviousValue <> m_objParameter.Value Then
                            txtNewValue.Text = m_objParameter.Value
                        End If
                    End If
                    If m_strPreviousValue <> m_objParameter.Value Then
                        m_strPreviousValue = m_objParameter.Value
                        MarkAsChanged()
                    End If
                Case SPSM.g_enuParmType.unknown
                Case Else
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + System.Environment.NewLine + ex.StackTrace, _
                         SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
        Finally
            m_blnNoValidation = False
        End Try
    End Sub

    ''' <summary>
    ''' Pops the latest saved "field=value" entry and restores that field. For example,
    ''' "txtNewValue=3.5" puts 3.5 in the text box and in m_strPreviousValue. Validation is off
    ''' while restoring, so a grid reload is not checked again.
    ''' </summary>
    Public Function UndoParameterEdit() As String
        Dim strField As String
        Dim strOrig As String
        Dim strNewValue As String
        Try
            m_blnNoValidation = True

            If m_objPreviousParameterValues.Count > 0 Then
                strOrig = CStr(m_objPreviousParameterValues.Pop())

                ' Emptying the stack disables the MDI undo command straight away, before the field
                ' is restored.
                If m_objPreviousParameterValues.Count = 0 Then
                    m_objMDIParent.EnableDisableUndo(False)
                End If

                ' The entry is split at "="; element 0 names the control and element 1 is the
                ' value to restore.
                strField = strOrig.Split("="c)(0)
                strNewValue = strOrig.Split("="c)(1)

                Select Case strField
                    Case "txtSource"
                        txtSource.Text = strNewValue
                        m_strPreviousSource = strNewValue
                    Case "txtUpdate"
                        txtUpdate.Text = strNewValue
                        m_strPreviousUpdate = strNewValue
                    Case "txtNewValue"
                        txtNewValue.Text = strNewValue
                        m_strPreviousValue = strNewValue
                        ' Restoring the scalar text also refreshes the flag display through
                        ' UpdateFlag.
                        UpdateFlag()
                    Case "grdValues"
                        InsertDatagridValues(strNewValue)
                        m_strPreviousValue = strNewValue
                End Select
                ' MarkAsChanged runs for any popped entry, even one whose field name matches no
                ' case.
                Call MarkAsChanged()
            End If

            m_blnNoValidation = False
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name + ": " + ex.Message + System.Environment.NewLine + ex.StackTrace, _
                         SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the shown value in the parameter's display format. Scalars are formatted from the
    ''' parameter or the text box. Grid types are formatted through a copy of the parameter, so
    ''' m_objParameter keeps its value, and the result is then loaded back into the grid.
    ''' </summary>
    Public Sub FormatValue()
        Dim objFormatter As SPSM.ParameterFormatterOne = New SPSM.ParameterFormatterOne
        Dim strNewText As String
        If m_objParameter.ParmType = SPSM.g_enuParmType.scalar Then
            'For scalars (string, double, integer, integer flag, integer option) 
            If m_objParameter.DataType = "string" Then
                ' A string is formatted from the stored parameter, not from the text box, and the
                ' result replaces the box text.
                strNewText = ParameterFormatterOne.FormatString(m_objParameter)
                If strNewText.Trim <> CStr(txtNewValue.Text).Trim Then
                End If
                txtNewValue.Text = strNewText
            ElseIf m_objParameter.IsFlag <> "true" Then
                If m_objParameter.DataType.Trim.ToUpper = "DOUBLE" Then
                    ' A non-flag double is formatted from the box text, with Width0 and Prec0
                    ' parsed as integers. Integer.Parse throws if either of them is not numeric,
                    ' and this method has no handler for that.
                    strNewText = ParameterFormatterOne.FormatDouble("DOUBLE", txtNewValue.Text, Integer.Parse(m_objParameter.Width0), Integer.Parse(m_objParameter.Prec0))
                    If strNewText.Trim <> CStr(txtNewValue.Text).Trim Then
                    End If
                    txtNewValue.Text = strNewText
                ElseIf m_objParameter.DataType.Trim.ToUpper = "INTEGER" Then
                End If
            End If
        ElseIf grdValues.Visible Then
            'For vectors/tables/lookups
            If Not EndEditGrdValues() Then
                ' A pending cell edit is committed first. If EndEditGrdValues reports failure, the
                ' grid is left as it is.
                Exit Sub
            End If

            Dim dtTableData As DataTable
            ' The DataTable behind the grid's DataView holds the edited cells.
            dtTableData = CType(grdValues.DataSource, DataView).Table
            Dim objParam As SPSM.Parameter = New SPSM.Parameter

            ' The copy takes the grid contents as its Value, so formatting works on the edited
            ' table and leaves m_objParameter unchanged.
            objParam.CopyFrom(m_objParameter)

            objParam.Value = TableValuesToString(dtTableData)
            Select Case m_objParameter.ParmType
                Case SPSM.g_enuParmType.lookup_slope
                    strNewText = ParameterFormatterOne.FormatLookupSlope(objParam)
                    InsertDatagridValues(strNewText)
                    ' After the reload the grid is bound again to m_dtValue's default view, so it
                    ' shows the reformatted table.
                    grdValues.DataSource = m_dtValue.DefaultView

                Case SPSM.g_enuParmType.lookup_xy
                    strNewText = ParameterFormatterOne.FormatLookupXY(objParam)
                    InsertDatagridValues(strNewText)
                    grdValues.DataSource = m_dtValue.DefaultView

                Case SPSM.g_enuParmType.table
                    strNewText = ParameterFormatterOne.FormatTable(objParam)
                    InsertDatagridValues(strNewText)
                    grdValues.DataSource = m_dtValue.DefaultView

                Case SPSM.g_enuParmType.vector
                    ' Vectors are formatted from m_objParameter itself, and the result is stored
                    ' in its Value; the grid is not reloaded in this branch.
                    m_objParameter.Value = ParameterFormatterOne.FormatVector(m_objParameter)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Handles a change of the BASMETH or VARMETH parameter</summary>
    Friend Function RestartDueToBasmethVarmethChange() As Boolean
        ' Applies a new BASMETH or VARMETH value typed in the text box. The result is True only
        ' when the new value was stored. The base/variant change is signalled whenever the typed
        ' value differs from the stored one, even when the value was refused.
        Dim blnRestartDueToBASMETHchange As Boolean = False
        Dim blnOutput As Boolean = False
        ' BASMETH is handled only when the trimmed text differs from the stored value.
        If m_objParameter.Name = "BASMETH" AndAlso m_objParameter.Value <> txtNewValue.Text.Trim Then
            blnRestartDueToBASMETHchange = True

            ' The trimmed text is converted to g_BaseVariantValue for the MDI display before any
            ' check. So "3" sets the display even if GLASSEXE is then found missing.
            SPSM.g_frmMDI.DisplayBase = CType(CStr(txtNewValue.Text.Trim), SPSM.g_BaseVariantValue)

            Select Case txtNewValue.Text.Trim

                ' Each accepted case stores the untrimmed text, sets g_intBASMETH to its integer
                ' value and calls UpdateBASMETH. Values other than 0 to 3 store nothing.
                Case "0"
                    MessageBox.Show(SPSM.g_objResources.GetString("PED_BASMETH_0"), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    m_objParameter.Value = txtNewValue.Text
                    blnOutput = True
                    g_intBASMETH = CInt(m_objParameter.Value)
                    SPSM.g_frmMDI.UpdateBASMETH()

                Case "1"
                    MessageBox.Show(SPSM.g_objResources.GetString("PED_BASMETH_1"), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Dim objParmtemp As SPSM.Parameter
                    ' Method 1 needs the INPBASMRS control parameter with a value. If that
                    ' parameter is absent, nothing is stored and no message is shown.
                    objParmtemp = m_objSimulation.ControlParameters("INPBASMRS")
                    If Not IsNothing(objParmtemp) Then
                        If IsNothing(objParmtemp.Value) Then
                            MessageBox.Show(SPSM.g_objResources.GetString("PED_BASMETH_INPBASMRS_NOT_SET"))
                        Else
                            m_objParameter.Value = txtNewValue.Text
                            blnOutput = True
                            g_intBASMETH = CInt(m_objParameter.Value)
                            SPSM.g_frmMDI.UpdateBASMETH()
                        End If
                    End If
                    objParmtemp = Nothing

                Case "2"
                    ' Method 2 is accepted without any message.
                    m_objParameter.Value = txtNewValue.Text
                    g_intBASMETH = CInt(m_objParameter.Value)
                    blnOutput = True
                    SPSM.g_frmMDI.UpdateBASMETH()

                Case "3"
                    Dim objParmtemp As SPSM.Parameter
                    ' Method 3 needs GLASSEXE with a value. A missing parameter and a missing
                    ' value both show the same message and store nothing.
                    objParmtemp = m_objSimulation.ControlParameters("GLASSEXE")
                    If Not IsNothing(objParmtemp) Then
                        If IsNothing(objParmtemp.Value) Then
                            MessageBox.Show(SPSM.g_objResources.GetString("PED_BASMETH_GLASS_NOT_SET"))
                        Else
                            m_objParameter.Value = txtNewValue.Text
                            g_intBASMETH = CInt(m_objParameter.Value)
                            blnOutput = True
                            SPSM.g_frmMDI.UpdateBASMETH()
                        End If
                    Else
                        MessageBox.Show(SPSM.g_objResources.GetString("PED_BASMETH_GLASS_NOT_SET"))
                    End If
                    objParmtemp = Nothing
            End Select

        End If

        ' VARMETH is processed even when the text equals the stored value; only the change signal
        ' depends on a difference.
        If Me.m_objParameter.Name = "VARMETH" Then
            If m_objParameter.Value <> txtNewValue.Text.Trim Then
                blnRestartDueToBASMETHchange = True
            End If
            SPSM.g_frmMDI.DisplayVariant = CType(CStr(txtNewValue.Text.Trim), SPSM.g_BaseVariantValue)
            Select Case txtNewValue.Text.Trim
                Case "0"
                    MessageBox.Show(SPSM.g_objResources.GetString("PED_VARMETH_0"), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    m_objParameter.Value = txtNewValue.Text
                    blnOutput = True
                    g_intVARMETH = CInt(m_objParameter.Value)
                    SPSM.g_frmMDI.UpdateVARMETH()

                ' Value 1 stores nothing here, so the function returns False for it and
                ' m_objParameter.Value keeps its old value.
                Case "1"
                    'Handled GROWINT Option at Variant simulation time.

                Case "2"
                    m_objParameter.Value = txtNewValue.Text
                    blnOutput = True
                    g_intVARMETH = CInt(m_objParameter.Value)
                    SPSM.g_frmMDI.UpdateVARMETH()

                Case "3"
                    Dim objParmtemp As SPSM.Parameter
                    objParmtemp = m_objSimulation.ControlParameters("GLASSEXE")
                    If Not IsNothing(objParmtemp) Then
                        If IsNothing(objParmtemp.Value) Then
                            MessageBox.Show(SPSM.g_objResources.GetString("PED_VARMETH_GLASS_NOT_SET"))
                        Else
                            m_objParameter.Value = txtNewValue.Text
                            blnOutput = True
                            g_intVARMETH = CInt(m_objParameter.Value)
                            SPSM.g_frmMDI.UpdateVARMETH()
                        End If
                    Else
                        MessageBox.Show(SPSM.g_objResources.GetString("PED_VARMETH_GLASS_NOT_SET"))
                    End If
                    objParmtemp = Nothing
            End Select

        End If
        ' The MDI parent is told of the change once, after either parameter has been handled.
        If blnRestartDueToBASMETHchange Then
            SPSM.g_frmMDI.BaseVariantChanged()
        End If
        Return blnOutput
    End Function

End Class
