Imports System.IO
Imports Xunit

' A parameter file is read into a simulation's collection and written back (ParameterReader, ParameterWriter).
Public Class ParameterFileTests

    Private ReadOnly m_colMessages As New List(Of String)

    <Fact>
    Public Sub WrittenFileIsReadBackWithTheSameValues()
        Dim objSimulation As SPSM.Simulation = TestEnvironment.NewSimulationInMainWindow(m_colMessages).m_objSimulation
        Dim colBase As SPSM.ParameterCollection = objSimulation.BaseTaxTransferParameters
        Assert.Equal("0,15;40000,22;80000,29", colBase("BRACKETS").Value)
        Dim dicWritten As New Dictionary(Of String, String)
        For Each objParameter As SPSM.Parameter In colBase
            dicWritten(objParameter.Name) = objParameter.Value
        Next

        Dim strFolder As String = TestEnvironment.NewTemporaryFolder()
        Assert.True(objSimulation.ParameterWriter.SaveParametersToFile(strFolder, "copy_B.mpr", colBase, SPSM.g_enuParameterCategory.BaseTaxTransferParameter))
        colBase("CHILDBEN").Value = "1.00"
        colBase("BRACKETS").Value = "0,1"

        Dim blnRead As Boolean
        TestEnvironment.AnswerModals(Sub() blnRead = objSimulation.ParameterReader.LoadParameterValuesFromFileV2(strFolder, "copy_B.mpr", objSimulation.BaseTaxTransferParameters, SPSM.g_enuParameterCategory.BaseTaxTransferParameter, "17.0", False, True), m_colMessages)
        Assert.True(blnRead)
        Assert.Empty(m_colMessages)
        Assert.Equal(dicWritten.Count, objSimulation.BaseTaxTransferParameters.Count)
        For Each objParameter As SPSM.Parameter In objSimulation.BaseTaxTransferParameters
            Assert.Equal(dicWritten(objParameter.Name), objParameter.Value)
        Next
    End Sub

    <Fact>
    Public Sub StrictReadRefusesAnotherVersion()
        Dim objSimulation As SPSM.Simulation = TestEnvironment.NewSimulationInMainWindow(m_colMessages).m_objSimulation
        Dim strFolder As String = TestEnvironment.NewTemporaryFolder()
        File.WriteAllText(Path.Combine(strFolder, "old.apr"), File.ReadAllText(Path.Combine(TestEnvironment.SPSDFolder, "ba05.apr")).Replace("17.0", "16.0"))
        Dim blnRead As Boolean = True
        TestEnvironment.AnswerModals(Sub() blnRead = objSimulation.ParameterReader.LoadParameterValuesFromFileV2(strFolder, "old.apr", objSimulation.AdjustmentParameters, SPSM.g_enuParameterCategory.AdjustmentParameter, "17.0", False, True), m_colMessages)
        Assert.False(blnRead)
    End Sub

End Class
