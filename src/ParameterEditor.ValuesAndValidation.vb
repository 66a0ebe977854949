' Holds the editor form's value handling: ValidateValue takes the user's edit from the scalar text
' box or the table grid, writes it into m_objParameter, runs the type-specific
' SPSM.ParameterValidator check and, when the value is valid, calls MarkAsChanged. MarkAsChanged
' pushes the value into the parameter tree and adds or removes a trailing asterisk on the window
' title and m_strParmName; ChangesSaved strips that marker again after a save. CreateDataTable
' builds the column layout of m_dtValue for the parameter type and must run before
' InsertDatagridValues, which fills that layout from a comma and semicolon string and binds the
' grid to it. GetParameterValue does the reverse and flattens the rows back into that string
' format. Several steps raise m_blnNoValidation while they change the text box or grid themselves,
' and lower it afterwards.
#Region "Imports Statements"

Imports System
Imports System.Object
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Text
Imports System.Collections
Imports System.Text.RegularExpressions

#End Region

Partial Public Class ParameterEditor
    Inherits System.Windows.Forms.Form

#Region "Form Variables"

#End Region

#Region "Validate, close and save"

    ''' <summary>
    ''' Commits the current edit and sets m_IsParameterValid. A scalar is checked by
    ''' ValidateNewValue before it is stored, while a table ends and accepts the pending grid edit
    ''' into m_dtValue. Rejections show a message box and exceptions are caught and shown rather
    ''' than rethrown.
    ''' </summary>
    Public Sub ValidateValue()
        Try
            'check if the exiting due to an error as such, 
            'no need to execute the rest of the functions 
            If SPSM.g_blnClosingApp = True Then
                Return
            End If

            ' Scalar parameters are edited in txtNewValue, and every other ParmType is edited in
            ' grdValues.
            If (m_objParameter.ParmType = SPSM.g_enuParmType.scalar) Then
                ' A failed check falls to the Else branch below, which restores the stored text
                ' and returns before the validator runs.
                If ValidateNewValue(txtNewValue.Text, m_objParameter, False) Then

                    ' For BASMETH/VARMETH check if restart or glass box hint needs to be shown.
                    If (m_objParameter.Name = "BASMETH") Then
                        ' BASMETH accepts only 0 to 3, and any other text is silently replaced by
                        ' the stored value. This branch does not assign m_objParameter.Value
                        ' itself; the change is left to RestartDueToBasmethVarmethChange.
                        If (txtNewValue.Text = "0" Or txtNewValue.Text = "1" Or txtNewValue.Text = "2" Or txtNewValue.Text = "3") Then
                            If txtNewValue.Text = "3" Then  ' Glass box
                                ' Value 3 needs the GLASSEXE control parameter to exist with a
                                ' non-empty value. For example, BASMETH "3" with GLASSEXE "" shows
                                ' the message and puts the old text back.
                                Dim objGlassexe As SPSM.Parameter = m_objSimulation.ControlParameters("GLASSEXE")
                                ' AndAlso short-circuits, so Value is not read when the lookup
                                ' returned Nothing.
                                If Not IsNothing(objGlassexe) AndAlso Not objGlassexe.Value = "" Then
                                    RestartDueToBasmethVarmethChange()
                                Else
                                    ' a flameman executable needs to specified under GLASSEXE if the BASMETH = 3  
                                    MessageBox.Show(g_objResources.GetString("SIMMGT_GLASS_BOX_MUST_SPECIFY"))
                                    ' The flag is raised only for the programmatic text assignment
                                    ' and lowered straight after it.
                                    m_blnNoValidation = True
                                    txtNewValue.Text = m_objParameter.Value
                                    m_blnNoValidation = False
                                End If
                            Else
                                RestartDueToBasmethVarmethChange()
                            End If
                        Else
                            m_blnNoValidation = True
                            txtNewValue.Text = m_objParameter.Value
                            m_blnNoValidation = False
                        End If
                    ElseIf (m_objParameter.Name = "VARMETH") Then
                        ' VARMETH accepts 0, 2 and 3 but not 1, unlike BASMETH, so an entry of "1"
                        ' is reverted to the stored value without a message.
                        If (txtNewValue.Text = "0" Or txtNewValue.Text = "2" Or txtNewValue.Text = "3") Then
                            If txtNewValue.Text = "3" Then  ' Glass box
                                Dim objGlassexe As SPSM.Parameter = m_objSimulation.ControlParameters("GLASSEXE")
                                If Not IsNothing(objGlassexe) AndAlso Not objGlassexe.Value = "" Then
                                    RestartDueToBasmethVarmethChange()
                                Else
                                    ' a flameman executable needs to specified under GLASSEXE if the VARMETH = 3  
                                    MessageBox.Show(g_objResources.GetString("SIMMGT_GLASS_BOX_MUST_SPECIFY"))
                                    m_blnNoValidation = True
                                    txtNewValue.Text = m_objParameter.Value
                                    m_blnNoValidation = False
                                End If
                            Else
                                RestartDueToBasmethVarmethChange()
                            End If
                        Else
                            m_blnNoValidation = True
                            txtNewValue.Text = m_objParameter.Value
                            m_blnNoValidation = False
                        End If
                    Else
                        ' Only parameters other than BASMETH and VARMETH receive the text directly
                        ' here.
                        m_objParameter.Value = txtNewValue.Text
                    End If
                Else
                    ' ValidateNewValue has already shown its own message. The text is reset and
                    ' the method returns, so neither the validator nor MarkAsChanged runs.
                    m_blnNoValidation = True
                    txtNewValue.Text = m_objParameter.Value
                    m_blnNoValidation = False
                    Return
                End If
            Else    'table
                ' Row count of the bound source. It stays 0 when the grid source is neither a
                ' DataView nor a DataSet, and that skips the commit below.
                Dim intNumOfRows As Integer

                If TypeOf grdValues.DataSource Is DataView Then
                    intNumOfRows = CType(grdValues.DataSource, DataView).Count
                ElseIf TypeOf grdValues.DataSource Is System.Data.DataSet Then
                    intNumOfRows = CType(grdValues.DataSource, System.Data.DataSet).Tables(0).DefaultView.Count
                End If

                ' Empty cells of the current grid row are filled with "0" before committing, so
                ' that row never gives an empty field in the flattened value.
                If intNumOfRows <> 0 Then   'add "0" for values(null) at the end of user editing
                    ' Despite its name the loop variable is a column, and its Ordinal addresses
                    ' one cell of the current row.
                    For Each objRowSelected As DataColumn In m_dtValue.Columns
                        If (grdValues.Item(grdValues.CurrentRowIndex, objRowSelected.Ordinal) Is DBNull.Value) Then
                            grdValues.Item(grdValues.CurrentRowIndex, objRowSelected.Ordinal) = "0"
                        End If
                    Next

                    'Commit the changes made to previous selected row
                    m_dtValue.DefaultView(grdValues.CurrentCell.RowNumber).EndEdit()
                    'make the DataTable gets the values from the existing DataGrid
                    m_dtValue.AcceptChanges()

                    ' The parent's unsaved-changes flag is reset once the row edits have been
                    ' accepted into m_dtValue.
                    m_objMDIParent.m_blnUnsavedChanges = False

                    'Save new number of rows to parameter object
                    m_objParameter.Rows = CStr(m_dtValue.Rows.Count)
                End If
            End If

            'Check the validate of the value according to the selected parameter type
            Dim objParameterValidator As New SPSM.ParameterValidator

            'Check if the parameter is a Flag parameter 
            If m_objParameter.IsFlag.Trim.ToUpper = "TRUE" Then
                ' Flag parameters use IsValidFlag whatever their ParmType. The comparison trims
                ' and upper-cases, so " true" and "True" both count.
                m_IsParameterValid = objParameterValidator.IsValidFlag(m_objParameter)
            Else
                ' A ParmType not listed here leaves m_IsParameterValid as it was after the
                ' previous call.
                Select Case m_objParameter.ParmType
                    Case SPSM.g_enuParmType.scalar      'validate scalar value
                        m_IsParameterValid = objParameterValidator.IsValidScalar(m_objParameter)
                    Case SPSM.g_enuParmType.lookup_slope    'validate lookup table
                        m_IsParameterValid = objParameterValidator.IsValidLookupSlope(m_objParameter)
                    Case SPSM.g_enuParmType.lookup_xy   'validate lookup table
                        m_IsParameterValid = objParameterValidator.IsValidLookupXY(m_objParameter)
                    Case SPSM.g_enuParmType.table       'validate table
                        m_IsParameterValid = objParameterValidator.IsValidTable(m_objParameter)
                    Case SPSM.g_enuParmType.vector      'validate vector 
                        m_IsParameterValid = objParameterValidator.IsValidVector(m_objParameter)
                End Select
            End If

            ' On success the change is recorded by MarkAsChanged. On failure the validator's own
            ' text and header are shown, and the parameter keeps whatever was written into it
            ' above.
            If m_IsParameterValid = True Then
                'Mark parameter as changed (asterix)
                MarkAsChanged()
            Else
                'Display error message
                Dim strErrorMsg, strErrorMsgHeader As String
                strErrorMsg = objParameterValidator.ErrorMessage()
                strErrorMsgHeader = objParameterValidator.ErrorMessageHeader()
                MessageBox.Show(strErrorMsg, strErrorMsgHeader, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            ' Errors are reported with the failing method name and stack trace and are not
            ' rethrown, so the caller carries on as if the call had returned.
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine _
                                           & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the unsaved marker after a save. TrimEnd removes every trailing asterisk, not just
    ''' one, and the title is trimmed only when the stored name carries the marker.
    ''' </summary>
    Public Sub ChangesSaved()
        Try
            If m_strParmName.EndsWith("*") Then
                m_strParmName = m_strParmName.TrimEnd("*"c)
                Me.Text = Me.Text.TrimEnd("*"c)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine _
                                           & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub
#End Region

#Region "Value and Table handling Functions"

    ''' <summary>
    ''' Create DataTable format
    ''' </summary>
    ''' <remarks>Create DataTable format for different parameter types</remarks>
    Private Function CreateDataTable() As Boolean
        ' Rebuilds m_dtValue from scratch with string value columns, so earlier rows are dropped
        ' and InsertDatagridValues must fill it afterwards. The function returns True only if the
        ' whole layout was built; on an exception it shows the error and returns False.
        ' m_blnNoValidation is held for the whole build and lowered in Finally.
        Try
            Dim objColumnHeader As DataColumn
            Dim intIndex, intFirstCol, intLastCol As Integer
            m_blnNoValidation = True
            CreateDataTable = False

            m_dtValue = New DataTable
            intFirstCol = 0
            intLastCol = 0

            Select Case m_objParameter.ParmType
                Case SPSM.g_enuParmType.lookup_xy, SPSM.g_enuParmType.lookup_slope
                    m_blnHasRowHeader = False
                    intFirstCol = 0
                    ' Cols is held as text and converted. For example, Cols "3" gives columns 0 to
                    ' 2 named X, Y and Slope, and a fourth column would be named "4" from intIndex
                    ' + 1.
                    intLastCol = (CType(m_objParameter.Cols, Integer) - 1)

                    For intIndex = intFirstCol To intLastCol
                        objColumnHeader = New DataColumn
                        objColumnHeader.DataType = System.Type.GetType("System.String")
                        Select Case intIndex
                            Case 0
                                objColumnHeader.ColumnName = "X"
                            Case 1
                                objColumnHeader.ColumnName = "Y"
                            Case 2
                                objColumnHeader.ColumnName = "Slope"
                            Case Else
                                objColumnHeader.ColumnName = CStr(intIndex + 1)
                        End Select
                        m_dtValue.Columns.Add(objColumnHeader)
                    Next

                    ' These lines need at least 3 columns for lookup_xy and 2 for lookup_slope.
                    ' With fewer columns the indexer throws, the catch reports it and the function
                    ' returns False.
                    If m_objParameter.ParmType = SPSM.g_enuParmType.lookup_xy Then
                        'Users can not edit slope value if lookupxy is selected 
                        m_dtValue.Columns(2).ReadOnly = True
                    End If
                    If m_objParameter.ParmType = SPSM.g_enuParmType.lookup_slope Then
                        'Users can not edit Y value if lookupslope is selected 
                        m_dtValue.Columns(1).ReadOnly = True
                    End If

                ' A non-empty ColumnClass adds a read-only, blank-named first column for row
                ' labels and shifts the value columns right by one. For example, Cols "2" then
                ' gives ordinals 0 to 2: " ", label 0 and label 1.
                Case SPSM.g_enuParmType.vector, SPSM.g_enuParmType.table
                    If (m_objParameter.ColumnClass <> "") Then
                        m_blnHasRowHeader = True
                        objColumnHeader = New DataColumn
                        objColumnHeader.ColumnName = " "
                        objColumnHeader.ReadOnly = True
                        m_dtValue.Columns.Add(objColumnHeader)
                        intFirstCol = 1
                        intLastCol = CType(m_objParameter.Cols, Integer)
                    Else
                        m_blnHasRowHeader = False
                        intFirstCol = 0
                        intLastCol = (CType(m_objParameter.Cols, Integer) - 1)
                    End If

                    For intIndex = intFirstCol To intLastCol
                        objColumnHeader = New DataColumn
                        objColumnHeader.DataType = System.Type.GetType("System.String")
                        If m_blnHasRowHeader Then
                            ' Labels come from GetColumnLabel with a zero-based index counted from
                            ' the first value column, so the row-header column uses no index.
                            ' DataTable column names must be unique, so two equal labels make Add
                            ' throw.
                            objColumnHeader.ColumnName = CStr(m_objSimulation.GetColumnLabel(m_objParameter.ColumnClass, CStr(intIndex - intFirstCol)))
                        Else
                            objColumnHeader.ColumnName = CStr(intIndex + 1)
                        End If
                        m_dtValue.Columns.Add(objColumnHeader)
                    Next

            End Select

            ' These comparisons are exact and case-sensitive, so "True" does not lock the view.
            ' The IsFlag check in ValidateValue, by contrast, ignores case.
            If m_objParameter.IsNoChanges = "true" Then
                'Users can not edit values if IsNoChanges = true 
                m_dtValue.DefaultView.AllowEdit = False
            End If

            ' Only the DefaultView is restricted, and InsertDatagridValues binds the grid to that
            ' same view, so the restriction reaches the user.
            If m_objParameter.IsFixed() = "true" Then
                'Users can not insert or delete row if IsFixed = true
                m_dtValue.DefaultView.AllowNew = False
                m_dtValue.DefaultView.AllowDelete = False
            End If

            CreateDataTable = True
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine _
                                           & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        Finally
            ' Finally lowers the flag even when building the layout failed.
            m_blnNoValidation = False
        End Try
    End Function

    ''' <summary>
    ''' insert the values to datagrid according to different parameter types 
    ''' </summary>
    ''' <param name="tableValues"></param>
    ''' <remarks></remarks>
    Private Sub InsertDatagridValues(ByVal tableValues As String)

        ' Parses tableValues into rows of the layout built by CreateDataTable. A vector is
        ' comma-separated with one value per row in column 0, and other types are
        ' semicolon-separated rows of comma-separated cells. For example, "1,2;3,4" with Cols "2"
        ' and no row header gives the rows (1,2) and (3,4).
        Dim intFirstCol, intLastCol, intNumOfCol, intIndex, intNumOfElement As Integer
        Dim objDataRow As DataRow
        Dim strIndex As String

        intFirstCol = 0
        intNumOfElement = 0

        Try
            m_blnNoValidation = True
            ' Mono's grid moves to a new first row before it knows of it, and then no cell can be
            ' chosen: it is unbound while the rows are replaced, and bound again below.
            grdValues.DataSource = Nothing
            ' Clear removes the rows but keeps the columns built by CreateDataTable.
            m_dtValue.Clear()

            If m_objParameter.ParmType = SPSM.g_enuParmType.vector Then
                ' The whole string loses its leading spaces, but the single elements do not, so
                ' "1, 2" stores " 2" in the second row.
                For intIndex = 0 To tableValues.TrimStart.Split(","c).Length - 1
                    objDataRow = m_dtValue.NewRow()
                    objDataRow(0) = tableValues.TrimStart.Split(","c)(intIndex)

                    m_dtValue.Rows.Add(objDataRow)
                Next intIndex
            Else
                For intNumOfCol = 0 To tableValues.TrimStart.Split(";"c).Length - 1
                    strIndex = tableValues.TrimStart.Split(";"c)(intNumOfCol)
                    objDataRow = m_dtValue.NewRow()   'Create a new row

                    If m_blnHasRowHeader Then
                        'Set the row header label
                        objDataRow(0) = CStr(m_objSimulation.GetColumnLabel(m_objParameter.RowClass, CStr(intNumOfCol)))
                        intFirstCol = 1
                        intLastCol = CType(m_objParameter.Cols, Integer)
                    Else
                        intFirstCol = 0
                        intLastCol = (CType(m_objParameter.Cols, Integer) - 1)
                    End If

                    'Insert Values to new rows
                    For intIndex = intFirstCol To intLastCol
                        ' Each row needs at least Cols cells. A shorter row makes the index throw,
                        ' which stops filling and keeps the rows already added. Extra cells are
                        ' ignored, so with Cols "2" the row "5,6,7" stores 5 and 6.
                        objDataRow(intIndex) = strIndex.TrimStart.Split(","c)(intIndex - intFirstCol)
                    Next
                    m_dtValue.Rows.Add(objDataRow)
                Next intNumOfCol
            End If
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine _
                                           & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        Finally
            ' Rebinding in Finally attaches the grid even after a parse error, and it then shows
            ' whatever rows were added.
            grdValues.DataSource = m_dtValue.DefaultView
            m_blnNoValidation = False
        End Try
    End Sub

    ''' <summary>
    ''' To get column width
    ''' </summary>
    ''' <param name="col">col as intger for  reference</param>
    ''' <param name="MinWidth">the value of MinWidth</param>
    ''' <remarks>
    ''' Sets the width of the specified DataGridTableStyle.GridColumnStyles
    ''' element in pixels according to the maximum characters length of the 
    ''' column in datatable.
    ''' </remarks>
    Private Sub SizeColumnToFitContent(ByVal col As Integer, ByVal MinWidth As Integer)
        ' Measures the header caption and each cell of column col in the form's font, laid out
        ' within 250 pixels, and sets the grid column style to the widest result plus 10. A
        ' nonzero MinWidth skips measuring and uses that width directly. The table style is looked
        ' up by m_dtValue's TableName, so a style with that mapping name must exist.
        Dim objGraphic As Graphics = Nothing
        Try
            'Create a graphics objects
            objGraphic = System.Drawing.Graphics.FromHwnd(Me.Handle)

            'Maximum column width allowed
            Dim intMaxColumnWidth As Integer = 250

            'Get the number of row
            Dim intRowNum As Integer = m_dtValue.Rows.Count

            'Make a generic string format object
            Dim objStringFormat As New StringFormat( _
                StringFormat.GenericTypographic)

            Dim fltCurrentColumnWidth As Single = 0
            Dim fltNewColumnWidth As Single = 0


            Dim objDataGridTableStyle As DataGridTableStyle = _
                grdValues.TableStyles(m_dtValue.TableName)

            'To skip the hidden column which the width = 0
            If objDataGridTableStyle.GridColumnStyles(col).Width = 0 Then
                Return
            End If

            If MinWidth = 0 Then
                'Get column header width
                fltCurrentColumnWidth = objGraphic.MeasureString( _
                    m_dtValue.Columns(col).Caption, Me.Font, _
                    intMaxColumnWidth, objStringFormat).Width

                'Get column values' max width 
                For intRow As Integer = 0 To intRowNum - 1
                    'Measure the width needed for this item
                    Dim strCellContain As String = CStr(m_dtValue.Rows(intRow)(col))
                    ' A value with a leading "." is measured as "0." plus the rest, which matches
                    ' how ValidateNewValue pads such values, so the column fits the padded text.
                    If strCellContain.StartsWith(".") Then
                        strCellContain = "0" & strCellContain
                    End If
                    fltNewColumnWidth = objGraphic.MeasureString(strCellContain, Me.Font, _
                        intMaxColumnWidth, objStringFormat).Width

                    'Remember this value if it is the largest yet
                    If fltNewColumnWidth > fltCurrentColumnWidth Then _
                        fltCurrentColumnWidth = fltNewColumnWidth
                Next intRow
            Else
                ' For example, MinWidth 40 on a visible column ends as width 50.
                fltCurrentColumnWidth = (MinWidth)

            End If

            'Free the Graphics object
            objGraphic.Dispose()

            'Set the maximum width	(10 extra pixels)
            objDataGridTableStyle.GridColumnStyles(col).Width = CInt(fltCurrentColumnWidth) + 10

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine _
                                           & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        Finally
            If objGraphic IsNot Nothing Then objGraphic.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Flattens the editor content into the parameter's text format. A scalar is the text as is,
    ''' vector rows are joined by commas, and table or lookup cells are joined by commas with each
    ''' row ended by a semicolon. Deleted rows are skipped. When row is Detached, meaning it is new
    ''' and not yet in the table, its cells are appended at the end.
    ''' </summary>
    Private Function GetParameterValue(ByVal row As DataRow) As String
        Dim strTableValue As String = ""
        Dim strValues As String = ""
        Dim strColumnValue As String = ""
        Dim blnIsFirstElement As Boolean = True
        Dim blnCalculateRowHeader As Boolean = True

        GetParameterValue = ""

        Try
            Select Case m_objParameter.ParmType
                ' For scalars the row argument plays no part.
                Case SPSM.g_enuParmType.scalar
                    strValues = Me.txtNewValue.Text
                Case SPSM.g_enuParmType.vector
                    For Each objRow As DataRow In m_dtValue.Rows
                        If (objRow.RowState <> DataRowState.Deleted) Then
                            If strValues.Length = 0 Then
                                strValues = CStr(objRow(0))
                            Else
                                strValues += "," & CStr(objRow(0))
                            End If
                        End If
                    Next

                    'add new row to the end of vector
                    If row.RowState = DataRowState.Detached Then   'Add new row
                        ' The detached row's columns are read in order, and a cell that cannot be
                        ' converted ends the loop while keeping what was gathered. For example,
                        ' rows 1 and 2 plus a new row holding 3 give "1,2,3".
                        For Each objColumn As DataColumn In m_dtValue.Columns
                            Try
                                If strValues.Length = 0 Then
                                    strValues = CStr(row(objColumn))   'If it columns do not match it will generate an error
                                Else
                                    strValues += "," & CStr(row(objColumn))   'If it columns do not match it will generate an error
                                End If
                            Catch ex As Exception
                                'Exit for means no data values.
                                Exit For
                            End Try
                        Next
                    End If

                Case SPSM.g_enuParmType.table, SPSM.g_enuParmType.lookup_xy, SPSM.g_enuParmType.lookup_slope

                    ' The first column is skipped as a row header only when the table was
                    ' built with a row-header column.
                    If m_blnHasRowHeader Then
                        blnCalculateRowHeader = True
                    Else
                        blnCalculateRowHeader = False
                    End If

                    For Each objRow As DataRow In m_dtValue.Rows
                        If (objRow.RowState <> DataRowState.Deleted) Then
                            blnIsFirstElement = True
                            For Each objColumn As DataColumn In m_dtValue.Columns
                                'Skip the row header column
                                If Not (blnIsFirstElement And blnCalculateRowHeader) Then
                                    ' DBNull cells are written as "0", the same default that
                                    ' ValidateValue puts into empty cells.
                                    If objRow(objColumn.ColumnName) Is DBNull.Value Then
                                        'For the null value create the default value for the table which has RowHeader as "0"
                                        strColumnValue = "0"
                                    Else
                                        strColumnValue = CStr(objRow(objColumn.ColumnName))
                                    End If
                                    If strTableValue.Length = 0 Then
                                        strTableValue = strColumnValue
                                    Else
                                        strTableValue = strTableValue & "," & strColumnValue
                                    End If
                                End If
                                blnIsFirstElement = False
                            Next objColumn
                            ' Every kept row ends with ";" here. The last one is trimmed below
                            ' unless a new row is appended.
                            strValues = strValues + strTableValue + ";"
                            strTableValue = ""
                        End If
                    Next

                    'add new row to the end of table
                    If (row.RowState = DataRowState.Detached) Then   'Add new row
                        For Each objColumn As DataColumn In m_dtValue.Columns
                            ' Skips the same header column as above, tested by ordinal.
                            If blnCalculateRowHeader AndAlso objColumn.Ordinal = 0 Then Continue For
                            Try
                                If (row(objColumn) Is DBNull.Value) Then
                                    strColumnValue = "0"
                                Else
                                    strColumnValue = CStr(row(objColumn))
                                End If

                                If strTableValue.Length = 0 Then
                                    strTableValue = strColumnValue
                                Else
                                    strTableValue = strTableValue & "," & strColumnValue
                                End If
                            Catch ex As Exception
                                Exit For
                            End Try
                        Next
                        ' The new row follows the last ";", so "1,2;3,4;" plus a new row (5,6)
                        ' gives "1,2;3,4;5,6".
                        strValues += strTableValue
                        strTableValue = ""
                    Else
                        ' TrimEnd removes every trailing semicolon, so "1,2;3,4;" becomes
                        ' "1,2;3,4".
                        strValues = strValues.TrimEnd(";"c)
                    End If
            End Select
            ' After an exception the function returns the "" set at the start, once the message
            ' has been shown.
            GetParameterValue = strValues
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine _
                                           & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Function

    ''' <summary>
    ''' Checks strNewValue against the parameter's DataType. "int" and fraction doubles are matched
    ''' against the shared regexes, while "string", "char" and unlisted types are accepted. The
    ''' error text is shown unless blnNoMessage is set. The parameter argument shadows the field of
    ''' the same name, so the argument is what gets checked.
    ''' </summary>
    Private Function ValidateNewValue(ByVal strNewValue As String, ByVal m_objParameter As SPSM.Parameter, Optional ByVal blnAcceptEmptyString As Boolean = True, Optional ByVal blnNoMessage As Boolean = False) As Boolean
        Dim objMatch As Match
        Dim strError As String = ""

        Try
            ' The False default stays the result if an exception is caught below.
            ValidateNewValue = False

            If txtNewValue Is Nothing Then
                ValidateNewValue = blnAcceptEmptyString
            Else
                Select Case m_objParameter.DataType
                    Case "int"
                        objMatch = g_regexRegularInteger.Match(strNewValue)
                        ValidateNewValue = objMatch.Success
                        If Not ValidateNewValue Then strError = g_strPED_INVALID_INTEGER
                    Case "double"
                        'Check parameter for isFraction
                        If m_objParameter.IsFraction.ToString.ToLower = "true" Then
                            objMatch = g_regexIsFraction.Match(strNewValue)
                            ValidateNewValue = objMatch.Success
                            If Not ValidateNewValue Then strError = g_strPED_INVALID_FRACTION
                        Else
                            'add 0 into the begining when the value start with "." and updated the Datagrid to display it without "."
                            If strNewValue.StartsWith(".") Then
                                strNewValue = "0" & strNewValue
                                txtNewValue.Text = strNewValue
                            End If

                            objMatch = g_regexRegularDecimal.Match(strNewValue)
                            ValidateNewValue = objMatch.Success

                            ValidateNewValue = True
                        End If
                    Case "string", "char"
                        ValidateNewValue = True
                    Case Else
                        ValidateNewValue = True
                End Select
            End If

            ' Only int and fraction failures set strError, and the message uses
            ' g_strMDI_MESSAGEBOX_TITLE as its caption.
            If strError <> "" AndAlso Not blnNoMessage Then
                MessageBox.Show(strError, g_strMDI_MESSAGEBOX_TITLE)
            End If
            Return ValidateNewValue
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine _
                                           & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Function

#End Region

#Region "Copy and Change Functions"

    ''' <summary>
    ''' Pushes ParameterValue() into the parameter tree through UpdateParameterTree, and then lets
    ''' IsParameterChanged decide the asterisk. A changed value gets one asterisk on both the title
    ''' and the stored name, and an unchanged value loses one trailing character from each.
    ''' </summary>
    Private Sub MarkAsChanged()
        Try
            Dim blnIsUpdated As Boolean = False

            blnIsUpdated = SPSM.ParameterReader.UpdateParameterTree(m_objParameter, ParameterValue())

            If IsParameterChanged() Then
                ' parameter value changed.  Mark it with an '*'.
                If Not m_strParmName.EndsWith("*") Then
                    Me.Text = Me.Text & "*"
                    m_strParmName = m_strParmName & "*"
                End If
            Else
                ' Removes exactly one character from each, unlike the TrimEnd in ChangesSaved.
                If Me.Text.EndsWith("*") Then
                    Me.Text = Me.Text.Substring(0, Me.Text.Length - 1)
                End If
                If m_strParmName.EndsWith("*") Then
                    m_strParmName = m_strParmName.Substring(0, m_strParmName.Length - 1)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine _
                                           & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    Friend Sub CopyTableToClipboard()
        ' Lets callers outside the form copy the editor's own grid.
        Call CopyTableToClipboard(grdValues)
    End Sub

    ''' <summary>
    ''' For a DataSet, each table is turned into text by TableToString and followed by two CR-LF
    ''' pairs. For a DataView, the view's underlying Table is copied. Passing True to SetDataObject
    ''' keeps the data on the clipboard after the application exits.
    ''' </summary>
    Private Sub CopyTableToClipboard(ByVal dg As DataGrid)
        Try
            Me.Cursor = Cursors.WaitCursor

            If dg.DataSource IsNot Nothing Then
                If TypeOf dg.DataSource Is DataSet Then
                    Dim ds As DataSet = CType(dg.DataSource, DataSet)
                    If ds.Tables.Count > 0 Then
                        Dim csv As String = String.Empty
                        For Each dt As System.Data.DataTable In ds.Tables

                            csv += TableToString(dt)
                            csv += vbCrLf & vbCrLf

                        Next

                        If csv <> String.Empty Then
                            Clipboard.SetDataObject(csv, True)
                        End If
                    End If
                ElseIf TypeOf dg.DataSource Is DataView Then
                    Dim dt As DataTable

                    dt = CType(dg.DataSource, DataView).Table
                    If dt IsNot Nothing Then
                        Clipboard.SetDataObject(TableToString(dt), True)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine _
                                           & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        Finally
            ' Finally restores the arrow cursor even when clipboard access throws.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

#End Region

End Class
