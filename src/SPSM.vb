' Holds the state the application's forms share (localized captions and messages, validation
' patterns, configuration values and culture) and adds helpers for checking whether a path is
' writable or read-only, printing plain text, confirming a close, loading embedded icons and
' showing progress in the status bar. LocalizeResources fills the caption and message fields and
' builds the two log-error patterns from the resource manager, so it has to run before any form
' reads them. Until then those fields are Nothing, including the caption that the error boxes here
' use. Printing passes its source (an open file or a string) and its font to the page handlers
' through module fields, because PrintDocument calls a handler once per page and the handler
' decides from what is left whether another page follows. The checks, the printing and the close
' confirmation catch their exceptions and show a message box instead of throwing, while
' GetEmbeddedIcon passes exceptions on to its caller.
Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Globalization
Imports System.Threading
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Reflection

Imports System.Text
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend Module SPSM

    ' <summary>Now contains procedures common to all (or most) forms accessible throughout the application.
    ' This file does not contain any Forms.</summary>

    'Added 2/13/2008
    Private m_strCurrentLine As String
    Private m_sr As StreamReader
    Private intParmFileLinePos As Integer
    Private strcolBufferParmFile As StringCollection
    Friend g_blnIncludeDescriptionsInTree As Boolean = False
    Friend g_blnReadingParameterFile As Boolean = False


    Private m_blnBufferFlag As Boolean = False

    Private m_errMsg As String = ""
    Private m_errMsgHdr As String = ""


#Region "Object variables"
    ''' <summary>
    ''' The main window. ProgressInfo.DisplayProgress writes into its status bar and does nothing
    ''' while this is Nothing or before its handle exists.
    ''' </summary>
    Friend g_frmMDI As MDI
    ''' <summary>
    ''' A shared instance, so any code can report progress without holding its own ProgressInfo.
    ''' </summary>
    Friend g_ProgressInfo As New ProgressInfo
    ' Position and line count of the parameter file being read, for the formatting progress.
    Friend g_intSaveParameterFormatcounter As Integer
    Friend g_intSaveParameterFormatTotal As Integer
    Friend g_objConfigInfo As SPSM.AppSettings = New AppSettings       ' <summary>This object holds the configuration info required to access the application settings.</summary>
    Friend g_frmNewSimulation As NewSimulation
#End Region


#Region "Variables"
    Friend g_strApplicationName As String
    Friend g_strApplicationVersion As String
    Friend g_strApplicationKey As String
    Friend g_strPrevSPSMVersion As String = ""            'To deal with bug 506
    Friend g_strSPSDPath As String
    Friend g_strSPSMPath As String
    Friend g_strSPSMWin32Path As String        'To deal with crash that occurs when Win32 subfolder is not present
    Friend g_strSimulationDirectory As String

    Friend g_strInterfaceLanguage As String
    Friend g_blnInterfaceLanguageOverride As Boolean   'Used to plug a lingering hole from the 2.90 release. 

    Friend g_strSPSMVersion As String

    Friend g_blnOpenTablesAfterExe As Boolean
    Friend g_blnEnableDiagnosticOutput As Boolean
    Friend g_blnEnableToolsBatch As Boolean
    Friend g_blnEnableToolsGoalSeeker As Boolean
    Friend g_blnEnableToolsUpdateParameterFiles As Boolean
    Friend g_blnEnableConversion As Boolean
    Friend g_blnEnableNotepadForMicrodata As Boolean

    Friend g_blnExecuteAutoSave As Boolean
    Friend g_blnEnableFormatCheckOnLoadingSim As Boolean = False

    Friend g_strSB_READY_MESSAGE As String
    Friend g_strSB_LOADING_MESSAGE As String
    Friend g_strSB_SIM_LABEL As String
    Friend g_strSB_SOURCEFILE_LABEL As String
    Friend g_strSB_DefaultDirectory_LABEL As String
    Friend g_strSB_EXECUTABLE_LABEL As String
    Friend g_strSB_VER_LABEL As String

    Friend g_strDIALOG_CPR_FILTER As String
    Friend g_strDIALOG_APR_FILTER As String
    Friend g_strDIALOG_MPR_FILTER As String
    Friend g_strDIALOG_BMPR_FILTER As String
    Friend g_strDIALOG_VMPR_FILTER As String
    Friend g_strDIALOG_CPD_FILTER As String
    Friend g_strDIALOG_APD_FILTER As String
    Friend g_strDIALOG_MPD_FILTER As String
    Friend g_strDIALOG_BMPD_FILTER As String
    Friend g_strDIALOG_VMPD_FILTER As String
    Friend g_strDIALOG_TBL_FILTER As String
    Friend g_strDIALOG_BAT_FILTER As String
    Friend g_strDIALOG_CPI_FILTER As String
    Friend g_strDIALOG_API_FILTER As String
    Friend g_strDIALOG_MPI_FILTER As String
    Friend g_strDIALOG_STA_FILTER As String
    Friend g_strDIALOG_ALL_PARM_FILTER As String

    Friend g_strSEL_BROWSE_PARAMETER As String

    Friend g_strPED_TITLE_CATEGORY_BASE As String
    Friend g_strPED_TITLE_CATEGORY_VARIANT As String

    Friend g_strMDI_PARAMETER_DATA_NOT_FOUND As String
    Friend g_strMDI_BUILT_IN_TABLES As String
    Friend g_strMDI_USER_TABLES As String
    Friend g_strMDI_DISTRIBUTION As String
    Friend g_strMDI_QUANTITIES As String
    Friend g_strMDI_NON_ZERO_QUANTITIES As String
    Friend g_strMDI_TABLES_TREE_ROOT As String
    Friend g_strMDI_TITLE As String
    Friend g_strMDI_CURRENT_EXECUTABLE_PATH As String
    Friend g_strMDI_SIM_UNTITLED As String
    Friend g_strMDI_CONFIRM_EXIT_APP As String
    Friend g_strMDI_FILE_READ_PARAMETER_DIALOG_TITLE As String
    Friend g_strMDI_FILE_OPEN_SIMULATION_DIALOG_TITLE As String
    Friend g_strMDI_FILE_OPEN_GLASS_BOX_SIMULATION_DIALOG_TITLE As String
    Friend g_strMDI_FILE_LOAD_STATE_FILE_TITLE As String

    Friend g_strGEN_BROWSE_SIMULATION_DIALOG_TITLE As String
    Friend g_strGEN_PARAMETER_FILE_NOT_FOUND As String
    Friend g_strGEN_METADATA_FILE_NOT_FOUND As String
    Friend g_strGEN_LOG_VIEWER_TITLE As String
    Friend g_strGEN_MICRODATA_VIEWER_TITLE As String
    Friend g_strGEN_TABLE_VIEWER_TITLE As String
    Friend g_strGEN_DISTRIBUTION_VIEWER_TITLE As String
    Friend g_strGEN_MISSING_CONFIG_FILE As String
    Friend g_strGEN_INVALID_APP_SETTING As String
    Friend g_strGEN_INVALID_FILEPATHNAME As String
    Friend g_strGEN_INVALID_FOLDER As String
    Friend g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE As String
    Friend g_strMDI_INCOMPATIBLE_ADJ_PARAM_FILE As String
    Friend g_strMDI_INCOMPATIBLE_TT_PARAM_FILE As String
    Friend g_strMDI_INCOMPATIBLE_BTT_PARAM_FILE As String
    Friend g_strMDI_INCOMPATIBLE_VTT_PARAM_FILE As String
    Friend g_strMDI_MUST_SELECT_PARAMETER As String

    Friend g_strControlParameterIcon As String = "VisualSPSM.CTLLOGO.ico"
    Friend g_strAdjustmentParameterIcon As String = "VisualSPSM.ADJLOGO.ico"
    Friend g_strBTTParameterIcon As String = "VisualSPSM.BTTLOGO.ico"
    Friend g_strVTTParameterIcon As String = "VisualSPSM.VTTLOGO.ico"
    Friend g_strOutputTableIcon As String = "VisualSPSM.OUTTBL.ico"
    Friend g_strOutputLogIcon As String = "VisualSPSM.OUTLOG.ico"
    Friend g_strOutputMicrodataIcon As String = "VisualSPSM.OUTASC.ico"

    ''' <summary>
    ''' LocalizeResources fills every caption and message field from this manager. GetString looks
    ''' up the thread's current UI culture at the time of the call and falls back to the neutral
    ''' resources, and it returns Nothing for a key it cannot find.
    ''' </summary>
    Friend g_objResources As System.Resources.ResourceManager = New System.Resources.ResourceManager("VisualSPSM.Resources", Assembly.GetCallingAssembly())

    Friend g_strCompparmExecutable As String = "compparm.exe"
    Friend g_strPupdateExecutable As String = "pupdate.exe"
    Friend g_strGoalSeekerExecutable As String = "goalseek.exe"
    Friend g_strMDI_CURRENT_EXECUTABLE As String = "SPSM.EXE"

    Friend g_strPED_INVALID_FLAG As String
    Friend g_strPED_INVALID_OPTION As String
    Friend g_strPED_INVALID_FRACTION As String
    Friend g_strPED_INVALID_INTEGER As String
    Friend g_strPED_INVALID_DECIMAL As String
    Friend g_strPED_TITLE As String

    Friend g_strMDI_MESSAGEBOX_TITLE As String
    Friend g_strMDI_SAVE_PENDING As String
    Friend g_strMDI_CONFIRM_CLOSE As String

    Friend g_strCMP_INVALID_OUTPUT_FILENAME As String
    Friend g_strCMP_INVALID_MAXWIDTH As String
    Friend g_strCMP_INVALID_INPUT_FILES As String
    Friend g_strCMP_FORM_TITLE As String

    Friend g_strEXP_INVALID_STEMNAME As String
    Friend g_strEXP_INVALID_OUTPUT_FOLDER As String
    Friend g_strEXP_FORM_TITLE As String
    Friend g_strEXP_EXPORT_COMPLETE As String

    Friend g_strPUP_UPDATE_COMPLETE As String

    Friend g_strBAT_FORM_TITLE As String

    'Added 1/4/2008
    Friend g_strGLS_MISSING_INPUT As String
    Friend g_strGLS_FORM_TITLE As String
    'Added 7/12/2009
    Friend g_strSAVE_BATCH_DIALOG As String
    'Added 8/20/2008
    Friend g_strSAVE_AS_BASE_VARIANT As String
    Friend g_strREAD_AS_BASE_VARIANT As String
    Friend g_strSAVE_FROM_BASE_VARIANT As String

    Friend g_strSST_TITLE As String
    Friend g_strSST_SUCCESS As String
    Friend g_strSST_FAILURE As String
    Friend g_strSST_UNEXPECTED As String

    Friend g_strRuntimeErrormsg As String
#End Region


#Region "Constants"
    Friend Const g_SpaceDelim As Char = " "c
    Friend Const g_PoundDelim As Char = "#"c
    Friend Const g_CommaDelim As Char = ","c
    Friend Const g_SemiColonDelim As Char = ";"c
    Friend Const g_ColonDelim As Char = ":"c
    Friend Const g_LookupUnknown As String = "(?)"

    'Added 2/13/2008
    Friend Const g_TableNullValue As String = "(null)"

#End Region

#Region "Regular expression objects and strings"
    Friend g_strMDI_LOG_ERROR_REGEXP As String
    Friend g_strMDI_UNEXPECTED_ERROR_REGEXP As String
    ''' <summary>
    ''' A regular-expression fragment with the parenthesis escaped, so it matches the literal text
    ''' error( rather than opening a group.
    ''' </summary>
    Friend g_LogErrorMessage As String = "error\("
    ''' <summary>
    ''' This and g_regexUnexpectedError are built by LocalizeResources from localized patterns, so
    ''' they stay Nothing until that runs.
    ''' </summary>
    Friend g_regexLogError As Regex
    Friend g_regexUnexpectedError As Regex
    ''' <summary>
    ''' Space and tab only, for trimming or splitting a line on blanks. Line breaks are not in the
    ''' set.
    ''' </summary>
    Friend g_chararrayWhiteSpace() As Char = (" " & vbTab).ToCharArray

    ''' <summary>
    ''' A flag is exactly "0" or "1". "00", " 1" and "" do not match.
    ''' </summary>
    Friend g_regexIsFlag As New Regex("^([01])$")
    ''' <summary>
    ''' An option is a positive whole number with no leading zero: "3" and "12" match, while "0",
    ''' "05" and "-1" do not.
    ''' </summary>
    Friend g_regexIsOption As New Regex("^([1-9])(\d*)$")
    ''' <summary>
    ''' A fraction from 0 to 1: "0.25", "0", "1", "1." and "1.000" match. "0." (which needs a digit
    ''' after the point), ".5" and "1.5" do not.
    ''' </summary>
    Friend g_regexIsFraction As New Regex("(^(0)(\.)(\d+)$)|(^(1)(\.)(0*)$)|^0$|^1$")
    ''' <summary>
    ''' The sign and the digits are both optional, so "-12" and "+7" match, but so do "" and a lone
    ''' "-" or "+". Callers that need a number must not rely on this pattern alone.
    ''' </summary>
    Friend g_regexRegularInteger As New Regex("^[-+]?(\d+)?$")
    ''' <summary>
    ''' A whole part is required and the point must be followed by digits: "-3" and "+2.50" match,
    ''' while "2.", ".5" and "1e3" do not.
    ''' </summary>
    Friend g_regexRegularDecimal As New Regex("^([-+]?\d+)(\.\d+)?$")
    ''' <summary>
    ''' Matches the same strings as g_regexIsOption, without capture groups: "7" and "120" match,
    ''' "0" and "012" do not.
    ''' </summary>
    Friend g_regexPositiveInteger As New Regex("^[1-9]\d*$")
    ''' <summary>
    ''' A name starting with a letter, a dot, then an extension of one to three word characters.
    ''' "run1.prm" and "a_b.tb" match, while "1run.txt", "data.html" and "run" do not.
    ''' </summary>
    Friend g_regexFilenameFormat As New Regex("^[a-zA-Z]\w*\.\w{1,3}$")
    ''' <summary>
    ''' A name with no extension that starts with a letter or digit. "2run_a" matches, and "_run"
    ''' and "run.txt" do not.
    ''' </summary>
    Friend g_regexFilenameFormatNoExt As New Regex("^([a-zA-Z0-9])(\w*)$")
    ''' <summary>
    ''' Letters, digits and underscores in any order, at least one of them. Unlike the pattern
    ''' above, this accepts "_run".
    ''' </summary>
    Friend g_regexFilenameFormatNoExt2 As New Regex("^[a-zA-Z0-9_]+$")
    ''' <summary>
    ''' This needs a drive letter and at least one folder. "C:\My Data\run1" matches. "C:\" and
    ''' paths with a trailing backslash do not. An absolute path of this system, like
    ''' "/home/u/sims\CSV", matches too; relative paths do not.
    ''' </summary>
    Friend g_regexDirectoryFormat As New Regex("^(([a-zA-Z]:)(\\(\w[\w ]*))+|(/(\w[\w .-]*))([\\/](\w[\w .-]*))*)$")
    ''' <summary>
    ''' Digits with an optional upper-case A or U suffix: "12", "07A" and "3U" match, while "12a",
    ''' "A12" and "3AU" do not.
    ''' </summary>
    Friend g_regexTableNumberFormat As New Regex("(^[0-9](\d*)([AU])$)|(^[0-9](\d*)$)")

