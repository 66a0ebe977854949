Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' The main window's search box, menus, toolbar, tables tree and table editors, used as a user does after New simulation.
Public Class MainWindowHandlersTests
    Implements IDisposable

    ''' <summary>
    ''' Collects the texts that TestEnvironment.AnswerModals records while it answers modal windows.
    ''' The constructor clears it at the end, so a test's asserts see only what that test's own
    ''' actions raised.
    ''' </summary>
    Private ReadOnly m_colMessages As New List(Of String)
    ''' <summary>
    ''' This is the same instance that the constructor assigns to g_frmMDI before Show, so the field
    ''' and the global always refer to one window.
    ''' </summary>
    Private ReadOnly m_frmMain As MDI

    ' The window is shown (its splash answered), then New simulation is made through the toolbar.
    Public Sub New()
        TestEnvironment.Prepare()
        ' Each test instance gets its own empty simulation folder. Files that a test saves or
        ' copies there, such as state.sta, sample.tbl and run.log, therefore never meet another
        ' test's files.
        g_strSimulationDirectory = TestEnvironment.NewTemporaryFolder()
        g_frmMDI = New MDI
        m_frmMain = g_frmMDI
        ' Show runs inside AnswerModals because showing the window raises the splash as a modal
        ' window. Its text is recorded and then dropped by the Clear below.
        TestEnvironment.AnswerModals(Sub() m_frmMain.Show(), m_colMessages)
        ' New is pressed through the ToolBar's protected OnButtonClick, the path the control
        ' itself takes. The callback then presses OK in the NewSimulation dialog, which fills the
        ' parameter trees the tests read.
        TestEnvironment.AnswerModals(Sub() Raise(m_frmMain.tbrToolBar, "OnButtonClick", New ToolBarButtonClickEventArgs(m_frmMain.tbrNew)), m_colMessages, "",
                                     Sub(frm) CType(frm, NewSimulation).btnOK.PerformClick())
        ' Dropped so that the splash and New simulation count toward no test's message assertions.
        m_colMessages.Clear()
    End Sub

    ' The windows are disposed, not closed: closing would validate the editors.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Children are disposed before the main window. The whole sequence runs under AnswerModals
        ' with a throwaway list, so any modal raised during teardown is answered and its text
        ' discarded instead of blocking the run.
        TestEnvironment.AnswerModals(Sub()
                                         For Each frmChild As Form In m_frmMain.MdiChildren
                                             frmChild.Dispose()
                                         Next
                                         m_frmMain.Dispose()
                                     End Sub, New List(Of String))
    End Sub

    ' Raises a control's event as the control itself does, through its protected On<Event> method.
    Private Shared Sub Raise(ByVal objTarget As Object, ByVal strMethod As String, ByVal e As EventArgs)
        ' Only non-public instance methods are searched, so strMethod must name a protected or
        ' private instance method of the target's type or a base type. A wrong name makes
        ' GetMethod return Nothing, and the Invoke call then throws NullReferenceException.
        objTarget.GetType.GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objTarget, {e})
    End Sub

    ''' <summary>
    ''' Returns the parameter editors open as MDI children at the moment of the call. Tests call
    ''' Single on the result, so zero editors or more than one fails the test.
    ''' </summary>
    Private Function OpenEditors() As List(Of ParameterEditor)
        Return m_frmMain.MdiChildren.OfType(Of ParameterEditor).ToList
    End Function

    ''' <summary>
    ''' Matches a table window by the key in its lblTableKey label. It returns Nothing when no open
    ''' table window shows that key, which is what the NotNull asserts check against.
    ''' </summary>
    Private Function OpenTableWindow(ByVal strKey As String) As ShowTable
        Return m_frmMain.MdiChildren.OfType(Of ShowTable).FirstOrDefault(Function(frm) frm.lblTableKey.Text = strKey)
    End Function

    ' The tables of the test data file, as a run leaves them in the simulation folder.
    Private Sub LoadSampleTables()
        ' File.Copy without overwrite throws if sample.tbl is already in the folder, so this can
        ' run only once per test instance. LoadTableInfo is given the name without its extension.
        File.Copy(Path.Combine(TestEnvironment.DataFolder, "sample.tbl"), Path.Combine(g_strSimulationDirectory, "sample.tbl"))
        m_frmMain.LoadTableInfo("sample")
        m_frmMain.tabParameters.SelectedTab = m_frmMain.tabTables
    End Sub

    Private Sub ClickNode(ByVal tn As TreeNode)
        ' The event point lies two pixels inside the node's bounds, so it falls on the node
        ' itself. For example, bounds starting at (19, 36) give the point (21, 38).
        Dim rctNode As Drawing.Rectangle = tn.Bounds
        Raise(m_frmMain.treTables, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(tn, MouseButtons.Left, 1, rctNode.X + 2, rctNode.Y + 2))
    End Sub

    <Fact>
    Public Sub SearchBoxCompletesANameAndEditOpensItOrAsksForAParameter()
        ' Only a lower-case prefix is set here. The KeyUp raised next makes the box complete it,
        ' and the assert upper-cases the result, so the case of the completion does not matter.
        m_frmMain.cboAllParameters.Text = "phasei"
        ' Setting Text from code raises no key event, so KeyUp is raised directly with the last
        ' typed letter to trigger the completion.
        Raise(m_frmMain.cboAllParameters, "OnKeyUp", New KeyEventArgs(Keys.I))
        Assert.Equal("PHASEINC", m_frmMain.cboAllParameters.Text.ToUpper)
        ' Edit opens an editor for the completed name. Single also proves that exactly one editor
        ' opened.
        m_frmMain.btnAllEdit.PerformClick()
        Assert.Equal("PHASEINC", OpenEditors.Single.lblParamName.Text)

        ' With an unknown name, Edit must raise the must-select message and open no second editor,
        ' which the Single on the editors checks.
        m_frmMain.cboAllParameters.Text = "NOSUCHNAME"
        TestEnvironment.AnswerModals(Sub() m_frmMain.btnAllEdit.PerformClick(), m_colMessages)
        Assert.Equal({g_strMDI_MUST_SELECT_PARAMETER}, m_colMessages)
        Assert.Single(OpenEditors)
    End Sub

    <Fact>
    Public Sub F2MenuItemFocusesTheSearchBox()
        ' Focus is first put on another control, so the assert shows that the F2 item is what
        ' moved it.
        m_frmMain.treCtlParams.Focus()
        m_frmMain.mnuF2.PerformClick()
        ' Lets the pending focus messages be handled before ActiveControl is read.
        Application.DoEvents()
        Assert.Same(m_frmMain.cboAllParameters, m_frmMain.ActiveControl)
    End Sub

    <Fact>
    Public Sub SavedStateIsLoadedBackThroughTheDialog()
        ' The load below answers its file dialog with state.sta in the simulation folder, and that
        ' file name follows from this simulation name.
        m_frmMain.m_objSimulation.Name = "state"
        LoadSampleTables()
        m_frmMain.EditComboParameter(m_frmMain.tabBTTParams, "PHASEINC")
        ' The editor and the table window are moved to two different known points, so each
        ' restored location can be told apart and checked.
        OpenEditors.Single.Location = New Drawing.Point(40, 30)
        m_frmMain.OpenTableForm("1U", New Drawing.Point(60, 50))
        TestEnvironment.AnswerModals(Sub() m_frmMain.mnuFileSaveState.PerformClick(), m_colMessages)
        TestEnvironment.AnswerModals(Sub()
                                         ' Both close-all items run under AnswerModals so that any
                                         ' prompt raised on closing is answered. The Empty assert
                                         ' then proves that no window survived, so the locations
                                         ' checked later can only come from the state file.
                                         m_frmMain.mnuWindowCloseAllEditWindows.PerformClick()
                                         m_frmMain.mnuWindowCloseAllOutputWindows.PerformClick()
                                     End Sub, m_colMessages)
        Assert.Empty(m_frmMain.MdiChildren)
        ' Messages from the save and the closes are dropped, because the load must add none.
        m_colMessages.Clear()

        ' The third argument answers the load's file dialog with the state file written above.
        TestEnvironment.AnswerModals(Sub() m_frmMain.mnuFileLoadState.PerformClick(), m_colMessages, Path.Combine(g_strSimulationDirectory, "state.sta"))
        Assert.Empty(m_colMessages)
        Assert.Equal(New Drawing.Point(40, 30), OpenEditors.Single.Location)
        Assert.Equal(New Drawing.Point(60, 50), OpenTableWindow("1U").Location)
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersions()
        Dim strVersion As String = ""
        TestEnvironment.AnswerModals(Sub() m_frmMain.mnuHelpAbout.PerformClick(), m_colMessages, "",
                                     Sub(frm)
                                         ' About opens SplashTest as a modal. The callback reads
                                         ' the version label and then closes the form, which lets
                                         ' PerformClick return.
                                         Dim frmAbout As SplashTest = CType(frm, SplashTest)
                                         strVersion = frmAbout.lblSPSDMVersion.Text
                                         frmAbout.Close()
                                     End Sub)
        Assert.Equal(g_strSPSMVersion, strVersion)
    End Sub

    <Fact>
    Public Sub ReleaseNotesOpenInAViewerOrAMessageSaysTheyAreMissing()
        ' No AnswerModals is needed here, because with the language "en" the notes open as an MDI
        ' child and no modal is expected.
        m_frmMain.mnuHelpReleaseNotes.PerformClick()
        Dim frmView As ShowRichText = m_frmMain.MdiChildren.OfType(Of ShowRichText).Single
        ' The title ends with the file name built from the language code. The text box shows
        ' rendered text, since the raw RTF control word \rtf is absent.
        Assert.EndsWith("ReleaseNotes_en.rtf", frmView.Text)
        Assert.Contains("release notes", frmView.rtbRichText.Text)
        Assert.DoesNotContain("\rtf", frmView.rtbRichText.Text)

        ' A language code with no notes file makes the handler report a bad path. The Finally puts
        ' "en" back even if the click throws, so later tests run in English.
        g_strInterfaceLanguage = "xx"
        Try
            TestEnvironment.AnswerModals(Sub() m_frmMain.mnuHelpReleaseNotes.PerformClick(), m_colMessages)
        Finally
            g_strInterfaceLanguage = "en"
        End Try
        ' Only the start of the single message is compared with the resource text.
        Assert.StartsWith(g_strGEN_INVALID_FILEPATHNAME, m_colMessages.Single)
    End Sub

    <Fact>
    Public Sub WindowMenuValidatesTheOpenEditors()
        m_frmMain.EditComboParameter(m_frmMain.tabBTTParams, "PHASEINC")
        ' A value that is not an integer is placed in the box without validating it.
        OpenEditors.Single.txtNewValue.Text = "12a"
        ' Raising the Window menu's Popup validates the open editors. The refused value gives one
        ' message, and the parameter keeps its reference value 30000.
        TestEnvironment.AnswerModals(Sub() Raise(m_frmMain.mnuWindow, "OnPopup", EventArgs.Empty), m_colMessages)
        Assert.Equal({g_strPED_INVALID_INTEGER}, m_colMessages)
        Assert.Equal("30000", m_frmMain.m_objSimulation.BaseTaxTransferParameters("PHASEINC").Value.Trim)
    End Sub

    ' New (made in the constructor), Help, the editor's Help and Help on Item reach the help viewer stand-in with the file and keyword.
    <Fact>
    Public Sub ToolbarButtonsDoWhatTheirMenuItemsDo()
        ' The BTT tree already has children, which shows that New simulation in the constructor
        ' took effect before any help is asked for.
        Assert.True(m_frmMain.treBTTParams.Nodes(0).Nodes.Count > 0)
        ' The viewer appends one line per call to the file named in WINHLP32_LOG, and the three
        ' help requests below are expected to give three lines.
        Dim strLog As String = Path.Combine(g_strSimulationDirectory, "winhlp32.log")
        ' The ids of viewers already running are noted first, so the Finally kills only the
        ' viewers this test started.
        Dim colViewersBefore As List(Of Integer) = Process.GetProcessesByName("winhlp32").Select(Function(p) p.Id).ToList
        Environment.SetEnvironmentVariable("WINHLP32_LOG", strLog)
        Try
            TestEnvironment.AnswerModals(Sub() Raise(m_frmMain.tbrToolBar, "OnButtonClick", New ToolBarButtonClickEventArgs(m_frmMain.tbrHelp)), m_colMessages)
            TestEnvironment.AnswerModals(Sub() m_frmMain.EditComboParameter(m_frmMain.tabBTTParams, "PHASEINC"), m_colMessages)
            TestEnvironment.AnswerModals(Sub() OpenEditors.Single.ParameterHelp(), m_colMessages)
            ' Help on Item clicked as the mouse does it: the button down and up reach the toolbar's window.
            Dim rctButton As Drawing.Rectangle = m_frmMain.tbrToolBar.Buttons(m_frmMain.tbrToolBar.Buttons.Count - 1).Rectangle
            ' A mouse message's lParam packs y in the high 16 bits and x in the low 16 bits, taken
            ' at the centre of the last toolbar button. For example, X=100, Width=24, Y=2 and
            ' Height=22 give x=112 and y=13, so the value is 13 << 16 Or 112 = 852080.
            Dim intPoint As Integer = (rctButton.Y + rctButton.Height \ 2) << 16 Or (rctButton.X + rctButton.Width \ 2)
            ' &H201 and &H202 are the Windows left-button down and up messages. Their wParam is
            ' the message minus &H200, which gives 1 for the down message.
            For Each intMessage As Integer In {&H201, &H202}
                ' WndProc is declared protected on Control and invoked on the toolbar, so both
                ' messages pass through the toolbar's own message handling just as a real click
                ' would.
                GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m_frmMain.tbrToolBar, {Message.Create(m_frmMain.tbrToolBar.Handle, intMessage, New IntPtr(intMessage - &H200), New IntPtr(intPoint))})
            Next
            ' The viewers are separate processes, so their lines can arrive late. The loop polls
            ' every 100 ms for up to 10 seconds and then carries on either way, so the asserts
            ' report whatever arrived.
            Dim dteEnd As Date = Now.AddSeconds(10)
            While (Not File.Exists(strLog) OrElse File.ReadAllLines(strLog).Length < 3) AndAlso Now < dteEnd
                Threading.Thread.Sleep(100)
            End While
        Finally
            ' The log variable is removed from this process's environment whatever happened above.
            Environment.SetEnvironmentVariable("WINHLP32_LOG", Nothing)
            For Each objViewer As Process In Process.GetProcessesByName("winhlp32")
                If Not colViewersBefore.Contains(objViewer.Id) Then objViewer.Kill()
            Next
        End Try
        ' If no log file was written in time, ReadAllLines throws and the test fails.
        Dim strLines() As String = File.ReadAllLines(strLog)
        ' The lines come in call order: toolbar Help with an empty keyword, then the editor's
        ' help, then Help on Item for the open PHASEINC editor.
        Assert.Matches("^file=.*spsmE\.hlp keyword=$", strLines(0))
        Assert.Matches("^file=.*spsmE\.hlp keyword=PHASEINC$", strLines(1))
        Assert.Matches("^file=.*spsmE\.hlp keyword=PHASEINC$", strLines(2))
        Assert.Empty(m_colMessages)
    End Sub

    <Fact>
    Public Sub ClickOnATableNodeOpensTheTableAndGroupNodesNothing()
        LoadSampleTables()
        Dim tnRoot As TreeNode = m_frmMain.treTables.Nodes(0)
        ' The root's second child is a group node, so clicking it opens no window.
        ClickNode(tnRoot.Nodes(1))
        Assert.Empty(m_frmMain.MdiChildren)
        ' The group's first child is table 1U, and the table with key "0" sits three levels under
        ' the root's first child, as sample.tbl lays them out.
        ClickNode(tnRoot.Nodes(1).Nodes(0))
        Assert.NotNull(OpenTableWindow("1U"))
        ClickNode(tnRoot.Nodes(0).Nodes(0).Nodes(0))
        Assert.NotNull(OpenTableWindow("0"))
    End Sub

    ' A table editor's grid as a user types in it: the cell made current, its editor given the text.
    Private Shared Sub TypeInCell(ByVal grd As DataGrid, ByVal intRow As Integer, ByVal intColumn As Integer, ByVal strText As String)
        ' Making the cell current first puts the column's TextBox editor on that cell. The text
        ' set afterwards is that cell's pending edit, committed only when the grid leaves the
        ' cell.
        grd.CurrentCell = New DataGridCell(intRow, intColumn)
        ' Only the first table style is used, and intColumn indexes both the grid columns and its
        ' column styles.
        CType(grd.TableStyles(0).GridColumnStyles(intColumn), DataGridTextBoxColumn).TextBox.Text = strText
    End Sub

    <Fact>
    Public Sub RefusedGridValueGivesOneMessageAndKeepsTheOldValue()
        m_frmMain.EditComboParameter(m_frmMain.tabBTTParams, "BRACKETS")
        Dim grd As DataGrid = OpenEditors.Single.grdValues
        ' Column 1's cell editor is kept so the timer can reset its text.
        Dim txtCell As TextBox = CType(grd.TableStyles(0).GridColumnStyles(1), DataGridTextBoxColumn).TextBox
        ' Were the refusal to come back for ever, the cell editor is given the old value after a third message.
        Dim tmrGuard As New Timer With {.Interval = 100}
        ' The handler runs on the UI thread while the modals are being answered. Putting "22" back
        ' lets a repeating refusal end, so the one-message assert then fails instead of the test
        ' hanging.
        AddHandler tmrGuard.Tick, Sub() If m_colMessages.Count > 2 Then txtCell.Text = "22"
        tmrGuard.Start()
        ' Row 1, column 1 is given text that is not an integer.
        TypeInCell(grd, 1, 1, "abc")
        ' Moving to (0, 0) commits the cell, and the editor refuses it with one message.
        TestEnvironment.AnswerModals(Sub() grd.CurrentCell = New DataGridCell(0, 0), m_colMessages)
        tmrGuard.Stop()
        Assert.Equal({g_strPED_INVALID_INTEGER}, m_colMessages)
        Assert.Equal("22", CStr(grd(1, 1)).Trim)
        ' The move to (0, 0) still takes place after the refusal.
        Assert.Equal(New DataGridCell(0, 0), grd.CurrentCell)
    End Sub

    ' Add Row, the new row filled (leaving a cell by Tab), then another row chosen and Delete Row, each button reached as a click does (the focus first).
    <Fact>
    Public Sub RowAddedAndFilledReachesTheParameterAndTheChosenRowIsDeleted()
        m_frmMain.EditComboParameter(m_frmMain.tabBTTParams, "SURTAX")
        Dim frmEditor As ParameterEditor = OpenEditors.Single
        Dim grd As DataGrid = frmEditor.grdValues
        TestEnvironment.AnswerModals(Sub()
                                         ' Before Add Row the grid has rows 0 to 2, so the new row
                                         ' is row 3. Row 1, typed into here, is the row deleted at
                                         ' the end, so 0.050 is absent from the expected value.
                                         TypeInCell(grd, 1, 2, "0.050")
                                         frmEditor.btnAddRow.Focus()
                                         frmEditor.btnAddRow.PerformClick()
                                         grd.Focus()
                                         ' Row 3 is the added row. Its column 0 and column 2 are
                                         ' filled, and column 1 is left alone.
                                         TypeInCell(grd, 3, 0, "50000")
                                         TypeInCell(grd, 3, 2, "0.1")
                                         ' Mono gives the Tab key's character to the first cell's editor after the move.
                                         Raise(CType(grd.TableStyles(0).GridColumnStyles(0), DataGridTextBoxColumn).TextBox, "OnKeyPress", New KeyPressEventArgs(ControlChars.Tab))
                                         ' The two moves commit the last cell and leave row 1
                                         ' current, so Delete Row removes row 1.
                                         grd.CurrentCell = New DataGridCell(0, 0)
                                         grd.CurrentCell = New DataGridCell(1, 0)
                                         frmEditor.btnDeleteRow.Focus()
                                         frmEditor.btnDeleteRow.PerformClick()
                                     End Sub, m_colMessages)
        Assert.Empty(m_colMessages)
        ' Rows are joined by ";" and cells by ",". After the add and the delete, three rows
        ' remain, and the typed 0.1 keeps its own form instead of being padded like 0.080.
        Assert.Equal("0,0.00,0.000;30000,(?),0.080;50000,(?),0.1", m_frmMain.m_objSimulation.BaseTaxTransferParameters("SURTAX").Value)
        ' The tree node's text carries the modified mark "*".
        Assert.Contains("*", m_frmMain.FindTreeNode(m_frmMain.treBTTParams.Nodes(0), "SURTAX").Text)
    End Sub

    ' The printer is whatever the machine has (CUPS with its PDF printer here); the printed text is the window's.
    <Fact>
    Public Sub PrintPrintsTheActiveTableOrLog()
        ' The start time lets the PDF search ignore older files. The search allows files written
        ' up to one second earlier.
        Dim dtmStart As Date = Now
        LoadSampleTables()
        m_frmMain.OpenTableForm("0", New Drawing.Point(-1, -1))
        ' The table window is active, so File > Print prints it as the first job.
        TestEnvironment.AnswerModals(Sub() m_frmMain.mnuFilePrint.PerformClick(), m_colMessages)

        ' Long enough for two pages.
        File.WriteAllLines(Path.Combine(g_strSimulationDirectory, "run.log"), Enumerable.Range(1, 100).Select(Function(intLine) "Log line " & intLine))
        ' The log viewer is activated, so the toolbar Print goes to it as the second job.
        m_frmMain.OpenViewerFormRichText(g_enuViewerType.Log, Path.Combine(g_strSimulationDirectory, "run.log"), g_strGEN_LOG_VIEWER_TITLE, New Drawing.Point(-1, -1)).Activate()
        TestEnvironment.AnswerModals(Sub() Raise(m_frmMain.tbrToolBar, "OnButtonClick", New ToolBarButtonClickEventArgs(m_frmMain.tbrPrint)), m_colMessages)
        ' A runtime error's message carries its stack trace; a print job without a printer ends in
        ' the print system's one-line message.
        Assert.All(m_colMessages, Sub(strMessage) Assert.DoesNotContain(vbLf, strMessage))
        If Drawing.Printing.PrinterSettings.InstalledPrinters.Count = 0 Then
            ' Without a printer, each of the two print attempts leaves one message, and each has
            ' already been checked to be a single line.
            Assert.Equal(2, m_colMessages.Count)
            Exit Sub
        End If
        Assert.Empty(m_colMessages)
        ' The README's PDF printer writes each job into ~/PDF; the table's is the first of the two.
        Dim strPdfFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim colJobs As List(Of FileInfo)
        Dim dtmEnd As Date = Now.AddSeconds(30)
        Do
            Threading.Thread.Sleep(500)
            ' Files written since the start are sorted oldest first, so index 0 is the table job
            ' and index 1 the log job.
            colJobs = New DirectoryInfo(strPdfFolder).GetFiles("*.pdf").Where(Function(f) f.LastWriteTime >= dtmStart.AddSeconds(-1)).OrderBy(Function(f) f.LastWriteTime).ToList
        Loop Until colJobs.Count >= 2 OrElse Now > dtmEnd
        ' -layout keeps the horizontal positions of the text, and "-" sends the text to standard
        ' output, which is read in full.
        Dim objText As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & colJobs(0).FullName & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim strLines() As String = objText.StandardOutput.ReadToEnd().Split(New String() {vbLf}, StringSplitOptions.None)
        Assert.Contains("Test run header line", strLines)
        ' Every cell in full, and the values right-aligned under their headings.
        Dim strRow As String = strLines.Single(Function(strLine) strLine.StartsWith("Disposable income"))
        Assert.Matches("^Disposable income +42044699 +43114281 +1069582$", strRow)
        ' The data row and the Item heading row have equal lengths, which shows that the values
        ' end in the same column as the headings.
        Assert.Equal(strRow.Length, strLines.Single(Function(strLine) strLine.StartsWith("Item")).Length)
        ' The log's second page starts where its first does (same margins and text size).
        Dim objBoxes As Process = Process.Start(New ProcessStartInfo("pdftotext", "-bbox """ & colJobs(1).FullName & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' -bbox writes each page as a page element holding word elements. Splitting on "<page "
        ' and skipping the part before the first page gives one string per page, and the regex
        ' takes the coordinates of each page's first word.
        Dim colFirstWords As List(Of String) = objBoxes.StandardOutput.ReadToEnd().Split(New String() {"<page "}, StringSplitOptions.None).Skip(1).Select(Function(strPage) Text.RegularExpressions.Regex.Match(strPage, "<word xMin=""[\d.]+"" yMin=""[\d.]+"" xMax=""[\d.]+"" yMax=""[\d.]+""").Value).ToList
        Assert.Equal(2, colFirstWords.Count)
        Assert.Equal(colFirstWords(0), colFirstWords(1))
    End Sub

End Class
