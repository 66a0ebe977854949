Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports System.Drawing.Text
Imports System.IO
Imports System.IO.Directory
Imports System.IO.Path
Imports System.Text

Partial Public Class MDI
	Inherits System.Windows.Forms.Form
	
    Private m_intKeyboardHook As Integer

    ''' <summary>
    ''' obtains file content
    ''' </summary>
    ''' <param name="strFilePathName"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Private Function GetFileContent(ByVal strFilePathName As String) As String
        Dim strFileData As String = ""
        Dim blnTooLong As Boolean = False
        Try
            Dim lngLine As Long
            Dim encTemp As System.Text.Encoding = System.Text.Encoding.GetEncoding("ISO8859-1")

            Dim srReader As StreamReader
            Try
                ' ISO-8859-1 maps every byte to one character, so any file decodes without error,
                ' but multi-byte text shows as separate characters.
                srReader = New StreamReader(strFilePathName, System.Text.Encoding.GetEncoding("ISO8859-1"))
            Catch objException As Exception
                MessageBox.Show(g_objResources.GetString("MDI_CANT_OPEN_FILE"))
                ' Exit Function returns Nothing here, not "", because the function result was
                ' never assigned. The catch blocks below return Nothing too.
                Exit Function
            End Try


            lngLine = 1

            Dim lngRunningTotal As Long = 0
            Dim objTextBuilder As New StringBuilder
            ' Lines are rejoined with CRLF whatever terminator the file used. The final Nothing
            ' from ReadLine is still appended with its CRLF, so a file that is not cut short ends
            ' with a line break. An empty file yields "".
            strFileData = srReader.ReadLine 'Read Until We Find a Line String
            objTextBuilder.Append(strFileData)
            While Not (strFileData Is Nothing)
                lngRunningTotal += strFileData.Length
                ' The cap counts only line text, not line breaks, and is checked after the line
                ' has been appended, so the result can run slightly over. Example: with
                ' 1,000-character lines, reading stops after 5,001 lines (5,001,000 characters).
                If lngRunningTotal > 5000000 Then
                    blnTooLong = True
                    Exit While
                Else
                    strFileData = srReader.ReadLine
                    objTextBuilder.Append(vbCrLf + strFileData)
                End If

            End While
            srReader.Close() 'close or reset stream
            objTextBuilder.Replace(Chr(12), "")
            strFileData = objTextBuilder.ToString
            If blnTooLong Then
                If g_strInterfaceLanguage = "en" Then
                    MessageBox.Show("File is too large to read in its entirety. It has been truncated.", "File Truncated", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Le fichier est trop gros pour être lu en entier.  Il a été tronqué.", "Fichier tronqué", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            Return strFileData

        Catch objIOException As IOException
            MessageBox.Show((objIOException.TargetSite.Name & ": " & objIOException.Message & Environment.NewLine & objIOException.StackTrace), "Input/Output Error", MessageBoxButtons.OK)

        Catch objOutOfMemoryException As System.OutOfMemoryException
            MessageBox.Show((objOutOfMemoryException.TargetSite.Name & ": " & objOutOfMemoryException.Message & Environment.NewLine & objOutOfMemoryException.StackTrace), "Out of Memory Error", MessageBoxButtons.OK)

        Catch objException As Exception
            MessageBox.Show((objException.TargetSite.Name & ": " & objException.Message & Environment.NewLine & objException.StackTrace), g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Function

    ''' <summary>
    ''' remove the aterisks from nodes, and tabs if clicked. Revert them back to normal
    ''' </summary>
    ''' <param name="treRoot"></param>
    ''' <remarks></remarks>
    Private Sub RemoveNodesAsterisk(ByVal treRoot As TreeNode)
        Try
            'Iterate the node tree so the nested child nodes can also be handled
            If treRoot.Text.EndsWith("*") Then
                treRoot.Text = treRoot.Text.Replace("*", "")
                For Each trChild As TreeNode In treRoot.Nodes

                    RemoveNodesAsterisk(trChild)
                Next
            End If

        Catch objException As Exception
            MessageBox.Show((objException.TargetSite.Name & ": " & objException.Message & Environment.NewLine & objException.StackTrace), g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Loads and processes table(s) into the Table Tree from the file
    ''' </summary>
    Public Sub LoadTableInfo(ByVal strFileStem As String)
        Try
            Dim objTable As SPSM.Table
            Dim strTableFilename As String
            strTableFilename = strFileStem & ".tbl"
            ' The file is looked for in g_strSimulationDirectory. When it is missing, the tree is
            ' cleared and hidden and the output-table menu is disabled.
            If System.IO.File.Exists(g_strSimulationDirectory & "\" & strTableFilename) Then
                mnuViewOutputTable.Enabled = True
                ' Cleared before loading so that reloading after another run does not duplicate
                ' nodes.
                m_objSimulation.TableTree.Nodes.Clear()
                m_objSimulation.TableReader.LoadTablesFromFile(g_strSimulationDirectory, strTableFilename)
                treTables.Visible = True
                Dim treStandardTableNode As TreeNode
                treStandardTableNode = New TreeNode(g_strMDI_BUILT_IN_TABLES)
                m_objSimulation.TableTree.Nodes.Add(treStandardTableNode)
                Dim treMultiPaneUserTableRoot As TreeNode
                treMultiPaneUserTableRoot = New TreeNode(g_strMDI_USER_TABLES)
                m_objSimulation.TableTree.Nodes.Add(treMultiPaneUserTableRoot)
                Dim treDisceteDistributionRoot As TreeNode
                treDisceteDistributionRoot = New TreeNode(g_strMDI_DISTRIBUTION)
                m_objSimulation.TableTree.Nodes.Add(treDisceteDistributionRoot)
                Dim treTableNode As TreeNode
                Dim treStandardPaneRoot As TreeNode
                Dim strLastTitle As String = "-1"
                'Group Standard tables' to parent nodes, with their appropriate panes as children
                For Each objTable In m_objSimulation.Tables
                    Select Case objTable.Type
                        Case "BuiltIn"
                            Select Case (objTable.TableNumber).Trim
                                Case "0", "1", "2", "3", "4"
                                    treTableNode = New TreeNode(g_strGEN_TABLE_VIEWER_TITLE & objTable.TableNumber & ": " & objTable.Title)
                                    treStandardTableNode.Nodes.Add(treTableNode)
                                    treStandardPaneRoot = New TreeNode(g_strMDI_QUANTITIES)
                                    treStandardPaneRoot.Tag = "Quantities"
                                    treTableNode.Nodes.Add(treStandardPaneRoot)
                                Case "0A", "1A", "2A", "3A", "4A"
                                    ' An "A" table joins the node of the table just before it when
                                    ' its number starts with that table's number, so it must
                                    ' directly follow its base table in m_objSimulation.Tables.
                                    ' Example: "2" then "2A" gives one node with a Quantities
                                    ' child and a non-zero child. A "2A" on its own gets a new
                                    ' node whose title has "Non-zero counts" changed to "Results".
                                    ' No listed number starts with the "-1" start value, so an "A"
                                    ' table that comes first always gets its own node.
                                    If Not (objTable.TableNumber).StartsWith(strLastTitle) Then
                                        Dim strTableTitle As String = g_strGEN_TABLE_VIEWER_TITLE & (objTable.TableNumber).TrimEnd("A"c) & ": " & (objTable.Title).Replace("Non-zero counts", "Results")
                                        treTableNode = New TreeNode(strTableTitle)
                                        treStandardTableNode.Nodes.Add(treTableNode)
                                    End If
                                    treTableNode.Nodes.Add(New TreeNode(g_strMDI_NON_ZERO_QUANTITIES))
                            End Select
                            ' Updated for every BuiltIn table, including numbers outside both
                            ' lists. An unlisted table between "2" and "2A" therefore gives "2A" a
                            ' node of its own.
                            strLastTitle = objTable.TableNumber
                        Case "User"
                            If (objTable.IsMultiPaned) Then 'If table is multipane then add child node with table number of first pane
                                ' Only pane 0 creates the table node, and later panes are added to
                                ' the most recent node, so a multipane table's panes must follow
                                ' its pane 0. The node shows the part of the number before the
                                ' first hyphen, so "12-0" shows as "12".
                                If (objTable.PaneNumber = 0) Then
                                    treTableNode = New TreeNode(g_strGEN_TABLE_VIEWER_TITLE & objTable.TableNumber.Split("-"c)(0) & ": " & objTable.Title)
                                    treMultiPaneUserTableRoot.Nodes.Add(treTableNode) 'For multipane tables enter only the title of the first pane
                                End If
                                treTableNode.Nodes.Add(New TreeNode(g_strGEN_TABLE_VIEWER_TITLE & objTable.TableNumber & ": " & objTable.Pane))
                            Else
                                treTableNode = New TreeNode(g_strGEN_TABLE_VIEWER_TITLE & objTable.TableNumber & ": " & objTable.Title)
                                treMultiPaneUserTableRoot.Nodes.Add(treTableNode)
                            End If
                        Case "Distribution"
                            treTableNode = New TreeNode(objTable.Title)
                            treDisceteDistributionRoot.Nodes.Add(treTableNode)
                    End Select
                Next
                m_objSimulation.TableTree.Expand()
                treStandardTableNode.Expand()
                treMultiPaneUserTableRoot.Expand()
                treDisceteDistributionRoot.Expand()
            Else
                mnuViewOutputTable.Enabled = False
                m_objSimulation.TableTree.Nodes.Clear()
                treTables.Visible = False
            End If
        Catch objException As Exception
            MessageBox.Show((objException.TargetSite.Name & ": " & objException.Message & Environment.NewLine & objException.StackTrace), g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a table form and adds it to the collection of open tables
    ''' </summary>
    Friend Function OpenTableForm(ByVal strTableKey As String, ByVal ptLocation As Point, Optional ByVal szSize As Size = Nothing) As System.Windows.Forms.Form
        Try
            Dim objDatatable As DataTable
            Dim objShowTable As ShowTable
            Dim objShowText As ShowRichText
            Dim objTable As SPSM.Table
            Dim strTableNumberPaneDisplay As String
            Dim strCaption As String = ""
            Dim strHeader As String
            Dim strKeyPane As String
            For Each objTable In m_objSimulation.Tables
            Next
            ' When the lookup gives Nothing, no window opens and Nothing is returned.
            objTable = m_objSimulation.Tables(strTableKey)
            If IsNothing(objTable) Then
                Exit Function
            End If

            ' (-1, -1) means "use the next cascade position". Any other point, such as the
            ' location RefreshOpenTables passes, is used as given.
            If ptLocation.X = -1 And ptLocation.Y = -1 Then
                ptLocation = NextCascadeLocation()
            End If

            If objTable.IsDistribution Then
                'Open Distributions with the ShowRichText Class
                For Each objShowText In m_colShowText
                    If objShowText.Text = objTable.Title Then
                        objShowText.Focus()
                        Exit Function
                    End If
                Next
                Dim strDistributionBuffer As String
                strDistributionBuffer = (objTable.Header) & Environment.NewLine & objTable.Title & Environment.NewLine & objTable.Pane
                strKeyPane = objTable.Title
                objShowText = New ShowRichText(2, strKeyPane, strDistributionBuffer, m_colShowText, ptLocation, szSize, False, "")
                objShowText.MdiParent = Me
                objShowText.Show()
                objShowText.Activate()
                Return objShowText
            End If

            strTableNumberPaneDisplay = g_strGEN_TABLE_VIEWER_TITLE & objTable.TableNumber
            objDatatable = objTable.DataTable

            ' A window already open for this key is refreshed in place with the current DataTable,
            ' header and caption instead of opening a second one, and Nothing is returned.
            ' RefreshOpenTables relies on this branch, since it passes keys taken from windows
            ' already in m_colShowTable.
            For Each objShowTable In m_colShowTable
                If (objShowTable.lblTableKey.Text = strTableKey) Then
                    objShowTable.RefreshDataSource(objDatatable)
                    strHeader = objTable.Header
                    strCaption = objTable.Title
                    If (objTable.IsMultiPaned) Then
                        strCaption = strCaption & Environment.NewLine & objTable.Pane
                    End If
                    objShowTable.lblHeader.Text = strHeader
                    objShowTable.lblGridCaption.Text = strCaption
                    objShowTable.Focus()
                    Exit Function
                End If
            Next

            strHeader = objTable.Header
            strCaption = objTable.Title
            If (objTable.IsMultiPaned) Then
                strCaption = strCaption & Environment.NewLine & objTable.Pane
            End If
            objShowTable = New ShowTable(strTableKey, strTableNumberPaneDisplay, strHeader, strCaption, objDatatable, m_colShowTable, ptLocation, szSize)
            objShowTable.MdiParent = Me
            objShowTable.Show()
            objShowTable.Activate()
            Return objShowTable

        Catch objException As Exception
            MessageBox.Show((objException.TargetSite.Name & ": " & objException.Message & Environment.NewLine & objException.StackTrace), g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Function

    ''' <summary>
    ''' Cascades the opened MDI Child forms. 
    ''' </summary>
    Private Sub mnuWindowCascade_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWindowCascade.Click
        Cascade()

    End Sub
    Private Sub Cascade2()
        LayoutMdi(MdiLayout.Cascade)
    End Sub
    ''' <summary>
    ''' Unlike NextCascadeLocation, this places all children from (0, 0) in MdiChildren order with
    ''' no wrap, and leaves m_ptNextCascadeLocation unchanged.
    ''' </summary>
    Private Sub Cascade()
        Dim intXOffset As Integer = 22 'controls horzontal cascading
        Dim intYOffset As Integer = 22 'controls vertical cascading
        Dim ofmChild As Form
        Try
            Dim ptNext As Point
            ptNext.X = 0
            ptNext.Y = 0

            For Each ofmChild In MdiChildren
                ofmChild.Location = ptNext
                ptNext.X = ptNext.X + intXOffset
                ptNext.Y = ptNext.Y + intYOffset
            Next

        Catch objException As Exception
            MessageBox.Show((objException.TargetSite.Name & ": " & objException.Message & Environment.NewLine & objException.StackTrace), g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    '*******************************************************************
    '
    ' Purpose: Refreshes all open tables so that the data displayed 
    '   in them is current and matches the table data kept in the 
    '   current table collection.
    '
    ' Inputs:  none
    '
    ' Outputs: none
    '
    ' Calls:   OpenTableForm
    '
    ' Called by: modSimulationTasks.ExecuteSimulation()
    '
    ' Created:  Nov 20, 2004
    '
    '*******************************************************************
    Public Sub RefreshOpenTables()
        Try
            Dim objTable As ShowTable


            If Not IsNothing(m_colShowTable) Then 'make sure there is a table collection
                If m_colShowTable.Count > 0 Then 'make sure there are .tbl tables in the collection
                    ' Each call reaches OpenTableForm's existing-window branch, so windows are
                    ' updated in place and keep their location and size.
                    For Each objTable In m_colShowTable
                        OpenTableForm(objTable.lblTableKey.Text, objTable.Location, objTable.Size)
                    Next
                End If
            End If

        Catch objException As Exception
            MessageBox.Show((objException.TargetSite.Name & ": " & objException.Message & Environment.NewLine & objException.StackTrace), g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    '*******************************************************************
    '
    ' Purpose: Calculates the point at which to display the new window
    '
    ' Inputs:  none
    '
    ' Outputs: none
    '
    ' Calls:
    '
    ' Called by: OpenTableForm
    '
    ' Created:  Nov 6, 2003
    '
    ' Modification history:
    '   
    '   Nov 18, 2003    disable cascading when maximum
    '                   child forms are open
    '   Nov 25, 2003    disable cascading when screen gets full
    '
    '*******************************************************************
    Private Function NextCascadeLocation() As Point
        Try
            Dim ptReturn As Point

            ' If beginning, reset pointer
            If m_ptNextCascadeLocation.X = -1 Then
                GoTo BeginCascade
            End If

            ' if the horizontal position is too far to the right: restart cascade
            If (m_ptNextCascadeLocation.X + 22) > (ClientSize.Width - tabParameters.Width - splSplitter.Width - 5) Then
                GoTo BeginCascade
            End If

            ' if the vertical position is too far down: restart cascade
            If (m_ptNextCascadeLocation.Y + 22) > (ClientSize.Height - tbrToolBar.Height - 25) Then
                GoTo BeginCascade
            End If

            If m_ptNextCascadeLocation.X > -1 Then
                ' increment both with offset values
                m_ptNextCascadeLocation.X += 22
                m_ptNextCascadeLocation.Y += 22
            End If

            ' Both coordinates step by 22 together, so after a reset successive calls return (0,
            ' 0), (22, 22), (44, 44) until a limit is reached.
            Return m_ptNextCascadeLocation

BeginCascade:
            m_ptNextCascadeLocation.X = 0
            m_ptNextCascadeLocation.Y = 0
            Return m_ptNextCascadeLocation
        Catch objException As Exception
            ' After an exception the function returns the default Point, (0, 0).
            MessageBox.Show((objException.TargetSite.Name & ": " & objException.Message & Environment.NewLine & objException.StackTrace), g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Function

    '*******************************************************************
    '
    ' Purpose: Resets the cascade pointer
    '
    ' Inputs:  none
    '
    ' Outputs: none
    '
    ' Calls:
    '
    ' Called by:
    '
    ' Created:  Nov 6, 2003
    '
    '*******************************************************************
    Private Sub ResetCascade()
        m_ptNextCascadeLocation.X = -1
        m_ptNextCascadeLocation.Y = -1
    End Sub

    '*******************************************************************
    '
    ' Purpose: popup messagebox when user attempts to close MDI
    '
    ' Inputs:  None
    '
    ' Outputs: None
    '
    ' Calls:
    '
    ' Called by:
    '
    ' Created:  April 21, 2017
    '
    '*******************************************************************
    Protected Overrides Sub WndProc(ByRef m As Message)
        Try
            Select Case m.Msg
                Case WM_SYSCOMMAND
                    Dim mcommand As System.IntPtr

                    mcommand = m.WParam

                    ' The WParam is ANDed with SC_CLOSE, so the close command is caught whether it
                    ' comes from the system menu, the title-bar close box or Alt+F4. Only a Yes
                    ' answer passes the message on. On No the message is dropped and the window
                    ' stays open.
                    If (mcommand.ToInt32 And SC_CLOSE) = SC_CLOSE Then
                        If System.Windows.Forms.MessageBox.Show(g_strMDI_CONFIRM_EXIT_APP, g_strMDI_MESSAGEBOX_TITLE, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ' Set before MyBase.WndProc so that code run during the close that
                            ' follows can see the application is shutting down.
                            g_blnClosingApp = True
                            MyBase.WndProc(m)
                            Exit Sub
                        Else
                            Exit Sub
                        End If
                    Else
                        MyBase.WndProc(m)
                        Exit Sub
                    End If

                Case Else
                    MyBase.WndProc(m)
                    Exit Sub
            End Select
        Catch objException As Exception
            MessageBox.Show((objException.TargetSite.Name & ": " & objException.Message & Environment.NewLine & objException.StackTrace), g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub
    Private Sub MDI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objSize As Size = tabParameters.Size
        ' Computed before the Try from the client height at load time, leaving 55 pixels below the
        ' panel.
        Dim szPanel1 As Size = New Size(objSize.Width, Me.ClientSize.Height - 55)
        Try
            'make sure that the directory is there before trying to set it.  Can get an error here if it has been renamed or deleted.
            If (g_strSimulationDirectory = "") OrElse (IO.Directory.Exists(g_strSimulationDirectory) = False) Then
                MessageBox.Show(g_objResources.GetString("SIM_DIR_NOT_EXIST"), g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OK)
                Dim objOptions As New Options
                objOptions.ShowDialog()
            End If
            SetSimulationDirectory(g_strSimulationDirectory)


            'Set the initial size of the Simulations Pane so that the tab control occupies the whole window
            Panel1.Size = szPanel1
            AcceptButton = btnAllEdit
            Dim i As Integer
            Dim strMRUPath As String
            ' Reads MRU1 to MRU4 under the Startup section. Empty entries are skipped, so the menu
            ' holds only stored paths, in key order.
            For i = 1 To 4
                strMRUPath = GetSetting(g_strApplicationKey, "Startup", "MRU" & i, "")
                If strMRUPath.Length > 0 Then
                    Dim mnuMRUPath As MenuItem = mnuFRecentSim.MenuItems.Add(strMRUPath)
                    AddHandler mnuMRUPath.Click, AddressOf mnuFileRecent_Click
                End If
            Next i
            SetStatusBar(g_enuStatusBarPanel.CurrentVersion, g_strSPSMVersion, g_enuMouseCursors.Arrow)
            SetStatusBar(g_enuStatusBarPanel.STCSourceFile, "", g_enuMouseCursors.Arrow)
            SetStatusBar(g_enuStatusBarPanel.CurrentExecutable, g_strMDI_CURRENT_EXECUTABLE, g_enuMouseCursors.Arrow)
            ' Created before any simulation is opened, since LoadTableInfo and OpenTableForm use
            ' m_objSimulation without a null check.
            m_objSimulation = New SPSM.Simulation("", "")
            SetCurrentSimulation("")
            SetStatusBar(g_enuStatusBarPanel.CurrentStatus, "", g_enuMouseCursors.Wait)
            ' ShowDialog blocks until the splash closes, so the status bar shows the wait state
            ' until then.
            Dim frmLogo As New SplashTest
            frmLogo.ShowDialog()
            SetStatusBar(g_enuStatusBarPanel.CurrentStatus, g_strSB_READY_MESSAGE, g_enuMouseCursors.Arrow)

            ' set defaults for various settings
            colModifiedControlParameterColour = Color.FromArgb(CInt(g_objConfigInfo.GetValue("ModifiedControlColour")))
            colModifiedAdjustmentParameterColour = Color.FromArgb(CInt(g_objConfigInfo.GetValue("ModifiedAdjustmentColour")))
            colModifiedBaseParameterColour = Color.FromArgb(CInt(g_objConfigInfo.GetValue("ModifiedBaseColour")))
            colModifiedVariantParameterColour = Color.FromArgb(CInt(g_objConfigInfo.GetValue("ModifiedVariantColour")))
        Catch objException As Exception
            MessageBox.Show((objException.TargetSite.Name & ": " & objException.Message & Environment.NewLine & objException.StackTrace), g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Sub

    '*******************************************************************
    '
    ' Purpose: Processes a user's request to create a new simulation.
    '   By decoupling this procedure from the others, we can begin to
    '   reduce dependencies between them that can result in unexpected
    '   errors
    '
    ' Inputs:  user input via toolbar button or drop down menu item
    '
    ' Outputs: none
    '
    ' Calls:   OpenNewSimulation
    '
    ' Created: 13 October 2016
    '
    '*******************************************************************
    Private Sub mnuFileNewSimulation_Click(ByVal sender As Object, _
           ByVal e As System.EventArgs) Handles mnuFileNewSimulation.Click

        Cursor = Cursors.WaitCursor
        OpenNewSimulation()
        Cursor = Cursors.Default

    End Sub
    '*******************************************************************
    '
    ' Purpose: Processes a user's request to open an existing simulation.
    '   By decoupling this procedure from the others, we can begin to
    '   reduce dependencies between them that can result in unexpected
    '   errors
    '
    ' Inputs:  user input via toolbar button or drop down menu item
    '
    ' Outputs: none
    '
    ' Calls:   OpenExistingSimulation
    '
    ' Created:  11/27/2003
    '
    ' Modification history:
    '
    '   Nov 27, 2003    removed end of sub in lieu of better 
    '                   error handling in OpenExistingStructure()
    '   Mar 10, 2013    Chagned route to direct to Menu Versus Tool Bar.
    '*******************************************************************
    Private Sub mnuFileOpenSimulation_Click(ByVal sender As Object, _
           ByVal e As System.EventArgs) Handles mnuFileOpenSimulation.Click

        Cursor = Cursors.WaitCursor
        OpenExistingSimulation("", "", False)
        Cursor = Cursors.Default

    End Sub

    'The recent simulation menu items read "<folder>\<name>".
    Private Sub mnuFileRecent_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strRecent As String = CType(sender, MenuItem).Text
        Cursor = Cursors.WaitCursor
        OpenExistingSimulation(GetPath(strRecent), GetFileName(strRecent) & ".cpr", True)
        Cursor = Cursors.Default

    End Sub

    '*******************************************************************
    '
    ' Purpose: Save processes a user's request to save data.  The proper
    '   Save__() method will be called according the the user's
    '   opened/created/selected object
    '
    ' Inputs:  (before calling a save method) object opened/created/selected
    '
    ' Outputs: none
    '
    ' Calls:   Save
    '
    ' Created:  11/27/2003
    '
    ' Modification history:
    '   March 3, 2004   performance/error handling updates
    '   Apr 22, 2004    Abstracted different input file types
    '   Mar 10, 2013    Changed route to root directly from tool bar.
    '         Remove unsaved changes in the tree node.
    '*******************************************************************
    Private Sub mnuFileSaveSimulation_Click(ByVal sender As Object, _
       ByVal e As System.EventArgs) Handles mnuFileSaveSimulation.Click


        Try
            'If user closes editing simulation dialog we want to abort the save
            If EndAllParameterEditorGridEditing() Then
                Save()

            End If
        Catch objException As Exception


            MessageBox.Show((objException.TargetSite.Name & ": " & objException.Message & Environment.NewLine & objException.StackTrace), g_strRuntimeErrormsg, MessageBoxButtons.OK)

        End Try
    End Sub

    '*******************************************************************
    '
    ' Purpose: Processes a user's request to save a user/simulation
    '
    ' Inputs:  user input via toolbar button or drop down menu item
    '
    ' Outputs: none
    '
    ' Calls:   SaveSimulationAs
    '
    ' Created:  11/28/2003
    '
    '*******************************************************************
    Private Sub mnuFileSaveSimulationAs_Click(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles mnuFileSaveSimulationAs.Click

        Try
            'If user closes editing simulation dialog we want to abort the save
            If EndAllParameterEditorGridEditing() Then
                ' The unsaved flag is cleared only when Save As reports success, so a cancelled or
                ' failed save keeps it set.
                If SaveSimulationAs() Then
                    m_blnUnsavedChanges = False

                End If
            End If
        Catch objException As Exception
            MessageBox.Show((objException.TargetSite.Name & ": " & objException.Message & Environment.NewLine & objException.StackTrace), g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    '*******************************************************************
    '
    ' Purpose: Processes a user's request to close the current simulation
    '
    ' Inputs:  user input via toolbar button or drop down menu item
    '
    ' Outputs: none
    '
    ' Calls:   CloseSimulation
    '
    ' Created:  11/28/2003
    '
    '*******************************************************************
    Private Sub mnuFileCloseSimulation_Click(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles mnuFileCloseSimulation.Click

        Try
            CloseSimulation()
        Catch objException As Exception
            MessageBox.Show((objException.TargetSite.Name & ": " & objException.Message & Environment.NewLine & objException.StackTrace), g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Sub
End Class
