Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization


Partial Module SPSM

    '---------------------------------------------------------------------------------------------
    'GLOBAL VARIABLES
    '---------------------------------------------------------------------------------------------
    ' Global Forms

    '---------------------------------------------------------------------------------------------
    ' Global Forms
    '---------------------------------------------------------------------------------------------

    ' Combo box edit buffers

    ''' <summary>
    ''' Holds one simulation: its metadata document, the four parameter collections with their
    ''' trees, and the tables.
    ''' </summary>
    Public Class Simulation

#Region "Direct Public Variable Declarations"

        Dim myName As String
        Dim mySource As String
        Dim myVersion As String
        Dim myParameterMetadata As XmlDocument
        Dim colControlParams As ParameterCollection
        Dim colAdjustParams As ParameterCollection
        Dim colBasTaxParams As ParameterCollection
        Dim colVarTaxParams As ParameterCollection
        Dim myTableTree As TreeNode
        Dim myControlParameterTree As TreeNode
        Dim myAdjustmentParameterTree As TreeNode
        Dim myBaseTaxParameterTree As TreeNode
        Dim myVarTaxParameterTree As TreeNode
        Dim colTables As TableCollection
        Friend strLastControlParameterSection As String = ""
        Friend strLastAdjustmentParameterSection As String = ""
        Friend strLastBaseParameterSection As String = ""
        Friend strLastVariantParameterSection As String = ""

#End Region 'Direct Public Variable Declarations

#Region "Indirect Public Variable Declarations"

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property
        Public Property Source() As String
            Get
                Return mySource
            End Get
            Set(ByVal Value As String)
                mySource = Value
            End Set
        End Property
        Public Property Version() As String
            Get
                Return Me.myVersion
            End Get
            Set(ByVal Value As String)
                Me.myVersion = Value
            End Set
        End Property
        Public Property ParameterMetaData() As XmlDocument
            Get
                Return myParameterMetadata
            End Get
            Set(ByVal Value As XmlDocument)
                myParameterMetadata = Value
            End Set
        End Property
        Public Property ControlParameters() As ParameterCollection
            Get
                Return colControlParams
            End Get
            Set(ByVal Value As ParameterCollection)
                colControlParams = Value
            End Set
        End Property
        Public Property ControlParameterTree() As TreeNode
            Get
                Return myControlParameterTree
            End Get
            Set(ByVal Value As TreeNode)
                myControlParameterTree = Value
            End Set
        End Property
        Public Property AdjustmentParameters() As ParameterCollection
            Get
                Return colAdjustParams
            End Get
            Set(ByVal Value As ParameterCollection)
                colAdjustParams = Value
            End Set
        End Property
        Public Property AdjustmentParameterTree() As TreeNode
            Get
                Return myAdjustmentParameterTree
            End Get
            Set(ByVal Value As TreeNode)
                myAdjustmentParameterTree = Value
            End Set
        End Property
        Public Property BaseTaxTransferParameters() As ParameterCollection
            Get
                Return colBasTaxParams
            End Get
            Set(ByVal Value As ParameterCollection)
                colBasTaxParams = Value
            End Set
        End Property
        Public Property BaseTaxParameterTree() As TreeNode
            Get
                Return myBaseTaxParameterTree
            End Get
            Set(ByVal Value As TreeNode)
                myBaseTaxParameterTree = Value
            End Set
        End Property
        Public Property VariantTaxTransferParameters() As ParameterCollection
            Get
                Return colVarTaxParams
            End Get
            Set(ByVal Value As ParameterCollection)
                colVarTaxParams = Value
            End Set
        End Property
        Public Property VarTaxParameterTree() As TreeNode
            Get
                Return myVarTaxParameterTree
            End Get
            Set(ByVal Value As TreeNode)
                myVarTaxParameterTree = Value
            End Set
        End Property
        Public Property Tables() As TableCollection
            Get
                Return colTables
            End Get
            Set(ByVal Value As TableCollection)
                colTables = Value
            End Set
        End Property


#End Region 'Indirect Public Variable Declarations

#Region "Polymorphic Variable Declarations"

        Dim pr As ParameterReader
        Dim pw As ParameterWriter
        Dim tr As TableReader
        Public Property ParameterReader() As ParameterReader
            Get
                Return pr
            End Get
            Set(ByVal Value As ParameterReader)
                pr = Value
            End Set
        End Property
        Public Property ParameterWriter() As ParameterWriter
            Get
                Return pw
            End Get
            Set(ByVal Value As ParameterWriter)
                pw = Value
            End Set
        End Property
        Public Property TableTree() As TreeNode
            Get
                Return myTableTree
            End Get
            Set(ByVal Value As TreeNode)
                myTableTree = Value
            End Set
        End Property
        Public Property TableReader() As TableReader
            Get
                Return tr
            End Get
            Set(ByVal Value As TableReader)
                tr = Value
            End Set
        End Property

