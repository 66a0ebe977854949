' Starts and opens simulations in the main window and rebuilds the parameter trees that describe
' them. OpenNewSimulation and OpenExistingSimulation both close the current simulation and call
' CreateSimulation. They then pass each child of the last child of the first root node in the
' control, adjustment, base and variant tax-transfer trees to InitializeUserDefinedParameter,
' which builds a Parameter from the metadata XML for any name the simulation does not yet hold.
' UpdateGLASSBOX switches the executable and reloads m_objSimulation.ParameterMetaData.
' UpdateBASMETH and UpdateVARMETH later read that document to refill the tax-transfer collections
' and rebuild their trees through the recursive AddParameterChildNodes, with globals such as
' g_intBASMETH, g_intVARMETH and the current executable path and name as shared state.
Option Strict Off
Option Explicit On 

Imports System.IO
Imports System.Xml
Imports SPSM.SPSMCommon
Imports VisualSPSM.Recent_Files
Imports System.Text
Imports System.Text.RegularExpressions

Partial Public Class MDI
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Controls"
#End Region


    ''' <summary>
    ''' Asks for a base file in the NewSimulation dialog, builds a simulation from it in
    ''' g_strSPSDPath, writes the method and executable control parameters, then adds user-defined
    ''' parameters from the four trees. A missing file raises FileNotFoundException, shown as an
    ''' invalid-file-name message; any other exception is shown with its stack trace.
    ''' </summary>
    Private Sub OpenNewSimulation()
        ' Matches names that end in four digits, or in four digits, an underscore and two digits;
        ' "xy1234" and "xy1234_05" both match, while "xy123" does not.
        Dim Filematch As New Regex("[0-9][0-9][0-9][0-9]$|[0-9][0-9][0-9][0-9]_[0-9][0-9]$")
        Try
            If CloseSimulation() Then

                ' A new dialog instance is created on each call and kept in g_frmNewSimulation,
                ' and its file list is filled from g_strSPSDPath before it is shown.
                g_frmNewSimulation = New NewSimulation

                ' The wait cursor and loading message cover only the file scan; the ready message
                ' is back before the dialog opens.
                SetStatusBar(g_enuStatusBarPanel.CurrentStatus, g_strSB_LOADING_MESSAGE, g_enuMouseCursors.Wait)

                g_frmNewSimulation.GetCPRFiles(g_strSPSDPath)

                SetStatusBar(g_enuStatusBarPanel.CurrentStatus, g_strSB_READY_MESSAGE, g_enuMouseCursors.Arrow)

                If g_frmNewSimulation.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim workingFileName As String

                    workingFileName = g_frmNewSimulation.cboFileName.SelectedItem

                    ' For a matching name the first two characters become "ba" and the extension
                    ' is appended, so "xy1234_05" becomes "ba1234_05.cpr"; a name that does not
                    ' match is used unchanged.
                    If Filematch.IsMatch(workingFileName) Then
                        workingFileName = "ba" & workingFileName.Substring(2)
                        workingFileName &= ".cpr"
                    End If

                    ' Checking for the file before CreateSimulation turns a missing base file into
                    ' the FileNotFoundException handled at the end of this method.
                    If IO.File.Exists(g_strSPSDPath & "\" & workingFileName) Then
                        'Clear out the previous SPSM version
                        g_strPrevSPSMVersion = ""
                        ' True is passed here where OpenExistingSimulation passes False. Method
                        ' values are written as control parameters after creation, and INPBASMRS
                        ' is set only when the base method is 1, the same rule UpdateBASMETH
                        ' keeps.
                        If CreateSimulation(g_strSPSDPath, workingFileName, True) Then
                            SetParameterValue(g_enuParameterCategory.ControlParameter, "BASMETH", g_intBASMETH.ToString())
                            If g_intBASMETH = 1 Then
                                SetParameterValue(g_enuParameterCategory.ControlParameter, "INPBASMRS", g_strMRSFileLocation)
                            End If
                            SetParameterValue(g_enuParameterCategory.ControlParameter, "VARMETH", g_intVARMETH.ToString())

                            Dim node As TreeNode
                            ' Each tree's first root node and its last child are indexed directly,
                            ' so each tree must hold a root node with at least one child here; the
                            ' test only guards that child's Nodes collection. Only the direct
                            ' children of that node are passed on, not deeper levels.
                            If Not IsNothing(treCtlParams.Nodes(0).LastNode.Nodes) Then
                                For Each node In treCtlParams.Nodes(0).LastNode.Nodes
                                    InitializeUserDefinedParameter(node, g_enuParameterCategory.ControlParameter)
                                Next
                            End If

                            If Not IsNothing(treAdjParams.Nodes(0).LastNode.Nodes) Then
                                For Each node In treAdjParams.Nodes(0).LastNode.Nodes
                                    InitializeUserDefinedParameter(node, g_enuParameterCategory.AdjustmentParameter)
                                Next
                            End If

                            If Not IsNothing(treBTTParams.Nodes(0).LastNode.Nodes) Then
                                For Each node In treBTTParams.Nodes(0).LastNode.Nodes
                                    InitializeUserDefinedParameter(node, g_enuParameterCategory.BaseTaxTransferParameter)
                                Next
                            End If

                            If Not IsNothing(treVTTParams.Nodes(0).LastNode.Nodes) Then
                                For Each node In treVTTParams.Nodes(0).LastNode.Nodes
                                    InitializeUserDefinedParameter(node, g_enuParameterCategory.VariantTaxTransferParameter)
                                Next
                            End If

                            'Set up the appropriate executable now
                            If g_blnUseGlassBoxEXE Then
                                ' With the glass box option on, its folder and upper-cased file
                                ' name replace the current executable; otherwise the executable
                                ' already held in the globals is kept.
                                g_strMDI_CURRENT_EXECUTABLE_PATH = Path.GetDirectoryName(g_strGlassBoxEXE)
                                g_strMDI_CURRENT_EXECUTABLE = Path.GetFileName(g_strGlassBoxEXE).ToUpper
                            End If

                            Try
                                ' Same rule as in UpdateGLASSBOX; any exception while writing
                                ' GLASSEXE is dropped so the table tree and status bar are still
                                ' updated.
                                If g_strMDI_CURRENT_EXECUTABLE_PATH <> g_strSPSMWin32Path Then
                                    SetParameterValue(g_enuParameterCategory.ControlParameter, "GLASSEXE", g_strMDI_CURRENT_EXECUTABLE_PATH & "\" & g_strMDI_CURRENT_EXECUTABLE)
                                Else
                                    SetParameterValue(g_enuParameterCategory.ControlParameter, "GLASSEXE", "")
                                End If
                            Catch ex As Exception

                            End Try

                            'Clear the table tree
                            m_objSimulation.TableTree.Nodes.Clear()
                            ' The simulation's table tree is emptied and the control hidden, so no
                            ' tables from the previous simulation stay on screen.
                            treTables.Visible = False
                            'Display the current executable in the status bar
                            SetStatusBar(g_enuStatusBarPanel.CurrentExecutable, g_strMDI_CURRENT_EXECUTABLE, g_enuMouseCursors.Arrow)
                        End If
                    Else
                        Throw New FileNotFoundException
                    End If
                End If
            End If

            ' These steps run on every path that raises no exception, including when
            ' CloseSimulation returns False or the dialog is not confirmed.
            ClearAllTreeNodesHighlighting()
            CopyTreeNodes()
            ' DisplayBase and DisplayVariant keep their current values and are copied as the
            ' previous values before BaseVariantChanged; OpenExistingSimulation first loads them
            ' from g_intBASMETH and g_intVARMETH instead.
            DisplayBasePrev = DisplayBase
            DisplayVariantPrev = DisplayVariant

            BaseVariantChanged()

            ' Undo is turned off, and m_NewSimulation marks the simulation as newly created;
            ' OpenExistingSimulation sets it False.
            EnableDisableUndo(False)

            m_NewSimulation = True


        Catch ex As FileNotFoundException
            MessageBox.Show(g_objResources.GetString("UPG_SAVING_INVALID_FILE_NAME"), g_objResources.GetString("UPG_SAVING_INVALID_FILE_NAME"))
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure the parameter named by a tree node exists in the collection for the given
    ''' category, creating it from the metadata XML when absent. Control parameters are searched in
    ''' the control_parameters list and adjustment parameters in adjustment_parameters, while both
    ''' tax-transfer categories use alternate_model_parameters whatever the current base or variant
    ''' method.
    ''' </summary>
    Friend Sub InitializeUserDefinedParameter(ByVal ParameterTreeNode As TreeNode, ByVal ParameterCategory As g_enuParameterCategory)
        Dim objParameterCollection As ParameterCollection
        Dim strTag As String
        Dim blnIsSimulationParameter As Boolean
        Dim blnIsParameterFound As Boolean = False
        blnIsSimulationParameter = False
        ' The three non-control categories are flagged so new entries get an Uninitialized source
        ' below. A category outside these four cases leaves objParameterCollection unset, so
        ' callers pass only these four.
        Select Case ParameterCategory
            Case g_enuParameterCategory.ControlParameter
                objParameterCollection = m_objSimulation.ControlParameters
                strTag = "control_parameters"
            Case g_enuParameterCategory.AdjustmentParameter
                objParameterCollection = m_objSimulation.AdjustmentParameters
                strTag = "adjustment_parameters"
                blnIsSimulationParameter = True

            Case g_enuParameterCategory.BaseTaxTransferParameter
                objParameterCollection = m_objSimulation.BaseTaxTransferParameters
                strTag = "alternate_model_parameters"
                blnIsSimulationParameter = True

            Case g_enuParameterCategory.VariantTaxTransferParameter
                objParameterCollection = m_objSimulation.VariantTaxTransferParameters
                strTag = "alternate_model_parameters"
                blnIsSimulationParameter = True

        End Select

        Dim objParameter As Parameter

        ' The text is split on space, asterisk and hyphen and the first piece kept, so "ABC Some
        ' label - note" gives "ABC". Text that begins with a space, as AddParameterChildNodes
        ' writes for non-item elements, gives an empty first piece.
        Dim strParameterName As String = ParameterTreeNode.Text.Split(" * -".ToCharArray).GetValue(0).ToString
        ' Only names that are not yet keys in the category's collection get a new parameter.
        ' Parameters already present are left untouched.
        objParameter = objParameterCollection.Item(strParameterName)
        If IsNothing(objParameter) Then
            Dim oExistingDoc As XmlDocument = m_objSimulation.ParameterMetaData
            ' Takes the first element with the category's tag anywhere in the metadata document
            ' and scans its children in order, comparing each name attribute with the name taken
            ' from the node.
            Dim objXMLElement As XmlElement = CType(oExistingDoc.DocumentElement.GetElementsByTagName(strTag).Item(0), XmlElement)
            objXMLElement = objXMLElement.ChildNodes(0)
            Do
                If objXMLElement.GetAttribute("name") <> strParameterName Then
                    objXMLElement = objXMLElement.NextSibling
                    ' Reaching the end of the list without a match leaves blnIsParameterFound
                    ' False, and nothing is added.
                    If IsNothing(objXMLElement) Then
                        'This shouldn't happen!
                        Exit Do
                    End If
                Else
                    blnIsParameterFound = True
                    Exit Do
                End If
            Loop

            If blnIsParameterFound = True Then

                ' Each attribute is passed as a string, and GetAttribute returns an empty string
                ' for any attribute the element lacks. The value argument starts empty, and the
                ' default value is cleared right after.
                objParameter = New Parameter(objXMLElement.GetAttribute("name"), objXMLElement.GetAttribute("label"), objXMLElement.GetAttribute("parmtype"), objXMLElement.GetAttribute("datatype"), objXMLElement.GetAttribute("max"), objXMLElement.GetAttribute("cols"), objXMLElement.GetAttribute("is_fixed"), objXMLElement.GetAttribute("is_flag"), objXMLElement.GetAttribute("is_fraction"), objXMLElement.GetAttribute("is_nochanges"), objXMLElement.GetAttribute("is_option"), objXMLElement.GetAttribute("width0"), objXMLElement.GetAttribute("prec0"), objXMLElement.GetAttribute("width1"), objXMLElement.GetAttribute("prec1"), objXMLElement.GetAttribute("width2"), objXMLElement.GetAttribute("prec2"), "", ParameterCategory, objXMLElement.GetAttribute("rowclass"), objXMLElement.GetAttribute("colclass"))
                objParameter.DefaultValue() = Nothing
                ' A vector with a row class is stored as a one-column table whose column class is
                ' snkids. Both tests are always evaluated, since And does not short-circuit.
                If objParameter.ParmType() = g_enuParmType.vector And objParameter.RowClass() <> "" Then
                    With objParameter
                        .ParmType() = g_enuParmType.table
                        .Cols() = "1"
                        .ColumnClass = "snkids"
                    End With
                End If
                ' Lookup types get zero placeholders in both the default and the value: three
                ' comma-separated numbers for a slope, and two such groups separated by a
                ' semicolon for an xy lookup.
                If objParameter.ParmType() = g_enuParmType.lookup_slope Then
                    objParameter.DefaultValue() = "0,0,0"
                    objParameter.Value = "0,0,0"
                End If
                If objParameter.ParmType() = g_enuParmType.lookup_xy Then
                    objParameter.DefaultValue() = "0,0,0;0,0,0"
                    objParameter.Value = "0,0,0;0,0,0"
                End If
            
                ' Only non-control parameters get the Uninitialized source, in English and French;
                ' control parameters keep whatever source the constructor set.
                If blnIsSimulationParameter Then
                    objParameter.Source = "Uninitialized"
                    objParameter.SourceENG = "Uninitialized"
                    objParameter.SourceFRE = "Pas initialisé"
                End If

                Select Case ParameterCategory
                    Case g_enuParameterCategory.ControlParameter
                        ' The key is the trimmed name that the existence check above used.
                        m_objSimulation.ControlParameters.Add(strParameterName, objParameter)

                    Case g_enuParameterCategory.AdjustmentParameter
                        m_objSimulation.AdjustmentParameters.Add(strParameterName, objParameter)

                    Case g_enuParameterCategory.BaseTaxTransferParameter
                        m_objSimulation.BaseTaxTransferParameters.Add(strParameterName, objParameter)

                    Case g_enuParameterCategory.VariantTaxTransferParameter
                        m_objSimulation.VariantTaxTransferParameters.Add(strParameterName, objParameter)

                    Case Else

                End Select

            End If
            objParameter = Nothing
        End If
    End Sub

    ' Creates a newly opened simulation, linked to an existing file.
    Friend Sub OpenExistingSimulation(Optional ByVal strPath As String = "", Optional ByVal strFileName As String = "", Optional ByVal blnNoDialog As Boolean = False)
        Dim result As System.Windows.Forms.DialogResult
        Dim Filter As String
        Dim strFileStem As String
        Dim FilePath As String

        Try
            ' The wait cursor is set before the dialog and restored in Finally on every exit,
            ' including the Exit Sub taken when the dialog is cancelled.
            Cursor = Cursors.WaitCursor

            frmOpenSimFileDialog.Title = g_strMDI_FILE_OPEN_SIMULATION_DIALOG_TITLE
            frmOpenSimFileDialog.InitialDirectory = g_strSimulationDirectory
            Filter = g_strDIALOG_CPR_FILTER
            frmOpenSimFileDialog.Filter = Filter
            ' The dialog is skipped only when a file name is supplied and blnNoDialog is True; a
            ' caller passing blnNoDialog without a name still sees the dialog.
            If strFileName <> "" And blnNoDialog Then
                result = System.Windows.Forms.DialogResult.OK
            Else
                result = frmOpenSimFileDialog.ShowDialog
            End If

            If result = System.Windows.Forms.DialogResult.OK Then
                If CloseSimulation() Then

                    ' With blnNoDialog the caller's path and name are used as given; otherwise
                    ' both are split out of the dialog's full file name.
                    If blnNoDialog Then
                        result = System.Windows.Forms.DialogResult.OK
                        strFileStem = GetFileStem(strFileName)
                    Else
                        FilePath = frmOpenSimFileDialog.FileName
                        strFileName = GetFileName(FilePath)
                        strPath = GetPath(FilePath)
                        strFileStem = GetFileStem(strFileName)
                    End If

                    If result = System.Windows.Forms.DialogResult.OK Then
                        ' The simulation directory is set before CreateSimulation; the .prn and
                        ' .log checks below look in g_strSimulationDirectory.
                        SetSimulationDirectory(strPath)

                        'Clear out the previous SPSM version
                        g_strPrevSPSMVersion = ""
                        'Currently we do NOT work with Glass Box EXE on a loaded file
                        g_blnUseGlassBoxEXE = False
                        ' Glass box use is turned off just before creation, and unlike
                        ' OpenNewSimulation no method or GLASSEXE parameters are written
                        ' afterwards.
                        If CreateSimulation(strPath, strFileName, False) Then
                            Dim node As TreeNode
                            ' Same pass as in OpenNewSimulation: names in the four trees that are
                            ' not yet in their collections get parameters built from the metadata.
                            If Not IsNothing(treCtlParams.Nodes(0).LastNode.Nodes) Then
                                For Each node In treCtlParams.Nodes(0).LastNode.Nodes
                                    InitializeUserDefinedParameter(node, g_enuParameterCategory.ControlParameter)
                                Next
                            End If

                            If Not IsNothing(treAdjParams.Nodes(0).LastNode.Nodes) Then
                                For Each node In treAdjParams.Nodes(0).LastNode.Nodes
                                    InitializeUserDefinedParameter(node, g_enuParameterCategory.AdjustmentParameter)
                                Next
                            End If

                            If Not IsNothing(treBTTParams.Nodes(0).LastNode.Nodes) Then
                                For Each node In treBTTParams.Nodes(0).LastNode.Nodes
                                    InitializeUserDefinedParameter(node, g_enuParameterCategory.BaseTaxTransferParameter)
                                Next
                            End If

                            If Not IsNothing(treVTTParams.Nodes(0).LastNode.Nodes) Then
                                For Each node In treVTTParams.Nodes(0).LastNode.Nodes
                                    InitializeUserDefinedParameter(node, g_enuParameterCategory.VariantTaxTransferParameter)
                                Next
                            End If

                            ' The microdata and log menu items are enabled only when a file with
                            ' the simulation's stem and that extension exists; stem "run1" needs
                            ' "run1.prn" and "run1.log".
                            If File.Exists(g_strSimulationDirectory & "\" & strFileStem & ".prn") Then
                                mnuViewMicrodata.Enabled = True
                            Else
                                mnuViewMicrodata.Enabled = False
                            End If

                            If File.Exists(g_strSimulationDirectory & "\" & strFileStem & ".log") Then
                                mnuViewLog.Enabled = True
                            Else
                                mnuViewLog.Enabled = False
                            End If

                        End If
                    End If
                End If
            Else
                ' A cancelled dialog leaves the current simulation open and skips the display
                ' refresh below.
                Exit Sub
            End If

            ClearAllTreeNodesHighlighting()
            CopyTreeNodes()

            ' Display settings start from the method values as they stand after CreateSimulation,
            ' with the previous values equal to the current ones.
            DisplayBase = g_intBASMETH
            DisplayVariant = g_intVARMETH
            DisplayBasePrev = DisplayBase
            DisplayVariantPrev = DisplayVariant

            BaseVariantChanged()

            EnableDisableUndo(False)

            m_NewSimulation = False

        Catch ex As Exception
            'Report the error
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Selects the executable for the current simulation, records it in GLASSEXE and the status
    ''' bar, and reloads the parameter metadata that belongs to it.
    ''' </summary>
    Friend Sub UpdateGLASSBOX(ByVal UseGlassBox As Boolean, ByVal NewGlassBoxEXE As String)
        Try
            'Set up the appropriate executable now
            If UseGlassBox AndAlso NewGlassBoxEXE.Trim <> "" Then
                ' A blank or whitespace-only path counts as no glass box and falls back to
                ' SPSM.EXE in g_strSPSMWin32Path; "D:\gb\test.exe" gives folder "D:\gb" and name
                ' "TEST.EXE".
                g_strMDI_CURRENT_EXECUTABLE_PATH = Path.GetDirectoryName(NewGlassBoxEXE.Trim)
                g_strMDI_CURRENT_EXECUTABLE = Path.GetFileName(NewGlassBoxEXE.Trim).ToUpper
            Else
                g_strMDI_CURRENT_EXECUTABLE_PATH = g_strSPSMWin32Path
                g_strMDI_CURRENT_EXECUTABLE = "SPSM.EXE"
            End If

            ' GLASSEXE holds the full path only when the executable lives
            ' outside the default Win32 folder, and is empty otherwise.
            If g_strMDI_CURRENT_EXECUTABLE_PATH <> g_strSPSMWin32Path Then
                SetParameterValue(g_enuParameterCategory.ControlParameter, "GLASSEXE", g_strMDI_CURRENT_EXECUTABLE_PATH & "\" & g_strMDI_CURRENT_EXECUTABLE)
            Else
                SetParameterValue(g_enuParameterCategory.ControlParameter, "GLASSEXE", "")
            End If

            'Display the current executable in the status bar
            SetStatusBar(g_enuStatusBarPanel.CurrentExecutable, g_strMDI_CURRENT_EXECUTABLE, g_enuMouseCursors.Arrow)

            ' Only the metadata document is reloaded, from the executable in use and named as
            ' LoadMetaData names it, for later rebuilds of the base and variant trees
            ' (UpdateBASMETH, UpdateVARMETH). The trees and values stay: LoadMetaData would
            ' rebuild every parameter collection and lose the values.
            Dim strMetaDataFile As String = g_strMDI_CURRENT_EXECUTABLE_PATH & "\" & g_strMDI_CURRENT_EXECUTABLE.Split(".".ToCharArray)(0) & g_strInterfaceLanguage.ToUpper & ".xml"
            ' The file name is the executable name up to its first dot plus the upper-cased
            ' interface language, so SPSM.EXE with language "en" reads SPSMEN.xml from the
            ' executable's folder.
            If File.Exists(strMetaDataFile) Then
                m_objSimulation.ParameterMetaData.Load(strMetaDataFile)
            Else
                ' When that file is missing, the previously loaded metadata stays in place and
                ' only a message is shown.
                MessageBox.Show(g_strGEN_METADATA_FILE_NOT_FOUND, g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OK)
            End If
        Catch ex As Exception
            'Report the error
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        End Try
    End Sub

    '*****************************************************************************
    'Purpose: Updates the SIMULATION TREE and tree representations of PARAMETERS found in the
    '         Base Tax Transfer tabs.  As the user changes the definition of the BASE
    '         tax transfer, this function makes sure that all related components and
    '         representations are modified accordingly.
    '*****************************************************************************
    Friend Sub UpdateBASMETH()
        Dim treNode As System.Windows.Forms.TreeNode
        Dim xmlHierarchy As System.Xml.XmlElement 'XML representation of the BASMETH hierarchy
        Dim xmlParmDescriptions As System.Xml.XmlElement 'XML representation of parameters related to the BASMETH hierarchy
        Dim xmlBASMETH_Parameters As System.Xml.XmlElement
        Dim strLabel As String


        '*******    Update the underlying ParameterCollection for the BASMETH model parameters    *******
        If g_intBASMETH < 3 Then
            ' standard_model_parameters
            xmlBASMETH_Parameters = CType(m_objSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("standard_model_parameters").Item(0), XmlElement)
            ' Methods below 3 refill BaseTaxTransferParameters from the standard list and all
            ' others from the alternate list; UpdateParameterCollection receives the list's first
            ' entry element.
            xmlBASMETH_Parameters = xmlBASMETH_Parameters.ChildNodes(0)
            UpdateParameterCollection(xmlBASMETH_Parameters, m_objSimulation.BaseTaxTransferParameters, g_enuParameterCategory.BaseTaxTransferParameter)
        Else
            'alternate_model_parameters
            xmlBASMETH_Parameters = CType(m_objSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("alternate_model_parameters").Item(0), XmlElement)
            xmlBASMETH_Parameters = xmlBASMETH_Parameters.ChildNodes(0)
            UpdateParameterCollection(xmlBASMETH_Parameters, m_objSimulation.BaseTaxTransferParameters, g_enuParameterCategory.BaseTaxTransferParameter)
        End If
        '*******    End: Update the underlying ParameterCollection for the BASMETH model parameters   *******

        '*******    Write the BASMETH hierarchy from the BASMETHMODELPARAMETERS XML document to the BASE TAX TRANSFER PARAMETER root node in the simulation tree    *******
        If g_intBASMETH = 3 Then
            'alternate_model_hierarchy
            xmlHierarchy = CType(m_objSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("alternate_model_hierarchy").Item(0), XmlElement)
        Else
            ' Use the standard model for values of g_intBASMETH of 1, 2 or >3
            'standard_model_hierarchy
            xmlHierarchy = CType(m_objSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("standard_model_hierarchy").Item(0), XmlElement)
        End If
        ' The hierarchy uses the alternate model only for method 3, so a method above 3 pairs the
        ' alternate parameters above with the standard hierarchy and descriptions. The hierarchy's
        ' first entry names the root node, written with a leading space and with its label when it
        ' has one.
        xmlHierarchy = xmlHierarchy.ChildNodes(0)
        If xmlHierarchy.GetAttribute("label").Length > 0 Then
            strLabel = " " + xmlHierarchy.GetAttribute("name") + " " + xmlHierarchy.GetAttribute("label")
        Else
            strLabel = " " + xmlHierarchy.GetAttribute("name")
        End If
        ' The old tree object is dropped and a new root assigned, so no nodes from the former
        ' method remain.
        m_objSimulation.BaseTaxParameterTree = Nothing
        m_objSimulation.BaseTaxParameterTree = New System.Windows.Forms.TreeNode(strLabel)

        ' Descending to the root's first child makes the root's children the top level under the
        ' new tree node.
        xmlHierarchy = xmlHierarchy.ChildNodes(0)


        'alternate_model_parameters
        If g_intBASMETH = 3 Then
            xmlParmDescriptions = CType(m_objSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("alternate_model_parameters").Item(0), XmlElement)
        Else
            'standard_model_parameters
            xmlParmDescriptions = CType(m_objSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("standard_model_parameters").Item(0), XmlElement)
        End If
        ' Descriptions come from the same model's parameter list, starting at its first entry, and
        ' are matched by name in AddParameterChildNodes.
        xmlParmDescriptions = xmlParmDescriptions.ChildNodes(0)
        AddParameterChildNodes(xmlHierarchy, m_objSimulation.BaseTaxParameterTree, xmlParmDescriptions)

        ' The control is cleared before UpdateTreeview fills it; SelectedNode must be set
        ' afterwards, or the Expand call throws.
        treBTTParams.Nodes.Clear()

        treNode = m_objSimulation.BaseTaxParameterTree
        UpdateTreeview(treBTTParams, treNode)
        treBTTParams.SelectedNode.Expand()
        '*******    End: Write the BASMETH hierarchy from the BASMETHMODELPARAMETERS XML document to the BASE TAX TRANSFER PARAMETER root node in the simulation tree   ******

        'Update the MRS input file parameter in accord with the simulation's new base method
        If g_intBASMETH = 1 Then
            ' INPBASMRS is rewritten only for method 1; other methods leave its current value
            ' alone.
            SetParameterValue(g_enuParameterCategory.ControlParameter, "INPBASMRS", g_strMRSFileLocation)
        End If

    End Sub

    '*****************************************************************************
    'Purpose: Updates the SIMULATION TREE and SIMULATION TREEVIEW CONTROL representations 
    '         of PARAMETERS found in the Variant Tax Transfer tabs.  As the user changes the 
    '         definition of the VARIANT tax transfer, this function makes sure that all 
    '         related components and representations are modified accordingly.
    '*****************************************************************************
    Friend Sub UpdateVARMETH()
        Dim treNode As System.Windows.Forms.TreeNode
        Dim xmlHierarchy As System.Xml.XmlElement
        Dim xmlParmDescriptions As System.Xml.XmlElement
        Dim xmlVARMETH_Parameters As System.Xml.XmlElement
        Dim strLabel As String

        '*******    Update the underlying ParameterCollection for the VARMETH model parameters    *******
        If g_intVARMETH < 3 Then
            ' standard_model_parameters
            xmlVARMETH_Parameters = CType(m_objSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("standard_model_parameters").Item(0), XmlElement)
            xmlVARMETH_Parameters = xmlVARMETH_Parameters.ChildNodes(0)
            ' Mirrors UpdateBASMETH for the variant: below 3 the standard list refills
            ' VariantTaxTransferParameters, otherwise the alternate list does.
            UpdateParameterCollection(xmlVARMETH_Parameters, m_objSimulation.VariantTaxTransferParameters, g_enuParameterCategory.VariantTaxTransferParameter)
        Else
            ' alternate_model_parameters
            xmlVARMETH_Parameters = CType(m_objSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("alternate_model_parameters").Item(0), XmlElement)
            xmlVARMETH_Parameters = xmlVARMETH_Parameters.ChildNodes(0)
            UpdateParameterCollection(xmlVARMETH_Parameters, m_objSimulation.VariantTaxTransferParameters, g_enuParameterCategory.VariantTaxTransferParameter)
        End If
            '*******    End: Update the underlying ParameterCollection for the VARMETH model parameters   *******

            '*******    Write the VARMETH hierarchy from the VARMETHMODELPARAMETERS XML document to the VARIANT TAX TRANSFER PARAMETER root node in the simulation tree    *******
        If g_intVARMETH = 3 Then
            'alternate_model_hierarchy
            xmlHierarchy = CType(m_objSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("alternate_model_hierarchy").Item(0), XmlElement)
        Else
            ' Use the standard model for values of g_intVARMETH of 1, 2 or >3
            'standard_model_hierarchy
            xmlHierarchy = CType(m_objSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("standard_model_hierarchy").Item(0), XmlElement)
        End If

        ' As in UpdateBASMETH, only method 3 uses the alternate hierarchy and descriptions, and
        ' the root label gets a leading space.
        xmlHierarchy = xmlHierarchy.ChildNodes(0)
        If xmlHierarchy.GetAttribute("label").Length > 0 Then
            strLabel = " " + xmlHierarchy.GetAttribute("name") + " " + xmlHierarchy.GetAttribute("label")
        Else
            strLabel = " " + xmlHierarchy.GetAttribute("name")
        End If
        m_objSimulation.VarTaxParameterTree = Nothing
        m_objSimulation.VarTaxParameterTree = New System.Windows.Forms.TreeNode(strLabel)

        ' The children of the hierarchy root become the top-level nodes of VarTaxParameterTree.
        xmlHierarchy = xmlHierarchy.ChildNodes(0)
        If g_intVARMETH = 3 Then
            'alternate_model_parameters
            xmlParmDescriptions = CType(m_objSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("alternate_model_parameters").Item(0), XmlElement)
        Else
            'standard_model_parameters
            xmlParmDescriptions = CType(m_objSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("standard_model_parameters").Item(0), XmlElement)
        End If
        xmlParmDescriptions = xmlParmDescriptions.ChildNodes(0)
        AddParameterChildNodes(xmlHierarchy, m_objSimulation.VarTaxParameterTree, xmlParmDescriptions)

        treVTTParams.Nodes.Clear()

        treNode = m_objSimulation.VarTaxParameterTree
        ' SelectedNode must be set by UpdateTreeview for the Expand below; unlike UpdateBASMETH,
        ' no control parameter is changed after the rebuild.
        UpdateTreeview(treVTTParams, treNode)
        treVTTParams.SelectedNode.Expand()
        '*******    End: Write the VARMETH hierarchy from the VARMETHMODELPARAMETERS XML document to the VARIANT TAX TRANSFER PARAMETER root node in the simulation tree   ******

    End Sub

    ''' <summary>
    ''' Adds one tree node per element in a sibling chain starting at objXMLElement and recurses
    ''' into each element's first child, so the tree follows the XML hierarchy. xmlParmDescriptions
    ''' is the first entry of a parameter list that is scanned by name to append descriptions;
    ''' without it the two-argument overload does the work.
    ''' </summary>
    Private Sub AddParameterChildNodes(ByVal objXMLElement As System.Xml.XmlElement, ByVal objParentNode As System.Windows.Forms.TreeNode, ByVal xmlParmDescriptions As System.Xml.XmlElement)
        Dim objDescriptElement As System.Xml.XmlElement

        If IsNothing(xmlParmDescriptions) Then
            AddParameterChildNodes(objXMLElement, objParentNode)
            Exit Sub
        End If

        ' The Try covers one sibling chain, so an exception is reported and stops only that chain;
        ' an enclosing call's loop goes on with its next sibling.
        Try
            Dim strNodeText As String
            Do Until IsNothing(objXMLElement)
                Dim objParameterNode As System.Windows.Forms.TreeNode
                If objXMLElement.GetAttribute("label").Length > 0 Then
                    strNodeText = objXMLElement.GetAttribute("name") + " " + objXMLElement.GetAttribute("label")
                Else
                    strNodeText = objXMLElement.GetAttribute("name")
                End If

                ' Elements not named item get a leading space, which makes
                ' InitializeUserDefinedParameter read an empty first piece from their text; item
                ' nodes start with their name.
                If objXMLElement.Name <> "item" Then
                    strNodeText = " " + strNodeText
                End If

                ' With descriptions on, the list is scanned from its first entry and the first
                ' label with the same name is appended after " - ", so "ABC Basic" with
                ' description "Rate" becomes "ABC Basic - Rate". No match, or an empty label,
                ' appends nothing.
                If g_blnIncludeDescriptionsInTree Then
                    Dim strDescription As String = ""
                    objDescriptElement = xmlParmDescriptions
                    Do Until IsNothing(objDescriptElement)
                        If objDescriptElement.GetAttribute("name") = objXMLElement.GetAttribute("name") Then
                            strDescription = objDescriptElement.GetAttribute("label")
                            Exit Do
                        End If
                        objDescriptElement = objDescriptElement.NextSibling
                    Loop

                    If strDescription <> "" Then
                        strNodeText &= " - " + strDescription
                    End If
                End If
                objParameterNode = New System.Windows.Forms.TreeNode(strNodeText)
                objParentNode.Nodes.Add(objParameterNode)

                ' The recursion passes the same description list, so nodes at every depth are
                ' described from the full list.
                If objXMLElement.HasChildNodes Then
                    AddParameterChildNodes(objXMLElement.ChildNodes.Item(0), objParameterNode, xmlParmDescriptions)
                End If
                objXMLElement = objXMLElement.NextSibling
            Loop

        Catch ex As Exception
            'Report the error
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        End Try

    End Sub

    ''' <summary>
    ''' Same tree walk as the three-argument overload but without descriptions: one node per
    ''' sibling, a leading space for non-item elements, and recursion into each element's first
    ''' child.
    ''' </summary>
    Private Sub AddParameterChildNodes(ByVal objXMLElement As System.Xml.XmlElement, ByVal objParentNode As System.Windows.Forms.TreeNode)
        Try
            Dim strNodeText As String
            Do Until IsNothing(objXMLElement)
                Dim objParameterNode As System.Windows.Forms.TreeNode
                If objXMLElement.GetAttribute("label").Length > 0 Then
                    strNodeText = objXMLElement.GetAttribute("name") + " " + objXMLElement.GetAttribute("label")
                Else
                    strNodeText = objXMLElement.GetAttribute("name")
                End If

                If objXMLElement.Name <> "item" Then
                    strNodeText = " " + strNodeText
                End If
                objParameterNode = New System.Windows.Forms.TreeNode(strNodeText)
                objParentNode.Nodes.Add(objParameterNode)

                If objXMLElement.HasChildNodes Then
                    AddParameterChildNodes(objXMLElement.ChildNodes.Item(0), objParameterNode)
                End If
                objXMLElement = objXMLElement.NextSibling
            Loop

        Catch ex As Exception
            'Report the error
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        End Try

    End Sub
End Class
