' Loads parameter metadata from an XML file and parameter values from fixed-layout text files,
' validates and reformats those values, writes them back in the same layout, and parses boxed text
' output tables into DataTables. A Simulation owns the metadata document, four
' ParameterCollections and a TableCollection, and hands itself to its ParameterReader,
' ParameterWriter and TableReader. Metadata must be loaded first, because
' LoadParameterValuesFromFileV2 accepts only names already held in the target collection.
' ParameterReader and TableReader share one stream (m_sr) and one current line (m_strCurrentLine),
' so only one file can be read at a time.
Option Explicit On

Imports System
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.IO.Directory
Imports System.Text.RegularExpressions
Imports System.Reflection
Imports System.Threading
Imports System.Collections.Specialized
Imports System.Xml
Imports System.Xml.XPath
Imports System.Drawing.Printing

''' <summary>
''' Instances carry only the error-message fields, the printing state and m_IsClassicConversion;
''' nearly everything else is shared. Each New copies settings from SPSM's shared fields into this
''' class's shared fields. ParameterValidator creates an instance for every validator, so those
''' copies are refreshed each time a validator is made.
''' </summary>
Public Class SPSMUPG

#Region "Variable Declarations"

    ''' <summary>
    ''' m_errMsg and m_errMsgHdr are written by ParameterValidator through the SPSMUPG instance it
    ''' owns, and read back through its ErrorMessage and ErrorMessageHeader properties. Each
    ''' validator therefore has its own pair, and a message written by one validator cannot be read
    ''' through another.
    ''' </summary>
    Private m_errMsg As String = ""                                                     'Error message holder
    Private m_errMsgHdr As String = ""                                                  'Error message header holder
    Friend m_IsClassicConversion As Boolean = False                                     'Flag that tells if we are using this class to convert Classic Simulations


    Friend Shared g_frmNewSimulation As NewSimulation

    ''' <summary>
    ''' These shared settings stay empty until an SPSMUPG is constructed, because only the
    ''' constructor fills them from the same-named fields of SPSM. LoadMetaData reads
    ''' g_strSPSMWin32Path and g_strInterfaceLanguage from here. LoadParameterValuesFromFileV2
    ''' compares the folder it reads from with g_strSPSDPath.
    ''' </summary>
    Friend Shared g_strApplicationName As String
    Friend Shared g_strApplicationVersion As String
    Friend Shared g_strApplicationKey As String
    Friend Shared g_strSPSDPath As String
    Friend Shared g_strSPSMPath As String
    Friend Shared g_strSPSMWin32Path As String
    Friend Shared g_strSimulationDirectory As String
    Friend Shared g_strInterfaceLanguage As String
    Friend Shared g_blnInterfaceLanguageOverride As Boolean
    Friend Shared g_strSPSMVersion As String
    Friend Shared g_blnOpenTablesAfterExe As Boolean
    Friend Shared g_blnEnableDiagnosticOutput As Boolean
    Friend Shared g_blnEnableToolsBatch As Boolean
    Friend Shared g_blnEnableToolsGoalSeeker As Boolean
    Friend Shared g_blnEnableToolsUpdateParameterFiles As Boolean
    ''' <summary>
    ''' Built when the class's shared fields are first initialized, so the configuration file is
    ''' read at that moment. AppSettings.New rethrows any load error, which then surfaces, wrapped
    ''' as a type initialization error, at that first use of SPSMUPG's shared members and not at a
    ''' later setting lookup.
    ''' </summary>
    Friend Shared g_objConfigInfo As AppSettings = New AppSettings
    'Program version

    Friend Shared g_strPrevSPSMVersion As String = ""

    'Iteraters, staters, handy-dandy variables and such...
    Friend Shared g_blnIncludeDescriptionsInTree As Boolean = False           'This guy controls if the binder tree uses parameter descriptions or codes
    ''' <summary>
    ''' While this is False, the hidden-parameter list is not consulted, and every recognised
    ''' parameter in a file is parsed and validated. Only when it is True do names that the
    ''' configuration reader reports as hidden keep their metadata value.
    ''' </summary>
    Friend Shared g_blnReadingParameterFile As Boolean = False                'This flag tells us when an MPR/CPR/APR file is being read/uploaded. It is used in the parameter reading function

    'String declaration for the program icons
    Friend Shared g_strControlParameterIcon As String = "VisualSPSM.CTLLOGO.ico"
    ''' <summary>
    ''' These icon strings are manifest resource names, not file paths. GetEmbeddedIcon looks them
    ''' up in the running executable's assembly, so a resource renamed in the project must be
    ''' renamed here as well.
    ''' </summary>
    Friend Shared g_strAdjustmentParameterIcon As String = "VisualSPSM.ADJLOGO.ico"
    Friend Shared g_strBTTParameterIcon As String = "VisualSPSM.BTTLOGO.ico"
    Friend Shared g_strVTTParameterIcon As String = "VisualSPSM.VTTLOGO.ico"
    Friend Shared g_strOutputTableIcon As String = "VisualSPSM.OUTTBL.ico"
    Friend Shared g_strOutputLogIcon As String = "VisualSPSM.OUTLOG.ico"
    Friend Shared g_strOutputMicrodataIcon As String = "VisualSPSM.OUTASC.ico"

    ' Resource manager for embedded language resources
    Friend Shared g_objResources As System.Resources.ResourceManager = New System.Resources.ResourceManager("VisualSPSM.Resources", System.Reflection.Assembly.GetCallingAssembly())

    'Dialog localization strings
    Friend Shared g_strDIALOG_CPR_FILTER As String
    ''' <summary>
    ''' These dialog and message strings, like the groups below them, stay Nothing until
    ''' LocalizeResources assigns them from the embedded resources.
    ''' </summary>
    Friend Shared g_strDIALOG_APR_FILTER As String
    Friend Shared g_strDIALOG_MPR_FILTER As String
    Friend Shared g_strDIALOG_BMPR_FILTER As String
    Friend Shared g_strDIALOG_VMPR_FILTER As String
    Friend Shared g_strDIALOG_CPD_FILTER As String
    Friend Shared g_strDIALOG_APD_FILTER As String
    Friend Shared g_strDIALOG_MPD_FILTER As String
    Friend Shared g_strDIALOG_BMPD_FILTER As String
    Friend Shared g_strDIALOG_VMPD_FILTER As String
    Friend Shared g_strDIALOG_TBL_FILTER As String
    Friend Shared g_strDIALOG_BAT_FILTER As String
    Friend Shared g_strDIALOG_CPI_FILTER As String
    Friend Shared g_strDIALOG_API_FILTER As String
    Friend Shared g_strDIALOG_MPI_FILTER As String
    Friend Shared g_strDIALOG_STA_FILTER As String
    Friend Shared g_strDIALOG_ALL_PARM_FILTER As String
    Friend Shared g_strSEL_BROWSE_PARAMETER As String
    Friend Shared g_strPED_TITLE_CATEGORY_BASE As String
    Friend Shared g_strPED_TITLE_CATEGORY_VARIANT As String
    Friend Shared g_strMDI_PARAMETER_DATA_NOT_FOUND As String
    Friend Shared g_strMDI_BUILT_IN_TABLES As String
    Friend Shared g_strMDI_USER_TABLES As String
    Friend Shared g_strMDI_DISTRIBUTION As String
    Friend Shared g_strMDI_QUANTITIES As String
    Friend Shared g_strMDI_NON_ZERO_QUANTITIES As String
    Friend Shared g_strMDI_TABLES_TREE_ROOT As String
    Friend Shared g_strMDI_TITLE As String
    Friend Shared g_strMDI_SIM_UNTITLED As String
    Friend Shared g_strMDI_CONFIRM_EXIT_APP As String
    Friend Shared g_strMDI_FILE_READ_PARAMETER_DIALOG_TITLE As String
    Friend Shared g_strMDI_FILE_OPEN_SIMULATION_DIALOG_TITLE As String
    Friend Shared g_strMDI_FILE_LOAD_STATE_FILE_TITLE As String
    Friend Shared g_strGEN_BROWSE_SIMULATION_DIALOG_TITLE As String
    Friend Shared g_strGEN_PARAMETER_FILE_NOT_FOUND As String
    Friend Shared g_strGEN_METADATA_FILE_NOT_FOUND As String
    Friend Shared g_strGEN_LOG_VIEWER_TITLE As String
    Friend Shared g_strGEN_MICRODATA_VIEWER_TITLE As String
    Friend Shared g_strGEN_TABLE_VIEWER_TITLE As String
    Friend Shared g_strGEN_DISTRIBUTION_VIEWER_TITLE As String

    'ConfigInfo errors
    Friend Shared g_strGEN_MISSING_CONFIG_FILE As String
    Friend Shared g_strGEN_INVALID_APP_SETTING As String
    Friend Shared g_strGEN_INVALID_FILEPATHNAME As String
    Friend Shared g_strGEN_INVALID_FOLDER As String

    'Form load errors
    Friend Shared g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE As String
    Friend Shared g_strMDI_INCOMPATIBLE_ADJ_PARAM_FILE As String
    Friend Shared g_strMDI_INCOMPATIBLE_TT_PARAM_FILE As String
    Friend Shared g_strMDI_INCOMPATIBLE_BTT_PARAM_FILE As String
    Friend Shared g_strMDI_INCOMPATIBLE_VTT_PARAM_FILE As String
    Friend Shared g_strMDI_MUST_SELECT_PARAMETER As String

    'Messagebox info
    Friend Shared g_strMDI_MESSAGEBOX_TITLE As String
    Friend Shared g_strMDI_SAVE_PENDING As String
    Friend Shared g_strMDI_CONFIRM_CLOSE As String

    'Data entry validation messages
    Friend Shared g_strPED_INVALID_FLAG As String
    Friend Shared g_strPED_INVALID_OPTION As String
    Friend Shared g_strPED_INVALID_FRACTION As String
    Friend Shared g_strPED_INVALID_INTEGER As String
    Friend Shared g_strPED_INVALID_DECIMAL As String
    Friend Shared g_strPED_TITLE As String

    'Compare tool strings
    Friend Shared g_strCMP_INVALID_OUTPUT_FILENAME As String
    Friend Shared g_strCMP_INVALID_MAXWIDTH As String
    Friend Shared g_strCMP_INVALID_INPUT_FILES As String
    Friend Shared g_strCMP_FORM_TITLE As String

    'Export tool strings
    Friend Shared g_strEXP_INVALID_STEMNAME As String
    Friend Shared g_strEXP_INVALID_OUTPUT_FOLDER As String
    Friend Shared g_strEXP_FORM_TITLE As String
    Friend Shared g_strEXP_EXPORT_COMPLETE As String
    'PUpdate Tool String
    Friend Shared g_strPUP_UPDATE_COMPLETE As String
    'Batch Window Strings

    Friend Shared g_strBAT_FORM_TITLE As String
    'Goalseek window strings
    Friend Shared g_strGLS_MISSING_INPUT As String
    Friend Shared g_strGLS_FORM_TITLE As String

    'Messages related to using Save/ReadAs/SaveAs functionality with Metadata validation
    Friend Shared g_strSAVE_BATCH_DIALOG As String
    Friend Shared g_strSAVE_AS_BASE_VARIANT As String
    Friend Shared g_strREAD_AS_BASE_VARIANT As String
    Friend Shared g_strSAVE_FROM_BASE_VARIANT As String

    'Status Strip error strings
    Friend Shared g_strSB_READY_MESSAGE As String
    Friend Shared g_strSB_LOADING_MESSAGE As String
    Friend Shared g_strSB_SIM_LABEL As String
    Friend Shared g_strSB_SOURCEFILE_LABEL As String
    Friend Shared g_strSB_DefaultDirectory_LABEL As String
    Friend Shared g_strSB_EXECUTABLE_LABEL As String
    Friend Shared g_strSB_VER_LABEL As String

    'Task Complete Strings
    Friend Shared g_strSST_TITLE As String
    Friend Shared g_strSST_SUCCESS As String
    Friend Shared g_strSST_FAILURE As String
    Friend Shared g_strSST_UNEXPECTED As String

    'Regular Expressions for Log Viewer
    Friend Shared g_strMDI_LOG_ERROR_REGEXP As String
    Friend Shared g_strMDI_UNEXPECTED_ERROR_REGEXP As String
    ''' <summary>
    ''' Compiled by LocalizeResources from the patterns held in the resource strings, so both are
    ''' Nothing before that call.
    ''' </summary>
    Friend Shared g_regexLogError As Regex
    Friend Shared g_regexUnexpectedError As Regex

    ' Executables (compparm, pupdate, spsm)
    Friend Shared g_strCompparmExecutable As String = "compparm.exe"
    Friend Shared g_strPupdateExecutable As String = "pupdate.exe"
    Friend Shared g_strMDI_CURRENT_EXECUTABLE As String = "SPSM.EXE"

    ' Format/language-specific markers
    Friend Shared g_SpaceDelim As Char = " "c
    Friend Shared g_PoundDelim As Char = "#"c
    Friend Shared g_CommaDelim As Char = ","c
    Friend Shared g_SemiColonDelim As Char = ";"c
    Friend Shared g_ColonDelim As Char = ":"c
    ''' <summary>
    ''' WriteChildNodes writes a lookup cell that holds exactly this text as it stands, without
    ''' adding a decimal part or precision padding.
    ''' </summary>
    Friend Shared g_LookupUnknown As String = "(?)"
    Friend Shared g_TableNullValue As String = "(null)"

    ' Messages
    Friend Shared g_LogErrorMessage As String = "error\("

    ' Char arrays
    Friend Shared g_chararrayWhiteSpace() As Char = (Chr(32) + Chr(9)).ToCharArray

    ' Regular Expressions (Programmatic Validation via Parameter Metadata)
    Friend Shared g_regexIsFlag As New Regex("^([01])$")                                                                                             ' value is binary (0 or 1)
    Friend Shared g_regexIsOption As New Regex("^([1-9])(\d*)$")                                                                                     ' value is a positive integer (Positive Integer)
    ''' <summary>
    ''' Traced on inputs: 0, 1, 0.25 and 1.000 match; "1." also matches because the trailing zeros
    ''' are optional; .5, 1.5 and "0." do not match.
    ''' </summary>
    Friend Shared g_regexIsFraction As New Regex("(^(0)(\.)(\d+)$)|(^(1)(\.)(0*)$)|^0$|^1$")                                                         ' value is a fraction (0<=fraction<=1)
    Friend Shared g_regexRegularInteger As New Regex("^[-+]?(\d+)?$")                                                                                ' value is an integer (with or without sign)
    ''' <summary>
    ''' Traced on inputs: -3, +12 and 2.50 match; .5 and "2." do not, since digits are required both
    ''' before the point and after it.
    ''' </summary>
    Friend Shared g_regexRegularDecimal As New Regex("^([-+]?\d+)(\.\d+)?$")                                                                         ' value is a decimal (with or without sign)
    Friend Shared g_regexPositiveInteger As New Regex("^[1-9]\d*$")                                                                                  ' value is a positive integer (no sign)
    ''' <summary>
    ''' Traced on inputs: a_1.txt and Sim.cp match; 1a.txt fails because the first character must be
    ''' a letter, and data.json fails because its extension has four characters.
    ''' </summary>
    Friend Shared g_regexFilenameFormat As New Regex("^[a-zA-Z]\w*\.\w{1,3}$")                                                                       ' value fits the requirements of a filename (alphanumeric (or "_"), 1 to 3 letter extension)
    ''' <summary>
    ''' Unlike g_regexFilenameFormat this form allows a leading digit, but not a leading underscore;
    ''' g_regexFilenameFormatNoExt2 below allows both.
    ''' </summary>
    Friend Shared g_regexFilenameFormatNoExt As New Regex("^([a-zA-Z0-9])(\w*)$")                                                                    ' value fits the requirements of a filename without extension (alphanumeric (or "_"), 1 to 3 letter extension)
    Friend Shared g_regexFilenameFormatNoExt2 As New Regex("^[a-zA-Z0-9_]+$")                                                                        ' value fits the requirements of a filename without extension (alphanumeric (or "_"), 1 to 3 letter extension)
    ''' <summary>
    ''' Traced on inputs: C:\Data\My Sims matches; C:\ alone, a path with a trailing backslash, and
    ''' a folder name starting with a space do not, because each segment must begin with a word
    ''' character.
    ''' </summary>
    Friend Shared g_regexDirectoryFormat As New Regex("^([a-zA-Z]:)(\\(\w[\w ]*))+$")                                                                ' value fits the requirements of a Windows directory
    ''' <summary>
    ''' Traced on inputs: 12, 12A and 12U match; A12 and 12B do not.
    ''' </summary>
    Friend Shared g_regexTableNumberFormat As New Regex("(^[0-9](\d*)([AU])$)|(^[0-9](\d*)$)")                                                       ' value fits the requirements of a table number

    ''' <summary>
    ''' Captured once, when the class's shared fields are initialized, from the thread that touches
    ''' the class first. RestoreCulture puts this culture back, and ValidDouble and the
    ''' CultureSettings parsers fall back to it when appCI is Nothing.
    ''' </summary>
    Friend Shared currCI As CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
    ''' <summary>
    ''' Stays Nothing until the first CultureSettings call runs SetCulture. After that it holds an
    ''' en-US culture whose number format uses '.' as the decimal separator and ',' as the group
    ''' separator.
    ''' </summary>
    Friend Shared appCI As CultureInfo

    ''' <summary>
    ''' Backs both ParameterReader.CurrentLine and TableReader.CurrentLine, and m_sr is the one
    ''' stream both readers open and close. Reading a table file while a parameter file is open
    ''' would overwrite the other reader's position and current line.
    ''' </summary>
    Private Shared m_strCurrentLine As String
    Private Shared m_sr As StreamReader
    Private blnCultureIsSet As Boolean = False

    ''' <summary>
    ''' When True, ParameterReader.GetNextLine takes lines from strcolBufferParmFile at
    ''' intParmFileLinePos instead of from m_sr. LoadParameterValuesFromFileV2 sets it for the
    ''' length of a load. GetScalarParameterValueFromFile needs it False, because it reads the
    ''' stream directly.
    ''' </summary>
    Private Shared m_blnBufferFlag As Boolean = False
    Private Shared intParmFileLinePos As Integer
    ''' <summary>
    ''' Holds every line of the file being loaded, so the parser can walk the file after its stream
    ''' is closed; it is Nothing outside a load.
    ''' </summary>
    Private Shared strcolBufferParmFile As StringCollection

    ''' <summary>
    ''' Print and PrintText set the font and the text source before starting a PrintDocument. The
    ''' page handlers read them on each page and consume m_streamToPrint or m_textToPrint as they
    ''' go, so one print job must finish before the next one starts.
    ''' </summary>
    Private m_printFont As Font                           ' Used to print forms, log files and output tables
    Private m_streamToPrint As StreamReader               ' Used for printing files
    Private m_textToPrint As String


#End Region

#Region "Routine: Enumerations"
    ' Parameter Category
    Public Enum g_enuParameterCategory
        ''' <summary>
        ''' Unknown is -1 and the rest count up from it, so ControlParameter to
        ''' VariantTaxTransferParameter are 0 to 3 and the four Difference members are 4 to 7.
        ''' CreateParameterCollection relies on this when it converts the strings "0" to "3" into
        ''' categories.
        ''' </summary>
        Unknown = -1
        ControlParameter
        AdjustmentParameter
        BaseTaxTransferParameter
        VariantTaxTransferParameter
        ControlParameterDifference
        AdjustmentParameterDifference
        BaseTaxTransferParameterDifference
        VariantTaxTransferParameterDifference
    End Enum
    ' Control Parameter Group (named only by Converter.BuildSimulationString)
    Public Enum g_enuControlParameterGroups
        Unknown
    End Enum
    ' Parameter Type
    Public Enum g_enuParmType
        ''' <summary>
        ''' The Parameter constructor maps the metadata parmtype text onto these values. The value
        ''' chosen decides how GetValue reads a parameter, how WriteChildNodes lays it out, and
        ''' which validation and formatting apply.
        ''' </summary>
        scalar
        vector
        table
        lookup_xy
        lookup_slope
        unknown
    End Enum

    ' Mouse Cursor
    Public Enum g_enuMouseCursors
        Arrow
        Wait
    End Enum

    ' Status Strip Index
    Public Enum g_enuStatusBarPanel
        CurrentStatus
        STCSourceFile
        CurrentWorkingDirectory
        CurrentSimulation
        CurrentExecutable
        CurrentVersion
    End Enum

    ' Viewer Type
    Public Enum g_enuViewerType
        Unknown
        Table
        Distribution
        Microdata
        Log
    End Enum
#End Region

#Region "Routine: IsFolderReadonly"

    ''' <summary>
    ''' Takes a file path and checks the folder that would contain it, not the path itself. It
    ''' returns True, with a message box, when that folder is missing or has the read-only
    ''' attribute, and False otherwise. An exception is shown in a message box, after which the
    ''' function returns the default False.
    ''' </summary>
    Public Shared Function IsFolderReadonly(ByVal strPath As String) As Boolean
        Try

            Dim objFileInfo As FileInfo = New FileInfo(strPath)
            Dim DirInfo As DirectoryInfo = New DirectoryInfo(objFileInfo.DirectoryName)

            If (objFileInfo.Directory.Exists) Then
                ' Bit test on the attribute flags: ReadOnly is 1, so a folder whose attributes are
                ' Directory (16) plus ReadOnly gives 17 And 1 = 1 and counts as read-only.
                If (CType(objFileInfo.Directory.Attributes, Integer) And CType(FileAttributes.ReadOnly, Integer)) = CType(FileAttributes.ReadOnly, Integer) Then
                    System.Windows.Forms.MessageBox.Show("Folder: " & objFileInfo.DirectoryName & ", is readonly")
                    Return True
                Else
                    Return False
                End If
            Else
                System.Windows.Forms.MessageBox.Show("Folder: " & objFileInfo.DirectoryName & " - does not exist.")
                Return True 'folder is readonly if it doesn't exist.
            End If


        Catch oExcept As Exception
            System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Function

#End Region

#Region "Routine: IsFileReadonly"
    ''' <summary>
    ''' Only an existing file with the read-only attribute blocks a write. A path with no file yet
    ''' returns False, so SaveParametersToFile can create it. The message names the file only, not
    ''' its folder.
    ''' </summary>
    Public Shared Function IsFileReadonly(ByVal strPath As String) As Boolean
        Try
            Dim strFilename As String

            If System.IO.File.Exists(strPath) Then
                Dim fattrVal As FileAttributes = System.IO.File.GetAttributes(strPath)
                If (CType(fattrVal, Integer) And CType(FileAttributes.ReadOnly, Integer)) = CType(FileAttributes.ReadOnly, Integer) Then
                    strFilename = (New FileInfo(strPath)).Name
                    System.Windows.Forms.MessageBox.Show("File: " & strFilename & ", is readonly")
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch oExcept As Exception
            System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
    End Function
#End Region