#End Region 'Polymorphic Variable Declarations

#Region "Constructors and Destructors"

        ''' <summary>
        ''' The metadata document and every collection and tree are created here, so no property is
        ''' Nothing unless a caller assigns Nothing. Only the table tree gets a root label.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal source As String)

            'DIRECT VARIABLE DECLARATIONS-------------------------------------------------------
            Me.myName = name
            Me.mySource = source
            Me.myParameterMetadata = New XmlDocument
            Me.colControlParams = New ParameterCollection
            Me.colAdjustParams = New ParameterCollection
            Me.colBasTaxParams = New ParameterCollection
            Me.colVarTaxParams = New ParameterCollection
            Me.myControlParameterTree = New TreeNode
            Me.myAdjustmentParameterTree = New TreeNode
            Me.myBaseTaxParameterTree = New TreeNode
            Me.myVarTaxParameterTree = New TreeNode
            Me.myTableTree = New TreeNode(g_strMDI_TABLES_TREE_ROOT)
            Me.colTables = New TableCollection

            'POLYMORPHIC OBJECTS etc------------------------------------------------------------
            Me.pr = New ParameterReader(Me)
            ' The reader, writer and table reader get Me, so each works on this simulation's
            ' collections.
            Me.pw = New ParameterWriter(Me)
            Me.tr = New TableReader(Me)

            'VARIABLES TO STORE LAST RECORDED VALUE---------------------------------------------
            Me.strLastAdjustmentParameterSection = ""
            Me.strLastBaseParameterSection = ""
            Me.strLastControlParameterSection = ""
            Me.strLastVariantParameterSection = ""

        End Sub

#End Region 'Constructors and Destructors

#Region "Public Methods"

        ''' <summary>
        ''' Returns the label of one level of a named classification from the loaded metadata, so
        ''' the metadata must be loaded first.
        ''' </summary>
        Public Function GetColumnLabel(ByVal classification_name As String, ByVal level_index As String) As String

            Try
                Dim xmlList As XmlNodeList
                xmlList = myParameterMetadata.GetElementsByTagName("classifications")
                Dim navigator As Xml.XPath.XPathNavigator = myParameterMetadata.CreateNavigator
                ' Each MoveToFirstChild/MoveToNext walk assumes element nodes in the order
                ' parameters_metadata, classifications, classification, level. A search that finds
                ' no match stops on the last sibling and carries on from there, so an unknown name
                ' or index yields the label of whatever node the walk stopped on.
                navigator.MoveToFirstChild()
                'First generation child is "parameters_metadata"
                navigator.MoveToFirstChild()
                'Second generation child is "classifications"
                While navigator.Name <> "classifications"
                    If navigator.MoveToNext = False Then
                        Exit While
                    End If
                End While
                navigator.MoveToFirstChild()
                'Third generation child is "classification"
                While navigator.GetAttribute("name", "") <> classification_name
                    If navigator.MoveToNext = False Then
                        Exit While
                    End If
                End While

                'Fourth generation child is "level"
                navigator.MoveToFirstChild()
                ' Indexes are compared as strings, so "01" does not match "1".
                While navigator.GetAttribute("index", "") <> level_index
                    If navigator.MoveToNext = False Then
                        Exit While
                    End If
                End While

                ' If the node has no "label" attribute, the navigator stays on the element and
                ' Value returns its text content.
                navigator.MoveToAttribute("label", "")
                Return navigator.Value
            Catch ex As Exception
                ' Errors are shown and not rethrown; the function then returns Nothing.
                MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                    ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try
        End Function
        '---------------------------------------------------------------------------------------------------------------------------
        Public Function LoadMetaData(ByVal sim As Simulation) As Boolean
            ' Works on the passed simulation rather than on Me. Returns True only when the file
            ' exists and the reader loaded it. Otherwise it returns False, after a message for a
            ' missing file or an exception.
            Try
                LoadMetaData = False
                'Load the parameter metadata file into the simulation's parameter metadata.
                'RESET VARIABLES --------------------------------------------------
                Dim strCurrentPath As String

                Dim strFileName As String

                strCurrentPath = g_strMDI_CURRENT_EXECUTABLE_PATH

                'Build the metadata file name from the executable name and the interface language.
                strFileName = g_strMDI_CURRENT_EXECUTABLE.Split(".".ToCharArray)(0) & g_strInterfaceLanguage.ToUpper & ".xml"
                ' The name is the executable name up to its first dot, then the interface language
                ' in upper case. For example, "SPSM.exe" with "en" gives "SPSMEN.xml".
                If File.Exists(strCurrentPath & "\" & strFileName) Then
                    'Load the metadata file only if it is present.
                    If sim.ParameterReader.LoadParameterMetaDataFromFile(strCurrentPath, strFileName) = True Then
                        LoadMetaData = True
                    End If
                Else
                    MessageBox.Show(g_strGEN_METADATA_FILE_NOT_FOUND, _
                            g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OK)
                    Exit Function

                End If
                Return LoadMetaData

            Catch ex As Exception
                MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                    ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try

            Return LoadMetaData

        End Function
        '----------------------------------------------------------------------------------------------------------------------------

#End Region 'Public Methods

    End Class

    Partial Public Class ParameterReader

#Region "Direct Public Variable Declarations"

        ''----------------------------------------------------------------------------------
        'READ VARIABLES UNIQUE TO SIMULATION FILES
        ''----------------------------------------------------------------------------------
        Public Shared Property CurrentLine() As String
            Get
                ' Shared, so there is one value for every ParameterReader and all simulations see
                ' the same current line.
                Return m_strCurrentLine
            End Get
            Set(ByVal Value As String)
                m_strCurrentLine = Value
            End Set
        End Property

#End Region 'Direct Public Variable Declarations

#Region "Indirect Public Variable Declarations"

        Public ReadOnly Property ParameterReadFileErrors() As String
            Get
                Return m_ParameterReadFileErrors
            End Get
        End Property
        ''' <summary>
        ''' Errors accumulate across reads until this is called.
        ''' </summary>
        Public Sub ClearParameterReadFileErrors()
            m_ParameterReadFileErrors = ""
        End Sub

