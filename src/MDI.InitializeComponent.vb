Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports system.io
Imports System.Drawing.Printing
Imports System.ComponentModel.Component
Imports System.ComponentModel.Container
Imports System.Text
Imports RTBExVB.rtbEx
Imports System.ComponentModel
Imports System.Resources

Partial Public Class MDI
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MDI))
        Me.mnuMainMenu = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuFileNewSimulation = New System.Windows.Forms.MenuItem
        Me.mnuFileOpenSimulation = New System.Windows.Forms.MenuItem
        Me.mnuFileSaveSimulation = New System.Windows.Forms.MenuItem
        Me.mnuFileSaveSimulationAs = New System.Windows.Forms.MenuItem
        Me.mnuFileCloseSimulation = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuSimulationManagement = New System.Windows.Forms.MenuItem
        Me.mnuFileSeparator1 = New System.Windows.Forms.MenuItem
        Me.mnuFileReadParameterFile = New System.Windows.Forms.MenuItem
        Me.mnuFileSaveParameterFile = New System.Windows.Forms.MenuItem
        Me.mnuFileSeparator2 = New System.Windows.Forms.MenuItem
        Me.mnuFileLoadState = New System.Windows.Forms.MenuItem
        Me.mnuFileSaveState = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuFileExecuteSimulation = New System.Windows.Forms.MenuItem
        Me.mnuFileSeparator3 = New System.Windows.Forms.MenuItem
        Me.mnuFilePrint = New System.Windows.Forms.MenuItem
        Me.mnuFileSeparator4 = New System.Windows.Forms.MenuItem
        Me.mnuFRecentSim = New System.Windows.Forms.MenuItem
        Me.mnuFileSeparator5 = New System.Windows.Forms.MenuItem
        Me.mnuFileExit = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuEditUndo = New System.Windows.Forms.MenuItem
        Me.mnuEditSeparator1 = New System.Windows.Forms.MenuItem
        Me.mnuEditCopy = New System.Windows.Forms.MenuItem
        Me.mnuEditPaste = New System.Windows.Forms.MenuItem
        Me.mnuCopyTable = New System.Windows.Forms.MenuItem
        Me.mnuPasteTable = New System.Windows.Forms.MenuItem
        Me.mnuRestoreData = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.mnuViewControlParameters = New System.Windows.Forms.MenuItem
        Me.mnuViewAdjustmentParameters = New System.Windows.Forms.MenuItem
        Me.mnuViewBaseTaxTransferParameters = New System.Windows.Forms.MenuItem
        Me.mnuViewVariantTaxTransferParameters = New System.Windows.Forms.MenuItem
        Me.mnuViewSeparator1 = New System.Windows.Forms.MenuItem
        Me.mnuViewOutputTable = New System.Windows.Forms.MenuItem
        Me.mnuViewMicrodata = New System.Windows.Forms.MenuItem
        Me.mnuViewLog = New System.Windows.Forms.MenuItem
        Me.mnuTools = New System.Windows.Forms.MenuItem
        Me.mnuToolsCompareParameters = New System.Windows.Forms.MenuItem
        Me.mnuToolsExport = New System.Windows.Forms.MenuItem
        Me.mnuToolsGoalSeeker = New System.Windows.Forms.MenuItem
        Me.mnuToolsUpdateParameterFiles = New System.Windows.Forms.MenuItem
        Me.mnuToolsBatch = New System.Windows.Forms.MenuItem
        Me.mnuToolSeparator1 = New System.Windows.Forms.MenuItem
        Me.mnuToolsOptions = New System.Windows.Forms.MenuItem
        Me.mnuWindow = New System.Windows.Forms.MenuItem
        Me.mnuWindowCascade = New System.Windows.Forms.MenuItem
        Me.mnuWindowTile = New System.Windows.Forms.MenuItem
        Me.mnuWindowCloseAllEditWindows = New System.Windows.Forms.MenuItem
        Me.mnuWindowCloseAllOutputWindows = New System.Windows.Forms.MenuItem
        Me.mnuCloseAllWindows = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpContents = New System.Windows.Forms.MenuItem
        Me.mnuHelpSeparator1 = New System.Windows.Forms.MenuItem
        Me.mnuHelpReleaseNotes = New System.Windows.Forms.MenuItem
        Me.mnuParameterHelp = New System.Windows.Forms.MenuItem
        Me.mnuF2 = New System.Windows.Forms.MenuItem
        Me.mnuHelpAbout = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.frmOpenSimFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.frmSaveSimAsFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.tbrToolBar = New System.Windows.Forms.ToolBar
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.tbrNew = New System.Windows.Forms.ToolBarButton
        Me.tbrOpen = New System.Windows.Forms.ToolBarButton
        Me.tbrSave = New System.Windows.Forms.ToolBarButton
        Me.tbrExecute = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.tbrCopy = New System.Windows.Forms.ToolBarButton
        Me.tbrPaste = New System.Windows.Forms.ToolBarButton
        Me.tbrPrint = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.tbrUndo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.tbrHelp = New System.Windows.Forms.ToolBarButton
        Me.tbrContextSensitiveHelp = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.sbrStatusBar = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel6 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel5 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnAllEdit = New System.Windows.Forms.Button
        Me.cboAllParameters = New System.Windows.Forms.ComboBox
        Me.tabParameters = New System.Windows.Forms.TabControl
        Me.tabCtlParams = New System.Windows.Forms.TabPage
        Me.treCtlParams = New System.Windows.Forms.TreeView
        Me.tabBTTParams = New System.Windows.Forms.TabPage
        Me.treBTTParams = New System.Windows.Forms.TreeView
        Me.tabAdjParams = New System.Windows.Forms.TabPage
        Me.treAdjParams = New System.Windows.Forms.TreeView
        Me.tabVTTParams = New System.Windows.Forms.TabPage
        Me.treVTTParams = New System.Windows.Forms.TreeView
        Me.tabTables = New System.Windows.Forms.TabPage
        Me.treTables = New System.Windows.Forms.TreeView
        Me.ctxtMnuBaseVariantNOTUSED = New System.Windows.Forms.ContextMenu
        Me.mnuRunBase2 = New System.Windows.Forms.MenuItem
        Me.mnuRunVariant2 = New System.Windows.Forms.MenuItem
        Me.splSplitter = New System.Windows.Forms.Splitter
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.tabParameters.SuspendLayout()
        Me.tabCtlParams.SuspendLayout()
        Me.tabBTTParams.SuspendLayout()
        Me.tabAdjParams.SuspendLayout()
        Me.tabVTTParams.SuspendLayout()
        Me.tabTables.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMainMenu
        '
        Me.mnuMainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuEdit, Me.mnuView, Me.mnuTools, Me.mnuWindow, Me.mnuHelp, Me.MenuItem3})
        Me.mnuMainMenu.RightToLeft = CType(resources.GetObject("mnuMainMenu.RightToLeft"), System.Windows.Forms.RightToLeft)
        '
        'mnuFile
        '
        Me.mnuFile.Enabled = CType(resources.GetObject("mnuFile.Enabled"), Boolean)
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileNewSimulation, Me.mnuFileOpenSimulation, Me.mnuFileSaveSimulation, Me.mnuFileSaveSimulationAs, Me.mnuFileCloseSimulation, Me.MenuItem6, Me.mnuSimulationManagement, Me.mnuFileSeparator1, Me.mnuFileReadParameterFile, Me.mnuFileSaveParameterFile, Me.mnuFileSeparator2, Me.mnuFileLoadState, Me.mnuFileSaveState, Me.MenuItem2, Me.mnuFileExecuteSimulation, Me.mnuFileSeparator3, Me.mnuFilePrint, Me.mnuFileSeparator4, Me.mnuFRecentSim, Me.mnuFileSeparator5, Me.mnuFileExit})
        Me.mnuFile.Shortcut = CType(resources.GetObject("mnuFile.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFile.ShowShortcut = CType(resources.GetObject("mnuFile.ShowShortcut"), Boolean)
        Me.mnuFile.Text = resources.GetString("mnuFile.Text")
        Me.mnuFile.Visible = CType(resources.GetObject("mnuFile.Visible"), Boolean)
        '
        'mnuFileNewSimulation
        '
        Me.mnuFileNewSimulation.Enabled = CType(resources.GetObject("mnuFileNewSimulation.Enabled"), Boolean)
        Me.mnuFileNewSimulation.Index = 0
        Me.mnuFileNewSimulation.Shortcut = CType(resources.GetObject("mnuFileNewSimulation.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFileNewSimulation.ShowShortcut = CType(resources.GetObject("mnuFileNewSimulation.ShowShortcut"), Boolean)
        Me.mnuFileNewSimulation.Text = resources.GetString("mnuFileNewSimulation.Text")
        Me.mnuFileNewSimulation.Visible = CType(resources.GetObject("mnuFileNewSimulation.Visible"), Boolean)
        '
        'mnuFileOpenSimulation
        '
        Me.mnuFileOpenSimulation.Enabled = CType(resources.GetObject("mnuFileOpenSimulation.Enabled"), Boolean)
        Me.mnuFileOpenSimulation.Index = 1
        Me.mnuFileOpenSimulation.Shortcut = CType(resources.GetObject("mnuFileOpenSimulation.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFileOpenSimulation.ShowShortcut = CType(resources.GetObject("mnuFileOpenSimulation.ShowShortcut"), Boolean)
        Me.mnuFileOpenSimulation.Text = resources.GetString("mnuFileOpenSimulation.Text")
        Me.mnuFileOpenSimulation.Visible = CType(resources.GetObject("mnuFileOpenSimulation.Visible"), Boolean)
        '
        'mnuFileSaveSimulation
        '
        Me.mnuFileSaveSimulation.Enabled = CType(resources.GetObject("mnuFileSaveSimulation.Enabled"), Boolean)
        Me.mnuFileSaveSimulation.Index = 2
        Me.mnuFileSaveSimulation.Shortcut = CType(resources.GetObject("mnuFileSaveSimulation.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFileSaveSimulation.ShowShortcut = CType(resources.GetObject("mnuFileSaveSimulation.ShowShortcut"), Boolean)
        Me.mnuFileSaveSimulation.Text = resources.GetString("mnuFileSaveSimulation.Text")
        Me.mnuFileSaveSimulation.Visible = CType(resources.GetObject("mnuFileSaveSimulation.Visible"), Boolean)
        '
        'mnuFileSaveSimulationAs
        '
        Me.mnuFileSaveSimulationAs.Enabled = CType(resources.GetObject("mnuFileSaveSimulationAs.Enabled"), Boolean)
        Me.mnuFileSaveSimulationAs.Index = 3
        Me.mnuFileSaveSimulationAs.Shortcut = CType(resources.GetObject("mnuFileSaveSimulationAs.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFileSaveSimulationAs.ShowShortcut = CType(resources.GetObject("mnuFileSaveSimulationAs.ShowShortcut"), Boolean)
        Me.mnuFileSaveSimulationAs.Text = resources.GetString("mnuFileSaveSimulationAs.Text")
        Me.mnuFileSaveSimulationAs.Visible = CType(resources.GetObject("mnuFileSaveSimulationAs.Visible"), Boolean)
        '
        'mnuFileCloseSimulation
        '
        Me.mnuFileCloseSimulation.Enabled = CType(resources.GetObject("mnuFileCloseSimulation.Enabled"), Boolean)
        Me.mnuFileCloseSimulation.Index = 4
        Me.mnuFileCloseSimulation.Shortcut = CType(resources.GetObject("mnuFileCloseSimulation.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFileCloseSimulation.ShowShortcut = CType(resources.GetObject("mnuFileCloseSimulation.ShowShortcut"), Boolean)
        Me.mnuFileCloseSimulation.Text = resources.GetString("mnuFileCloseSimulation.Text")
        Me.mnuFileCloseSimulation.Visible = CType(resources.GetObject("mnuFileCloseSimulation.Visible"), Boolean)
        '
        'MenuItem6
        '
        Me.MenuItem6.Enabled = CType(resources.GetObject("MenuItem6.Enabled"), Boolean)
        Me.MenuItem6.Index = 5
        Me.MenuItem6.Shortcut = CType(resources.GetObject("MenuItem6.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuItem6.ShowShortcut = CType(resources.GetObject("MenuItem6.ShowShortcut"), Boolean)
        Me.MenuItem6.Text = resources.GetString("MenuItem6.Text")
        Me.MenuItem6.Visible = CType(resources.GetObject("MenuItem6.Visible"), Boolean)
        '
        'mnuSimulationManagement
        '
        Me.mnuSimulationManagement.Enabled = CType(resources.GetObject("mnuSimulationManagement.Enabled"), Boolean)
        Me.mnuSimulationManagement.Index = 6
        Me.mnuSimulationManagement.Shortcut = CType(resources.GetObject("mnuSimulationManagement.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuSimulationManagement.ShowShortcut = CType(resources.GetObject("mnuSimulationManagement.ShowShortcut"), Boolean)
        Me.mnuSimulationManagement.Text = resources.GetString("mnuSimulationManagement.Text")
        Me.mnuSimulationManagement.Visible = CType(resources.GetObject("mnuSimulationManagement.Visible"), Boolean)
        '
        'mnuFileSeparator1
        '
        Me.mnuFileSeparator1.Enabled = CType(resources.GetObject("mnuFileSeparator1.Enabled"), Boolean)
        Me.mnuFileSeparator1.Index = 7
        Me.mnuFileSeparator1.Shortcut = CType(resources.GetObject("mnuFileSeparator1.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFileSeparator1.ShowShortcut = CType(resources.GetObject("mnuFileSeparator1.ShowShortcut"), Boolean)
        Me.mnuFileSeparator1.Text = resources.GetString("mnuFileSeparator1.Text")
        Me.mnuFileSeparator1.Visible = CType(resources.GetObject("mnuFileSeparator1.Visible"), Boolean)
        '
        'mnuFileReadParameterFile
        '
        Me.mnuFileReadParameterFile.Enabled = CType(resources.GetObject("mnuFileReadParameterFile.Enabled"), Boolean)
        Me.mnuFileReadParameterFile.Index = 8
        Me.mnuFileReadParameterFile.Shortcut = CType(resources.GetObject("mnuFileReadParameterFile.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFileReadParameterFile.ShowShortcut = CType(resources.GetObject("mnuFileReadParameterFile.ShowShortcut"), Boolean)
        Me.mnuFileReadParameterFile.Text = resources.GetString("mnuFileReadParameterFile.Text")
        Me.mnuFileReadParameterFile.Visible = CType(resources.GetObject("mnuFileReadParameterFile.Visible"), Boolean)
        '
        'mnuFileSaveParameterFile
        '
        Me.mnuFileSaveParameterFile.Enabled = CType(resources.GetObject("mnuFileSaveParameterFile.Enabled"), Boolean)
        Me.mnuFileSaveParameterFile.Index = 9
        Me.mnuFileSaveParameterFile.Shortcut = CType(resources.GetObject("mnuFileSaveParameterFile.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFileSaveParameterFile.ShowShortcut = CType(resources.GetObject("mnuFileSaveParameterFile.ShowShortcut"), Boolean)
        Me.mnuFileSaveParameterFile.Text = resources.GetString("mnuFileSaveParameterFile.Text")
        Me.mnuFileSaveParameterFile.Visible = CType(resources.GetObject("mnuFileSaveParameterFile.Visible"), Boolean)
        '
        'mnuFileSeparator2
        '
        Me.mnuFileSeparator2.Enabled = CType(resources.GetObject("mnuFileSeparator2.Enabled"), Boolean)
        Me.mnuFileSeparator2.Index = 10
        Me.mnuFileSeparator2.Shortcut = CType(resources.GetObject("mnuFileSeparator2.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFileSeparator2.ShowShortcut = CType(resources.GetObject("mnuFileSeparator2.ShowShortcut"), Boolean)
        Me.mnuFileSeparator2.Text = resources.GetString("mnuFileSeparator2.Text")
        Me.mnuFileSeparator2.Visible = CType(resources.GetObject("mnuFileSeparator2.Visible"), Boolean)
        '
        'mnuFileLoadState
        '
        Me.mnuFileLoadState.Enabled = CType(resources.GetObject("mnuFileLoadState.Enabled"), Boolean)
        Me.mnuFileLoadState.Index = 11
        Me.mnuFileLoadState.Shortcut = CType(resources.GetObject("mnuFileLoadState.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFileLoadState.ShowShortcut = CType(resources.GetObject("mnuFileLoadState.ShowShortcut"), Boolean)
        Me.mnuFileLoadState.Text = resources.GetString("mnuFileLoadState.Text")
        Me.mnuFileLoadState.Visible = CType(resources.GetObject("mnuFileLoadState.Visible"), Boolean)
        '
        'mnuFileSaveState
        '
        Me.mnuFileSaveState.Enabled = CType(resources.GetObject("mnuFileSaveState.Enabled"), Boolean)
        Me.mnuFileSaveState.Index = 12
        Me.mnuFileSaveState.Shortcut = CType(resources.GetObject("mnuFileSaveState.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFileSaveState.ShowShortcut = CType(resources.GetObject("mnuFileSaveState.ShowShortcut"), Boolean)
        Me.mnuFileSaveState.Text = resources.GetString("mnuFileSaveState.Text")
        Me.mnuFileSaveState.Visible = CType(resources.GetObject("mnuFileSaveState.Visible"), Boolean)
        '
        'MenuItem2
        '
        Me.MenuItem2.Enabled = CType(resources.GetObject("MenuItem2.Enabled"), Boolean)
        Me.MenuItem2.Index = 13
        Me.MenuItem2.Shortcut = CType(resources.GetObject("MenuItem2.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuItem2.ShowShortcut = CType(resources.GetObject("MenuItem2.ShowShortcut"), Boolean)
        Me.MenuItem2.Text = resources.GetString("MenuItem2.Text")
        Me.MenuItem2.Visible = CType(resources.GetObject("MenuItem2.Visible"), Boolean)
        '
        'mnuFileExecuteSimulation
        '
        Me.mnuFileExecuteSimulation.Enabled = CType(resources.GetObject("mnuFileExecuteSimulation.Enabled"), Boolean)
        Me.mnuFileExecuteSimulation.Index = 14
        Me.mnuFileExecuteSimulation.Shortcut = CType(resources.GetObject("mnuFileExecuteSimulation.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFileExecuteSimulation.ShowShortcut = CType(resources.GetObject("mnuFileExecuteSimulation.ShowShortcut"), Boolean)
        Me.mnuFileExecuteSimulation.Text = resources.GetString("mnuFileExecuteSimulation.Text")
        Me.mnuFileExecuteSimulation.Visible = CType(resources.GetObject("mnuFileExecuteSimulation.Visible"), Boolean)
        '
        'mnuFileSeparator3
        '
        Me.mnuFileSeparator3.Enabled = CType(resources.GetObject("mnuFileSeparator3.Enabled"), Boolean)
        Me.mnuFileSeparator3.Index = 15
        Me.mnuFileSeparator3.Shortcut = CType(resources.GetObject("mnuFileSeparator3.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFileSeparator3.ShowShortcut = CType(resources.GetObject("mnuFileSeparator3.ShowShortcut"), Boolean)
        Me.mnuFileSeparator3.Text = resources.GetString("mnuFileSeparator3.Text")
        Me.mnuFileSeparator3.Visible = CType(resources.GetObject("mnuFileSeparator3.Visible"), Boolean)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Enabled = CType(resources.GetObject("mnuFilePrint.Enabled"), Boolean)
        Me.mnuFilePrint.Index = 16
        Me.mnuFilePrint.Shortcut = CType(resources.GetObject("mnuFilePrint.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFilePrint.ShowShortcut = CType(resources.GetObject("mnuFilePrint.ShowShortcut"), Boolean)
        Me.mnuFilePrint.Text = resources.GetString("mnuFilePrint.Text")
        Me.mnuFilePrint.Visible = CType(resources.GetObject("mnuFilePrint.Visible"), Boolean)
        '
        'mnuFileSeparator4
        '
        Me.mnuFileSeparator4.Enabled = CType(resources.GetObject("mnuFileSeparator4.Enabled"), Boolean)
        Me.mnuFileSeparator4.Index = 17
        Me.mnuFileSeparator4.Shortcut = CType(resources.GetObject("mnuFileSeparator4.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFileSeparator4.ShowShortcut = CType(resources.GetObject("mnuFileSeparator4.ShowShortcut"), Boolean)
        Me.mnuFileSeparator4.Text = resources.GetString("mnuFileSeparator4.Text")
        Me.mnuFileSeparator4.Visible = CType(resources.GetObject("mnuFileSeparator4.Visible"), Boolean)
        '
        'mnuFRecentSim
        '
        Me.mnuFRecentSim.Enabled = CType(resources.GetObject("mnuFRecentSim.Enabled"), Boolean)
        Me.mnuFRecentSim.Index = 18
        Me.mnuFRecentSim.Shortcut = CType(resources.GetObject("mnuFRecentSim.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFRecentSim.ShowShortcut = CType(resources.GetObject("mnuFRecentSim.ShowShortcut"), Boolean)
        Me.mnuFRecentSim.Text = resources.GetString("mnuFRecentSim.Text")
        Me.mnuFRecentSim.Visible = CType(resources.GetObject("mnuFRecentSim.Visible"), Boolean)
        '
        'mnuFileSeparator5
        '
        Me.mnuFileSeparator5.Enabled = CType(resources.GetObject("mnuFileSeparator5.Enabled"), Boolean)
        Me.mnuFileSeparator5.Index = 19
        Me.mnuFileSeparator5.Shortcut = CType(resources.GetObject("mnuFileSeparator5.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFileSeparator5.ShowShortcut = CType(resources.GetObject("mnuFileSeparator5.ShowShortcut"), Boolean)
        Me.mnuFileSeparator5.Text = resources.GetString("mnuFileSeparator5.Text")
        Me.mnuFileSeparator5.Visible = CType(resources.GetObject("mnuFileSeparator5.Visible"), Boolean)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Enabled = CType(resources.GetObject("mnuFileExit.Enabled"), Boolean)
        Me.mnuFileExit.Index = 20
        Me.mnuFileExit.Shortcut = CType(resources.GetObject("mnuFileExit.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuFileExit.ShowShortcut = CType(resources.GetObject("mnuFileExit.ShowShortcut"), Boolean)
        Me.mnuFileExit.Text = resources.GetString("mnuFileExit.Text")
        Me.mnuFileExit.Visible = CType(resources.GetObject("mnuFileExit.Visible"), Boolean)
        '
        'mnuEdit
        '
        Me.mnuEdit.Enabled = CType(resources.GetObject("mnuEdit.Enabled"), Boolean)
        Me.mnuEdit.Index = 1
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEditUndo, Me.mnuEditSeparator1, Me.mnuEditCopy, Me.mnuEditPaste, Me.mnuCopyTable, Me.mnuPasteTable, Me.mnuRestoreData})
        Me.mnuEdit.Shortcut = CType(resources.GetObject("mnuEdit.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuEdit.ShowShortcut = CType(resources.GetObject("mnuEdit.ShowShortcut"), Boolean)
        Me.mnuEdit.Text = resources.GetString("mnuEdit.Text")
        Me.mnuEdit.Visible = CType(resources.GetObject("mnuEdit.Visible"), Boolean)
        '
        'mnuEditUndo
        '
        Me.mnuEditUndo.Enabled = CType(resources.GetObject("mnuEditUndo.Enabled"), Boolean)
        Me.mnuEditUndo.Index = 0
        Me.mnuEditUndo.Shortcut = CType(resources.GetObject("mnuEditUndo.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuEditUndo.ShowShortcut = CType(resources.GetObject("mnuEditUndo.ShowShortcut"), Boolean)
        Me.mnuEditUndo.Text = resources.GetString("mnuEditUndo.Text")
        Me.mnuEditUndo.Visible = CType(resources.GetObject("mnuEditUndo.Visible"), Boolean)
        '
        'mnuEditSeparator1
        '
        Me.mnuEditSeparator1.Enabled = CType(resources.GetObject("mnuEditSeparator1.Enabled"), Boolean)
        Me.mnuEditSeparator1.Index = 1
        Me.mnuEditSeparator1.Shortcut = CType(resources.GetObject("mnuEditSeparator1.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuEditSeparator1.ShowShortcut = CType(resources.GetObject("mnuEditSeparator1.ShowShortcut"), Boolean)
        Me.mnuEditSeparator1.Text = resources.GetString("mnuEditSeparator1.Text")
        Me.mnuEditSeparator1.Visible = CType(resources.GetObject("mnuEditSeparator1.Visible"), Boolean)
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Enabled = CType(resources.GetObject("mnuEditCopy.Enabled"), Boolean)
        Me.mnuEditCopy.Index = 2
        Me.mnuEditCopy.Shortcut = CType(resources.GetObject("mnuEditCopy.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuEditCopy.ShowShortcut = CType(resources.GetObject("mnuEditCopy.ShowShortcut"), Boolean)
        Me.mnuEditCopy.Text = resources.GetString("mnuEditCopy.Text")
        Me.mnuEditCopy.Visible = CType(resources.GetObject("mnuEditCopy.Visible"), Boolean)
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Enabled = CType(resources.GetObject("mnuEditPaste.Enabled"), Boolean)
        Me.mnuEditPaste.Index = 3
        Me.mnuEditPaste.Shortcut = CType(resources.GetObject("mnuEditPaste.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuEditPaste.ShowShortcut = CType(resources.GetObject("mnuEditPaste.ShowShortcut"), Boolean)
        Me.mnuEditPaste.Text = resources.GetString("mnuEditPaste.Text")
        Me.mnuEditPaste.Visible = CType(resources.GetObject("mnuEditPaste.Visible"), Boolean)
        '
        'mnuCopyTable
        '
        Me.mnuCopyTable.Enabled = CType(resources.GetObject("mnuCopyTable.Enabled"), Boolean)
        Me.mnuCopyTable.Index = 4
        Me.mnuCopyTable.Shortcut = CType(resources.GetObject("mnuCopyTable.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuCopyTable.ShowShortcut = CType(resources.GetObject("mnuCopyTable.ShowShortcut"), Boolean)
        Me.mnuCopyTable.Text = resources.GetString("mnuCopyTable.Text")
        Me.mnuCopyTable.Visible = CType(resources.GetObject("mnuCopyTable.Visible"), Boolean)
        '
        'mnuPasteTable
        '
        Me.mnuPasteTable.Enabled = CType(resources.GetObject("mnuPasteTable.Enabled"), Boolean)
        Me.mnuPasteTable.Index = 5
        Me.mnuPasteTable.Shortcut = CType(resources.GetObject("mnuPasteTable.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuPasteTable.ShowShortcut = CType(resources.GetObject("mnuPasteTable.ShowShortcut"), Boolean)
        Me.mnuPasteTable.Text = resources.GetString("mnuPasteTable.Text")
        Me.mnuPasteTable.Visible = CType(resources.GetObject("mnuPasteTable.Visible"), Boolean)
        '
        'mnuRestoreData
        '
        Me.mnuRestoreData.Enabled = CType(resources.GetObject("mnuRestoreData.Enabled"), Boolean)
        Me.mnuRestoreData.Index = 6
        Me.mnuRestoreData.Shortcut = CType(resources.GetObject("mnuRestoreData.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuRestoreData.ShowShortcut = CType(resources.GetObject("mnuRestoreData.ShowShortcut"), Boolean)
        Me.mnuRestoreData.Text = resources.GetString("mnuRestoreData.Text")
        Me.mnuRestoreData.Visible = CType(resources.GetObject("mnuRestoreData.Visible"), Boolean)
        '
        'mnuView
        '
        Me.mnuView.Enabled = CType(resources.GetObject("mnuView.Enabled"), Boolean)
        Me.mnuView.Index = 2
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewControlParameters, Me.mnuViewAdjustmentParameters, Me.mnuViewBaseTaxTransferParameters, Me.mnuViewVariantTaxTransferParameters, Me.mnuViewSeparator1, Me.mnuViewOutputTable, Me.mnuViewMicrodata, Me.mnuViewLog})
        Me.mnuView.Shortcut = CType(resources.GetObject("mnuView.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuView.ShowShortcut = CType(resources.GetObject("mnuView.ShowShortcut"), Boolean)
        Me.mnuView.Text = resources.GetString("mnuView.Text")
        Me.mnuView.Visible = CType(resources.GetObject("mnuView.Visible"), Boolean)
        '
        'mnuViewControlParameters
        '
        Me.mnuViewControlParameters.Enabled = CType(resources.GetObject("mnuViewControlParameters.Enabled"), Boolean)
        Me.mnuViewControlParameters.Index = 0
        Me.mnuViewControlParameters.Shortcut = CType(resources.GetObject("mnuViewControlParameters.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewControlParameters.ShowShortcut = CType(resources.GetObject("mnuViewControlParameters.ShowShortcut"), Boolean)
        Me.mnuViewControlParameters.Text = resources.GetString("mnuViewControlParameters.Text")
        Me.mnuViewControlParameters.Visible = CType(resources.GetObject("mnuViewControlParameters.Visible"), Boolean)
        '
        'mnuViewAdjustmentParameters
        '
        Me.mnuViewAdjustmentParameters.Enabled = CType(resources.GetObject("mnuViewAdjustmentParameters.Enabled"), Boolean)
        Me.mnuViewAdjustmentParameters.Index = 1
        Me.mnuViewAdjustmentParameters.Shortcut = CType(resources.GetObject("mnuViewAdjustmentParameters.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewAdjustmentParameters.ShowShortcut = CType(resources.GetObject("mnuViewAdjustmentParameters.ShowShortcut"), Boolean)
        Me.mnuViewAdjustmentParameters.Text = resources.GetString("mnuViewAdjustmentParameters.Text")
        Me.mnuViewAdjustmentParameters.Visible = CType(resources.GetObject("mnuViewAdjustmentParameters.Visible"), Boolean)
        '
        'mnuViewBaseTaxTransferParameters
        '
        Me.mnuViewBaseTaxTransferParameters.Enabled = CType(resources.GetObject("mnuViewBaseTaxTransferParameters.Enabled"), Boolean)
        Me.mnuViewBaseTaxTransferParameters.Index = 2
        Me.mnuViewBaseTaxTransferParameters.Shortcut = CType(resources.GetObject("mnuViewBaseTaxTransferParameters.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewBaseTaxTransferParameters.ShowShortcut = CType(resources.GetObject("mnuViewBaseTaxTransferParameters.ShowShortcut"), Boolean)
        Me.mnuViewBaseTaxTransferParameters.Text = resources.GetString("mnuViewBaseTaxTransferParameters.Text")
        Me.mnuViewBaseTaxTransferParameters.Visible = CType(resources.GetObject("mnuViewBaseTaxTransferParameters.Visible"), Boolean)
        '
        'mnuViewVariantTaxTransferParameters
        '
        Me.mnuViewVariantTaxTransferParameters.Enabled = CType(resources.GetObject("mnuViewVariantTaxTransferParameters.Enabled"), Boolean)
        Me.mnuViewVariantTaxTransferParameters.Index = 3
        Me.mnuViewVariantTaxTransferParameters.Shortcut = CType(resources.GetObject("mnuViewVariantTaxTransferParameters.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewVariantTaxTransferParameters.ShowShortcut = CType(resources.GetObject("mnuViewVariantTaxTransferParameters.ShowShortcut"), Boolean)
        Me.mnuViewVariantTaxTransferParameters.Text = resources.GetString("mnuViewVariantTaxTransferParameters.Text")
        Me.mnuViewVariantTaxTransferParameters.Visible = CType(resources.GetObject("mnuViewVariantTaxTransferParameters.Visible"), Boolean)
        '
        'mnuViewSeparator1
        '
        Me.mnuViewSeparator1.Enabled = CType(resources.GetObject("mnuViewSeparator1.Enabled"), Boolean)
        Me.mnuViewSeparator1.Index = 4
        Me.mnuViewSeparator1.Shortcut = CType(resources.GetObject("mnuViewSeparator1.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewSeparator1.ShowShortcut = CType(resources.GetObject("mnuViewSeparator1.ShowShortcut"), Boolean)
        Me.mnuViewSeparator1.Text = resources.GetString("mnuViewSeparator1.Text")
        Me.mnuViewSeparator1.Visible = CType(resources.GetObject("mnuViewSeparator1.Visible"), Boolean)
        '
        'mnuViewOutputTable
        '
        Me.mnuViewOutputTable.Enabled = CType(resources.GetObject("mnuViewOutputTable.Enabled"), Boolean)
        Me.mnuViewOutputTable.Index = 5
        Me.mnuViewOutputTable.Shortcut = CType(resources.GetObject("mnuViewOutputTable.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewOutputTable.ShowShortcut = CType(resources.GetObject("mnuViewOutputTable.ShowShortcut"), Boolean)
        Me.mnuViewOutputTable.Text = resources.GetString("mnuViewOutputTable.Text")
        Me.mnuViewOutputTable.Visible = CType(resources.GetObject("mnuViewOutputTable.Visible"), Boolean)
        '
        'mnuViewMicrodata
        '
        Me.mnuViewMicrodata.Enabled = CType(resources.GetObject("mnuViewMicrodata.Enabled"), Boolean)
        Me.mnuViewMicrodata.Index = 6
        Me.mnuViewMicrodata.Shortcut = CType(resources.GetObject("mnuViewMicrodata.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewMicrodata.ShowShortcut = CType(resources.GetObject("mnuViewMicrodata.ShowShortcut"), Boolean)
        Me.mnuViewMicrodata.Text = resources.GetString("mnuViewMicrodata.Text")
        Me.mnuViewMicrodata.Visible = CType(resources.GetObject("mnuViewMicrodata.Visible"), Boolean)
        '
        'mnuViewLog
        '
        Me.mnuViewLog.Enabled = CType(resources.GetObject("mnuViewLog.Enabled"), Boolean)
        Me.mnuViewLog.Index = 7
        Me.mnuViewLog.Shortcut = CType(resources.GetObject("mnuViewLog.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuViewLog.ShowShortcut = CType(resources.GetObject("mnuViewLog.ShowShortcut"), Boolean)
        Me.mnuViewLog.Text = resources.GetString("mnuViewLog.Text")
        Me.mnuViewLog.Visible = CType(resources.GetObject("mnuViewLog.Visible"), Boolean)
        '
        'mnuTools
        '
        Me.mnuTools.Enabled = CType(resources.GetObject("mnuTools.Enabled"), Boolean)
        Me.mnuTools.Index = 3
        Me.mnuTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuToolsCompareParameters, Me.mnuToolsExport, Me.mnuToolsGoalSeeker, Me.mnuToolsUpdateParameterFiles, Me.mnuToolsBatch, Me.mnuToolSeparator1, Me.mnuToolsOptions})
        Me.mnuTools.Shortcut = CType(resources.GetObject("mnuTools.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuTools.ShowShortcut = CType(resources.GetObject("mnuTools.ShowShortcut"), Boolean)
        Me.mnuTools.Text = resources.GetString("mnuTools.Text")
        Me.mnuTools.Visible = CType(resources.GetObject("mnuTools.Visible"), Boolean)
        '
        'mnuToolsCompareParameters
        '
        Me.mnuToolsCompareParameters.Enabled = CType(resources.GetObject("mnuToolsCompareParameters.Enabled"), Boolean)
        Me.mnuToolsCompareParameters.Index = 0
        Me.mnuToolsCompareParameters.Shortcut = CType(resources.GetObject("mnuToolsCompareParameters.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsCompareParameters.ShowShortcut = CType(resources.GetObject("mnuToolsCompareParameters.ShowShortcut"), Boolean)
        Me.mnuToolsCompareParameters.Text = resources.GetString("mnuToolsCompareParameters.Text")
        Me.mnuToolsCompareParameters.Visible = CType(resources.GetObject("mnuToolsCompareParameters.Visible"), Boolean)
        '
        'mnuToolsExport
        '
        Me.mnuToolsExport.Enabled = CType(resources.GetObject("mnuToolsExport.Enabled"), Boolean)
        Me.mnuToolsExport.Index = 1
        Me.mnuToolsExport.Shortcut = CType(resources.GetObject("mnuToolsExport.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsExport.ShowShortcut = CType(resources.GetObject("mnuToolsExport.ShowShortcut"), Boolean)
        Me.mnuToolsExport.Text = resources.GetString("mnuToolsExport.Text")
        Me.mnuToolsExport.Visible = CType(resources.GetObject("mnuToolsExport.Visible"), Boolean)
        '
        'mnuToolsGoalSeeker
        '
        Me.mnuToolsGoalSeeker.Enabled = CType(resources.GetObject("mnuToolsGoalSeeker.Enabled"), Boolean)
        Me.mnuToolsGoalSeeker.Index = 2
        Me.mnuToolsGoalSeeker.Shortcut = CType(resources.GetObject("mnuToolsGoalSeeker.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsGoalSeeker.ShowShortcut = CType(resources.GetObject("mnuToolsGoalSeeker.ShowShortcut"), Boolean)
        Me.mnuToolsGoalSeeker.Text = resources.GetString("mnuToolsGoalSeeker.Text")
        Me.mnuToolsGoalSeeker.Visible = CType(resources.GetObject("mnuToolsGoalSeeker.Visible"), Boolean)
        '
        'mnuToolsUpdateParameterFiles
        '
        Me.mnuToolsUpdateParameterFiles.Enabled = CType(resources.GetObject("mnuToolsUpdateParameterFiles.Enabled"), Boolean)
        Me.mnuToolsUpdateParameterFiles.Index = 3
        Me.mnuToolsUpdateParameterFiles.Shortcut = CType(resources.GetObject("mnuToolsUpdateParameterFiles.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsUpdateParameterFiles.ShowShortcut = CType(resources.GetObject("mnuToolsUpdateParameterFiles.ShowShortcut"), Boolean)
        Me.mnuToolsUpdateParameterFiles.Text = resources.GetString("mnuToolsUpdateParameterFiles.Text")
        Me.mnuToolsUpdateParameterFiles.Visible = CType(resources.GetObject("mnuToolsUpdateParameterFiles.Visible"), Boolean)
        '
        'mnuToolsBatch
        '
        Me.mnuToolsBatch.Enabled = CType(resources.GetObject("mnuToolsBatch.Enabled"), Boolean)
        Me.mnuToolsBatch.Index = 4
        Me.mnuToolsBatch.Shortcut = CType(resources.GetObject("mnuToolsBatch.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsBatch.ShowShortcut = CType(resources.GetObject("mnuToolsBatch.ShowShortcut"), Boolean)
        Me.mnuToolsBatch.Text = resources.GetString("mnuToolsBatch.Text")
        Me.mnuToolsBatch.Visible = CType(resources.GetObject("mnuToolsBatch.Visible"), Boolean)
        '
        'mnuToolSeparator1
        '
        Me.mnuToolSeparator1.Enabled = CType(resources.GetObject("mnuToolSeparator1.Enabled"), Boolean)
        Me.mnuToolSeparator1.Index = 5
        Me.mnuToolSeparator1.Shortcut = CType(resources.GetObject("mnuToolSeparator1.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolSeparator1.ShowShortcut = CType(resources.GetObject("mnuToolSeparator1.ShowShortcut"), Boolean)
        Me.mnuToolSeparator1.Text = resources.GetString("mnuToolSeparator1.Text")
        Me.mnuToolSeparator1.Visible = CType(resources.GetObject("mnuToolSeparator1.Visible"), Boolean)
        '
        'mnuToolsOptions
        '
        Me.mnuToolsOptions.Enabled = CType(resources.GetObject("mnuToolsOptions.Enabled"), Boolean)
        Me.mnuToolsOptions.Index = 6
        Me.mnuToolsOptions.Shortcut = CType(resources.GetObject("mnuToolsOptions.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuToolsOptions.ShowShortcut = CType(resources.GetObject("mnuToolsOptions.ShowShortcut"), Boolean)
        Me.mnuToolsOptions.Text = resources.GetString("mnuToolsOptions.Text")
        Me.mnuToolsOptions.Visible = CType(resources.GetObject("mnuToolsOptions.Visible"), Boolean)
        '
        'mnuWindow
        '
        Me.mnuWindow.Enabled = CType(resources.GetObject("mnuWindow.Enabled"), Boolean)
        Me.mnuWindow.Index = 4
        Me.mnuWindow.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuWindowCascade, Me.mnuWindowTile, Me.mnuWindowCloseAllEditWindows, Me.mnuWindowCloseAllOutputWindows, Me.mnuCloseAllWindows})
        Me.mnuWindow.Shortcut = CType(resources.GetObject("mnuWindow.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuWindow.ShowShortcut = CType(resources.GetObject("mnuWindow.ShowShortcut"), Boolean)
        Me.mnuWindow.Text = resources.GetString("mnuWindow.Text")
        Me.mnuWindow.Visible = CType(resources.GetObject("mnuWindow.Visible"), Boolean)
        '
        'mnuWindowCascade
        '
        Me.mnuWindowCascade.Enabled = CType(resources.GetObject("mnuWindowCascade.Enabled"), Boolean)
        Me.mnuWindowCascade.Index = 0
        Me.mnuWindowCascade.Shortcut = CType(resources.GetObject("mnuWindowCascade.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuWindowCascade.ShowShortcut = CType(resources.GetObject("mnuWindowCascade.ShowShortcut"), Boolean)
        Me.mnuWindowCascade.Text = resources.GetString("mnuWindowCascade.Text")
        Me.mnuWindowCascade.Visible = CType(resources.GetObject("mnuWindowCascade.Visible"), Boolean)
        '
        'mnuWindowTile
        '
        Me.mnuWindowTile.Enabled = CType(resources.GetObject("mnuWindowTile.Enabled"), Boolean)
        Me.mnuWindowTile.Index = 1
        Me.mnuWindowTile.Shortcut = CType(resources.GetObject("mnuWindowTile.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuWindowTile.ShowShortcut = CType(resources.GetObject("mnuWindowTile.ShowShortcut"), Boolean)
        Me.mnuWindowTile.Text = resources.GetString("mnuWindowTile.Text")
        Me.mnuWindowTile.Visible = CType(resources.GetObject("mnuWindowTile.Visible"), Boolean)
        '
        'mnuWindowCloseAllEditWindows
        '
        Me.mnuWindowCloseAllEditWindows.Enabled = CType(resources.GetObject("mnuWindowCloseAllEditWindows.Enabled"), Boolean)
        Me.mnuWindowCloseAllEditWindows.Index = 2
        Me.mnuWindowCloseAllEditWindows.Shortcut = CType(resources.GetObject("mnuWindowCloseAllEditWindows.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuWindowCloseAllEditWindows.ShowShortcut = CType(resources.GetObject("mnuWindowCloseAllEditWindows.ShowShortcut"), Boolean)
        Me.mnuWindowCloseAllEditWindows.Text = resources.GetString("mnuWindowCloseAllEditWindows.Text")
        Me.mnuWindowCloseAllEditWindows.Visible = CType(resources.GetObject("mnuWindowCloseAllEditWindows.Visible"), Boolean)
        '
        'mnuWindowCloseAllOutputWindows
        '
        Me.mnuWindowCloseAllOutputWindows.Enabled = CType(resources.GetObject("mnuWindowCloseAllOutputWindows.Enabled"), Boolean)
        Me.mnuWindowCloseAllOutputWindows.Index = 3
        Me.mnuWindowCloseAllOutputWindows.Shortcut = CType(resources.GetObject("mnuWindowCloseAllOutputWindows.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuWindowCloseAllOutputWindows.ShowShortcut = CType(resources.GetObject("mnuWindowCloseAllOutputWindows.ShowShortcut"), Boolean)
        Me.mnuWindowCloseAllOutputWindows.Text = resources.GetString("mnuWindowCloseAllOutputWindows.Text")
        Me.mnuWindowCloseAllOutputWindows.Visible = CType(resources.GetObject("mnuWindowCloseAllOutputWindows.Visible"), Boolean)
        '
        'mnuCloseAllWindows
        '
        Me.mnuCloseAllWindows.Enabled = CType(resources.GetObject("mnuCloseAllWindows.Enabled"), Boolean)
        Me.mnuCloseAllWindows.Index = 4
        Me.mnuCloseAllWindows.Shortcut = CType(resources.GetObject("mnuCloseAllWindows.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuCloseAllWindows.ShowShortcut = CType(resources.GetObject("mnuCloseAllWindows.ShowShortcut"), Boolean)
        Me.mnuCloseAllWindows.Text = resources.GetString("mnuCloseAllWindows.Text")
        Me.mnuCloseAllWindows.Visible = CType(resources.GetObject("mnuCloseAllWindows.Visible"), Boolean)
        '
        'mnuHelp
        '
        Me.mnuHelp.Enabled = CType(resources.GetObject("mnuHelp.Enabled"), Boolean)
        Me.mnuHelp.Index = 5
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpContents, Me.mnuHelpSeparator1, Me.mnuHelpReleaseNotes, Me.mnuParameterHelp, Me.mnuF2, Me.mnuHelpAbout})
        Me.mnuHelp.Shortcut = CType(resources.GetObject("mnuHelp.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelp.ShowShortcut = CType(resources.GetObject("mnuHelp.ShowShortcut"), Boolean)
        Me.mnuHelp.Text = resources.GetString("mnuHelp.Text")
        Me.mnuHelp.Visible = CType(resources.GetObject("mnuHelp.Visible"), Boolean)
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Enabled = CType(resources.GetObject("mnuHelpContents.Enabled"), Boolean)
        Me.mnuHelpContents.Index = 0
        Me.mnuHelpContents.Shortcut = CType(resources.GetObject("mnuHelpContents.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelpContents.ShowShortcut = CType(resources.GetObject("mnuHelpContents.ShowShortcut"), Boolean)
        Me.mnuHelpContents.Text = resources.GetString("mnuHelpContents.Text")
        Me.mnuHelpContents.Visible = CType(resources.GetObject("mnuHelpContents.Visible"), Boolean)
        '
        'mnuHelpSeparator1
        '
        Me.mnuHelpSeparator1.Enabled = CType(resources.GetObject("mnuHelpSeparator1.Enabled"), Boolean)
        Me.mnuHelpSeparator1.Index = 1
        Me.mnuHelpSeparator1.Shortcut = CType(resources.GetObject("mnuHelpSeparator1.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelpSeparator1.ShowShortcut = CType(resources.GetObject("mnuHelpSeparator1.ShowShortcut"), Boolean)
        Me.mnuHelpSeparator1.Text = resources.GetString("mnuHelpSeparator1.Text")
        Me.mnuHelpSeparator1.Visible = CType(resources.GetObject("mnuHelpSeparator1.Visible"), Boolean)
        '
        'mnuHelpReleaseNotes
        '
        Me.mnuHelpReleaseNotes.Enabled = CType(resources.GetObject("mnuHelpReleaseNotes.Enabled"), Boolean)
        Me.mnuHelpReleaseNotes.Index = 2
        Me.mnuHelpReleaseNotes.Shortcut = CType(resources.GetObject("mnuHelpReleaseNotes.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelpReleaseNotes.ShowShortcut = CType(resources.GetObject("mnuHelpReleaseNotes.ShowShortcut"), Boolean)
        Me.mnuHelpReleaseNotes.Text = resources.GetString("mnuHelpReleaseNotes.Text")
        Me.mnuHelpReleaseNotes.Visible = CType(resources.GetObject("mnuHelpReleaseNotes.Visible"), Boolean)
        '
        'mnuParameterHelp
        '
        Me.mnuParameterHelp.Enabled = CType(resources.GetObject("mnuParameterHelp.Enabled"), Boolean)
        Me.mnuParameterHelp.Index = 3
        Me.mnuParameterHelp.Shortcut = CType(resources.GetObject("mnuParameterHelp.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuParameterHelp.ShowShortcut = CType(resources.GetObject("mnuParameterHelp.ShowShortcut"), Boolean)
        Me.mnuParameterHelp.Text = resources.GetString("mnuParameterHelp.Text")
        Me.mnuParameterHelp.Visible = CType(resources.GetObject("mnuParameterHelp.Visible"), Boolean)
        '
        'mnuF2
        '
        Me.mnuF2.Enabled = CType(resources.GetObject("mnuF2.Enabled"), Boolean)
        Me.mnuF2.Index = 4
        Me.mnuF2.Shortcut = CType(resources.GetObject("mnuF2.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuF2.ShowShortcut = CType(resources.GetObject("mnuF2.ShowShortcut"), Boolean)
        Me.mnuF2.Text = resources.GetString("mnuF2.Text")
        Me.mnuF2.Visible = CType(resources.GetObject("mnuF2.Visible"), Boolean)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Enabled = CType(resources.GetObject("mnuHelpAbout.Enabled"), Boolean)
        Me.mnuHelpAbout.Index = 5
        Me.mnuHelpAbout.Shortcut = CType(resources.GetObject("mnuHelpAbout.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuHelpAbout.ShowShortcut = CType(resources.GetObject("mnuHelpAbout.ShowShortcut"), Boolean)
        Me.mnuHelpAbout.Text = resources.GetString("mnuHelpAbout.Text")
        Me.mnuHelpAbout.Visible = CType(resources.GetObject("mnuHelpAbout.Visible"), Boolean)
        '
        'MenuItem3
        '
        Me.MenuItem3.Enabled = CType(resources.GetObject("MenuItem3.Enabled"), Boolean)
        Me.MenuItem3.Index = 6
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        Me.MenuItem3.Shortcut = CType(resources.GetObject("MenuItem3.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuItem3.ShowShortcut = CType(resources.GetObject("MenuItem3.ShowShortcut"), Boolean)
        Me.MenuItem3.Text = resources.GetString("MenuItem3.Text")
        Me.MenuItem3.Visible = CType(resources.GetObject("MenuItem3.Visible"), Boolean)
        '
        'MenuItem1
        '
        Me.MenuItem1.Enabled = CType(resources.GetObject("MenuItem1.Enabled"), Boolean)
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Shortcut = CType(resources.GetObject("MenuItem1.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuItem1.ShowShortcut = CType(resources.GetObject("MenuItem1.ShowShortcut"), Boolean)
        Me.MenuItem1.Text = resources.GetString("MenuItem1.Text")
        Me.MenuItem1.Visible = CType(resources.GetObject("MenuItem1.Visible"), Boolean)
        '
        'frmOpenSimFileDialog
        '
        Me.frmOpenSimFileDialog.Filter = resources.GetString("frmOpenSimFileDialog.Filter")
        Me.frmOpenSimFileDialog.Title = resources.GetString("frmOpenSimFileDialog.Title")
        '
        'frmSaveSimAsFileDialog
        '
        Me.frmSaveSimAsFileDialog.Filter = resources.GetString("frmSaveSimAsFileDialog.Filter")
        Me.frmSaveSimAsFileDialog.Title = resources.GetString("frmSaveSimAsFileDialog.Title")
        '
        'tbrToolBar
        '
        Me.tbrToolBar.AccessibleDescription = resources.GetString("tbrToolBar.AccessibleDescription")
        Me.tbrToolBar.AccessibleName = resources.GetString("tbrToolBar.AccessibleName")
        Me.tbrToolBar.Anchor = CType(resources.GetObject("tbrToolBar.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tbrToolBar.Appearance = CType(resources.GetObject("tbrToolBar.Appearance"), System.Windows.Forms.ToolBarAppearance)
        Me.tbrToolBar.AutoSize = CType(resources.GetObject("tbrToolBar.AutoSize"), Boolean)
        Me.tbrToolBar.BackgroundImage = CType(resources.GetObject("tbrToolBar.BackgroundImage"), System.Drawing.Image)
        Me.tbrToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton4, Me.tbrNew, Me.tbrOpen, Me.tbrSave, Me.tbrExecute, Me.ToolBarButton1, Me.tbrCopy, Me.tbrPaste, Me.tbrPrint, Me.ToolBarButton2, Me.tbrUndo, Me.ToolBarButton3, Me.tbrHelp, Me.tbrContextSensitiveHelp})
        Me.tbrToolBar.ButtonSize = CType(resources.GetObject("tbrToolBar.ButtonSize"), System.Drawing.Size)
        Me.tbrToolBar.Dock = CType(resources.GetObject("tbrToolBar.Dock"), System.Windows.Forms.DockStyle)
        Me.tbrToolBar.DropDownArrows = CType(resources.GetObject("tbrToolBar.DropDownArrows"), Boolean)
        Me.tbrToolBar.Enabled = CType(resources.GetObject("tbrToolBar.Enabled"), Boolean)
        Me.tbrToolBar.Font = CType(resources.GetObject("tbrToolBar.Font"), System.Drawing.Font)
        Me.tbrToolBar.ImageList = Me.ImageList1
        Me.tbrToolBar.ImeMode = CType(resources.GetObject("tbrToolBar.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tbrToolBar.Location = CType(resources.GetObject("tbrToolBar.Location"), System.Drawing.Point)
        Me.tbrToolBar.Name = "tbrToolBar"
        Me.tbrToolBar.RightToLeft = CType(resources.GetObject("tbrToolBar.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tbrToolBar.ShowToolTips = CType(resources.GetObject("tbrToolBar.ShowToolTips"), Boolean)
        Me.tbrToolBar.Size = CType(resources.GetObject("tbrToolBar.Size"), System.Drawing.Size)
        Me.tbrToolBar.TabIndex = CType(resources.GetObject("tbrToolBar.TabIndex"), Integer)
        Me.tbrToolBar.TextAlign = CType(resources.GetObject("tbrToolBar.TextAlign"), System.Windows.Forms.ToolBarTextAlign)
        Me.tbrToolBar.Visible = CType(resources.GetObject("tbrToolBar.Visible"), Boolean)
        Me.tbrToolBar.Wrappable = CType(resources.GetObject("tbrToolBar.Wrappable"), Boolean)
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Enabled = CType(resources.GetObject("ToolBarButton4.Enabled"), Boolean)
        Me.ToolBarButton4.ImageIndex = CType(resources.GetObject("ToolBarButton4.ImageIndex"), Integer)
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton4.Text = resources.GetString("ToolBarButton4.Text")
        Me.ToolBarButton4.ToolTipText = resources.GetString("ToolBarButton4.ToolTipText")
        Me.ToolBarButton4.Visible = CType(resources.GetObject("ToolBarButton4.Visible"), Boolean)
        '
        'tbrNew
        '
        Me.tbrNew.Enabled = CType(resources.GetObject("tbrNew.Enabled"), Boolean)
        Me.tbrNew.ImageIndex = CType(resources.GetObject("tbrNew.ImageIndex"), Integer)
        Me.tbrNew.Text = resources.GetString("tbrNew.Text")
        Me.tbrNew.ToolTipText = resources.GetString("tbrNew.ToolTipText")
        Me.tbrNew.Visible = CType(resources.GetObject("tbrNew.Visible"), Boolean)
        '
        'tbrOpen
        '
        Me.tbrOpen.Enabled = CType(resources.GetObject("tbrOpen.Enabled"), Boolean)
        Me.tbrOpen.ImageIndex = CType(resources.GetObject("tbrOpen.ImageIndex"), Integer)
        Me.tbrOpen.Text = resources.GetString("tbrOpen.Text")
        Me.tbrOpen.ToolTipText = resources.GetString("tbrOpen.ToolTipText")
        Me.tbrOpen.Visible = CType(resources.GetObject("tbrOpen.Visible"), Boolean)
        '
        'tbrSave
        '
        Me.tbrSave.Enabled = CType(resources.GetObject("tbrSave.Enabled"), Boolean)
        Me.tbrSave.ImageIndex = CType(resources.GetObject("tbrSave.ImageIndex"), Integer)
        Me.tbrSave.Text = resources.GetString("tbrSave.Text")
        Me.tbrSave.ToolTipText = resources.GetString("tbrSave.ToolTipText")
        Me.tbrSave.Visible = CType(resources.GetObject("tbrSave.Visible"), Boolean)
        '
        'tbrExecute
        '
        Me.tbrExecute.Enabled = CType(resources.GetObject("tbrExecute.Enabled"), Boolean)
        Me.tbrExecute.ImageIndex = CType(resources.GetObject("tbrExecute.ImageIndex"), Integer)
        Me.tbrExecute.Text = resources.GetString("tbrExecute.Text")
        Me.tbrExecute.ToolTipText = resources.GetString("tbrExecute.ToolTipText")
        Me.tbrExecute.Visible = CType(resources.GetObject("tbrExecute.Visible"), Boolean)
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Enabled = CType(resources.GetObject("ToolBarButton1.Enabled"), Boolean)
        Me.ToolBarButton1.ImageIndex = CType(resources.GetObject("ToolBarButton1.ImageIndex"), Integer)
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton1.Text = resources.GetString("ToolBarButton1.Text")
        Me.ToolBarButton1.ToolTipText = resources.GetString("ToolBarButton1.ToolTipText")
        Me.ToolBarButton1.Visible = CType(resources.GetObject("ToolBarButton1.Visible"), Boolean)
        '
        'tbrCopy
        '
        Me.tbrCopy.Enabled = CType(resources.GetObject("tbrCopy.Enabled"), Boolean)
        Me.tbrCopy.ImageIndex = CType(resources.GetObject("tbrCopy.ImageIndex"), Integer)
        Me.tbrCopy.Text = resources.GetString("tbrCopy.Text")
        Me.tbrCopy.ToolTipText = resources.GetString("tbrCopy.ToolTipText")
        Me.tbrCopy.Visible = CType(resources.GetObject("tbrCopy.Visible"), Boolean)
        '
        'tbrPaste
        '
        Me.tbrPaste.Enabled = CType(resources.GetObject("tbrPaste.Enabled"), Boolean)
        Me.tbrPaste.ImageIndex = CType(resources.GetObject("tbrPaste.ImageIndex"), Integer)
        Me.tbrPaste.Text = resources.GetString("tbrPaste.Text")
        Me.tbrPaste.ToolTipText = resources.GetString("tbrPaste.ToolTipText")
        Me.tbrPaste.Visible = CType(resources.GetObject("tbrPaste.Visible"), Boolean)
        '
        'tbrPrint
        '
        Me.tbrPrint.Enabled = CType(resources.GetObject("tbrPrint.Enabled"), Boolean)
        Me.tbrPrint.ImageIndex = CType(resources.GetObject("tbrPrint.ImageIndex"), Integer)
        Me.tbrPrint.Text = resources.GetString("tbrPrint.Text")
        Me.tbrPrint.ToolTipText = resources.GetString("tbrPrint.ToolTipText")
        Me.tbrPrint.Visible = CType(resources.GetObject("tbrPrint.Visible"), Boolean)
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Enabled = CType(resources.GetObject("ToolBarButton2.Enabled"), Boolean)
        Me.ToolBarButton2.ImageIndex = CType(resources.GetObject("ToolBarButton2.ImageIndex"), Integer)
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton2.Text = resources.GetString("ToolBarButton2.Text")
        Me.ToolBarButton2.ToolTipText = resources.GetString("ToolBarButton2.ToolTipText")
        Me.ToolBarButton2.Visible = CType(resources.GetObject("ToolBarButton2.Visible"), Boolean)
        '
        'tbrUndo
        '
        Me.tbrUndo.Enabled = CType(resources.GetObject("tbrUndo.Enabled"), Boolean)
        Me.tbrUndo.ImageIndex = CType(resources.GetObject("tbrUndo.ImageIndex"), Integer)
        Me.tbrUndo.Text = resources.GetString("tbrUndo.Text")
        Me.tbrUndo.ToolTipText = resources.GetString("tbrUndo.ToolTipText")
        Me.tbrUndo.Visible = CType(resources.GetObject("tbrUndo.Visible"), Boolean)
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Enabled = CType(resources.GetObject("ToolBarButton3.Enabled"), Boolean)
        Me.ToolBarButton3.ImageIndex = CType(resources.GetObject("ToolBarButton3.ImageIndex"), Integer)
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton3.Text = resources.GetString("ToolBarButton3.Text")
        Me.ToolBarButton3.ToolTipText = resources.GetString("ToolBarButton3.ToolTipText")
        Me.ToolBarButton3.Visible = CType(resources.GetObject("ToolBarButton3.Visible"), Boolean)
        '
        'tbrHelp
        '
        Me.tbrHelp.Enabled = CType(resources.GetObject("tbrHelp.Enabled"), Boolean)
        Me.tbrHelp.ImageIndex = CType(resources.GetObject("tbrHelp.ImageIndex"), Integer)
        Me.tbrHelp.Text = resources.GetString("tbrHelp.Text")
        Me.tbrHelp.ToolTipText = resources.GetString("tbrHelp.ToolTipText")
        Me.tbrHelp.Visible = CType(resources.GetObject("tbrHelp.Visible"), Boolean)
        '
        'tbrContextSensitiveHelp
        '
        Me.tbrContextSensitiveHelp.Enabled = CType(resources.GetObject("tbrContextSensitiveHelp.Enabled"), Boolean)
        Me.tbrContextSensitiveHelp.ImageIndex = CType(resources.GetObject("tbrContextSensitiveHelp.ImageIndex"), Integer)
        Me.tbrContextSensitiveHelp.Text = resources.GetString("tbrContextSensitiveHelp.Text")
        Me.tbrContextSensitiveHelp.ToolTipText = resources.GetString("tbrContextSensitiveHelp.ToolTipText")
        Me.tbrContextSensitiveHelp.Visible = CType(resources.GetObject("tbrContextSensitiveHelp.Visible"), Boolean)
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList1.ImageSize = CType(resources.GetObject("ImageList1.ImageSize"), System.Drawing.Size)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'sbrStatusBar
        '
        Me.sbrStatusBar.AccessibleDescription = resources.GetString("sbrStatusBar.AccessibleDescription")
        Me.sbrStatusBar.AccessibleName = resources.GetString("sbrStatusBar.AccessibleName")
        Me.sbrStatusBar.Anchor = CType(resources.GetObject("sbrStatusBar.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.sbrStatusBar.BackgroundImage = CType(resources.GetObject("sbrStatusBar.BackgroundImage"), System.Drawing.Image)
        Me.sbrStatusBar.Dock = CType(resources.GetObject("sbrStatusBar.Dock"), System.Windows.Forms.DockStyle)
        Me.sbrStatusBar.Enabled = CType(resources.GetObject("sbrStatusBar.Enabled"), Boolean)
        Me.sbrStatusBar.Font = CType(resources.GetObject("sbrStatusBar.Font"), System.Drawing.Font)
        Me.sbrStatusBar.ImeMode = CType(resources.GetObject("sbrStatusBar.ImeMode"), System.Windows.Forms.ImeMode)
        Me.sbrStatusBar.Location = CType(resources.GetObject("sbrStatusBar.Location"), System.Drawing.Point)
        Me.sbrStatusBar.Name = "sbrStatusBar"
        Me.sbrStatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel6, Me.StatusBarPanel2, Me.StatusBarPanel3, Me.StatusBarPanel5, Me.StatusBarPanel4})
        Me.sbrStatusBar.RightToLeft = CType(resources.GetObject("sbrStatusBar.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.sbrStatusBar.ShowPanels = True
        Me.sbrStatusBar.Size = CType(resources.GetObject("sbrStatusBar.Size"), System.Drawing.Size)
        Me.sbrStatusBar.TabIndex = CType(resources.GetObject("sbrStatusBar.TabIndex"), Integer)
        Me.sbrStatusBar.Text = resources.GetString("sbrStatusBar.Text")
        Me.sbrStatusBar.Visible = CType(resources.GetObject("sbrStatusBar.Visible"), Boolean)
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Alignment = CType(resources.GetObject("StatusBarPanel1.Alignment"), System.Windows.Forms.HorizontalAlignment)
        Me.StatusBarPanel1.Icon = CType(resources.GetObject("StatusBarPanel1.Icon"), System.Drawing.Icon)
        Me.StatusBarPanel1.MinWidth = CType(resources.GetObject("StatusBarPanel1.MinWidth"), Integer)
        Me.StatusBarPanel1.Text = resources.GetString("StatusBarPanel1.Text")
        Me.StatusBarPanel1.ToolTipText = resources.GetString("StatusBarPanel1.ToolTipText")
        Me.StatusBarPanel1.Width = CType(resources.GetObject("StatusBarPanel1.Width"), Integer)
        '
        'StatusBarPanel6
        '
        Me.StatusBarPanel6.Alignment = CType(resources.GetObject("StatusBarPanel6.Alignment"), System.Windows.Forms.HorizontalAlignment)
        Me.StatusBarPanel6.Icon = CType(resources.GetObject("StatusBarPanel6.Icon"), System.Drawing.Icon)
        Me.StatusBarPanel6.MinWidth = CType(resources.GetObject("StatusBarPanel6.MinWidth"), Integer)
        Me.StatusBarPanel6.Text = resources.GetString("StatusBarPanel6.Text")
        Me.StatusBarPanel6.ToolTipText = resources.GetString("StatusBarPanel6.ToolTipText")
        Me.StatusBarPanel6.Width = CType(resources.GetObject("StatusBarPanel6.Width"), Integer)
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Alignment = CType(resources.GetObject("StatusBarPanel2.Alignment"), System.Windows.Forms.HorizontalAlignment)
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.Icon = CType(resources.GetObject("StatusBarPanel2.Icon"), System.Drawing.Icon)
        Me.StatusBarPanel2.MinWidth = CType(resources.GetObject("StatusBarPanel2.MinWidth"), Integer)
        Me.StatusBarPanel2.Text = resources.GetString("StatusBarPanel2.Text")
        Me.StatusBarPanel2.ToolTipText = resources.GetString("StatusBarPanel2.ToolTipText")
        Me.StatusBarPanel2.Width = CType(resources.GetObject("StatusBarPanel2.Width"), Integer)
        '
        'StatusBarPanel3
        '
        Me.StatusBarPanel3.Alignment = CType(resources.GetObject("StatusBarPanel3.Alignment"), System.Windows.Forms.HorizontalAlignment)
        Me.StatusBarPanel3.Icon = CType(resources.GetObject("StatusBarPanel3.Icon"), System.Drawing.Icon)
        Me.StatusBarPanel3.MinWidth = CType(resources.GetObject("StatusBarPanel3.MinWidth"), Integer)
        Me.StatusBarPanel3.Text = resources.GetString("StatusBarPanel3.Text")
        Me.StatusBarPanel3.ToolTipText = resources.GetString("StatusBarPanel3.ToolTipText")
        Me.StatusBarPanel3.Width = CType(resources.GetObject("StatusBarPanel3.Width"), Integer)
        '
        'StatusBarPanel5
        '
        Me.StatusBarPanel5.Alignment = CType(resources.GetObject("StatusBarPanel5.Alignment"), System.Windows.Forms.HorizontalAlignment)
        Me.StatusBarPanel5.Icon = CType(resources.GetObject("StatusBarPanel5.Icon"), System.Drawing.Icon)
        Me.StatusBarPanel5.MinWidth = CType(resources.GetObject("StatusBarPanel5.MinWidth"), Integer)
        Me.StatusBarPanel5.Text = resources.GetString("StatusBarPanel5.Text")
        Me.StatusBarPanel5.ToolTipText = resources.GetString("StatusBarPanel5.ToolTipText")
        Me.StatusBarPanel5.Width = CType(resources.GetObject("StatusBarPanel5.Width"), Integer)
        '
        'StatusBarPanel4
        '
        Me.StatusBarPanel4.Alignment = CType(resources.GetObject("StatusBarPanel4.Alignment"), System.Windows.Forms.HorizontalAlignment)
        Me.StatusBarPanel4.Icon = CType(resources.GetObject("StatusBarPanel4.Icon"), System.Drawing.Icon)
        Me.StatusBarPanel4.MinWidth = CType(resources.GetObject("StatusBarPanel4.MinWidth"), Integer)
        Me.StatusBarPanel4.Text = resources.GetString("StatusBarPanel4.Text")
        Me.StatusBarPanel4.ToolTipText = resources.GetString("StatusBarPanel4.ToolTipText")
        Me.StatusBarPanel4.Width = CType(resources.GetObject("StatusBarPanel4.Width"), Integer)
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = resources.GetString("Panel1.AccessibleDescription")
        Me.Panel1.AccessibleName = resources.GetString("Panel1.AccessibleName")
        Me.Panel1.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuBar
        Me.Panel1.Anchor = CType(resources.GetObject("Panel1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = CType(resources.GetObject("Panel1.AutoScroll"), Boolean)
        Me.Panel1.AutoScrollMargin = CType(resources.GetObject("Panel1.AutoScrollMargin"), System.Drawing.Size)
        Me.Panel1.AutoScrollMinSize = CType(resources.GetObject("Panel1.AutoScrollMinSize"), System.Drawing.Size)
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.Controls.Add(Me.btnAllEdit)
        Me.Panel1.Controls.Add(Me.cboAllParameters)
        Me.Panel1.Controls.Add(Me.tabParameters)
        Me.Panel1.Dock = CType(resources.GetObject("Panel1.Dock"), System.Windows.Forms.DockStyle)
        Me.Panel1.Enabled = CType(resources.GetObject("Panel1.Enabled"), Boolean)
        Me.Panel1.Font = CType(resources.GetObject("Panel1.Font"), System.Drawing.Font)
        Me.Panel1.ImeMode = CType(resources.GetObject("Panel1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Panel1.Location = CType(resources.GetObject("Panel1.Location"), System.Drawing.Point)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = CType(resources.GetObject("Panel1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Panel1.Size = CType(resources.GetObject("Panel1.Size"), System.Drawing.Size)
        Me.Panel1.TabIndex = CType(resources.GetObject("Panel1.TabIndex"), Integer)
        Me.Panel1.Text = resources.GetString("Panel1.Text")
        Me.Panel1.Visible = CType(resources.GetObject("Panel1.Visible"), Boolean)
        '
        'btnAllEdit
        '
        Me.btnAllEdit.AccessibleDescription = resources.GetString("btnAllEdit.AccessibleDescription")
        Me.btnAllEdit.AccessibleName = resources.GetString("btnAllEdit.AccessibleName")
        Me.btnAllEdit.Anchor = CType(resources.GetObject("btnAllEdit.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnAllEdit.BackgroundImage = CType(resources.GetObject("btnAllEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnAllEdit.Dock = CType(resources.GetObject("btnAllEdit.Dock"), System.Windows.Forms.DockStyle)
        Me.btnAllEdit.Enabled = CType(resources.GetObject("btnAllEdit.Enabled"), Boolean)
        Me.btnAllEdit.FlatStyle = CType(resources.GetObject("btnAllEdit.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnAllEdit.Font = CType(resources.GetObject("btnAllEdit.Font"), System.Drawing.Font)
        Me.btnAllEdit.Image = CType(resources.GetObject("btnAllEdit.Image"), System.Drawing.Image)
        Me.btnAllEdit.ImageAlign = CType(resources.GetObject("btnAllEdit.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnAllEdit.ImageIndex = CType(resources.GetObject("btnAllEdit.ImageIndex"), Integer)
        Me.btnAllEdit.ImeMode = CType(resources.GetObject("btnAllEdit.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnAllEdit.Location = CType(resources.GetObject("btnAllEdit.Location"), System.Drawing.Point)
        Me.btnAllEdit.Name = "btnAllEdit"
        Me.btnAllEdit.RightToLeft = CType(resources.GetObject("btnAllEdit.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnAllEdit.Size = CType(resources.GetObject("btnAllEdit.Size"), System.Drawing.Size)
        Me.btnAllEdit.TabIndex = CType(resources.GetObject("btnAllEdit.TabIndex"), Integer)
        Me.btnAllEdit.Text = resources.GetString("btnAllEdit.Text")
        Me.btnAllEdit.TextAlign = CType(resources.GetObject("btnAllEdit.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnAllEdit.Visible = CType(resources.GetObject("btnAllEdit.Visible"), Boolean)
        '
        'cboAllParameters
        '
        Me.cboAllParameters.AccessibleDescription = resources.GetString("cboAllParameters.AccessibleDescription")
        Me.cboAllParameters.AccessibleName = resources.GetString("cboAllParameters.AccessibleName")
        Me.cboAllParameters.AllowDrop = True
        Me.cboAllParameters.Anchor = CType(resources.GetObject("cboAllParameters.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cboAllParameters.BackgroundImage = CType(resources.GetObject("cboAllParameters.BackgroundImage"), System.Drawing.Image)
        Me.cboAllParameters.Dock = CType(resources.GetObject("cboAllParameters.Dock"), System.Windows.Forms.DockStyle)
        Me.cboAllParameters.Enabled = CType(resources.GetObject("cboAllParameters.Enabled"), Boolean)
        Me.cboAllParameters.Font = CType(resources.GetObject("cboAllParameters.Font"), System.Drawing.Font)
        Me.cboAllParameters.ImeMode = CType(resources.GetObject("cboAllParameters.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cboAllParameters.IntegralHeight = CType(resources.GetObject("cboAllParameters.IntegralHeight"), Boolean)
        Me.cboAllParameters.ItemHeight = CType(resources.GetObject("cboAllParameters.ItemHeight"), Integer)
        Me.cboAllParameters.Location = CType(resources.GetObject("cboAllParameters.Location"), System.Drawing.Point)
        Me.cboAllParameters.MaxDropDownItems = CType(resources.GetObject("cboAllParameters.MaxDropDownItems"), Integer)
        Me.cboAllParameters.MaxLength = CType(resources.GetObject("cboAllParameters.MaxLength"), Integer)
        Me.cboAllParameters.Name = "cboAllParameters"
        Me.cboAllParameters.RightToLeft = CType(resources.GetObject("cboAllParameters.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cboAllParameters.Size = CType(resources.GetObject("cboAllParameters.Size"), System.Drawing.Size)
        Me.cboAllParameters.Sorted = True
        Me.cboAllParameters.TabIndex = CType(resources.GetObject("cboAllParameters.TabIndex"), Integer)
        Me.cboAllParameters.Text = resources.GetString("cboAllParameters.Text")
        Me.cboAllParameters.Visible = CType(resources.GetObject("cboAllParameters.Visible"), Boolean)
        '
        'tabParameters
        '
        Me.tabParameters.AccessibleDescription = resources.GetString("tabParameters.AccessibleDescription")
        Me.tabParameters.AccessibleName = resources.GetString("tabParameters.AccessibleName")
        Me.tabParameters.Alignment = CType(resources.GetObject("tabParameters.Alignment"), System.Windows.Forms.TabAlignment)
        Me.tabParameters.AllowDrop = True
        Me.tabParameters.Anchor = CType(resources.GetObject("tabParameters.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tabParameters.Appearance = CType(resources.GetObject("tabParameters.Appearance"), System.Windows.Forms.TabAppearance)
        Me.tabParameters.BackgroundImage = CType(resources.GetObject("tabParameters.BackgroundImage"), System.Drawing.Image)
        Me.tabParameters.Controls.Add(Me.tabCtlParams)
        Me.tabParameters.Controls.Add(Me.tabBTTParams)
        Me.tabParameters.Controls.Add(Me.tabAdjParams)
        Me.tabParameters.Controls.Add(Me.tabVTTParams)
        Me.tabParameters.Controls.Add(Me.tabTables)
        Me.tabParameters.Dock = CType(resources.GetObject("tabParameters.Dock"), System.Windows.Forms.DockStyle)
        Me.tabParameters.Enabled = CType(resources.GetObject("tabParameters.Enabled"), Boolean)
        Me.tabParameters.Font = CType(resources.GetObject("tabParameters.Font"), System.Drawing.Font)
        Me.tabParameters.HotTrack = True
        Me.tabParameters.ImeMode = CType(resources.GetObject("tabParameters.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tabParameters.ItemSize = CType(resources.GetObject("tabParameters.ItemSize"), System.Drawing.Size)
        Me.tabParameters.Location = CType(resources.GetObject("tabParameters.Location"), System.Drawing.Point)
        Me.tabParameters.Multiline = True
        Me.tabParameters.Name = "tabParameters"
        Me.tabParameters.Padding = CType(resources.GetObject("tabParameters.Padding"), System.Drawing.Point)
        Me.tabParameters.RightToLeft = CType(resources.GetObject("tabParameters.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tabParameters.SelectedIndex = 0
        Me.tabParameters.ShowToolTips = CType(resources.GetObject("tabParameters.ShowToolTips"), Boolean)
        Me.tabParameters.Size = CType(resources.GetObject("tabParameters.Size"), System.Drawing.Size)
        Me.tabParameters.TabIndex = CType(resources.GetObject("tabParameters.TabIndex"), Integer)
        Me.tabParameters.Text = resources.GetString("tabParameters.Text")
        Me.tabParameters.Visible = CType(resources.GetObject("tabParameters.Visible"), Boolean)
        '
        'tabCtlParams
        '
        Me.tabCtlParams.AccessibleDescription = resources.GetString("tabCtlParams.AccessibleDescription")
        Me.tabCtlParams.AccessibleName = resources.GetString("tabCtlParams.AccessibleName")
        Me.tabCtlParams.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.tabCtlParams.Anchor = CType(resources.GetObject("tabCtlParams.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tabCtlParams.AutoScroll = CType(resources.GetObject("tabCtlParams.AutoScroll"), Boolean)
        Me.tabCtlParams.AutoScrollMargin = CType(resources.GetObject("tabCtlParams.AutoScrollMargin"), System.Drawing.Size)
        Me.tabCtlParams.AutoScrollMinSize = CType(resources.GetObject("tabCtlParams.AutoScrollMinSize"), System.Drawing.Size)
        Me.tabCtlParams.BackgroundImage = CType(resources.GetObject("tabCtlParams.BackgroundImage"), System.Drawing.Image)
        Me.tabCtlParams.Controls.Add(Me.treCtlParams)
        Me.tabCtlParams.Dock = CType(resources.GetObject("tabCtlParams.Dock"), System.Windows.Forms.DockStyle)
        Me.tabCtlParams.Enabled = CType(resources.GetObject("tabCtlParams.Enabled"), Boolean)
        Me.tabCtlParams.Font = CType(resources.GetObject("tabCtlParams.Font"), System.Drawing.Font)
        Me.tabCtlParams.ImageIndex = CType(resources.GetObject("tabCtlParams.ImageIndex"), Integer)
        Me.tabCtlParams.ImeMode = CType(resources.GetObject("tabCtlParams.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tabCtlParams.Location = CType(resources.GetObject("tabCtlParams.Location"), System.Drawing.Point)
        Me.tabCtlParams.Name = "tabCtlParams"
        Me.tabCtlParams.RightToLeft = CType(resources.GetObject("tabCtlParams.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tabCtlParams.Size = CType(resources.GetObject("tabCtlParams.Size"), System.Drawing.Size)
        Me.tabCtlParams.TabIndex = CType(resources.GetObject("tabCtlParams.TabIndex"), Integer)
        Me.tabCtlParams.Text = resources.GetString("tabCtlParams.Text")
        Me.tabCtlParams.ToolTipText = resources.GetString("tabCtlParams.ToolTipText")
        Me.tabCtlParams.Visible = CType(resources.GetObject("tabCtlParams.Visible"), Boolean)
        '
        'treCtlParams
        '
        Me.treCtlParams.AccessibleDescription = resources.GetString("treCtlParams.AccessibleDescription")
        Me.treCtlParams.AccessibleName = resources.GetString("treCtlParams.AccessibleName")
        Me.treCtlParams.Anchor = CType(resources.GetObject("treCtlParams.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.treCtlParams.BackgroundImage = CType(resources.GetObject("treCtlParams.BackgroundImage"), System.Drawing.Image)
        Me.treCtlParams.Dock = CType(resources.GetObject("treCtlParams.Dock"), System.Windows.Forms.DockStyle)
        Me.treCtlParams.Enabled = CType(resources.GetObject("treCtlParams.Enabled"), Boolean)
        Me.treCtlParams.Font = CType(resources.GetObject("treCtlParams.Font"), System.Drawing.Font)
        Me.treCtlParams.ImageIndex = CType(resources.GetObject("treCtlParams.ImageIndex"), Integer)
        Me.treCtlParams.ImeMode = CType(resources.GetObject("treCtlParams.ImeMode"), System.Windows.Forms.ImeMode)
        Me.treCtlParams.Indent = CType(resources.GetObject("treCtlParams.Indent"), Integer)
        Me.treCtlParams.ItemHeight = CType(resources.GetObject("treCtlParams.ItemHeight"), Integer)
        Me.treCtlParams.Location = CType(resources.GetObject("treCtlParams.Location"), System.Drawing.Point)
        Me.treCtlParams.Name = "treCtlParams"
        Me.treCtlParams.RightToLeft = CType(resources.GetObject("treCtlParams.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.treCtlParams.SelectedImageIndex = CType(resources.GetObject("treCtlParams.SelectedImageIndex"), Integer)
        Me.treCtlParams.Size = CType(resources.GetObject("treCtlParams.Size"), System.Drawing.Size)
        Me.treCtlParams.TabIndex = CType(resources.GetObject("treCtlParams.TabIndex"), Integer)
        Me.treCtlParams.Text = resources.GetString("treCtlParams.Text")
        Me.treCtlParams.Visible = CType(resources.GetObject("treCtlParams.Visible"), Boolean)
        '
        'tabBTTParams
        '
        Me.tabBTTParams.AccessibleDescription = resources.GetString("tabBTTParams.AccessibleDescription")
        Me.tabBTTParams.AccessibleName = resources.GetString("tabBTTParams.AccessibleName")
        Me.tabBTTParams.Anchor = CType(resources.GetObject("tabBTTParams.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tabBTTParams.AutoScroll = CType(resources.GetObject("tabBTTParams.AutoScroll"), Boolean)
        Me.tabBTTParams.AutoScrollMargin = CType(resources.GetObject("tabBTTParams.AutoScrollMargin"), System.Drawing.Size)
        Me.tabBTTParams.AutoScrollMinSize = CType(resources.GetObject("tabBTTParams.AutoScrollMinSize"), System.Drawing.Size)
        Me.tabBTTParams.BackgroundImage = CType(resources.GetObject("tabBTTParams.BackgroundImage"), System.Drawing.Image)
        Me.tabBTTParams.Controls.Add(Me.treBTTParams)
        Me.tabBTTParams.Dock = CType(resources.GetObject("tabBTTParams.Dock"), System.Windows.Forms.DockStyle)
        Me.tabBTTParams.Enabled = CType(resources.GetObject("tabBTTParams.Enabled"), Boolean)
        Me.tabBTTParams.Font = CType(resources.GetObject("tabBTTParams.Font"), System.Drawing.Font)
        Me.tabBTTParams.ImageIndex = CType(resources.GetObject("tabBTTParams.ImageIndex"), Integer)
        Me.tabBTTParams.ImeMode = CType(resources.GetObject("tabBTTParams.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tabBTTParams.Location = CType(resources.GetObject("tabBTTParams.Location"), System.Drawing.Point)
        Me.tabBTTParams.Name = "tabBTTParams"
        Me.tabBTTParams.RightToLeft = CType(resources.GetObject("tabBTTParams.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tabBTTParams.Size = CType(resources.GetObject("tabBTTParams.Size"), System.Drawing.Size)
        Me.tabBTTParams.TabIndex = CType(resources.GetObject("tabBTTParams.TabIndex"), Integer)
        Me.tabBTTParams.Text = resources.GetString("tabBTTParams.Text")
        Me.tabBTTParams.ToolTipText = resources.GetString("tabBTTParams.ToolTipText")
        Me.tabBTTParams.Visible = CType(resources.GetObject("tabBTTParams.Visible"), Boolean)
        '
        'treBTTParams
        '
        Me.treBTTParams.AccessibleDescription = resources.GetString("treBTTParams.AccessibleDescription")
        Me.treBTTParams.AccessibleName = resources.GetString("treBTTParams.AccessibleName")
        Me.treBTTParams.Anchor = CType(resources.GetObject("treBTTParams.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.treBTTParams.BackgroundImage = CType(resources.GetObject("treBTTParams.BackgroundImage"), System.Drawing.Image)
        Me.treBTTParams.Dock = CType(resources.GetObject("treBTTParams.Dock"), System.Windows.Forms.DockStyle)
        Me.treBTTParams.Enabled = CType(resources.GetObject("treBTTParams.Enabled"), Boolean)
        Me.treBTTParams.Font = CType(resources.GetObject("treBTTParams.Font"), System.Drawing.Font)
        Me.treBTTParams.ImageIndex = CType(resources.GetObject("treBTTParams.ImageIndex"), Integer)
        Me.treBTTParams.ImeMode = CType(resources.GetObject("treBTTParams.ImeMode"), System.Windows.Forms.ImeMode)
        Me.treBTTParams.Indent = CType(resources.GetObject("treBTTParams.Indent"), Integer)
        Me.treBTTParams.ItemHeight = CType(resources.GetObject("treBTTParams.ItemHeight"), Integer)
        Me.treBTTParams.Location = CType(resources.GetObject("treBTTParams.Location"), System.Drawing.Point)
        Me.treBTTParams.Name = "treBTTParams"
        Me.treBTTParams.RightToLeft = CType(resources.GetObject("treBTTParams.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.treBTTParams.SelectedImageIndex = CType(resources.GetObject("treBTTParams.SelectedImageIndex"), Integer)
        Me.treBTTParams.Size = CType(resources.GetObject("treBTTParams.Size"), System.Drawing.Size)
        Me.treBTTParams.TabIndex = CType(resources.GetObject("treBTTParams.TabIndex"), Integer)
        Me.treBTTParams.Text = resources.GetString("treBTTParams.Text")
        Me.treBTTParams.Visible = CType(resources.GetObject("treBTTParams.Visible"), Boolean)
        '
        'tabAdjParams
        '
        Me.tabAdjParams.AccessibleDescription = resources.GetString("tabAdjParams.AccessibleDescription")
        Me.tabAdjParams.AccessibleName = resources.GetString("tabAdjParams.AccessibleName")
        Me.tabAdjParams.Anchor = CType(resources.GetObject("tabAdjParams.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tabAdjParams.AutoScroll = CType(resources.GetObject("tabAdjParams.AutoScroll"), Boolean)
        Me.tabAdjParams.AutoScrollMargin = CType(resources.GetObject("tabAdjParams.AutoScrollMargin"), System.Drawing.Size)
        Me.tabAdjParams.AutoScrollMinSize = CType(resources.GetObject("tabAdjParams.AutoScrollMinSize"), System.Drawing.Size)
        Me.tabAdjParams.BackgroundImage = CType(resources.GetObject("tabAdjParams.BackgroundImage"), System.Drawing.Image)
        Me.tabAdjParams.Controls.Add(Me.treAdjParams)
        Me.tabAdjParams.Dock = CType(resources.GetObject("tabAdjParams.Dock"), System.Windows.Forms.DockStyle)
        Me.tabAdjParams.Enabled = CType(resources.GetObject("tabAdjParams.Enabled"), Boolean)
        Me.tabAdjParams.Font = CType(resources.GetObject("tabAdjParams.Font"), System.Drawing.Font)
        Me.tabAdjParams.ImageIndex = CType(resources.GetObject("tabAdjParams.ImageIndex"), Integer)
        Me.tabAdjParams.ImeMode = CType(resources.GetObject("tabAdjParams.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tabAdjParams.Location = CType(resources.GetObject("tabAdjParams.Location"), System.Drawing.Point)
        Me.tabAdjParams.Name = "tabAdjParams"
        Me.tabAdjParams.RightToLeft = CType(resources.GetObject("tabAdjParams.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tabAdjParams.Size = CType(resources.GetObject("tabAdjParams.Size"), System.Drawing.Size)
        Me.tabAdjParams.TabIndex = CType(resources.GetObject("tabAdjParams.TabIndex"), Integer)
        Me.tabAdjParams.Text = resources.GetString("tabAdjParams.Text")
        Me.tabAdjParams.ToolTipText = resources.GetString("tabAdjParams.ToolTipText")
        Me.tabAdjParams.Visible = CType(resources.GetObject("tabAdjParams.Visible"), Boolean)
        '
        'treAdjParams
        '
        Me.treAdjParams.AccessibleDescription = resources.GetString("treAdjParams.AccessibleDescription")
        Me.treAdjParams.AccessibleName = resources.GetString("treAdjParams.AccessibleName")
        Me.treAdjParams.Anchor = CType(resources.GetObject("treAdjParams.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.treAdjParams.BackgroundImage = CType(resources.GetObject("treAdjParams.BackgroundImage"), System.Drawing.Image)
        Me.treAdjParams.Dock = CType(resources.GetObject("treAdjParams.Dock"), System.Windows.Forms.DockStyle)
        Me.treAdjParams.Enabled = CType(resources.GetObject("treAdjParams.Enabled"), Boolean)
        Me.treAdjParams.Font = CType(resources.GetObject("treAdjParams.Font"), System.Drawing.Font)
        Me.treAdjParams.ImageIndex = CType(resources.GetObject("treAdjParams.ImageIndex"), Integer)
        Me.treAdjParams.ImeMode = CType(resources.GetObject("treAdjParams.ImeMode"), System.Windows.Forms.ImeMode)
        Me.treAdjParams.Indent = CType(resources.GetObject("treAdjParams.Indent"), Integer)
        Me.treAdjParams.ItemHeight = CType(resources.GetObject("treAdjParams.ItemHeight"), Integer)
        Me.treAdjParams.Location = CType(resources.GetObject("treAdjParams.Location"), System.Drawing.Point)
        Me.treAdjParams.Name = "treAdjParams"
        Me.treAdjParams.RightToLeft = CType(resources.GetObject("treAdjParams.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.treAdjParams.SelectedImageIndex = CType(resources.GetObject("treAdjParams.SelectedImageIndex"), Integer)
        Me.treAdjParams.Size = CType(resources.GetObject("treAdjParams.Size"), System.Drawing.Size)
        Me.treAdjParams.TabIndex = CType(resources.GetObject("treAdjParams.TabIndex"), Integer)
        Me.treAdjParams.Text = resources.GetString("treAdjParams.Text")
        Me.treAdjParams.Visible = CType(resources.GetObject("treAdjParams.Visible"), Boolean)
        '
        'tabVTTParams
        '
        Me.tabVTTParams.AccessibleDescription = resources.GetString("tabVTTParams.AccessibleDescription")
        Me.tabVTTParams.AccessibleName = resources.GetString("tabVTTParams.AccessibleName")
        Me.tabVTTParams.Anchor = CType(resources.GetObject("tabVTTParams.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tabVTTParams.AutoScroll = CType(resources.GetObject("tabVTTParams.AutoScroll"), Boolean)
        Me.tabVTTParams.AutoScrollMargin = CType(resources.GetObject("tabVTTParams.AutoScrollMargin"), System.Drawing.Size)
        Me.tabVTTParams.AutoScrollMinSize = CType(resources.GetObject("tabVTTParams.AutoScrollMinSize"), System.Drawing.Size)
        Me.tabVTTParams.BackColor = System.Drawing.SystemColors.Control
        Me.tabVTTParams.BackgroundImage = CType(resources.GetObject("tabVTTParams.BackgroundImage"), System.Drawing.Image)
        Me.tabVTTParams.Controls.Add(Me.treVTTParams)
        Me.tabVTTParams.Dock = CType(resources.GetObject("tabVTTParams.Dock"), System.Windows.Forms.DockStyle)
        Me.tabVTTParams.Enabled = CType(resources.GetObject("tabVTTParams.Enabled"), Boolean)
        Me.tabVTTParams.Font = CType(resources.GetObject("tabVTTParams.Font"), System.Drawing.Font)
        Me.tabVTTParams.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabVTTParams.ImageIndex = CType(resources.GetObject("tabVTTParams.ImageIndex"), Integer)
        Me.tabVTTParams.ImeMode = CType(resources.GetObject("tabVTTParams.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tabVTTParams.Location = CType(resources.GetObject("tabVTTParams.Location"), System.Drawing.Point)
        Me.tabVTTParams.Name = "tabVTTParams"
        Me.tabVTTParams.RightToLeft = CType(resources.GetObject("tabVTTParams.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tabVTTParams.Size = CType(resources.GetObject("tabVTTParams.Size"), System.Drawing.Size)
        Me.tabVTTParams.TabIndex = CType(resources.GetObject("tabVTTParams.TabIndex"), Integer)
        Me.tabVTTParams.Text = resources.GetString("tabVTTParams.Text")
        Me.tabVTTParams.ToolTipText = resources.GetString("tabVTTParams.ToolTipText")
        Me.tabVTTParams.Visible = CType(resources.GetObject("tabVTTParams.Visible"), Boolean)
        '
        'treVTTParams
        '
        Me.treVTTParams.AccessibleDescription = resources.GetString("treVTTParams.AccessibleDescription")
        Me.treVTTParams.AccessibleName = resources.GetString("treVTTParams.AccessibleName")
        Me.treVTTParams.Anchor = CType(resources.GetObject("treVTTParams.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.treVTTParams.BackgroundImage = CType(resources.GetObject("treVTTParams.BackgroundImage"), System.Drawing.Image)
        Me.treVTTParams.Dock = CType(resources.GetObject("treVTTParams.Dock"), System.Windows.Forms.DockStyle)
        Me.treVTTParams.Enabled = CType(resources.GetObject("treVTTParams.Enabled"), Boolean)
        Me.treVTTParams.Font = CType(resources.GetObject("treVTTParams.Font"), System.Drawing.Font)
        Me.treVTTParams.ImageIndex = CType(resources.GetObject("treVTTParams.ImageIndex"), Integer)
        Me.treVTTParams.ImeMode = CType(resources.GetObject("treVTTParams.ImeMode"), System.Windows.Forms.ImeMode)
        Me.treVTTParams.Indent = CType(resources.GetObject("treVTTParams.Indent"), Integer)
        Me.treVTTParams.ItemHeight = CType(resources.GetObject("treVTTParams.ItemHeight"), Integer)
        Me.treVTTParams.Location = CType(resources.GetObject("treVTTParams.Location"), System.Drawing.Point)
        Me.treVTTParams.Name = "treVTTParams"
        Me.treVTTParams.RightToLeft = CType(resources.GetObject("treVTTParams.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.treVTTParams.SelectedImageIndex = CType(resources.GetObject("treVTTParams.SelectedImageIndex"), Integer)
        Me.treVTTParams.Size = CType(resources.GetObject("treVTTParams.Size"), System.Drawing.Size)
        Me.treVTTParams.TabIndex = CType(resources.GetObject("treVTTParams.TabIndex"), Integer)
        Me.treVTTParams.Text = resources.GetString("treVTTParams.Text")
        Me.treVTTParams.Visible = CType(resources.GetObject("treVTTParams.Visible"), Boolean)
        '
        'tabTables
        '
        Me.tabTables.AccessibleDescription = resources.GetString("tabTables.AccessibleDescription")
        Me.tabTables.AccessibleName = resources.GetString("tabTables.AccessibleName")
        Me.tabTables.Anchor = CType(resources.GetObject("tabTables.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tabTables.AutoScroll = CType(resources.GetObject("tabTables.AutoScroll"), Boolean)
        Me.tabTables.AutoScrollMargin = CType(resources.GetObject("tabTables.AutoScrollMargin"), System.Drawing.Size)
        Me.tabTables.AutoScrollMinSize = CType(resources.GetObject("tabTables.AutoScrollMinSize"), System.Drawing.Size)
        Me.tabTables.BackgroundImage = CType(resources.GetObject("tabTables.BackgroundImage"), System.Drawing.Image)
        Me.tabTables.Controls.Add(Me.treTables)
        Me.tabTables.Dock = CType(resources.GetObject("tabTables.Dock"), System.Windows.Forms.DockStyle)
        Me.tabTables.Enabled = CType(resources.GetObject("tabTables.Enabled"), Boolean)
        Me.tabTables.Font = CType(resources.GetObject("tabTables.Font"), System.Drawing.Font)
        Me.tabTables.ImageIndex = CType(resources.GetObject("tabTables.ImageIndex"), Integer)
        Me.tabTables.ImeMode = CType(resources.GetObject("tabTables.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tabTables.Location = CType(resources.GetObject("tabTables.Location"), System.Drawing.Point)
        Me.tabTables.Name = "tabTables"
        Me.tabTables.RightToLeft = CType(resources.GetObject("tabTables.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tabTables.Size = CType(resources.GetObject("tabTables.Size"), System.Drawing.Size)
        Me.tabTables.TabIndex = CType(resources.GetObject("tabTables.TabIndex"), Integer)
        Me.tabTables.Text = resources.GetString("tabTables.Text")
        Me.tabTables.ToolTipText = resources.GetString("tabTables.ToolTipText")
        Me.tabTables.Visible = CType(resources.GetObject("tabTables.Visible"), Boolean)
        '
        'treTables
        '
        Me.treTables.AccessibleDescription = resources.GetString("treTables.AccessibleDescription")
        Me.treTables.AccessibleName = resources.GetString("treTables.AccessibleName")
        Me.treTables.Anchor = CType(resources.GetObject("treTables.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.treTables.BackgroundImage = CType(resources.GetObject("treTables.BackgroundImage"), System.Drawing.Image)
        Me.treTables.Dock = CType(resources.GetObject("treTables.Dock"), System.Windows.Forms.DockStyle)
        Me.treTables.Enabled = CType(resources.GetObject("treTables.Enabled"), Boolean)
        Me.treTables.Font = CType(resources.GetObject("treTables.Font"), System.Drawing.Font)
        Me.treTables.ImageIndex = CType(resources.GetObject("treTables.ImageIndex"), Integer)
        Me.treTables.ImeMode = CType(resources.GetObject("treTables.ImeMode"), System.Windows.Forms.ImeMode)
        Me.treTables.Indent = CType(resources.GetObject("treTables.Indent"), Integer)
        Me.treTables.ItemHeight = CType(resources.GetObject("treTables.ItemHeight"), Integer)
        Me.treTables.Location = CType(resources.GetObject("treTables.Location"), System.Drawing.Point)
        Me.treTables.Name = "treTables"
        Me.treTables.RightToLeft = CType(resources.GetObject("treTables.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.treTables.SelectedImageIndex = CType(resources.GetObject("treTables.SelectedImageIndex"), Integer)
        Me.treTables.Size = CType(resources.GetObject("treTables.Size"), System.Drawing.Size)
        Me.treTables.TabIndex = CType(resources.GetObject("treTables.TabIndex"), Integer)
        Me.treTables.Text = resources.GetString("treTables.Text")
        Me.treTables.Visible = CType(resources.GetObject("treTables.Visible"), Boolean)
        '
        'ctxtMnuBaseVariantNOTUSED
        '
        Me.ctxtMnuBaseVariantNOTUSED.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRunBase2, Me.mnuRunVariant2})
        Me.ctxtMnuBaseVariantNOTUSED.RightToLeft = CType(resources.GetObject("ctxtMnuBaseVariantNOTUSED.RightToLeft"), System.Windows.Forms.RightToLeft)
        '
        'mnuRunBase2
        '
        Me.mnuRunBase2.Enabled = CType(resources.GetObject("mnuRunBase2.Enabled"), Boolean)
        Me.mnuRunBase2.Index = 0
        Me.mnuRunBase2.Shortcut = CType(resources.GetObject("mnuRunBase2.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuRunBase2.ShowShortcut = CType(resources.GetObject("mnuRunBase2.ShowShortcut"), Boolean)
        Me.mnuRunBase2.Text = resources.GetString("mnuRunBase2.Text")
        Me.mnuRunBase2.Visible = CType(resources.GetObject("mnuRunBase2.Visible"), Boolean)
        '
        'mnuRunVariant2
        '
        Me.mnuRunVariant2.Enabled = CType(resources.GetObject("mnuRunVariant2.Enabled"), Boolean)
        Me.mnuRunVariant2.Index = 1
        Me.mnuRunVariant2.Shortcut = CType(resources.GetObject("mnuRunVariant2.Shortcut"), System.Windows.Forms.Shortcut)
        Me.mnuRunVariant2.ShowShortcut = CType(resources.GetObject("mnuRunVariant2.ShowShortcut"), Boolean)
        Me.mnuRunVariant2.Text = resources.GetString("mnuRunVariant2.Text")
        Me.mnuRunVariant2.Visible = CType(resources.GetObject("mnuRunVariant2.Visible"), Boolean)
        '
        'splSplitter
        '
        Me.splSplitter.AccessibleDescription = resources.GetString("splSplitter.AccessibleDescription")
        Me.splSplitter.AccessibleName = resources.GetString("splSplitter.AccessibleName")
        Me.splSplitter.Anchor = CType(resources.GetObject("splSplitter.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.splSplitter.BackgroundImage = CType(resources.GetObject("splSplitter.BackgroundImage"), System.Drawing.Image)
        Me.splSplitter.Dock = CType(resources.GetObject("splSplitter.Dock"), System.Windows.Forms.DockStyle)
        Me.splSplitter.Enabled = CType(resources.GetObject("splSplitter.Enabled"), Boolean)
        Me.splSplitter.Font = CType(resources.GetObject("splSplitter.Font"), System.Drawing.Font)
        Me.splSplitter.ImeMode = CType(resources.GetObject("splSplitter.ImeMode"), System.Windows.Forms.ImeMode)
        Me.splSplitter.Location = CType(resources.GetObject("splSplitter.Location"), System.Drawing.Point)
        Me.splSplitter.MinExtra = CType(resources.GetObject("splSplitter.MinExtra"), Integer)
        Me.splSplitter.MinSize = CType(resources.GetObject("splSplitter.MinSize"), Integer)
        Me.splSplitter.Name = "splSplitter"
        Me.splSplitter.RightToLeft = CType(resources.GetObject("splSplitter.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.splSplitter.Size = CType(resources.GetObject("splSplitter.Size"), System.Drawing.Size)
        Me.splSplitter.TabIndex = CType(resources.GetObject("splSplitter.TabIndex"), Integer)
        Me.splSplitter.TabStop = False
        Me.splSplitter.Visible = CType(resources.GetObject("splSplitter.Visible"), Boolean)
        '
        'MDI
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.splSplitter)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.sbrStatusBar)
        Me.Controls.Add(Me.tbrToolBar)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.IsMdiContainer = True
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.Menu = Me.mnuMainMenu
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "MDI"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.tabParameters.ResumeLayout(False)
        Me.tabCtlParams.ResumeLayout(False)
        Me.tabBTTParams.ResumeLayout(False)
        Me.tabAdjParams.ResumeLayout(False)
        Me.tabVTTParams.ResumeLayout(False)
        Me.tabTables.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region


End Class
