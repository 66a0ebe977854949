' Saves and restores the layout of the form's child windows, opens the Windows help viewer, splits
' path strings, and updates the title bar and status bar. SaveMDIStateFile writes a ".sta" text
' file: first the Panel1 width, then one pipe-delimited line per open parameter editor, table or
' text viewer. LoadMDIStateFile reads that file back in the same order and reopens each window
' through OpenParameterForm, OpenTableForm or OpenViewerFormText. The state-manager methods store
' values in shared SPSM globals and then refresh the status bar or title. SetStatusBar also sets
' the mouse cursor: loading shows a wait cursor, and the loader's Finally block resets it to the
' arrow.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Diagnostics
Imports System.Security.Cryptography
Imports Microsoft.Win32

Imports VisualSPSM.SPSM.g_enuStatusBarPanel
Imports VisualSPSM.SPSM.g_enuMouseCursors
Imports VisualSPSM.SPSM.g_enuParameterWorkSheet

Partial Class MDI
    Inherits System.Windows.Forms.Form

#Region "Save Simulation State"
    ''' <summary>
    ''' Writes the window layout to "&lt;stem&gt;.sta" in strPath. An empty stem or the untitled
    ''' placeholder saves nothing, because there is no simulation name to tie the file to.
    ''' </summary>
    Private Sub SaveMDIStateFile(ByVal strPath As String, ByVal strFileStem As String)
        Try
            Dim strFilename As String
            If strFileStem <> "" AndAlso strFileStem <> SPSM.g_strMDI_SIM_UNTITLED Then
                strFilename = strFileStem & ".sta"
            Else
                Exit Sub
            End If
            ' Or rather than OrElse, so both the file and folder checks run. If either is
            ' read-only, the user gets a message and no file is written.
            If SPSM.IsFileReadonly(strPath & "\" & strFilename) Or SPSM.IsFolderReadonly(strPath & "\" & strFilename) Then
                MessageBox.Show(CStr(SPSM.g_objResources.GetString("MDI_CANT_SAVE_STATE_FILE")), "")
                Exit Sub
            End If

            ' File.CreateText replaces any existing state file. The first line must be the panel
            ' width, because LoadMDIStateFile reads it with CInt before any window lines.
            Dim objFilePtr As StreamWriter = File.CreateText(strPath & "\" & strFilename)
            ' save the window width
            objFilePtr.WriteLine(CStr(Me.Panel1.Width))
            Dim Current As ParameterEditor
            If Not IsNothing(m_colCtlParameterEditors) AndAlso m_colCtlParameterEditors.Count > 0 Then
                For Each Current In m_colCtlParameterEditors
                    ' Each line has seven fields in this order:
                    ' tag|name|X|Y|Height|Width|WindowState. The loader reads them by position, so
                    ' the two methods must keep the same order. For example, a maximized editor at
                    ' (10,20), 300 high and 400 wide, is saved as "CTL|ABC|10|20|300|400|2". The
                    ' name must not contain a pipe, because the loader splits on it.
                    Dim strState As String = "CTL|" & Current.lblParamName.Text _
                                            & "|" & CStr(Current.Location.X) _
                                            & "|" & CStr(Current.Location.Y) _
                                            & "|" & CStr(Current.Size.Height) _
                                            & "|" & CStr(Current.Size.Width) _
                                            & "|" & CStr(Current.WindowState)
                    objFilePtr.WriteLine(strState)
                Next
            End If

            ' Adjustment editors use the same layout under the ADJ tag; the loader looks their
            ' names up in the adjustment tree.
            If Not IsNothing(m_colAdjParameterEditors) AndAlso m_colAdjParameterEditors.Count > 0 Then
                For Each Current In m_colAdjParameterEditors
                    Dim strState As String = "ADJ|" & Current.lblParamName.Text _
                                            & "|" & CStr(Current.Location.X) _
                                            & "|" & CStr(Current.Location.Y) _
                                            & "|" & CStr(Current.Size.Height) _
                                            & "|" & CStr(Current.Size.Width) _
                                            & "|" & CStr(Current.WindowState)
                    objFilePtr.WriteLine(strState)
                Next
            End If

            ' Base tax/transfer editors are saved under BTT and reopened against the BTT tree and
            ' parameter set.
            If Not IsNothing(m_colBTTParameterEditors) AndAlso m_colBTTParameterEditors.Count > 0 Then
                For Each Current In m_colBTTParameterEditors
                    Dim strState As String = "BTT|" & Current.lblParamName.Text _
                                            & "|" & CStr(Current.Location.X) _
                                            & "|" & CStr(Current.Location.Y) _
                                            & "|" & CStr(Current.Size.Height) _
                                            & "|" & CStr(Current.Size.Width) _
                                            & "|" & CStr(Current.WindowState)
                    objFilePtr.WriteLine(strState)
                Next
            End If

            ' Variant tax/transfer editors are saved under VTT and reopened against the VTT tree
            ' and parameter set.
            If Not IsNothing(m_colVTTParameterEditors) AndAlso m_colVTTParameterEditors.Count > 0 Then
                For Each Current In m_colVTTParameterEditors
                    Dim strState As String = "VTT|" & Current.lblParamName.Text _
                                            & "|" & CStr(Current.Location.X) _
                                            & "|" & CStr(Current.Location.Y) _
                                            & "|" & CStr(Current.Size.Height) _
                                            & "|" & CStr(Current.Size.Width) _
                                            & "|" & CStr(Current.WindowState)
                    objFilePtr.WriteLine(strState)
                Next
            End If

            Dim CurrentTable As ShowTable
            If Not IsNothing(m_colShowTable) AndAlso m_colShowTable.Count > 0 Then
                For Each CurrentTable In m_colShowTable
                    ' Tables are keyed by the text of lblTableKey, which the loader passes
                    ' unchanged to OpenTableForm.
                    Dim strState As String = "TBL|" & CurrentTable.lblTableKey.Text _
                                            & "|" & CStr(CurrentTable.Location.X) _
                                            & "|" & CStr(CurrentTable.Location.Y) _
                                            & "|" & CStr(CurrentTable.Size.Height) _
                                            & "|" & CStr(CurrentTable.Size.Width) _
                                            & "|" & CStr(CurrentTable.WindowState)
                    objFilePtr.WriteLine(strState)
                Next
            End If

            Dim ShowTextForm As Form
            If Not IsNothing(m_colShowText) AndAlso m_colShowText.Count > 0 Then
                For Each ShowTextForm In m_colShowText
                    ' Text viewers are recognised by title prefix, and any other form in
                    ' m_colShowText is not saved. The microdata entry stores the viewer title as
                    ' its name, but the loader ignores that field and rebuilds the .prn path
                    ' itself.
                    If ShowTextForm.Text.StartsWith(SPSM.g_strGEN_MICRODATA_VIEWER_TITLE) Then
                        Dim strState As String = "PRN|" & SPSM.g_strGEN_MICRODATA_VIEWER_TITLE _
                                                & "|" & CStr(ShowTextForm.Location.X) _
                                                & "|" & CStr(ShowTextForm.Location.Y) _
                                                & "|" & CStr(ShowTextForm.Size.Height) _
                                                & "|" & CStr(ShowTextForm.Size.Width) _
                                                & "|" & CStr(ShowTextForm.WindowState)
                        objFilePtr.WriteLine(strState)
                    ElseIf ShowTextForm.Text.StartsWith(SPSM.g_strGEN_DISTRIBUTION_VIEWER_TITLE) Then
                        ' The distribution viewer stores the fixed name "D", which the loader
                        ' hands to OpenTableForm. The trailing pipe in "DIS|D|" keeps X in the
                        ' third field.
                        Dim strState As String = "DIS|D|" _
                                                & CStr(ShowTextForm.Location.X) _
                                                & "|" & CStr(ShowTextForm.Location.Y) _
                                                & "|" & CStr(ShowTextForm.Size.Height) _
                                                & "|" & CStr(ShowTextForm.Size.Width) _
                                                & "|" & CStr(ShowTextForm.WindowState)
                        objFilePtr.WriteLine(strState)
                    End If
                Next
            End If

            objFilePtr.Flush()
            objFilePtr.Close()

        Catch excExcept As Exception
            ' Errors are shown with method name, message and stack trace instead of being
            ' rethrown, so the caller carries on as if the save had finished.
            MessageBox.Show(excExcept.TargetSite.Name & ": " & excExcept.Message & System.Environment.NewLine & excExcept.StackTrace, SPSM.g_strRuntimeErrormsg)
        End Try
    End Sub
    ''' <summary>
    ''' Restores the child windows listed in "&lt;stem&gt;.sta". If the stem is empty, untitled or
    ''' has no file, nothing is reopened and no message is shown.
    ''' </summary>
    Private Sub LoadMDIStateFile(ByVal strPath As String, ByVal strFileStem As String)
        Dim objFilePtr As StreamReader
        Dim strState As String
        Dim strAry() As String
        Dim objLocation As New Point, objWindowSize As New Size, intWindowState As Integer, strParamFileStem As String, strReturn As String
        Dim strFilename As String, ShowTextForm As Form
        Try
            ' show the loading message
            SetStatusBar(CurrentStatus, SPSM.g_strSB_LOADING_MESSAGE, Wait)

            If strFileStem = "" OrElse strFileStem = SPSM.g_strMDI_SIM_UNTITLED Then
                Exit Sub
            End If
            strFilename = strFileStem & ".sta"
            If File.Exists(strPath & "\" & strFilename) = True Then
                objFilePtr = File.OpenText(strPath & "\" & strFilename)
                strState = objFilePtr.ReadLine
                ' The first line must be an integer width. A missing or non-numeric value throws,
                ' which the Catch reports, and then no windows are restored.
                Me.Panel1.Width = CInt(strState)
                strState = objFilePtr.ReadLine
                ' Hidden parameters are loaded once before the loop so IsParameterHidden can skip
                ' saved windows for them. The check applies to every tag, using the name field as
                ' the key.
                With New VisualSPSMConfigurationReader
                    .LoadHiddenParameters()
                    ' Reading stops at end of file or at the first empty line, so entries after a
                    ' blank line are never restored.
                    While IsNothing(strState) = False AndAlso strState <> ""
                        ' xfer data to a couple of more recognizable variables
                        strAry = strState.Split(CChar("|"))
                        strParamFileStem = strAry(0)
                        strReturn = strAry(1)
                        objLocation.X = CInt(strAry(2))
                        objLocation.Y = CInt(strAry(3))
                        objWindowSize.Height = CInt(strAry(4))
                        objWindowSize.Width = CInt(strAry(5))
                        intWindowState = CInt(strAry(6))
                        ' open file based on state data
                        If Not .IsParameterHidden(strReturn) Then
                            Select Case strParamFileStem
                                Case "CTL"
                                    ' The node is searched from the first root of the tree
                                    ' matching the tag, and the parameter collection passed must
                                    ' match that same tag. WindowState is applied afterwards
                                    ' because the open call takes only location and size.
                                    ShowTextForm = OpenParameterForm(FindTreeNode(Me.treCtlParams.Nodes(0), strReturn), m_objSimulation.ControlParameters, objLocation, objWindowSize)
                                    If Not IsNothing(ShowTextForm) Then
                                        ShowTextForm.WindowState = CType(intWindowState, System.Windows.Forms.FormWindowState)
                                    End If
                                Case "ADJ"
                                    ShowTextForm = OpenParameterForm(FindTreeNode(Me.treAdjParams.Nodes(0), strReturn), m_objSimulation.AdjustmentParameters, objLocation, objWindowSize)
                                    If Not IsNothing(ShowTextForm) Then
                                        ShowTextForm.WindowState = CType(intWindowState, System.Windows.Forms.FormWindowState)
                                    End If
                                Case "BTT"
                                    ShowTextForm = OpenParameterForm(FindTreeNode(Me.treBTTParams.Nodes(0), strReturn), m_objSimulation.BaseTaxTransferParameters, objLocation, objWindowSize)
                                    If Not IsNothing(ShowTextForm) Then
                                        ShowTextForm.WindowState = CType(intWindowState, System.Windows.Forms.FormWindowState)
                                    End If
                                Case "VTT"
                                    ShowTextForm = OpenParameterForm(FindTreeNode(Me.treVTTParams.Nodes(0), strReturn), m_objSimulation.VariantTaxTransferParameters, objLocation, objWindowSize)
                                    If Not IsNothing(ShowTextForm) Then
                                        ShowTextForm.WindowState = CType(intWindowState, System.Windows.Forms.FormWindowState)
                                    End If
                                Case "TBL"
                                    ShowTextForm = OpenTableForm(strReturn, objLocation, objWindowSize)
                                    If Not IsNothing(ShowTextForm) Then
                                        ShowTextForm.WindowState = CType(intWindowState, System.Windows.Forms.FormWindowState)
                                    End If
                                Case "PRN"
                                    Dim strFile As String
                                    ' The saved name field is unused here. The .prn path comes
                                    ' from the current simulation directory and
                                    ' m_objSimulation.Name, so those must be set before loading.
                                    strFile = SPSM.g_strSimulationDirectory & "\" & m_objSimulation.Name & ".prn"
                                    ShowTextForm = OpenViewerFormText(SPSM.g_enuViewerType.Microdata, strFile, SPSM.g_strGEN_MICRODATA_VIEWER_TITLE, objLocation, objWindowSize)
                                    If Not IsNothing(ShowTextForm) Then
                                        ShowTextForm.WindowState = CType(intWindowState, System.Windows.Forms.FormWindowState)
                                    End If
                                Case "DIS"
                                    ' DIS entries reopen through OpenTableForm with the stored
                                    ' name, which SaveMDIStateFile always writes as "D". Unknown
                                    ' tags match no Case and are skipped.
                                    ShowTextForm = OpenTableForm(strReturn, objLocation, objWindowSize)
                                    If Not IsNothing(ShowTextForm) Then
                                        ShowTextForm.WindowState = CType(intWindowState, System.Windows.Forms.FormWindowState)
                                    End If
                            End Select
                        End If
                        strState = objFilePtr.ReadLine
                    End While
                End With
                objFilePtr.Close()
            End If
        Catch excExcept As Exception
            MessageBox.Show(excExcept.TargetSite.Name & ": " & excExcept.Message & System.Environment.NewLine & excExcept.StackTrace, SPSM.g_strRuntimeErrormsg)
        Finally
            SetStatusBar(CurrentStatus, SPSM.g_strSB_READY_MESSAGE)
        End Try
    End Sub
#End Region

#Region "Help Requests"
    ''' <summary>
    ''' Opens the help file at its default page by passing an empty keyword.
    ''' </summary>
    Friend Sub Help()
        Help(CStr(""))
    End Sub
    ''' <summary>
    ''' Starts winhlp32 on the language-specific help file, optionally jumping to a keyword.
    ''' </summary>
    Friend Sub Help(ByVal KeyWord As String)
        Dim strFile As String
        Try
            ' shut down any help instances that may be running
            If IsNothing(m_objHelpWindow) Then
                m_objHelpWindow = New Process()
            Else
                Dim pExistingProcesses() As Process = Process.GetProcessesByName("winhlp32")
                For Each pExistingProcess As Process In pExistingProcesses
                    pExistingProcess.Kill()
                Next
            End If

            ' Only the exact value "fr" selects the French file; any other language gets the
            ' English one.
            If SPSM.g_strInterfaceLanguage = "fr" Then
                strFile = "spsmF.hlp"
            Else
                strFile = "spsmE.hlp"
            End If
            m_objHelpWindow.StartInfo.UseShellExecute = True
            m_objHelpWindow.StartInfo.RedirectStandardOutput = False
            If KeyWord = "" Then
                ' The path is wrapped in quotes so a folder with spaces reaches winhlp32 as one
                ' argument.
                Process.Start("winhlp32.exe", """" & SPSM.g_strSPSMPath & "\" & strFile & """")
            Else
                ' "-k" asks winhlp32 to open the topic indexed under the keyword.
                Process.Start("winhlp32.exe", "-k " & KeyWord & " """ & SPSM.g_strSPSMPath & "\" & strFile & """")
            End If
        Catch excExcept As Exception
            MessageBox.Show(excExcept.TargetSite.Name & ": " & excExcept.Message & System.Environment.NewLine & excExcept.StackTrace, SPSM.g_strRuntimeErrormsg)
        End Try
    End Sub
#End Region

#Region "Manipulate File Paths Only"
    ''' <summary>
    ''' Returns the text after the last backslash or slash. With no separator, LastIndexOfAny gives
    ''' -1, so +1 returns the whole string. Example: "C:\sims\a.spsm" gives "a.spsm".
    ''' </summary>
    Private Function GetFileName(ByVal strFullPath As String) As String
        Return strFullPath.Substring(CInt(strFullPath.LastIndexOfAny("\/".ToCharArray) + 1))
    End Function
    ''' <summary>
    ''' Returns everything before the last separator, without a trailing slash, so callers append
    ''' "\" themselves. Example: "C:\sims\a.spsm" gives "C:\sims". With no separator, Substring(0,
    ''' -1) throws.
    ''' </summary>
    Private Function GetPath(ByVal strFullPath As String) As String
        Return strFullPath.Substring(0, CInt(strFullPath.LastIndexOfAny("\/".ToCharArray)))
    End Function
    ''' <summary>
    ''' Cuts at the last dot, so "a.b.sta" gives "a.b". A name with no dot makes Substring(0, -1)
    ''' throw.
    ''' </summary>
    Private Function GetFileStem(ByVal strFileName As String) As String
        Return strFileName.Substring(0, CInt(strFileName.LastIndexOf(".")))
    End Function
#End Region

#Region "Manipulate MDI Display"
    ''' <summary>
    ''' Builds the title from the simulation name and its description parameter; an empty name shows
    ''' only the base title and reads no parameters. For version 16.0 and up, the language-specific
    ''' description key is used. Val("15.2") is 15.2, and a non-numeric version gives 0, so either
    ''' one uses CPRDESC. A missing key throws into the Catch and the title stays unchanged.
    ''' </summary>
    Private Sub SetTitleBar(ByVal strSimulationName As String)
        Try
            ' set the title bar
            If strSimulationName <> "" Then
                If Val(SPSM.g_strSPSMVersion) >= 16.0 Then
                    ' The language is trimmed and compared in upper case, so "en " counts as
                    ' English. Every other language uses the French description.
                    If SPSM.g_strInterfaceLanguage.Trim.ToUpper = "EN" Then
                        Me.Text = SPSM.g_strMDI_TITLE & " - " & strSimulationName & " - " & m_objSimulation.ControlParameters.Item("CPRDESCE").Value
                    Else
                        Me.Text = SPSM.g_strMDI_TITLE & " - " & strSimulationName & " - " & m_objSimulation.ControlParameters.Item("CPRDESCF").Value
                    End If
                Else
                    Me.Text = SPSM.g_strMDI_TITLE & " - " & strSimulationName & " - " & m_objSimulation.ControlParameters.Item("CPRDESC").Value
                End If
            Else
                Me.Text = SPSM.g_strMDI_TITLE
            End If
        Catch excExcept As Exception
            MessageBox.Show(excExcept.TargetSite.Name & ": " & excExcept.Message & System.Environment.NewLine & excExcept.StackTrace, SPSM.g_strRuntimeErrormsg)
        End Try
    End Sub
    ''' <summary>
    ''' The panel index is the enum's integer value, so the enum order must match the status bar's
    ''' panel order. The label is prefixed to both text and tooltip; for example, CurrentVersion
    ''' with "16.0" shows the version label followed by "16.0". Because the cursor argument defaults
    ''' to Arrow, any call without a third argument also resets the cursor.
    ''' </summary>
    Private Sub SetStatusBar(ByVal item As SPSM.g_enuStatusBarPanel, ByVal value As String, Optional ByVal mousecursor As SPSM.g_enuMouseCursors = SPSM.g_enuMouseCursors.Arrow)
        Try
            Dim strLeadText As String
            Select Case item
                ' The general status panel takes no label, so messages such as loading or ready
                ' appear alone.
                Case CurrentStatus : strLeadText = ""
                Case STCSourceFile : strLeadText = SPSM.g_strSB_SOURCEFILE_LABEL
                Case CurrentWorkingDirectory : strLeadText = SPSM.g_strSB_DefaultDirectory_LABEL
                Case CurrentSimulation : strLeadText = SPSM.g_strSB_SIM_LABEL
                Case CurrentExecutable : strLeadText = SPSM.g_strSB_EXECUTABLE_LABEL
                Case CurrentVersion : strLeadText = SPSM.g_strSB_VER_LABEL
            End Select
            Me.sbrStatusBar.Panels(CInt(item)).Text = strLeadText & value
            Me.sbrStatusBar.Panels(CInt(item)).ToolTipText = strLeadText & value

            Select Case mousecursor
                Case SPSM.g_enuMouseCursors.Arrow : System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
                Case SPSM.g_enuMouseCursors.Wait : System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            End Select
        Catch excExcept As Exception
            MessageBox.Show(excExcept.TargetSite.Name & ": " & excExcept.Message & System.Environment.NewLine & excExcept.StackTrace, SPSM.g_strRuntimeErrormsg)
        End Try
    End Sub
#End Region

#Region "State Managers"
    ''' <summary>
    ''' Stores the directory in the global used to build paths such as the .prn file, shows it, and
    ''' writes it to the per-user VB settings registry area under the Startup section so it persists
    ''' after the program closes.
    ''' </summary>
    Private Sub SetSimulationDirectory(ByVal strPath As String)
        SPSM.g_strSimulationDirectory = strPath
        SetStatusBar(CurrentWorkingDirectory, strPath)
        ' set registry
        SaveSetting(SPSM.g_strApplicationKey, "Startup", "SimulationDirectory", SPSM.g_strSimulationDirectory)
    End Sub
    ''' <summary>
    ''' The name is set before SetTitleBar, which reads m_objSimulation's control parameters for the
    ''' description shown next to the name.
    ''' </summary>
    Private Sub SetCurrentSimulation(ByVal strSimulationName As String)
        m_objSimulation.Name = strSimulationName
        SetTitleBar(strSimulationName)
        SetStatusBar(CurrentSimulation, strSimulationName)
    End Sub
    ''' <summary>
    ''' The title-bar format depends on this global, but SetTitleBar is not called here. The title
    ''' keeps its old format until the next SetCurrentSimulation or SetTitleBar call.
    ''' </summary>
    Private Sub SetSPSMVersion(ByVal strVersion As String)
        SPSM.g_strSPSMVersion = strVersion
        SetStatusBar(CurrentVersion, strVersion)
    End Sub
#End Region

End Class
