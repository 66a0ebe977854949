Imports Xunit

' The hiddenParams section of this test assembly's App.config is read through the program's reader.
Public Class ConfigurationReaderTests

    <Fact>
    Public Sub HiddenParamsSectionMarksOnlyTrueEntries()
        Dim objReader As New VisualSPSMConfigurationReader
        Assert.True(objReader.LoadHiddenParameters())
        Assert.True(objReader.IsParameterHidden("INPWGT"))
        Assert.False(objReader.IsParameterHidden("INPFXV"))
        Assert.False(objReader.IsParameterHidden("inpwgt"))
        Assert.Equal("INPWGT", objReader.HiddenParameterString)
    End Sub

End Class
