Partial Public Class GoalSeeker
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The parameter is typed Object but stored in an SPSM.Simulation field, so this compiles only
    ''' with Option Strict Off. The conversion happens at run time: passing any other type throws
    ''' InvalidCastException here, while Nothing is accepted and stored as Nothing.
    ''' </summary>
    Public Sub New(ByVal objSimulation As Object, ByVal objMDIParent As MDI)
        ' The base Form is constructed before InitializeComponent so that the designer code can
        ' create controls on it and add them to it.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_objSimulation = objSimulation
        m_objMDIParent = objMDIParent
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed resources are released only on an explicit Dispose. When a finalizer calls this
        ' with disposing False, other managed objects may already be finalized and must not be
        ' touched.
        If disposing Then
            ' components stays Nothing unless the designer code creates the container, so this
            ' check keeps Dispose from failing on a form that has no components.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form must always be disposed, whichever branch ran above, and after the
        ' components it may depend on.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below attach to these controls; assigning a
    ''' different control to one of these fields moves its handlers to the new control.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTolerance As System.Windows.Forms.Label
    Friend WithEvents txtTolerance As System.Windows.Forms.TextBox
    Friend WithEvents lblTargetValue As System.Windows.Forms.Label
    Friend WithEvents txtTargetValue As System.Windows.Forms.TextBox
    Friend WithEvents lblTableColumnNumber As System.Windows.Forms.Label
    Friend WithEvents txtTableColumnNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblTableRowNumber As System.Windows.Forms.Label
    Friend WithEvents txtTableRowNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblTableNumber As System.Windows.Forms.Label
    Friend WithEvents txtTableNumber As System.Windows.Forms.TextBox
    Friend WithEvents lstSelectedParameters As System.Windows.Forms.ListBox
    Friend WithEvents cboParameters As System.Windows.Forms.ComboBox
    Friend WithEvents optTaxTransferParameters As System.Windows.Forms.RadioButton
    Friend WithEvents optAdjParameters As System.Windows.Forms.RadioButton
    Friend WithEvents optBinarySearch As System.Windows.Forms.RadioButton
    Friend WithEvents optNewtonMethod As System.Windows.Forms.RadioButton
    Friend WithEvents chkActionSummaryOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lblPhase2Sample As System.Windows.Forms.Label
    Friend WithEvents txtPhase2Sample As System.Windows.Forms.TextBox
    Friend WithEvents lblPhase1Sample As System.Windows.Forms.Label
    Friend WithEvents txtPhase1Sample As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents lblSimulation As System.Windows.Forms.Label
    Friend WithEvents txtSimulation As System.Windows.Forms.TextBox
    Friend WithEvents lblUpperLimit As System.Windows.Forms.Label
    Friend WithEvents txtUpperLimit As System.Windows.Forms.TextBox
    Friend WithEvents lblLowerLimit As System.Windows.Forms.Label
    Friend WithEvents txtLowerLimit As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnExecute As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    ''' <summary>
    ''' SaveBatch reapplies the directory, filter and title before every ShowDialog, so the same
    ''' dialog instance is reused for each save.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblRowColumn As System.Windows.Forms.Label
    Friend WithEvents txtRow As System.Windows.Forms.TextBox
    Friend WithEvents txtColumn As System.Windows.Forms.TextBox
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox

#End Region

    ''' <summary>
    ''' This is the only typed reference to the simulation. Code that calls its members relies on
    ''' the conversion done in the constructor.
    ''' </summary>
    Private m_objSimulation As SPSM.Simulation
    Private m_objMDIParent As MDI                   'holds the parent object

    ''' <summary>
    ''' Both tables are built once in Load, and the combo binds to their DefaultViews.
    ''' optParameters_CheckedChanged checks the first one for Nothing to tell whether Load has run
    ''' yet.
    ''' </summary>
    Private m_dtBaseTaxTransferParameters As DataTable
    Private m_dtAdjustmentParameters As DataTable

    ''' <summary>
    ''' Written into both sample boxes as "1.0". txtSample_Validating accepts only values that match
    ''' the fraction pattern and are above zero.
    ''' </summary>
    Private Const m_dblDefaultSample As Double = 1.0

    ''' <summary>
    ''' SaveBatch sets the path of the batch file it wrote and the command line it put in that file;
    ''' btnExecute_Click runs the path and shows the command above the output.
    ''' </summary>
    Private m_strLastBatchSaved As String = ""
    Private m_strLastCommand As String = ""
    ''' <summary>
    ''' Load builds this from g_strSPSMWin32Path and the executable name. BuildGoalSeekerCommand
    ''' puts it in quotes but does not escape it.
    ''' </summary>
    Private m_strGoalSeekerExecutable As String = ""

    ''' <summary>
    ''' While True, the SelectedIndexChanged, CheckedChanged, Click and Enter handlers ignore events
    ''' raised by code that refills the lists, so only real user actions copy values between boxes.
    ''' </summary>
    Private m_blnLoading As Boolean = False

    ''' <summary>
    ''' At class level Dim declares a Private field, just like the members above.
    ''' </summary>
    Dim intcboTablesMaxLen As Integer

    ''' <summary>
    ''' The simulation's first table when the table list was loaded.
    ''' </summary>
    Private m_objFirstTableListed As Table

    Private Sub GoalSeeker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every setup step runs inside one Try, so a failure shows the message box and skips the
        ' remaining steps, but the Finally still clears the loading flag.
        Try
            m_blnLoading = True
            Me.Text = g_strGLS_FORM_TITLE
            m_strGoalSeekerExecutable = g_strSPSMWin32Path & "\" & g_strGoalSeekerExecutable
            ' The text is the simulation directory plus the simulation name with ".cpr". The
            ' KeyPress handler blocks typing in this box, and BuildGoalSeekerCommand passes its
            ' text as the first argument of the command.
            txtSimulation.Text = g_strSimulationDirectory & "\" & m_objSimulation.Name & ".cpr"

            ' The tables must exist before BindParameterCombo binds one of their views, and before
            ' the Nothing check in optParameters_CheckedChanged lets that handler do any work.
            m_dtBaseTaxTransferParameters = BuildParameterTable(m_objSimulation.BaseTaxTransferParameters)
            m_dtAdjustmentParameters = BuildParameterTable(m_objSimulation.AdjustmentParameters)
            BindParameterCombo()

            LoadTableList()

            ' InvariantCulture writes the default with a period, such as "1.0", whatever the
            ' user's regional settings are.
            txtPhase1Sample.Text = m_dblDefaultSample.ToString("0.0", System.Globalization.CultureInfo.InvariantCulture)
            txtPhase2Sample.Text = m_dblDefaultSample.ToString("0.0", System.Globalization.CultureInfo.InvariantCulture)
            ' The limit boxes start enabled or disabled according to whichever method option the
            ' designer left checked.
            SetLimitsEnabled(optBinarySearch.Checked)

            ' An invalid field must not keep the user from closing the form.
            btnClose.CausesValidation = False
        Catch ex As Exception
            ' The message gives the failing method's name, the error text and the stack trace.
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        Finally
            ' Clearing the flag in Finally means that, even after an error, later user events are
            ' not ignored.
            m_blnLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' The numeric parameters of a collection that are neither flags, options nor hidden, sorted
    ''' by name.
    ''' </summary>
    Private Function BuildParameterTable(ByVal colParameters As ParameterCollection) As DataTable
        ' The table has two text columns. Only Name is shown in the combo, and btnAdd_Click looks
        ' parameters up by that name.
        Dim dt As New DataTable
        dt.Columns.Add("Name")
        dt.Columns.Add("Label")
        For Each objParameter As Parameter In colParameters
            ' A parameter is kept only when its DataType is exactly "double" or "int". It is
            ' excluded as a flag or option only when that property equals the string "true".
            If (objParameter.DataType = "double" OrElse objParameter.DataType = "int") AndAlso _
                objParameter.IsFlag <> "true" AndAlso objParameter.IsOption <> "true" AndAlso Not objParameter.Hidden Then
                dt.Rows.Add(New Object() {objParameter.Name, objParameter.Label})
            End If
        Next
        ' The sort is applied to the view, not to the rows. The combo binds to the view, so it
        ' lists names in order; an empty collection gives an empty list.
        dt.DefaultView.Sort = "Name"
        Return dt
    End Function

    ''' <summary>
    ''' This picks the collection with the same option button that BindParameterCombo uses, so a
    ''' name taken from the combo is looked up in the collection the combo is showing.
    ''' </summary>
    Private Function ActiveParameters() As ParameterCollection
        If optTaxTransferParameters.Checked Then
            Return m_objSimulation.BaseTaxTransferParameters
        Else
            Return m_objSimulation.AdjustmentParameters
        End If
    End Function

    ''' <summary>
    ''' Rebinding replaces the whole list. Clearing the name, row and column afterwards stops
    ''' entries typed for one parameter file from carrying over to the other.
    ''' </summary>
    Private Sub BindParameterCombo()
        If optTaxTransferParameters.Checked Then
            cboParameters.DataSource = m_dtBaseTaxTransferParameters.DefaultView
        Else
            cboParameters.DataSource = m_dtAdjustmentParameters.DefaultView
        End If
        cboParameters.DisplayMember = "Name"
        cboParameters.Text = ""
        txtRow.Text = ""
        txtColumn.Text = ""
    End Sub

    ''' <summary>
    ''' Built-in and single-pane user tables of the simulation, as "number: title".
    ''' </summary>
    Private Sub LoadTableList()
        Dim strItem As String
        ' The width is reset along with the items, so DropDownWidth reflects only the tables
        ' listed now.
        cboTables.Items.Clear()
        intcboTablesMaxLen = 0
        ' The first Table object is kept so that GroupBox1_Enter can tell, by reference
        ' comparison, whether the simulation's tables have been reloaded.
        m_objFirstTableListed = If(m_objSimulation.Tables.Count > 0, m_objSimulation.Tables(0), Nothing)
        For Each objTable As Table In m_objSimulation.Tables
            ' Distribution tables are left out. Table numbers must match g_regexTableNumberFormat,
            ' the same pattern txtTableNumber_Validating applies to typed numbers.
            If Not objTable.IsDistribution AndAlso g_regexTableNumberFormat.IsMatch(objTable.TableNumber) Then
                strItem = objTable.TableNumber & ": " & objTable.Title
                cboTables.Items.Add(strItem)
                ' The scroll bar width is added so the longest entry is not hidden behind the
                ' list's scroll bar. For example, a 300-pixel title with a 17-pixel scroll bar
                ' gives 317.
                intcboTablesMaxLen = Math.Max(intcboTablesMaxLen, TextRenderer.MeasureText(strItem, cboTables.Font).Width + SystemInformation.VerticalScrollBarWidth)
            End If
        Next
        ' Set before the list opens: Mono sizes the list before it raises DropDown or Click.
        cboTables.DropDownWidth = Math.Max(cboTables.Width, intcboTablesMaxLen)
    End Sub

    ''' <summary>
    ''' A blank box gives Nothing. Otherwise the trimmed, upper-cased text is used as the key into
    ''' Tables, so " t1 " and "T1" look up the same entry. Validating treats a Nothing result as an
    ''' unknown number.
    ''' </summary>
    Private Function CurrentTable() As Table
        If txtTableNumber.Text.Trim = "" Then Return Nothing
        Return m_objSimulation.Tables(txtTableNumber.Text.Trim.ToUpper)
    End Function

    ''' <summary>
    ''' Row list position i stands for row number i+1, and column list position j-1 stands for
    ''' column j. The Validating and SelectedIndexChanged handlers rely on this mapping when they
    ''' convert in either direction.
    ''' </summary>
    Private Sub LoadRowsColumns(ByVal objTable As Table)
        Dim j As Integer
        Dim strCaption As String
        ' The current flag value is saved and restored rather than cleared at the end, so a call
        ' made during Load or another reload leaves the caller's True in place.
        Dim blnLoading As Boolean = m_blnLoading
        m_blnLoading = True
        ' The lists and number boxes are cleared first, so a Nothing table leaves everything empty
        ' instead of showing the previous table's rows.
        cboTableRows.Items.Clear()
        cboTableColumns.Items.Clear()
        txtTableRowNumber.Text = ""
        txtTableColumnNumber.Text = ""
        txtCurrentValue.Text = ""
        If Not objTable Is Nothing Then
            For Each drwRow As DataRow In objTable.DataTable.Rows
                cboTableRows.Items.Add(drwRow(0).ToString.Trim)
            Next
            ' Column 0 holds the row labels; captions end in a middle dot.
            For j = 1 To objTable.DataTable.Columns.Count - 1
                strCaption = objTable.DataTable.Columns(j).Caption.TrimEnd(ChrW(183)).Trim
                ' A blank caption is replaced by the column number, so every column still gets one
                ' list entry and the positions stay aligned.
                If strCaption = "" Then strCaption = j.ToString
                cboTableColumns.Items.Add(strCaption)
            Next
        End If
        m_blnLoading = blnLoading
    End Sub

    ''' <summary>
    ''' The value is cleared first. It is shown again only when the table, row and column are all
    ''' valid, so a stale value never remains on screen.
    ''' </summary>
    Private Sub ShowCurrentValue()
        Dim objTable As Table = CurrentTable()
        txtCurrentValue.Text = ""
        If objTable Is Nothing OrElse Not g_regexPositiveInteger.IsMatch(txtTableRowNumber.Text.Trim) OrElse Not g_regexPositiveInteger.IsMatch(txtTableColumnNumber.Text.Trim) Then Exit Sub
        Dim intRow As Integer = CInt(txtTableRowNumber.Text.Trim)
        Dim intColumn As Integer = CInt(txtTableColumnNumber.Text.Trim)
        ' Row numbers start at 1 and map to Rows(n - 1). Column numbers index Columns directly
        ' because column 0 holds the labels. For example, row 2, column 3 reads Rows(1)(3).
        If intRow <= objTable.DataTable.Rows.Count AndAlso intColumn < objTable.DataTable.Columns.Count Then
            txtCurrentValue.Text = objTable.DataTable.Rows(intRow - 1)(intColumn).ToString.Trim
        End If
    End Sub

    Private Sub SetLimitsEnabled(ByVal blnEnabled As Boolean)
        txtLowerLimit.Enabled = blnEnabled
        txtUpperLimit.Enabled = blnEnabled
        lblLowerLimit.Enabled = blnEnabled
        lblUpperLimit.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Setting Cancel keeps focus in the field, and SelectAll means the next keystrokes replace the
    ''' rejected text.
    ''' </summary>
    Private Sub RejectField(ByVal txtField As TextBox, ByVal strMessage As String, ByVal e As System.ComponentModel.CancelEventArgs)
        MessageBox.Show(strMessage, g_strMDI_MESSAGEBOX_TITLE)
        e.Cancel = True
        txtField.SelectAll()
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter
        Try
            ' A run while the form is open reads the simulation's tables again, as new Table objects.
            If m_blnLoading Then Exit Sub
            ' A different first Table object means the tables were read again. The row and column
            ' texts are saved first because LoadRowsColumns clears them.
            If m_objSimulation.Tables.Count > 0 AndAlso m_objSimulation.Tables(0) IsNot m_objFirstTableListed Then
                Dim strRow As String = txtTableRowNumber.Text
                Dim strColumn As String = txtTableColumnNumber.Text
                LoadTableList()
                ' Searching for the number followed by ":" finds the same table in the new list.
                ' If nothing matches, FindString returns -1, which clears the selection.
                cboTables.SelectedIndex = cboTables.FindString(txtTableNumber.Text.Trim & ":")
                LoadRowsColumns(CurrentTable())
                txtTableRowNumber.Text = strRow
                txtTableColumnNumber.Text = strColumn
                ' The chosen row and column are selected again in their lists.
                If g_regexPositiveInteger.IsMatch(strRow) AndAlso CInt(strRow) <= cboTableRows.Items.Count Then cboTableRows.SelectedIndex = CInt(strRow) - 1
                If g_regexPositiveInteger.IsMatch(strColumn) AndAlso CInt(strColumn) <= cboTableColumns.Items.Count Then cboTableColumns.SelectedIndex = CInt(strColumn) - 1
                ShowCurrentValue()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves both Click and SelectionChangeCommitted. Re-taking the same table does
    ''' nothing, because TakeChosenTable compares table numbers.
    ''' </summary>
    Private Sub cboTables_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTables.SelectionChangeCommitted, cboTables.Click
        ' Click comes before the choice in the list, so the choice itself is taken on
        ' SelectionChangeCommitted too.
        Try
            If m_blnLoading Then Exit Sub
            TakeChosenTable()
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub

    Private Sub TakeChosenTable()
        If cboTables.SelectedIndex >= 0 Then
            ' The table number is the text before the first colon of the "number: title" item.
            Dim strNumber As String = CStr(cboTables.SelectedItem).Split(":"c)(0).Trim
            ' Rows and columns are reloaded only for a different table or an empty row list, so
            ' choosing the same table again keeps the row and column already entered.
            If strNumber <> txtTableNumber.Text.Trim.ToUpper OrElse cboTableRows.Items.Count = 0 Then
                txtTableNumber.Text = strNumber
                LoadRowsColumns(CurrentTable())
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leave is raised before Validating, so the number is trimmed and upper-cased before
    ''' txtTableNumber_Validating checks it.
    ''' </summary>
    Private Sub txtTableNumber_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTableNumber.Leave
        Try
            Dim i As Integer
            txtTableNumber.Text = txtTableNumber.Text.Trim.ToUpper
            For i = 0 To cboTables.Items.Count - 1
                ' The colon in the search text keeps "T1" from matching an item that starts with
                ' "T10:". When no item matches, nothing changes here, and Validating rejects an
                ' unknown number.
                If CStr(cboTables.Items(i)).StartsWith(txtTableNumber.Text & ":") Then
                    If cboTables.SelectedIndex <> i OrElse cboTableRows.Items.Count = 0 Then
                        cboTables.SelectedIndex = i
                        LoadRowsColumns(CurrentTable())
                    End If
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub

    Private Sub txtTableNumber_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTableNumber.Validating
        ' A blank number passes here so the user can leave the box; SaveBatch refuses to save
        ' without it.
        If txtTableNumber.Text.Trim = "" Then Exit Sub
        If Not g_regexTableNumberFormat.IsMatch(txtTableNumber.Text.Trim.ToUpper) OrElse CurrentTable() Is Nothing Then
            RejectField(txtTableNumber, g_strGLS_MISSING_INPUT, e)
        End If
    End Sub

    Private Sub txtTableRowNumber_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTableRowNumber.Validating
        Dim objTable As Table = CurrentTable()
        If txtTableRowNumber.Text.Trim = "" Then Exit Sub
        ' The row must match the positive-integer pattern and be no larger than the table's row
        ' count. Any row fails when no table is chosen.
        If Not g_regexPositiveInteger.IsMatch(txtTableRowNumber.Text.Trim) OrElse objTable Is Nothing OrElse CInt(txtTableRowNumber.Text.Trim) > objTable.DataTable.Rows.Count Then
            RejectField(txtTableRowNumber, g_strPED_INVALID_INTEGER, e)
        Else
            ' Setting SelectedIndex raises cboTableRows_SelectedIndexChanged, which writes the
            ' same number back and refreshes the value.
            cboTableRows.SelectedIndex = CInt(txtTableRowNumber.Text.Trim) - 1
            ShowCurrentValue()
        End If
    End Sub

    Private Sub txtTableColumnNumber_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTableColumnNumber.Validating
        Dim objTable As Table = CurrentTable()
        If txtTableColumnNumber.Text.Trim = "" Then Exit Sub
        ' Column 0 of the table holds the row labels.
        If Not g_regexPositiveInteger.IsMatch(txtTableColumnNumber.Text.Trim) OrElse objTable Is Nothing OrElse CInt(txtTableColumnNumber.Text.Trim) > objTable.DataTable.Columns.Count - 1 Then
            RejectField(txtTableColumnNumber, g_strPED_INVALID_INTEGER, e)
        Else
            ' Column j sits at list position j-1, because LoadRowsColumns started adding at column
            ' 1.
            cboTableColumns.SelectedIndex = CInt(txtTableColumnNumber.Text.Trim) - 1
            ShowCurrentValue()
        End If
    End Sub

    Private Sub cboTableRows_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTableRows.SelectedIndexChanged
        If m_blnLoading OrElse cboTableRows.SelectedIndex < 0 Then Exit Sub
        ' List position plus one gives the 1-based row number that ShowCurrentValue and the
        ' command line use.
        txtTableRowNumber.Text = (cboTableRows.SelectedIndex + 1).ToString
        ShowCurrentValue()
    End Sub

    Private Sub cboTableColumns_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTableColumns.SelectedIndexChanged
        If m_blnLoading OrElse cboTableColumns.SelectedIndex < 0 Then Exit Sub
        txtTableColumnNumber.Text = (cboTableColumns.SelectedIndex + 1).ToString
        ShowCurrentValue()
    End Sub

    ''' <summary>
    ''' Switching options raises CheckedChanged on both buttons. The Not Checked test lets only the
    ''' newly checked one rebind, so the work runs once.
    ''' </summary>
    Private Sub optParameters_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTaxTransferParameters.CheckedChanged, optAdjParameters.CheckedChanged
        Try
            ' The designer sets Checked before Load has built the lists.
            If m_blnLoading OrElse m_dtBaseTaxTransferParameters Is Nothing OrElse Not CType(sender, RadioButton).Checked Then Exit Sub
            BindParameterCombo()
            ' One search varies the cells of one parameter file.
            lstSelectedParameters.Items.Clear()
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub

    Private Sub optBinarySearch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBinarySearch.CheckedChanged
        ' Lower and upper limits are needed only by the binary method, so they are enabled only
        ' while it is chosen.
        SetLimitsEnabled(optBinarySearch.Checked)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            Dim strName As String = cboParameters.Text.Trim
            Dim strItem As String
            ' The name must match a combo entry exactly; FindStringExact ignores letter case and
            ' returns -1 when there is no match.
            If strName = "" OrElse cboParameters.FindStringExact(strName) < 0 Then
                MessageBox.Show(g_strMDI_MUST_SELECT_PARAMETER, g_strMDI_MESSAGEBOX_TITLE)
                cboParameters.Focus()
                Exit Sub
            End If
            ' The item text depends on ParmType. A scalar gives "NAME", a vector gives "NAME(r)",
            ' and any other type gives "NAME(r,c)"; for example, row 3 and column 2 give
            ' "NAME(3,2)".
            Dim objParameter As Parameter = ActiveParameters()(strName)
            Select Case objParameter.ParmType
                Case g_enuParmType.scalar
                    strItem = strName
                Case g_enuParmType.vector
                    If txtRow.Text.Trim = "" Then
                        MessageBox.Show(g_strGLS_MISSING_INPUT, g_strMDI_MESSAGEBOX_TITLE)
                        txtRow.Focus()
                        Exit Sub
                    End If
                    strItem = strName & "(" & txtRow.Text.Trim & ")"
                ' Case Else covers every ParmType other than scalar and vector, and it needs both
                ' a row and a column.
                Case Else
                    If txtRow.Text.Trim = "" OrElse txtColumn.Text.Trim = "" Then
                        MessageBox.Show(g_strGLS_MISSING_INPUT, g_strMDI_MESSAGEBOX_TITLE)
                        txtRow.Focus()
                        Exit Sub
                    End If
                    strItem = strName & "(" & txtRow.Text.Trim & "," & txtColumn.Text.Trim & ")"
            End Select
            ' Contains compares whole item strings, so adding the same cell twice leaves a single
            ' entry.
            If Not lstSelectedParameters.Items.Contains(strItem) Then
                lstSelectedParameters.Items.Add(strItem)
            End If
            ' Only the indices are cleared; the name stays so the next cell of the same parameter
            ' can be added quickly.
            txtRow.Text = ""
            txtColumn.Text = ""
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' Without a selection, SelectedIndex is -1 and nothing is removed.
        If lstSelectedParameters.SelectedIndex <> -1 Then
            lstSelectedParameters.Items.RemoveAt(lstSelectedParameters.SelectedIndex)
        End If
    End Sub

    Private Sub txtRowColumn_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRow.Validating, txtColumn.Validating
        Dim txtField As TextBox = CType(sender, TextBox)
        Dim strLimit As String
        If txtField.Text.Trim = "" Then Exit Sub
        If Not g_regexPositiveInteger.IsMatch(txtField.Text.Trim) Then
            RejectField(txtField, g_strPED_INVALID_INTEGER, e)
            Exit Sub
        End If
        ' The limit check needs the parameter named in the combo. A Nothing result skips it,
        ' leaving only the positive-integer rule.
        Dim objParameter As Parameter = ActiveParameters()(cboParameters.Text.Trim)
        If Not objParameter Is Nothing Then
            If txtField Is txtRow Then
                ' Appending "" turns a Nothing value into an empty string, which fails the pattern
                ' test below and so skips the bound. For example, Rows "10" with an entry of 12 is
                ' rejected.
                strLimit = objParameter.Rows & ""
            Else
                strLimit = objParameter.Cols & ""
            End If
            If g_regexPositiveInteger.IsMatch(strLimit.Trim) AndAlso CInt(txtField.Text.Trim) > CInt(strLimit.Trim) Then
                RejectField(txtField, g_strPED_INVALID_INTEGER, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A decimal number with "." as the decimal point; a leading "." gets a "0" before it.
    ''' </summary>
    Private Function IsDecimalField(ByVal txtField As TextBox) As Boolean
        ' A leading period gets a "0" before it, so ".5" becomes "0.5". The box text itself
        ' changes, even if validation then fails.
        If txtField.Text.Trim.StartsWith(".") Then txtField.Text = "0" & txtField.Text.Trim
        ' The text must match the decimal pattern and also pass CultureSettings.MyIsNumeric.
        Return g_regexRegularDecimal.IsMatch(txtField.Text.Trim) AndAlso CultureSettings.MyIsNumeric(txtField.Text.Trim)
    End Function

    Private Sub txtTargetValue_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTargetValue.Validating
        ' Blank is left to Save, which asks for every needed field.
        If txtTargetValue.Text.Trim = "" Then Exit Sub
        If Not IsDecimalField(txtTargetValue) Then RejectField(txtTargetValue, g_strPED_INVALID_DECIMAL, e)
    End Sub

    Private Sub txtTolerance_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTolerance.Validating
        If txtTolerance.Text.Trim = "" Then Exit Sub
        ' A tolerance must be a valid decimal and greater than zero, so "0" is rejected.
        If Not IsDecimalField(txtTolerance) OrElse CultureSettings.MyCdbl(txtTolerance.Text.Trim) <= 0 Then
            RejectField(txtTolerance, g_strPED_INVALID_DECIMAL, e)
        End If
    End Sub

    Private Sub txtLimit_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLowerLimit.Validating, txtUpperLimit.Validating
        Dim txtField As TextBox = CType(sender, TextBox)
        If txtField.Text.Trim = "" Then Exit Sub
        ' Both limits are compared only when each already holds text matching the decimal pattern.
        ' The field being left takes the rejection, so lower 5 followed by upper 3 rejects the
        ' upper limit.
        If Not IsDecimalField(txtField) Then
            RejectField(txtField, g_strPED_INVALID_DECIMAL, e)
        ElseIf g_regexRegularDecimal.IsMatch(txtLowerLimit.Text.Trim) AndAlso g_regexRegularDecimal.IsMatch(txtUpperLimit.Text.Trim) AndAlso _
            CultureSettings.MyCdbl(txtLowerLimit.Text.Trim) >= CultureSettings.MyCdbl(txtUpperLimit.Text.Trim) Then
            ' The lower limit must stay below the upper one.
            RejectField(txtField, g_strPED_INVALID_DECIMAL, e)
        End If
    End Sub

    Private Sub txtSample_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPhase1Sample.Validating, txtPhase2Sample.Validating
        Dim txtField As TextBox = CType(sender, TextBox)
        If txtField.Text.Trim = "" Then Exit Sub
        ' The sample fraction must match g_regexIsFraction and be greater than zero. A blank is
        ' left to SaveBatch.
        If Not g_regexIsFraction.IsMatch(txtField.Text.Trim) OrElse CultureSettings.MyCdbl(txtField.Text.Trim) <= 0 Then
            RejectField(txtField, g_strPED_INVALID_FRACTION, e)
        End If
    End Sub

    Private Sub txtSimulation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSimulation.KeyPress
        ' Swallows every keystroke: the simulation is the one open in the main window.
        e.Handled = True
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Load set CausesValidation False on this button, so Close works even while a field holds
        ' rejected text.
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The Boolean result is used only by btnExecute_Click.
        SaveBatch()
    End Sub

    ''' <summary>
    ''' The goal-seeker command line, in key="value" form: the simulation, the target cell and
    ''' value, the tolerance, the method (with its limits), the sample fractions, the summary flag,
    ''' the parameter file (mpr: base tax-transfer, apr: adjustment) and the cells to vary.
    ''' </summary>
    Private Function BuildGoalSeekerCommand() As String
        Dim strCommand As String
        ' Each value except the executable path goes through EscapeBatchText and is wrapped in
        ' double quotes. The table number is upper-cased as CurrentTable does.
        strCommand = """" & m_strGoalSeekerExecutable & """ """ & ParameterUpdate.EscapeBatchText(txtSimulation.Text) & """" & _
            " table=""" & ParameterUpdate.EscapeBatchText(txtTableNumber.Text.Trim.ToUpper) & """" & _
            " row=""" & ParameterUpdate.EscapeBatchText(txtTableRowNumber.Text.Trim) & """" & _
            " col=""" & ParameterUpdate.EscapeBatchText(txtTableColumnNumber.Text.Trim) & """" & _
            " target=""" & ParameterUpdate.EscapeBatchText(txtTargetValue.Text.Trim) & """" & _
            " tol=""" & ParameterUpdate.EscapeBatchText(txtTolerance.Text.Trim) & """"
        If optBinarySearch.Checked Then
            ' lo and hi are written only for the binary method; the Newton form has just the
            ' method key.
            strCommand &= " method=""binary"" lo=""" & ParameterUpdate.EscapeBatchText(txtLowerLimit.Text.Trim) & """ hi=""" & ParameterUpdate.EscapeBatchText(txtUpperLimit.Text.Trim) & """"
        Else
            strCommand &= " method=""newton"""
        End If
        strCommand &= " s1=""" & ParameterUpdate.EscapeBatchText(txtPhase1Sample.Text.Trim) & """ s2=""" & ParameterUpdate.EscapeBatchText(txtPhase2Sample.Text.Trim) & """"
        If chkActionSummaryOnly.Checked Then
            strCommand &= " summary=""Y"""
        Else
            strCommand &= " summary=""N"""
        End If
        If optTaxTransferParameters.Checked Then
            strCommand &= " file=""mpr"""
        Else
            strCommand &= " file=""apr"""
        End If
        ' One parm key is written per selected cell, in list order.
        For Each strItem As String In lstSelectedParameters.Items
            strCommand &= " parm=""" & ParameterUpdate.EscapeBatchText(strItem) & """"
        Next
        Return strCommand
    End Function

    ''' <summary>
    ''' Returns True only once the script is written: False for a refused or missing field, a
    ''' cancelled dialog, or an error that was already shown.
    ''' </summary>
    Private Function SaveBatch() As Boolean
        Dim streamBatch As System.IO.StreamWriter
        Try
            ' Setting the result to False first means every early exit, a cancelled dialog and a
            ' caught exception all return False.
            SaveBatch = False
            ' ValidateChildren runs every child's Validating handler. Those handlers accept
            ' blanks, so the blank check comes next.
            If Not Me.ValidateChildren() Then Exit Function

            ' Each required box must be filled and at least one cell chosen. The limits are
            ' required only for the binary method.
            If txtTableNumber.Text.Trim = "" OrElse txtTableRowNumber.Text.Trim = "" OrElse txtTableColumnNumber.Text.Trim = "" OrElse _
                txtTargetValue.Text.Trim = "" OrElse txtTolerance.Text.Trim = "" OrElse txtPhase1Sample.Text.Trim = "" OrElse _
                txtPhase2Sample.Text.Trim = "" OrElse lstSelectedParameters.Items.Count = 0 OrElse _
                (optBinarySearch.Checked AndAlso (txtLowerLimit.Text.Trim = "" OrElse txtUpperLimit.Text.Trim = "")) Then
                'not everything is entered
                MessageBox.Show(g_strGLS_MISSING_INPUT, g_strMDI_MESSAGEBOX_TITLE)
                Exit Function
            End If

            SaveFileDialog1.InitialDirectory = g_strSimulationDirectory
            SaveFileDialog1.Filter = g_strDIALOG_BAT_FILTER
            SaveFileDialog1.Title = g_strSAVE_BATCH_DIALOG
            ' On cancel nothing is written and the previous batch path and command are kept.
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim strBatchFile As String = SaveFileDialog1.FileName
                m_strLastCommand = BuildGoalSeekerCommand()
                ' An existing batch file of that name is overwritten.
                streamBatch = System.IO.File.CreateText(strBatchFile)
                ' The script puts the executable's folder first on PATH and sets SPSM and SPSD. It
                ' sets SPSMLANG to E for "en" and to F for any other language, then changes to the
                ' simulation directory before running the command.
                streamBatch.WriteLine("SET PATH=" & g_strSPSMWin32Path & ";%PATH%")
                streamBatch.WriteLine("SET SPSM=" & g_strSPSMPath)
                streamBatch.WriteLine("SET SPSD=" & g_strSPSDPath)
                If g_strInterfaceLanguage = "en" Then
                    streamBatch.WriteLine("SET SPSMLANG=E")
                Else
                    streamBatch.WriteLine("SET SPSMLANG=F")
                End If
                streamBatch.WriteLine("cd " & g_strSimulationDirectory)
                streamBatch.WriteLine(m_strLastCommand)
                streamBatch.Flush()
                streamBatch.Close()

                ' The path is stored only after the file is closed, so btnExecute_Click runs the
                ' script that was just written.
                m_strLastBatchSaved = strBatchFile
                txtOutput.Text = m_strLastCommand
                SaveBatch = True
            End If
            Return SaveBatch
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Function

    Private Sub btnExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExecute.Click
        Dim prcBatch As Process
        Dim strOutput As String
        Try
            ' Each run saves first, so the user picks a file and all validation runs again; a
            ' cancelled save runs nothing.
            If SaveBatch() = True Then
                ' The command shell runs the script; the steps it prints are shown under the
                ' command.
                Me.Cursor = Cursors.WaitCursor
                prcBatch = New Process
                prcBatch.StartInfo.FileName = "CMD.EXE"
                prcBatch.StartInfo.Arguments = "/C """ & m_strLastBatchSaved & """"
                ' UseShellExecute must be False for the output to be redirected, and
                ' CreateNoWindow hides the console window.
                prcBatch.StartInfo.UseShellExecute = False
                prcBatch.StartInfo.RedirectStandardOutput = True
                prcBatch.StartInfo.CreateNoWindow = True
                prcBatch.Start()
                ' The output is read to the end before WaitForExit, so the child never blocks on a
                ' full output pipe while this form waits for it to exit.
                strOutput = prcBatch.StandardOutput.ReadToEnd()
                prcBatch.WaitForExit()
                prcBatch.Dispose()
                ' CRLF is first turned into LF and then every LF into NewLine, so both ending
                ' styles appear as line breaks; "a\r\nb\nc" shows as three lines.
                txtOutput.Text = m_strLastCommand & Environment.NewLine & strOutput.Replace(vbCrLf, vbLf).Replace(vbLf, Environment.NewLine)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        Finally
            ' Finally restores the cursor even when the run fails.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
