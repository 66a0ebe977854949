' Loads a simulation into the MDI form in stages. First it clears and reloads the parameter
' metadata, tree views and combo box. It then reads the control parameter file, and the names
' stored in it select the adjustment, base tax-transfer and variant tax-transfer parameter files,
' which are read in that order. Each hard failure shows a message, calls CloseSimulation and
' stops. Soft read errors from the shared ParameterReader are gathered into one warning shown at
' the end. If the control file of an existing simulation cannot be used, the code classifies the
' simulation by format and CPRVER and may start the upgrade wizard. Helper routines sync a
' parameter collection with a chain of XML sibling elements and strip configured hidden parameters
' from the trees.
Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Imports SPSM.SPSM
Imports SPSM.Versioning
Imports System.Xml
Partial Public Class MDI
    Inherits System.Windows.Forms.Form


#Region "Windows Form Designer generated code "
#End Region 

    ''' <summary>
    ''' Syncs colParams with the XML element passed in and all its following siblings, matching
    ''' names by trimmed upper-case text. Removal and addition never happen in the same call.
    ''' Removal happens only when more names are stale than new, and the sub then exits. For
    ''' example, collection {A,B} with XML {B} leaves stale {A} and new {}, so 1 &gt; 0 and A is
    ''' removed. Collection {A,B,C} with XML {B,C,D} leaves stale {A} and new {D}, so 1 &gt; 1
    ''' fails: A stays and D is added.
    ''' </summary>
    Private Sub UpdateParameterCollection(ByVal objXMLParameterElement As XmlElement, ByVal colParams As SPSM.ParameterCollection, ByVal ParmCat As SPSM.g_enuParameterCategory)
        ' Starts as every name in the collection. Each name also found in the XML is taken out, so
        ' what remains are names present only in the collection.
        Dim colParametersToRemove As New ArrayList
        ' Collects names that appear in the XML but not in the collection. These are the
        ' candidates for adding in the second pass.
        Dim strCurrentParams As ArrayList = New ArrayList

        Dim objParameter As SPSM.Parameter
        Dim objCurrentXMLParameterElement As XmlElement
        Dim strParameterToRemove As String
        Dim strParameterToAdd As String
        Try

            'loop through the adj parameters and determine what parameters exist in the file but not on the tree
            For Each objParameter In colParams
                ' Normalised so that the membership tests below ignore case and surrounding
                ' spaces.
                colParametersToRemove.Add(objParameter.Name.Trim.ToUpper)
            Next

            'Make note of current location in the treeview
            objCurrentXMLParameterElement = objXMLParameterElement

            'loop through the treeview and add the parameter to a list if it does not exist in the parameter file
            Do Until IsNothing(objXMLParameterElement)
                ' XmlElement.GetAttribute returns an empty string when "name" is absent, so
                ' unnamed elements are compared as an empty name.
                strParameterToAdd = objXMLParameterElement.GetAttribute("name").Trim.ToUpper
                ' ArrayList.Remove drops only the first match. If a name repeats in the XML and
                ' also exists in the collection, its second occurrence is listed as new.
                If Not colParametersToRemove.Contains(strParameterToAdd) Then
                    strCurrentParams.Add(strParameterToAdd)
                Else
                    colParametersToRemove.Remove(strParameterToAdd)
                End If
                'Move to the next element
                objXMLParameterElement = objXMLParameterElement.NextSibling
            Loop

            'Remove  any parameters that the user deleted from the tree
            If colParametersToRemove.Count > strCurrentParams.Count Then
                ' The keys passed to Remove are the upper-cased, trimmed names, not the original
                ' spelling.
                For Each strParameterToRemove In colParametersToRemove
                    colParams.Remove(strParameterToRemove)
                Next
                ' Returning here means a call that deletes must be followed by another call before
                ' any new parameters are added.
                Exit Sub ' Don't add anything until all deleted paramers have been removed first 
            End If



            'Add any parameters that are in the tree but not in the parameter file to the parameter collection
            objXMLParameterElement = objCurrentXMLParameterElement
            ' Second walk restarts from the element saved before the first loop, because the first
            ' loop left the variable at Nothing.
            Do Until IsNothing(objXMLParameterElement)
                strParameterToAdd = objXMLParameterElement.GetAttribute("name").Trim.ToUpper
                If strCurrentParams.Contains(strParameterToAdd) Then

                    ' Every attribute is passed as its raw string, with an empty string for
                    ' missing attributes. The only extra input is the empty placeholder argument
                    ' and the category supplied by the caller.
                    objParameter = New SPSM.Parameter(objXMLParameterElement.GetAttribute("name"), _
                                                            objXMLParameterElement.GetAttribute("label"), _
                                                            objXMLParameterElement.GetAttribute("parmtype"), _
                                                            objXMLParameterElement.GetAttribute("datatype"), _
                                                            objXMLParameterElement.GetAttribute("max"), _
                                                            objXMLParameterElement.GetAttribute("cols"), _
                                                            objXMLParameterElement.GetAttribute("is_fixed"), _
                                                            objXMLParameterElement.GetAttribute("is_flag"), _
                                                            objXMLParameterElement.GetAttribute("is_fraction"), _
                                                            objXMLParameterElement.GetAttribute("is_nochanges"), _
                                                            objXMLParameterElement.GetAttribute("is_option"), _
                                                            objXMLParameterElement.GetAttribute("width0"), _
                                                            objXMLParameterElement.GetAttribute("prec0"), _
                                                            objXMLParameterElement.GetAttribute("width1"), _
                                                            objXMLParameterElement.GetAttribute("prec1"), _
                                                            objXMLParameterElement.GetAttribute("width2"), _
                                                            objXMLParameterElement.GetAttribute("prec2"), _
                                                            "", _
                                                            ParmCat, _
                                                            objXMLParameterElement.GetAttribute("rowclass"), _
                                                            objXMLParameterElement.GetAttribute("colclass"))
                    objParameter.DefaultValue = ""

                    'If parameter is a vector, change the parmtype to table with 1 column 
                    If objParameter.ParmType = g_enuParmType.vector And objParameter.RowClass <> "" Then
                        ' A vector that has a row class is turned into a single-column table whose
                        ' column class is "snkids". An example is a vector with rowclass "x",
                        ' which becomes a table with Cols "1".
                        With objParameter
                            .ParmType = g_enuParmType.table
                            .Cols = "1"
                            .ColumnClass = "snkids"
                        End With
                    End If

                    ' Keyed by the original "name" attribute, not by the normalised form used for
                    ' the comparisons above.
                    colParams.Add(objXMLParameterElement.GetAttribute("name"), objParameter)
                End If
                'Get the next element
                objXMLParameterElement = objXMLParameterElement.NextSibling
            Loop

        Catch ex As Exception
            ' Any exception is reported as method name, message and stack trace in a dialog and
            ' then swallowed, so the caller carries on as if the sync finished.
            Dim strErrorMessage() As String = {ex.TargetSite.Name, ": ", ex.Message, _
                                               Environment.NewLine, ex.StackTrace}
            MessageBox.Show(String.Concat(strErrorMessage), g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the metadata and all four parameter trees plus the parameter combo box. Drawing of
    ''' the controls is suspended during the rebuild, and each BeginUpdate is paired with an
    ''' EndUpdate in a Finally block, so a failure part-way cannot leave a control frozen.
    ''' </summary>
    Private Function LoadMetaDataAndParameterTrees() As Boolean
        Try
            ' Assigning to the function name sets the return value, so an exception caught below
            ' leaves the result False.
            LoadMetaDataAndParameterTrees = False
            Me.m_objSimulation.ParameterMetaData.RemoveAll()
            ' Loading happens only if the metadata holds no child nodes after being cleared.
            If Me.m_objSimulation.ParameterMetaData.ChildNodes.Count = 0 Then
                treAdjParams.BeginUpdate()
                treBTTParams.BeginUpdate()
                treCtlParams.BeginUpdate()
                treTables.BeginUpdate()
                Try
                    ' When LoadMetaData returns False, the trees and combo box are not refilled,
                    ' yet the function still reaches the True assignment below.
                    If LoadMetaData() Then
                        LoadTreeViews()
                        cboAllParameters.BeginUpdate()
                        Try
                            LoadComboboxes()
                            ' Hidden parameters are stripped only after the trees and combo box
                            ' have been filled, because the removal searches the loaded nodes.
                            RemoveHiddenParamsFromTreeViews()
                            RemoveHiddenParamsFromComboBox()
                        Finally
                            cboAllParameters.EndUpdate()
                        End Try
                    End If
                Finally
                    treAdjParams.EndUpdate()
                    treBTTParams.EndUpdate()
                    treCtlParams.EndUpdate()
                    treTables.EndUpdate()
                End Try
            End If

            ' Only an exception keeps the result False; a skipped load still reports success.
            LoadMetaDataAndParameterTrees = True
        Catch ex As Exception
            Dim strErrorMessage() As String = {ex.TargetSite.Name, ": ", ex.Message, _
                                               Environment.NewLine, ex.StackTrace}
            MessageBox.Show(String.Concat(strErrorMessage), g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Function
    ''' <summary>
    ''' Returns True only when all four parameter files load, at the Return near the end. Every
    ''' other path, including version-conversion hand-off and caught exceptions, returns False.
    ''' Existing simulations (blnIsNewSimulation False) read the control file twice. The first read
    ''' sets executable and method globals, and the second read is the one whose result counts. New
    ''' simulations may resolve file names against the shared SPSD folder when they reference
    ''' "$SPSD".
    ''' </summary>
    Private Function CreateSimulation(ByVal strPathName As String, ByVal strFileName As String, ByVal blnIsNewSimulation As Boolean) As Boolean
        Dim strFile As String
        Dim blnResult As Boolean
        Dim blnUseSPSD As Boolean = False
        Dim strPath As String
        Dim strFilename2 As String = ""
        Dim blnUseSPSDControl As Boolean = False
        ' Stays True unless a .cpd, .apd or .mpd file with the same prefix sits beside the control
        ' file. It is only used for version classification when loading fails.
        Dim blnPrevSimulationWasClassic As Boolean = True
        ' Set when the control file fails to read, or when an existing simulation still points its
        ' adjustment file at "$SPSD". Either case routes to the conversion branch instead of
        ' normal loading.
        Dim blnIsCriticalControlParameterFileNotFound As Boolean = False
        Try
            CreateSimulation = False
            SetStatusBar(g_enuStatusBarPanel.CurrentStatus, g_strSB_LOADING_MESSAGE, g_enuMouseCursors.Wait)
            ' The metadata and trees must be in place before any parameter file is read; failure
            ' closes the simulation and returns False.
            If Not LoadMetaDataAndParameterTrees() Then
                CloseSimulation()
                Exit Function
            End If

            SetStatusBar(g_enuStatusBarPanel.CurrentVersion, g_strSPSMVersion, g_enuMouseCursors.Arrow)
            Me.Cursor = Cursors.WaitCursor

            'Stage 1 is reading in the control parameters
            strFile = strPathName & "\" & strFileName
            ' Accumulates ParameterReader errors from every stage so that they are shown once,
            ' after all files are read.
            Dim strWarnings As String = ""
            If System.IO.File.Exists(strFile) Then
                blnResult = True 'Assume Success

                'Check to ensure an old file format doesn't exist
                Dim strSimulationPrefix As String = ""

                ' Prefix is the text before the first '/', '\' or '.'. For example, "base.cpr"
                ' gives "base", so the checks look for base.cpd, base.apd and base.mpd.
                strSimulationPrefix = strFileName.Split("/\.".ToCharArray)(0)
                If System.IO.File.Exists(strPathName & "\" & strSimulationPrefix & ".cpd") Then blnPrevSimulationWasClassic = False
                If System.IO.File.Exists(strPathName & "\" & strSimulationPrefix & ".apd") Then blnPrevSimulationWasClassic = False
                If System.IO.File.Exists(strPathName & "\" & strSimulationPrefix & ".mpd") Then blnPrevSimulationWasClassic = False

                ' For an existing simulation, the control file is read once just to obtain
                ' GLASSEXE, BASMETH and VARMETH before the real read below. The result of that
                ' first read is ignored.
                If Not blnIsNewSimulation Then
                    ' This code is used to set the global variables .
                    Dim StrControlExe, StrBasmeth, StrVarmeth As String
                    StrControlExe = ""
                    StrBasmeth = ""
                    StrVarmeth = ""

                    m_objSimulation.ParameterReader.LoadParameterValuesFromFile(strPathName, _
                        strFileName, _
                        m_objSimulation.ControlParameters, _
                        SPSM.g_enuParameterCategory.ControlParameter, SPSM.g_strSPSMVersion, _
                        True, False, True, blnIsNewSimulation)


                    ' Assumes these three control parameters exist after the read. Values are
                    ' trimmed before use.
                    StrControlExe = m_objSimulation.ControlParameters("GLASSEXE").Value.Trim
                    StrBasmeth = m_objSimulation.ControlParameters("BASMETH").Value.Trim
                    StrVarmeth = m_objSimulation.ControlParameters("VARMETH").Value.Trim
                    ' A non-empty GLASSEXE switches to that executable. For example,
                    ' "D:\tools\model.exe" sets the path to "D:\tools" and the executable to
                    ' "MODEL.EXE". An empty value falls back to SPSM.EXE in the Win32 path.
                    If StrControlExe <> "" Then
                        SPSM.g_strGlassBoxEXE = StrControlExe
                        SPSM.g_strMDI_CURRENT_EXECUTABLE_PATH = System.IO.Path.GetDirectoryName(SPSM.g_strGlassBoxEXE.Trim)
                        SPSM.g_strMDI_CURRENT_EXECUTABLE = System.IO.Path.GetFileName(SPSM.g_strGlassBoxEXE.Trim).ToUpper
                        SPSM.g_blnUseGlassBoxEXE = True
                    Else
                        SPSM.g_strGlassBoxEXE = ""
                        SPSM.g_strMDI_CURRENT_EXECUTABLE_PATH = SPSM.g_strSPSMWin32Path
                        SPSM.g_strMDI_CURRENT_EXECUTABLE = "SPSM.EXE"
                        SPSM.g_blnUseGlassBoxEXE = False
                    End If
                    ' CInt throws on non-numeric text; the outer handler then reports it and the
                    ' function returns False. Defaults here are BASMETH 0 and VARMETH 2.
                    If StrBasmeth <> "" Then
                        SPSM.g_intBASMETH = CInt(StrBasmeth)
                    Else
                        SPSM.g_intBASMETH = 0
                    End If
                    If StrVarmeth <> "" Then
                        SPSM.g_intVARMETH = CInt(StrVarmeth)
                    Else
                        SPSM.g_intVARMETH = 2
                    End If
                    SetStatusBar(g_enuStatusBarPanel.CurrentVersion, g_strSPSMVersion, g_enuMouseCursors.Arrow)
                    SetStatusBar(g_enuStatusBarPanel.CurrentExecutable, SPSM.g_strMDI_CURRENT_EXECUTABLE, g_enuMouseCursors.Arrow)


                    ' Metadata and trees are rebuilt again after the globals above have been set.
                    ' The returned Boolean is not checked.
                    Me.LoadMetaDataAndParameterTrees()
                End If
                Me.Cursor = Cursors.WaitCursor
                'Try to read the file
                blnResult = m_objSimulation.ParameterReader.LoadParameterValuesFromFile(strPathName, _
                                                                   strFileName, _
                                                                   m_objSimulation.ControlParameters, _
                                                                   SPSM.g_enuParameterCategory.ControlParameter, SPSM.g_strSPSMVersion, _
                                                                   False, True, False, blnIsNewSimulation)
                'Load Other Params
                If blnResult Then
                    ' A reader error is appended only if its exact text is not already contained
                    ' in the accumulated warnings. This stops the same message from repeating
                    ' across stages.
                    If m_objSimulation.ParameterReader.ParameterReadFileErrors <> "" Then
                        If InStr(strWarnings, m_objSimulation.ParameterReader.ParameterReadFileErrors) <= 0 Then
                            strWarnings = strWarnings & m_objSimulation.ParameterReader.ParameterReadFileErrors
                        End If
                    End If
                    strFilename2 = m_objSimulation.ControlParameters("CPRVER").Value
                    ' For a new simulation, any of the three file parameters mentioning "$SPSD"
                    ' enables SPSD path resolution for the stages below.
                    If blnIsNewSimulation Then
                        strFilename2 = m_objSimulation.ControlParameters("INPAPR").Value
                        If strFilename2.Trim <> "" Then
                            If strFilename2.IndexOf("$SPSD") > -1 Then
                                blnUseSPSDControl = True
                            End If
                        End If
                        strFilename2 = m_objSimulation.ControlParameters("INPBASMPR").Value
                        If strFilename2.Trim <> "" Then
                            If strFilename2.IndexOf("$SPSD") > -1 Then
                                blnUseSPSDControl = True
                            End If
                        End If
                        strFilename2 = m_objSimulation.ControlParameters("INPVARMPR").Value
                        If strFilename2.Trim <> "" Then
                            If strFilename2.IndexOf("$SPSD") > -1 Then
                                blnUseSPSDControl = True
                            End If
                        End If
                    End If
                    ' The last four characters are dropped, which removes a dot plus a
                    ' three-letter extension, as in "base.cpr" giving "base". Loading from the
                    ' SPSD folder itself names the simulation with the untitled constant instead.
                    If strPathName <> SPSM.g_strSPSDPath Then
                        ' We use substring to strip off any file extensions, those wacky windows users.
                        m_objSimulation.Name = strFileName.Substring(0, strFileName.Length - 4)
                    Else
                        m_objSimulation.Name = SPSM.g_strMDI_SIM_UNTITLED
                    End If
                    ' Source is the text before the first dot, so "my.sim.cpr" gives "my".
                    m_objSimulation.Source = strFileName.Split(".")(0)

                    SetCurrentSimulation(m_objSimulation.Name)

                    'Stage 2 is reading in the Adjustment parameters
                    strFile = m_objSimulation.ControlParameters("INPAPR").Value

                    ' The adjustment file is read from the SPSD folder only when this is a new
                    ' simulation with SPSD enabled and INPAPR itself contains "$SPSD". Otherwise
                    ' it is read from the simulation's own folder.
                    If blnIsNewSimulation And blnUseSPSDControl Then
                        If strFile.IndexOf("$SPSD") > -1 Then
                            blnUseSPSD = True
                            strPath = SPSM.g_strSPSDPath
                        Else
                            blnUseSPSD = False
                            strPath = strPathName
                        End If
                    Else
                        blnUseSPSD = False
                        strPath = strPathName
                    End If
                    If Not blnIsNewSimulation Then
                        ' An existing simulation that still refers to "$SPSD" skips all further
                        ' loading and is treated like a failed control read, which leads to
                        ' version classification below.
                        If strFile.IndexOf("$SPSD") > -1 Then blnIsCriticalControlParameterFileNotFound = True

                    End If
                    If Not (blnIsCriticalControlParameterFileNotFound) Then
                        ' Keeps only the text after the last '/'. For example, "$SPSD/base.apr"
                        ' becomes "base.apr". With no slash, LastIndexOf is -1 and the whole
                        ' string is kept.
                        strFile = strFile.Substring(strFile.LastIndexOf("/") + 1, strFile.Length - strFile.LastIndexOf("/") - 1)


                        ' A missing adjustment file is fatal. This check joins the path with a
                        ' backslash.
                        If Not System.IO.File.Exists(strPath & "\" & strFile) Then
                            MessageBox.Show(g_objResources.GetString("GEN_MISSING_APR_FILE"), _
                                             g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OK)
                            CloseSimulation()
                            Exit Function
                        End If
                        ' A False result from the reader means the file is incompatible, which is
                        ' handled by the Else branch far below. A True result may still carry soft
                        ' errors in ParameterReadFileErrors.
                        If m_objSimulation.ParameterReader.LoadParameterValuesFromFile(strPath, _
                                                                   strFile, _
                                                                   m_objSimulation.AdjustmentParameters, _
                                                                   SPSM.g_enuParameterCategory.AdjustmentParameter, SPSM.g_strSPSMVersion, _
                                                                   False, True, False, blnIsNewSimulation) Then
                            If m_objSimulation.ParameterReader.ParameterReadFileErrors <> "" Then
                                If InStr(strWarnings, m_objSimulation.ParameterReader.ParameterReadFileErrors) <= 0 Then
                                    strWarnings = strWarnings & m_objSimulation.ParameterReader.ParameterReadFileErrors
                                End If
                            End If
                            'Stage 3 is reading in the BTT parameters
                            strFile = m_objSimulation.ControlParameters("INPBASMPR").Value

                            ' For an existing simulation, strPath keeps the simulation folder
                            ' chosen for the adjustment stage.
                            If blnIsNewSimulation Then
                                If strFile.IndexOf("$SPSD") > -1 Then
                                    blnUseSPSD = True
                                    strPath = SPSM.g_strSPSDPath
                                Else
                                    blnUseSPSD = False
                                    strPath = strPathName
                                End If
                            End If
                            ' Same last-'/' stripping as for the adjustment file.
                            strFile = strFile.Substring(strFile.LastIndexOf("/") + 1, strFile.Length - strFile.LastIndexOf("/") - 1)

                            If m_objSimulation.ParameterReader.LoadParameterValuesFromFile(strPath, _
                                                                   strFile, _
                                                                   m_objSimulation.BaseTaxTransferParameters, _
                                                                   SPSM.g_enuParameterCategory.BaseTaxTransferParameter, SPSM.g_strSPSMVersion, _
                                                                   False, True, False, blnIsNewSimulation) Then
                                If m_objSimulation.ParameterReader.ParameterReadFileErrors <> "" Then
                                    If InStr(strWarnings, m_objSimulation.ParameterReader.ParameterReadFileErrors) <= 0 Then
                                        strWarnings = strWarnings & m_objSimulation.ParameterReader.ParameterReadFileErrors
                                    End If
                                End If
                            Else
                                ' A failed base tax-transfer read aborts the whole load even
                                ' though the adjustment parameters are already filled.
                                MessageBox.Show(g_strMDI_INCOMPATIBLE_BTT_PARAM_FILE, _
                                           g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OK)
                                CloseSimulation()
                                Exit Function
                            End If
                            'Stage 4 is reading in the VTT parameters
                            strFile = m_objSimulation.ControlParameters("INPVARMPR").Value

                            ' Path choice mirrors the base stage, using INPVARMPR instead.
                            If blnIsNewSimulation Then
                                If strFile.IndexOf("$SPSD") > -1 Then
                                    blnUseSPSD = True
                                    strPath = SPSM.g_strSPSDPath
                                Else
                                    blnUseSPSD = False
                                    strPath = strPathName
                                End If
                            End If
                            strFile = strFile.Substring(strFile.LastIndexOf("/") + 1, strFile.Length - strFile.LastIndexOf("/") - 1)
                            ' With a non-empty path, existence is checked with a forward-slash
                            ' join. With an empty path, the bare file name is checked, which
                            ' resolves against the process's current directory.
                            If strPath <> "" Then
                                If System.IO.File.Exists(strPath & "/" & strFile) Then
                                Else
                                    MessageBox.Show(g_objResources.GetString("GEN_MISSING_MPR_FILE"), _
                                            g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OK)
                                    CloseSimulation()
                                    Exit Function
                                End If
                            Else
                                If Not System.IO.File.Exists(strFile) Then
                                    MessageBox.Show(g_objResources.GetString("GEN_MISSING_MPR_FILE"), _
                                            g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OK)
                                    CloseSimulation()
                                    Exit Function
                                End If
                            End If
                            ' Last of the four reads; only after it succeeds are the parameter
                            ' tabs shown.
                            If m_objSimulation.ParameterReader.LoadParameterValuesFromFile(strPath, _
                                                                       strFile, _
                                                                       m_objSimulation.VariantTaxTransferParameters, _
                                                                       SPSM.g_enuParameterCategory.VariantTaxTransferParameter, SPSM.g_strSPSMVersion, _
                                                                       False, True, False, blnIsNewSimulation) Then
                                If m_objSimulation.ParameterReader.ParameterReadFileErrors <> "" Then
                                    If InStr(strWarnings, m_objSimulation.ParameterReader.ParameterReadFileErrors) <= 0 Then
                                        strWarnings = strWarnings & m_objSimulation.ParameterReader.ParameterReadFileErrors
                                    End If
                                End If
                            Else
                                MessageBox.Show(g_strMDI_INCOMPATIBLE_VTT_PARAM_FILE, g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OK)
                                CloseSimulation()
                                Exit Function
                            End If

                            ' m_blnLoading is True only while the tab control and panel are made
                            ' visible.
                            m_blnLoading = True
                            tabParameters.Visible = True
                            Panel1.Visible = True
                            m_blnLoading = False
                        Else
                            MessageBox.Show(g_strMDI_INCOMPATIBLE_ADJ_PARAM_FILE, g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OK)
                            CloseSimulation()
                            Exit Function
                        End If

                        ' Shown once after all four files, then the reader's stored errors are
                        ' cleared so they do not carry into the next load.
                        If strWarnings <> "" Then
                            MessageBox.Show(strWarnings, "The Following Errors occurred while reading in the Simulation.", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            m_objSimulation.ParameterReader.ClearParameterReadFileErrors()
                        End If

                        ' After loading, BASMETH and VARMETH are recomputed from the stored
                        ' control values, this time untrimmed. VARMETH defaults to 0 here, not 2
                        ' as in the earlier block.
                        If Not blnIsNewSimulation Then
                            Dim StrBasmeth, StrVarmeth As String

                            StrBasmeth = m_objSimulation.ControlParameters("BASMETH").Value
                            If StrBasmeth <> "" Then
                                SPSM.g_intBASMETH = CInt(StrBasmeth)
                            Else
                                SPSM.g_intBASMETH = 0
                            End If

                            StrVarmeth = m_objSimulation.ControlParameters("VARMETH").Value
                            If StrVarmeth <> "" Then
                                SPSM.g_intVARMETH = CInt(StrVarmeth)
                            Else
                                SPSM.g_intVARMETH = 0
                            End If
                        End If

                        ' Formats all the parameter values so that they don't have any extra trailing commas, spaces etc.
                        Dim objFormatter As New SPSM.ParameterFormatter(m_objSimulation.AdjustmentParameters)
                        ' One formatter is reused for all four collections by swapping
                        ' FormatterParameterCollection between calls. The order is adjustment,
                        ' base, control, variant.
                        objFormatter.FormatAllParameterValues()
                        objFormatter.FormatterParameterCollection = m_objSimulation.BaseTaxTransferParameters
                        objFormatter.FormatAllParameterValues()
                        objFormatter.FormatterParameterCollection = m_objSimulation.ControlParameters
                        objFormatter.FormatAllParameterValues()
                        objFormatter.FormatterParameterCollection = m_objSimulation.VariantTaxTransferParameters
                        objFormatter.FormatAllParameterValues()

                        ' The file, view and tools commands are enabled only once a simulation is
                        ' fully loaded.
                        EnableDisableSave(True)
                        mnuFileCloseSimulation.Enabled = True
                        EnableDisableExecute(True)
                        mnuFileReadParameterFile.Enabled = True
                        mnuFileSaveParameterFile.Enabled = True

                        mnuFileLoadState.Enabled = True
                        mnuFileSaveState.Enabled = True
                        mnuFilePrint.Enabled = True
                        tbrContextSensitiveHelp.Enabled = True

                        mnuViewControlParameters.Enabled = True
                        mnuViewAdjustmentParameters.Enabled = True
                        mnuViewBaseTaxTransferParameters.Enabled = True
                        mnuViewVariantTaxTransferParameters.Enabled = True

                        mnuToolsBatch.Enabled = True
                        mnuToolsCompareParameters.Enabled = True
                        mnuToolsExport.Enabled = True
                        mnuToolsGoalSeeker.Enabled = True
                        mnuToolsUpdateParameterFiles.Enabled = True
                        mnuToolsBatch.Enabled = True

                        mnuSimulationManagement.Enabled = True

                        ' Shows the control parameter CPRSFILE in the source-file panel; it is
                        ' assumed to exist.
                        SetStatusBar(g_enuStatusBarPanel.STCSourceFile, m_objSimulation.ControlParameters("CPRSFILE").Value, g_enuMouseCursors.Arrow)
                        LoadTableInfo(m_objSimulation.Name)

                        ' The state file is looked up in the global simulation directory by
                        ' simulation name, not in strPathName.
                        LoadMDIStateFile(SPSM.g_strSimulationDirectory, m_objSimulation.Name)
                        Activate()
                        cboAllParameters.Focus()
                        SetTreeBackgroundColours()

                        ' Clearing the flag here sends control to the Return True branch below.
                        blnIsCriticalControlParameterFileNotFound = False
                    End If
                Else
                    ' The second control read failed, so the code falls through to version
                    ' classification or the new-simulation error.
                    blnIsCriticalControlParameterFileNotFound = True
                End If
                ' Only existing simulations are classified for conversion; new ones with a failed
                ' control read get a plain error below.
                If Not blnIsNewSimulation And blnIsCriticalControlParameterFileNotFound Then


                    ' The incompatible-file message appears only when the control read itself
                    ' failed, not for the "$SPSD" redirect case.
                    If Not blnResult Then
                        ' If the file format is too old or corrupt then use this error message below
                        MessageBox.Show(g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE, g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OK)
                    End If

                    ' An empty CPRVER falls back to the previous version constant. Only if that is
                    ' also blank is the simulation treated as having no CPRVER.
                    strOldVersion = m_objSimulation.ControlParameters("CPRVER").Value
                    If strOldVersion = "" Then strOldVersion = g_strPrevSPSMVersion
                    Dim blnUseNewerConversion As Boolean = False
                    Dim objSimulationType As g_enuSimulationType
                    If strOldVersion.Trim <> "" Then
                        '1/30+ is a cprver integer major.minor.maintenance
                        If blnPrevSimulationWasClassic Then 'always see if its an old classic cprver              
                            ' Plain string equality against the current version decides old versus
                            ' current. For example, a CPRVER that differs by any character counts
                            ' as old.
                            If g_strSPSMVersion <> CStr(strOldVersion) Then
                                objSimulationType = g_enuSimulationType.ClassicOldCPRVER
                            ElseIf g_strSPSMVersion = CStr(strOldVersion) Then
                                objSimulationType = g_enuSimulationType.ClassicCurrentCPRVER
                            End If
                        Else
                            If g_strSPSMVersion <> CStr(strOldVersion) Then
                                objSimulationType = g_enuSimulationType.VisualOldCPRVER
                            ElseIf g_strSPSMVersion = CStr(strOldVersion) Then
                                objSimulationType = g_enuSimulationType.VisualCurrentCPRVER
                            End If
                        End If
                    Else
                        'CRPVER is blank 
                        objSimulationType = g_enuSimulationType.ClassicNOCPRVER
                    End If
                    ' The simulation is closed before any message or wizard, so the form is empty
                    ' whichever path follows.
                    CloseSimulation()
                    ' NOCPRVER and classic-old cases only show a message. Classic-current and
                    ' visual-old cases call the upgrade wizard with True or False for classic, and
                    ' only when conversion is enabled. Visual-current cases show the unknown-error
                    ' message, since such files should have loaded.
                    If g_enuSimulationType.ClassicNOCPRVER = objSimulationType Then
                        'no cprver ->original classic, really this cant be created by the old program
                        MessageBox.Show(g_objResources.GetString("MDI_SIM_PREDATES"), g_objResources.GetString("MDI_UNABLE_CONVERT"), _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Else
                        If g_enuSimulationType.ClassicOldCPRVER = objSimulationType Then
                            'Classic and older than 1/30
                            ' If the file format is too old or corrupt then use this error message below
                            MessageBox.Show(g_objResources.GetString("MDI_SIM_OLDER"), g_objResources.GetString("MDI_UNABLE_CONVERT"), _
                                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Else
                            If g_enuSimulationType.ClassicCurrentCPRVER = objSimulationType Then
                                If g_blnEnableConversion Then CallUpgradeWizard(strFileName, strPathName, True)
                            Else
                                If g_enuSimulationType.VisualOldCPRVER = objSimulationType Then
                                    If g_blnEnableConversion Then CallUpgradeWizard(strFileName, strPathName, False)
                                Else
                                    MessageBox.Show(g_objResources.GetString("MDI_UNKNOWN_ERROR"), g_objResources.GetString("MDI_UNABLE_CONVERT"), _
                                                 MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End If
                            End If
                        End If
                    End If

                Else
                    ' A new simulation whose control read failed is closed with an error. Reaching
                    ' the Else branch means every stage succeeded.
                    If blnIsNewSimulation And blnIsCriticalControlParameterFileNotFound Then
                        ' If the control parameters are missing use this error message below.
                        MessageBox.Show(g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE, g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OK)
                        CloseSimulation()
                    Else
                        Return True
                    End If
                End If
            Else
                ' The control file named by strPathName and strFileName does not exist.
                MessageBox.Show(SPSM.g_strGEN_PARAMETER_FILE_NOT_FOUND, g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OK)
                CloseSimulation()
            End If

        Catch ex As Exception
            ' Exceptions from any stage, such as a missing control parameter key or a bad CInt,
            ' end here and the function returns False.
            Dim strErrorMessage() As String = {ex.TargetSite.Name, ": ", ex.Message, _
                                               Environment.NewLine, ex.StackTrace}
            MessageBox.Show(String.Concat(strErrorMessage), g_strRuntimeErrormsg, MessageBoxButtons.OK)
        Finally
            ' Runs on every exit, including each Exit Function, so the status bar and cursor are
            ' always reset.
            SetStatusBar(g_enuStatusBarPanel.CurrentStatus, g_strSB_READY_MESSAGE, g_enuMouseCursors.Arrow)
            Me.Cursor = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' Reads the comma-separated hidden-parameter list from configuration and removes each listed
    ''' name's node from the simulation's trees. The control tree is searched first, then the
    ''' adjustment tree. Only when neither holds the name are both the base and the variant tax
    ''' trees searched, and a match is removed from each of those.
    ''' </summary>
    Private Sub RemoveHiddenParamsFromTreeViews()
        Dim strParameterToRemove As String
        Dim objNode As TreeNode
        Dim clsXMLconfig As New VisualSPSMConfigurationReader
        Try
            clsXMLconfig.LoadHiddenParameters()
            ' Split on commas only, so spaces around names are kept and passed unchanged to
            ' FindTreeNode.
            Dim strParameters() As String = clsXMLconfig.HiddenParameterString.Split(","c)

            For Each strParameterToRemove In strParameters
                objNode = FindTreeNode(m_objSimulation.ControlParameterTree, strParameterToRemove)

                ' A name found in the control tree is not looked for in any other tree.
                If Not objNode Is Nothing Then
                    m_objSimulation.ControlParameterTree.Nodes.Remove(objNode)
                Else
                    objNode = FindTreeNode(m_objSimulation.AdjustmentParameterTree, strParameterToRemove)
                    If Not objNode Is Nothing Then
                        m_objSimulation.AdjustmentParameterTree.Nodes.Remove(objNode)
                    Else
                        objNode = FindTreeNode(m_objSimulation.BaseTaxParameterTree, strParameterToRemove)

                        If Not objNode Is Nothing Then
                            m_objSimulation.BaseTaxParameterTree.Nodes.Remove(objNode)
                        End If
                        objNode = FindTreeNode(m_objSimulation.VarTaxParameterTree, strParameterToRemove)

                        If Not objNode Is Nothing Then
                            m_objSimulation.VarTaxParameterTree.Nodes.Remove(objNode)
                        End If
                    End If
                End If
            Next

            ' Releases the references before the sub ends. Errors are reported the same way as in
            ' the other routines and then swallowed.
            objNode = Nothing
            clsXMLconfig = Nothing


        Catch ex As Exception
            Dim strErrorMessage() As String = {ex.TargetSite.Name, ": ", ex.Message, _
                                               Environment.NewLine, ex.StackTrace}
            MessageBox.Show(String.Concat(strErrorMessage), g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub
End Class
