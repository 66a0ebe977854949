Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' The main window as Main starts it: its start, New simulation, and the parameter editors.
Public Class MainWindowTests

    ''' <summary>
    ''' Collects the texts that AnswerModals records while answering modal windows in each test.
    ''' </summary>
    Private ReadOnly m_colMessages As New List(Of String)

    Public Sub New()
        TestEnvironment.Prepare()
    End Sub

    ''' <summary>
    ''' The search starts at the tree's root node. The node is always opened against
    ''' BaseTaxTransferParameters, so this helper fits only parameters of that collection.
    ''' </summary>
    Private Function OpenEditor(ByVal frmMain As MDI, ByVal tree As TreeView, ByVal strName As String) As ParameterEditor
        Dim tn As TreeNode = frmMain.FindTreeNode(tree.Nodes(0), strName)
        Return CType(frmMain.OpenParameterForm(tn, frmMain.m_objSimulation.BaseTaxTransferParameters, New Drawing.Point(-1, -1)), ParameterEditor)
    End Function

    Private Sub ValidateTypedValue(ByVal frmEditor As ParameterEditor, ByVal strValue As String)
        frmEditor.txtNewValue.Text = strValue
        ' Modified is set as typing would set it, since assigning Text from code does not set it.
        frmEditor.txtNewValue.Modified = True
        ' The private Validating handler is invoked directly with a fresh CancelEventArgs, so
        ' validation runs without moving focus. Any message it raises is answered and recorded.
        TestEnvironment.AnswerModals(Sub() GetType(ParameterEditor).GetMethod("txtNewValue_Validating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmEditor, {frmEditor.txtNewValue, New System.ComponentModel.CancelEventArgs}), m_colMessages)
    End Sub

    <Fact>
    Public Sub StartShowsTheSplashThenTheMainWindow()
        g_frmMDI = New MDI
        TestEnvironment.AnswerModals(Sub() g_frmMDI.Show(), m_colMessages)
        Assert.True(g_frmMDI.Visible)
        ' The first recorded modal is the splash window.
        Assert.StartsWith("SplashTest", m_colMessages(0))
        Assert.NotNull(g_frmMDI.m_objSimulation)
        Assert.Equal(g_strSB_READY_MESSAGE, g_frmMDI.sbrStatusBar.Panels(0).Text)
        g_frmMDI.Dispose()
    End Sub

    <Fact>
    Public Sub NewSimulationFillsTheFourTreesFromTheReferenceFiles()
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        Assert.Empty(m_colMessages)
        Assert.Equal(g_strMDI_SIM_UNTITLED, frmMain.m_objSimulation.Name)
        ' Each of the four trees has children under its root.
        For Each tree As TreeView In {frmMain.treCtlParams, frmMain.treAdjParams, frmMain.treBTTParams, frmMain.treVTTParams}
            Assert.True(tree.Nodes(0).Nodes.Count > 0, tree.Name)
        Next
        ' This is the reference value of CHILDBEN that a new simulation loads.
        Assert.Equal("1200.00", frmMain.m_objSimulation.BaseTaxTransferParameters("CHILDBEN").Value.Trim)
    End Sub

    <Fact>
    Public Sub EditedValueIsKeptAndMarkedThenRestored()
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        Dim frmEditor As ParameterEditor = OpenEditor(frmMain, frmMain.treBTTParams, "PHASEINC")
        ValidateTypedValue(frmEditor, "35000")
        Assert.Empty(m_colMessages)
        Assert.Equal("35000", frmMain.m_objSimulation.BaseTaxTransferParameters("PHASEINC").Value)
        Assert.Contains("*", frmMain.FindTreeNode(frmMain.treBTTParams.Nodes(0), "PHASEINC").Text)
        ' RestoreData puts the reference value 30000 back and removes the "*" from the node.
        frmEditor.RestoreData()
        Assert.Equal("30000", frmEditor.txtNewValue.Text.Trim)
        Assert.DoesNotContain("*", frmMain.FindTreeNode(frmMain.treBTTParams.Nodes(0), "PHASEINC").Text)
    End Sub

    <Fact>
    Public Sub BadIntegerIsRefusedWithTheResourceMessage()
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        Dim frmEditor As ParameterEditor = OpenEditor(frmMain, frmMain.treBTTParams, "PHASEINC")
        ValidateTypedValue(frmEditor, "12a")
        ' The message is looked up from the resources, so the check holds for whatever text the
        ' resource has.
        Assert.Contains(g_objResources.GetString("PED_INVALID_PARAMETER_FIX"), m_colMessages)
        Assert.Equal("30000", frmMain.m_objSimulation.BaseTaxTransferParameters("PHASEINC").Value.Trim)
    End Sub

End Class
