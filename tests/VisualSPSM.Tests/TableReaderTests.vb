Imports System.IO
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

    ' A footer line after the last table ends the read, and a file read next starts with its own
    ' first line.
    <Fact>
    Public Sub FooterAfterTheLastTableEndsTheReadAndTheNextFileStartsAfresh()
        TestEnvironment.Prepare()
        Dim strFolder As String = TestEnvironment.NewTemporaryFolder()
        File.WriteAllLines(Path.Combine(strFolder, "footer.tbl"), File.ReadAllLines(Path.Combine(TestEnvironment.DataFolder, "sample.tbl")).Take(16).Concat({"End of report"}))
        Dim objFooter As New SPSM.Simulation("footer", "")
        ' Were the read never to end, it is left on its own thread.
        Dim thdRead As New Threading.Thread(Sub() objFooter.TableReader.LoadTablesFromFile(strFolder, "footer.tbl")) With {.IsBackground = True}
        thdRead.Start()
        Assert.True(thdRead.Join(10000), "The read did not end.")
        Assert.Equal(2, objFooter.Tables("1U").DataTable.Rows.Count)

        Dim objSimulation As New SPSM.Simulation("tables", "")
        objSimulation.TableReader.LoadTablesFromFile(TestEnvironment.DataFolder, "sample.tbl")
        Assert.Equal("Test run header line", objSimulation.Tables("0").Header)
    End Sub

End Class
