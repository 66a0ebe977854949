Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Save, open and run a simulation through the main window's menus, with the stand-ins of stubs/:
' CMD.EXE on PATH, the model and compparm in stubs/SPSM/win32.
Public Class SimulationTests

    Private ReadOnly m_colMessages As New List(Of String)

    Public Sub New()
        TestEnvironment.Prepare()
        ' The program's settings (App.config): save before a run, open tables 0 and 1U after it.
        g_blnExecuteAutoSave = True
        g_blnOpenTablesAfterExe = True
    End Sub

    ' A value typed in the parameter's editor (as the editor shows it) and validated, as the user
    ' leaves the field.
    Private Sub EditValue(ByVal frmMain As MDI, ByVal tree As TreeView, ByVal objParameters As SPSM.ParameterCollection, ByVal strName As String, ByVal strValue As String)
        Dim frmEditor As ParameterEditor = CType(frmMain.OpenParameterForm(frmMain.FindTreeNode(tree.Nodes(0), strName), objParameters, New Drawing.Point(-1, -1)), ParameterEditor)
        frmEditor.txtNewValue.Text = strValue
        frmEditor.txtNewValue.Modified = True
        ValidateField(frmEditor)
    End Sub

    Private Sub ValidateField(ByVal frmEditor As ParameterEditor)
        TestEnvironment.AnswerModals(Sub() GetType(ParameterEditor).GetMethod("txtNewValue_Validating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmEditor, {frmEditor.txtNewValue, New System.ComponentModel.CancelEventArgs}), m_colMessages)
    End Sub

    ' File > Save Simulation As, the dialog given <new folder>/<name>.cpr; returns the folder.
    Private Function SaveAs(ByVal frmMain As MDI, ByVal strName As String) As String
        Dim strFolder As String = TestEnvironment.NewTemporaryFolder()
        TestEnvironment.AnswerModals(Sub() frmMain.mnuFileSaveSimulationAs.PerformClick(), m_colMessages, Path.Combine(strFolder, strName & ".cpr"))
        Return strFolder
    End Function

    Private Sub Execute(ByVal frmMain As MDI)
        TestEnvironment.AnswerModals(Sub() frmMain.mnuFileExecuteSimulation.PerformClick(), m_colMessages)
    End Sub

    Private Function TableWindow(ByVal frmMain As MDI, ByVal strKey As String) As ShowTable
        Return frmMain.MdiChildren.OfType(Of ShowTable).FirstOrDefault(Function(f) f.lblTableKey.Text = strKey)
    End Function

    ' Yes to saving the changes at Close, then Save As cancelled: the changed simulation stays open.
    ' (The question is asked only while the window shows, so it is shown, the splash closed, first.)
    <Fact>
    Public Sub CloseWithTheSaveCancelledKeepsTheChangedSimulation()
        g_strSimulationDirectory = TestEnvironment.NewTemporaryFolder()
        Dim frmMain As MDI = New MDI
        g_frmMDI = frmMain
        TestEnvironment.AnswerModals(Sub() frmMain.Show(), New List(Of String))
        TestEnvironment.AnswerModals(Sub() frmMain.mnuFileNewSimulation.PerformClick(), m_colMessages, "", Sub(frm) CType(frm, NewSimulation).btnOK.PerformClick())
        EditValue(frmMain, frmMain.treVTTParams, frmMain.m_objSimulation.VariantTaxTransferParameters, "CHILDBEN", "1800.00")
        TestEnvironment.AnswerModals(Sub() frmMain.mnuFileCloseSimulation.PerformClick(), m_colMessages, Nothing, enuMessageAnswer:=DialogResult.Yes)
        Assert.Equal({g_strMDI_SAVE_PENDING}, m_colMessages)
        Assert.Equal("1800.00", frmMain.m_objSimulation.VariantTaxTransferParameters("CHILDBEN").Value.Trim)
        Assert.NotEmpty(frmMain.MdiChildren)
    End Sub

    <Fact>
    Public Sub SaveAsWritesTheFilesAndOpenBringsTheSimulationBack()
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        EditValue(frmMain, frmMain.treVTTParams, frmMain.m_objSimulation.VariantTaxTransferParameters, "CHILDBEN", "1800.00")
        ' The variant (method 2) is written in the standard hierarchy that its tree shows, however the alternate one differs.
        Dim xmlAlternate As Xml.XmlNode = frmMain.m_objSimulation.ParameterMetaData.GetElementsByTagName("alternate_model_hierarchy")(0)
        Dim xmlChildBenefit As Xml.XmlNode = xmlAlternate.SelectSingleNode(".//item[@name='CHILDBEN']")
        xmlChildBenefit.ParentNode.RemoveChild(xmlChildBenefit)
        Dim strFolder As String = SaveAs(frmMain, "mysim")
        Assert.Empty(m_colMessages)
        Assert.Matches("(?m)^CHILDBEN\s+1800\.00", File.ReadAllText(Path.Combine(strFolder, "mysim_V.mpr")))
        For Each strFile As String In {"mysim.cpr", "mysim.apr", "mysim_B.mpr", "mysim_V.mpr", "mysim.cpd", "mysim.apd", "mysim_B.mpd", "mysim_V.mpd", "mysim.sta"}
            Assert.True(File.Exists(Path.Combine(strFolder, strFile)), strFile)
        Next
        Assert.Contains("CHILDBEN", File.ReadAllText(Path.Combine(strFolder, "mysim_V.mpd")))
        Assert.DoesNotContain("CHILDBEN", File.ReadAllText(Path.Combine(strFolder, "mysim_B.mpd")))
        Assert.Matches("(?m)^OUTTBL\s+mysim\.tbl", File.ReadAllText(Path.Combine(strFolder, "mysim.cpr")))

        ' Close, then Open: the values and the editor window named in the .sta come back.
        TestEnvironment.AnswerModals(Sub() frmMain.mnuFileCloseSimulation.PerformClick(), m_colMessages)
        Assert.Empty(frmMain.MdiChildren)
        ' A source note under a text of several lines is read as its source, not as more text.
        Dim strCpr As String = Path.Combine(strFolder, "mysim.cpr")
        File.WriteAllText(strCpr, Text.RegularExpressions.Regex.Replace(File.ReadAllText(strCpr), "(?m)^(UVAR .*\n)", "$1X = 1" & vbLf & vbLf & Space(34) & "# Source: Budget 2005" & vbLf))
        TestEnvironment.AnswerModals(Sub() frmMain.mnuFileOpenSimulation.PerformClick(), m_colMessages, strCpr)
        Assert.Empty(m_colMessages)
        Assert.Equal("mysim", frmMain.m_objSimulation.Name)
        Assert.Equal("1800.00", frmMain.m_objSimulation.VariantTaxTransferParameters("CHILDBEN").Value.Trim)
        Assert.Equal("X = 1", frmMain.m_objSimulation.ControlParameters("UVAR").Value.TrimEnd)
        Assert.Equal("Budget 2005", frmMain.m_objSimulation.ControlParameters("UVAR").SourceENG)
        Assert.Contains(frmMain.MdiChildren, Function(f) TypeOf f Is ParameterEditor AndAlso f.Text.Contains("CHILDBEN"))

        ' The recent-simulations menu reopens it too.
        ' (Here the reopened editor was never shown: the user's visit to its field validates it.)
        ValidateField(frmMain.MdiChildren.OfType(Of ParameterEditor).Single)
        TestEnvironment.AnswerModals(Sub() frmMain.mnuFileCloseSimulation.PerformClick(), m_colMessages)
        Assert.Empty(m_colMessages)
        Dim mnuRecent As MenuItem = frmMain.mnuFRecentSim.MenuItems.Cast(Of MenuItem).Last()
        Assert.EndsWith("mysim", mnuRecent.Text)
        TestEnvironment.AnswerModals(Sub() mnuRecent.PerformClick(), m_colMessages)
        Assert.Empty(m_colMessages)
        Assert.Equal("mysim", frmMain.m_objSimulation.Name)
        Assert.Equal("1800.00", frmMain.m_objSimulation.VariantTaxTransferParameters("CHILDBEN").Value.Trim)
    End Sub

    ' With descriptions in the tree, a user-defined parameter that the files hold gets no second entry.
    <Fact>
    Public Sub DescriptionsInTheTreeAddNoSecondUserDefinedParameter()
        g_blnIncludeDescriptionsInTree = True
        Try
            Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
            Assert.Equal(1, CType(frmMain.m_objSimulation.AdjustmentParameters, IEnumerable).Cast(Of String).Count(Function(strName) strName = "ADJYEAR"))
        Finally
            g_blnIncludeDescriptionsInTree = False
        End Try
    End Sub

    ' The menus validate the open editors against the values the trees hold: after Save those are the saved ones.
    <Fact>
    Public Sub AfterSaveOpeningAMenuMarksNothingUnsaved()
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        EditValue(frmMain, frmMain.treVTTParams, frmMain.m_objSimulation.VariantTaxTransferParameters, "CHILDBEN", "1800.00")
        SaveAs(frmMain, "saved")
        GetType(MDI).GetMethod("mnuFile_Popup", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmMain, {frmMain.mnuFile, EventArgs.Empty})
        Assert.Empty(m_colMessages)
        Assert.DoesNotContain("*", frmMain.FindTreeNode(frmMain.treVTTParams.Nodes(0), "CHILDBEN").Text)
        ' Close asks nothing.
        TestEnvironment.AnswerModals(Sub() frmMain.mnuFileCloseSimulation.PerformClick(), m_colMessages)
        Assert.Empty(m_colMessages)
    End Sub

    <Fact>
    Public Sub F3WithNoSimulationOpenWritesAndRunsNothing()
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        Dim strFolder As String = SaveAs(frmMain, "closed")
        TestEnvironment.AnswerModals(Sub() frmMain.mnuFileCloseSimulation.PerformClick(), m_colMessages)
        Dim strFiles() As String = Directory.GetFiles(strFolder)
        Dim objKeyUp As Message = Message.Create(frmMain.Handle, 257, New IntPtr(Keys.F3), IntPtr.Zero)
        TestEnvironment.AnswerModals(Sub() CType(New SPSM.FilterKeyboardInput, IMessageFilter).PreFilterMessage(objKeyUp), m_colMessages)
        Assert.Empty(m_colMessages)
        Assert.Equal(strFiles, Directory.GetFiles(strFolder))
    End Sub

    <Fact>
    Public Sub ExecuteShowsTablesThatFollowTheParameters()
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        Dim strFolder As String = SaveAs(frmMain, "run")
        Execute(frmMain)
        Assert.Equal({g_strSST_SUCCESS}, m_colMessages)
        Assert.NotNull(TableWindow(frmMain, "0"))
        Dim frmTable As ShowTable = TableWindow(frmMain, "1U")
        ' Table 1U, row "2" children: base and variant disposable income are equal in the reference.
        Dim grd As DataGrid = frmTable.grdTable
        Assert.All(grd.TableStyles(0).GridColumnStyles.Cast(Of DataGridColumnStyle), Sub(c) Assert.NotNull(c.PropertyDescriptor))
        Assert.Equal("2", CStr(grd(2, 0)).Trim)
        Dim strBase As String = CStr(grd(2, 2)).Trim
        Assert.Equal(strBase, CStr(grd(2, 3)).Trim)

        ' A higher variant child benefit: the variant cell changes, the base one does not.
        EditValue(frmMain, frmMain.treVTTParams, frmMain.m_objSimulation.VariantTaxTransferParameters, "CHILDBEN", "1800.00")
        m_colMessages.Clear()
        Execute(frmMain)
        Assert.Equal({g_strSST_SUCCESS}, m_colMessages)
        grd = TableWindow(frmMain, "1U").grdTable
        Assert.Equal(strBase, CStr(grd(2, 2)).Trim)
        Assert.True(CDbl(grd(2, 3)) > CDbl(strBase))
    End Sub

    <Fact>
    Public Sub OutputWindowsShowTheLogMicrodataAndDistribution()
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        Dim strFolder As String = SaveAs(frmMain, "out")
        Execute(frmMain)
        Assert.Equal({g_strSST_SUCCESS}, m_colMessages)
        frmMain.mnuViewLog.PerformClick()
        frmMain.mnuViewMicrodata.PerformClick()
        Dim colText As List(Of ShowRichText) = frmMain.MdiChildren.OfType(Of ShowRichText).ToList
        Assert.Contains(colText, Function(f) f.rtbRichText.Text.Contains("Stand-in microsimulation model"))
        Assert.Contains(colText, Function(f) f.rtbRichText.Text.Contains("EARNINGS"))
        Dim frmDistribution As ShowRichText = CType(frmMain.OpenTableForm("D", New Drawing.Point(-1, -1)), ShowRichText)
        Assert.Contains("Distribution", frmDistribution.rtbRichText.Text)


        ' Window > Close All Output Windows closes the tables, the log and the microdata.
        frmMain.mnuWindowCloseAllOutputWindows.PerformClick()
        Assert.Empty(frmMain.MdiChildren.OfType(Of ShowTable))
        Assert.Equal({frmDistribution}, frmMain.MdiChildren.OfType(Of ShowRichText))
    End Sub

    <Fact>
    Public Sub RejectedInputGivesTheFailureMessageAndTheLog()
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        EditValue(frmMain, frmMain.treVTTParams, frmMain.m_objSimulation.VariantTaxTransferParameters, "CHILDBEN", "-100.00")
        SaveAs(frmMain, "bad")
        Execute(frmMain)
        Assert.Equal({g_strSST_FAILURE}, m_colMessages)
        Dim frmLog As ShowRichText = frmMain.MdiChildren.OfType(Of ShowRichText).Single
        Assert.Equal(FormWindowState.Maximized, frmLog.WindowState)
        ' The error line is highlighted.
        frmLog.rtbRichText.Select(frmLog.rtbRichText.Text.IndexOf("error("), 5)
        Assert.Equal(Drawing.Color.Red, frmLog.rtbRichText.SelectionColor)
    End Sub

    <Fact>
    Public Sub InputTheModelCannotRunGivesTheDiagnosticWindow()
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        EditValue(frmMain, frmMain.treCtlParams, frmMain.m_objSimulation.ControlParameters, "INPSPD", "$SPSD/missing.spd")
        SaveAs(frmMain, "lost")
        Execute(frmMain)
        Assert.Equal({g_strSST_UNEXPECTED}, m_colMessages)
        Assert.Contains("forrtl", frmMain.MdiChildren.OfType(Of ShowRichText).Single.rtbRichText.Text)
    End Sub

    <Fact>
    Public Sub SaveParameterFileWritesItAndItsDifferenceFile()
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        EditValue(frmMain, frmMain.treCtlParams, frmMain.m_objSimulation.ControlParameters, "NHH", "5")
        Dim strFolder As String = TestEnvironment.NewTemporaryFolder()
        ' The dialog's first file type, control parameter files.
        TestEnvironment.AnswerModals(Sub() frmMain.mnuFileSaveParameterFile.PerformClick(), m_colMessages, Path.Combine(strFolder, "ctl.cpr"))
        Assert.Empty(m_colMessages)
        Assert.Matches("(?m)^NHH\s+5\b", File.ReadAllText(Path.Combine(strFolder, "ctl.cpr")))
        Assert.Matches("(?m)^NHH\s+5\b", File.ReadAllText(Path.Combine(strFolder, "ctl.cpd")))
    End Sub

    ' File > Read Parameter File with strFile, read as the variant's file.
    Private Sub ReadVariantFile(ByVal frmMain As MDI, ByVal strFile As String)
        TestEnvironment.AnswerModals(Sub() frmMain.mnuFileReadParameterFile.PerformClick(), m_colMessages, strFile,
                                     Sub(frm)
                                         Dim frmSelect As Global.VisualZALBEZO.SelectBaseVariant = CType(frm, Global.VisualZALBEZO.SelectBaseVariant)
                                         frmSelect.optVariant.Checked = True
                                         frmSelect.btnOK.PerformClick()
                                     End Sub)
    End Sub

    <Fact>
    Public Sub ReadParameterFileTakesTheValuesAndMarksThem()
        Dim frmMain As MDI = TestEnvironment.NewSimulationInMainWindow(m_colMessages)
        ' Another simulation's variant file, with another child benefit.
        Dim strFile As String = Path.Combine(TestEnvironment.NewTemporaryFolder(), "other_V.mpr")
        File.WriteAllLines(strFile, File.ReadAllLines(Path.Combine(TestEnvironment.SPSDFolder, "ba05.mpr")).Select(Function(s) If(s.StartsWith("CHILDBEN "), "CHILDBEN      2500.00", s)))
        ReadVariantFile(frmMain, strFile)
        Assert.Empty(m_colMessages)
        Assert.Equal("2500.00", frmMain.m_objSimulation.VariantTaxTransferParameters("CHILDBEN").Value.Trim)
        Assert.Equal("1200.00", frmMain.m_objSimulation.BaseTaxTransferParameters("CHILDBEN").Value.Trim)
        Assert.Contains("*", frmMain.FindTreeNode(frmMain.treVTTParams.Nodes(0), "CHILDBEN").Text)
        Assert.DoesNotContain("*", frmMain.FindTreeNode(frmMain.treVTTParams.Nodes(0), "PHASEINC").Text)

        ' A lookup without rows: the file is still read, and the empty value is kept, to be corrected.
        File.WriteAllLines(strFile, File.ReadAllLines(Path.Combine(TestEnvironment.SPSDFolder, "ba05.mpr")).Where(Function(s) Not s.EndsWith("0.050") AndAlso Not s.EndsWith("0.080") AndAlso Not s.EndsWith("0.000")).Select(Function(s) s.Replace("SURTAX       3", "SURTAX       0")))
        ReadVariantFile(frmMain, strFile)
        Assert.DoesNotContain(g_strMDI_INCOMPATIBLE_TT_PARAM_FILE, m_colMessages)
        Assert.Equal("", frmMain.m_objSimulation.VariantTaxTransferParameters("SURTAX").Value)
    End Sub

End Class