#Region "Routine: LocalizeResources"

    ''' <summary>Loads native language resources for system messages, if not overridden</summary>
    Friend Sub LocalizeResources()

        ' Standard resource manager for embedded language resources
        '-----------------------------------------------------------
        ' Resource for status strip entries
        g_strSB_READY_MESSAGE = g_objResources.GetString("SB_READY_MESSAGE")
        ' GetString looks each key up in the embedded resources for the current UI culture,
        ' falling back to the neutral resources. A key that exists in neither yields Nothing, so a
        ' missing key leaves its field Nothing instead of raising an error.
        g_strSB_LOADING_MESSAGE = g_objResources.GetString("SB_LOADING_MESSAGE")
        g_strSB_SIM_LABEL = g_objResources.GetString("SB_SIM_LABEL")
        g_strSB_SOURCEFILE_LABEL = g_objResources.GetString("SB_SOURCEFILE_LABEL")
        g_strSB_DefaultDirectory_LABEL = g_objResources.GetString("SB_DefaultDirectory_LABEL")
        g_strSB_EXECUTABLE_LABEL = g_objResources.GetString("SB_EXECUTABLE_LABEL")
        g_strSB_VER_LABEL = g_objResources.GetString("SB_VER_LABEL")
        ' Localized Dialog Boxes
        g_strDIALOG_CPR_FILTER = g_objResources.GetString("DIALOG_CPR_FILTER")
        g_strDIALOG_APR_FILTER = g_objResources.GetString("DIALOG_APR_FILTER")
        g_strDIALOG_MPR_FILTER = g_objResources.GetString("DIALOG_MPR_FILTER")
        g_strDIALOG_BMPR_FILTER = g_objResources.GetString("DIALOG_BMPR_FILTER")
        g_strDIALOG_VMPR_FILTER = g_objResources.GetString("DIALOG_VMPR_FILTER")
        g_strDIALOG_CPD_FILTER = g_objResources.GetString("DIALOG_CPD_FILTER")
        g_strDIALOG_APD_FILTER = g_objResources.GetString("DIALOG_APD_FILTER")
        g_strDIALOG_MPD_FILTER = g_objResources.GetString("DIALOG_MPD_FILTER")
        g_strDIALOG_BMPD_FILTER = g_objResources.GetString("DIALOG_BMPD_FILTER")
        g_strDIALOG_VMPD_FILTER = g_objResources.GetString("DIALOG_VMPD_FILTER")
        g_strDIALOG_TBL_FILTER = g_objResources.GetString("DIALOG_TBL_FILTER")
        g_strDIALOG_BAT_FILTER = g_objResources.GetString("DIALOG_BAT_FILTER")
        g_strDIALOG_CPI_FILTER = g_objResources.GetString("DIALOG_CPI_FILTER")
        g_strDIALOG_API_FILTER = g_objResources.GetString("DIALOG_API_FILTER")
        g_strDIALOG_MPI_FILTER = g_objResources.GetString("DIALOG_MPI_FILTER")
        g_strDIALOG_STA_FILTER = g_objResources.GetString("DIALOG_STA_FILTER")
        g_strDIALOG_ALL_PARM_FILTER = g_objResources.GetString("DIALOG_ALL_PARM_FILTER")
        ' PED
        g_strPED_TITLE_CATEGORY_BASE = g_objResources.GetString("PED_TITLE_CATEGORY_BASE")
        g_strPED_TITLE_CATEGORY_VARIANT = g_objResources.GetString("PED_TITLE_CATEGORY_VARIANT")
        ' MDI
        g_strMDI_TITLE = g_objResources.GetString("MDI_TITLE")
        g_strMDI_SIM_UNTITLED = g_objResources.GetString("MDI_SIM_UNTITLED")
        g_strMDI_CONFIRM_EXIT_APP = g_objResources.GetString("MDI_CONFIRM_EXIT_APP")
        g_strMDI_CONFIRM_CLOSE = g_objResources.GetString("MDI_CONFIRM_CLOSE")
        g_strMDI_PARAMETER_DATA_NOT_FOUND = g_objResources.GetString("MDI_PARAMETER_DATA_NOT_FOUND")
        g_strMDI_BUILT_IN_TABLES = g_objResources.GetString("MDI_BUILT_IN_TABLES")
        g_strMDI_USER_TABLES = g_objResources.GetString("MDI_USER_TABLES")
        g_strMDI_DISTRIBUTION = g_objResources.GetString("MDI_DISTRIBUTION")
        g_strMDI_QUANTITIES = g_objResources.GetString("MDI_QUANTITIES")
        g_strMDI_NON_ZERO_QUANTITIES = g_objResources.GetString("MDI_NON_ZERO_QUANTITIES")
        g_strMDI_TABLES_TREE_ROOT = g_objResources.GetString("MDI_TABLES_TREE_ROOT")
        g_strMDI_FILE_READ_PARAMETER_DIALOG_TITLE = g_objResources.GetString("MDI_FILE_READ_PARAMETER_DIALOG_TITLE")
        g_strMDI_FILE_OPEN_SIMULATION_DIALOG_TITLE = g_objResources.GetString("MDI_FILE_OPEN_SIMULATION_DIALOG_TITLE")
        g_strMDI_FILE_LOAD_STATE_FILE_TITLE = g_objResources.GetString("MDI_FILE_LOAD_STATE_FILE_TITLE")
        ' General
        g_strGEN_BROWSE_SIMULATION_DIALOG_TITLE = g_objResources.GetString("GEN_BROWSE_SIMULATION_DIALOG_TITLE")
        g_strGEN_PARAMETER_FILE_NOT_FOUND = g_objResources.GetString("GEN_PARAMETER_FILE_NOT_FOUND")
        g_strGEN_METADATA_FILE_NOT_FOUND = g_objResources.GetString("GEN_METADATA_FILE_NOT_FOUND")
        g_strGEN_LOG_VIEWER_TITLE = g_objResources.GetString("GEN_LOG_VIEWER_TITLE")
        g_strGEN_MICRODATA_VIEWER_TITLE = g_objResources.GetString("GEN_MICRODATA_VIEWER_TITLE")
        g_strGEN_TABLE_VIEWER_TITLE = g_objResources.GetString("GEN_TABLE_VIEWER_TITLE")
        g_strGEN_DISTRIBUTION_VIEWER_TITLE = g_objResources.GetString("GEN_DISTRIBUTION_VIEWER_TITLE")
        ' ConfigInfo
        g_strGEN_MISSING_CONFIG_FILE = g_objResources.GetString("GEN_MISSING_CONFIG_FILE")
        g_strGEN_INVALID_APP_SETTING = g_objResources.GetString("GEN_INVALID_APP_SETTING")
        g_strGEN_INVALID_FILEPATHNAME = g_objResources.GetString("GEN_INVALID_FILEPATHNAME")
        g_strGEN_INVALID_FOLDER = g_objResources.GetString("GEN_INVALID_FOLDER")
        ' Form Load
        g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE = g_objResources.GetString("MDI_INCOMPATIBLE_CTL_PARAM_FILE")
        g_strMDI_INCOMPATIBLE_ADJ_PARAM_FILE = g_objResources.GetString("MDI_INCOMPATIBLE_ADJ_PARAM_FILE")
        g_strMDI_INCOMPATIBLE_TT_PARAM_FILE = g_objResources.GetString("MDI_INCOMPATIBLE_TT_PARAM_FILE")
        g_strMDI_INCOMPATIBLE_BTT_PARAM_FILE = g_objResources.GetString("MDI_INCOMPATIBLE_BTT_PARAM_FILE")
        g_strMDI_INCOMPATIBLE_VTT_PARAM_FILE = g_objResources.GetString("MDI_INCOMPATIBLE_VTT_PARAM_FILE")
        g_strMDI_MUST_SELECT_PARAMETER = g_objResources.GetString("MDI_MUST_SELECT_PARAMETER")

        ' PED -- Data Entry Validation Messages
        g_strPED_INVALID_FLAG = g_objResources.GetString("PED_INVALID_FLAG")
        g_strPED_INVALID_OPTION = g_objResources.GetString("PED_INVALID_OPTION")
        g_strPED_INVALID_FRACTION = g_objResources.GetString("PED_INVALID_FRACTION")
        g_strPED_INVALID_INTEGER = g_objResources.GetString("PED_INVALID_INTEGER")
        g_strPED_INVALID_DECIMAL = g_objResources.GetString("PED_INVALID_DECIMAL")
        g_strPED_TITLE = g_objResources.GetString("PED_TITLE")

        ' MDI -- Message Box Titles
        g_strMDI_MESSAGEBOX_TITLE = g_objResources.GetString("MDI_MESSAGEBOX_TITLE")
        g_strMDI_SAVE_PENDING = g_objResources.GetString("MDI_SAVE_PENDING")

        ' NewSimulationSelector
        g_strSEL_BROWSE_PARAMETER = g_objResources.GetString("SEL_BROWSE_PARAMETER_DIALOG_TITLE")

        ' Compare Program Strings
        g_strCMP_FORM_TITLE = g_objResources.GetString("CMP_FORM_TITLE")
        g_strCMP_INVALID_OUTPUT_FILENAME = g_objResources.GetString("CMP_INVALID_OUTPUT_FILENAME")
        g_strCMP_INVALID_MAXWIDTH = g_objResources.GetString("CMP_INVALID_MAXWIDTH")
        g_strCMP_INVALID_INPUT_FILES = g_objResources.GetString("CMP_INVALID_INPUT_FILES")

        'Export Tool Strings
        g_strEXP_INVALID_STEMNAME = g_objResources.GetString("EXP_INVALID_STEMNAME")
        g_strEXP_INVALID_OUTPUT_FOLDER = g_objResources.GetString("EXP_INVALID_OUTPUT_FOLDER")
        g_strEXP_FORM_TITLE = g_objResources.GetString("EXP_FORM_TITLE")
        g_strEXP_EXPORT_COMPLETE = g_objResources.GetString("EXP_EXPORT_COMPLETE")

        'PUpdate Tool String
        g_strPUP_UPDATE_COMPLETE = g_objResources.GetString("PUP_UPDATE_COMPLETE")

        'Goal Seek Strings
        g_strGLS_MISSING_INPUT = g_objResources.GetString("GLS_MISSING_INPUT")
        g_strGLS_FORM_TITLE = g_objResources.GetString("GLS_FORM_TITLE")

        ' Strings defined in the Resource File
        g_strSAVE_BATCH_DIALOG = g_objResources.GetString("SAVE_BATCH_DIALOG")
        g_strSAVE_AS_BASE_VARIANT = g_objResources.GetString("SAVE_AS_BASE_VARIANT")
        g_strREAD_AS_BASE_VARIANT = g_objResources.GetString("READ_AS_BASE_VARIANT")
        g_strSAVE_FROM_BASE_VARIANT = g_objResources.GetString("SAVE_FROM_BASE_VARIANT")


        ' Status Strip Errors
        g_strSST_TITLE = g_objResources.GetString("SST_TITLE")
        g_strSST_SUCCESS = g_objResources.GetString("SST_SUCCESS")
        g_strSST_FAILURE = g_objResources.GetString("SST_FAILURE")
        g_strSST_UNEXPECTED = g_objResources.GetString("SST_UNEXPECTED")

        ' Regular Expressions
        g_strMDI_LOG_ERROR_REGEXP = g_objResources.GetString("MDI_LOG_ERROR_REGEXP")
        g_strMDI_UNEXPECTED_ERROR_REGEXP = g_objResources.GetString("MDI_UNEXPECTED_ERROR_REGEXP")
        ' New Regex throws on Nothing or on a pattern that does not parse, and nothing here
        ' catches it, so both resource patterns must be present and valid for LocalizeResources to
        ' finish.
        g_regexLogError = New Regex(g_strMDI_LOG_ERROR_REGEXP)
        g_regexUnexpectedError = New Regex(g_strMDI_UNEXPECTED_ERROR_REGEXP)

    End Sub

#End Region

#Region "Routine: PrintPageReader"

    ''' <summary>
    ''' PrintPage handler, called once per page by PrintDocument. It carries on reading
    ''' m_streamToPrint from where the previous page stopped, draws one line per font height, and
    ''' asks for another page while its last read still returned a line.
    ''' </summary>
    Private Sub pd_PrintPageFromStream(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim linesPerPage As Single = 0
        Dim yPosition As Single = 0
        Dim count As Integer = 0
        Dim leftMargin As Single = ev.MarginBounds.Left
        Dim topMargin As Single = ev.MarginBounds.Top
        Dim curLine As [String] = Nothing

        ' Calculate lines per page from the printing area and the printing font
        linesPerPage = ev.MarginBounds.Height / Me.m_printFont.GetHeight(ev.Graphics)

        ' Print each line of the file.
        While (count < linesPerPage)

            curLine = Me.m_streamToPrint.ReadLine()
            If curLine Is Nothing Then
                Exit While
            End If

            ' Each line sits one font height below the previous one, starting at the top margin.
            ' With the 15-unit font the third line of a page (count 2) is drawn at top + 30.
            yPosition = topMargin + (count * Me.m_printFont.GetHeight(ev.Graphics))
            ev.Graphics.DrawString(curLine, Me.m_printFont, Brushes.Black, leftMargin, yPosition, New StringFormat)
            count += 1
        End While

        ' If more lines exist, print another page.
        If (Not (curLine) Is Nothing) Then
            ' curLine is Nothing only when ReadLine reached the end of the stream. A page that
            ' filled up before the end leaves its last printed line here and so asks for another
            ' page.
            ev.HasMorePages = True
        Else
            ev.HasMorePages = False
        End If
    End Sub

#End Region

#Region "Routine: PrintPage"

    ''' <summary>
    ''' Text counterpart of pd_PrintPageFromStream. Each page re-splits whatever is left of
    ''' m_textToPrint on carriage returns and removes every printed line, with its separator, from
    ''' the front of that string. The next page therefore starts at the first unprinted line, and
    ''' HasMorePages depends only on whether text remains.
    ''' </summary>
    Private Sub pd_PrintPageFromText(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim linesPerPage As Single = 0
        Dim yPosition As Single = 0
        Dim count As Integer = 0
        Dim leftMargin As Single = ev.MarginBounds.Left
        Dim topMargin As Single = ev.MarginBounds.Top
        Dim curLine As [String] = Nothing
        Dim linesOfText As String()

        ' Calculate lines per page from the printing area and the printing font
        linesPerPage = ev.MarginBounds.Height / Me.m_printFont.GetHeight(ev.Graphics)
        ' PrintText has already turned each CRLF into a lone CR, so splitting on CR gives one
        ' element per line without stray line feeds.
        linesOfText = Me.m_textToPrint.Split(Convert.ToChar(13))

        ' Print each line of the file.
        While (count < linesPerPage)

            curLine = linesOfText(count)
            ' Removes the printed line plus the CR after it; Math.Min keeps the count inside the
            ' string for a last line that has no CR. Example: "ab" CR "cd" loses 3 characters for
            ' "ab", leaving "cd", and then min(3, 2) = 2 characters, leaving "".
            Me.m_textToPrint = Me.m_textToPrint.Remove(0, Math.Min(curLine.Length + 1, Me.m_textToPrint.Length))

            yPosition = topMargin + (count * Me.m_printFont.GetHeight(ev.Graphics))
            ev.Graphics.DrawString(curLine, Me.m_printFont, Brushes.Black, leftMargin, yPosition, New StringFormat)
            count += 1
            ' The loop stops once the text is used up, so a last line without a CR is printed
            ' too, and a CR at the very end adds no empty line.
            If count >= linesOfText.Length OrElse Me.m_textToPrint.Length = 0 Then
                Exit While
            End If
        End While

        ' If more lines exist, print another page.
        If (Me.m_textToPrint.Length > 0) Then
            ev.HasMorePages = True
        Else
            ev.HasMorePages = False
        End If
    End Sub

#End Region

#Region "Routine: Print"

    ''' <summary>
    ''' Sends a text file to the printer with default PrintDocument settings and a 10-point
    ''' monospaced font. pd.Print runs all the PrintPage calls before it returns, so the Finally can
    ''' close the stream afterwards. Any failure, including a missing file, is shown in a message
    ''' box.
    ''' </summary>
    Sub Print(ByVal strFilePath As String)
        Try
            Me.m_streamToPrint = New StreamReader(strFilePath)
            Try

                Me.m_printFont = New Font("Courier New", 10)

                Dim pd As PrintDocument = New PrintDocument

                ' Each page is drawn by pd_PrintPageFromStream from the stream opened above.
                AddHandler pd.PrintPage, AddressOf Me.pd_PrintPageFromStream

                ' Print the output
                pd.Print()

            Finally
                Me.m_streamToPrint.Close()
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

#Region "Routine: PrintText"

    Sub PrintText(ByVal strText As String)

        Dim CRLF As String = Convert.ToChar(13) & Convert.ToChar(10)

        Try
            Me.m_textToPrint = strText
            ' Converting CRLF to CR first lets pd_PrintPageFromText split on a single character.
            ' Lone CRs in the input also count as line ends, while lone LFs stay inside a line.
            Me.m_textToPrint = Me.m_textToPrint.Replace(CRLF, Convert.ToChar(13))
            Me.m_printFont = New Font("Courier New", 10)

            Dim pd As PrintDocument = New PrintDocument

            AddHandler pd.PrintPage, AddressOf Me.pd_PrintPageFromText
            ' Print the output
            pd.Print()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

#Region "Function: OKToClose()"
    ''' <summary>
    ''' Asks the user with OK and Cancel buttons and returns True only for OK. If showing the box
    ''' throws, the error is reported and the function returns the default False, so closing is
    ''' refused.
    ''' </summary>
    Function OKToClose() As Boolean
        Try
            If MessageBox.Show(g_strMDI_CONFIRM_CLOSE, g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OKCancel, MessageBoxIcon.None) = DialogResult.OK Then
                Return True
            Else
                Return False
            End If
        Catch oExcept As Exception
            System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

    End Function
#End Region

#Region "Routine: GetEmbeddedIcon"
    ''Get Embedded icon from resource file
    Friend Function GetEmbeddedIcon(ByVal strIconFile As String) As Icon


        ' Loads the executable's assembly from its path and reads the named manifest resource from
        ' it. When the name does not exist the stream is Nothing and Bitmap.FromStream throws; the
        ' catch rethrows, so callers must handle that themselves.
        Try
            Dim asm As [Assembly] = System.Reflection.Assembly.LoadFrom(System.Windows.Forms.Application.ExecutablePath)
            Dim manifestlStream As System.IO.Stream = asm.GetManifestResourceStream(strIconFile)
            Dim bm As Bitmap = Bitmap.FromStream(manifestlStream)
            ' The image goes through an icon handle, so any image format the stream decodes can be
            ' returned as an Icon.
            Dim objIcon As Icon = Icon.FromHandle(bm.GetHicon)
            Return objIcon
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Copies the launcher's shared settings into this class's shared fields. Because
    ''' ParameterValidator creates an SPSMUPG for each validator, these values are refreshed from
    ''' SPSM every time a validator is made. Changes made directly to the SPSMUPG copies last only
    ''' until then.
    ''' </summary>
    Public Sub New()
        g_strApplicationName = SPSM.g_strApplicationName
        g_strApplicationVersion = SPSM.g_strApplicationVersion
        g_strApplicationKey = SPSM.g_strApplicationKey
        g_strSPSDPath = SPSM.g_strSPSDPath
        g_strSPSMPath = SPSM.g_strSPSMPath
        g_strSPSMWin32Path = SPSM.g_strSPSMWin32Path
        g_strSimulationDirectory = SPSM.g_strSimulationDirectory
        g_strInterfaceLanguage = SPSM.g_strInterfaceLanguage
        g_blnInterfaceLanguageOverride = SPSM.g_blnInterfaceLanguageOverride
        g_strSPSMVersion = SPSM.g_strSPSMVersion
        g_strApplicationName = SPSM.g_strApplicationName
    End Sub
#End Region

#Region "Subclass: Simulation"
    ' Simulation Class
    Public Class Simulation

        ''' <summary>
        ''' Backing fields for a simulation: its name and source, the version taken from the
        ''' metadata, the metadata document, the four category collections and the table collection.
        ''' The constructor creates them all. Later loads fill these existing objects instead of
        ''' replacing them, except where LoadParameterValuesFromFileV2 hands a collection back by
        ''' reference.
        ''' </summary>
        Dim myName As String
        Dim mySource As String
        Dim myVersion As String
        Dim myParameterMetadata As XmlDocument
        Dim colControlParams As ParameterCollection
        Dim colAdjustParams As ParameterCollection
        Dim colBasTaxParams As ParameterCollection
        Dim colVarTaxParams As ParameterCollection
        Dim colTables As TableCollection

        'public properties
        Public Property Name() As String
            Get
                Return myName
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
                Me.mySource = Value
            End Set
        End Property

        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal Value As String)
                Me.myVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' ParameterReader loads new metadata into this same XmlDocument object, so references to
        ''' it held elsewhere see the new content after a load.
        ''' </summary>
        Public Property ParameterMetaData() As XmlDocument
            Get
                Return myParameterMetadata
            End Get
            Set(ByVal Value As XmlDocument)
                Me.myParameterMetadata = Value
            End Set
        End Property

        ''' <summary>
        ''' When one of these properties is passed to the ByRef parameter of
        ''' LoadParameterValuesFromFileV2, the final reference is written back through the setter.
        ''' On the compatibility path the simulation therefore ends up holding the uploaded
        ''' collection.
        ''' </summary>
        Public Property ControlParameters() As ParameterCollection
            Get
                Return Me.colControlParams
            End Get
            Set(ByVal Value As ParameterCollection)
                Me.colControlParams = Value
            End Set
        End Property

        Public Property AdjustmentParameters() As ParameterCollection
            Get
                Return Me.colAdjustParams
            End Get
            Set(ByVal Value As ParameterCollection)
                Me.colAdjustParams = Value
            End Set
        End Property

        Public Property BaseTaxTransferParameters() As ParameterCollection
            Get
                Return Me.colBasTaxParams
            End Get
            Set(ByVal Value As ParameterCollection)
                Me.colBasTaxParams = Value
            End Set
        End Property

        Public Property VariantTaxTransferParameters() As ParameterCollection
            Get
                Return Me.colVarTaxParams
            End Get
            Set(ByVal Value As ParameterCollection)
                Me.colVarTaxParams = Value
            End Set
        End Property

        Public Property Tables() As TableCollection
            Get
                Return Me.colTables
            End Get
            Set(ByVal Value As TableCollection)
                Me.colTables = Value
            End Set
        End Property

        Dim pr As ParameterReader
        Dim pw As ParameterWriter
        Dim tr As TableReader

        Public Property ParameterReader() As ParameterReader
            Get
                Return Me.pr
            End Get
            Set(ByVal Value As ParameterReader)
                Me.pr = Value
            End Set
        End Property

        Public Property ParameterWriter() As ParameterWriter
            Get
                Return Me.pw
            End Get
            Set(ByVal Value As ParameterWriter)
                Me.pw = Value
            End Set
        End Property

        Public Property TableReader() As TableReader
            Get
                Return Me.tr
            End Get
            Set(ByVal Value As TableReader)
                Me.tr = Value
            End Set
        End Property

        'constructors for simulation without parent reference
        Public Sub New(ByVal name As String, ByVal source As String)
            ' Everything starts empty: Version stays Nothing until LoadMetaData reads the
            ' tombstone. The reader, writer and table reader each keep a reference back to this
            ' simulation so they can reach its metadata and collections.
            Me.myName = name
            Me.mySource = source
            Me.myParameterMetadata = New XmlDocument

            Me.colControlParams = New ParameterCollection
            Me.colAdjustParams = New ParameterCollection
            Me.colBasTaxParams = New ParameterCollection
            Me.colVarTaxParams = New ParameterCollection
            Me.colTables = New TableCollection
            Me.pr = New ParameterReader(Me)
            Me.pw = New ParameterWriter(Me)
            Me.tr = New TableReader(Me)
        End Sub

        ''' <summary>
        ''' Walks the metadata document with an XPath navigator. It moves from the root element's
        ''' children to the classifications element, then to the child whose name attribute is
        ''' classification_name, then to that child's entry whose index attribute equals
        ''' level_index, and returns that entry's label attribute. The index is compared as text, so
        ''' "2" and "02" differ.
        ''' </summary>
        Public Function GetColumnLabel(ByVal classification_name As String, ByVal level_index As String) As String
            Try
                Me.myParameterMetadata.GetElementsByTagName("classifications")
                Dim nav As XPathNavigator = CType(Me.myParameterMetadata, XmlNode).CreateNavigator()
                ' Two steps down: the first reaches the document's first child node, the root
                ' element when nothing precedes it, and the second reaches that node's first
                ' child, where the search for classifications starts.
                nav.MoveToFirstChild()
                nav.MoveToFirstChild()
                While nav.Name <> "classifications"
                    If Not nav.MoveToNext() Then Exit While
                End While
                nav.MoveToFirstChild()
                While nav.GetAttribute("name", "") <> classification_name
                    If Not nav.MoveToNext() Then Exit While
                End While
                nav.MoveToFirstChild()
                While nav.GetAttribute("index", "") <> level_index
                    If Not nav.MoveToNext() Then Exit While
                End While
                nav.MoveToAttribute("label", "")
                Return nav.Value
            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try
        End Function

        ''' <summary>
        ''' Builds the metadata file name from the interface language (language "en" gives
        ''' spsmEN.xml in g_strSPSMWin32Path) and loads it through the reader of the simulation
        ''' passed in, which need not be this one. It returns True only when that load succeeds. A
        ''' missing file shows a message and returns False, and an exception is reported and also
        ''' yields False.
        ''' </summary>
        Public Function LoadMetaData(ByVal sim As Simulation) As Boolean
            Dim strPath As String = ""
            Dim strFile As String = ""

            Try
                Dim blnCheckCompatibility As Boolean
                LoadMetaData = False

                strPath = SPSMUPG.g_strSPSMWin32Path
                strFile = "spsm" & SPSMUPG.g_strInterfaceLanguage.ToUpper & ".xml"


                If System.IO.File.Exists(strPath & "\" & strFile) Then
                    If sim.ParameterReader.LoadParameterMetaDataFromFile(strPath, strFile) = True Then
                        LoadMetaData = True
                    End If
                Else
                    System.Windows.Forms.MessageBox.Show(SPSMUPG.g_strGEN_METADATA_FILE_NOT_FOUND, SPSMUPG.g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OK)
                    Exit Function
                End If
                Return LoadMetaData
            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try
        End Function
    End Class
#End Region

#Region "Subclass: ParameterReader"
    ''' <summary>
    ''' Parses parameter files. The shared helpers below use CurrentLine and the stream, and each
    ''' one leaves CurrentLine on the first line it has not consumed. LoadParameterValuesFromFileV2
    ''' relies on that contract as it moves from one parameter block to the next.
    ''' </summary>
    Public Class ParameterReader
        ''' <summary>
        ''' Collects one entry per file line that names a parameter the metadata does not know, as
        ''' "file - line". It is created on the first such line and never cleared here, so
        ''' BadParameters is Nothing until then and keeps growing across loads made with the same
        ''' reader.
        ''' </summary>
        Dim strBadParameters As StringCollection
        ''' <summary>
        ''' Shared, and backed by the same field as TableReader.CurrentLine; Nothing means the input
        ''' is exhausted.
        ''' </summary>
        Public Shared Property CurrentLine() As String
            Get
                Return m_strCurrentLine
            End Get
            Set(ByVal Value As String)
                m_strCurrentLine = Value
            End Set
        End Property

        Public ReadOnly Property BadParameters As System.Collections.Specialized.StringCollection
            Get
                Return strBadParameters
            End Get
        End Property

        Private objMyUPGSimulation As Simulation

        Public Sub New(ByVal simulation As Simulation)
            Me.objMyUPGSimulation = simulation
        End Sub

#Region "Function: LoadParameterMetadataFromFile"
        ''' <summary>
        ''' Loads the metadata XML into the simulation's existing document, sets the simulation
        ''' version from the tombstone, then rebuilds the four category collections from the first
        ''' child of each parameters element. It returns True only when every step ran. A missing
        ''' file returns False without a message, and any exception is shown and leaves False.
        ''' </summary>
        Public Function LoadParameterMetaDataFromFile(ByVal strFilePath As String, ByVal strXMLFileName As String) As Boolean
            Dim objParameterMetadata As XmlDocument
            Dim objXMLParameterElement As XmlElement
            Dim strVersion As String
            Dim strMetaDataFile As String

            Try
                LoadParameterMetaDataFromFile = False

                If IsNothing(objMyUPGSimulation) Then
                    Exit Function
                End If

                strMetaDataFile = strFilePath & "\" & strXMLFileName

                ' Unlike LoadMetaData, which checks first and shows a message, this method returns
                ' False silently for a missing file.
                If File.Exists(strMetaDataFile) Then
                    ' get the current parameter meta data document from the simulation
                    objParameterMetadata = objMyUPGSimulation.ParameterMetaData

                    ' remove all of its contents
                    If Not IsNothing(objParameterMetadata.DocumentElement) Then objParameterMetadata.DocumentElement.RemoveAll()

                    ' load the new parameter meta data into it
                    objMyUPGSimulation.ParameterMetaData.XmlResolver = Nothing
                    ' With no resolver, Load does not fetch external DTDs or entities that the
                    ' file refers to.
                    objMyUPGSimulation.ParameterMetaData.Load(strMetaDataFile)

                    ' set the simulation version number from the metadata
                    objXMLParameterElement = CType(objParameterMetadata.DocumentElement.GetElementsByTagName("tombstone").Item(0), XmlElement)
                    objXMLParameterElement = CType(objXMLParameterElement.ChildNodes(0), XmlElement)
                    While (objXMLParameterElement.GetAttribute("name") <> "version")
                        objXMLParameterElement = CType(objXMLParameterElement.NextSibling, XmlElement)
                    End While
                    strVersion = objXMLParameterElement.GetAttribute("value")
                    ' A decimal point is inserted before the last two digits and trailing zeros
                    ' are cut: "1234" becomes "12.34" and "2010" becomes "20.1". A value shorter
                    ' than two characters makes Insert throw.
                    objMyUPGSimulation.Version = strVersion.Insert(strVersion.Length - 2, ".").TrimEnd("0"c)

                    ' populate the simulation level array lists that hold each category's parameters
                    objXMLParameterElement = CType(objParameterMetadata.DocumentElement.GetElementsByTagName("control_parameters").Item(0), XmlElement)
                    objXMLParameterElement = CType(objXMLParameterElement.ChildNodes(0), XmlElement)
                    CreateParameterCollection(objXMLParameterElement, objMyUPGSimulation.ControlParameters, "0")

                    objXMLParameterElement = CType(objParameterMetadata.DocumentElement.GetElementsByTagName("adjustment_parameters").Item(0), XmlElement)
                    objXMLParameterElement = CType(objXMLParameterElement.ChildNodes(0), XmlElement)
                    CreateParameterCollection(objXMLParameterElement, objMyUPGSimulation.AdjustmentParameters, "1")

                    objXMLParameterElement = CType(objParameterMetadata.DocumentElement.GetElementsByTagName("standard_model_parameters").Item(0), XmlElement)
                    objXMLParameterElement = CType(objXMLParameterElement.ChildNodes(0), XmlElement)
                    CreateParameterCollection(objXMLParameterElement, objMyUPGSimulation.BaseTaxTransferParameters, "2")

                    objXMLParameterElement = CType(objParameterMetadata.DocumentElement.GetElementsByTagName("alternate_model_parameters").Item(0), XmlElement)
                    objXMLParameterElement = CType(objXMLParameterElement.ChildNodes(0), XmlElement)
                    CreateParameterCollection(objXMLParameterElement, objMyUPGSimulation.VariantTaxTransferParameters, "3")

                    LoadParameterMetaDataFromFile = True
                End If

            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try
        End Function
#End Region

#Region "Routine: LoadParameterValuesFromFile"

        ''' <summary>
        ''' Public entry point; it passes every argument, including the ByRef collection, straight
        ''' to LoadParameterValuesFromFileV2 and returns its result.
        ''' </summary>
        Public Function LoadParameterValuesFromFile(ByVal strFilePath As String, ByVal strFileName As String, ByRef colParamCollection As ParameterCollection, Optional ByVal enuCheckCompatibility As g_enuParameterCategory = g_enuParameterCategory.Unknown, Optional ByVal strVersion As String = "", Optional ByVal overwriting As Boolean = False, Optional ByVal compatibility_check As Boolean = False, Optional ByVal skip_missing_parameters As Boolean = False) As Boolean
            LoadParameterValuesFromFile = LoadParameterValuesFromFileV2(strFilePath, strFileName, colParamCollection, enuCheckCompatibility, strVersion, overwriting, compatibility_check, skip_missing_parameters)
        End Function

        ''' <summary>
        ''' Reads one parameter file into colParamCollection. The whole file is buffered first. Each
        ''' line that looks like a parameter and whose name the collection already holds becomes a
        ''' copy of the metadata entry with the file's value, source and update notes, and is then
        ''' validated and reformatted; unknown names go to BadParameters. At the end either the
        ''' caller's collection is replaced by the copies (compatibility path) or the copies' values
        ''' are written back into the caller's entries.
        ''' </summary>
        Public Function LoadParameterValuesFromFileV2(ByVal strFilePath As String, _
                                                      ByVal strFileName As String, _
                                                      ByRef colParamCollection As ParameterCollection, _
                                                      Optional ByVal enuCheckCompatibility As g_enuParameterCategory = g_enuParameterCategory.Unknown, _
                                                      Optional ByVal strVersion As String = "", _
                                                      Optional ByVal overwriting As Boolean = False, _
                                                      Optional ByVal compatibility_check As Boolean = False, _
                                                      Optional ByVal skip_missing_parameters As Boolean = False) As Boolean

            Dim colUpLoadedParameters As New ParameterCollection
            Dim strCurParmName As String
            Dim strPrevParmName As String
            Dim objNewParameter As Parameter
            Dim tmpParameter As Parameter
            Dim tmpParm As Parameter
            Dim fullFileName As String
            Dim strLastParmWithError As String = ""
            Dim objParmValidator As New ParameterValidator
            Dim strFullError As String = ""
            Dim objParmFormatterOne As New ParameterFormatterOne
            Dim strFinalVal As String
            Dim blnVisibility As Boolean
            Dim objVSPSMConfig As VisualSPSMConfigurationReader
            ' Switches the shared GetNextLine to the in-memory buffer for the rest of this load.
            ' The flag is cleared once the buffer is released.
            m_blnBufferFlag = True
            Try
                LoadParameterValuesFromFileV2 = False

                If IsNothing(colParamCollection) Then
                    Exit Function
                End If

                ' An empty folder means strFileName is used as given, so a caller may pass a full
                ' path there.
                If strFilePath <> "" Then
                    fullFileName = strFilePath & "\" & strFileName
                Else
                    fullFileName = strFileName
                End If

                If File.Exists(fullFileName) Then
                    ' The stream is read with ReadNextLine, which ignores m_blnBufferFlag, so
                    ' buffering works even though the flag was already set above. After CloseFile
                    ' every later line comes from the buffer through GetNextLine.
                    CurrentLine = ""

                    ' loop through the file reading its contents
                    OpenFile(fullFileName)
                    ' Primes CurrentLine with the first line; Nothing here means an empty file,
                    ' which leaves the buffer empty and skips the parsing loop.
                    ReadNextLine()

                    strcolBufferParmFile = New StringCollection
                    'Fill a string collection with the Parameter file.
                    While IsNothing(CurrentLine) = False
                        strcolBufferParmFile.Add(CurrentLine)
                        ReadNextLine()
                    End While

                    'Close the stream.  We don't ned it anymore since we filled a string collection.
                    CloseFile()
                    ' Position 0 is the first buffered line; the GetNextLine call below returns it
                    ' and moves the position to 1.
                    intParmFileLinePos = 0

                    GetNextLine()
                    objVSPSMConfig = New VisualSPSMConfigurationReader

                    'Loadup the parameter visibility settings.
                    objVSPSMConfig.LoadHiddenParameters()

                    While IsNothing(CurrentLine) = False

                        ' IsParameter looks only at the first few characters, so header lines,
                        ' comments, indented value lines and lines starting with a digit are
                        ' skipped one at a time by the Else branch below.
                        If IsParameter() Then
                            strCurParmName = GetName()

                            blnVisibility = False

                            'First we see if the parameter is hidden.
                            If (g_blnReadingParameterFile = True AndAlso objVSPSMConfig.IsParameterHidden(strCurParmName)) Then
                                blnVisibility = True
                            End If

                            ' The collection returns Nothing for a name it does not hold, which is
                            ' how names missing from the metadata are told apart from known ones.
                            tmpParm = colParamCollection(strCurParmName)

                            If IsNothing(tmpParm) = False Then
                                objNewParameter = New Parameter

                                'We copy the internal parameter info to the uploaded one.
                                objNewParameter.CopyFrom(CType(tmpParm, Parameter))
                                strPrevParmName = strCurParmName

                                ' Added before its value is read. The collection holds the object
                                ' itself, so the value, notes and formatting applied below are
                                ' what the collection ends up with.
                                colUpLoadedParameters.Add(strCurParmName, objNewParameter)

                                'If it is CREATEPARMFILES, then we both values to 1.
                                If strCurParmName = "CREATEPARMFILES" Then
                                    tmpParm.Value = "1"
                                    objNewParameter.Value = "1"
                                End If

                                If blnVisibility = False Then
                                    'OK, now we go through and read through the file and get the value, etc.
                                    'ALSO, THEY WANT US TO PRESERVE THE VALUES IN THE EXISTING METADATA/ROWS ETC.

                                    tmpParameter = GetParameter(strCurParmName, objNewParameter)

                                    objNewParameter.Value = tmpParameter.Value

                                    ' Reads as (Rows = "") = False. GetParameter sets Rows from
                                    ' its row count, "0" for scalars, so after a successful parse
                                    ' this branch is taken, and the metadata Rows is used only
                                    ' when Rows came back empty.
                                    If tmpParameter.Rows = "" = False Then
                                        objNewParameter.Rows = CType(tmpParameter.Rows, String)
                                    Else
                                        objNewParameter.Rows = tmpParm.Rows.ToString
                                    End If

                                    ' Loading a difference file marks every parameter found in it
                                    ' as modified.
                                    If enuCheckCompatibility = g_enuParameterCategory.AdjustmentParameterDifference Or enuCheckCompatibility = g_enuParameterCategory.BaseTaxTransferParameterDifference Or enuCheckCompatibility = g_enuParameterCategory.ControlParameterDifference Or enuCheckCompatibility = g_enuParameterCategory.VariantTaxTransferParameterDifference Then
                                        objNewParameter.Modified = "TRUE"
                                    End If

                                    objNewParameter.Hidden = False
                                    tmpParameter = Nothing
                                Else
                                    'The parameter is hidden.
                                    GetValue(strCurParmName, objNewParameter)
                                    objNewParameter.Hidden = True
                                End If

                            Else
                                'Here we bypass a parameter that we don't want or can't find.
                                If IsNothing(strBadParameters) Then strBadParameters = New StringCollection

                                ' The whole current line is kept, so the entry shows the name
                                ' together with the value written beside it, e.g. "sim.cpr -
                                ' OLDPARM 5".
                                strBadParameters.Add(strFileName & " - " & CurrentLine)

                                ' Only the name line is skipped here. The unknown parameter's
                                ' value lines follow, and the outer loop passes over them one by
                                ' one as long as they do not look like parameter lines.
                                GetNextLine()
                            End If

                        Else
                            ' if the current token is not a parameter, read the next token
                            GetNextLine()
                        End If

                        ' objNewParameter is declared outside the loop and keeps the last
                        ' parameter created, so these note checks apply to whichever known
                        ' parameter was read most recently.
                        If IsNothing(objNewParameter) = False Then
                            If IsNothing(CurrentLine) = False Then
                                If CurrentLine.Trim().StartsWith("# Source: ") Then
                                    ' The text after the first '#' has its first 9 characters, "
                                    ' Source: ", removed: "   # Source: Census" gives "Census".
                                    ' Source keeps any trailing spaces while SourceENG has them
                                    ' trimmed, and a second '#' in the note ends the text there.
                                    objNewParameter.Source = CurrentLine.Split(g_PoundDelim)(1).Remove(0, 9)
                                    objNewParameter.SourceENG = CurrentLine.Split(g_PoundDelim)(1).Remove(0, 9).Trim
                                    GetNextLine()
                                End If
                            End If
                        End If

                        If IsNothing(objNewParameter) = False Then
                            If IsNothing(CurrentLine) = False Then
                                If CurrentLine.Trim().StartsWith("# Source : ") Then
                                    ' The French note is "# Source : " with a space before the
                                    ' colon; removing 9 characters drops " Source :" and Trim
                                    ' removes the space after it. When the current line is another
                                    ' "# Source: " note instead, the English text is reused for
                                    ' SourceFRE.
                                    objNewParameter.SourceFRE = CurrentLine.Split(g_PoundDelim)(1).Remove(0, 9).Trim
                                    GetNextLine()
                                ElseIf CurrentLine.Trim().StartsWith("# Source: ") Then
                                    objNewParameter.SourceFRE = objNewParameter.SourceENG
                                End If
                            End If
                        End If

                        If IsNothing(objNewParameter) = False Then
                            If IsNothing(CurrentLine) = False Then
                                ' " Update: " is also 9 characters, so "  # Update: new rates"
                                ' gives "new rates".
                                If CurrentLine.Trim().StartsWith("# Update: ") Then
                                    objNewParameter.Update = CurrentLine.Split(g_PoundDelim)(1).Remove(0, 9)
                                    GetNextLine()
                                End If
                            End If
                        End If

                        'If it is CREATEPARMFILES, then we both values to 1.
                        If strCurParmName = "CREATEPARMFILES" Then
                            ' Repeated because GetParameter has replaced the copy's value with the
                            ' file's since the first assignment; only this later assignment
                            ' decides what the load keeps.
                            tmpParm.Value = "1"
                            objNewParameter.Value = "1"
                        End If

                        ' Validation formatting
                        If ((SPSM.g_blnEnableFormatCheckOnLoadingSim And (strFilePath = g_strSPSDPath)) Or (strFilePath <> g_strSPSDPath AndAlso IsNothing(CurrentLine) = False AndAlso CurrentLine.Trim() = "")) AndAlso IsNothing(objNewParameter) = False AndAlso strLastParmWithError <> objNewParameter.Name Then
                            ' Files from g_strSPSDPath are handled on any line when the setting is
                            ' on, other files only when the current line is blank. Either way a
                            ' parameter must have been read, and it must not be the last one
                            ' handled. Most blocks written by WriteChildNodes end with an empty
                            ' line, which is what lets this run for them.
                            ' ValidateParameter builds its own validator internally, so the
                            ' messages read from objParmValidator below come from a separate
                            ' instance.
                            If ParameterValidator.ValidateParameter(objNewParameter) = False Then
                                ' The same header and message pair is added to strFullError only
                                ' once, so repeated failures with identical text produce a single
                                ' line.
                                If InStr(strFullError, objParmValidator.ErrorMessageHeader & " - " & objParmValidator.ErrorMessage) <= 0 Then
                                    strFullError = strFullError & objParmValidator.ErrorMessageHeader & " - " & objParmValidator.ErrorMessage & vbNewLine
                                End If
                                ' Set in both outcomes, here and after formatting below, so it
                                ' names the last parameter validated and formatted, not only the
                                ' last failure. Blank lines later in the same block therefore do
                                ' not trigger a second pass.
                                strLastParmWithError = objNewParameter.Name
                                ' there was an error with the value, let's fix it ...'
                                If objNewParameter.ParmType = g_enuParmType.scalar Then
                                    ' Scalars are formatted even after a failed validation:
                                    ' strings through FormatString and non-flag doubles through
                                    ' FormatDouble with Width0 and Prec0, while flags, integers
                                    ' and other data types keep their text. Scalar Cols is "0"
                                    ' from the Parameter constructor, so FormatString only trims
                                    ' them.
                                    If objNewParameter.DataType = "string" Then
                                        ' ... STRING
                                        strFinalVal = ParameterFormatterOne.FormatString(objNewParameter)
                                        objNewParameter.Value = strFinalVal
                                    Else
                                        ' ... SCALAR
                                        If Not objNewParameter.IsFlag = "true" Then
                                            ' ... NOT_FLAG
                                            If objNewParameter.DataType.Trim().ToUpper() = "DOUBLE" Then
                                                ' ... DOUBLE
                                                strFinalVal = ParameterFormatterOne.FormatDouble("DOUBLE", objNewParameter.Value, Integer.Parse(objNewParameter.Width0), Integer.Parse(objNewParameter.Prec0))
                                                ' Integer.Parse needs Width0 and Prec0 to be plain
                                                ' integers; an empty width in the metadata raises an
                                                ' exception here that the outer catch reports,
                                                ' ending the load.
                                                objNewParameter.Value = strFinalVal
                                            End If
                                        End If
                                    End If
                                Else
                                    ' FormatVector returns the value unchanged, and parameters of
                                    ' unknown type match no case and keep their text as read.
                                    Select Case objNewParameter.ParmType
                                        Case g_enuParmType.lookup_slope
                                            strFinalVal = ParameterFormatterOne.FormatLookupSlope(objNewParameter)
                                            objNewParameter.Value = strFinalVal
                                        Case g_enuParmType.lookup_xy
                                            strFinalVal = ParameterFormatterOne.FormatLookupXY(objNewParameter)
                                            objNewParameter.Value = strFinalVal
                                        Case g_enuParmType.table
                                            strFinalVal = ParameterFormatterOne.FormatTable(objNewParameter)
                                            objNewParameter.Value = strFinalVal
                                        Case g_enuParmType.vector
                                            strFinalVal = ParameterFormatterOne.FormatVector(objNewParameter)
                                            objNewParameter.Value = strFinalVal
                                    End Select
                                End If
                            Else
                                ' there was no error


                                If objNewParameter.ParmType = g_enuParmType.scalar Then
                                    If objNewParameter.DataType = "string" Then
                                        ' ... STRING
                                        strFinalVal = ParameterFormatterOne.FormatString(objNewParameter)
                                        objNewParameter.Value = strFinalVal
                                    Else
                                        ' ... SCALAR
                                        If Not objNewParameter.IsFlag = "true" Then
                                            ' ... NOT_FLAG
                                            If objNewParameter.DataType.Trim().ToUpper() = "DOUBLE" Then
                                                ' ... DOUBLE
                                                strFinalVal = ParameterFormatterOne.FormatDouble("DOUBLE", objNewParameter.Value, Integer.Parse(objNewParameter.Width0), Integer.Parse(objNewParameter.Prec0))
                                                objNewParameter.Value = strFinalVal
                                            End If
                                        End If

                                    End If

                                Else
                                    Select Case objNewParameter.ParmType
                                        Case g_enuParmType.lookup_slope
                                            strFinalVal = ParameterFormatterOne.FormatLookupSlope(objNewParameter)
                                            objNewParameter.Value = strFinalVal
                                        Case g_enuParmType.lookup_xy
                                            strFinalVal = ParameterFormatterOne.FormatLookupXY(objNewParameter)
                                            objNewParameter.Value = strFinalVal
                                        Case g_enuParmType.table
                                            strFinalVal = ParameterFormatterOne.FormatTable(objNewParameter)
                                            objNewParameter.Value = strFinalVal
                                        Case g_enuParmType.vector
                                            strFinalVal = ParameterFormatterOne.FormatVector(objNewParameter)
                                            objNewParameter.Value = strFinalVal
                                    End Select
                                End If

                                ' Recorded on success as well, so the next blank line of this
                                ' block does not format the same parameter again.
                                strLastParmWithError = objNewParameter.Name

                            End If

                        End If
                    End While

                    ' clear the file and release handle
                    strcolBufferParmFile.Clear()
                    ' The buffer is released before the flag is cleared; from here on GetNextLine
                    ' reads from m_sr again.
                    strcolBufferParmFile = Nothing
                    ' GetNextLine reads the stream again, as GetScalarParameterValueFromFile needs.
                    m_blnBufferFlag = False

                    ' Compatibility path: in every category both branches do the same thing,
                    ' clearing the caller's collection and returning the uploaded copies, which
                    ' hold only the parameters found in the file. The version test matters only
                    ' for control files, where it decides whether g_strPrevSPSMVersion is
                    ' recorded.
                    If compatibility_check = True Then
                        If enuCheckCompatibility <> g_enuParameterCategory.Unknown Then

                            Select Case enuCheckCompatibility
                                Case g_enuParameterCategory.ControlParameter
                                    ' The file's version is read from its own CPRVER entry and
                                    ' compared numerically with strVersion, so "12.30" and "12.3"
                                    ' count as equal.
                                    objNewParameter = colUpLoadedParameters("CPRVER")
                                    If IsNothing(objNewParameter) OrElse (CultureSettings.MyIsNumeric(objNewParameter.Value) AndAlso CultureSettings.MyCdbl(objNewParameter.Value) <> CultureSettings.MyCdbl(strVersion)) Then
                                        ' Records the file's CPRVER when it differs numerically
                                        ' from strVersion. A file without CPRVER records nothing.
                                        If IsNothing(objNewParameter) = False Then g_strPrevSPSMVersion = objNewParameter.Value
                                        colParamCollection.Clear()
                                        colParamCollection = colUpLoadedParameters
                                        LoadParameterValuesFromFileV2 = True
                                        Exit Function
                                    Else
                                        colParamCollection.Clear()
                                        colParamCollection = colUpLoadedParameters
                                        LoadParameterValuesFromFileV2 = True
                                        Exit Function
                                    End If
                                Case g_enuParameterCategory.AdjustmentParameter
                                    objNewParameter = colUpLoadedParameters("APRVER")
                                    If IsNothing(objNewParameter) OrElse (CultureSettings.MyIsNumeric(objNewParameter.Value) AndAlso CultureSettings.MyCdbl(objNewParameter.Value) <> CultureSettings.MyCdbl(strVersion)) Then
                                        colParamCollection.Clear()
                                        colParamCollection = colUpLoadedParameters
                                        LoadParameterValuesFromFileV2 = True
                                        Exit Function
                                    Else
                                        colParamCollection.Clear()
                                        colParamCollection = colUpLoadedParameters
                                        LoadParameterValuesFromFileV2 = True
                                        Exit Function
                                    End If
                                Case g_enuParameterCategory.BaseTaxTransferParameter
                                    ' Base and variant files both carry their version in MPRVER,
                                    ' so the same lookup serves both cases.
                                    objNewParameter = colUpLoadedParameters("MPRVER")
                                    If IsNothing(objNewParameter) OrElse (CultureSettings.MyIsNumeric(objNewParameter.Value) AndAlso CultureSettings.MyCdbl(objNewParameter.Value) <> CultureSettings.MyCdbl(strVersion)) Then
                                        colParamCollection.Clear()
                                        colParamCollection = colUpLoadedParameters
                                        LoadParameterValuesFromFileV2 = True
                                    Else
                                        colParamCollection.Clear()
                                        colParamCollection = colUpLoadedParameters
                                        LoadParameterValuesFromFileV2 = True
                                    End If
                                    Exit Function
                                Case g_enuParameterCategory.VariantTaxTransferParameter
                                    objNewParameter = colUpLoadedParameters("MPRVER")
                                    If IsNothing(objNewParameter) OrElse (CultureSettings.MyIsNumeric(objNewParameter.Value) AndAlso CultureSettings.MyCdbl(objNewParameter.Value) <> CultureSettings.MyCdbl(strVersion)) Then
                                        colParamCollection.Clear()
                                        colParamCollection = colUpLoadedParameters
                                        LoadParameterValuesFromFileV2 = True
                                    Else
                                        colParamCollection.Clear()
                                        colParamCollection = colUpLoadedParameters
                                        LoadParameterValuesFromFileV2 = True
                                    End If
                                    Exit Function
                            End Select
                        End If
                    End If


                    'Bring in the values from the colUploaded Parameters collection to the Original one passed in.
                    Dim temp As Parameter
                    ' Outside the compatibility path, the caller's collection keeps every metadata
                    ' entry and receives only Value, Modified, Source and Update. Rows, SourceENG,
                    ' SourceFRE and Hidden stay on the uploaded copies. Every name here came from
                    ' the metadata, so Item finds it.
                    For Each temp In colUpLoadedParameters
                        ' Writes into the caller's existing Parameter objects, so anything else
                        ' holding those objects, such as a Simulation's collection, sees the new
                        ' values.
                        colParamCollection.Item(temp.Name).Value = colUpLoadedParameters.Item(temp.Name).Value
                        colParamCollection.Item(temp.Name).Modified = colUpLoadedParameters.Item(temp.Name).Modified
                        colParamCollection.Item(temp.Name).Source = colUpLoadedParameters.Item(temp.Name).Source
                        colParamCollection.Item(temp.Name).Update = colUpLoadedParameters.Item(temp.Name).Update
                    Next
                    ' Off the compatibility path, reached for every existing file parsed without
                    ' an unhandled exception, including files where no parameter was recognised.
                    LoadParameterValuesFromFileV2 = True
                    Exit Function
                End If
            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try

        End Function

#End Region

#Region "Function: GetScalarParameterValueFromFile"

        ''' <summary>Gets the value for the given parameter from the specified parameter file.</summary>
        ''' <param name="strFilePath">Path to file</param>
        ''' <param name="strFileName">Filename containing data to read</param>
        ''' <param name="strParameterName">Name of parameter to read from file</param>
        ''' <returns>The parameter value as a string</returns>
        ''' <remarks></remarks>
        Public Shared Function GetScalarParameterValueFromFile(ByVal strFilePath As String, ByVal strFileName As String, ByVal strParameterName As String) As String
            ' Opens the file directly, scans for the first parameter line named strParameterName,
            ' reads its value as a scalar through GetValue and closes the file; it returns "" when
            ' the name is absent. GetNextLine reads m_sr here only while m_blnBufferFlag is False,
            ' so this must not run during a buffered load.
            Dim objNewParameter As Parameter
            Dim strCurParmName As String

            Try
                CurrentLine = ""

                ' loop through the file reading the specified parameter value
                OpenFile(strFilePath & "\" & strFileName)
                GetNextLine()
                While IsNothing(CurrentLine) = False
                    If IsParameter() Then
                        strCurParmName = GetName()
                        If strCurParmName = strParameterName Then
                            objNewParameter = New Parameter
                            objNewParameter.Name = strCurParmName
                            objNewParameter.ParmType = g_enuParmType.scalar
                            ' GetValue cuts the name from the line and returns the text before any
                            ' '#', trimmed; for the free-text names it gathers the following lines
                            ' as well.
                            objNewParameter.Value = GetValue(strCurParmName, objNewParameter)

                            ' release the file
                            CloseFile()

                            Return (objNewParameter.Value)
                        End If
                    End If
                    GetNextLine()
                End While

                ' oops, we didn't find that parameter
                CloseFile()
                Return ""
            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try
        End Function
#End Region

#Region "Routine: CreateParameterCollection"

        ''' <summary>Read metadata for each parameter in category from XML into memory</summary>
        ''' <param name="objXMLParameterElement">XmlElement containing parameter from metadata file</param>
        ''' <param name="colParams">ParameterCollection to hold metadata</param>
        ''' <param name="strCategory">Parameter category enumeration</param>
        ''' <remarks>Although the Category is determined from the metadata file, a value can be passed in to automatically assign categories</remarks>
        Private Sub CreateParameterCollection(ByVal objXMLParameterElement As XmlElement, ByVal colParams As ParameterCollection, ByVal strCategory As String)
            ' Rebuilds colParams in place from the sibling parameter elements starting at
            ' objXMLParameterElement. Every parameter starts with an empty value, Rows "0" and the
            ' category converted from strCategory. A sibling that is not an element, such as an
            ' XML comment, fails the cast; the error is reported and the collection keeps the
            ' parameters added before it.
            Dim objNewParameter As Parameter

            Try

                '' get a fresh list of parameters for this simulation category
                If colParams.Count > 0 Then
                    colParams.Clear()
                End If

                While IsNothing(objXMLParameterElement) = False
                    ' GetAttribute returns "" for an absent attribute, so missing metadata arrives
                    ' as empty strings. The constructor then sets Cols from the type and uses the
                    ' cols attribute only for tables.
                    objNewParameter = New Parameter(objXMLParameterElement.GetAttribute("name"), _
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
                                                        CType(strCategory, g_enuParameterCategory), _
                                                        objXMLParameterElement.GetAttribute("rowclass"), _
                                                        objXMLParameterElement.GetAttribute("colclass"), _
                                                        objXMLParameterElement.GetAttribute("note"), _
                                                        objXMLParameterElement.GetAttribute("modified"))


                    ' Keyed by the untrimmed name attribute while the Parameter stores the trimmed
                    ' name, so a name written with surrounding spaces in the metadata is found
                    ' only under the spaced key.
                    colParams.Add(objXMLParameterElement.GetAttribute("name"), objNewParameter)

                    objXMLParameterElement = CType(objXMLParameterElement.NextSibling, XmlElement)
                End While
            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try
        End Sub

#End Region
#Region "Routine: OpenFile"
        Private Shared Sub OpenFile(ByVal strFullFileName As String)
            ' ISO-8859-1 maps each byte to one character, so accented labels and notes read here
            ' are written back unchanged by ParameterWriter, which uses the same encoding. The
            ' previous m_sr is not closed here, so callers pair each OpenFile with CloseFile.
            m_sr = New StreamReader(strFullFileName, System.Text.Encoding.GetEncoding("ISO8859-1"))
        End Sub
#End Region

#Region "Routine: CloseFile"
        Private Shared Sub CloseFile()
            m_sr.Close()
        End Sub
#End Region

#Region "Function: IsParameter - checks if the current token is a parameter"
        ''' <summary>
        ''' A parameter line has at least four characters, an upper-case letter first and letters or
        ''' digits in the next two. "CPRVER  3" qualifies; "# Source", "   UVAR" (indented), "12 34"
        ''' and "ABC" (three characters) do not.
        ''' </summary>
        Private Shared Function IsParameter() As Boolean
            If Not IsNothing(CurrentLine) Then      'Check if current input string is empty
                If CurrentLine.Length > 3 Then
                    If Char.IsUpper(CType(CurrentLine.Chars(0), Char)) Then
                        If Char.IsLetterOrDigit(CType(CurrentLine.Chars(1), Char)) Then
                            If Char.IsLetterOrDigit(CType(CurrentLine.Chars(2), Char)) Then
                                Return True
                            End If
                        End If
                    End If
                End If

                Return False
            Else
                Return False
            End If
        End Function
#End Region

#Region "Function: IsHeader - checks if the current token is a header"
        ''' <summary>
        ''' Section banners written by WriteChildNodes, both the "###" rule lines and the "## name
        ''' label" line, start with "##", so the free-text readers stop at the next section.
        ''' </summary>
        Private Shared Function IsHeader() As Boolean
            If Not IsNothing(CurrentLine) Then
                If CurrentLine.StartsWith("##") Then
                    Return True
                End If
            End If
            Return False
        End Function
#End Region

#Region "Function: ReadNextLine - reads the next line from the stream"
        Private Shared Function ReadNextLine() As String
            ' Reads the stream regardless of m_blnBufferFlag; ReadLine gives Nothing at the end of
            ' the file, which ends the reading loops.
            CurrentLine = m_sr.ReadLine()
            Return CurrentLine
        End Function
#End Region

#Region "Function: GetNextLine - gets the next token AND advances the stream pointer"
        Private Shared Function GetNextLine() As String
            ' The source depends on the flag: the stream, or the next buffered line, with Nothing
            ' once the buffer is used up so the end signal matches the stream's.
            If m_blnBufferFlag = False Then
                CurrentLine = ReadNextLine()

            Else
                If (intParmFileLinePos < strcolBufferParmFile.Count) Then
                    CurrentLine = strcolBufferParmFile.Item(intParmFileLinePos)
                    intParmFileLinePos += 1
                Else
                    CurrentLine = Nothing
                End If
            End If
            Return CurrentLine
        End Function
#End Region

#Region "Function: ClearCurrentLine - clears the current token (CurrentLine)"
        Private Shared Sub ClearCurrentLine()
            CurrentLine = ""
        End Sub
#End Region

#Region "Function: GetName"

        ''' <summary>Extracts the name of the parameter on the CurrentLine</summary>
        ''' <param></param>
        ''' <returns>Parameter name</returns>
        ''' <remarks></remarks>
        Private Shared Function GetName() As String
            ' Everything before the first space or tab; the line does not start with whitespace,
            ' because IsParameter accepted it.
            Return CurrentLine.Split(g_chararrayWhiteSpace)(0)
        End Function
#End Region

#Region "Function: GetValue"

        ''' <summary>Extracts the associated value of the parameter on the CurrentLine</summary>
        ''' <param></param>
        ''' <returns>Parameter value</returns>
        ''' <remarks></remarks>
        Private Shared Function GetValue(ByVal nametoken As String, ByVal objNewParameter As Parameter) As String
            ' Various Parameter formats and parameter types
            '       ControlParameters, section 500, section 505 - scalar values (int, double and logical)
            '       ControlParameters, section 500 - string values
            '       AdjustmentParameters, ALL SECTIONS - vector values (double and integer)
            '       ControlParameters, section 130, section 140 and section 505 - table values (double and integers)
            '       AdjustmentParameters, ALL SECTIONS - lookup slope values
            '       ControlParameters, section 505 - lookup xy values

            ' Constants
            Const fldRawValue As Integer = 0
            Const fldSpace As Integer = 1
            Const fldDelim As Integer = 2
            Const fldComment As Integer = 3

            Dim strScalarRT As StringCollection
            ' CR and LF, used both to trim line ends off multi-line values and to end them with
            ' exactly one CRLF.
            Dim ch() As Char = (Chr(13) + Chr(10)).ToCharArray
            Dim strRepeat As String
            Dim intRepeat As Integer
            ' Ideally get this from Meta Data ?
            Dim intRows As Integer
            Dim intCols As Integer
            '

            Try
                ' purge the name token from CurrentLine
                CurrentLine = CurrentLine.Remove(0, nametoken.Length)

                ' CurrentLine now starts just after the name. For scalars the value is the text
                ' before the first '#', trimmed: "TAXRATE     0.25   # rate" gives "0.25". For
                ' vectors, tables and lookups that same text is the row count.
                Select Case objNewParameter.ParmType
                    Case g_enuParmType.scalar

                        Select Case nametoken
                            ' These names hold free text spread over several lines. The text on
                            ' the name line and every following line up to the next parameter
                            ' line, "##" header, or source or update note are joined with line
                            ' breaks. Example: "UVAR" followed by lines "a" and "b" gives "a" CRLF
                            ' "b" CRLF. An empty name line adds nothing, so the value then starts
                            ' at the next line.
                            Case "ALGDESC", "XTSPEC", "UVAR", "ASCVARS", "OUTMRSVARS", "INPMRSVARS", "SASVARS", "SELSPEC"
                                strRepeat = CurrentLine.TrimStart().Split(g_PoundDelim)(fldRawValue).Trim()
                                ' Text on the name line itself, if any, becomes the first line of
                                ' the value.
                                If strRepeat <> "" Then
                                    strRepeat = strRepeat + New String(ch)
                                End If

                                CurrentLine = GetNextLine()
                                ' The line that stops the loop stays in CurrentLine for the
                                ' caller, so the next parameter or note is not lost.
                                While IsNothing(CurrentLine) = False AndAlso IsParameter() = False AndAlso IsHeader() = False AndAlso Not CurrentLine.Trim().StartsWith("# Source") AndAlso Not CurrentLine.Trim().StartsWith("# Update: ")
                                    ' Continuation lines are kept as written, including leading
                                    ' spaces and any '#'.
                                    strRepeat = strRepeat & CurrentLine + System.Environment.NewLine
                                    GetNextLine()
                                End While
                                ' Trimming every trailing CR and LF and then adding back one CRLF
                                ' drops blank lines at the end, so a value with any text ends with
                                ' exactly one line break.
                                strRepeat = strRepeat.TrimEnd(ch)

                                If strRepeat <> "" Then
                                    strRepeat = strRepeat + New String(ch)
                                End If

                            Case Else

                                ' A single-line value; the next line is read so CurrentLine is
                                ' left on the line after the parameter.
                                strRepeat = CurrentLine.TrimStart().Split(g_PoundDelim)(fldRawValue).Trim()
                                GetNextLine()


                        End Select

                    Case g_enuParmType.vector
                        'Get strRows value and strMax
                        strRepeat = CurrentLine.TrimStart().Split(g_PoundDelim)(fldRawValue).Trim()

                        ' CInt requires a row count here; text that is not a number throws, the
                        ' message is shown, and the function returns Nothing.
                        intRows = CInt(strRepeat)
                        objNewParameter.Rows = strRepeat.Trim
                        strRepeat = ""
                        ' Each of the next intRows lines holds one element. Rows "3" followed by "
                        ' 1.0", " 2.0" and " 3.0" gives "1.0,2.0,3.0". If the file ends early
                        ' CurrentLine is Nothing and Trim throws, which the catch reports.
                        For intRepeat = 0 To intRows - 1
                            GetNextLine()
                            CurrentLine = CurrentLine.Trim()
                            If strRepeat.Length = 0 Then
                                strRepeat = CurrentLine
                            Else
                                strRepeat = strRepeat + g_CommaDelim + CurrentLine
                            End If
                        Next intRepeat
                        ' get next token
                        GetNextLine()

                    Case g_enuParmType.table, _
                        g_enuParmType.lookup_xy, _
                        g_enuParmType.lookup_slope
                        'Get strRows 
                        strRepeat = CurrentLine.TrimStart().Split(g_PoundDelim)(fldRawValue).Trim()

                        intRows = CInt(strRepeat)
                        ' Cols comes from the metadata copy: the table's cols attribute, or "3"
                        ' for both lookup types.
                        intCols = CInt(objNewParameter.Cols)
                        objNewParameter.Rows = strRepeat.Trim
                        strRepeat = ""
                        For intRepeat = 0 To intRows - 1
                            GetNextLine()
                            CurrentLine = CurrentLine.Trim()
                            ' Each pass takes the text before the first space and trims the rest,
                            ' so runs of spaces between cells do not produce empty cells: "  10
                            ' 20 30" with Cols 3 gives "10,20,30". A row with fewer cells than
                            ' Cols adds empty cells, so "5" with Cols 2 gives "5,".
                            For intColVal As Integer = 0 To intCols - 1
                                If strRepeat.Length = 0 Then
                                    strRepeat = strRepeat + CurrentLine.Split(g_SpaceDelim)(fldRawValue)
                                    CurrentLine = CurrentLine.Remove(0, CurrentLine.Split(g_SpaceDelim)(fldRawValue).Length).Trim()
                                ElseIf strRepeat.EndsWith(g_SemiColonDelim) Then
                                    ' After a row's closing ';' the next cell starts without a
                                    ' comma, so the rows "1 2" and "3 4" build "1,2;3,4;" before
                                    ' the trim below.
                                    strRepeat = strRepeat + CurrentLine.Split(g_SpaceDelim)(fldRawValue)
                                    CurrentLine = CurrentLine.Remove(0, CurrentLine.Split(g_SpaceDelim)(fldRawValue).Length).Trim()
                                Else
                                    strRepeat = strRepeat + g_CommaDelim + CurrentLine.Split(g_SpaceDelim)(fldRawValue)
                                    CurrentLine = CurrentLine.Remove(0, CurrentLine.Split(g_SpaceDelim)(fldRawValue).Length).Trim()
                                End If

                            Next intColVal
                            strRepeat = strRepeat & g_SemiColonDelim
                        Next intRepeat
                        ' Drops the trailing ';' left by the last row.
                        strRepeat = strRepeat.TrimEnd(g_SemiColonDelim)
                        ' get next token
                        GetNextLine()

                End Select
                Return strRepeat

            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try
        End Function
#End Region

#Region "Function: GetParamter"

        ''' <summary>Extracts the associated value of the parameter on the CurrentLine</summary>
        ''' <param></param>
        ''' <returns>Parameter value</returns>
        ''' <remarks></remarks>
        Private Shared Function GetParameter(ByVal nametoken As String, ByVal objNewParameter As Parameter) As Parameter
            ' Various Parameter formats and parameter types
            '       ControlParameters, section 500, section 505 - scalar values (int, double and logical)
            '       ControlParameters, section 500 - string values
            '       AdjustmentParameters, ALL SECTIONS - vector values (double and integer)
            '       ControlParameters, section 130, section 140 and section 505 - table values (double and integers)
            '       AdjustmentParameters, ALL SECTIONS - lookup slope values
            '       ControlParameters, section 505 - lookup xy values

            ' Constants
            Const fldRawValue As Integer = 0
            Const fldSpace As Integer = 1
            Const fldDelim As Integer = 2
            Const fldComment As Integer = 3

            ' Same line-by-line parsing as GetValue, but the value comes back in a new Parameter
            ' whose Rows and Cols are the counts used, both "0" for scalars. The passed-in
            ' parameter's Rows is also set for vector, table and lookup types, as GetValue does.
            Dim objParameter As New Parameter

            Dim strScalarRT As StringCollection
            Dim ch() As Char = (Chr(13) + Chr(10)).ToCharArray
            Dim strRepeat As String
            Dim intRepeat As Integer
            ' Ideally get this from Meta Data ?
            Dim intRows As Integer
            Dim intCols As Integer
            '

            Try
                ' purge the name token from CurrentLine
                CurrentLine = CurrentLine.Remove(0, nametoken.Length)

                'This dude populates the value object in the Parameter class either with 1 number or a lot of numbers.
                Select Case objNewParameter.ParmType
                    Case g_enuParmType.scalar

                        Select Case nametoken
                            Case "ALGDESC", "XTSPEC", "UVAR", "ASCVARS", "OUTMRSVARS", "INPMRSVARS", "SASVARS", "SELSPEC"
                                strRepeat = CurrentLine.TrimStart().Split(g_PoundDelim)(fldRawValue).Trim()
                                If strRepeat <> "" Then
                                    strRepeat = strRepeat + New String(ch)
                                End If

                                CurrentLine = GetNextLine()
                                While IsNothing(CurrentLine) = False AndAlso IsParameter() = False AndAlso IsHeader() = False AndAlso Not CurrentLine.Trim().StartsWith("# Source") AndAlso Not CurrentLine.Trim().StartsWith("# Update: ")
                                    strRepeat = strRepeat & CurrentLine + System.Environment.NewLine
                                    GetNextLine()
                                End While
                                strRepeat = strRepeat.TrimEnd(ch)

                                If strRepeat <> "" Then
                                    strRepeat = strRepeat + New String(ch)
                                End If

                            Case Else

                                strRepeat = CurrentLine.TrimStart().Split(g_PoundDelim)(fldRawValue).Trim()
                                GetNextLine()


                        End Select

                    Case g_enuParmType.vector
                        'Get strRows value and strMax
                        strRepeat = CurrentLine.TrimStart().Split(g_PoundDelim)(fldRawValue).Trim()

                        intRows = CInt(strRepeat)
                        objNewParameter.Rows = strRepeat.Trim
                        strRepeat = ""
                        For intRepeat = 0 To intRows - 1
                            GetNextLine()
                            CurrentLine = CurrentLine.Trim()
                            If strRepeat.Length = 0 Then
                                strRepeat = CurrentLine
                            Else
                                strRepeat = strRepeat + g_CommaDelim + CurrentLine
                            End If
                        Next intRepeat
                        ' get next token
                        GetNextLine()

                    Case g_enuParmType.table, _
                        g_enuParmType.lookup_xy, _
                        g_enuParmType.lookup_slope
                        'Get strRows 
                        strRepeat = CurrentLine.TrimStart().Split(g_PoundDelim)(fldRawValue).Trim()

                        intRows = CInt(strRepeat)
                        intCols = CInt(objNewParameter.Cols)
                        objNewParameter.Rows = strRepeat.Trim
                        strRepeat = ""
                        For intRepeat = 0 To intRows - 1
                            GetNextLine()
                            CurrentLine = CurrentLine.Trim()
                            For intColVal As Integer = 0 To intCols - 1
                                If strRepeat.Length = 0 Then
                                    strRepeat = strRepeat + CurrentLine.Split(g_SpaceDelim)(fldRawValue)
                                    CurrentLine = CurrentLine.Remove(0, CurrentLine.Split(g_SpaceDelim)(fldRawValue).Length).Trim()
                                ElseIf strRepeat.EndsWith(g_SemiColonDelim) Then
                                    strRepeat = strRepeat + CurrentLine.Split(g_SpaceDelim)(fldRawValue)
                                    CurrentLine = CurrentLine.Remove(0, CurrentLine.Split(g_SpaceDelim)(fldRawValue).Length).Trim()
                                Else
                                    strRepeat = strRepeat + g_CommaDelim + CurrentLine.Split(g_SpaceDelim)(fldRawValue)
                                    CurrentLine = CurrentLine.Remove(0, CurrentLine.Split(g_SpaceDelim)(fldRawValue).Length).Trim()
                                End If

                            Next intColVal
                            strRepeat = strRepeat & g_SemiColonDelim
                        Next intRepeat
                        strRepeat = strRepeat.TrimEnd(g_SemiColonDelim)
                        ' get next token
                        GetNextLine()

                End Select

                ' intRows and intCols stay 0 for scalars, since they are assigned only in the
                ' vector and table branches.
                With objParameter
                    .Rows = CStr(intRows)
                    .Cols = CStr(intCols)
                    .Value = strRepeat
                End With

                Return objParameter

            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try
        End Function
#End Region

    End Class
#End Region

#Region "Subclass: Parameter Writer"


    Public Class ParameterWriter
        ''' <summary>
        ''' The metadata hierarchies that fix section order and layout are read from this
        ''' simulation's ParameterMetaData on every save.
        ''' </summary>
        Private objParentSimulation As Simulation

        Public Sub New(ByVal simulation As [Simulation])
            Me.objParentSimulation = simulation
        End Sub

#Region "Routine: SaveParametersToFile"

        ''' <summary>Sends the current parameter collection to an external parameter file</summary>
        ''' <param name="strFilePath">Path the file will be saved at.</param>
        ''' <param name="strFileName">Name of file to save parameters to.</param>
        ''' <param name="colParamCollection">ParameterCollection to send.</param>
        ''' <param name="param_category">Category of parameter collection.</param>
        ''' <remarks></remarks>
        Public Sub SaveParametersToFile(ByVal strFilePath As String, ByVal strFileName As String, ByVal colParamCollection As ParameterCollection, ByVal param_category As g_enuParameterCategory)
            ' Writes colParamCollection to a text file in the order set by the category's
            ' hierarchy in the metadata, replacing any existing file. Nothing is written when the
            ' file is read-only, or its folder is missing or read-only; each of those cases shows
            ' its own message box.
            Dim objXMLElement As XmlElement

            Try


                If IsNothing(colParamCollection) Then
                    Exit Sub
                End If

                ' get the hierarchy for the simulation
                Select Case param_category
                    ' Only the four main categories have hierarchies. Any other category leaves
                    ' objXMLElement Nothing, the statement after the Select throws, and the catch
                    ' reports it before any file is opened.
                    Case g_enuParameterCategory.ControlParameter
                        objXMLElement = CType(objParentSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("control_hierarchy").Item(0), XmlElement)

                    Case g_enuParameterCategory.AdjustmentParameter
                        objXMLElement = CType(objParentSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("adjustment_hierarchy").Item(0), XmlElement)

                    Case g_enuParameterCategory.BaseTaxTransferParameter
                        objXMLElement = CType(objParentSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("standard_model_hierarchy").Item(0), XmlElement)

                    Case g_enuParameterCategory.VariantTaxTransferParameter
                        objXMLElement = CType(objParentSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("alternate_model_hierarchy").Item(0), XmlElement)
                End Select
                ' Writing starts at the first child of the hierarchy element.
                objXMLElement = CType(objXMLElement.ChildNodes(0), XmlElement)

                ' And, not AndAlso, so both checks run and both may show their message boxes.
                If IsFileReadonly(strFilePath & "\" & strFileName) = False And IsFolderReadonly(strFilePath & "\" & strFileName) = False Then
                    Dim sw As StreamWriter
                    ' False means overwrite, not append. ISO-8859-1 matches the reader, so
                    ' characters outside ASCII survive a read-and-save round trip.
                    sw = New StreamWriter(strFilePath & "\" & strFileName, False, System.Text.Encoding.GetEncoding("ISO8859-1"))

                    ' write the parameters for each section to the file
                    WriteChildNodes(sw, objXMLElement, colParamCollection)

                    ' close the parameter file
                    sw.Flush()
                    sw.Close()
                End If

            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            Finally
            End Try
        End Sub

#End Region

#Region "Routine: WriteChildNodes"

        ''' <summary>Writes the parameter and its specifications to the parameter file</summary>
        ''' <param name="sw">StreamWriter object to access the parameter data file</param>
        ''' <param name="objXMLElement">XMLElement containing the metadata needed to write the parameter to the file</param>
        ''' <remarks></remarks>
        Private Sub WriteChildNodes(ByVal sw As StreamWriter, ByVal objXMLElement As XmlElement, ByVal colParamCollection As ParameterCollection)
            ' Walks one level of the hierarchy and recurses into child elements, writing a banner
            ' for each section element and a block for each other element whose name attribute is
            ' in colParamCollection. Names the collection does not hold produce no output, but
            ' their child elements are still visited.
            Dim objNewParameter As Parameter
            Dim strSourceNotes As String = ""
            Dim intValues() As String
            Dim intValCount, intColCount, intParmRows As Integer
            Dim aryintWidthValues(), aryintPrecValues() As Integer
            ' A section is written as an empty line, "###", "## " with the section's name and
            ' label, "###" and another empty line; IsHeader recognises these lines when the file
            ' is read back.
            Dim xlinebreak As String = "###"
            Dim linebreak As String = "## "
            Dim tmpstr As String
            Dim tmpsplitstr() As String
            ReDim aryintWidthValues(3)
            ReDim aryintPrecValues(3)

            Dim parmline As String = "", fillerline As String = "", strDelimIn As String = ""
            Dim tmpstr2 As String = ""
            Dim strParmLine As String

            Try
                Dim i2, i3 As Integer
                Dim t1() As Char


                ' Ends when NextSibling returns Nothing after the last element at this level.
                While IsNothing(objXMLElement) = False
                    If objXMLElement.Name = "section" Then
                        ' write a line break and section header to the file
                        sw.WriteLine(strSourceNotes)
                        sw.WriteLine(xlinebreak)
                        tmpstr = linebreak & objXMLElement.GetAttribute("name") & " " & objXMLElement.GetAttribute("label")
                        sw.WriteLine(tmpstr)
                        sw.WriteLine(xlinebreak)
                        sw.WriteLine(strSourceNotes)
                    Else
                        ' write the parameter header
                        'get parameter name
                        tmpstr = objXMLElement.GetAttribute("name")
                        ' declare and if needed, create the Parameter object holding this parameter's info
                        objNewParameter = CType(colParamCollection(tmpstr), Parameter)

                        ' Values are changed on the collection's own Parameter objects before
                        ' writing, so the file-name rewrites below persist in memory as well as in
                        ' the file.
                        If IsNothing(objNewParameter) = False Then
                            Select Case objNewParameter.ParmType
                                Case g_enuParmType.scalar
                                    ' this is the current value we are writing in parameter file
                                    ' test its value and type 
                                    ' if this is OUTTBL, don't overwrite user input
                                    If tmpstr = "OUTTBL" Then objNewParameter.Value = "" & Converter.m_SimToConvert.Name & ".tbl"
                                    ' OUTTBL, just above, is set to the converted simulation's
                                    ' name plus .tbl whether or not it had a value. These names
                                    ' are rewritten only when they already hold a non-blank value,
                                    ' so a blank stays blank; with a simulation named base,
                                    ' INPVARMPR becomes base_V.mpr.
                                    If tmpstr = "INPAPR" Or tmpstr = "OUTAPR" Then
                                        If objNewParameter.Value.Trim <> "" Then objNewParameter.Value = "" & Converter.m_SimToConvert.Name & ".apr"
                                    End If
                                    If tmpstr = "INPVARMPR" Or tmpstr = "OUTVARMPR" Then
                                        If objNewParameter.Value.Trim <> "" Then objNewParameter.Value = "" & Converter.m_SimToConvert.Name & "_V.mpr"
                                    End If
                                    If tmpstr = "INPBASMPR" Or tmpstr = "OUTBASMPR" Then
                                        If objNewParameter.Value.Trim <> "" Then objNewParameter.Value = "" & Converter.m_SimToConvert.Name & "_B.mpr"
                                    End If
                                    If tmpstr = "OUTCPR" Then
                                        If objNewParameter.Value.Trim <> "" Then objNewParameter.Value = "" & Converter.m_SimToConvert.Name & ".cpr"
                                    End If
                                    If tmpstr = "OUTLOG" Then
                                        If objNewParameter.Value.Trim <> "" Then objNewParameter.Value = "" & Converter.m_SimToConvert.Name & ".log"
                                    End If
                                    If tmpstr = "OUTVARMRS" Then
                                        If objNewParameter.Value.Trim <> "" Then objNewParameter.Value = "" & Converter.m_SimToConvert.Name & ".mrs"
                                    End If
                                    If tmpstr = "OUTASC" Then
                                        If objNewParameter.Value.Trim <> "" Then objNewParameter.Value = "" & Converter.m_SimToConvert.Name & ".prn"
                                    End If
                                    ' declare the temporary holder for the Parameter specification
                                    Select Case tmpstr
                                        Case "ALGDESC", "XTSPEC", "UVAR", "ASCVARS", "OUTMRSVARS", "INPMRSVARS", "SASVARS", "SELSPEC"
                                            ' Free-text block: the name padded to 12 characters,
                                            ' blank filler, " # " and the label on one line, then
                                            ' the value on the following lines.
                                            strParmLine = objNewParameter.Name.PadRight(12, g_SpaceDelim) + "                     " + " # " + objNewParameter.Label
                                            sw.WriteLine(strParmLine)
                                            ' The value from GetValue already ends in CRLF, so
                                            ' WriteLine leaves an empty line after it; that blank
                                            ' line is what ends the block when it is read back.
                                            strParmLine = objNewParameter.Value
                                            sw.WriteLine(strParmLine)

                                            If objNewParameter.Source.Length > 0 Then
                                                sw.WriteLine("                                  # Source: " + objNewParameter.Source)
                                            End If
                                            If objNewParameter.Update.Length > 0 Then
                                                sw.WriteLine("                                  # Update: " + objNewParameter.Update)
                                            End If
                                        ' Description lines put the value beside the name with no
                                        ' label, so the text after the name is read back as the
                                        ' whole value, up to any '#'.
                                        Case "CPRDESC", "APRDESC"
                                            strParmLine = objNewParameter.Name.PadRight(12, g_SpaceDelim) + " " + objNewParameter.Value
                                            sw.WriteLine(strParmLine)
                                            If objNewParameter.Source.Length > 0 Then
                                                sw.WriteLine("                                  # Source: " + objNewParameter.Source)
                                            End If
                                            If objNewParameter.Update.Length > 0 Then
                                                sw.WriteLine("                                  # Update: " + objNewParameter.Update)
                                            End If
                                            sw.WriteLine(strSourceNotes)
                                        Case Else
                                            ' Name padded to 12, a space, the value right-aligned
                                            ' in 8 characters, then 13 spaces, "# " and the label:
                                            ' TAXRATE with 0.25 gives "TAXRATE     " + " " + "
                                            ' 0.25" + 13 spaces + "# label". A value longer than 8
                                            ' characters is not cut and pushes the label right.
                                            strParmLine = objNewParameter.Name.PadRight(12, g_SpaceDelim) + " " + objNewParameter.Value.PadLeft(8, g_SpaceDelim) + "# ".PadLeft(15, g_SpaceDelim) + objNewParameter.Label
                                            sw.WriteLine(strParmLine)
                                            If objNewParameter.Source.Length > 0 Then
                                                sw.WriteLine("                                  # Source: " + objNewParameter.Source)
                                            End If
                                            If objNewParameter.Update.Length > 0 Then
                                                sw.WriteLine("                                  # Update: " + objNewParameter.Update)
                                            End If

                                            sw.WriteLine(strSourceNotes)
                                    End Select
                                Case g_enuParmType.vector
                                    ' strVal is the value we are evaluating
                                    intParmRows = CInt(objNewParameter.Rows)
                                    ' CInt requires numeric Width0 and Prec0 in the metadata for
                                    ' every vector, whatever its data type.
                                    aryintWidthValues(0) = CInt(objNewParameter.Width0)
                                    aryintPrecValues(0) = CInt(objNewParameter.Prec0)
                                    'reverse the algorithm--fill us up with the parm line
                                    intValues = objNewParameter.Value.Split(g_CommaDelim)
                                    'adjust for index "sloppiness"
                                    If intValues.Length <> intParmRows * CInt(objNewParameter.Cols) Then
                                        ' Vector Cols is "1", so when the value holds more
                                        ' elements than Rows, all are written and the row count is
                                        ' raised to match: Rows "3" with five elements writes 5.
                                        If intValues.Length > intParmRows * CInt(objNewParameter.Cols) Then
                                            intParmRows = CInt(intValues.Length / CInt(objNewParameter.Cols))
                                        End If
                                    End If
                                    strParmLine = objNewParameter.Name.PadRight(12, g_SpaceDelim) + " " + intParmRows.ToString.PadRight(20, g_SpaceDelim) + " # " + objNewParameter.Label
                                    sw.WriteLine(strParmLine)
                                    ' Each element is split at '.' and its fraction padded with
                                    ' zeros to Prec0; a double without a fraction gets '.' and
                                    ' Prec0 zeros. With Width0 8 and Prec0 2, "3.5" is written as
                                    ' "    3.50" and "4" as "    4.00". PadRight never shortens,
                                    ' so "3.14159" keeps all five decimals.
                                    For i2 = 0 To intParmRows - 1
                                        t1 = New Char() {"."c}
                                        tmpstr = intValues(i2).Split(t1)(0)
                                        t1 = New Char() {"."c}
                                        If intValues(i2).Split(t1).Length = 2 Then
                                            tmpstr2 = "." + intValues(i2).Split(t1)(1).PadRight(aryintPrecValues(0), "0"c)
                                        Else
                                            If objNewParameter.DataType = "double" Then
                                                If aryintPrecValues(0) > 0 Then
                                                    tmpstr2 = "." + String.Empty.PadRight(aryintPrecValues(0), "0"c)
                                                End If
                                            End If
                                        End If
                                        ' The leading space keeps at least one blank before each
                                        ' value; PadLeft then right-aligns it to the width and
                                        ' never cuts a longer value.
                                        fillerline = (" " & tmpstr & tmpstr2).PadLeft(aryintWidthValues(0))
                                        tmpstr2 = ""
                                        'Fill up each object with the appropriate string
                                        sw.WriteLine(fillerline.PadLeft(aryintWidthValues(0)))
                                    Next i2
                                    If objNewParameter.Source.Length > 0 Then
                                        sw.WriteLine("                                  # Source: " + objNewParameter.Source)
                                    End If
                                    If objNewParameter.Update.Length > 0 Then
                                        sw.WriteLine("                                  # Update: " + objNewParameter.Update)
                                    End If
                                    sw.WriteLine(strSourceNotes)
                                Case g_enuParmType.table, _
                                     g_enuParmType.lookup_xy, _
                                     g_enuParmType.lookup_slope
                                    ' strVal is the value we are evaluating
                                    intParmRows = CInt(objNewParameter.Rows)
                                    ' All six width and precision attributes go through CInt, so
                                    ' they must be numeric in the metadata for tables as well,
                                    ' even though plain tables use only Width0 and Prec0.
                                    intColCount = CInt(objNewParameter.Cols)

                                    aryintWidthValues(0) = CInt(objNewParameter.Width0)
                                    aryintWidthValues(1) = CInt(objNewParameter.Width1)
                                    aryintWidthValues(2) = CInt(objNewParameter.Width2)
                                    aryintPrecValues(0) = CInt(objNewParameter.Prec0)
                                    aryintPrecValues(1) = CInt(objNewParameter.Prec1)
                                    aryintPrecValues(2) = CInt(objNewParameter.Prec2)

                                    ' One trailing ';' is dropped so the split does not produce an
                                    ' empty last row.
                                    If objNewParameter.Value.EndsWith(";") = True And objNewParameter.Value.Length > 0 Then
                                        strDelimIn = objNewParameter.Value.Substring(0, objNewParameter.Value.Length - 1).ToString
                                    Else
                                        strDelimIn = objNewParameter.Value.ToString
                                    End If
                                    'reverse the algorithm--fill us up with the parm line
                                    intValues = strDelimIn.Split(g_SemiColonDelim)
                                    'adjust for index "sloppiness"
                                    If intParmRows <> intValues.Length Then
                                        ' We only have an ADDITIONAL line of sloppiness in tables.
                                        strParmLine = objNewParameter.Name.PadRight(12, g_SpaceDelim) + " " + intValues.Length.ToString.PadRight(20, g_SpaceDelim) + " # " + objNewParameter.Label
                                    Else
                                        strParmLine = objNewParameter.Name.PadRight(12, g_SpaceDelim) + " " + objNewParameter.Rows.PadRight(20, g_SpaceDelim) + " # " + objNewParameter.Label
                                    End If
                                    ' The row count written is the number of rows actually in the
                                    ' value when it differs from Rows: Rows "3" with four
                                    ' ';'-separated rows writes 4, so the count the reader sees
                                    ' matches the lines that follow.
                                    sw.WriteLine(strParmLine)
                                    For i2 = 0 To intValues.Length - 1
                                        ' We start with the W-G-R-B contained in intValues.

                                        ' We are converting W-C1-C2-C3-R-B to WGR-R-B !!!!!
                                        t1 = New Char() {CType(g_CommaDelim, Char)}
                                        ' Each row's cells are split on commas; the row is written
                                        ' with three leading spaces and one field per column of
                                        ' Cols.
                                        tmpsplitstr = intValues(i2).Split(t1)
                                        ' We end up with a string array that is filled with W-C1-C2-C3
                                        ' then the next one is row 2, etc.
                                        sw.Write("   ")
                                        ' Tables use Width0 and Prec0 for every column; lookups
                                        ' use the width and precision of the column index and add
                                        ' 2 to the field width. A lookup cell holding
                                        ' g_LookupUnknown is written as it stands.
                                        For i3 = 0 To intColCount - 1
                                            ' Here's what we get, sort of reverse the algo
                                            ' the numbers to the right of the decimal are end up 
                                            ' in the 2nd element of array.
                                            If objNewParameter.ParmType = g_enuParmType.table Then
                                                tmpstr = tmpsplitstr(i3).Split(New Char() {CType(".", Char)})(0)
                                                If tmpsplitstr(i3).Split(New Char() {CType(".", Char)}).Length = 2 Then
                                                    tmpstr2 = "." + tmpsplitstr(i3).Split(New Char() {CType(".", Char)})(1).PadRight(aryintPrecValues(0), "0"c)
                                                Else
                                                    If objNewParameter.DataType = "double" Then
                                                        If aryintPrecValues(0) > 0 Then
                                                            tmpstr2 = "." + String.Empty.PadRight(aryintPrecValues(0), "0"c)
                                                        End If
                                                    End If
                                                End If
                                                fillerline = (" " & tmpstr & tmpstr2).PadLeft(aryintWidthValues(0))
                                                tmpstr2 = ""
                                                parmline = fillerline.PadLeft(aryintWidthValues(0))
                                                sw.Write(parmline.PadLeft(aryintWidthValues(0)))
                                            Else
                                                If tmpsplitstr(i3) <> g_LookupUnknown Then
                                                    tmpstr = tmpsplitstr(i3).Split(New Char() {CType(".", Char)})(0)
                                                    If tmpsplitstr(i3).Split(New Char() {CType(".", Char)}).Length = 2 Then
                                                        tmpstr2 = "." + tmpsplitstr(i3).Split(New Char() {CType(".", Char)})(1).PadRight(aryintPrecValues(i3), "0"c)
                                                    Else
                                                        If objNewParameter.DataType = "double" Then
                                                            If aryintPrecValues(i3) > 0 Then
                                                                tmpstr2 = "." + String.Empty.PadRight(aryintPrecValues(i3), "0"c)
                                                            End If
                                                        End If
                                                    End If
                                                Else
                                                    tmpstr = tmpsplitstr(i3)
                                                    tmpstr2 = ""
                                                End If
                                                ' A lookup cell "0.5" with width 8 and precision 2
                                                ' becomes " 0.50", right-aligned to 8 and then to
                                                ' 10, so it takes ten characters.
                                                fillerline = (" " & tmpstr & tmpstr2).PadLeft(aryintWidthValues(i3))
                                                tmpstr2 = ""
                                                parmline = fillerline.PadLeft(aryintWidthValues(i3) + 2)
                                                sw.Write(parmline.PadLeft(aryintWidthValues(i3) + 2))
                                            End If
                                        Next i3
                                        sw.WriteLine()
                                    Next i2
                                    If objNewParameter.Source.Length > 0 Then
                                        sw.WriteLine("                                  # Source: " + objNewParameter.Source)
                                    End If
                                    If objNewParameter.Update.Length > 0 Then
                                        sw.WriteLine("                                  # Update: " + objNewParameter.Update)
                                    End If
                                    sw.WriteLine(strSourceNotes)
                            End Select
                        End If
                    End If

                    ' Children are written after the element itself, so a section's banner comes
                    ' before the parameters and subsections it contains.
                    If objXMLElement.HasChildNodes Then
                        WriteChildNodes(sw, CType(objXMLElement.ChildNodes.Item(0), XmlElement), colParamCollection)
                    End If
                    ' Siblings are cast to XmlElement; a comment or text node between elements
                    ' fails the cast, and the catch stops the write there, leaving a partly
                    ' written file.
                    objXMLElement = CType(objXMLElement.NextSibling, XmlElement)
                End While
            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try
        End Sub
#End Region

    End Class

#End Region

#Region "Subclass: ParameterCollection"

    ' ParameterCollection Class
    Public Class ParameterCollection : Inherits NameObjectCollectionBase

        ''' <summary>
        ''' Built on NameObjectCollectionBase with its default constructor, so keys are compared
        ''' without regard to case, and the indexer returns Nothing for a name that is not present.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub Add(ByVal name As String, ByVal objParam As Parameter)
            MyBase.BaseAdd(name, objParam)
        End Sub

        Public Sub Clear()
            MyBase.BaseClear()
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Parameter
            Get
                Return CType(MyBase.BaseGet(name), Parameter)
            End Get
        End Property

        ''' <summary>
        ''' VB's For Each uses this public GetEnumerator, so loops over a ParameterCollection see
        ''' Parameter objects; the base class's own IEnumerable enumerates the keys instead.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator
            Return MyBase.BaseGetAllValues().GetEnumerator()
        End Function

        Public Sub Remove(ByVal name As String)
            MyBase.BaseRemove(name)
        End Sub

    End Class
#End Region

#Region "Class: Parameter"

    ''' <summary>
    ''' One parameter's metadata and value, all held as text except the type and category. Rows is
    ''' filled when a value is read from a file; Cols is fixed by the metadata constructor from the
    ''' type.
    ''' </summary>
    Public Class Parameter
        ' private data declarations
        Private strName As String
        Private strLabel As String
        Private enuParmType As g_enuParmType
        Private strDataType As String
        Private strMax As String
        Private strCols As String
        Private strIsFixed As String
        ''' <summary>
        ''' Flag-like fields keep the metadata text. The loader compares IsFlag with lower-case
        ''' "true" exactly, while the validator compares IsOption and IsFraction after Trim and
        ''' ToUpper, so "True" counts for those two but not for IsFlag at load time.
        ''' </summary>
        Private strIsFlag As String
        Private strIsFraction As String
        Private strIsNoChanges As String
        Private strIsOption As String
        Private strWidth0 As String
        Private strPrec0 As String
        Private strWidth1 As String
        Private strPrec1 As String
        Private strWidth2 As String
        Private strPrec2 As String
        ''' <summary>
        ''' Value holds the whole parameter as one string: a scalar's text, vector elements joined
        ''' by commas, or table and lookup rows joined by semicolons with their cells joined by
        ''' commas.
        ''' </summary>
        Private strValue As String
        Private strRows As String
        Private strSource As String
        Private strSourceENG As String
        Private strSourceFRE As String
        Private strUpdate As String
        Private enuCategory As g_enuParameterCategory
        Private strRowClass As String
        Private strColumnClass As String
        Private strNote As String
        Private strModified As String
        ''' <summary>
        ''' Nothing until Hidden is set. CopyFrom does not copy it, so a fresh copy reads as not
        ''' hidden until LoadParameterValuesFromFileV2 sets it.
        ''' </summary>
        Private strHidden As String

        ''' <summary>
        ''' Reads "TRUE" in any case, or "1", as hidden, and stores "TRUE" or "FALSE".
        ''' </summary>
        Friend Property Hidden As Boolean
            Get
                If IsNothing(strHidden) = False Then
                    If strHidden.ToUpper = "TRUE" Or strHidden = "1" Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If

            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.strHidden = "TRUE"
                Else
                    Me.strHidden = "FALSE"
                End If
            End Set
        End Property
        Public Property Note() As String
            Get
                Return strNote
            End Get
            Set(ByVal Value As String)
                Me.strNote = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as the text "TRUE" or "FALSE" instead of a Boolean; the metadata attribute supplies
        ''' the initial text and difference-file loads set "TRUE".
        ''' </summary>
        Public Property Modified() As String
            Get
                Return strModified
            End Get
            Set(ByVal Value As String)
                Me.strModified = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return strName
            End Get
            Set(ByVal Value As String)
                Me.strName = Value
            End Set
        End Property

        Public Property Label() As String
            Get
                Return strLabel
            End Get
            Set(ByVal Value As String)
                Me.strLabel = Value
            End Set
        End Property

        Public Property ParmType() As g_enuParmType
            Get
                Return enuParmType
            End Get
            Set(ByVal Value As g_enuParmType)
                Me.enuParmType = Value
            End Set
        End Property

        Public Property DataType() As String
            Get
                Return strDataType
            End Get
            Set(ByVal Value As String)
                Me.strDataType = Value
            End Set
        End Property

        Public Property Max() As String
            Get
                Return strMax
            End Get
            Set(ByVal Value As String)
                Me.strMax = Value
            End Set
        End Property

        ''' <summary>
        ''' Set by the metadata constructor from the type: scalars "0", vectors "1", both lookup
        ''' types "3", tables the metadata value. GetValue reads this many cells per table row, and
        ''' FormatString treats "0" as no length limit.
        ''' </summary>
        Public Property Cols() As String
            Get
                Return strCols
            End Get
            Set(ByVal Value As String)
                Me.strCols = Value
            End Set
        End Property

        Public Property IsFixed() As String
            Get
                Return strIsFixed
            End Get
            Set(ByVal Value As String)
                Me.strIsFixed = Value
            End Set
        End Property

        Public Property IsFlag() As String
            Get
                Return strIsFlag
            End Get
            Set(ByVal Value As String)
                Me.strIsFlag = Value
            End Set
        End Property

        Public Property IsFraction() As String
            Get
                Return strIsFraction
            End Get
            Set(ByVal Value As String)
                Me.strIsFraction = Value
            End Set
        End Property

        Public Property IsNoChanges() As String
            Get
                Return strIsNoChanges
            End Get
            Set(ByVal Value As String)
                Me.strIsNoChanges = Value
            End Set
        End Property

        Public Property IsOption() As String
            Get
                Return strIsOption
            End Get
            Set(ByVal Value As String)
                Me.strIsOption = Value
            End Set
        End Property

        Public Property Width0() As String
            Get
                Return strWidth0
            End Get
            Set(ByVal Value As String)
                Me.strWidth0 = Value
            End Set
        End Property

        Public Property Prec0() As String
            Get
                Return strPrec0
            End Get
            Set(ByVal Value As String)
                Me.strPrec0 = Value
            End Set
        End Property

        Public Property Width1() As String
            Get
                Return strWidth1
            End Get
            Set(ByVal Value As String)
                Me.strWidth1 = Value
            End Set
        End Property

        Public Property Prec1() As String
            Get
                Return strPrec1
            End Get
            Set(ByVal Value As String)
                Me.strPrec1 = Value
            End Set
        End Property

        Public Property Width2() As String
            Get
                Return strWidth2
            End Get
            Set(ByVal Value As String)
                Me.strWidth2 = Value
            End Set
        End Property

        Public Property Prec2() As String
            Get
                Return strPrec2
            End Get
            Set(ByVal Value As String)
                Me.strPrec2 = Value
            End Set
        End Property

        Public Property Value() As String
            Get
                Return strValue
            End Get
            Set(ByVal Value As String)
                Me.strValue = Value
            End Set
        End Property

        ''' <summary>
        ''' The number of rows last read from a file, as text; "0" from the metadata constructor and
        ''' "" from the blank constructor.
        ''' </summary>
        Public Property Rows() As String
            Get
                Return strRows
            End Get
            Set(ByVal Value As String)
                Me.strRows = Value
            End Set
        End Property

        Public Property Source() As String
            Get
                Return strSource
            End Get
            Set(ByVal Value As String)
                Me.strSource = Value
            End Set
        End Property

        Public Property SourceENG() As String
            Get
                Return strSourceENG
            End Get
            Set(ByVal Value As String)
                Me.strSourceENG = Value
            End Set
        End Property

        Public Property SourceFRE() As String
            Get
                Return strSourceFRE
            End Get
            Set(ByVal Value As String)
                Me.strSourceFRE = Value
            End Set
        End Property

        Public Property Update() As String
            Get
                Return strUpdate
            End Get
            Set(ByVal Value As String)
                Me.strUpdate = Value
            End Set
        End Property

        Public Property Category() As g_enuParameterCategory
            Get
                Return enuCategory
            End Get
            Set(ByVal Value As g_enuParameterCategory)
                Me.enuCategory = Value
            End Set
        End Property

        Public Property RowClass() As String
            Get
                Return strRowClass
            End Get
            Set(ByVal Value As String)
                Me.strRowClass = Value
            End Set
        End Property

        Public Property ColumnClass() As String
            Get
                Return strColumnClass
            End Get
            Set(ByVal Value As String)
                Me.strColumnClass = Value
            End Set
        End Property

        ' constructor for a completely new parameter
        Public Sub New()
            ' Every text field starts as "" instead of Nothing, so Trim and Length calls on a
            ' blank parameter do not fail. Name is "U" and Modified "FALSE" until CopyFrom or the
            ' loader overwrite them.
            MyBase.New()
            Me.Name = "U"
            Me.Label = ""
            Me.ParmType = g_enuParmType.unknown
            Me.DataType = ""
            Me.Max = ""
            Me.Cols = ""
            Me.IsFixed = ""
            Me.IsFlag = ""
            Me.IsFraction = ""
            Me.IsNoChanges = ""
            Me.IsOption = ""
            Me.Width0 = ""
            Me.Prec0 = ""
            Me.Width1 = ""
            Me.Prec1 = ""
            Me.Width2 = ""
            Me.Prec2 = ""
            Me.Value = ""
            Me.Rows = ""
            Me.Source = ""
            Me.SourceENG = ""
            Me.SourceFRE = ""
            Me.Update = ""
            Me.Category = g_enuParameterCategory.Unknown
            Me.RowClass = ""
            Me.ColumnClass = ""
            Me.Modified = "FALSE"
            Me.Note = ""
        End Sub

        ' constructor for every other situation
        Public Sub New(ByVal name As String, ByVal label As String, ByVal parmtype As String, ByVal datatype As String, ByVal max As String, ByVal cols As String, ByVal isfixed As String, ByVal isflag As String, ByVal isfraction As String, ByVal isnochanges As String, ByVal isoption As String, ByVal width0 As String, ByVal prec0 As String, ByVal width1 As String, ByVal prec1 As String, ByVal width2 As String, ByVal prec2 As String, ByVal value As String, ByVal category As g_enuParameterCategory, ByVal rowclass As String, ByVal colclass As String, ByVal note As String, ByVal modified As String)
            ' Builds a parameter from metadata attributes. The name is trimmed, the type text
            ' picks ParmType and the column count, Rows starts at "0" and the notes start empty.
            MyBase.New()

            Me.strName = name.Trim()
            Me.strLabel = label

            ' The type text must match one of these cases: "lookup_xy" with a cols attribute of 5
            ' still gets Cols "3", and any unrecognised text gives unknown with Cols "0", which no
            ' branch of GetValue handles.
            Select Case parmtype
                Case "scalar"
                    Me.enuParmType = g_enuParmType.scalar
                    Me.strCols = "0"
                Case "vector"
                    Me.enuParmType = g_enuParmType.vector
                    Me.strCols = "1"
                Case "lookup_xy"
                    Me.enuParmType = g_enuParmType.lookup_xy
                    Me.strCols = "3"
                Case "lookup_slope"
                    Me.enuParmType = g_enuParmType.lookup_slope
                    Me.strCols = "3"
                Case "table"
                    Me.enuParmType = g_enuParmType.table
                    Me.strCols = cols
                Case Else
                    Me.enuParmType = g_enuParmType.unknown
                    Me.strCols = "0"
            End Select

            Me.strDataType = datatype
            Me.strMax = max

            Me.strIsFixed = isfixed
            Me.strIsFlag = isflag
            Me.strIsFraction = isfraction
            Me.strIsNoChanges = isnochanges
            Me.strIsOption = isoption
            Me.strWidth0 = width0
            Me.strPrec0 = prec0
            Me.strWidth1 = width1
            Me.strPrec1 = prec1
            Me.strWidth2 = width2
            Me.strPrec2 = prec2
            Me.strValue = value
            Me.strRows = "0"
            Me.strSource = ""
            Me.strSourceENG = ""
            Me.strSourceFRE = ""
            Me.strUpdate = ""
            Me.enuCategory = category
            Me.strRowClass = rowclass
            Me.strColumnClass = colclass
            Me.strNote = note
            Me.strModified = modified
        End Sub

#Region "Routine: CopyFrom"

        ''' <summary>Transfer the metadata from one Parameter object to another</summary>
        ''' <param name="objSourceParameter">Parameter object holding the metadata</param>
        ''' <remarks>Does NOT make a reference to the source parameter, assigns the values to the existing parameter collection</remarks>
        Public Sub CopyFrom(ByVal objSourceParameter As Parameter)
            ' Copies every field except Hidden. Strings are immutable, so the copy can be changed
            ' freely without affecting the source.
            Me.Name = objSourceParameter.Name
            Me.Label = objSourceParameter.Label
            Me.ParmType = objSourceParameter.ParmType
            Me.DataType = objSourceParameter.DataType
            Me.Max = objSourceParameter.Max
            Me.Cols = objSourceParameter.Cols
            Me.IsFixed = objSourceParameter.IsFixed
            Me.IsFlag = objSourceParameter.IsFlag
            Me.IsFraction = objSourceParameter.IsFraction
            Me.IsNoChanges = objSourceParameter.IsNoChanges
            Me.IsOption = objSourceParameter.IsOption
            Me.Width0 = objSourceParameter.Width0
            Me.Prec0 = objSourceParameter.Prec0
            Me.Width1 = objSourceParameter.Width1
            Me.Prec1 = objSourceParameter.Prec1
            Me.Width2 = objSourceParameter.Width2
            Me.Prec2 = objSourceParameter.Prec2
            Me.Value = objSourceParameter.Value
            Me.Rows = objSourceParameter.Rows
            Me.Source = objSourceParameter.Source
            Me.SourceENG = objSourceParameter.SourceENG
            Me.SourceFRE = objSourceParameter.SourceFRE
            Me.Update = objSourceParameter.Update
            Me.Category = objSourceParameter.Category
            Me.RowClass = objSourceParameter.RowClass
            Me.ColumnClass = objSourceParameter.ColumnClass
            Me.Modified = objSourceParameter.Modified
            Me.Note = objSourceParameter.Note
        End Sub
#End Region
    End Class
#End Region

#Region "Class:ParameterFormatterOne"

#Region "Formatting Methods: FormatAllParameterValues_oldrevamp"

    ''' <summary>
    ''' Text-producing formatters used while a file is loaded. Each returns the new value as a
    ''' string; only FormatDouble(Parm) also writes it back into the Parameter.
    ''' </summary>
    Public Class ParameterFormatterOne
        ''' <summary>
        ''' Callers in this file always pass "DOUBLE"; with any other text the function reaches no
        ''' Return and yields Nothing.
        ''' </summary>
        Public Shared Function FormatDouble(ByVal DataType As String, ByVal Val As String, ByVal Width As Integer, ByVal Precision As Integer) As String
            If DataType = "DOUBLE" Then
                Val = FormatDoubleValue(CStr(Precision), CStr(Width), Val)
                Return Val
            End If
        End Function

        ''' <summary>
        ''' Formats a double parameter in place and returns its value. Scalars, every vector element
        ''' and every table cell use Width0 and Prec0; lookups keep the lookup column as written and
        ''' format their other cells with the width and precision of the cell's index.
        ''' </summary>
        Public Shared Function FormatDouble(ByVal Parm As Parameter) As String
            Dim vals() As String
            Dim UpOmega, DwnOmega As Integer

            If Parm.ParmType = g_enuParmType.scalar Then
                If Parm.DataType.Trim().ToUpper() = "DOUBLE" Then
                    Parm.Value = FormatDoubleValue(CStr(CInt(Parm.Prec0)), CStr(CInt(Parm.Width0)), Parm.Value)
                End If
            ElseIf Parm.ParmType = g_enuParmType.vector Then
                If Parm.DataType.Trim().ToUpper() = "DOUBLE" Then
                    Dim objvals() As String
                    objvals = Parm.Value.Split(",".ToCharArray)
                    Dim strOrig As String = ""
                    For UpOmega = 0 To objvals.Length - 1 Step 1
                        If strOrig = "" Then
                            strOrig = FormatDoubleValue(CStr(CInt(Parm.Prec0)), CStr(CInt(Parm.Width0)), objvals(UpOmega))
                        Else
                            strOrig = strOrig & "," & FormatDoubleValue(CStr(CInt(Parm.Prec0)), CStr(CInt(Parm.Width0)), objvals(UpOmega))
                        End If
                    Next
                    Parm.Value = strOrig
                End If
            ElseIf Parm.ParmType = g_enuParmType.table Then
                If Parm.DataType.Trim().ToUpper() = "DOUBLE" Then
                    Dim tablerow() As String
                    Dim strTableVal As String

                    tablerow = Parm.Value.Split(";".ToCharArray)
                    strTableVal = ""
                    For UpOmega = 0 To tablerow.Length - 1 Step 1
                        vals = tablerow(UpOmega).Split(",".ToCharArray)
                        For DwnOmega = 0 To vals.Length - 1 Step 1
                            If strTableVal = "" Then
                                strTableVal = FormatDoubleValue(CStr(CInt(Parm.Prec0)), CStr(CInt(Parm.Width0)), vals(DwnOmega))
                            ElseIf strTableVal.EndsWith(";") = True Then
                                strTableVal = strTableVal & FormatDoubleValue(CStr(CInt(Parm.Prec0)), CStr(CInt(Parm.Width0)), vals(DwnOmega))
                            Else
                                strTableVal = strTableVal & "," & FormatDoubleValue(CStr(CInt(Parm.Prec0)), CStr(CInt(Parm.Width0)), vals(DwnOmega))
                            End If
                        Next
                        strTableVal = strTableVal & ";"
                    Next
                    strTableVal = strTableVal.TrimEnd(";".ToCharArray)
                    Parm.Value = strTableVal
                End If
            ElseIf Parm.ParmType = g_enuParmType.lookup_slope Or Parm.ParmType = g_enuParmType.lookup_xy Then
                If Parm.DataType.Trim().ToUpper() = "DOUBLE" Then
                    Dim lookupcol As Integer
                    Dim tablerow() As String
                    Dim strTableVal As String
                    Dim tmpprec, tmpwidth As String
                    Dim lookupcolumn As Integer
                    ' The column left unformatted is 1 for slope lookups and 2 for xy lookups.
                    If Parm.ParmType = g_enuParmType.lookup_slope Then
                        lookupcolumn = 1
                    Else
                        lookupcolumn = 2
                    End If
                    tablerow = Parm.Value.Split(";".ToCharArray)
                    strTableVal = ""
                    For UpOmega = 0 To tablerow.Length - 1 Step 1
                        vals = tablerow(UpOmega).Split(",".ToCharArray)
                        For DwnOmega = 0 To vals.Length - 1 Step 1
                            ' Case lookupcolumn comes first, so that index matches it and leaves
                            ' tmpwidth and tmpprec unchanged; that cell is copied without
                            ' formatting below anyway.
                            Select Case DwnOmega
                                Case lookupcolumn
                                Case 0
                                    tmpwidth = Parm.Width0
                                    tmpprec = Parm.Prec0
                                Case 1
                                    tmpwidth = Parm.Width1
                                    tmpprec = Parm.Prec1
                                Case 2
                                    tmpwidth = Parm.Width2
                                    tmpprec = Parm.Prec2
                            End Select
                            If DwnOmega <> lookupcolumn Then
                                If strTableVal = "" Then
                                    strTableVal = FormatDoubleValue(CStr(CInt(tmpprec)), CStr(CInt(tmpwidth)), vals(DwnOmega))
                                ElseIf strTableVal.EndsWith(";") = True Then
                                    strTableVal = strTableVal & FormatDoubleValue(CStr(CInt(tmpprec)), CStr(CInt(tmpwidth)), vals(DwnOmega))
                                Else
                                    strTableVal = strTableVal & "," & FormatDoubleValue(CStr(CInt(tmpprec)), CStr(CInt(tmpwidth)), vals(DwnOmega))
                                End If
                            Else
                                If strTableVal.EndsWith(";") = True Then
                                    strTableVal = strTableVal & vals(DwnOmega)
                                Else
                                    strTableVal = strTableVal & "," & vals(DwnOmega)
                                End If
                            End If
                        Next
                        strTableVal = strTableVal & ";"
                    Next
                    strTableVal = strTableVal.TrimEnd(";".ToCharArray)
                    Parm.Value = strTableVal
                End If
            End If
            Return Parm.Value
        End Function

        ''' <summary>
        ''' Returns the value unchanged, so integer cells pass through as read. It is an instance
        ''' method, which is why the callers create a ParameterFormatterOne first.
        ''' </summary>
        Private Function FormatIntValue(ByVal Precision As String, ByVal Width As String, ByVal Val As String) As String
            Return Val
        End Function


        ''' <summary>
        ''' Parses the value with the application culture, rounds it to Precision places, prints it
        ''' with a pattern built from Width and Precision, then swaps '.' and ','. Width 8 and
        ''' Precision 2 build "####0.00", so "3.14159" becomes 3.14. ToString uses the thread's
        ''' current culture: a culture that writes "3,14" ends as "3.14" after the swap, one that
        ''' writes "3.14" ends as "3,14".
        ''' </summary>
        Public Shared Function FormatDoubleValue(ByVal Precision As String, ByVal Width As String, ByVal Val As String) As String

            Dim iFormatTest As Integer = Integer.Parse(Width)
            Dim iPrec As Integer = Integer.Parse(Precision)
            Dim dFormatTest As Double
            Dim strFormatFinal As String
            Dim tmpVal As String

            tmpVal = Val
            dFormatTest = CultureSettings.MyCdbl(tmpVal)
            strFormatFinal = ""

            ' Precision 0 leaves the decimal part of the pattern empty, so the result has no
            ' decimal point; Width 5 then gives "####0".
            If iPrec <> 0 Then
                strFormatFinal = strFormatFinal.PadRight(iPrec, "0"c)
                strFormatFinal = "." & strFormatFinal
            End If

            ' Every branch puts a "0" before the point, so values below 1 print with a leading 0.
            ' When Width is more than one character longer than the decimal part, the integer part
            ' is padded with '#' up to Width, which prints digits only where the value has them.
            If (CDbl(Width) > strFormatFinal.Length) Then
                If ((CDbl(Width) - strFormatFinal.Length) = 1) Then
                    strFormatFinal = "0" & strFormatFinal
                Else
                    strFormatFinal = "0" & strFormatFinal
                    strFormatFinal = strFormatFinal.PadLeft(CInt(Width), "#"c)
                End If
            Else
                strFormatFinal = "0" & strFormatFinal
            End If

            ' Math.Round uses banker's rounding by default, so with Precision 0, 2.5 gives 2 and
            ' 3.5 gives 4.
            Dim rounded As Double = Math.Round(dFormatTest, iPrec)

            tmpVal = rounded.ToString(strFormatFinal)
            ' '^' is a placeholder so the two characters can trade places: "1,234.50" becomes
            ' "1.234,50".
            tmpVal = tmpVal.Replace(",", "^")
            tmpVal = tmpVal.Replace(".", ",")
            tmpVal = tmpVal.Replace("^", ".")

            Return tmpVal

        End Function
        ''' <summary>
        ''' Selects a width and precision pair by number; 0, and any value other than 1 or 2, uses
        ''' Width0 and Prec0.
        ''' </summary>
        Public Shared Function FormatDoubleValue(ByVal Parm As Parameter, ByVal WidPrecNum As Integer) As String

            Select Case WidPrecNum
                Case 0
                    Return FormatDoubleValue(Parm.Prec0, Parm.Width0, Parm.Value)
                Case 1
                    Return FormatDoubleValue(Parm.Prec1, Parm.Width1, Parm.Value)
                Case 2
                    Return FormatDoubleValue(Parm.Prec2, Parm.Width2, Parm.Value)
                Case Else
                    Return FormatDoubleValue(Parm.Prec0, Parm.Width0, Parm.Value)
            End Select

        End Function
        ''' <summary>
        ''' Anything other than 0 or 1 after trimming becomes "0"; " 1 " is returned as "1".
        ''' </summary>
        Public Shared Function FormatFlag(ByVal parm As Parameter) As String
            If parm.Value.Trim() <> "0" And parm.Value.Trim <> "1" Then
                Return "0"
            End If

            Return parm.Value.Trim()
        End Function

        ''' <summary>
        ''' Trims the value and, when Cols is not "0", keeps only its first Cols characters;
        ''' Substring needs the trimmed text to be at least that long, and Cols must be an integer
        ''' string.
        ''' </summary>
        Public Shared Function FormatString(ByVal parm As Parameter) As String
            If parm.Value.Trim <> "" Then
                If Integer.Parse(parm.Cols) <> 0 Then
                    Return parm.Value.Trim.Substring(0, Integer.Parse(parm.Cols))
                Else
                    Return parm.Value.Trim
                End If
            Else
                Return parm.Value.Trim
            End If
        End Function

        ''' <summary>
        ''' Keeps a value from 1 to Max and replaces anything else with "1": with Max 4, "3" stays
        ''' and "7" becomes "1". Value and Max must both be numeric for CInt.
        ''' </summary>
        Public Shared Function FormatOption(ByVal parm As Parameter) As String
            If (CInt(parm.Value) >= 1 And CInt(parm.Value) <= CInt(parm.Max)) Then
                Return (parm.Value)
            End If
            Return "1"
        End Function

        ''' <summary>
        ''' Formats each cell of a table value. The column count is taken from the first row, so
        ''' every later row is read for that many cells: extra cells are dropped and a shorter row
        ''' throws. DOUBLE cells use Width0 and Prec0, INT cells pass through FormatIntValue
        ''' unchanged, and other types are copied.
        ''' </summary>
        Public Shared Function FormatTable(ByVal parm As Parameter) As String
            'This adjusts and moves the decimal and moves the decimal
            Dim tmpOmega, tmpColumns As Integer
            Dim strFormat() As String
            Dim rows() As String
            Dim DownOmega As Integer
            rows = parm.Value.Split(";".ToCharArray)
            Dim parmformatter As New ParameterFormatterOne
            Dim tmpresult As String
            Dim tablestringFINAL As String = ""

            tmpColumns = rows(0).Split(",".ToCharArray).Length
            For UpOmega As Integer = 0 To rows.Length - 1 Step 1
                strFormat = rows(UpOmega).Split(",".ToCharArray)
                For DownOmega = 0 To tmpColumns - 1 Step 1
                    If parm.DataType.Trim().ToUpper() = "DOUBLE" Then
                        tmpresult = FormatDoubleValue(parm.Prec0, parm.Width0, strFormat(DownOmega))
                    ElseIf parm.DataType.Trim().ToUpper() = "INT" Then
                        tmpresult = parmformatter.FormatIntValue(parm.Prec0, parm.Width0, strFormat(DownOmega))
                    Else
                        tmpresult = strFormat(DownOmega)
                    End If

                    If tablestringFINAL = "" Then
                        tablestringFINAL = tmpresult
                    ElseIf tablestringFINAL.EndsWith(";") = True Then
                        tablestringFINAL = tablestringFINAL & tmpresult
                    Else
                        tablestringFINAL = tablestringFINAL & "," & tmpresult
                    End If
                    tmpresult = ""
                Next
                tablestringFINAL = tablestringFINAL & ";"
                tmpresult = ""
            Next
            ' Drops the ';' appended after the last row.
            If tablestringFINAL.Length > 1 Then
                tablestringFINAL = tablestringFINAL.Substring(0, tablestringFINAL.Length - 1)
            End If
            Return tablestringFINAL
        End Function



        ''' <summary>
        ''' Formats lookup rows by position. If the first row has four cells, cells 1 to 3 of every
        ''' row are used and cell 0 is dropped; otherwise cells 0 to 2 are used. The first used cell
        ''' goes through FormatIntValue unchanged, the last is copied, and the middle one is
        ''' formatted with Prec1 and Width1.
        ''' </summary>
        Public Shared Function FormatLookupXY(ByVal parm As Parameter) As String
            Dim tmpMax As Integer
            Dim tmpOmega, tmpleeway As Integer
            Dim strFormat() As String
            Dim rows() As String
            Dim DownOmega As Integer
            Dim myresult As String
            rows = parm.Value.Split(";".ToCharArray)
            Dim parmformatter As New ParameterFormatterOne
            Dim strMe As String

            If rows(0).Split(",".ToCharArray).Length = 4 Then
                tmpleeway = 1
                tmpMax = 3
            Else
                tmpleeway = 0
                tmpMax = 2
            End If
            Dim tableoverall As String = ""
            For UpOmega As Integer = 0 To rows.Length - 1 Step 1
                strFormat = rows(UpOmega).Split(",".ToCharArray)
                For DownOmega = tmpleeway To tmpMax Step 1
                    If DownOmega = tmpleeway Then
                        myresult = parmformatter.FormatIntValue(parm.Prec0, parm.Width0, strFormat(DownOmega))
                    ElseIf DownOmega = tmpMax Then
                        myresult = strFormat(DownOmega)
                    Else
                        myresult = FormatDoubleValue(parm.Prec1, parm.Width1, strFormat(DownOmega))
                    End If

                    If tableoverall = "" Then
                        tableoverall = myresult
                    ElseIf tableoverall.EndsWith(";") Then
                        tableoverall = tableoverall & myresult
                    Else
                        tableoverall = tableoverall & "," & myresult
                    End If
                    myresult = ""
                Next
                tableoverall = tableoverall & ";"
                myresult = ""
            Next
            If tableoverall.Length > 1 Then
                tableoverall = tableoverall.Substring(0, tableoverall.Length - 1)
            End If
            Return tableoverall
        End Function

        ''' <summary>
        ''' Cell 0 is left as written, cell 1 is copied, and cell 2 is formatted with Prec2 and
        ''' Width2. Cells past the third are dropped. A row with fewer than three cells throws, and
        ''' the catch shows a message box and returns the value unchanged.
        ''' </summary>
        Public Shared Function FormatLookupSlope(ByVal parm As Parameter) As String

            Dim intMax As Integer
            Dim intOmega, intDelta As Integer
            Dim splitrowstring() As String
            Dim rows() As String
            Dim tmpString As String
            Dim tmpparmformatter As New ParameterFormatterOne
            Dim result As String
            tmpString = ""
            rows = parm.Value.Split(";".ToCharArray)

            Try
                For intOmega = 0 To rows.Length - 1 Step 1
                    splitrowstring = rows(intOmega).Split(",".ToCharArray)
                    For intDelta = 0 To 2 Step 1
                        If intDelta = 0 Then
                            result = tmpparmformatter.FormatIntValue(parm.Prec0, parm.Width0, splitrowstring(intDelta))
                        ElseIf intDelta = 2 Then
                            result = FormatDoubleValue(parm.Prec2, parm.Width2, splitrowstring(intDelta))
                        Else
                            result = splitrowstring(intDelta)
                        End If

                        If tmpString = "" Then
                            tmpString = result
                        ElseIf tmpString.EndsWith(";") = True Then
                            tmpString = tmpString & result
                        Else
                            tmpString = tmpString & "," & result
                        End If

                        result = ""
                    Next
                    tmpString = tmpString & ";"
                    result = ""
                Next
                If tmpString.Length > 1 Then
                    tmpString = tmpString.Substring(0, tmpString.Length - 1)
                End If
                Return tmpString
            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
                Return parm.Value
            End Try

        End Function

        ''' <summary>
        ''' Vectors are returned unchanged.
        ''' </summary>
        Public Shared Function FormatVector(ByVal parm As Parameter) As String
            'This checks for a vector. It is where we check for commas and semicolons for correct formatting.
            Return parm.Value
        End Function
    End Class
#End Region

#End Region

#Region "Class:ParameterFormatter"
    ''' <summary>
    ''' Formatter that works on a whole collection at once and changes the Parameter objects of the
    ''' collection it was given.
    ''' </summary>
    Public Class ParameterFormatter

        Private colParameterCollection As ParameterCollection

        Public Sub New(ByRef colParmCollection As ParameterCollection)
            ' verify the parameter collection is set and assign a copy to the local object
            If Not colParmCollection Is Nothing Then
                ' The new collection is immediately replaced by the caller's, so the field refers
                ' to the caller's collection and formatting changes the caller's Parameter
                ' objects.
                Me.colParameterCollection = New ParameterCollection
                Me.colParameterCollection = colParmCollection
            Else
                Me.colParameterCollection = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Points a formatter made with the parameterless constructor at a collection; FormatDouble
        ''' needs this set before it runs.
        ''' </summary>
        Public WriteOnly Property FormatterParameterCollection() As ParameterCollection
            Set(ByVal Value As ParameterCollection)
                Me.colParameterCollection = Value
            End Set
        End Property
        Public Sub New()
            Me.colParameterCollection = Nothing
        End Sub

#Region "Sub-Routine: FormatAllParameterValues"

        ''' <summary>
        ''' Runs FormatDouble over the collection. Its result is kept only in a local and this
        ''' function has no Return statement, so callers receive False.
        ''' </summary>
        Public Function FormatAllParameterValues() As Boolean
            Dim blnAllFormatted As Boolean = False
            blnAllFormatted = FormatDouble()
        End Function

#End Region

#Region "Function: FormatDouble"

        ''' <summary>Formats the scalar and table values from the parameter collection so that decimals are appropriately moved and rounded relative to the parameter browser</summary>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Private Function FormatDouble() As Boolean
            ' Same per-type rules as ParameterFormatterOne.FormatDouble(Parm), applied to every
            ' parameter in the collection with this class's FormatDoubleValue; it returns True
            ' once the loop completes.
            Dim vals() As String
            Dim outeromega, inneromega, UpOmega, DwnOmega As Integer

            For Each objParm As Parameter In colParameterCollection
                If objParm.ParmType = g_enuParmType.scalar Then
                    If objParm.DataType.Trim().ToUpper() = "DOUBLE" Then
                        objParm.Value = FormatDoubleValue(CInt(objParm.Prec0), CInt(objParm.Width0), objParm.Value)
                    End If
                ElseIf objParm.ParmType = g_enuParmType.vector Then
                    If objParm.DataType.Trim().ToUpper() = "DOUBLE" Then
                        Dim objvals() As String
                        objvals = objParm.Value.Split(",".ToCharArray)
                        Dim strOrig As String = ""
                        For UpOmega = 0 To objvals.Length - 1 Step 1
                            If strOrig = "" Then
                                strOrig = FormatDoubleValue(CInt(objParm.Prec0), CInt(objParm.Width0), objvals(UpOmega))
                            Else
                                strOrig = strOrig & "," & FormatDoubleValue(CInt(objParm.Prec0), CInt(objParm.Width0), objvals(UpOmega))
                            End If
                        Next
                        objParm.Value = strOrig
                    End If
                ElseIf objParm.ParmType = g_enuParmType.table Then
                    If objParm.DataType.Trim().ToUpper() = "DOUBLE" Then
                        Dim tablerow() As String
                        Dim strTableVal As String

                        tablerow = objParm.Value.Split(";".ToCharArray)
                        strTableVal = ""
                        For UpOmega = 0 To tablerow.Length - 1 Step 1
                            vals = tablerow(UpOmega).Split(",".ToCharArray)
                            For DwnOmega = 0 To vals.Length - 1 Step 1
                                If strTableVal = "" Then
                                    strTableVal = FormatDoubleValue(CInt(objParm.Prec0), CInt(objParm.Width0), vals(DwnOmega))
                                ElseIf strTableVal.EndsWith(";") = True Then
                                    strTableVal = strTableVal & FormatDoubleValue(CInt(objParm.Prec0), CInt(objParm.Width0), vals(DwnOmega))
                                Else
                                    strTableVal = strTableVal & "," & FormatDoubleValue(CInt(objParm.Prec0), CInt(objParm.Width0), vals(DwnOmega))
                                End If
                            Next
                            strTableVal = strTableVal & ";"
                        Next
                        strTableVal = strTableVal.TrimEnd(";".ToCharArray)
                        objParm.Value = strTableVal
                    End If
                ElseIf objParm.ParmType = g_enuParmType.lookup_slope Or objParm.ParmType = g_enuParmType.lookup_xy Then
                    If objParm.DataType.Trim().ToUpper() = "DOUBLE" Then
                        Dim lookupcol As Integer
                        Dim tablerow() As String
                        Dim strTableVal As String
                        Dim tmpprec, tmpwidth As String
                        Dim lookupcolumn As Integer
                        If objParm.ParmType = g_enuParmType.lookup_slope Then
                            lookupcolumn = 1
                        Else
                            lookupcolumn = 2
                        End If
                        tablerow = objParm.Value.Split(";".ToCharArray)
                        strTableVal = ""
                        For UpOmega = 0 To tablerow.Length - 1 Step 1
                            vals = tablerow(UpOmega).Split(",".ToCharArray)
                            For DwnOmega = 0 To vals.Length - 1 Step 1
                                Select Case DwnOmega
                                    Case lookupcolumn
                                    Case 0
                                        tmpwidth = objParm.Width0
                                        tmpprec = objParm.Prec0
                                    Case 1
                                        tmpwidth = objParm.Width1
                                        tmpprec = objParm.Prec1
                                    Case 2
                                        tmpwidth = objParm.Width2
                                        tmpprec = objParm.Prec2
                                End Select
                                If DwnOmega <> lookupcolumn Then
                                    If strTableVal = "" Then
                                        strTableVal = FormatDoubleValue(CInt(tmpprec), CInt(tmpwidth), vals(DwnOmega))
                                    ElseIf strTableVal.EndsWith(";") = True Then
                                        strTableVal = strTableVal & FormatDoubleValue(CInt(tmpprec), CInt(tmpwidth), vals(DwnOmega))
                                    Else
                                        strTableVal = strTableVal & "," & FormatDoubleValue(CInt(tmpprec), CInt(tmpwidth), vals(DwnOmega))
                                    End If
                                Else
                                    If strTableVal.EndsWith(";") = True Then
                                        strTableVal = strTableVal & vals(DwnOmega)
                                    Else
                                        strTableVal = strTableVal & "," & vals(DwnOmega)
                                    End If
                                End If
                            Next
                            strTableVal = strTableVal & ";"
                        Next
                        strTableVal = strTableVal.TrimEnd(";".ToCharArray)
                        objParm.Value = strTableVal
                    End If
                End If
            Next

            Return True
        End Function
        ''' <summary>
        ''' Differs from ParameterFormatterOne.FormatDoubleValue: it does not call Math.Round,
        ''' leaving rounding to ToString, and the pattern always has a '.', even for Prec 0. When
        ''' Width is not larger than the decimal part no "0" is added: Width 3 and Prec 2 keep the
        ''' pattern ".00", so 0.5 prints with no digit before the point.
        ''' </summary>
        Public Shared Function FormatDoubleValue(ByVal Prec As Integer, ByVal Width As Integer, ByVal Value As String) As String
            Dim dblValue As Double = CultureSettings.MyCdbl(Value)
            Dim strFormat As String = ""
            ' If Prec is 0, original formatter would create something like "#####0"
            strFormat = strFormat.PadRight(Prec, "0"c)
            strFormat = "." & strFormat                                             ' add the decimal portion of the format string
            If (Width > strFormat.Length) Then                                      ' determine number of spaces modifier to add
                If ((Width - strFormat.Length) = 1) Then
                    strFormat = "0" & strFormat                                     ' add a 0 for insurance in case of an odd number
                Else
                    strFormat = "0" & strFormat                                     ' complete the 0 so we have an integer field
                    strFormat = strFormat.PadLeft(Width, "#"c)                      ' replace extra 0s with spaces for padding, less the sign
                End If
            End If

            ' Printed with the thread's current culture, then '.' and ',' are swapped through '^'
            ' as in ParameterFormatterOne.
            Dim strTmp As String = dblValue.ToString(strFormat)
            strTmp = strTmp.Replace(",", "^")
            strTmp = strTmp.Replace(".", ",")
            strTmp = strTmp.Replace("^", ".")
            FormatDoubleValue = strTmp
        End Function
#End Region

#Region "Function: FormatFlag"
        ''' <summary>
        ''' Always True; the value is not inspected.
        ''' </summary>
        Public Shared Function FormatFlag(ByVal parm As Parameter) As Boolean
            Return True
        End Function
#End Region

#Region "Function: FormatOption"
        ''' <summary>
        ''' True when the value lies from 1 to Max inclusive; both must be numeric for CInt.
        ''' </summary>
        Public Shared Function FormatOption(ByVal parm As Parameter) As Boolean
            If CInt(parm.Value) >= 1 And CInt(parm.Value) <= CInt(parm.Max) Then
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region "Function: FormatTable"
        ''' <summary>
        ''' Always True; the value is not inspected.
        ''' </summary>
        Public Shared Function FormatTable(ByVal parm As Parameter) As Boolean
            Return True
        End Function
#End Region

#Region "Function: FormatLookupXY"
#Region "Sub-Function: LookupCheck"
        ''' <summary>
        ''' Returns False for fewer than two rows or for more rows than Max; otherwise it shows the
        ''' value in a message box and returns True.
        ''' </summary>
        Public Shared Function FormatLookupXY(ByVal parm As Parameter) As Boolean
            Dim UpOmega As Integer = 0
            Dim rows() As String = parm.Value.Split(";".ToCharArray)

            If rows.Length < 2 Then
                Return False
            End If

            If rows.Length > CInt(parm.Max) Then
                Return False
            Else
                MessageBox.Show(parm.Value)
            End If

            Return True
        End Function

#End Region
#End Region

#Region "Function: FormatLookupSlope"
        ''' <summary>
        ''' Same as the xy check above except that a single row is enough.
        ''' </summary>
        Public Shared Function FormatLookupSlope(ByVal parm As Parameter) As Boolean
            Dim UpOmega As Integer = 0
            Dim rows() As String = parm.Value.Split(";".ToCharArray)

            If rows.Length < 1 Then
                Return False
            End If

            If rows.Length > CInt(parm.Max) Then
                Return False
            Else
                MessageBox.Show(parm.Value)
            End If

            Return True
        End Function
#End Region

#Region "Function: FormatVector"
        Public Shared Function FormatVector(ByVal parm As Parameter) As Boolean
            Return True
        End Function
#End Region

    End Class
#End Region

#Region "Class: ParameterValidator"
    Public Class ParameterValidator
        ''' <summary>
        ''' Each validator owns an SPSMUPG to hold m_errMsg and m_errMsgHdr; constructing it also
        ''' runs SPSMUPG.New, which copies SPSM's shared settings again.
        ''' </summary>
        Private spsmupgrader As New SPSMUPG

        ''' <summary>
        ''' Reads the message from this validator's own SPSMUPG; it stays empty until a check made
        ''' through this same instance fails.
        ''' </summary>
        Public ReadOnly Property ErrorMessage() As String
            Get
                Return spsmupgrader.m_errMsg
            End Get
        End Property

        Public ReadOnly Property ErrorMessageHeader() As String
            Get
                Return spsmupgrader.m_errMsgHdr
            End Get
        End Property

        ''' <summary>
        ''' Picks checks from IsOption and ParmType and runs them in this order: option, scalar,
        ''' vector, lookup ordering, slope, xy, table. Each applicable check assigns the result, so
        ''' the value returned is that of the last check that applies; a lookup, for instance,
        ''' returns the result of IsValidLookupSlope or IsValidLookupXY.
        ''' </summary>
        Public Shared Function ValidateParameter(ByVal Parm As Parameter) As Boolean
            ValidateParameter = True
            Dim objParmValidator As New ParameterValidator()
            If Parm.IsOption.Trim().ToUpper() = "TRUE" Then
                ValidateParameter = objParmValidator.IsValidOption(Parm)
            End If
            If Parm.ParmType = g_enuParmType.scalar Then
                ValidateParameter = objParmValidator.IsValidScalar(Parm)
            End If

            If Parm.ParmType = g_enuParmType.vector Then
                ValidateParameter = objParmValidator.IsValidVector(Parm)
            End If

            If Parm.ParmType = g_enuParmType.lookup_slope Or Parm.ParmType = g_enuParmType.lookup_xy Then
                ' LookupCheck returns CInt of a Boolean, -1 for True and 0 for False, so any
                ' non-zero result means the rows passed.
                If objParmValidator.LookupCheck(Parm) <> 0 Then
                    ValidateParameter = False
                End If
            End If

            If Parm.ParmType = g_enuParmType.lookup_slope Then
                ValidateParameter = objParmValidator.IsValidLookupSlope(Parm)
            End If

            If Parm.ParmType = g_enuParmType.lookup_xy Then
                ValidateParameter = objParmValidator.IsValidLookupXY(Parm)
            End If

            If Parm.ParmType = g_enuParmType.table Then
                ValidateParameter = objParmValidator.IsValidTable(Parm)
            End If

        End Function

        ''' <summary>
        ''' For option parameters this defers to IsValidOption. Otherwise every character must be
        ''' numeric on its own, so "12" passes while "-3" and "1.5" fail, since "-" and "." do not
        ''' parse as numbers. The value must then not exceed Max, where a Max of "0" means no limit,
        ''' nor a number of Width nines. Prec is not used.
        ''' </summary>
        Private Function ValidInteger(ByVal Parm As Parameter, ByVal ParmVal As String, ByVal Width As Integer, ByVal Prec As Integer) As Boolean
            ValidInteger = True

            'String objects
            Dim tmpString As String
            Dim UpOmega As Integer

            'We branch to the option validation object.
            If Parm.IsOption.Trim().ToUpper() = "TRUE" Then
                ValidInteger = IsValidOption(Parm)
            Else
                For UpOmega = 0 To ParmVal.Length - 1 Step 1
                    If Not CultureSettings.MyIsNumeric(ParmVal.Substring(UpOmega, 1)) Then
                        spsmupgrader.m_errMsg = "Invalid Integer"
                        spsmupgrader.m_errMsgHdr = ParameterErrorHeader(Parm)
                        ValidInteger = False
                        Exit For
                    End If
                Next

                ' AndAlso keeps CInt(ParmVal) from running on text that failed the character
                ' check.
                If ValidInteger AndAlso (CInt(ParmVal) > CInt(Parm.Max)) Then
                    If CInt(Parm.Max) <> 0 Then
                        spsmupgrader.m_errMsg = "Invalid Integer - too large. Maximum Integer is: " & Parm.Max
                        spsmupgrader.m_errMsgHdr = ParameterErrorHeader(Parm)
                        ValidInteger = False
                    Else
                        ValidInteger = True
                    End If
                End If
            End If

            If ValidInteger Then
                tmpString = "9".PadRight(Integer.Parse(CStr(Width)), "9"c)
                Dim tmpInt As Integer = Integer.Parse(tmpString)

                ' Width 3 builds "999", so 1000 is rejected with a message that shows the pattern.
                If Decimal.Parse(ParmVal) > tmpInt Then
                    spsmupgrader.m_errMsg = "Invalid Integer - violates format. Format: " & tmpString
                    spsmupgrader.m_errMsgHdr = ParameterErrorHeader(Parm)
                    ValidInteger = False
                Else
                    ValidInteger = True
                End If
            End If
        End Function
        ''' <summary>
        ''' Parses with appCI when it exists, otherwise with the captured culture, using the Float
        ''' style, which allows a sign, a decimal point and an exponent but no group separators. The
        ''' value is then compared with the largest number the Width and Prec pattern allows; only
        ''' the upper end is checked.
        ''' </summary>
        Private Function ValidDouble(ByVal Parm As Parameter, ByVal ParmVal As String, ByVal Width As Integer, ByVal Prec As Integer) As Boolean
            ValidDouble = True

            'Test to see if the value is a double (can be parsed by CDbl)
            Dim tmpDbl As Double

            If Not appCI Is Nothing Then
                If Not Double.TryParse(ParmVal, System.Globalization.NumberStyles.Float, appCI, tmpDbl) Then
                    spsmupgrader.m_errMsg = "Invalid Double."
                    spsmupgrader.m_errMsgHdr = ParameterErrorHeader(Parm)
                    ValidDouble = False
                ElseIf tmpDbl > [Double].MaxValue Then
                    spsmupgrader.m_errMsg = "Invalid Double - too large. Maximum Value is: " & CultureSettings.MyCdbl([Double].MaxValue).ToString
                    spsmupgrader.m_errMsgHdr = ParameterErrorHeader(Parm)
                    ValidDouble = False
                Else
                    ValidDouble = True
                End If
            Else
                If Not Double.TryParse(ParmVal, System.Globalization.NumberStyles.Float, currCI, tmpDbl) Then
                    spsmupgrader.m_errMsg = "Invalid Double."
                    spsmupgrader.m_errMsgHdr = ParameterErrorHeader(Parm)
                    ValidDouble = False
                ElseIf tmpDbl > [Double].MaxValue Then
                    spsmupgrader.m_errMsg = "Invalid Double - too large. Maximum Value is: " & CultureSettings.MyCdbl([Double].MaxValue).ToString
                    spsmupgrader.m_errMsgHdr = ParameterErrorHeader(Parm)
                    ValidDouble = False
                Else
                    ValidDouble = True
                End If
            End If
            Dim tmpStr As String
            If ValidDouble Then
                ' Whether a decimal part is allowed depends on the parameter's Prec0, while its
                ' length uses the Prec argument, which for lookup columns may be Prec1 or Prec2.
                If Not Parm.Prec0.Trim() = "0" Then
                    'Modified to make 8.2 into 0999 instead of 9999
                    If (Width - Prec) = 1 Then
                        ' Width 8 and Prec 2 give "99999.99" (five nines, the point, two nines);
                        ' Width 3 and Prec 2 leave one place before the point and give "0.99"; a
                        ' Prec0 of "0" with Width 5 gives "99999".
                        tmpStr = "0".PadRight(Width - 1 - Prec, "9"c)
                    Else
                        tmpStr = "9".PadRight(Width - 1 - Prec, "9"c)
                    End If
                    tmpStr = tmpStr & "." & "9".PadRight(Prec, "9"c)
                Else
                    tmpStr = "9".PadRight(Width, "9"c)
                End If
                Dim tmpDcml As Decimal = CultureSettings.MyCdcml(tmpStr)
                If CultureSettings.MyCdcml(ParmVal) > tmpDcml Then
                    spsmupgrader.m_errMsg = "Invalid Double - violates format. Maximum value is: " & tmpStr
                    spsmupgrader.m_errMsgHdr = ParameterErrorHeader(Parm)
                    ValidDouble = False

                Else
                    ValidDouble = True
                End If
            End If
        End Function

        ''' <summary>
        ''' Checks a scalar value by its flags and data type. A non-string scalar with an empty
        ''' value is marked invalid first, but the branches below assign IsValid again, so the
        ''' result comes from the branch that runs. Any exception inside the Try returns False.
        ''' </summary>
        Public Function IsValidScalar(ByVal Parm As Parameter) As Boolean
            'Check if value is fraction
            Dim IsFraction As Boolean
            Dim IsValid As Boolean = True

            IsValid = True

            If Parm.IsFraction.Trim().ToUpper() = "TRUE" Then
                IsFraction = True
            Else
                IsFraction = False
            End If

            Dim blnString As Boolean
            Dim strParmVal As String = Parm.Value.Trim()

            'check for empty value


            If Parm.DataType.Trim().ToUpper() <> "STRING" Then
                If strParmVal = "" Then
                    spsmupgrader.m_errMsg = "Invalid String Parameter."
                    spsmupgrader.m_errMsgHdr = ParameterErrorHeader(Parm)
                    IsValid = False
                End If
            End If


            Try

                ' A fraction must contain exactly one '.' with integers on both sides, so "0.25"
                ' passes. "5" has no point, so its split has one element, reading element 1 throws
                ' and the catch returns False; "0.2.5" fails the count test.
                If IsFraction Then
                    'Check if it is a valid fraction
                    'check if it contains a "."
                    If strParmVal.IndexOf(".") < 0 Then
                        spsmupgrader.m_errMsg = "Invalid Fractional Value - no decimal."
                        spsmupgrader.m_errMsgHdr = ParameterErrorHeader(Parm)
                        IsValid = False
                    End If

                    If strParmVal.IndexOf(".") <> strParmVal.LastIndexOf(".") Then
                        spsmupgrader.m_errMsg = "Invalid Fraction - too many decimals."
                        spsmupgrader.m_errMsgHdr = ParameterErrorHeader(Parm)
                        IsValid = False
                    Else
                        'Break down to whole number and fraction
                        Dim Whole As Integer = CInt(strParmVal.Split(".".ToCharArray)(0))
                        Dim Fraction As Integer = CInt(strParmVal.Split(".".ToCharArray)(1))
                        If CultureSettings.MyIsNumeric(Whole) AndAlso CultureSettings.MyIsNumeric(Fraction) Then
                            IsValid = True
                        Else
                            spsmupgrader.m_errMsg = "Invalid Fraction - invalid number before and/or after the decimal."
                            spsmupgrader.m_errMsgHdr = ParameterErrorHeader(Parm)
                            IsValid = False
                        End If
                    End If
                Else
                    If Parm.DataType.Trim().ToUpper = "INT" Then
                        'The replacement Validation Succeeds right here.
                        'We don't need to do the rest.
                        Dim objParmValidator As New ParameterValidator()
                        ' The INT branch uses a separate validator, and its messages are not
                        ' copied back to this one, unlike the DOUBLE branch below.
                        IsValid = objParmValidator.ValidInteger(Parm, strParmVal, CInt(Parm.Width0), CInt(Parm.Prec0))

                    ElseIf Parm.DataType.Trim().ToUpper() = "STRING" Then

                        'Check if the string size exceeds the maximum number of allowable char
                        Dim cols As Integer = CInt(Parm.Cols)
                        ' Scalars get Cols "0" from the Parameter constructor, so for scalar
                        ' strings this length limit does not apply.
                        If cols <> 0 Then
                            If strParmVal.Length > cols Then
                                spsmupgrader.m_errMsg = "Invalid String Parameter - too long. Maximum length is: " & cols.ToString & " characters."
                                spsmupgrader.m_errMsgHdr = ParameterErrorHeader(Parm)
                                IsValid = False
                            Else
                                IsValid = True
                            End If
                        Else
                            IsValid = True
                        End If

                    ElseIf Parm.DataType.Trim().ToUpper() = "DOUBLE" Then
                        Dim objParmValidator As New ParameterValidator()
                        IsValid = objParmValidator.ValidDouble(Parm, strParmVal, CInt(Parm.Width0), CInt(Parm.Prec0))
                        If IsValid = False Then
                            ' Copies the helper's messages into this validator's SPSMUPG so
                            ' ErrorMessage reports them.
                            spsmupgrader.m_errMsg = objParmValidator.ErrorMessage
                            spsmupgrader.m_errMsgHdr = objParmValidator.ErrorMessageHeader
                        End If
                        'Do double validation as described
                    End If
                End If
                Return IsValid
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Always True; flags are not inspected.
        ''' </summary>
        Public Function IsValidFlag(ByVal parm As Parameter) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Valid when the value is an integer from 1 to Max inclusive. A failure records a message
        ''' built from the PARMVAL_OPTMAX resource with the parameter name and Max as its arguments,
        ''' under the header "Invalid Option".
        ''' </summary>
        Public Function IsValidOption(ByVal parm As Parameter) As Boolean
            Dim myreturn As Boolean = True
            'Compare parm.value and the small end to see if it's out of range.
            If Decimal.Parse(parm.Value) > 2147483647 Then
                Dim tmperrmsg As String = ""
                tmperrmsg = g_objResources.GetString("PARMVAL_OPTMAX")
                spsmupgrader.m_errMsg = String.Format(tmperrmsg, parm.Name, parm.Max)
                spsmupgrader.m_errMsgHdr = "Invalid Option"
                myreturn = False
            End If

            If (Integer.Parse(parm.Value) >= 1 And Integer.Parse(parm.Value) <= Integer.Parse(parm.Max)) Then
                Return True
            Else
                Dim tmperrmsg As String = ""
                tmperrmsg = g_objResources.GetString("PARMVAL_OPTMAX")
                spsmupgrader.m_errMsg = String.Format(tmperrmsg, parm.Name, parm.Max)
                spsmupgrader.m_errMsgHdr = "Invalid Option"
                myreturn = False
            End If
            Return myreturn
        End Function

        ''' <summary>
        ''' Returns False without a message when the value has more ';'-separated rows than Max.
        ''' Otherwise each cell is checked with Width0 and Prec0, as a double for DOUBLE or an
        ''' integer for INTEGER, stopping at the first failure; cells of other data types pass.
        ''' </summary>
        Public Function IsValidTable(ByVal parm As Parameter) As Boolean
            Dim intRows As Integer
            Dim myreturn As Boolean = True
            Dim tablevalueRows As Integer = 0
            'split table by rows
            ' Get max 
            Dim parmRows() As String = parm.Value.Split(";".ToCharArray)
            intRows = CInt(parm.Max)
            If (parmRows.Length > intRows) Then
                myreturn = False
                Return myreturn
            End If
            Dim tmpString As String
            With parm
                Dim parmColumns() As String = .Value.Split(";".ToCharArray)
                Dim parmvalidator As New ParameterValidator()
                For iTotalRows As Integer = 0 To parmColumns.Length - 1 Step 1
                    Dim cols() As String = parmColumns(iTotalRows).Split(",".ToCharArray)
                    For iTotalCols As Integer = 0 To cols.Length - 1 Step 1
                        Dim Width As String
                        Dim prec As String
                        'Check for double
                        Width = .Width0
                        prec = .Prec0
                        If .DataType.Trim().ToUpper() = "DOUBLE" Then
                            myreturn = parmvalidator.ValidDouble(parm, cols(iTotalCols), Integer.Parse(Width), Integer.Parse(prec))
                            If Not myreturn Then
                                Exit For
                            End If
                        ElseIf .DataType.Trim().ToUpper() = "INTEGER" Then
                            myreturn = parmvalidator.ValidInteger(parm, cols(iTotalCols), Integer.Parse(Width), Integer.Parse(prec))
                            If Not myreturn Then
                                Exit For
                            End If
                        End If

                        If Not myreturn Then
                            Exit For
                        End If
                    Next
                    If Not myreturn Then
                        Exit For
                    End If
                Next
            End With
            Return myreturn
        End Function

        ''' <summary>
        ''' Requires the first cell of each row to be present and never smaller than the one before;
        ''' equal values pass. First cells 1, 3, 2 fail at row index 2, with arguments 2, 3, the
        ''' name and 2 for the PARMVAL_LKUPASC message. Scanning continues after a failure, so the
        ''' message left is the last one found.
        ''' </summary>
        Private Function LookupCheck(ByVal parm As Parameter) As Integer
            Dim myreturn As Boolean = True
            If Not parm Is Nothing Then
                If parm.ParmType = g_enuParmType.lookup_slope Or parm.ParmType = g_enuParmType.lookup_xy Then

                    With parm
                        ' Starts at the smallest Double so any first value passes.
                        Dim highestvalue As Double = [Double].MinValue
                        Dim lookupcol As Integer = 0
                        Dim lookupnumber As Double
                        Dim i1 As Integer
                        Dim strErr As String
                        Dim coldeplete() As Object
                        Dim aryRows() As String = .Value.Split(";".ToCharArray)
                        For counter As Integer = 0 To aryRows.Length - 1 Step 1
                            ' Cell 0 of each row is the lookup key whose order is checked.
                            If aryRows(counter).Split(",".ToCharArray)(lookupcol) <> "" Then
                                lookupnumber = CultureSettings.MyCdbl(aryRows(counter).Split(",".ToCharArray)(lookupcol))
                                If lookupnumber >= highestvalue Then
                                    highestvalue = lookupnumber
                                Else
                                    strErr = ""
                                    strErr = g_objResources.GetString("PARMVAL_LKUPASC")
                                    coldeplete = New Object() {lookupnumber, highestvalue, .Name, counter}
                                    strErr = String.Format(strErr, coldeplete)
                                    spsmupgrader.m_errMsg = strErr
                                    spsmupgrader.m_errMsgHdr = "Invalid Lookup Value(s)"
                                    myreturn = False
                                End If
                            Else
                                ' An empty first cell records the PARMVAL_LKUPSLOPE1ROW message
                                ' with the parameter name, for xy lookups as well as slope
                                ' lookups.
                                strErr = ""
                                strErr = g_objResources.GetString("PARMVAL_LKUPSLOPE1ROW")
                                strErr = String.Format(strErr, .Name)
                                spsmupgrader.m_errMsg = strErr
                                spsmupgrader.m_errMsgHdr = "Invalid Lookup Value(s)"
                                myreturn = False
                            End If
                        Next
                    End With
                End If
            End If
            ' -1 when every row passed, 0 otherwise.
            Return CInt(myreturn)
        End Function

        ''' <summary>
        ''' Needs at least two rows, returning False with no message when there are fewer, and no
        ''' more rows than Max. The rows must then pass LookupCheck, and every cell except index 2
        ''' is checked: index 0 with Width0 and Prec0, index 1 with Width1 and Prec1, as a double or
        ''' an integer according to DataType.
        ''' </summary>
        Public Function IsValidLookupXY(ByVal parm As Parameter) As Boolean
            Dim intRows As Integer
            Dim myreturn As Boolean = True
            Dim tablevalueRows As Integer = 0
            Dim widthnfunk As String
            Dim precnfunk As String
            'split table by rows
            Dim strerror As String = ""
            Dim parmRows() As String = parm.Value.Split(";".ToCharArray)

            If parmRows.Length < 2 Then
                Return False
            End If

            ' Too many rows records the PARMVAL_LKUPTOOMANYROWS message with the row count, the
            ' name and Max.
            If parmRows.Length > CInt(parm.Max) Then
                strerror = ""
                strerror = g_objResources.GetString("PARMVAL_LKUPTOOMANYROWS")
                strerror = String.Format(strerror, parmRows.Length, parm.Name, parm.Max)
                spsmupgrader.m_errMsg = strerror
                spsmupgrader.m_errMsgHdr = "Invalid Lookup Value(s)"
                myreturn = False
            End If

            If myreturn Then
                myreturn = (LookupCheck(parm) <> 0)
            End If

            If myreturn Then
                If parm Is Nothing = False Then
                    If parm.ParmType = g_enuParmType.lookup_xy Then
                        With parm
                            ' The array cols is the value split on ';', one element per row; its
                            ' length was already checked above.
                            Dim cols() As String = .Value.Split(";".ToCharArray)
                            If cols.Length < 2 Then
                                strerror = ""
                                strerror = g_objResources.GetString("PARMVAL_LKUPXY2ROW")
                                strerror = String.Format(strerror, .Name)
                                spsmupgrader.m_errMsg = strerror
                                spsmupgrader.m_errMsgHdr = "Invalid Lookup Value(s)"
                                myreturn = False
                            End If
                            If myreturn Then
                                Dim parmvalidator As New ParameterValidator()
                                For iTotalRows As Integer = 0 To cols.Length - 1 Step 1
                                    Dim colvalues() As String = cols(iTotalRows).Split(",".ToCharArray)
                                    For iTotalCols As Integer = 0 To colvalues.Length - 1 Step 1
                                        If iTotalCols <> 2 Then
                                            'Now we check for double and integer
                                            If iTotalCols = 0 Then
                                                widthnfunk = .Width0
                                                precnfunk = .Prec0
                                            ElseIf iTotalCols = 1 Then
                                                widthnfunk = .Width1
                                                precnfunk = .Prec1
                                            End If
                                            If .DataType.Trim().ToUpper() = "DOUBLE" Then
                                                myreturn = parmvalidator.ValidDouble(parm, colvalues(iTotalCols), Integer.Parse(widthnfunk), Integer.Parse(precnfunk))
                                                If Not myreturn Then
                                                    Exit For
                                                End If
                                            ElseIf .DataType.Trim().ToUpper() = "INTEGER" Then
                                                myreturn = parmvalidator.ValidInteger(parm, colvalues(iTotalCols), Integer.Parse(widthnfunk), Integer.Parse(precnfunk))
                                                If Not myreturn Then
                                                    Exit For
                                                End If
                                            End If
                                        End If

                                        If Not myreturn Then
                                            Exit For
                                        End If
                                    Next
                                    If Not myreturn Then
                                        Exit For
                                    End If
                                Next
                            End If
                        End With
                    End If
                End If
            End If
            Return myreturn
        End Function

        ''' <summary>
        ''' Like IsValidLookupXY, but one row is enough, a value with too many rows returns False
        ''' without a message, and cell 1 is the one left unchecked: index 0 uses Width0 and Prec0,
        ''' index 2 uses Width2 and Prec2.
        ''' </summary>
        Public Function IsValidLookupSlope(ByVal parm As Parameter) As Boolean
            Dim intRows As Integer
            Dim myreturn As Boolean
            Dim tablevalueRows As Integer = 0
            Dim widthnfunk As String
            Dim precnfunk As String
            myreturn = True

            'split table by rows
            Dim parmRows() As String = parm.Value.Split(";".ToCharArray)

            If parmRows.Length < 1 Then
                Return False
            End If

            If parmRows.Length > CInt(parm.Max) Then
                Return False
            End If

            If myreturn Then
                myreturn = (LookupCheck(parm) <> 0)
            End If

            If myreturn Then
                If parm Is Nothing = False Then
                    If parm.ParmType = g_enuParmType.lookup_slope Then
                        With parm
                            Dim cols() As String = .Value.Split(";".ToCharArray)
                            If cols.Length < 1 Then
                                Dim strerror As String
                                strerror = ""
                                strerror = g_objResources.GetString("PARMVAL_LKUPSLOPE1ROW")
                                strerror = String.Format(strerror, .Name)
                                spsmupgrader.m_errMsg = strerror
                                spsmupgrader.m_errMsgHdr = "Invalid Lookup Value(s)"
                                myreturn = False
                            End If
                            If myreturn Then
                                Dim parmvalidator As New ParameterValidator()
                                For iTotalRows As Integer = 0 To cols.Length - 1 Step 1
                                    Dim colvalues() As String = cols(iTotalRows).Split(",".ToCharArray)
                                    For iTotalCols As Integer = 0 To colvalues.Length - 1 Step 1
                                        If iTotalCols <> 1 Then
                                            'Now we check for double and integer
                                            If iTotalCols = 0 Then
                                                widthnfunk = .Width0
                                                precnfunk = .Prec0
                                            ElseIf iTotalCols = 2 Then
                                                widthnfunk = .Width2
                                                precnfunk = .Prec2
                                            End If
                                            If .DataType.Trim().ToUpper() = "DOUBLE" Then
                                                myreturn = parmvalidator.ValidDouble(parm, colvalues(iTotalCols), Integer.Parse(widthnfunk), Integer.Parse(precnfunk))
                                                If Not myreturn Then
                                                    Exit For
                                                End If
                                            ElseIf .DataType.Trim().ToUpper() = "INTEGER" Then
                                                myreturn = parmvalidator.ValidInteger(parm, colvalues(iTotalCols), Integer.Parse(widthnfunk), Integer.Parse(precnfunk))
                                                If Not myreturn Then
                                                    Exit For
                                                End If
                                            End If
                                        End If

                                        If Not myreturn Then
                                            Exit For
                                        End If
                                    Next
                                    If Not myreturn Then
                                        Exit For
                                    End If
                                Next
                            End If
                        End With
                    End If
                End If
            End If
            Return myreturn
        End Function

        ''' <summary>
        ''' Splits on both ',' and ';' and checks each piece with Width0 and Prec0, as a double or
        ''' an integer according to DataType, stopping at the first failure. An empty value is
        ''' invalid, and pieces of other data types pass.
        ''' </summary>
        Public Function IsValidVector(ByVal parm As Parameter) As Boolean
            'Get max if exists

            Dim k As Integer
            Dim myreturn As Boolean
            Dim pieces() As String
            myreturn = True

            'Try to convert each element of string
            If (parm.Value.Trim <> "") Then
                pieces = parm.Value.Split(",;".ToCharArray)
                Dim parmvalidator As New ParameterValidator()
                For k = 0 To pieces.Length - 1 Step 1
                    Dim strParmVal As String = pieces(k)
                    If parm.DataType.Trim().ToUpper() = "DOUBLE" Then
                        myreturn = parmvalidator.ValidDouble(parm, strParmVal, CInt(parm.Width0), CInt(parm.Prec0))
                        If Not myreturn Then
                            Exit For
                        End If
                    ElseIf parm.DataType.Trim().ToUpper() = "INTEGER" Then
                        myreturn = parmvalidator.ValidInteger(parm, strParmVal, CInt(parm.Width0), CInt(parm.Prec0))
                        If Not myreturn Then
                            Exit For
                        End If
                    End If
                Next
                Return myreturn
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Header text such as "Invalid Parameter: TAXRATE: ControlParameter"; the category prints
        ''' as its enum member name.
        ''' </summary>
        Private Shared Function ParameterErrorHeader(ByVal Parm As Parameter) As String
            Return "Invalid Parameter: " & Parm.Name & ": " & Parm.Category.ToString
        End Function
    End Class
#End Region

#Region "Subclass: TableReader"

    Public Class TableReader

        ' TableReader Class

        Dim m_objParentSimulation As Simulation
        Dim m_dt As System.Data.DataTable
        Dim m_EOF As Boolean = False
        Dim m_strPrevHeader As String
        Dim m_intTableCounter As Integer
        Dim m_intCurrentPaneNumber As Integer = 0
        Dim m_objPreviousTable As Table = Nothing
        Private m_intTableType As m_enuTableType
        Dim m_strLanguage As String = "en"
        Dim m_strWordTable As String = "Table"
        Dim m_strWordDistribution As String = "Distribution"
        Dim m_strWordContinued As String = "(cont.)"
        Dim m_strWordSPSDM As String = "SPSD/M"


#Region "Variable Declarations"
        Private Enum m_enuTableType
            UnknownTableType
            BuiltIn
            UserSinglePaned
            UserMultiPaned
            Distribution
        End Enum
        Public Shared Property CurrentLine() As String
            Get
                Return m_strCurrentLine
            End Get
            Set(ByVal Value As String)
                m_strCurrentLine = Value
            End Set
        End Property

#End Region

        Public Sub New(ByVal simulation As Simulation)
            m_objParentSimulation = simulation
        End Sub

        Public Sub LoadTablesFromFile(ByVal strFilePath As String, ByVal strFileName As String)
            Try

                If IsNothing(Me.m_objParentSimulation.Tables) Then
                    Exit Sub
                Else
                    Me.m_objParentSimulation.Tables.Clear()
                    m_EOF = False
                    ' CurrentLine is shared and still holds the last line of any earlier read.
                    CurrentLine = Nothing

                    If File.Exists(strFilePath & "\" & strFileName) Then
                        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("ISO8859-1")
                        m_sr = New StreamReader(strFilePath & "\" & strFileName, System.Text.Encoding.GetEncoding("ISO8859-1"))
                        m_intTableCounter = 0
                        While Not m_EOF
                            Call ReadTableInfo()
                        End While
                    End If
                End If
            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            Finally
                If Not m_sr Is Nothing Then m_sr.Close()
            End Try
        End Sub

        Private Sub ReadTableInfo()

            Try
                Dim strHeader As String = ""
                Dim strTableNumber As String = ""
                Dim strTitle As String = ""
                Dim strPane As String = ""
                Dim strType As String = ""
                Dim objTableSection As Table


                Dim objPaneSection As Table


                ' grab the header string
                strHeader = ReadHeader()
                If Not m_EOF Then
                    ' grab the table number
                    strTableNumber = ReadTableNumber()

                    ' grab the table title
                    strTitle = ReadTableTitle()

                    Select Case m_intTableType
                        Case m_enuTableType.BuiltIn
                            ' take only the table title from the full "Table X: title" string
                            strTitle = strTitle.Split(New Char() {CType(":", Char)})(1).Trim()

                            ' dummy a table type
                            strType = "BuiltIn"

                            ' grab the table values
                            m_dt = ReadValues()
                        Case m_enuTableType.UserSinglePaned, m_enuTableType.UserMultiPaned
                            ' take only the table title from the full "Table X: title" string
                            strTitle = strTitle.Split(New Char() {CType(":", Char)})(1).Trim()

                            ' dummy a table type
                            strType = "User"

                            ' get its pane title if one exists
                            strPane = ReadPaneTitle()

                            ' grab the table values
                            m_dt = ReadValues()

                        Case m_enuTableType.Distribution
                            ' dummy a table type
                            strType = "Distribution"

                            ' get the distribution information
                            strPane = ReadDistribution()
                    End Select

                    ' populate the Table object from the collected information
                    objTableSection = New Table(strHeader, strTableNumber, strTitle, strPane, strType, m_intCurrentPaneNumber, m_dt)
                    objTableSection.IsMultiPaned = CType(m_intTableType = m_enuTableType.UserMultiPaned, Boolean)
                    If objTableSection.IsMultiPaned Then
                        If (m_objPreviousTable.PaneNumber = 0) Then
                            m_objPreviousTable.IsMultiPaned = objTableSection.IsMultiPaned
                            m_objParentSimulation.Tables.Remove(m_objPreviousTable.TableNumber)
                            m_objPreviousTable.TableNumber = m_objPreviousTable.TableNumber & "-" & m_objPreviousTable.PaneNumber
                            m_objParentSimulation.Tables.Add(m_objPreviousTable.TableNumber, m_objPreviousTable)
                        End If
                    End If

                    objTableSection.IsDistribution = CType(m_intTableType = m_enuTableType.Distribution, Boolean)
                    m_objPreviousTable = objTableSection
                    ' add the new Table object to the Simulation object
                    m_objParentSimulation.Tables.Add(strTableNumber, objTableSection)
                End If

            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try

        End Sub


        Private Function ReadValues() As System.Data.DataTable
            ' Create an instance of a DataTable.
            Dim dt As New System.Data.DataTable()

            Dim strTmp As String
            Dim intCol As Integer
            Dim intRow As Integer
            Dim strFooter As String
            Dim strHeaders() As String
            Dim strSubHeaders() As String
            Dim strTableEntries() As String
            Dim newColumn As System.Data.DataColumn
            Dim columnValue As String

            Try
                While Not CurrentLine.StartsWith("+") AndAlso m_EOF = False
                    GetNextLine()
                End While

                strFooter = GetNextLine()

                While Not GetNextLine().StartsWith("+") AndAlso m_EOF = False
                    strFooter = strFooter & Convert.ToString(ChrW(12)) & CurrentLine
                End While

                strHeaders = strFooter.Split(Convert.ToChar(12))

                GetNextLine()
                If CurrentLine = "" Or CurrentLine.IndexOf(m_strWordSPSDM) > 0 Then

                    strSubHeaders = strHeaders(0).Trim(CType("|", Char)).Split("|"c)

                    For intCol = 0 To strSubHeaders.Length - 1 Step 1
                        newColumn = New System.Data.DataColumn(CStr(intCol))
                        newColumn.Caption = ""
                        dt.Columns.Add(newColumn)
                    Next
                    InsertTableRows(strHeaders, dt)

                Else
                    ' This code handles the case when there are 
                    ' two sets of headers and three sets of data entries...
                    strSubHeaders = strHeaders(0).Trim(CType("|", Char)).Split("|"c)
                    For intRow = 1 To strHeaders.Length - 1 Step 1
                        strTableEntries = strHeaders(intRow).Trim(CType("|", Char)).Split("|"c)
                        For intCol = 0 To strTableEntries.Length - 1 Step 1
                            strSubHeaders(intCol) = strSubHeaders(intCol).TrimEnd() + " " + strTableEntries(intCol).Trim()
                        Next
                    Next

                    For intCol = 0 To strSubHeaders.Length - 1 Step 1
                        newColumn = New System.Data.DataColumn(CStr(intCol))
                        columnValue = strSubHeaders(intCol).Trim
                        columnValue = columnValue & "·"
                        newColumn.Caption = columnValue
                        dt.Columns.Add(newColumn)
                    Next
                    strFooter = CurrentLine
                    While (GetNextLine().StartsWith("|") OrElse CurrentLine.StartsWith("+")) And m_EOF = False
                        If CurrentLine.StartsWith("|") Then
                            strFooter = strFooter & Convert.ToString(ChrW(12)) & CurrentLine
                        End If
                    End While
                    strHeaders = strFooter.Split(Convert.ToChar(12))
                    InsertTableRows(strHeaders, dt)

                End If

                Return dt

            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try
        End Function

        ''' <summary>
        ''' Collects non-blank lines as the header until a line starts with the table or
        ''' distribution word, or the stream ends. A blank line at the end of the stream sets
        ''' m_EOF, and blank lines elsewhere are passed over.
        ''' </summary>
        Private Function ReadHeader() As String

            Dim strHeader As String = ""
            Dim blnPrevTableStillValid As Boolean = False
            Dim blnIsTable As Boolean = False
            Dim blnIsDistribution As Boolean = False

            Try

                If IsNothing(CurrentLine) Then
                    GetNextLine()
                End If

                If CurrentLine.IndexOf("BD/MSPS") > 0 Then
                    m_strLanguage = "fr"
                    m_strWordTable = "Tableau"
                    m_strWordDistribution = "Rapport de répartition"
                    m_strWordContinued = "(cont.)"
                    m_strWordSPSDM = "BD/MSPS"
                End If

                ' determine if the current line starts a new header
                Do While Not (blnIsTable Or blnIsDistribution)
                    If CurrentLine.Length = 0 Then
                        If m_sr.Peek() <> -1 Then
                            ' Second blank....???
                        Else
                            m_EOF = True
                            Exit Do
                        End If
                    Else
                        If strHeader = "" Then
                            strHeader = CurrentLine.Trim()
                        Else
                            strHeader = strHeader & System.Environment.NewLine & CurrentLine.Trim()
                        End If
                    End If
                    GetNextLine()
                    If m_EOF = True Then Exit Do

                    ' Language and serverS
                    blnIsTable = CurrentLine.Trim().StartsWith(m_strWordTable) Or CurrentLine.Trim().StartsWith("Table")
                    blnIsDistribution = CurrentLine.Trim().StartsWith(m_strWordDistribution)
                Loop

                ' no header found, use the previous one and let the caller
                ' know it is likely to be another one's pane title
                If strHeader = "" Then
                    strHeader = m_strPrevHeader
                End If

                If blnIsTable Then
                    m_intTableType = m_enuTableType.UnknownTableType
                ElseIf blnIsDistribution Then
                    m_intTableType = m_enuTableType.Distribution
                End If

                'Finally, return the header string
                m_strPrevHeader = strHeader
                ReadHeader = strHeader

            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try
        End Function

        Private Function ReadTableNumber() As String
            Dim spaceindex As String

            Try
                Select Case m_intTableType
                    Case m_enuTableType.UnknownTableType
                        ReadTableNumber = (CurrentLine.Split(New Char() {CType(":", Char)})(0)).Replace(m_strWordTable, "").Trim()
                        If ReadTableNumber.EndsWith("U") Then
                            m_intCurrentPaneNumber = 0
                            m_intTableType = m_enuTableType.UserSinglePaned
                        ElseIf ReadTableNumber.EndsWith(m_strWordContinued) Then
                            m_intTableType = m_enuTableType.UserMultiPaned
                            spaceindex = CType(ReadTableNumber.IndexOf(" "), String)
                            m_intCurrentPaneNumber = m_intCurrentPaneNumber + 1
                            ReadTableNumber = ReadTableNumber.Substring(0, CInt(spaceindex)) & "-" & m_intCurrentPaneNumber.ToString
                        Else
                            'Verify if the previous table has curr number
                            m_intCurrentPaneNumber = 0
                            m_intTableType = m_enuTableType.BuiltIn
                        End If
                    Case m_enuTableType.Distribution
                        ReadTableNumber = "D"
                End Select
            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try
        End Function

        Private Function ReadTableTitle() As String
            ReadTableTitle = CurrentLine
        End Function

        Private Function ReadPaneTitle() As String
            Dim PaneTitle As String

            PaneTitle = GetNextLine.Trim
            ReadPaneTitle = PaneTitle
        End Function

        Private Function ReadDistribution() As String
            Dim strHeader As String = ""

            While Not m_EOF
                strHeader = strHeader & System.Environment.NewLine & CurrentLine
                GetNextLine()
            End While

            ReadDistribution = strHeader
        End Function

        Private Function GetNextLine() As String
            If m_sr.Peek() <> -1 Then
                CurrentLine = m_sr.ReadLine.Replace(Convert.ToChar(12), "")
            Else
                m_EOF = True
            End If

            GetNextLine = CurrentLine
        End Function

        Private Sub ClearCurrentLine()
            CurrentLine = ""
        End Sub

        Private Function InsertTableRows(ByVal strTableEntries() As String, ByVal dt As System.Data.DataTable) As String

            Try
                Dim intCol As Integer
                Dim intRow As Integer
                Dim strRow As System.Array
                Dim objRow As System.Data.DataRow

                For intRow = 0 To strTableEntries.Length - 1 Step 1
                    strRow = strTableEntries(intRow).Trim(New Char() {CType("|", Char)}).Split(New Char() {CType("|", Char)})
                    objRow = dt.NewRow()
                    For intCol = 0 To strRow.Length - 1 Step 1
                        If intCol = 0 Then
                            objRow.Item(intCol) = CType(strRow(intCol), String).TrimEnd()
                        Else
                            objRow.Item(intCol) = CType(strRow(intCol), String).Trim()
                        End If
                    Next
                    dt.Rows.Add(objRow)
                Next

            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try
        End Function

    End Class
#End Region

#Region "Subclass: TableCollection"

    ' TableCollection Class
    Public Class TableCollection : Inherits NameObjectCollectionBase
        Public Sub New()
        End Sub

        Public Sub Add(ByVal name As String, ByVal objParam As Table)

            MyBase.BaseAdd(name, objParam)

        End Sub
        Public Sub Remove(ByVal name As String)
            MyBase.BaseRemove(name)
        End Sub

        Public Sub Clear()
            MyBase.BaseClear()
        End Sub
        Default Public ReadOnly Property GetItem(ByVal name As String) As Table

            Get
                Return CType(MyBase.BaseGet(name), Table)
            End Get

        End Property

        Default Public ReadOnly Property GetItem(ByVal index As Integer) As Table

            Get
                Return CType(MyBase.BaseGet(index), Table)
            End Get

        End Property


        Public Function GetEnumerator() As IEnumerator
            Return MyBase.BaseGetAllValues().GetEnumerator()
        End Function

    End Class

#End Region

#Region "Class: Table"

    Public Class Table
        Private m_strHeader As String
        Private m_strTableNumber As String
        Private m_strTitle As String
        Private m_strPane As String
        Private m_strType As String
        Private m_dtDataTable As System.Data.DataTable
        Private m_intPaneNumber As Integer
        Private m_blnIsMultiPaned As Boolean
        Private m_blnIsDistribution As Boolean

        Public Property Header() As String
            Get
                Return m_strHeader
            End Get
            Set(ByVal Value As String)
                Me.m_strHeader = Value
            End Set
        End Property

        Public Property TableNumber() As String
            Get
                Return m_strTableNumber
            End Get
            Set(ByVal Value As String)
                Me.m_strTableNumber = Value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return m_strTitle
            End Get
            Set(ByVal Value As String)
                Me.m_strTitle = Value
            End Set
        End Property

        Public Property Pane() As String
            Get
                Return m_strPane
            End Get
            Set(ByVal Value As String)
                Me.m_strPane = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return m_strType
            End Get
            Set(ByVal Value As String)
                Me.m_strType = Value
            End Set
        End Property

        Public ReadOnly Property DataTable() As System.Data.DataTable
            Get
                Return Me.m_dtDataTable
            End Get
        End Property

        Public Property IsMultiPaned() As Boolean
            Get
                Return Me.m_blnIsMultiPaned
            End Get
            Set(ByVal Value As Boolean)
                Me.m_blnIsMultiPaned = Value
            End Set
        End Property

        Public Property PaneNumber() As Integer
            Get
                Return Me.m_intPaneNumber
            End Get
            Set(ByVal Value As Integer)
                Me.m_intPaneNumber = Value
            End Set
        End Property

        Public Property IsDistribution() As Boolean
            Get
                Return Me.m_blnIsDistribution
            End Get
            Set(ByVal Value As Boolean)
                Me.m_blnIsDistribution = Value
            End Set
        End Property

        'constructors for Table
        Public Sub New(ByVal header As String, ByVal tableNumber As String, ByVal title As String, ByVal pane As String, ByVal type As String, ByVal paneNumber As Integer, ByVal dt As System.Data.DataTable)
            Me.m_strHeader = header
            Me.m_strTableNumber = tableNumber
            Me.m_strTitle = title
            Me.m_strPane = pane
            Me.m_strType = type
            Me.m_intPaneNumber = paneNumber
            Me.m_dtDataTable = dt
            paneNumber = 0
            Me.IsMultiPaned = False
            Me.IsDistribution = False
        End Sub

    End Class
#End Region

#Region "Class: AppSettings"
    Public Class AppSettings
        Private m_objAppSettings As XmlDocument
        Dim strConfigFile As String = System.AppDomain.CurrentDomain.BaseDirectory & "VisualSPSM.exe.config"

        Public Sub New()
            Try
                Me.m_objAppSettings = New XmlDocument
                Me.m_objAppSettings.XmlResolver = Nothing
                Me.m_objAppSettings.Load(strConfigFile)
            Catch ex As System.Exception
                Throw
            End Try
        End Sub

        Public Function GetValue(ByVal key As String) As String
            Dim oTmpNode As XmlElement
            Dim strValue As String = ""

            Try
                If IsNothing(m_objAppSettings) = False Then

                    oTmpNode = CType(Me.m_objAppSettings.DocumentElement.GetElementsByTagName("appSettings").Item(0).FirstChild, XmlElement)
                    While IsNothing(oTmpNode) = False
                        If oTmpNode.GetAttribute("key") = key Then
                            strValue = oTmpNode.GetAttribute("value")
                            Exit While
                        End If
                        oTmpNode = CType(oTmpNode.NextSibling, XmlElement)
                    End While
                End If
                Return strValue
            Catch ex As System.Exception
                Throw
            End Try
        End Function

        Public Function SetValue(ByVal key As String, ByVal value As String) As Boolean
            Dim oTmpNode As XmlElement
            Dim blnIsKeyFound As Boolean = False

            Try
                If IsNothing(Me.m_objAppSettings) = False Then

                    oTmpNode = CType(Me.m_objAppSettings.DocumentElement.GetElementsByTagName("appSettings").Item(0).FirstChild, XmlElement)
                    While IsNothing(oTmpNode) = False
                        If oTmpNode.GetAttribute("key") = key Then
                            blnIsKeyFound = True
                            oTmpNode.SetAttribute("value", value)
                            Me.m_objAppSettings.Save(strConfigFile)
                            Exit While
                        End If
                        oTmpNode = CType(oTmpNode.NextSibling, XmlElement)
                    End While
                End If
                Return blnIsKeyFound
            Catch ex As System.Exception
                Throw
            End Try
        End Function
    End Class
#End Region

#Region "Subclass: CultureSettings"
    Public Class CultureSettings
        Public Shared Function MyIsNumeric(ByVal obj As Object) As Boolean
            SetCulture()
            Dim blnValue As Boolean
            Dim number As Double

            If Not appCI Is Nothing Then
                blnValue = Double.TryParse(CStr(obj), System.Globalization.NumberStyles.Float, appCI, number)
            Else
                blnValue = Double.TryParse(CStr(obj), System.Globalization.NumberStyles.Float, currCI, number)
            End If
            Return blnValue
        End Function

        Public Shared Function MyCdbl(ByVal obj As Object) As Double
            SetCulture()
            Dim tmpvar As Double

            If Not appCI Is Nothing Then
                tmpvar = Double.Parse(CStr(obj), appCI)
            Else
                tmpvar = Double.Parse(CStr(obj))
            End If
            Return tmpvar
        End Function

        Public Shared Function MyCdcml(ByVal obj As Object) As Decimal
            SetCulture()
            Dim tmpvar As Decimal

            If Not appCI Is Nothing Then
                tmpvar = Decimal.Parse(CStr(obj), appCI)
            Else
                tmpvar = Decimal.Parse(CStr(obj))
            End If
            Return tmpvar
        End Function

        Public Shared Sub GlobalSetCulture()
            Try
                Dim ni As New NumberFormatInfo
                ni.CurrencyDecimalSeparator = ","
                ni.CurrencyGroupSeparator = "."
                appCI = New CultureInfo("en-US")
                appCI.NumberFormat = ni
            Catch ex As Exception
            End Try

        End Sub

        Public Shared Sub SetCulture()
            Try
                If appCI Is Nothing Then
                    GlobalSetCulture()
                End If
            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try
        End Sub

        Public Shared Sub RestoreCulture()
            Try
                Thread.CurrentThread.CurrentCulture = currCI
                Thread.CurrentThread.CurrentUICulture = currCI
            Catch oExcept As Exception
                System.Windows.Forms.MessageBox.Show(oExcept.TargetSite.Name & ": " & oExcept.Message & Environment.NewLine & oExcept.StackTrace, SPSM.g_strRuntimeErrormsg, MessageBoxButtons.OK)
            End Try
        End Sub
    End Class
#End Region

#Region "Class: MyIconMenuItem"
    'Added here and in SPSM.vb (Since we needed a menu object for the upgrader)
    Public Class MyIconMenuItem : Inherits MenuItem

        Private m_font As Font
        Private m_icon As Icon
        Private imageHeight As Integer = 16
        Private imageWidth As Integer = 16

        Public Sub New(ByVal menuText As String, ByVal handler As EventHandler, ByVal ico As Icon, ByVal shortcut As Shortcut)
            MyBase.New(menuText, handler, shortcut)
            m_icon = ico
            m_font = SystemInformation.MenuFont
            OwnerDraw = True
        End Sub

        Protected Overrides Sub OnMeasureItem(ByVal e As MeasureItemEventArgs)
            ' Let the current process handle things first
            MyBase.OnMeasureItem(e)
            ' Measure the item
            Dim sf As StringFormat = New StringFormat()
            sf.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
            sf.SetTabStops(50.0!, New Single() {0.0!})
            e.ItemHeight = m_font.Height + 6
            e.ItemWidth = CInt(e.Graphics.MeasureString(Text, m_font, 1000, sf).Width) + imageWidth + 5
            sf.Dispose()
        End Sub

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            ' Let the current process handle things first
            MyBase.OnDrawItem(e)

            If e.Index > 3 AndAlso e.State = (DrawItemState.Selected Or DrawItemState.NoAccelerator) Then
                ' Selected Item
                e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
            Else
                e.Graphics.FillRectangle(SystemBrushes.Menu, e.Bounds)
            End If


            Dim imgDest As Rectangle

            If Not m_icon Is Nothing Then
                ' Draw the image
                imgDest.X = e.Bounds.Left + 3
                imgDest.Y = e.Bounds.Top + 3
                imgDest.Height = Me.imageHeight
                imgDest.Width = Me.imageWidth
                e.Graphics.DrawImage(Me.m_icon.ToBitmap, imgDest)

            End If

            Dim sf As StringFormat = New StringFormat()
            sf.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
            sf.SetTabStops(50.0!, New Single() {0.0!})
            Dim fgBrush As Brush

            If e.Index > 3 AndAlso e.State = (DrawItemState.Selected Or DrawItemState.NoAccelerator) Then
                ' Selected Item
                fgBrush = New SolidBrush(SystemColors.HighlightText)
            Else
                fgBrush = New SolidBrush(SystemColors.WindowText)
            End If


            ' Draw the text
            e.Graphics.DrawString(Me.Text, Me.m_font, fgBrush, e.Bounds.Left + Me.imageWidth + 10, e.Bounds.Top + 2, sf)
            fgBrush.Dispose()
            sf.Dispose()
        End Sub
    End Class
#End Region

End Class
