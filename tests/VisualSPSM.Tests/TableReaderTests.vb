Imports Xunit

' An output table file is read into the simulation's tables (TableReader).
Public Class TableReaderTests

    <Fact>
    Public Sub TablesUserPanesAndDistributionAreRead()
        TestEnvironment.Prepare()
        Dim objSimulation As New SPSM.Simulation("tables", "")
        objSimulation.TableReader.LoadTablesFromFile(TestEnvironment.DataFolder, "sample.tbl")

        Dim objTable As SPSM.Table = objSimulation.Tables("0")
        Assert.Equal("Quantities summary", objTable.Title.Trim)
        Assert.Equal(2, objTable.DataTable.Rows.Count)
        Assert.Equal("43114281", objTable.DataTable.Rows(1)(2))

        Assert.Equal("Pane one", objSimulation.Tables("1U").Pane.Trim)
        Assert.True(objSimulation.Tables("D").IsDistribution)
    End Sub

End Class
