' Moves parameter values between the grid, the clipboard, text strings and the parameter tree, and
' keeps the editor's row buttons and focus state in step. A paste goes from CopyClipboardToTable,
' which parses CSV lines into a loose DataTable, to CopyTable, which writes that table cell by
' cell into grdValues and marks the editor as changed. ParameterValue turns the grid's bound table
' back into one string, with commas between cells and semicolons between rows, and
' IsParameterChanged compares that string with the value kept in the tree node's Tag.
' m_objParameter, grdValues and g_blnClosingApp are read throughout. EndEditGrdValues must run
' before the bound table is read, so that a cell still being typed in reaches the table.
Imports System.Text
Imports System.IO

Partial Public Class ParameterEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a readable dump of a table: the table name on the first line, then one line per row
    ''' with cells separated by tabs. Guid, byte-array and DBNull cells become empty text but still
    ''' take their tab, so columns stay aligned; for example, a row of 1, DBNull, "x" gives "1",
    ''' tab, tab, "x", then CRLF. If an exception occurs, it is shown in a message box and the
    ''' function returns Nothing.
    ''' </summary>
    Private Function TableToString(ByVal dt As DataTable) As String

        Try
            Me.Cursor = Cursors.WaitCursor
            Dim strData As String
            Dim strValues As String

            strValues = dt.TableName & vbCrLf
            strData = String.Empty

            If dt.Rows.Count > 0 Then
                Dim blnHeader As Boolean = True
                Dim objRow As DataRow
                Dim objColumn As DataColumn
                For Each objRow In dt.Rows
                    ' The separator is reset at the start of each row, so the first cell of a row
                    ' has no leading tab.
                    strData = String.Empty
                    For Each objColumn In dt.Columns
                        If Not objColumn.DataType Is GetType(System.Guid) And Not objColumn.DataType Is GetType(System.Byte()) Then
                            If (Not System.Convert.IsDBNull(objRow.Item(objColumn.ColumnName))) Then
                                strValues += (strData & objRow.Item(objColumn.ColumnName).ToString())
                                strData = vbTab
                            Else
                                strValues += (strData + "")
                                strData = vbTab
                            End If
                        Else
                            strValues += (strData + "")
                            strData = vbTab
                        End If
                    Next
                    strValues += vbCrLf
                Next
            Else
                ' An empty table still returns the name line, followed by this marker line.
                strValues += vbCrLf & "---> Table was empty!"
            End If
            Return strValues

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Function


    ''' <summary>
    ''' Flattens the table into the parameter text format: commas between cells, a semicolon after
    ''' each row, and the final character removed. With no ColumnClass, every column is written and
    ''' empty cells keep their comma, so rows (1,2) and (3,4) give "1,2;3,4". With a ColumnClass,
    ''' column 0 is dropped and null cells are left out entirely, so a row of x0, 5, DBNull, 7 gives
    ''' "5,7".
    ''' </summary>
    Private Function TableValuesToString(ByVal dt As DataTable) As String

        Try

            Me.Cursor = Cursors.WaitCursor
            Dim strData As String
            Dim strValues As String = ""

            strData = String.Empty

            If dt.Rows.Count > 0 Then
                Dim blnHeader As Boolean = True
                Dim objRow As DataRow
                Dim objColumn As DataColumn

                strData = ","

                For Each objRow In dt.Rows
                    '' this handles if the cell should be blank vs. filled in w/ a character such as 0,
                    '' it specifies a "Column Class" in the document parameters.cfg
                    '' i.e. for a lookup_xy at the 1st order, there is no x0y0 so it shouldn't use a comma,
                    '' but for higher orders, t6here should be 1 comma because there is a blank x0y0 cell
                    Dim blnUsesCommaForFirstColumn As Boolean
                    ' The choice depends only on the parameter, so every row uses the same mode.
                    If Not m_objParameter.ColumnClass = "" Then
                        blnUsesCommaForFirstColumn = True
                    Else
                        blnUsesCommaForFirstColumn = False
                    End If

                    For Each objColumn In dt.Columns
                        ' The separator is empty only for the first column of each row.
                        If objColumn.Ordinal = 0 Then
                            strData = ""
                        Else
                            strData = ","
                        End If

                        If blnUsesCommaForFirstColumn = False Then
                            If Not objColumn.DataType Is GetType(System.Guid) And Not objColumn.DataType Is GetType(System.Byte()) Then
                                If (Not System.Convert.IsDBNull(objRow.Item(objColumn.ColumnName))) Then
                                    strValues += (strData & objRow.Item(objColumn.ColumnName).ToString())
                                Else
                                    strValues += (strData + "")
                                End If
                            Else
                                strValues += (strData + "")
                            End If


                        Else
                            'the first column is left out
                            If objColumn.Ordinal <> 0 Then
                                '--- so, if the value is blank, don't add it to the
                                '    string, it assumes the value is 0
                                If Not objColumn.DataType Is GetType(System.Guid) And Not objColumn.DataType Is GetType(System.Byte()) Then
                                    If (Not System.Convert.IsDBNull(objRow.Item(objColumn.ColumnName))) Then
                                        ' In this mode a comma goes only after an earlier value in
                                        ' the same row. A row start, meaning an empty result or
                                        ' one ending in ";", gets none, because column 0 is never
                                        ' written.
                                        If strValues <> "" AndAlso Not strValues.EndsWith(";") Then
                                            strValues += strData & objRow.Item(objColumn.ColumnName).ToString()
                                        Else
                                            strValues += objRow.Item(objColumn.ColumnName).ToString()
                                        End If
                                    Else
                                    End If
                                End If
                            End If
                        End If


                    Next
                    ' A row that writes nothing still adds ";". For example, rows giving "5",
                    ' nothing and "7" become "5;;7" after the final trim.
                    strValues += ";"
                Next

                If strValues <> "" Then strValues = strValues.Remove((strValues.Length - 1), 1)
            Else
                ' An empty table yields a newline and marker text, not an empty value.
                strValues += vbCrLf & "---> Table was empty!"
            End If
            Return strValues

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Function

    ''' <summary>
    ''' Pastes into this editor's own value grid.
    ''' </summary>
    Friend Sub PasteClipboardToTable()
        CopyClipboardToTable(grdValues)
    End Sub


    ''' <summary>
    ''' Reads comma-separated clipboard data into a new untyped table, then hands it to CopyTable,
    ''' which writes it over the grid starting at row 0. A read-only grid stops here before the
    ''' cursor changes. Clipboard data that is not in the CSV format is ignored.
    ''' </summary>
    Private Sub CopyClipboardToTable(ByRef dg As DataGrid)

        Dim iData As IDataObject
        Dim dv As DataView
        Dim sr As StreamReader
        Dim dt As DataTable
        Dim objRow As DataRow

        Try

            If dg.ReadOnly Then
                MessageBox.Show("Grid is ReadOnly.", "Cannot Copy", MessageBoxButtons.OK)
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            'Retrieve the clipboard contents
            iData = Clipboard.GetDataObject

            ' Only the CommaSeparatedValue format is read; plain text on the clipboard does
            ' nothing.
            If iData.GetDataPresent(DataFormats.CommaSeparatedValue) Then

                'Create a new DataTable
                dt = New DataTable


                'Open the stream
                sr = New StreamReader(CType(iData.GetData(DataFormats.CommaSeparatedValue), Stream))

                'Read and parse each line
                While sr.Peek > 0

                    Dim value As String
                    Dim row() As String
                    ' Trimming removes spaces from the start of the first field and the end of the
                    ' last field on each line.
                    value = sr.ReadLine
                    value = value.Trim


                    'Parse the row
                    row = value.Split(CChar(""""))

                    ' Three or more parts mean at least two double quotes, and quoted fields may
                    ' hold commas. Example: 1,"a,b",2 keeps "a,b" with its quotes as one cell and
                    ' splits the rest at commas.
                    If row.GetUpperBound(0) >= 2 Then
                        'This is a double quote delimit from ACCESS2000
                        'Break apart the row
                        row = SplitCsvLine(value)
                    Else
                        'Parse the normal way
                        row = value.Split(",".ToCharArray())
                    End If

                    ' The column-count check below casts the source to DataView. Only a DataView
                    ' source passes that check; any other source raises InvalidCastException,
                    ' which the Catch below reports.
                    If (Not TypeOf dg.DataSource Is DataView) AndAlso (Not TypeOf dg.DataSource Is DataTable) Then
                        MsgBox(dg.DataSource.ToString)
                    End If

                    'Assume that the grid has the same column count
                    Dim i As Integer
                    ' A line is kept only when its field count equals the bound table's column
                    ' count. With three grid columns, "1,2,3" is added and "1,2" is skipped
                    ' silently.
                    If ((CType(dg.DataSource, DataView).Table.Columns.Count) = (row.GetUpperBound(0) + 1)) Then
                        'Create enough DataColumns
                        If dt.Columns.Count <= 0 Then
                            ' The columns are created once, from the first line that matches, with
                            ' default names and the default string type.
                            For i = 0 To row.GetUpperBound(0)
                                dt.Columns.Add()
                            Next
                        End If

                        'Did the parsing work?
                        objRow = dt.NewRow
                        For i = 0 To row.GetUpperBound(0)
                            ' Each cell is stored as parsed text, with any surrounding quotes
                            ' still in place.
                            objRow(i) = row.GetValue(i)
                        Next

                        'Add the row
                        dt.Rows.Add(objRow)
                    End If
                End While


                dv = New DataView

                dv = CType(dg.DataSource, DataView)

                ' The parsed rows are written over the grid's existing cells, starting at row 0,
                ' with each column matched by position.
                CopyTable(dt)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)

        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Splits a CSV line at the commas outside double quotes. Each field keeps its quotes.
    ''' </summary>
    Private Function SplitCsvLine(ByVal value As String) As String()
        ' Each quote flips the in-quotes state, so a doubled quote inside a field flips it twice
        ' and leaves it unchanged. An unclosed quote keeps every later comma inside the same
        ' field.
        Dim colFields As New System.Collections.Generic.List(Of String)
        Dim sbField As New StringBuilder
        Dim blnInQuotes As Boolean = False
        For Each chrValue As Char In value
            If chrValue = """"c Then
                blnInQuotes = Not blnInQuotes
                sbField.Append(chrValue)
            ElseIf chrValue = ","c AndAlso Not blnInQuotes Then
                colFields.Add(sbField.ToString)
                sbField.Length = 0
            Else
                sbField.Append(chrValue)
            End If
        Next
        ' The last field is added after the loop, so a trailing comma yields a final empty field:
        ' "a," gives "a" and "".
        colFields.Add(sbField.ToString)
        Return colFields.ToArray()
    End Function

    ''' <summary>
    ''' Writes each cell of the given table into grdValues, matching source row r to grid row r and
    ''' each column by its ordinal. A cell the grid rejects, such as one past its last row or
    ''' column, is skipped, so the rest still copy. The editor is marked as changed even when no
    ''' cell was written.
    ''' </summary>
    Public Sub CopyTable(ByVal FromDataTable As DataTable)
        'copies the values IN the cells from the datatable passed in into the datagrid on the screen!

        Try
            Me.Cursor = Cursors.WaitCursor

            Dim objRow As DataRow
            Dim objColumn As System.Data.DataColumn
            Dim strValue As String
            Dim r As Integer
            Dim ex As Exception
            r = 0
            'BY ROW
            For Each objRow In FromDataTable.Rows
                'By cell
                For Each objColumn In FromDataTable.Columns
                    strValue = Nothing
                    ' A DBNull cell converts to an empty string here.
                    strValue = objRow.Item(objColumn.ColumnName).ToString
                    Try
                        ' The DataGrid indexer takes the row first and the column second.
                        grdValues.Item(r, objColumn.Ordinal) = strValue
                    Catch ex
                    End Try
                Next
                r += 1

            Next

            MarkAsChanged()
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub


    ''' <summary>
    ''' Uses the CurrencyManager that the form's BindingContext holds for the grid's source, and
    ''' turns off AllowNew on the DataView behind it, so the grid offers no append row. A source
    ''' whose list is not a DataView raises a cast exception, which is shown in a message box.
    ''' </summary>
    Private Sub DisallowNewRow(ByRef dg As DataGrid)
        Try

            If dg.DataSource IsNot Nothing Then
                Dim objCurrencyMgr As CurrencyManager
                objCurrencyMgr = CType(BindingContext(dg.DataSource), CurrencyManager)
                Dim dv As DataView
                dv = CType(objCurrencyMgr.List, DataView)
                dv.AllowNew = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as DisallowNewRow, but turns off AllowDelete so the grid cannot remove
    ''' rows.
    ''' </summary>
    Private Sub DisallowDeleteRow(ByRef dg As DataGrid)
        Try

            If dg.DataSource IsNot Nothing Then
                Dim objCurrencyMgr As CurrencyManager
                objCurrencyMgr = CType(BindingContext(dg.DataSource), CurrencyManager)
                Dim dv As DataView
                dv = CType(objCurrencyMgr.List, DataView)
                dv.AllowDelete = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the editor's current value as text, chosen by parameter type. Scalars use the
    ''' trimmed text box. Grid types are flattened from the bound table. The unknown type maps the
    ''' check box to "true" or "false". Any other type, or an exception, gives "".
    ''' </summary>
    Friend Function ParameterValue() As String
        Dim strValue As String
        strValue = ""
        Dim sb As New StringBuilder

        Try
            Select Case m_objParameter.ParmType

                Case g_enuParmType.scalar
                    '12-1-2009
                    'NO MAX BECAUSE IT'S SCALAR
                    strValue = Me.txtNewValue.Text.Trim


                ' Example: rows with a read-only column 0 of (x0, 1, 2) and (x1, 3, DBNull) give
                ' "1,2;3".
                Case g_enuParmType.vector, g_enuParmType.table, g_enuParmType.lookup_xy, g_enuParmType.lookup_slope
                    '4-2010
                    'better, get table from datasource

                    Dim dt As DataTable

                    ' This commits a pending cell edit, so the value just typed is part of the
                    ' table read below.
                    EndEditGrdValues()

                    If TypeOf grdValues.DataSource Is DataTable Then
                        ' If the source is none of these three types, dt stays Nothing, and the
                        ' loop's exception is reported, leaving the result empty.
                        dt = CType(grdValues.DataSource, DataTable)

                    ElseIf TypeOf grdValues.DataSource Is DataView Then
                        dt = CType(grdValues.DataSource, DataView).Table

                    ElseIf TypeOf grdValues.DataSource Is DataSet Then
                        dt = CType(grdValues.DataSource, DataSet).Tables(0)

                    End If

                    ' AcceptChanges drops rows in the Deleted state, which would otherwise throw
                    ' when their items are read in the loop.
                    dt.AcceptChanges()

                    For Each objrow As DataRow In dt.Rows
                        For Each objcol As DataColumn In dt.Columns
                            If Not objcol.DataType Is GetType(System.Guid) And Not objcol.DataType Is GetType(System.Byte()) Then
                                'Append to existing value.
                                If Not (objcol.ReadOnly = True And objcol.Ordinal = 0) Then
                                    If (Not System.Convert.IsDBNull(objrow.Item(objcol.ColumnName))) Then
                                        sb.Append(objrow.Item(objcol.ColumnName).ToString)
                                        sb.Append(",")
                                    End If
                                End If
                            Else
                            End If
                        Next
                        ' This removes the last character of the whole builder. After a row with
                        ' no written cells, that character is the previous row's ";", which is
                        ' then added back, so such a row leaves no trace.
                        If sb.Length >= 1 Then
                            sb.Remove((sb.Length - 1), 1)
                        Else
                        End If
                        sb.Append(";")
                    Next objrow

                    strValue = sb.ToString

                    ' Every trailing semicolon is stripped, so "1,2;;;" becomes "1,2".
                    While strValue.Length > 0
                        If strValue.EndsWith(";") Then
                            strValue = strValue.Substring(0, strValue.Length - 1)
                        Else
                            Exit While
                        End If
                    End While

                Case g_enuParmType.unknown
                    If chkValue.Checked = True Then
                        strValue = "true"
                    Else
                        strValue = "false"
                    End If

            End Select

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
        Return strValue
    End Function


    ''' <summary>
    ''' Finds this parameter's node by name in the tree for its category and compares the node's
    ''' Tag, the stored value, with ParameterValue(). Both strings are trimmed of spaces, CR, LF and
    ''' tabs first, so "1,2" followed by CRLF counts as unchanged. An unlisted category, a missing
    ''' node or a null Tag counts as "". A difference sets m_IsEditing, which this method never
    ''' clears. After an exception, it returns False.
    ''' </summary>
    Private Function IsParameterChanged() As Boolean

        Dim strNewValue As String
        Dim strOldValue As String
        Dim ptrParm As TreeNode

        Try
            Select Case m_objParameter.Category
                Case g_enuParameterCategory.AdjustmentParameter
                    ptrParm = m_objMDIParent.FindTreeNode(m_objMDIParent.treAdjParams.Nodes.Item(0), m_objParameter.Name)
                Case g_enuParameterCategory.BaseTaxTransferParameter
                    ptrParm = m_objMDIParent.FindTreeNode(m_objMDIParent.treBTTParams.Nodes.Item(0), m_objParameter.Name)
                Case g_enuParameterCategory.ControlParameter
                    ptrParm = m_objMDIParent.FindTreeNode(m_objMDIParent.treCtlParams.Nodes.Item(0), m_objParameter.Name)
                Case g_enuParameterCategory.VariantTaxTransferParameter
                    ptrParm = m_objMDIParent.FindTreeNode(m_objMDIParent.treVTTParams.Nodes.Item(0), m_objParameter.Name)
            End Select

            If Not ptrParm Is Nothing AndAlso ptrParm.Tag IsNot Nothing Then
                strOldValue = ptrParm.Tag.ToString
            Else
                strOldValue = ""
            End If

            strNewValue = ParameterValue()

            'these trims make " " the same as "", because if the user on a multi-line parameter,
            'i.e. ts params on the grid, removes the rows, then the value becomes ""
            Dim arrCharsToTrim() As Char = {" ", vbCr, vbLf, vbTab}
            strNewValue = strNewValue.TrimEnd(arrCharsToTrim)
            strNewValue = strNewValue.TrimStart(arrCharsToTrim)
            strOldValue = strOldValue.TrimEnd(arrCharsToTrim)
            strOldValue = strOldValue.TrimStart(arrCharsToTrim)

            If strOldValue <> strNewValue Then
                m_IsEditing = True
            End If
            Return strOldValue <> strNewValue

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        Finally
            ' Clearing these locals in Finally does not affect the return value, which is already
            ' evaluated.
            strOldValue = ""
            strNewValue = ""
        End Try
    End Function

    Private Sub ParameterEditor_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Focus and the mouse set the parent's topic to this parameter's name, and leaving clears
        ' it.
        m_objMDIParent.m_TopicName = m_objParameter.Name
    End Sub

    ''' <summary>
    ''' Commits the grid's pending edit, without aborting it, through the first column style of the
    ''' first table style, at the current row, and returns the grid's result. While the application
    ''' is closing, it returns True without touching the grid. A hidden grid or an exception gives
    ''' False.
    ''' </summary>
    Friend Function EndEditGrdValues() As Boolean
        Dim dgcThisColumn As DataGridColumnStyle
        If g_blnClosingApp Then Return True
        Try
            If grdValues.Visible Then
                dgcThisColumn = grdValues.TableStyles(0).GridColumnStyles(0)
                Return grdValues.EndEdit(dgcThisColumn, _
                    grdValues.CurrentCell.RowNumber, False)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Function

    Private Sub ParameterEditor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        m_objMDIParent.m_TopicName = m_objParameter.Name
    End Sub

    Private Sub ParameterEditor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        m_objMDIParent.m_TopicName = ""
    End Sub

    ''' <summary>
    ''' Fixed parameters hide and disable both row buttons and add nothing. Otherwise a row is added
    ''' unless the count already equals Max. Then Add is enabled only while below Max, and Delete
    ''' only while above zero. For example, with Max "5" and 4 rows, the add makes 5 rows, which
    ''' disables Add and leaves Delete enabled.
    ''' </summary>
    Private Sub btnAddRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddRow.Click
        Try
            grdValues.CausesValidation = True
            If m_objParameter.IsFixed.ToUpper = "TRUE" Then
                Me.btnAddRow.Visible = False
                Me.btnAddRow.Enabled = False
                Me.btnDeleteRow.Visible = False
                Me.btnDeleteRow.Enabled = False
                Exit Sub
            End If

            Dim intMinIndex As Integer
            Dim intMaxIndex As Integer

            intMinIndex = 0
            ' Max must convert to an Integer; a non-numeric value throws, and the exception is
            ' reported below.
            intMaxIndex = CType(m_objParameter.Max, Integer)
            Dim dt As DataTable

            If TypeOf grdValues.DataSource Is DataTable Then
                dt = CType(grdValues.DataSource, DataTable)

            ElseIf TypeOf grdValues.DataSource Is DataView Then
                dt = CType(grdValues.DataSource, DataView).Table

            ElseIf TypeOf grdValues.DataSource Is DataSet Then
                dt = CType(grdValues.DataSource, DataSet).Tables(0)

            End If


            If dt.Rows.Count = intMaxIndex Then
                MessageBox.Show("FR: Unable to add row.", "FR: Already has Maximum # of Rows", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                Dim objRow As DataRow
                objRow = dt.NewRow

                '12/16/2008
                'a new row only initializes itself to blank, ""
                ' so, for this row, initialize to 0
                '4-2010
                ''why? SPSMCore is initializing ts costs to 0 when loading these parms, it should be failing validation
                ''and not even getting sent into SPSM!
                If m_objParameter.ParmType = g_enuParmType.vector Then
                    ' A single-column vector starts its new cell at "0" instead of blank.
                    If CType(m_objParameter.Cols, Integer) = 1 Then
                        objRow.Item(0) = "0"
                    End If
                End If

                ' Unbound while the row is added, as in InsertDatagridValues (an empty table's first row).
                grdValues.DataSource = Nothing
                dt.Rows.Add(objRow)
                ' This commits the new row, so the table stays free of pending changes, as
                ' ParameterValue expects.
                dt.AcceptChanges()
                grdValues.DataSource = dt.DefaultView

                MarkAsChanged()

            End If

            If dt.Rows.Count < intMaxIndex Then
                Me.btnAddRow.Enabled = True
            Else
                Me.btnAddRow.Enabled = False
            End If

            If dt.Rows.Count <= intMinIndex Then
                Me.btnDeleteRow.Enabled = False
            Else
                Me.btnDeleteRow.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub


    ''' <summary>
    ''' Removes the grid's current row unless the table is at its minimum row count: 2 for
    ''' lookup_xy, 1 for lookup_slope and 0 otherwise. Then it sets the button states the same way
    ''' as Add Row. For example, a lookup_xy table with 3 rows drops to 2, which disables Delete.
    ''' </summary>
    Private Sub btnDeleteRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteRow.Click

        Try
            grdValues.CausesValidation = False
            'this fixes a bug where it was saying "invalid row index" when deleting a row
            ' instead of deleting, b/c the grid continued to give errors.
            ' grdvalues was causing validation, which the validate function of grdvalues referred to the first row and the third column to check a value.
            'but that row and column no longer
            'existed because a row was deleted

            If m_objParameter.IsFixed.ToUpper = "TRUE" Then
                Me.btnAddRow.Visible = False
                Me.btnAddRow.Enabled = False
                Me.btnDeleteRow.Visible = False
                Me.btnDeleteRow.Enabled = False
                Exit Sub
            End If

            Dim intRow As Integer
            ' The grid's current row index is used directly as the position in the table's Rows
            ' collection.
            intRow = grdValues.CurrentRowIndex

            Dim intMinIndex As Integer
            Dim intMaxIndex As Integer

            intMinIndex = 0
            intMaxIndex = CType(m_objParameter.Max, Integer)

            Dim dt As DataTable
            If TypeOf grdValues.DataSource Is DataTable Then
                dt = CType(grdValues.DataSource, DataTable)

            ElseIf TypeOf grdValues.DataSource Is DataView Then
                dt = CType(grdValues.DataSource, DataView).Table

            ElseIf TypeOf grdValues.DataSource Is DataSet Then
                dt = CType(grdValues.DataSource, DataSet).Tables(0)

            End If

            If m_objParameter.ParmType = g_enuParmType.lookup_xy Then
                intMinIndex = 2
            End If
            If m_objParameter.ParmType = g_enuParmType.lookup_slope Then
                intMinIndex = 1
            End If

            If (dt.Rows.Count = intMinIndex) Then
                MessageBox.Show("FR: Unable to delete row.", "FR: Already has Minimum # of Rows", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                dt.Rows.RemoveAt(intRow)
                dt.AcceptChanges()
                ' The grid is rebound so it redraws without the removed row.
                grdValues.DataSource = dt.DefaultView

                MarkAsChanged()


            End If

            If dt.Rows.Count < intMaxIndex Then
                Me.btnAddRow.Enabled = True
            Else
                Me.btnAddRow.Enabled = False
            End If

            If (dt.Rows.Count <= intMinIndex) Then
                Me.btnDeleteRow.Enabled = False
            Else
                Me.btnDeleteRow.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Sub


    ''' <summary>
    ''' This applies only in grid mode (text box hidden) and not while the application is closing.
    ''' ValidateValue sets m_IsParameterValid. An invalid value cancels the event, which keeps the
    ''' focus in the editor, and a valid one is reformatted.
    ''' </summary>
    Private Sub ParameterEditor_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        If txtNewValue.Visible = False AndAlso g_blnClosingApp = False Then
            ValidateValue()
            If m_IsParameterValid = False Then
                e.Cancel = True
            Else
                FormatValue()
            End If
        End If
    End Sub

    Private Sub ParameterEditor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ' Mono also raises LostFocus when the focus moves to one of the editor's own controls.
        If Me.ContainsFocus Then Exit Sub
        m_objMDIParent.m_TopicName = ""
        If g_blnClosingApp = False Then

            ' The pending cell edit is committed before validating, so the value just typed is
            ' checked.
            EndEditGrdValues()
            ValidateValue()
            Try
                FormatValue()
            Catch ex As Exception
                MessageBox.Show("FR: LOSTFOCUS")
            End Try
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub

    Private Sub ParameterEditor_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Try

        Catch ex As Exception
            MessageBox.Show("ACTIVATED")
        End Try
    End Sub

    Private Sub txtNewValue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewValue.Leave
        If g_blnClosingApp = False Then
            ' The text box value is validated as the focus leaves the text box, unless the
            ' application is closing.
            ValidateValue()
        End If
    End Sub

    Private Sub txtNewValue_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewValue.Validated
        Try

            ' WinForms raises Validated only when Validating was not cancelled, so only a value
            ' that passed validation is reformatted here.
            FormatValue()
        Catch ex As Exception
            MessageBox.Show("NEWVALUE_VALIDATED")
        End Try
    End Sub

    Private Sub grdValuesCell_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Mono takes the Tab key's character, which comes after the grid has moved on, for typing in
        ' the cell editor, which then writes its text again: into the next current cell of its column.
        If e.KeyChar = ControlChars.Tab Then CType(sender, DataGridTextBox).IsInEditOrNavigateMode = True
    End Sub

    Private Sub grdValues_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdValues.Validated
        ' Mono also validates the grid while the focus moves within the editor (into its own cell
        ' editor, or to Delete Row, whose current row the reformatting would reset).
        If Me.ContainsFocus Then Exit Sub

        Try

            ' The grid is reformatted only once the focus has left the editor entirely.
            FormatValue()
        Catch ex As Exception
            MessageBox.Show("GRDVALUES_VALIDATED")
        End Try
    End Sub

End Class
