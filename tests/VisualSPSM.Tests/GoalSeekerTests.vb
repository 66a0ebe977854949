Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Tools > Goal seeker on a saved simulation that has run: the form, its checks, Save and Execute.
Public Class GoalSeekerTests

    Private ReadOnly m_colMessages As New List(Of String)

    Public Sub New()
        TestEnvironment.Prepare()
    End Sub

    ' A new simulation saved as gs1 and run (File > Execute), then Tools > Goal seeker.
    Private Function OpenGoalSeeker() As GoalSeeker
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        TestEnvironment.AnswerModals(Sub() frmMain.Execute(), m_colMessages, Path.Combine(g_strSimulationDirectory, "gs1.cpr"))
        m_colMessages.Clear()
        TestEnvironment.AnswerModals(Sub() frmMain.mnuToolsGoalSeeker.PerformClick(), m_colMessages)
        Dim frm As GoalSeeker = frmMain.MdiChildren.OfType(Of GoalSeeker).Single
        ' The main window is not shown here, so its child gets no Load event of its own.
        CallHandler(frm, "GoalSeeker_Load", frm, EventArgs.Empty)
        Assert.Empty(m_colMessages)
        Return frm
    End Function

    ' The form is not on screen (its main window is not shown), so its buttons are clicked through their handlers.
    Private Sub CallHandler(ByVal frm As GoalSeeker, ByVal strHandler As String, ByVal objSender As Object, ByVal e As EventArgs, Optional ByVal strFile As String = "")
        TestEnvironment.AnswerModals(Sub() GetType(GoalSeeker).GetMethod(strHandler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {objSender, e}), m_colMessages, strFile)
    End Sub

    ' Table 0, row 4 (child benefit), column 1 (base), as a user picks them.
    Private Sub ChooseCell(ByVal frm As GoalSeeker)
        frm.cboTables.SelectedIndex = frm.cboTables.FindString("0:")
        CallHandler(frm, "cboTables_SelectionChangeCommitted", frm.cboTables, EventArgs.Empty)
        frm.cboTableRows.SelectedIndex = 3
        frm.cboTableColumns.SelectedIndex = 0
    End Sub

    <Fact>
    Public Sub OpensWithTheSimulationAndShowsTheChosenCell()
        Dim frm As GoalSeeker = OpenGoalSeeker()
        Assert.Equal(g_strGLS_FORM_TITLE, frm.Text)
        Assert.EndsWith("gs1.cpr", frm.txtSimulation.Text)
        Assert.Contains(frm.cboTables.Items.Cast(Of String), Function(s) s.StartsWith("0:"))
        Assert.False(frm.txtLowerLimit.Enabled)
        ChooseCell(frm)
        Assert.Equal("0", frm.txtTableNumber.Text)
        Assert.Equal("4", frm.txtTableRowNumber.Text)
        Assert.Equal("1", frm.txtTableColumnNumber.Text)
        Assert.Equal(g_frmMDI.m_objSimulation.Tables("0").DataTable.Rows(3)(1).ToString.Trim, frm.txtCurrentValue.Text)
        Assert.NotEqual("", frm.txtCurrentValue.Text)
    End Sub

    <Fact>
    Public Sub RefusesABlankTargetAZeroToleranceAndLimitsTheWrongWayRound()
        Dim frm As GoalSeeker = OpenGoalSeeker()
        frm.txtTolerance.Text = "0"
        CallHandler(frm, "txtTolerance_Validating", frm.txtTolerance, New System.ComponentModel.CancelEventArgs)
        Assert.Equal({g_strPED_INVALID_DECIMAL}, m_colMessages)
        m_colMessages.Clear()
        frm.optBinarySearch.Checked = True
        Assert.True(frm.txtLowerLimit.Enabled)
        frm.txtUpperLimit.Text = "1000"
        frm.txtLowerLimit.Text = "2000"
        CallHandler(frm, "txtLimit_Validating", frm.txtLowerLimit, New System.ComponentModel.CancelEventArgs)
        Assert.Equal({g_strPED_INVALID_DECIMAL}, m_colMessages)
        m_colMessages.Clear()
        ' everything else filled in, the target left blank: Save asks for it
        frm.optNewtonMethod.Checked = True
        frm.txtLowerLimit.Text = ""
        frm.txtUpperLimit.Text = ""
        ChooseCell(frm)
        frm.cboParameters.Text = "CHILDBEN"
        CallHandler(frm, "btnAdd_Click", frm.btnAdd, EventArgs.Empty)
        frm.txtTolerance.Text = "100"
        CallHandler(frm, "btnSave_Click", frm.btnSave, EventArgs.Empty)
        Assert.Equal({g_strGLS_MISSING_INPUT}, m_colMessages)
    End Sub

    <Fact>
    Public Sub SaveWritesTheBatchAndExecuteFindsTheValue()
        Dim frm As GoalSeeker = OpenGoalSeeker()
        ChooseCell(frm)
        Dim dblTarget As Double = 1500000
        frm.cboParameters.Text = "CHILDBEN"
        CallHandler(frm, "btnAdd_Click", frm.btnAdd, EventArgs.Empty)
        Assert.Equal({"CHILDBEN"}, frm.lstSelectedParameters.Items.Cast(Of String))
        frm.txtTargetValue.Text = "1500000"
        frm.txtTolerance.Text = "100"
        Dim strBatch As String = Path.Combine(g_strSimulationDirectory, "seek.bat")
        CallHandler(frm, "btnSave_Click", frm.btnSave, EventArgs.Empty, strBatch)
        Assert.Empty(m_colMessages)
        Assert.True(File.Exists(strBatch))
        Assert.Contains("goalseek.exe", frm.txtOutput.Text)
        Assert.Contains(frm.txtOutput.Text, File.ReadAllText(strBatch))

        ' a new name: the dialog's question about replacing a file would not be answered
        CallHandler(frm, "btnExecute_Click", frm.btnExecute, EventArgs.Empty, Path.Combine(g_strSimulationDirectory, "seek2.bat"))
        Assert.Empty(m_colMessages)
        Assert.Contains("Found: CHILDBEN = ", frm.txtOutput.Text)
        Assert.True(File.Exists(Path.Combine(g_strSimulationDirectory, "gs1_B_gs.mpr")), frm.txtOutput.Text)
    End Sub

End Class