#End Region 'Indirect Public Variable Declarations

#Region "Polymorphic Variable Declarations"

        Private objMySimulation As Simulation
        Private m_ParameterReadFileErrors As String = ""

#End Region 'Polymorphic Variable Declarations

#Region "Constructors and Destructors"

        ''' <summary>
        ''' The reader keeps the simulation it loads into, and LoadParameterMetaDataFromFile does
        ''' nothing without it.
        ''' </summary>
        Public Sub New(ByVal simulation As Simulation)

            'DIRECT VARIABLE DECLARATIONS-------------------------------------------------------
            'THIS IS A POLYMORPHIC CLASS
            'THIS CLASS HAS TO BE AWARE OF THE OBJECT IT IS SUPPOSED TO READ FOR
            'THIS IS ACCOMPLISHED THROUGH THIS OBJECT POINTER
            'THE PARAMETER READER IS PART OF THE SIMULATION OBJECT AND THUS HAS TO HAVE
            'A REFERENCE POINTER TO THE CONTAINER OBJECT.

            objMySimulation = simulation

        End Sub

#End Region 'Constructors and Destructors

#Region "Public Methods"

        Public Function LoadParameterMetaDataFromFile(ByVal strFilePath As String, _
            ByVal strXMLFileName As String) As Boolean
            'This function opens an .xml file containing the metadata for all the parameters
            'which includes information about valid values, default values, compatibility status
            'etc. It begins by checking for the existence of the .xml file at the location provided
            'by the path passed in the function. The function assumes that the correct directory has
            'been set. If the file does not exist in the path provided, the function returns False.
            'If the file exists, it is read into the simulation's XMLDocument object that will be
            'used to generate the parameter collections. When the load is completed, the parameter
            'trees are created and the simulation version is read from the "version" entry of the
            '"tombstone" node. Then one parameter collection is created for each of the main
            'parameter types: control, adjustment, base tax-transfer and variant tax-transfer.
            'The tax-transfer collections are built from the standard or the alternate model
            'parameters, depending on the selected method.
            'If one of the steps fails the function returns False.
            Try
                'Reset Variable
                LoadParameterMetaDataFromFile = False
                ' Without a host simulation there is nowhere to load into, so the function returns
                ' False.
                If IsNothing(objMySimulation) = True Then
                    'You can never read if you don't have a host.
                    Exit Function
                End If

                'Define and initialize variables used in the following code------------------------------
                Dim colParamCollection As ParameterCollection
                Dim nodeParamsMetaData As XmlElement
                Dim ParamValue As String

                Dim MyDocument As XmlDocument
                Dim strFileName As String
                Dim strFullFileAndPathName As String

                'Construct the complete path and file and check that metadata file is present at that path

                strFileName = strFilePath & "\" & strXMLFileName
                strFullFileAndPathName = strFileName
                ' A missing file returns False without a message. MyDocument is the same object as
                ' the simulation's ParameterMetaData, so the Load below is read back through
                ' MyDocument.
                If System.IO.File.Exists(strFileName) = True Then

                    'Initialize variables-------------------------------------------------------------------

                    MyDocument = objMySimulation.ParameterMetaData

                    'First clear out any existing data in the paramter metadata object.
                    If IsNothing(MyDocument.DocumentElement) = False Then
                        MyDocument.DocumentElement.RemoveAll()
                    End If
                    'Now load the parameter metadata object from file
                    objMySimulation.ParameterMetaData.Load(strFullFileAndPathName)

                    'Parse the metadata.xml Parameters so that you can build the parameter collections.
                    '--------------------------------------------------------------------------------------------

                    CreateParameterTrees()
                    'Read the simulation version from the metadata file.
                    nodeParamsMetaData = MyDocument.DocumentElement.GetElementsByTagName("tombstone").Item(0)
                    ' Every sibling passed before the "version" entry must be an element. If there
                    ' is no such entry, NextSibling ends as Nothing and the exception is caught,
                    ' returning False after the parameter trees were already rebuilt.
                    nodeParamsMetaData = nodeParamsMetaData.ChildNodes(0)
                    'Keep advancing until you find the version number.
                    While nodeParamsMetaData.GetAttribute("name") <> "version"
                        nodeParamsMetaData = nodeParamsMetaData.NextSibling
                    End While
                    'Store the version in the simulation.
                    ParamValue = CType(nodeParamsMetaData, XmlElement).GetAttribute("value")
                    ' The stored value has its last two digits as the fraction, with trailing
                    ' zeros dropped. For example, "1720" becomes "17.20" and then "17.2", and
                    ' "1705" becomes "17.05". A value shorter than two characters throws here, and
                    ' the Catch below turns that into a False return.
                    objMySimulation.Version = ParamValue.Insert(ParamValue.Length - 2, ".").TrimEnd("0"c)


                    ' CreateParameterCollection starts at each section's first child. A missing
                    ' section gives Nothing from Item(0) and an exception here, after the
                    ' collections before it were already rebuilt.
                    nodeParamsMetaData = MyDocument.DocumentElement.GetElementsByTagName("control_parameters").Item(0)
                    nodeParamsMetaData = nodeParamsMetaData.ChildNodes(0)
                    ' Each collection gets its own code string, "0" to "3", in the order control,
                    ' adjustment, base, variant.
                    CreateParameterCollection(nodeParamsMetaData, objMySimulation.ControlParameters, "0")
                    'Also load the parameter metadata object.
                    nodeParamsMetaData = MyDocument.DocumentElement.GetElementsByTagName("adjustment_parameters").Item(0)
                    nodeParamsMetaData = nodeParamsMetaData.ChildNodes(0)
                    CreateParameterCollection(nodeParamsMetaData, objMySimulation.AdjustmentParameters, "1")
                    'Also load the parameter metadata object.
                    If g_intBASMETH = 2 Then
                        ' A method value of 2 picks the standard section and any other value picks
                        ' the alternate one. The same rule applies to g_intVARMETH below, so the
                        ' base and variant collections may come from the same section.
                        nodeParamsMetaData = MyDocument.DocumentElement.GetElementsByTagName("standard_model_parameters").Item(0)
                    Else
                        nodeParamsMetaData = MyDocument.DocumentElement.GetElementsByTagName("alternate_model_parameters").Item(0)
                    End If
                    nodeParamsMetaData = nodeParamsMetaData.ChildNodes(0)
                    CreateParameterCollection(nodeParamsMetaData, objMySimulation.BaseTaxTransferParameters, "2")
                    'Also load the parameter metadata object.
                    If g_intVARMETH = 2 Then
                        nodeParamsMetaData = MyDocument.DocumentElement.GetElementsByTagName("standard_model_parameters").Item(0)
                    Else
                        nodeParamsMetaData = MyDocument.DocumentElement.GetElementsByTagName("alternate_model_parameters").Item(0)
                    End If
                    nodeParamsMetaData = nodeParamsMetaData.ChildNodes(0)
                    CreateParameterCollection(nodeParamsMetaData, objMySimulation.VariantTaxTransferParameters, "3")

                    ' Reached only when every step above succeeded. Any exception shows a message
                    ' and leaves the result False.
                    LoadParameterMetaDataFromFile = True
                End If

            Catch ex As Exception
                MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                    ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try
        End Function
        '
        '-------------------------------------------------------------------------------
        ''' <summary>
        ''' This function reads each line and tries to match each content with a specific
        ''' regular expression and transform that line into a parameter value. The file is read
        ''' one line at a time without any modifications, a clean sweep of the white spaces and
        ''' removal of comments is made and finally, the "cleaned" text is matched with the specific
        ''' regular expression for the respective line, that extracts a value or a category. After
        ''' the extraction process, the values are added to the temporary "value" structure and the
        ''' temporary structure is deep copied into its respective parameter within the passed
        ''' collection. If the value of a parameter is a simple object it will be replaced with the
        ''' new value without alteration, if the value of the parameter is a structure/collection
        ''' then the incoming structure/collection is deep copied into the existing value structure
        ''' of the container parameter.
        ''' </summary>
        ''' <param name="strFilePath">The path of the file to be opened</param>
        ''' <param name="strFileName">The fileName to be opened.</param>
        ''' <param name="colParamCollection">The destination parameter collection.</param>
        ''' <param name="enuCheckCompatibility">The category of parameters to be checked against the metadata compatibility status flags. Any matches will be posted to the m_ParameterReadFileErrors and m_strParameterReadFileWarnings string builders</param>
        ''' <param name="strVersion">Simulation version. Used to check it against the metadata.</param>
        ''' <param name="overwriting">Overwriting flag. Used in populate to check for overwriting.</param>
        ''' <param name="compatibility_check">The compatibility check flag. Used to indicate whether or not the function should check for compatibility issues.</param>
        ''' <param name="skip_missing_parameters">
        ''' The missing parameters skip flag.
        ''' This flag is used to indicate whether the parameter reader should skip reading missing parameters.
        ''' This would be used in the Populate method where if the file read contains some, not all, of the parameters in
        ''' the current simulation.</param>
        ''' <returns>The function returns True if all parameters were successfully read and False in any other case.</returns>
        ''' <remarks>
        ''' Class level variables used:
        ''' m_ParameterReadFileErrors - Reading errors are stored here and later posted to LogAdd
        ''' 
        ''' Class level variables modified:
        ''' None
        ''' </remarks>
        Public Overridable Function LoadParameterValuesFromFile(ByVal strFilePath As String, _
            ByVal strFileName As String, ByRef colParamCollection As ParameterCollection, _
            Optional ByVal enuCheckCompatibility As g_enuParameterCategory = g_enuParameterCategory.Unknown, _
            Optional ByVal strVersion As String = "", _
            Optional ByVal overwriting As Boolean = False, _
            Optional ByVal compatibility_check As Boolean = True, _
            Optional ByVal skip_missing_parameters As Boolean = False, _
            Optional ByVal is_new_simulation As Boolean = False) As Boolean

            ' All arguments pass unchanged to LoadParameterValuesFromFileV2, and its result is
            ' returned as is. The method is Overridable, so a derived reader can replace the whole
            ' load.
            LoadParameterValuesFromFile = LoadParameterValuesFromFileV2(strFilePath, strFileName, colParamCollection, _
                                                        enuCheckCompatibility, _
                                                        strVersion, _
                                                        overwriting, _
                                                        compatibility_check, _
                                                        skip_missing_parameters, _
                                                        is_new_simulation)
            If LoadParameterValuesFromFile = True Then
                'Perform any remedial activities that may be required.

            End If
        End Function
        '
        Private Function GlassBoxParameters() As ArrayList
            GlassBoxParameters = New ArrayList
            ' Each tree needs a first root node with at least one child, otherwise Nodes(0) or
            ' LastNode fails. There is no Catch here, so the exception goes to the caller. The
            ' names are taken from the children of that last child.
            If Not IsNothing(g_frmMDI.treCtlParams.Nodes(0).LastNode.Nodes) Then
                For Each myGlassBoxNode As TreeNode In g_frmMDI.treCtlParams.Nodes(0).LastNode.Nodes
                    GlassBoxParameters.Add(myGlassBoxNode.Text)
                Next
            End If
            If Not IsNothing(g_frmMDI.treAdjParams.Nodes(0).LastNode.Nodes) Then
                For Each myGlassBoxNode As TreeNode In g_frmMDI.treAdjParams.Nodes(0).LastNode.Nodes
                    GlassBoxParameters.Add(myGlassBoxNode.Text)
                Next
            End If
            If Not IsNothing(g_frmMDI.treBTTParams.Nodes(0).LastNode.Nodes) Then
                For Each myGlassBoxNode As TreeNode In g_frmMDI.treBTTParams.Nodes(0).LastNode.Nodes
                    GlassBoxParameters.Add(myGlassBoxNode.Text)
                Next
            End If
            If Not IsNothing(g_frmMDI.treVTTParams.Nodes(0).LastNode.Nodes) Then
                For Each myGlassBoxNode As TreeNode In g_frmMDI.treVTTParams.Nodes(0).LastNode.Nodes
                    GlassBoxParameters.Add(myGlassBoxNode.Text)
                Next
            End If
            ' Names come in the order control, adjustment, base, variant. A name found in more
            ' than one tree is listed once per tree.
            Return GlassBoxParameters
        End Function
#End Region 'Public Methods

    End Class

#Region "Combo Box Edit"

    Friend Sub ComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim intKeyAsciiLower As Integer = Asc("B")
        Dim intKeyAsciiUpper As Integer = Asc("D")
        Dim intKeyAscii As Integer
        Dim i As Integer
        Dim cboCombo As ComboBox
        Const RETURN_KEY As Integer = 13

        intKeyAscii = Asc(e.KeyChar)

        ' A typed "B" returns before anything is recorded, so it reaches the control normally and
        ' the buffer keeps its previous contents. A "D" is marked handled and then goes on to the
        ' buffer like other characters.
        If intKeyAscii = intKeyAsciiLower Then

            Exit Sub

        ElseIf intKeyAscii = intKeyAsciiUpper Then

            e.Handled = True

        End If

        'UPGRADE_WARNING: Couldn't resolve default property of object sender. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        cboCombo = sender

        If intKeyAscii = RETURN_KEY Then

            ' The match is by control name. When the name is not cboAllParameters, the second Case
            ' reads g_frmNewSimulation, so that form must exist whenever Enter is pressed in any
            ' other combo routed here.
            Select Case cboCombo.Name

                Case g_frmMDI.cboAllParameters.Name

                    g_frmMDI.EditComboParameter(g_frmMDI.tabParameters.SelectedTab, cboCombo.Text)

                Case g_frmNewSimulation.cboFileName.Name

                    g_frmNewSimulation.OK()

            End Select
            ' Enter is always consumed, whether or not a name matched.
            e.Handled = True
        Else
            m_objNewText.Remove(0, m_objNewText.ToString.Length)
            ' The buffer is the text before the caret plus the typed character; anything after the
            ' caret, including selected text, is dropped. For example, text "abc" with the caret
            ' at 1 and "z" typed gives "az".
            m_objNewText.Append(CType(cboCombo, System.Windows.Forms.ComboBox).Text.Substring(0, cboCombo.SelectionStart))
            m_objNewText.Append(CStr(e.KeyChar))
            ' The character is marked handled so the control never inserts it itself;
            ' ComboBox_KeyUp decides whether it is kept. If no item starts with the buffer, the
            ' text is put back without it, so only characters that continue some item's prefix are
            ' accepted.
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Keys in the list below leave the text as it is and run no search.
    ''' </summary>
    Friend Sub ComboBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Try

            With e
                If .KeyCode = Keys.ShiftKey Then Exit Sub
                If .KeyCode = Keys.Tab Then Exit Sub
                If .KeyCode = Keys.CapsLock Then Exit Sub
                If .KeyCode = Keys.LWin Then Exit Sub
                If .KeyCode = Keys.ControlKey Then Exit Sub
                If .KeyCode = Keys.Escape Then Exit Sub
                If .KeyCode = Keys.F1 Then Exit Sub
                If .KeyCode = Keys.F2 Then Exit Sub
                If .KeyCode = Keys.F3 Then Exit Sub
                If .KeyCode = Keys.F4 Then Exit Sub
                If .KeyCode = Keys.F5 Then Exit Sub
                If .KeyCode = Keys.F6 Then Exit Sub
                If .KeyCode = Keys.F7 Then Exit Sub
                If .KeyCode = Keys.F8 Then Exit Sub
                If .KeyCode = Keys.F9 Then Exit Sub
                If .KeyCode = Keys.F10 Then Exit Sub
                If .KeyCode = Keys.F11 Then Exit Sub
                If .KeyCode = Keys.F12 Then Exit Sub
                If .KeyCode = Keys.Menu Then Exit Sub
                If .KeyCode = Keys.RWin Then Exit Sub
                If .KeyCode = Keys.Apps Then Exit Sub
                If .KeyCode = Keys.Oem8 Then Exit Sub
                If .KeyCode = Keys.Insert Then Exit Sub
                If .KeyCode = Keys.Home Then Exit Sub
                If .KeyCode = Keys.End Then Exit Sub
                If .KeyCode = Keys.OemQuotes Then Exit Sub

                Dim cboCombo As ComboBox
                'UPGRADE_WARNING: Couldn't resolve default property of object sender. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                cboCombo = sender

                ' Delete raises no KeyPress, so when it gets past this point the search below
                ' reuses the buffer from the last typed character. Backspace clears the whole text
                ' rather than one character.
                If .KeyCode = Keys.Delete Or .KeyCode = Keys.Back Then
                    If CType(cboCombo, System.Windows.Forms.ComboBox).Text.Length = 0 Then Exit Sub
                    If .KeyCode = Keys.Back Then
                        CType(cboCombo, System.Windows.Forms.ComboBox).Text = ""
                        Exit Sub
                    End If
                End If


                'determine whether we can ignore movement keys
                If .KeyCode = Keys.Left Or .KeyCode = Keys.Right Or .KeyCode = Keys.Down Or .KeyCode = Keys.Up Then
                    ' Arrow keys only move the caret, so no search runs and the text is left as
                    ' typed.
                    .Handled = True
                    Exit Sub
                End If

                ' Saved so the text can be put back unchanged when the buffer matches no item.
                m_objComboText.Remove(0, m_objComboText.ToString.Length)
                m_objComboText.Append(CType(cboCombo, System.Windows.Forms.ComboBox).Text)
                'find the index of partial string
                Dim lngIndex As Integer
                If m_objNewText.ToString.Length > 0 Then
                    ' FindString is a case-insensitive prefix search that returns the first
                    ' matching index from the top, or -1.
                    lngIndex = CType(cboCombo, System.Windows.Forms.ComboBox).FindString(m_objNewText.ToString)
                Else
                    lngIndex = -1
                End If

                If lngIndex >= 0 Then
                    Dim lngItem As Object = CType(cboCombo, System.Windows.Forms.ComboBox).Items(lngIndex)
                    m_objFoundText.Remove(0, m_objFoundText.ToString.Length)
                    m_objFoundText.Append(CType(cboCombo, System.Windows.Forms.ComboBox).GetItemText(lngItem))
                    'first assign the whole found string to the combo text box
                    CType(cboCombo, System.Windows.Forms.ComboBox).Text = m_objFoundText.ToString
                    'select only selectionstart to end of found string
                    CType(cboCombo, System.Windows.Forms.ComboBox).SelectionStart = m_objNewText.ToString.Length
                    ' The caret goes after the typed prefix with nothing selected, so the next
                    ' KeyPress keeps only that prefix. For example, buffer "gr" matching item
                    ' "gross" shows "gross" with the caret at 2, and typing "o" next gives the
                    ' buffer "gro".
                    CType(cboCombo, System.Windows.Forms.ComboBox).SelectionLength = 0
                Else
                    'restore old text. ie. without the key added
                    CType(cboCombo, System.Windows.Forms.ComboBox).Text = m_objComboText.ToString
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & _
                ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Sub

    Friend Sub ComboBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cboCombo As ComboBox
        Dim lngIndex As Integer
        'UPGRADE_WARNING: Couldn't resolve default property of object sender. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        cboCombo = sender
        cboCombo.Text = cboCombo.Text

        'find the index of partial string
        lngIndex = cboCombo.FindStringExact(cboCombo.Text)
        ' FindStringExact ignores case. Text that matches no item gives -1, which leaves no item
        ' selected.
        cboCombo.SelectedIndex = lngIndex

        If cboCombo.Text.Length > 0 Then
            cboCombo.SelectionStart = 0
            cboCombo.SelectionLength = 0
        End If

    End Sub

    Friend Sub ComboBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim cboCombo As ComboBox
        'UPGRADE_WARNING: Couldn't resolve default property of object sender. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        cboCombo = sender
        ' Only the Apps key is acted on. An empty ContextMenu is attached the first time and kept
        ' on later presses.
        If e.KeyCode = Keys.Apps Then
            'UPGRADE_WARNING: Couldn't resolve default property of object IsNothing(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
            If IsNothing(CType(cboCombo, System.Windows.Forms.ComboBox).ContextMenu) = True Then
                'UPGRADE_ISSUE: System.Windows.Forms.ContextMenu was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="5EED1711-0872-4411-AA06-44563ED60D34"'
                CType(cboCombo, System.Windows.Forms.ComboBox).ContextMenu = New Windows.Forms.ContextMenu
            End If
            Exit Sub
        End If
    End Sub

#End Region 'Combo Box Edit

#Region "Direct Edit Function"

    ''' <summary>
    ''' Works on the control's own text rather than the KeyPress buffer, so it does not depend on
    ''' ComboBox_KeyPress. Back, Delete and the arrow keys leave at the first Case.
    ''' </summary>
    Friend Sub AutoCompleteCombo_KeyUp(ByVal cbo As System.Windows.Forms.ComboBox, _
                            ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Back, Keys.Left, Keys.Right, Keys.Up, Keys.Delete, Keys.Down
                Exit Sub
            Case Else
                If e.KeyCode = Keys.ShiftKey Then Exit Sub
                If e.KeyCode = Keys.Tab Then Exit Sub
                If e.KeyCode = Keys.CapsLock Then Exit Sub
                If e.KeyCode = Keys.LWin Then Exit Sub
                If e.KeyCode = Keys.ControlKey Then Exit Sub
                If e.KeyCode = Keys.Escape Then Exit Sub
                If e.KeyCode = Keys.F1 Then Exit Sub
                If e.KeyCode = Keys.F2 Then Exit Sub
                If e.KeyCode = Keys.F3 Then Exit Sub
                If e.KeyCode = Keys.F4 Then Exit Sub
                If e.KeyCode = Keys.F5 Then Exit Sub
                If e.KeyCode = Keys.F6 Then Exit Sub
                If e.KeyCode = Keys.F7 Then Exit Sub
                If e.KeyCode = Keys.F8 Then Exit Sub
                If e.KeyCode = Keys.F9 Then Exit Sub
                If e.KeyCode = Keys.F10 Then Exit Sub
                If e.KeyCode = Keys.F11 Then Exit Sub
                If e.KeyCode = Keys.F12 Then Exit Sub
                If e.KeyCode = Keys.Menu Then Exit Sub
                If e.KeyCode = Keys.RWin Then Exit Sub
                If e.KeyCode = Keys.Apps Then Exit Sub
                If e.KeyCode = Keys.Oem8 Then Exit Sub
                If e.KeyCode = Keys.Insert Then Exit Sub
                If e.KeyCode = Keys.Home Then Exit Sub
                If e.KeyCode = Keys.End Then Exit Sub
                If e.KeyCode = Keys.OemQuotes Then Exit Sub

                If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                    If cbo.Text.Length = 0 Then Exit Sub
                    If e.KeyCode = Keys.Back Then
                        cbo.Text = ""
                        Exit Sub
                    End If
                End If
        End Select

        'determine whether we can ignore movement keys
        If e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Then
            e.Handled = True
            Exit Sub
        End If

        '-----------------------Test For Beginning------------------------
        Dim lngIndex As Integer
        Dim lngItem As Object
        Dim str1 As String
        Dim str2 As String
        Dim str3 As String
        str1 = cbo.Text
        'find the index of partial string
        lngIndex = cbo.FindString(str1)
        If lngIndex >= 0 Then
            lngItem = cbo.Items(lngIndex)
            str2 = cbo.GetItemText(lngItem)
            ' FindString matched str1 as a prefix, so the item is at least as long as str1. Unlike
            ' ComboBox_KeyUp, the typed part keeps the user's case and the remainder is selected
            ' so the next key overwrites it. For example, "gr" against item "Gross" gives "gross"
            ' with "oss" selected.
            str3 = str2.Substring(str1.Length)      'get unmatch part only
            cbo.Text = str1 & str3
            cbo.SelectionStart = str1.Length     'start of unmatch part
            cbo.SelectionLength = str3.Length    'length of unmatch part
        End If

    End Sub
    ''' <summary>
    ''' Uses the same exact-match selection as ComboBox_Leave, so unmatched text leaves no item
    ''' selected.
    ''' </summary>
    Friend Sub AutocompleteCombo_Leave(ByVal cbo As System.Windows.Forms.ComboBox)
        Dim intIndex As Integer
        'find the index of partial string
        intIndex = cbo.FindStringExact(cbo.Text)
        cbo.SelectedIndex = intIndex
    End Sub

#End Region 'Direct Edit Function

End Module
