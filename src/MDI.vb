Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Diagnostics

Partial Public Class MDI

#Region "Declarations"
    Inherits System.Windows.Forms.Form
#End Region

#Region "Variables"
    ''' <summary>
    ''' Boolean fields start as False, so the form begins in the not-loading state until code sets
    ''' this flag.
    ''' </summary>
    Private m_blnLoading As Boolean
    ''' <summary>
    ''' An Object() field stays Nothing until an array is assigned, and indexing it before then
    ''' raises a NullReferenceException. Its elements are typed Object, so values read from it need
    ''' a conversion or late binding before use.
    ''' </summary>
    Private BTTParamsArray As Object()
    ''' <summary>
    ''' This is a separate field from BTTParamsArray with the same Object() type, so the two arrays
    ''' can hold different lengths and contents.
    ''' </summary>
    Private VTTParamsArray As Object()

    'Simulation attributes
    Friend m_objSimulation As SPSM.Simulation
    ''' <summary>
    ''' Starts as False. Because it is Friend, any class in the same assembly can read or set it.
    ''' </summary>
    Friend m_blnUnsavedChanges As Boolean

    ''' <summary>
    ''' These six Collection fields start as Nothing, and each must be created before Add, Count or
    ''' a For Each loop touches it. Being Friend, they are shared state that other classes in the
    ''' assembly can change directly.
    ''' </summary>
    Friend m_colCtlParameterEditors As Collection
    Friend m_colAdjParameterEditors As Collection
    Friend m_colBTTParameterEditors As Collection
    Friend m_colVTTParameterEditors As Collection
    Friend m_colShowTable As Collection
    Friend m_colShowText As Collection

    ''' <summary>
    ''' An ArrayList stores its entries as Object, so items read back need a cast to their real
    ''' type. The field starts as Nothing.
    ''' </summary>
    Private DeletedTabPages As ArrayList

    'Used to detect when to close MDI form using control panel button
    Private Const WM_CLOSE As Integer = &H10
    ''' <summary>
    ''' WM_SYSCOMMAND is sent for window menu and caption button commands. The command itself is
    ''' carried in wParam, so this message alone does not mean the window is closing.
    ''' </summary>
    Private Const WM_SYSCOMMAND As Integer = &H112
    ''' <summary>
    ''' SC_CLOSE is the wParam command value for the window menu Close item and the caption close
    ''' box. Windows uses the low four bits of that wParam internally, so a raw wParam can differ
    ''' from &amp;HF060 in those bits.
    ''' </summary>
    Private Const SC_CLOSE As Integer = &HF060

    ''' <summary>
    ''' A Const is replaced by its value at compile time wherever it is used, so changing it here
    ''' changes every use at once.
    ''' </summary>
    Private Const m_strDelimiter As String = "|"

    ''' <summary>
    ''' Point is a structure, so this field starts at (0,0) rather than Nothing.
    ''' </summary>
    Private m_ptNextCascadeLocation As System.Drawing.Point
    ''' <summary>
    ''' Holds a System.Diagnostics.Process object and is Nothing until one is assigned.
    ''' </summary>
    Private m_objHelpWindow As System.Diagnostics.Process
    ''' <summary>
    ''' Both Friend strings start as Nothing until assigned.
    ''' </summary>
    Friend m_TopicName As String
    Friend strOldVersion As String
    ''' <summary>
    ''' The current pair and the Prev pair below share the SPSM.g_BaseVariantValue type, so a value
    ''' can be moved from one field to its partner by plain assignment.
    ''' </summary>
    Private m_DisplayBase As SPSM.g_BaseVariantValue
    Private m_DisplayVariant As SPSM.g_BaseVariantValue
    Private DisplayBasePrev As SPSM.g_BaseVariantValue
    Private DisplayVariantPrev As SPSM.g_BaseVariantValue
    ''' <summary>
    ''' Color is a structure, so until they are assigned each of these four fields equals
    ''' Color.Empty, whose IsEmpty property is True.
    ''' </summary>
    Friend colModifiedControlParameterColour As System.Drawing.Color
    Friend colModifiedAdjustmentParameterColour As System.Drawing.Color
    Friend colModifiedBaseParameterColour As System.Drawing.Color
    Friend colModifiedVariantParameterColour As System.Drawing.Color
    ''' <summary>
    ''' Starts as False, like the other Boolean flags.
    ''' </summary>
    Private m_NewSimulation As Boolean

#End Region

