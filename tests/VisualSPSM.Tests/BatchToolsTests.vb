Imports System.IO
Imports System.Windows.Forms
Imports Xunit

' Tools > Batch, Tools > Update parameter files and Tools > Export, with the model, pupdate and import stand-ins.
Public Class BatchToolsTests

    ''' <summary>
    ''' The TestEnvironment helpers fill this list with the messages the forms show; each test
    ''' checks that it is empty or holds exactly the expected global message strings, and clears it
    ''' between steps.
    ''' </summary>
    Private ReadOnly m_colMessages As New List(Of String)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from a freshly prepared
    ''' environment.
    ''' </summary>
    Public Sub New()
        TestEnvironment.Prepare()
    End Sub

    ' The tools start their programs without waiting: wait until every file exists.
    Private Sub WaitForFiles(ByVal ParamArray strFiles() As String)
        ' The wait is at most 90 seconds, checked every 200 ms. DoEvents keeps the forms handling
        ' their messages while the test waits.
        Dim dtmEnd As Date = Now.AddSeconds(90)
        While Now < dtmEnd AndAlso Not strFiles.All(Function(f) File.Exists(f))
            Application.DoEvents()
            Threading.Thread.Sleep(200)
        End While
        ' When time runs out, each file is asserted on its own, so a failure names the path that
        ' is still missing.
        For Each strFile As String In strFiles
            Assert.True(File.Exists(strFile), strFile)
        Next
    End Sub

    ' A mouse click on a grid cell (or on its column's header), as the grid receives it: the focus, then the button down and up.
    Private Shared Sub ClickCell(ByVal grd As DataGrid, ByVal intRow As Integer, ByVal intColumn As Integer, Optional ByVal blnHeader As Boolean = False)
        grd.Focus()
        Dim rctCell As Drawing.Rectangle = grd.GetCellBounds(intRow, intColumn)
        ' The click lands at the middle of the cell. For a header click it lands 3 pixels above
        ' the cell's top, which falls in the column header when the cell is in row 0.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, rctCell.X + rctCell.Width \ 2, If(blnHeader, rctCell.Y - 3, rctCell.Y + rctCell.Height \ 2), 0)
        For Each strMethod As String In {"OnMouseDown", "OnMouseUp"}
            ' OnMouseDown and OnMouseUp are protected, so they are reached by reflection. Both get
            ' the same arguments, as with a real click at one spot.
            GetType(DataGrid).GetMethod(strMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grd, {e})
        Next
    End Sub

    ' New simulation saved as sim1.cpr in one folder and as sim2.cpr in the other, then Tools > Batch opened.
    Private Function BatchAfterSavingTwoSimulations(ByVal strDir1 As String, ByVal strDir2 As String) As Batch
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        ' Save As runs twice, so the same simulation ends up on disk as sim1.cpr in the first
        ' folder and sim2.cpr in the second.
        TestEnvironment.AnswerModals(Sub() frmMain.mnuFileSaveSimulationAs.PerformClick(), m_colMessages, Path.Combine(strDir1, "sim1.cpr"))
        TestEnvironment.AnswerModals(Sub() frmMain.mnuFileSaveSimulationAs.PerformClick(), m_colMessages, Path.Combine(strDir2, "sim2.cpr"))
        Dim frmBatch As New Batch(frmMain.m_objSimulation)
        frmBatch.Show()
        Return frmBatch
    End Function

    ' Remove with an empty list does nothing; the second job's Export is ticked in the grid (one click chooses the cell, one ticks it).
    <Fact>
    Public Sub BatchRunsTwoSavedSimulationsAndExportsOne()
        Dim strDir1 As String = TestEnvironment.NewTemporaryFolder()
        Dim strDir2 As String = TestEnvironment.NewTemporaryFolder()
        Dim frmBatch As Batch = BatchAfterSavingTwoSimulations(strDir1, strDir2)
        Assert.Empty(m_colMessages)
        ' The list is still empty here. The next assertion on the messages shows that Remove
        ' raised no message box.
        frmBatch.btnRemove.PerformClick()
        TestEnvironment.AnswerModals(Sub() frmBatch.btnBrowse.PerformClick(), m_colMessages, Path.Combine(strDir1, "sim1.cpr"))
        frmBatch.btnAdd.PerformClick()
        TestEnvironment.AnswerModals(Sub() frmBatch.btnBrowse.PerformClick(), m_colMessages, Path.Combine(strDir2, "sim2.cpr"))
        frmBatch.btnAdd.PerformClick()
        Dim dtBatches As DataTable = CType(frmBatch.grdBatches.DataSource, DataView).Table
        Assert.Equal(2, dtBatches.Rows.Count)
        Assert.StartsWith("sim1.cpr - ", CStr(dtBatches.Rows(0)("Job")))
        ClickCell(frmBatch.grdBatches, 1, 2)
        ClickCell(frmBatch.grdBatches, 1, 2)
        ' Focus leaves the grid before Execute, as it would for a user, so the tick set by the two
        ' clicks is already in the table when the batch file is written.
        frmBatch.btnExecute.Focus()
        TestEnvironment.AnswerModals(Sub() frmBatch.btnExecute.PerformClick(), m_colMessages, Path.Combine(strDir1, "runs.bat"))
        Assert.Empty(m_colMessages)
        ' Only the second job was ticked, so exactly one import.exe line is expected. It must
        ' carry sim2's table path and the stem sim2.
        Assert.Single(File.ReadAllLines(Path.Combine(strDir1, "runs.bat")), Function(l) l.Contains("import.exe"" " & Path.Combine(strDir2, "sim2") & ".tbl sim2"))

        WaitForFiles(Path.Combine(strDir1, "sim1.log"), Path.Combine(strDir1, "sim1.tbl"),
                     Path.Combine(strDir2, "sim2.log"), Path.Combine(strDir2, "sim2.tbl"), Path.Combine(strDir2, "sim2_0.csv"))
        ' The first job was not ticked, so its folder must not hold a CSV file.
        Assert.Empty(Directory.GetFiles(strDir1, "*.csv"))
        frmBatch.Close()
    End Sub

    ' A path typed after another was browsed is added under its own name; a ticked job moved down, with its Export cell current, keeps its tick when the job moved above it is removed.
    <Fact>
    Public Sub TypedPathNamesItsJobAndTicksStayWithTheirJobsAfterMoveAndRemove()
        Dim strDir1 As String = TestEnvironment.NewTemporaryFolder()
        Dim strDir2 As String = TestEnvironment.NewTemporaryFolder()
        Dim frmBatch As Batch = BatchAfterSavingTwoSimulations(strDir1, strDir2)
        TestEnvironment.AnswerModals(Sub() frmBatch.btnBrowse.PerformClick(), m_colMessages, Path.Combine(strDir1, "sim1.cpr"))
        frmBatch.btnAdd.PerformClick()
        ' The path is typed, not browsed, so the job's name must come from the text box rather
        ' than from the earlier browse.
        frmBatch.txtSimulation.Text = Path.Combine(strDir2, "sim2.cpr")
        frmBatch.btnAdd.PerformClick()
        Dim dtBatches As DataTable = CType(frmBatch.grdBatches.DataSource, DataView).Table
        Assert.StartsWith("sim2.cpr - ", CStr(dtBatches.Rows(1)("Job")))

        ' Row 0 is sim1. Its Export cell is chosen and ticked and stays current while the job is
        ' moved down and the other job is removed.
        ClickCell(frmBatch.grdBatches, 0, 2)
        ClickCell(frmBatch.grdBatches, 0, 2)
        ' Each button gets the focus before its click, so the grid loses focus first, as it would
        ' under a real mouse.
        For Each btnMove As Button In {frmBatch.btnMoveDown, frmBatch.btnRemove}
            btnMove.Focus()
            btnMove.PerformClick()
        Next
        frmBatch.btnSave.Focus()
        TestEnvironment.AnswerModals(Sub() frmBatch.btnSave.PerformClick(), m_colMessages, Path.Combine(strDir1, "runs.bat"))
        Assert.Empty(m_colMessages)
        Dim strLines() As String = File.ReadAllLines(Path.Combine(strDir1, "runs.bat"))
        Assert.DoesNotContain(strLines, Function(l) l.Contains("sim2"))
        ' The text after the last quote-space pair is what follows the quoted import.exe path: the
        ' table path and the stem. Only sim1's pair may remain.
        Assert.Equal({Path.Combine(strDir1, "sim1") & ".tbl sim1"}, strLines.Where(Function(l) l.Contains("import.exe")).Select(Function(l) l.Substring(l.LastIndexOf(""" ") + 2)))
        frmBatch.Close()
    End Sub

    ' The list sorted by a click on the Job header: Remove takes away the job of the row chosen, not the one at its place in the table.
    <Fact>
    Public Sub RemoveInTheSortedListTakesAwayTheChosenJob()
        Dim strDir1 As String = TestEnvironment.NewTemporaryFolder()
        Dim strDir2 As String = TestEnvironment.NewTemporaryFolder()
        Dim frmBatch As Batch = BatchAfterSavingTwoSimulations(strDir1, strDir2)
        ' Adding sim2 first puts it in table row 0. After sorting by Job, the grid shows sim1
        ' first, so grid order and table order differ.
        For Each strSimulation As String In {Path.Combine(strDir2, "sim2.cpr"), Path.Combine(strDir1, "sim1.cpr")}
            frmBatch.txtSimulation.Text = strSimulation
            frmBatch.btnAdd.PerformClick()
        Next
        ClickCell(frmBatch.grdBatches, 0, 1, True)
        Assert.StartsWith("sim1.cpr - ", CStr(frmBatch.grdBatches(0, 1)))
        ClickCell(frmBatch.grdBatches, 0, 1)
        frmBatch.btnRemove.Focus()
        frmBatch.btnRemove.PerformClick()
        Dim dtBatches As DataTable = CType(frmBatch.grdBatches.DataSource, DataView).Table
        ' Removing table row 0 would have left sim1. Only sim2 remaining shows that Remove went by
        ' the chosen grid row.
        Assert.StartsWith("sim2.cpr - ", CStr(dtBatches.Rows.Cast(Of DataRow).Single()("Job")))
        frmBatch.Close()
    End Sub

    <Fact>
    Public Sub UpdateWritesTheGrownFileAndRefusesAMissingOutputName()
        ' The update form writes its batch and output into this global folder, where grown.apr is
        ' expected.
        g_strSimulationDirectory = TestEnvironment.NewTemporaryFolder()
        Dim frmUpdate As New ParameterUpdate
        frmUpdate.Show()
        TestEnvironment.AnswerModals(Sub() frmUpdate.btnBrowse1.PerformClick(), m_colMessages, Path.Combine(TestEnvironment.SPSDFolder, "ba05.apr"))
        Dim dtFactors As DataTable = CType(frmUpdate.grdFactors.DataSource, DataView).Table
        Assert.Equal("CPI", CStr(dtFactors.Rows(0)("Update")))
        Assert.True(CBool(dtFactors.Rows(0)("Modify")))

        ' No output name has been given yet, so Save is refused with the missing-input message.
        TestEnvironment.AnswerModals(Sub() frmUpdate.btnSave.PerformClick(), m_colMessages)
        Assert.Equal({g_strGLS_MISSING_INPUT}, m_colMessages)

        m_colMessages.Clear()
        ' The name is given without an extension, and the grown file is expected as grown.apr.
        frmUpdate.txtOutputFile.Text = "grown"
        TestEnvironment.AnswerModals(Sub() frmUpdate.btnExecute.PerformClick(), m_colMessages, Path.Combine(g_strSimulationDirectory, "grow.bat"))
        Assert.Equal({g_strPUP_UPDATE_COMPLETE}, m_colMessages)
        Dim strGrown As String = Path.Combine(g_strSimulationDirectory, "grown.apr")
        WaitForFiles(strGrown)
        ' The file can exist before it is fully written, so the test waits up to 10 more seconds
        ' for the GROWTH line.
        Dim dtmEnd As Date = Now.AddSeconds(10)
        While Now < dtmEnd AndAlso Not File.ReadAllText(strGrown).Contains("GROWTH")
            Threading.Thread.Sleep(200)
        End While
        ' The value must stand between spaces, so it is matched as a whole field with three
        ' decimals.
        Assert.Contains(File.ReadAllLines(strGrown), Function(l) l.StartsWith("GROWTH") AndAlso l.Contains(" 1.020 "))
        frmUpdate.Close()
    End Sub

    <Fact>
    Public Sub ExportWritesOneCsvATableAndRefusesABadStem()
        g_strSimulationDirectory = TestEnvironment.NewTemporaryFolder()
        Dim strTable As String = Path.Combine(g_strSimulationDirectory, "run1.tbl")
        File.Copy(Path.Combine(TestEnvironment.DataFolder, "sample.tbl"), strTable)

        ' An empty simulation is enough here, because the table is chosen by browsing.
        Dim frmExport As New Export(New SPSM.Simulation("", ""))
        frmExport.Show()
        TestEnvironment.AnswerModals(Sub() frmExport.btnBrowse.PerformClick(), m_colMessages, strTable)
        ' The stem is taken from the table's file name without its extension.
        Assert.Equal("run1", frmExport.txtStem.Text)
        ' A stem containing a space is refused with the invalid-stem message.
        frmExport.txtStem.Text = "run 1"
        TestEnvironment.AnswerModals(Sub() frmExport.btnExport.PerformClick(), m_colMessages)
        Assert.Equal({g_strEXP_INVALID_STEMNAME}, m_colMessages)

        m_colMessages.Clear()
        frmExport.txtStem.Text = "run1"
        ' With the French separator ticked, fields are joined by semicolons, as the Count line
        ' asserted below shows.
        frmExport.chkFrenchSep.Checked = True
        TestEnvironment.AnswerModals(Sub() frmExport.btnExport.PerformClick(), m_colMessages)
        Assert.Equal({g_strEXP_EXPORT_COMPLETE}, m_colMessages)
        Dim strFolder As String = Path.Combine(g_strSimulationDirectory, "CSV")
        WaitForFiles(Path.Combine(strFolder, "run1_0.csv"), Path.Combine(strFolder, "run1_1U.csv"), Path.Combine(strFolder, "run1_D.csv"))
        ' The files can exist before they are fully written, so the test waits briefly before
        ' reading run1_0.csv.
        Threading.Thread.Sleep(500)
        Assert.Contains("Count;10;12;2", File.ReadAllLines(Path.Combine(strFolder, "run1_0.csv")))
    End Sub

End Class