#End Region

#Region "Config Variables"
    ''' <summary>
    ''' Each ...Default field has a working counterpart of the same name without the suffix, further
    ''' down this region, and both start from the same value (-1, False or ""), so the defaults can
    ''' restore the working values.
    ''' </summary>
    Friend g_intBASMETHDefault As Integer = -1
    Friend g_intVARMETHDefault As Integer = -1
    Friend g_BaseYear As String
    Friend g_blnUseGlassBoxEXEDefault As Boolean = False
    Friend g_strGlassBoxEXEDefault As String = ""
    Friend g_strMRSFileLocationDefault As String = ""

    Friend g_intBASMETH As Integer = -1
    Friend g_intVARMETH As Integer = -1
    Friend g_blnUseGlassBoxEXE As Boolean = False
    Friend g_strGlassBoxEXE As String = ""
    Friend g_strMRSFileLocation As String = ""
#End Region

#Region "globalization"
    Friend appCI As CultureInfo
    ''' <summary>
    ''' Captured when the module is first touched, so it records the culture of whichever thread
    ''' reaches the module first, not a culture chosen later.
    ''' </summary>
    Friend currCI As CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
    Friend g_blnClosingApp As Boolean = False
    Private blnCultureIsSet As Boolean = False
#End Region

#Region "Object Variables"
    Private m_objNewText As StringBuilder = New StringBuilder("")
    Private m_objComboText As StringBuilder = New StringBuilder("")
    Private m_objFoundText As StringBuilder = New StringBuilder("")

#End Region

#Region "Program Control"

    ''' <summary>
    ''' strPath names a file, not a folder. When that file is absent, the check creates it, writes
    ''' one line and closes it, then deletes the path. An exception before the result is cleared (no
    ''' permission, or a missing folder) is shown and leaves the result True. An exception from the
    ''' final delete is also shown, but by then the result has already been set to False.
    ''' </summary>
    Public Function IsFolderReadonly(ByVal strPath As String) As Boolean
        Dim blnNowReadonly As Boolean = True

        Dim strFilePath As String
        Dim strHello As StreamWriter

        Try

            strFilePath = strPath
            If Not File.Exists(strFilePath) Then
                strHello = File.CreateText(strFilePath)
                strHello.WriteLine("Hello")
                strHello.Flush()
                strHello.Close()
            End If
            blnNowReadonly = False ' no exceptions, directory not readonly
            System.IO.File.Delete(strPath)

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try

        Return blnNowReadonly
    End Function

    ''' <summary>
    ''' A path that does not exist counts as not read-only. For a read-only file, the user sees a
    ''' message with the file name. An exception is shown and leaves the result at its default of
    ''' False.
    ''' </summary>
    Public Function IsFileReadonly(ByVal strPath As String) As Boolean
        Dim strFile As System.IO.FileAttributes
        Dim blnNowReadonly As Boolean

        Try
            If File.Exists(strPath) Then
                strFile = File.GetAttributes(strPath)
                ' The attributes are a bit mask, so only the ReadOnly bit (1) is tested. For
                ' example, ReadOnly plus Archive is 1 + 32 = 33, and 33 And 1 = 1, which counts as
                ' read-only.
                If (CInt(strFile) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                    MessageBox.Show("File: " & New System.IO.FileInfo(strPath).Name & ", is readonly")
                    blnNowReadonly = True
                Else
                    blnNowReadonly = False
                End If
            Else
                blnNowReadonly = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
        Return blnNowReadonly
    End Function

    ''' <summary>
    ''' Copies every caption, message and dialog filter into the g_str fields for the current UI
    ''' culture. It can run again after a culture change to refresh them. Forms that have already
    ''' copied a text keep their old copy.
    ''' </summary>
    Friend Sub LocalizeResources()
        g_strSB_READY_MESSAGE = g_objResources.GetString("SB_READY_MESSAGE")
        g_strSB_LOADING_MESSAGE = g_objResources.GetString("SB_LOADING_MESSAGE")
        g_strSB_SIM_LABEL = g_objResources.GetString("SB_SIM_LABEL")
        g_strSB_SOURCEFILE_LABEL = g_objResources.GetString("SB_SOURCEFILE_LABEL")
        g_strSB_DefaultDirectory_LABEL = g_objResources.GetString("SB_DefaultDirectory_LABEL")
        g_strSB_EXECUTABLE_LABEL = g_objResources.GetString("SB_EXECUTABLE_LABEL")
        g_strSB_VER_LABEL = g_objResources.GetString("SB_VER_LABEL")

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

        g_strPED_TITLE_CATEGORY_BASE = g_objResources.GetString("PED_TITLE_CATEGORY_BASE")
        g_strPED_TITLE_CATEGORY_VARIANT = g_objResources.GetString("PED_TITLE_CATEGORY_VARIANT")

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
        g_strMDI_FILE_OPEN_GLASS_BOX_SIMULATION_DIALOG_TITLE = g_objResources.GetString("MDI_FILE_OPEN_GLASS_BOX_SIMULATION_DIALOG_TITLE")
        g_strMDI_FILE_LOAD_STATE_FILE_TITLE = g_objResources.GetString("MDI_FILE_LOAD_STATE_FILE_TITLE")

        g_strGEN_BROWSE_SIMULATION_DIALOG_TITLE = g_objResources.GetString("GEN_BROWSE_SIMULATION_DIALOG_TITLE")
        g_strGEN_PARAMETER_FILE_NOT_FOUND = g_objResources.GetString("GEN_PARAMETER_FILE_NOT_FOUND")
        g_strGEN_METADATA_FILE_NOT_FOUND = g_objResources.GetString("GEN_METADATA_FILE_NOT_FOUND")

        g_strGEN_LOG_VIEWER_TITLE = g_objResources.GetString("GEN_LOG_VIEWER_TITLE")
        g_strGEN_MICRODATA_VIEWER_TITLE = g_objResources.GetString("GEN_MICRODATA_VIEWER_TITLE")
        g_strGEN_TABLE_VIEWER_TITLE = g_objResources.GetString("GEN_TABLE_VIEWER_TITLE")
        g_strGEN_DISTRIBUTION_VIEWER_TITLE = g_objResources.GetString("GEN_DISTRIBUTION_VIEWER_TITLE")

        g_strGEN_MISSING_CONFIG_FILE = g_objResources.GetString("GEN_MISSING_CONFIG_FILE")
        g_strGEN_INVALID_APP_SETTING = g_objResources.GetString("GEN_INVALID_APP_SETTING")
        g_strGEN_INVALID_FILEPATHNAME = g_objResources.GetString("GEN_INVALID_FILEPATHNAME")
        g_strGEN_INVALID_FOLDER = g_objResources.GetString("GEN_INVALID_FOLDER")

        g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE = g_objResources.GetString("MDI_INCOMPATIBLE_CTL_PARAM_FILE")
        g_strMDI_INCOMPATIBLE_ADJ_PARAM_FILE = g_objResources.GetString("MDI_INCOMPATIBLE_ADJ_PARAM_FILE")
        g_strMDI_INCOMPATIBLE_TT_PARAM_FILE = g_objResources.GetString("MDI_INCOMPATIBLE_TT_PARAM_FILE")
        g_strMDI_INCOMPATIBLE_BTT_PARAM_FILE = g_objResources.GetString("MDI_INCOMPATIBLE_BTT_PARAM_FILE")
        g_strMDI_INCOMPATIBLE_VTT_PARAM_FILE = g_objResources.GetString("MDI_INCOMPATIBLE_VTT_PARAM_FILE")
        g_strMDI_MUST_SELECT_PARAMETER = g_objResources.GetString("MDI_MUST_SELECT_PARAMETER")

        g_strPED_INVALID_FLAG = g_objResources.GetString("PED_INVALID_FLAG")
        g_strPED_INVALID_OPTION = g_objResources.GetString("PED_INVALID_OPTION")
        g_strPED_INVALID_FRACTION = g_objResources.GetString("PED_INVALID_FRACTION")
        g_strPED_INVALID_INTEGER = g_objResources.GetString("PED_INVALID_INTEGER")
        g_strPED_INVALID_DECIMAL = g_objResources.GetString("PED_INVALID_DECIMAL")

        g_strPED_TITLE = g_objResources.GetString("PED_TITLE")

        g_strMDI_MESSAGEBOX_TITLE = g_objResources.GetString("MDI_MESSAGEBOX_TITLE")
        g_strMDI_SAVE_PENDING = g_objResources.GetString("MDI_SAVE_PENDING")

        ' The resource key carries the suffix _DIALOG_TITLE, which the field name lacks.
        g_strSEL_BROWSE_PARAMETER = g_objResources.GetString("SEL_BROWSE_PARAMETER_DIALOG_TITLE")

        g_strCMP_FORM_TITLE = g_objResources.GetString("CMP_FORM_TITLE")
        g_strCMP_INVALID_OUTPUT_FILENAME = g_objResources.GetString("CMP_INVALID_OUTPUT_FILENAME")
        g_strCMP_INVALID_MAXWIDTH = g_objResources.GetString("CMP_INVALID_MAXWIDTH")
        g_strCMP_INVALID_INPUT_FILES = g_objResources.GetString("CMP_INVALID_INPUT_FILES")
        g_strEXP_INVALID_STEMNAME = g_objResources.GetString("EXP_INVALID_STEMNAME")
        g_strEXP_INVALID_OUTPUT_FOLDER = g_objResources.GetString("EXP_INVALID_OUTPUT_FOLDER")
        g_strEXP_FORM_TITLE = g_objResources.GetString("EXP_FORM_TITLE")
        g_strEXP_EXPORT_COMPLETE = g_objResources.GetString("EXP_EXPORT_COMPLETE")
        g_strPUP_UPDATE_COMPLETE = g_objResources.GetString("PUP_UPDATE_COMPLETE")

        g_strGLS_MISSING_INPUT = g_objResources.GetString("GLS_MISSING_INPUT")
        g_strGLS_FORM_TITLE = g_objResources.GetString("GLS_FORM_TITLE")
        g_strSAVE_BATCH_DIALOG = g_objResources.GetString("SAVE_BATCH_DIALOG")
        g_strSAVE_AS_BASE_VARIANT = g_objResources.GetString("SAVE_AS_BASE_VARIANT")
        g_strREAD_AS_BASE_VARIANT = g_objResources.GetString("READ_AS_BASE_VARIANT")
        g_strSAVE_FROM_BASE_VARIANT = g_objResources.GetString("SAVE_FROM_BASE_VARIANT")
        g_strSST_TITLE = g_objResources.GetString("SST_TITLE")
        g_strSST_SUCCESS = g_objResources.GetString("SST_SUCCESS")
        g_strSST_FAILURE = g_objResources.GetString("SST_FAILURE")
        g_strSST_UNEXPECTED = g_objResources.GetString("SST_UNEXPECTED")

        g_strMDI_LOG_ERROR_REGEXP = g_objResources.GetString("MDI_LOG_ERROR_REGEXP")
        g_strMDI_UNEXPECTED_ERROR_REGEXP = g_objResources.GetString("MDI_UNEXPECTED_ERROR_REGEXP")
        ' A missing key gives a Nothing pattern and an invalid one gives a parse error, and either
        ' makes New Regex throw. That throw also stops the assignment below, so
        ' g_strRuntimeErrormsg stays unset.
        g_regexLogError = New Regex(g_strMDI_LOG_ERROR_REGEXP)
        g_regexUnexpectedError = New Regex(g_strMDI_UNEXPECTED_ERROR_REGEXP)

        g_strRuntimeErrormsg = g_objResources.GetString("RUNTIME_ERROR")

    End Sub

    ''' <summary>
    ''' Shared with the page handlers, because a PrintPage handler receives only the sender and
    ''' event arguments. Print and PrintText set these before calling pd.Print.
    ''' </summary>
    Private m_printFont As Font
    Private m_streamToPrint As StreamReader
    Private m_textToPrint As String

    ''' <summary>
    ''' Runs once per page during pd.Print. It keeps reading lines from m_streamToPrint where the
    ''' previous page stopped and draws them downward from the top margin, one font height apart.
    ''' </summary>
    Private Sub pd_PrintPageFromStream(ByVal sender As Object, _
      ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        Dim line As String = Nothing
        Dim linesPerPage As Single = 0
        Dim yPos As Single = 0
        Dim count As Integer = 0
        Dim leftMargin As Single = ev.MarginBounds.Left
        Dim topMargin As Single = ev.MarginBounds.Top
        ' Mono draws a printed page's 1/100 inch units as points (1/72 inch): scale them back (set, as
        ' Mono hands every page the same Graphics, where a multiplied scale would add up).
        If Not IsNothing(Type.GetType("Mono.Runtime")) Then ev.Graphics.Transform = New Drawing2D.Matrix(0.72F, 0F, 0F, 0.72F, 0F, 0F)

        ' Calculate the number of lines per page.
        linesPerPage = ev.MarginBounds.Height / _
           m_printFont.GetHeight(ev.Graphics)

        ' Print each line of the file.
        While count < linesPerPage

            ' A Nothing line means the end of the stream, and the page stops early.
            line = m_streamToPrint.ReadLine()
            If line Is Nothing Then
                Exit While
            End If
            yPos = topMargin + count * _
               m_printFont.GetHeight(ev.Graphics)
            ev.Graphics.DrawString(line, m_printFont, _
               System.Drawing.Brushes.Black, leftMargin, _
               yPos, New StringFormat())
            count += 1
        End While

        ' If more lines exist, print another page.
        If (line IsNot Nothing AndAlso m_streamToPrint.Peek() <> -1) Then
            ev.HasMorePages = True
        Else
            ev.HasMorePages = False
        End If
    End Sub

    ''' <summary>
    ''' Runs once per page during pd.Print. Lines already drawn are removed from the front of
    ''' m_textToPrint, so each page splits only what remains, and index 0 of allLines is always the
    ''' first line not yet printed.
    ''' </summary>
    Private Sub pd_PrintPageFromText(ByVal sender As Object, _
      ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        Dim line As String = Nothing
        Dim linesPerPage As Single = 0
        Dim yPos As Single = 0
        Dim count As Integer = 0
        Dim leftMargin As Single = ev.MarginBounds.Left
        Dim topMargin As Single = ev.MarginBounds.Top
        Dim allLines() As String
        ' As in pd_PrintPageFromStream: Mono draws 1/100 inch units as points.
        If Not IsNothing(Type.GetType("Mono.Runtime")) Then ev.Graphics.Transform = New Drawing2D.Matrix(0.72F, 0F, 0F, 0.72F, 0F, 0F)

        ' Calculate the number of lines per page.
        linesPerPage = ev.MarginBounds.Height / _
           m_printFont.GetHeight(ev.Graphics)

        ' Keys.Enter converts to character 13 (carriage return). PrintText has already turned CR
        ' LF pairs into a single CR, so each item is one line. A lone line feed stays inside its
        ' line.
        allLines = m_textToPrint.Split(Convert.ToChar(Keys.Enter))

        ' Print each line of the file.
        While count < linesPerPage
            line = allLines(count)
            ' Drops the drawn line and the CR after it. Math.Min covers the last line, which has
            ' no CR: with "b" left, Remove(0, Min(2, 1)) removes one character and leaves "".
            m_textToPrint = m_textToPrint.Remove(0, Math.Min(line.Length + 1, m_textToPrint.Length))
            yPos = topMargin + count * m_printFont.GetHeight(ev.Graphics)
            ev.Graphics.DrawString(line, m_printFont, _
               System.Drawing.Brushes.Black, leftMargin, _
               yPos, New StringFormat())
            count = count + 1

            ' Stopping once the text is used up, or at allLines.Length, keeps allLines(count) inside
            ' the array. For example, "a" CR "b" CR splits into three items, "a", "b" and "", and
            ' only "a" and "b" are drawn.
            If count >= allLines.Length OrElse m_textToPrint.Length = 0 Then
                Exit While
            End If

        End While

        ' If more lines, print another page.
        If m_textToPrint.Length > 0 Then
            ev.HasMorePages = True
        Else
            ev.HasMorePages = False
        End If
    End Sub

    ''' <summary>
    ''' Prints a text file in 10-point Courier New on the default printer. pd.Print raises the page
    ''' events before it returns, so the stream and font are still open for every page. The inner
    ''' Finally closes the file even when printing throws. Any error, including a missing file, is
    ''' shown as a message box.
    ''' </summary>
    Public Sub Print(ByVal strFilePath As String)
        Try
            m_streamToPrint = New _
               StreamReader(strFilePath)
            Try
                m_printFont = New Font("Courier New", 10)
                Using m_printFont
                    Using pd As New System.Drawing.Printing.PrintDocument()
                        AddHandler pd.PrintPage, AddressOf pd_PrintPageFromStream
                        pd.Print()
                    End Using
                End Using
            Finally
                m_streamToPrint.Close()
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints a string in the same layout as Print. The whole string is kept in m_textToPrint and
    ''' used up page by page. An empty string still prints one blank page, because the handler draws
    ''' the single empty item before it stops. A Nothing string makes Replace throw, and the message
    ''' box shows the error.
    ''' </summary>
    Public Sub PrintText(ByVal strText As String)
        Dim strReturnLine As String = Convert.ToChar(Keys.Enter) & Convert.ToChar(Keys.LineFeed)
        Try
            m_textToPrint = strText

            ' Turns CR LF into CR, so that splitting on CR in pd_PrintPageFromText gives no
            ' leftover line feeds. For example, "a" CR LF "b" becomes "a" CR "b".
            m_textToPrint = m_textToPrint.Replace(strReturnLine, Convert.ToChar(Keys.Enter))

            m_printFont = New Font("Courier New", 10)
            Using m_printFont
                Using pd As New System.Drawing.Printing.PrintDocument()
                    AddHandler pd.PrintPage, AddressOf pd_PrintPageFromText
                    pd.Print()
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' True only when the user presses OK. Cancel, closing the box, or an exception while showing
    ''' it all give False, so the caller keeps the window open.
    ''' </summary>
    Public Function OKToClose() As Boolean
        Dim intReply As Int32
        Dim blnClose As Boolean
        Try


            intReply = MessageBox.Show(g_strMDI_CONFIRM_CLOSE, g_strMDI_MESSAGEBOX_TITLE, MessageBoxButtons.OKCancel, MessageBoxIcon.None)

            If intReply = Windows.Forms.DialogResult.OK Then
                blnClose = True
            Else
                blnClose = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
        End Try
        Return blnClose
    End Function

    ''' <summary>
    ''' strIconFile is a manifest resource name, namespace plus file name, as in the g_str...Icon
    ''' fields. An unknown name gives a Nothing stream, and New Icon then throws, and that
    ''' exception is passed on to the caller.
    ''' </summary>
    Friend Function GetEmbeddedIcon(ByVal strIconFile As String) As Icon
        Try
            Dim executingAssembly As Assembly

            ' Loads the program's executable, so the resource names are looked up there rather
            ' than in whichever assembly holds this module.
            executingAssembly = Assembly.LoadFrom(Application.ExecutablePath)
            Dim ico As Icon
            ' The icon read from the stream owns its handle, so nothing native is left to release.
            Using icoStream As Stream = executingAssembly.GetManifestResourceStream(strIconFile)
                ico = New Icon(icoStream)
            End Using
            Return ico
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Shows the progress of a long task in the status panel of the main window.
    ''' </summary>
    Friend Class ProgressInfo
        ''' <summary>
        ''' Shows strMessage followed by a whole percentage, dblValue * 100 / intMaximum, which CInt
        ''' rounds half to even: 37 of 80 shows 46 %, and 1 of 8 (12.5) shows 12 %. An intMaximum of
        ''' 0 gives an infinite or undefined Double, and CInt then throws.
        ''' </summary>
        Friend Sub DisplayProgress(ByVal strMessage As String, ByVal dblValue As Double, ByVal intMaximum As Integer)
            ' Before the main window exists, or after its handle is gone, the call returns
            ' quietly. This lets early and late code report progress without checking first.
            If IsNothing(g_frmMDI) OrElse Not g_frmMDI.IsHandleCreated Then Exit Sub
            g_frmMDI.sbrStatusBar.Panels(g_enuStatusBarPanel.CurrentStatus).Text = strMessage & " " & CInt(dblValue * 100 / intMaximum).ToString & " %"
            ' Refresh repaints at once, so the text appears even while the calling loop keeps the
            ' UI thread busy and no paint messages are handled.
            g_frmMDI.sbrStatusBar.Refresh()
        End Sub
    End Class

#End Region

End Module
