Imports System.IO
Imports Xunit

' A parameter file of another version is refused by the strict read (ParameterReader).
Public Class ParameterFileTests

    Private ReadOnly m_colMessages As New List(Of String)

    <Fact>
    Public Sub StrictReadRefusesAnotherVersion()
        Dim objSimulation As SPSM.Simulation = TestEnvironment.NewSimulationInMainWindow(m_colMessages).m_objSimulation
        Dim strFolder As String = TestEnvironment.NewTemporaryFolder()
        ' Every "17.0" in the reference file is replaced with "16.0", so the file's version no
        ' longer matches the "17.0" expected by the read below.
        File.WriteAllText(Path.Combine(strFolder, "old.apr"), File.ReadAllText(Path.Combine(TestEnvironment.SPSDFolder, "ba05.apr")).Replace("17.0", "16.0"))
        ' The flag starts True, so only a False actually returned by the read passes the assert.
        Dim blnRead As Boolean = True
        ' The read runs under AnswerModals so that any message it raises on refusal is answered
        ' and does not block.
        TestEnvironment.AnswerModals(Sub() blnRead = objSimulation.ParameterReader.LoadParameterValuesFromFileV2(strFolder, "old.apr", objSimulation.AdjustmentParameters, SPSM.g_enuParameterCategory.AdjustmentParameter, "17.0", False, True), m_colMessages)
        Assert.False(blnRead)
    End Sub

End Class