#Region " Code to support the Windows Form Designer "

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses. A MainMenu
    ''' only appears on screen once it is assigned to a form's Menu property.
    ''' </summary>
    Friend WithEvents mnuMainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFileExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFilePrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExecuteSimulation As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditPaste As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewControlParameters As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewAdjustmentParameters As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewBaseTaxTransferParameters As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewVariantTaxTransferParameters As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewOutputTable As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSaveParameterFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewMicrodata As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewLog As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpContents As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Both file dialogs return a DialogResult from ShowDialog, and the chosen path is read from
    ''' FileName only after an OK result.
    ''' </summary>
    Friend WithEvents frmOpenSimFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuWindowCloseAllEditWindows As System.Windows.Forms.MenuItem
    Friend WithEvents frmSaveSimAsFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuToolsCompareParameters As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolsExport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolsGoalSeeker As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolsUpdateParameterFiles As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolsBatch As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolsOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileReadParameterFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileCloseSimulation As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' An ImageList supplies toolbar images by index once it is assigned to ToolBar.ImageList, and
    ''' each ToolBarButton picks its picture through ImageIndex.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' A ToolBarButton has no Click event of its own. A press reaches code through the owning
    ''' ToolBar's ButtonClick event, whose argument carries the pressed button, so handlers tell
    ''' tbrUndo from the other buttons by comparing e.Button.
    ''' </summary>
    Friend WithEvents tbrUndo As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbrNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuFileSaveSimulationAs As System.Windows.Forms.MenuItem
    Friend WithEvents tbrOpen As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbrSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuFileSaveSimulation As System.Windows.Forms.MenuItem
    Friend WithEvents tbrHelp As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbrCopy As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbrPaste As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbrPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuFileOpenSimulation As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuFileSeparator1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSeparator2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSeparator3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSeparator4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSeparator5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditSeparator1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewSeparator1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolSeparator1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpSeparator1 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuFileNewSimulation As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' StatusBarPanel text is drawn only when the owning StatusBar has ShowPanels set to True;
    ''' otherwise the bar shows its own Text.
    ''' </summary>
    Friend WithEvents StatusBarPanel5 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuWindowCascade As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWindowTile As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBarPanel4 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents tbrExecute As System.Windows.Forms.ToolBarButton
    Friend WithEvents StatusBarPanel6 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileLoadState As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSaveState As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuHelpReleaseNotes As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' A Splitter resizes the control docked immediately before it in the dock order, so reordering
    ''' docked controls changes which one it resizes.
    ''' </summary>
    Friend WithEvents splSplitter As System.Windows.Forms.Splitter
    ''' <summary>
    ''' Each TabPage below is shown only once it has been added to a TabControl's TabPages
    ''' collection.
    ''' </summary>
    Friend WithEvents tabParameters As System.Windows.Forms.TabControl
    Friend WithEvents tabCtlParams As System.Windows.Forms.TabPage
    Friend WithEvents sbrStatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents treCtlParams As System.Windows.Forms.TreeView
    ''' <summary>
    ''' Button presses on this toolbar all arrive through its single ButtonClick event.
    ''' </summary>
    Friend WithEvents tbrToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents tabAdjParams As System.Windows.Forms.TabPage
    Friend WithEvents mnuFRecentSim As System.Windows.Forms.MenuItem
    Friend WithEvents treAdjParams As System.Windows.Forms.TreeView
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents tabBTTParams As System.Windows.Forms.TabPage
    Friend WithEvents treBTTParams As System.Windows.Forms.TreeView
    Friend WithEvents mnuWindow As System.Windows.Forms.MenuItem
    Friend WithEvents tabVTTParams As System.Windows.Forms.TabPage
    Friend WithEvents treVTTParams As System.Windows.Forms.TreeView
    Friend WithEvents tabTables As System.Windows.Forms.TabPage
    Friend WithEvents mnuTools As System.Windows.Forms.MenuItem
    Friend WithEvents treTables As System.Windows.Forms.TreeView
    Friend WithEvents btnAllEdit As System.Windows.Forms.Button
    ''' <summary>
    ''' Items in a ComboBox are stored as Object, and the text it shows for each comes from that
    ''' item's ToString unless DisplayMember is set.
    ''' </summary>
    Friend WithEvents cboAllParameters As System.Windows.Forms.ComboBox
    Friend WithEvents mnuF2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopyTable As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPasteTable As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRestoreData As System.Windows.Forms.MenuItem
    Friend WithEvents mnuParameterHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCloseAllWindows As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWindowCloseAllOutputWindows As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRunBase2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRunVariant2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSimulationManagement As MenuItem
    Friend WithEvents ctxtMnuBaseVariantNOTUSED As ContextMenu
    Friend WithEvents MenuItem1 As MenuItem
    Friend WithEvents Panel1 As Panel
    Friend WithEvents mnuEditUndo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Holds non-visual designer components. It stays Nothing unless a container is created, so any
    ''' code that disposes of it must check for Nothing first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
#End Region

End Class
