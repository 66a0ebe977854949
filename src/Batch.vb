' A form that builds a list of simulation runs, saves it as a Windows batch file and can start
' that file. Batch_Load fills the executable path and, for a named simulation, its .cpr path, then
' sets up the DataTable behind the grid. Browse picks a .cpr file and Add appends a row whose job
' text is read from that file. Remove, Move Up and Move Down find rows through the table's
' DefaultView, so positions match the grid. SaveBatch writes the environment lines and one command
' group per row in table order, and Execute saves first and then starts the command shell on the
' path SaveBatch leaves in m_strLastBatchSaved.
Imports SPSM
Imports System.IO
Public Class Batch

    ''' <summary>
    ''' Table behind the grid, with columns added in Batch_Load. SaveBatch walks its Rows in table
    ''' order, while the buttons reach rows by grid position through DefaultView.
    ''' </summary>
    Dim m_dtBatches As New DataTable
    ''' <summary>
    ''' Raised around every assignment to a text box made in code, so txtExecutable_TextChanged
    ''' keeps that value; while it is False, that handler undoes any other change.
    ''' </summary>
    Dim m_blnAllowTextChange As Boolean = False
    Dim m_strExecutable As String = "" 'spsm.exe 
    Dim m_strSimulation As String = "" 'select simulation CSV file
    Dim m_objSimulation As Simulation
    ''' <summary>
    ''' Starts as the grid's width, but after the first resize it holds the width given to the Job
    ''' column.
    ''' </summary>
    Dim m_intOriginalGridWidth As Integer
    Dim m_blnFormLoaded As Boolean 'used to prevent problems with SizeChanged event when form loads
    ''' <summary>
    ''' Read by btnExecute_Click, and only after SaveBatch has returned True.
    ''' </summary>
    Dim m_strLastBatchSaved As String = "" 'name of batch command file created through save button or execute button

    ''' <summary>
    ''' The Object argument is converted to Simulation when it is stored, so an argument of another
    ''' type throws here.
    ''' </summary>
    Sub New(ByVal objSimulation As Object)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        m_objSimulation = objSimulation

    End Sub

    Private Sub Batch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_blnAllowTextChange = True
            txtExecutable.Text = g_strSPSMWin32Path & "\spsm.exe"
            m_blnAllowTextChange = False
            ' An empty name and the untitled name both leave no simulation selected. Otherwise the
            ' path is the simulation directory plus the name plus ".cpr", e.g. Name "Run1" gives
            ' "<directory>\Run1.cpr".
            If m_objSimulation.Name <> "" Then
                If m_objSimulation.Name = g_strMDI_SIM_UNTITLED Then
                Else 'load simulation
                    m_blnAllowTextChange = True
                    m_strSimulation = g_strSimulationDirectory & "\" & m_objSimulation.Name & ".cpr"
                    txtSimulation.Text = m_strSimulation
                    m_blnAllowTextChange = False
                End If
            End If

            btnBrowse.Focus()

            ' grdBatches_SizeChanged looks up the grid's table style by this name.
            m_dtBatches.TableName = "BatchItems"
            m_dtBatches.Columns.Add("Index")
            m_dtBatches.Columns.Add("Job")
            ' Typed Boolean so the swap code and SaveBatch can cast it directly; the other columns
            ' take the default String type.
            m_dtBatches.Columns.Add("ExportFlag", System.Type.GetType("System.Boolean"))
            m_dtBatches.Columns.Add("Executable")
            m_dtBatches.Columns.Add("Simulation")

            ' The grid shows no blank new-row line, so rows enter the table only through
            ' btnAdd_Click.
            m_dtBatches.DefaultView.AllowNew = False

            grdBatches.DataSource = m_dtBatches.DefaultView
            m_intOriginalGridWidth = grdBatches.Width

            ' Set last, so resize events raised while the form is built are ignored until the
            ' table and width are ready.
            m_blnFormLoaded = True

        Catch ex As Exception
            ' Shows the failing method, message and stack trace; the title is the quoted literal
            ' text, not a variable's value. Every handler below reports errors the same way.
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub txtExecutable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtExecutable.KeyPress
        ' Marking every key as handled stops typing, so the executable path is only set from code.
        e.Handled = True
    End Sub

    Private Sub txtExecutable_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExecutable.TextChanged
        If m_blnAllowTextChange = False Then
            ' m_strExecutable is never assigned in this class, so a change made while the flag is
            ' down resets the box to an empty string.
            txtExecutable.Text = m_strExecutable
        End If
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            Me.OpenFileDialog1.Title = g_strGEN_BROWSE_SIMULATION_DIALOG_TITLE
            Me.OpenFileDialog1.InitialDirectory = g_strSimulationDirectory
            Dim strNewFilter As String = g_strDIALOG_CPR_FILTER
            Me.OpenFileDialog1.Filter = strNewFilter
            ' On OK the path is stored in both the field and the text box; a cancel leaves the
            ' earlier choice in place.
            If Me.OpenFileDialog1.ShowDialog = DialogResult.OK Then
                m_blnAllowTextChange = True
                m_strSimulation = Me.OpenFileDialog1.FileName
                txtSimulation.Text = m_strSimulation
                m_blnAllowTextChange = False
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            ' The emptiness test uses the field, while the steps below read the text box.
            If m_strSimulation = "" Then
                Exit Sub
            Else
                If File.Exists(txtSimulation.Text) Then
                    ' Splits at the last slash or backslash: "C:\sims\Run1.cpr" gives directory
                    ' "C:\sims" and name "Run1.cpr". A path with no separator makes LastIndexOfAny
                    ' return -1, Substring then throws, and the handler reports it.
                    Dim strDirectory As String = txtSimulation.Text.Substring(0, txtSimulation.Text.LastIndexOfAny("\/".ToCharArray))
                    Dim strSimulationName As String = txtSimulation.Text.Substring(txtSimulation.Text.LastIndexOfAny("\/".ToCharArray) + 1, txtSimulation.Text.Length - txtSimulation.Text.LastIndexOfAny("\/".ToCharArray) - 1)
                    Dim strEnglishDescription As String
                    Dim strFrenchDescription As String
                    ' Only the description for the interface language is read, and this test
                    ' ignores case and surrounding spaces.
                    If g_strInterfaceLanguage.Trim.ToUpper = "EN" Then
                        strEnglishDescription = ParameterReader.GetScalarParameterValueFromFile(strDirectory, strSimulationName, "CPRDESCE")
                    Else
                        strFrenchDescription = ParameterReader.GetScalarParameterValueFromFile(strDirectory, strSimulationName, "CPRDESCF")
                    End If
                    Dim newRow As System.Data.DataRow
                    newRow = m_dtBatches.NewRow
                    ' A 1-based position taken when the row is added. Removing and moving rows do
                    ' not renumber it, because the move buttons swap only the other four fields.
                    newRow.Item(0) = m_dtBatches.Rows.Count + 1

                    If g_strInterfaceLanguage.Trim.ToUpper = "EN" Then
                        ' E.g. "Run1.cpr - " followed by the description read from the file.
                        newRow.Item(1) = strSimulationName & " - " & strEnglishDescription
                    Else
                        newRow.Item(1) = strSimulationName & " - " & strFrenchDescription
                    End If

                    newRow.Item(2) = False
                    ' The executable and simulation paths are copied into the row as they are now,
                    ' so later edits to the text boxes do not change rows already added.
                    newRow.Item(3) = txtExecutable.Text
                    newRow.Item(4) = txtSimulation.Text
                    ' Mono's grid moves to a first row before it knows of it, and then no cell can be
                    ' chosen: it is unbound while the row is added.
                    grdBatches.DataSource = Nothing
                    m_dtBatches.Rows.Add(newRow)
                    grdBatches.DataSource = m_dtBatches.DefaultView
                Else
                    System.Windows.Forms.MessageBox.Show(g_strGEN_INVALID_FILEPATHNAME, g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OK)
                    txtSimulation.Focus()
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub grdBatches_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdBatches.SizeChanged
        Try
            'NOTE: This solution is only necessary if the actual column name differs
            'from what is configured in the table style at designtime!
            If m_blnFormLoaded Then
                ' The stored width is subtracted here and added back below, so it cancels out: the
                ' Job column gets the grid width minus columns 0 and 2, the row header and 5. E.g.
                ' 600 - 50 - 60 - 20 - 5 = 465.
                Dim intLeftoverWidth As Integer = grdBatches.Width - m_intOriginalGridWidth - grdBatches.TableStyles(m_dtBatches.TableName).GridColumnStyles(0).Width - grdBatches.TableStyles(m_dtBatches.TableName).GridColumnStyles(2).Width - grdBatches.RowHeaderWidth - 5
                Dim intNewWidth As Integer = m_intOriginalGridWidth + intLeftoverWidth
                grdBatches.TableStyles(m_dtBatches.TableName).GridColumnStyles(1).Width = intNewWidth
                m_intOriginalGridWidth = intNewWidth
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' CurrentRowIndex is -1 when the grid has no current row (0 under Mono, for an empty grid).
        If grdBatches.CurrentRowIndex <> -1 AndAlso m_dtBatches.Rows.Count > 0 Then
            ' Mono's current column keeps what it read for the current row's index (Export's tick, the
            ' Job's edit box), then paints or commits it there: its edit is ended before rows change.
            grdBatches.EndEdit(DataGridTableStyle1.GridColumnStyles(grdBatches.CurrentCell.ColumnNumber), grdBatches.CurrentRowIndex, False)
            ' The grid shows the table's DefaultView, which a click on a column header sorts, so its
            ' row index is a position in that view.
            m_dtBatches.DefaultView(grdBatches.CurrentRowIndex).Row.Delete()
            ' Delete on a row still in the Added state drops it at once. After a move button has
            ' run AcceptChanges, the rows are Unchanged and Delete only marks them Deleted.
            ' AcceptChanges then removes them, so Rows.Count and the loop in SaveBatch never meet
            ' a deleted row.
            m_dtBatches.AcceptChanges()
        End If
    End Sub

    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Try
            ' Needs at least two rows and a current row with a row above it.
            If m_dtBatches.Rows.Count > 1 Then
                If grdBatches.CurrentRowIndex > 0 Then
                    ' As in btnRemove_Click, for Mono's current column.
                    grdBatches.EndEdit(DataGridTableStyle1.GridColumnStyles(grdBatches.CurrentCell.ColumnNumber), grdBatches.CurrentRowIndex, False)
                    ' Swaps field values with the row above instead of moving the DataRow.
                    ' The rows are taken from the grid's view before any value changes, because a change
                    ' re-sorts a sorted view.
                    Dim rowOther As DataRow = m_dtBatches.DefaultView(grdBatches.CurrentRowIndex - 1).Row
                    ' Worked case: rows A at position 0 and B at 1 with position 1 current give
                    ' B's values at 0 and A's at 1. The Index column stays 1 and 2, and the
                    ' current position stays 1.
                    Dim rowCurrent As DataRow = m_dtBatches.DefaultView(grdBatches.CurrentRowIndex).Row
                    Dim strJob As String = CType(rowOther("Job"), String)
                    Dim blnExportFlag As Boolean = CType(rowOther("ExportFlag"), Boolean)
                    Dim strExecutable As String = CType(rowOther("Executable"), String)
                    Dim strSimulation As String = CType(rowOther("Simulation"), String)

                    rowOther("Job") = CType(rowCurrent("Job"), String)
                    rowOther("ExportFlag") = CType(rowCurrent("ExportFlag"), Boolean)
                    rowOther("Executable") = CType(rowCurrent("Executable"), String)
                    rowOther("Simulation") = CType(rowCurrent("Simulation"), String)

                    rowCurrent("Job") = strJob
                    rowCurrent("ExportFlag") = blnExportFlag
                    rowCurrent("Executable") = strExecutable
                    rowCurrent("Simulation") = strSimulation

                    ' Commits the swapped values so both rows are Unchanged again.
                    m_dtBatches.AcceptChanges()
                    ' Mono's grid repaints a changed row only while its list edits that row: the swapped rows are
                    ' repainted here.
                    grdBatches.Invalidate()
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        Try
            If m_dtBatches.Rows.Count > 1 Then
                ' The bound keeps the current row above the last one, so position + 1 exists in
                ' the view.
                If grdBatches.CurrentRowIndex < m_dtBatches.Rows.Count - 1 Then
                    ' As in btnRemove_Click, for Mono's current column.
                    grdBatches.EndEdit(DataGridTableStyle1.GridColumnStyles(grdBatches.CurrentCell.ColumnNumber), grdBatches.CurrentRowIndex, False)
                    ' As in btnMoveUp_Click, the rows are taken from the grid's view.
                    Dim rowOther As DataRow = m_dtBatches.DefaultView(grdBatches.CurrentRowIndex + 1).Row
                    Dim rowCurrent As DataRow = m_dtBatches.DefaultView(grdBatches.CurrentRowIndex).Row
                    Dim strJob As String = CType(rowOther("Job"), String)
                    Dim blnExportFlag As Boolean = CType(rowOther("ExportFlag"), Boolean)
                    Dim strExecutable As String = CType(rowOther("Executable"), String)
                    Dim strSimulation As String = CType(rowOther("Simulation"), String)

                    rowOther("Job") = CType(rowCurrent("Job"), String)
                    rowOther("ExportFlag") = CType(rowCurrent("ExportFlag"), Boolean)
                    rowOther("Executable") = CType(rowCurrent("Executable"), String)
                    rowOther("Simulation") = CType(rowCurrent("Simulation"), String)

                    rowCurrent("Job") = strJob
                    rowCurrent("ExportFlag") = blnExportFlag
                    rowCurrent("Executable") = strExecutable
                    rowCurrent("Simulation") = strSimulation

                    m_dtBatches.AcceptChanges()
                    ' As in btnMoveUp_Click.
                    grdBatches.Invalidate()
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveBatch()
    End Sub

    Private Function SaveBatch() As Boolean
        Try
            ' Sets the return value first, so a cancelled dialog, an empty table or an exception
            ' caught below all return False.
            SaveBatch = False
            If m_dtBatches.Rows.Count > 0 Then
                Me.SaveFileDialog1.InitialDirectory = g_strSimulationDirectory
                Me.SaveFileDialog1.Filter = g_strDIALOG_BAT_FILTER
                If Me.SaveFileDialog1.ShowDialog = DialogResult.OK Then
                    Dim strSavePath As String = Me.SaveFileDialog1.FileName
                    Dim strBatchFile As String
                    Dim swBatchFile As StreamWriter
                    Dim strSimulationPath As String
                    Dim strSimulationNamePath As String
                    Dim strSimulationNameNoExt As String = strSavePath.Substring(strSavePath.LastIndexOfAny("\/".ToCharArray) + 1)
                    Dim strExportExe As String = "import.exe"
                    strSimulationNameNoExt = strSimulationNameNoExt.Split(New Char() {CType(".", Char)})(0)

                    swBatchFile = File.CreateText(strSavePath)
                    ' The tool directory goes first on PATH so the commands below can find its
                    ' programs, and the SPSM, SPSD and language variables are set for every
                    ' command in the file.
                    swBatchFile.WriteLine("SET PATH=" & g_strSPSMWin32Path & ";%PATH%")
                    swBatchFile.WriteLine("SET SPSM=" & g_strSPSMPath)
                    swBatchFile.WriteLine("SET SPSD=" & g_strSPSDPath)
                    ' This test is exact and case-sensitive, unlike the trimmed uppercase test in
                    ' btnAdd_Click, so any value other than "en" writes F.
                    If g_strInterfaceLanguage = "en" Then
                        swBatchFile.WriteLine("SET SPSMLANG=E")
                    Else
                        swBatchFile.WriteLine("SET SPSMLANG=F")
                    End If
                    Dim row As DataRow
                    ' Rows are written in table order, which the move buttons change by swapping
                    ' values between rows.
                    For Each row In m_dtBatches.Rows
                        strSimulationPath = ""
                        strSimulationPath = CType(row.Item("Simulation"), String)
                        ' Path without extension: "C:\sims\Run1.cpr" gives "C:\sims\Run1", which
                        ' becomes the export line's .tbl path. A path with no dot makes Substring
                        ' throw.
                        strSimulationNamePath = strSimulationPath.Substring(0, strSimulationPath.LastIndexOf("."))
                        'get path without filename
                        strSimulationPath = strSimulationPath.Substring(0, strSimulationPath.LastIndexOfAny("\/".ToCharArray))
                        ' The cd line makes each row's command run from the folder of its own
                        ' simulation file.
                        swBatchFile.WriteLine("cd " & strSimulationPath)

                        ' Quoted executable, then the quoted .cpr path, then the fixed argument
                        ' the existing comment describes.
                        strBatchFile = """" & CType(row.Item("Executable"), String) & """" & " " & """" & CType(row.Item("Simulation"), String) & """" & " ##N#N#N#N" 'no output checked in form
                        If CType(row.Item("ExportFlag"), Boolean) Then
                            ' For "C:\sims\Run1" this adds a second line that runs the quoted
                            ' import.exe from the tool directory with the unquoted
                            ' "C:\sims\Run1.tbl" and "Run1".
                            strBatchFile &= Environment.NewLine & """" & g_strSPSMWin32Path & "\" & strExportExe & """" & " " & strSimulationNamePath & ".tbl " & strSimulationNamePath.Substring(strSimulationNamePath.LastIndexOfAny("\/".ToCharArray) + 1)
                        End If
                        swBatchFile.WriteLine(strBatchFile)
                    Next
                    swBatchFile.Flush()
                    swBatchFile.Close()
                    ' Set only after the file is closed, so btnExecute_Click gets a complete file.
                    m_strLastBatchSaved = strSavePath
                    Return True
                End If
            Else
                Return False
            End If
            Return False
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg", MessageBoxButtons.OK)
        End Try
    End Function

    Private Sub btnExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExecute.Click
        Try
            ' Nothing runs unless a file was written in this same call, so a cancelled save dialog
            ' starts no process.
            If SaveBatch() Then
                Dim myProcess As System.Diagnostics.Process
                myProcess = New System.Diagnostics.Process
                ' The command shell runs the .bat, as shell-executing a .bat does on Windows.
                myProcess.StartInfo.FileName = "CMD.EXE"
                ' /C makes the shell exit when the batch ends; the path is quoted so spaces in it
                ' survive.
                myProcess.StartInfo.Arguments = "/C """ & m_strLastBatchSaved & """"
                ' Output cannot be redirected with shell execution.
                myProcess.StartInfo.UseShellExecute = True
                myProcess.StartInfo.RedirectStandardOutput = False
                myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                myProcess.Start()
                ' Dispose releases only this object's handle, not the started shell, and the form
                ' does not wait for the batch to finish.
                myProcess.Dispose()
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg", MessageBoxButtons.OK)
        End Try
    End Sub
End Class
