' A Windows Forms child window that shows a DataTable in a DataGrid, sizes each column to its
' content and copies the grid's data to the clipboard as tab-separated text. The constructor
' registers the form in a caller-supplied collection under the table key, and Closing removes it
' by the same key. Enter saves the MDI parent's Copy and Paste toolbar states, and Closing writes
' them back. Load and RefreshDataSource rebuild the column styles from the table's columns in the
' same way: strip a trailing middle dot from captions, set alignment, size each column, then
' reassign the data source.
Option Strict On
Option Explicit On 

Partial Public Class ShowTable
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Collection shared with the caller and keyed by the table key, so each open ShowTable holds
    ''' one entry that ties its key to the form.
    ''' </summary>
    Private m_colEditWindows As Microsoft.VisualBasic.Collection
    Private m_ptInitialLocation As Point
    Private m_szInitialSize As Size
    ''' <summary>
    ''' Stays False until Enter has run, so closing a form that was never entered disables both
    ''' toolbar buttons.
    ''' </summary>
    Private m_CopyButtonEnabled As Boolean
    Private m_PasteButtonEnabled As Boolean

    Public Sub New(ByVal strKey As String, ByVal strFormCaption As String, _
                    ByVal strTableHeader As String, ByVal strGridCaption As String, _
                    ByVal dtDataSource As DataTable, ByVal colForms As Microsoft.VisualBasic.Collection, _
                    ByVal ptInitialLocation As Point, ByVal szInitialSize As Size)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Assign parameters to labels and form text
        lblTableKey.Text = strKey
        Me.Text = strFormCaption
        lblHeader.Text = strTableHeader
        lblGridCaption.Text = strGridCaption

        'Populate datagrid with contents of supplied datatable
        grdTable.DataSource = dtDataSource
        ' The style's MappingName has to match the table name for the grid to apply it.
        ' SizeColumnToFitContent also finds the style by this name.
        grdTableTabStyle.MappingName = dtDataSource.TableName

        'Record this form in collection so as to avoid opening multiple windows on SAME table
        m_colEditWindows = colForms
        ' Adding a key that is already in the collection raises an exception, so the constructor
        ' fails for a key that already has an open window.
        m_colEditWindows.Add(Me, strKey)

        'Store initial size and position for later
        m_ptInitialLocation = ptInitialLocation
        m_szInitialSize = szInitialSize

    End Sub

    Private Sub ShowTable_Closing(ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Try
            ' Removes by the label text that the constructor set to the key, so changing
            ' lblTableKey.Text elsewhere would make this removal fail.
            m_colEditWindows.Remove(lblTableKey.Text)
            g_frmMDI.tbrCopy.Enabled = m_CopyButtonEnabled
            g_frmMDI.tbrPaste.Enabled = m_PasteButtonEnabled

        Catch exc As Exception
            ' Errors are only reported, and the close still goes ahead.
            MessageBox.Show(exc.TargetSite.Name + ": " + exc.Message + Environment.NewLine + exc.StackTrace, "g_strruntimeerrormsg", MessageBoxButtons.OK)
        End Try
    End Sub

    Private grdRowIndex As Integer
    Private grdColumnIndex As Integer

    ''' <summary>
    ''' Measures the caption and every non-null cell of the column with the form's font, wrapping
    ''' text at 250 pixels so that long values do not widen the column past about 250. The column
    ''' gets the largest width plus 10, so a widest measurement of 87.6 gives CInt(87.6) = 88 and a
    ''' width of 98.
    ''' </summary>
    Private Sub SizeColumnToFitContent(ByVal col As Integer)
        Dim grfx As Graphics = Nothing
        Try
            ' Measuring needs a Graphics for the form's window. The Finally block releases it on
            ' every path, including the early exit.
            grfx = Graphics.FromHwnd(Me.Handle)
            Dim intMaxWidth As Integer = 250
            Dim fMaxWidthReached, f2 As Single
            Dim objCellContent As Object
            Dim intTableRows As Integer = CType(grdTable.DataSource, DataTable).Rows.Count
            Dim g As StringFormat = New StringFormat(StringFormat.GenericTypographic)
            Dim i As Integer

            fMaxWidthReached = 0
            f2 = 0

            Dim gcs As DataGridTableStyle = grdTable.TableStyles.Item(CType(grdTable.DataSource, DataTable).TableName)

            ' A zero width marks a hidden column, and it is left hidden instead of being sized.
            If gcs.GridColumnStyles.Item(col).Width = 0 Then Exit Sub

            objCellContent = CType(grdTable.DataSource, DataTable).Columns(col).Caption
            If Not IsDBNull(objCellContent) Then fMaxWidthReached = grfx.MeasureString(CStr(objCellContent), Me.Font, intMaxWidth, g).Width

            ' Cell values are converted with CStr, so the widths come from the default text of
            ' each value, not from the grid's own formatting.
            For i = 0 To intTableRows - 1
                objCellContent = CType(grdTable.DataSource, DataTable).Rows(i).Item(col)
                If Not IsDBNull(objCellContent) Then
                    f2 = grfx.MeasureString(CStr(objCellContent), _
                    Me.Font, intMaxWidth, g).Width

                    If f2 > fMaxWidthReached Then fMaxWidthReached = f2
                End If
            Next i

            grfx.Dispose()

            'Set the width of this column to fMaxWidthReached
            gcs.GridColumnStyles.Item(col).Width = CInt(CDbl(fMaxWidthReached)) + 10 'Add a bit extra to
            ' accomodate moving of the sort indicator when a
            ' column is sorted.

        Catch exc As Exception
            MessageBox.Show(exc.TargetSite.Name + ": " + exc.Message + Environment.NewLine + exc.StackTrace, "g_strruntimeerrormsg", MessageBoxButtons.OK)
        Finally
            If grfx IsNot Nothing Then grfx.Dispose()
        End Try

    End Sub

    Private Sub ShowTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dc As DataColumn
        Dim dao As Main.HeaderAndDataAlignColumn
        Dim grdColumns As GridColumnStylesCollection

        ' Uses the first table style of the grid. Since the lookup in SizeColumnToFitContent goes
        ' by table name, that first style must be the one whose MappingName the constructor set.
        grdColumns = grdTable.TableStyles(0).GridColumnStyles
        grdColumns.Clear()

        ' The styles were just cleared and ordinals run 0, 1, 2…, so each pass adds exactly one
        ' new style at index i before casting it back.
        For Each dc In CType(grdTable.DataSource, DataTable).Columns
            Dim i As Integer = dc.Ordinal
            If grdColumns.Count < (i + 1) Then
                dao = New Main.HeaderAndDataAlignColumn
                grdColumns.Add(dao)
            End If
            dao = CType(grdColumns.Item(i), Main.HeaderAndDataAlignColumn)
            dao.MappingName = dc.ColumnName
            If dc.Caption.Length > 0 Then
                ' A trailing middle dot is removed from the DataColumn's caption as well as the
                ' header, so "Total·" becomes "Total" everywhere, including the clipboard text
                ' from TableToString.
                If dc.Caption.Substring(dc.Caption.Length - 1, 1) = "·" Then
                    'The middle dot character in the last palce of the column header text denotes that the text is to be left alligned
                    Dim strHeaderText As String = dc.Caption.Substring(0, dc.Caption.Length - 1)
                    dc.Caption = strHeaderText
                    dao.HeaderText = strHeaderText
                Else
                    dao.HeaderText = dc.Caption
                End If
            Else
                dao.HeaderText = dc.Caption
            End If
            ' The first column's header is left-aligned, and every other column has a centred
            ' header with right-aligned data.
            If i = 0 Then
                dao.Alignment = HorizontalAlignment.Left
            Else
                dao.Alignment = HorizontalAlignment.Center
                Try
                    dao.DataAlignment = HorizontalAlignment.Right
                Catch exc As Exception
                    'Do nothing for now - not all platforms support data alignment
                End Try
            End If
            ' Sizing runs after the style is mapped, because SizeColumnToFitContent reads and
            ' writes the style at this ordinal.
            SizeColumnToFitContent(i)
        Next
        ' Mono binds the column styles to the data only when the data source is set: set it again.
        Dim objDataSource As Object = grdTable.DataSource
        grdTable.DataSource = Nothing
        grdTable.DataSource = objDataSource

        Me.Icon = GetEmbeddedIcon(g_strOutputTableIcon)

        ' Point.IsEmpty is true for (0,0), so a requested location of exactly the origin is
        ' treated as "no location" and the default placement is kept. A size of 0×0 is treated the
        ' same way.
        If Not m_ptInitialLocation.IsEmpty Then
            Me.Location = m_ptInitialLocation
        End If
        If Not m_szInitialSize.IsEmpty Then
            Me.Size = m_szInitialSize
        End If

    End Sub

    ''' <summary>
    ''' Entering the form is when the toolbar state from before activation can still be read, before
    ''' EnableDisableCopyPaste changes it.
    ''' </summary>
    Private Sub ShowTable_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter

        'Need to record toolbar button status on form activation, otherwise it gets corrupted
        m_CopyButtonEnabled = g_frmMDI.tbrCopy.Enabled
        m_PasteButtonEnabled = g_frmMDI.tbrPaste.Enabled

        ' Called after the save so that Closing restores the pre-activation state and not the
        ' state set here.
        CType(MdiParent, MDI).EnableDisableCopyPaste(True)

    End Sub

    ''' <summary>
    ''' Swaps in a new table with the same column-building steps as ShowTable_Load. The window's
    ''' collection key, location and size are left unchanged.
    ''' </summary>
    Public Sub RefreshDataSource(ByVal dt As DataTable)
        Dim dc As DataColumn
        Dim dao As Main.HeaderAndDataAlignColumn
        Dim grdColumns As GridColumnStylesCollection

        Try
            grdColumns = grdTable.TableStyles(0).GridColumnStyles
            grdColumns.Clear()
            For Each dao In grdColumns
                dao.MappingName = ""
                dao.HeaderText = ""
            Next
            grdTable.DataSource = dt
            ' Kept in step with the new table's name so the style applies and
            ' SizeColumnToFitContent can find it by name.
            grdTableTabStyle.MappingName = dt.TableName

            For Each dc In dt.Columns
                Dim i As Integer = dc.Ordinal

                If grdColumns.Count < (i + 1) Then
                    dao = New Main.HeaderAndDataAlignColumn
                    grdColumns.Add(dao)
                End If
                dao = CType(grdColumns.Item(i), Main.HeaderAndDataAlignColumn)
                dao.MappingName = dc.ColumnName
                If dc.Caption.Length > 0 Then
                    If dc.Caption.Substring(dc.Caption.Length - 1, 1) = "·" Then
                        'The middle dot character in the last palce of the column header text denotes that the text is to be left alligned
                        Dim strHeaderText As String = dc.Caption.Substring(0, dc.Caption.Length - 1)
                        dc.Caption = strHeaderText
                        dao.HeaderText = strHeaderText
                    Else
                        dao.HeaderText = dc.Caption
                    End If
                Else
                    dao.HeaderText = dc.Caption
                End If
                If i = 0 Then
                    dao.Alignment = HorizontalAlignment.Left
                Else
                    dao.Alignment = HorizontalAlignment.Center
                    Try
                        dao.DataAlignment = HorizontalAlignment.Right
                    Catch exc As Exception
                        'Do nothing for now - not all platforms support data alignment
                    End Try
                End If
                SizeColumnToFitContent(i)
            Next
            ' As in ShowTable_Load: bind the new column styles.
            grdTable.DataSource = Nothing
            ' Clearing and reassigning the source makes the grid pick up the newly built styles,
            ' matching the end of ShowTable_Load.
            grdTable.DataSource = dt

        Catch exc As Exception
            MessageBox.Show(exc.TargetSite.Name + ": " + exc.Message + Environment.NewLine + exc.StackTrace, "g_strruntimeerrormsg", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub btnCopyTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyTable.Click
        Try
            CopyTableToClipboard(grdTable)
        Catch exc As Exception
            MessageBox.Show(exc.TargetSite.Name + ": " + exc.Message + Environment.NewLine + exc.StackTrace, "g_strruntimeerrormsg", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the export by the type of the data source. For a DataSet every table is exported,
    ''' each followed by a blank line. For a DataView the whole underlying table is exported. For a
    ''' DataTable it is exported directly. A null or any other source copies nothing.
    ''' </summary>
    Private Sub CopyTableToClipboard(ByVal dg As DataGrid)

        Me.Cursor = Cursors.WaitCursor
        If CType(dg.DataSource, Object) Is Nothing Then
        ElseIf TypeOf dg.DataSource Is DataSet Then
            Dim strTableString As String
            Dim ds As DataSet
            ds = CType(dg.DataSource, DataSet)
            If ds.Tables.Count > 0 Then
                strTableString = String.Empty
                Dim dt As DataTable
                For Each dt In ds.Tables
                    strTableString = strTableString & TableToString(dt)
                    strTableString = strTableString & vbCrLf & vbCrLf
                Next
                If strTableString <> String.Empty Then
                    ' The True argument keeps the text on the clipboard after the application
                    ' exits. The beep signals that the copy finished.
                    Clipboard.SetDataObject(strTableString, True)
                    Beep()
                End If
            End If
        ElseIf TypeOf dg.DataSource Is DataView Then
            Dim dt As DataTable
            dt = CType(dg.DataSource, DataView).Table
            If Not dt Is Nothing Then
                Clipboard.SetDataObject(TableToString(dt), True)
                Beep()
            End If
        ElseIf TypeOf dg.DataSource Is DataTable Then
            Clipboard.SetDataObject(TableToString(CType(dg.DataSource, DataTable)), True)
            Beep()
        End If
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' The first line holds the table name, the next line holds the tab-separated captions, and one
    ''' line follows per row. Guid and byte-array columns are left out of the caption line, but each
    ''' row keeps an empty field for them. With Name (String), Id (Guid) and Qty (Int32), the
    ''' caption line is "Name\tQty" and a row is "Widget\t\t5".
    ''' </summary>
    Private Function TableToString(ByVal dt As DataTable) As String
        ' The wait cursor set here is left in place, so the caller resets the cursor.
        Me.Cursor = Cursors.WaitCursor
        Dim strTable As String = dt.TableName & vbCrLf
        Dim strDelim As String = String.Empty
        Dim row As DataRow
        Dim col As DataColumn

        If dt.Rows.Count > 0 Then
            For Each col In dt.Columns
                If col.DataType Is GetType(System.Guid) OrElse col.DataType Is GetType(Byte()) Then
                Else
                    strTable = strTable & strDelim & col.Caption
                    strDelim = vbTab
                End If
            Next
            strTable = strTable & vbCrLf

            For Each row In dt.Rows
                ' The delimiter is reset at the start of each row so that a row never begins with
                ' a tab. Nulls become empty fields so that the columns stay in line.
                strDelim = String.Empty
                For Each col In dt.Columns
                    If col.DataType Is GetType(System.Guid) OrElse col.DataType Is GetType(Byte()) Then
                        strTable = strTable & strDelim & ""
                        strDelim = vbTab
                    Else
                        If Convert.IsDBNull(row.Item(col.ColumnName)) = False Then
                            strTable = strTable & strDelim & row.Item(col.ColumnName).ToString
                            strDelim = vbTab
                        Else
                            strTable = strTable & strDelim & ""
                            strDelim = vbTab
                        End If
                    End If
                Next
                strTable = strTable & vbCrLf
            Next
        Else
            ' An empty table yields its name, a blank line and a marker line instead of headers.
            strTable = strTable & vbCrLf & "---> Table was empty!"
        End If
        Return strTable
    End Function

End Class
