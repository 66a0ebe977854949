Imports System.Text
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Permissions

Imports System.Environment
Imports System.Math


Partial Public Class ParameterEditor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ParameterEditor))
        Me.lblValues = New System.Windows.Forms.Label
        Me.txtNewValue = New System.Windows.Forms.TextBox
        Me.grdValues = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.txtUpdate = New System.Windows.Forms.TextBox
        Me.txtSource = New System.Windows.Forms.TextBox
        Me.lblUpdatelbl = New System.Windows.Forms.Label
        Me.lblSourcelbl = New System.Windows.Forms.Label
        Me.lblParamName = New System.Windows.Forms.Label
        Me.chkValue = New System.Windows.Forms.CheckBox
        Me.btnCopyTableData = New System.Windows.Forms.Button
        Me.btnCopyFromClipboard = New System.Windows.Forms.Button
        Me.btnRestoreData = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnAddRow = New System.Windows.Forms.Button
        Me.btnDeleteRow = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.btnBrowse = New System.Windows.Forms.Button
        CType(Me.grdValues, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblValues
        '
        Me.lblValues.AccessibleDescription = resources.GetString("lblValues.AccessibleDescription")
        Me.lblValues.AccessibleName = resources.GetString("lblValues.AccessibleName")
        Me.lblValues.Anchor = CType(resources.GetObject("lblValues.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblValues.AutoSize = CType(resources.GetObject("lblValues.AutoSize"), Boolean)
        Me.lblValues.Dock = CType(resources.GetObject("lblValues.Dock"), System.Windows.Forms.DockStyle)
        Me.lblValues.Enabled = CType(resources.GetObject("lblValues.Enabled"), Boolean)
        Me.lblValues.Font = CType(resources.GetObject("lblValues.Font"), System.Drawing.Font)
        Me.lblValues.Image = CType(resources.GetObject("lblValues.Image"), System.Drawing.Image)
        Me.lblValues.ImageAlign = CType(resources.GetObject("lblValues.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblValues.ImageIndex = CType(resources.GetObject("lblValues.ImageIndex"), Integer)
        Me.lblValues.ImeMode = CType(resources.GetObject("lblValues.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblValues.Location = CType(resources.GetObject("lblValues.Location"), System.Drawing.Point)
        Me.lblValues.Name = "lblValues"
        Me.lblValues.RightToLeft = CType(resources.GetObject("lblValues.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblValues.Size = CType(resources.GetObject("lblValues.Size"), System.Drawing.Size)
        Me.lblValues.TabIndex = CType(resources.GetObject("lblValues.TabIndex"), Integer)
        Me.lblValues.Text = resources.GetString("lblValues.Text")
        Me.lblValues.TextAlign = CType(resources.GetObject("lblValues.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblValues.Visible = CType(resources.GetObject("lblValues.Visible"), Boolean)
        '
        'txtNewValue
        '
        Me.txtNewValue.AcceptsReturn = True
        Me.txtNewValue.AccessibleDescription = resources.GetString("txtNewValue.AccessibleDescription")
        Me.txtNewValue.AccessibleName = resources.GetString("txtNewValue.AccessibleName")
        Me.txtNewValue.Anchor = CType(resources.GetObject("txtNewValue.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtNewValue.AutoSize = CType(resources.GetObject("txtNewValue.AutoSize"), Boolean)
        Me.txtNewValue.BackgroundImage = CType(resources.GetObject("txtNewValue.BackgroundImage"), System.Drawing.Image)
        Me.txtNewValue.Dock = CType(resources.GetObject("txtNewValue.Dock"), System.Windows.Forms.DockStyle)
        Me.txtNewValue.Enabled = CType(resources.GetObject("txtNewValue.Enabled"), Boolean)
        Me.txtNewValue.Font = CType(resources.GetObject("txtNewValue.Font"), System.Drawing.Font)
        Me.txtNewValue.ImeMode = CType(resources.GetObject("txtNewValue.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtNewValue.Location = CType(resources.GetObject("txtNewValue.Location"), System.Drawing.Point)
        Me.txtNewValue.MaxLength = CType(resources.GetObject("txtNewValue.MaxLength"), Integer)
        Me.txtNewValue.Multiline = CType(resources.GetObject("txtNewValue.Multiline"), Boolean)
        Me.txtNewValue.Name = "txtNewValue"
        Me.txtNewValue.PasswordChar = CType(resources.GetObject("txtNewValue.PasswordChar"), Char)
        Me.txtNewValue.RightToLeft = CType(resources.GetObject("txtNewValue.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtNewValue.ScrollBars = CType(resources.GetObject("txtNewValue.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtNewValue.Size = CType(resources.GetObject("txtNewValue.Size"), System.Drawing.Size)
        Me.txtNewValue.TabIndex = CType(resources.GetObject("txtNewValue.TabIndex"), Integer)
        Me.txtNewValue.Text = resources.GetString("txtNewValue.Text")
        Me.txtNewValue.TextAlign = CType(resources.GetObject("txtNewValue.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtNewValue.Visible = CType(resources.GetObject("txtNewValue.Visible"), Boolean)
        Me.txtNewValue.WordWrap = CType(resources.GetObject("txtNewValue.WordWrap"), Boolean)
        '
        'grdValues
        '
        Me.grdValues.AccessibleDescription = resources.GetString("grdValues.AccessibleDescription")
        Me.grdValues.AccessibleName = resources.GetString("grdValues.AccessibleName")
        Me.grdValues.AllowSorting = False
        Me.grdValues.AlternatingBackColor = System.Drawing.Color.Chartreuse
        Me.grdValues.Anchor = CType(resources.GetObject("grdValues.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.grdValues.BackColor = System.Drawing.Color.Brown
        Me.grdValues.BackgroundImage = CType(resources.GetObject("grdValues.BackgroundImage"), System.Drawing.Image)
        Me.grdValues.CaptionFont = CType(resources.GetObject("grdValues.CaptionFont"), System.Drawing.Font)
        Me.grdValues.CaptionText = resources.GetString("grdValues.CaptionText")
        Me.grdValues.DataMember = ""
        Me.grdValues.Dock = CType(resources.GetObject("grdValues.Dock"), System.Windows.Forms.DockStyle)
        Me.grdValues.Enabled = CType(resources.GetObject("grdValues.Enabled"), Boolean)
        Me.grdValues.Font = CType(resources.GetObject("grdValues.Font"), System.Drawing.Font)
        Me.grdValues.HeaderBackColor = System.Drawing.Color.Coral
        Me.grdValues.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdValues.ImeMode = CType(resources.GetObject("grdValues.ImeMode"), System.Windows.Forms.ImeMode)
        Me.grdValues.Location = CType(resources.GetObject("grdValues.Location"), System.Drawing.Point)
        Me.grdValues.Name = "grdValues"
        Me.grdValues.PreferredColumnWidth = 50
        Me.grdValues.RightToLeft = CType(resources.GetObject("grdValues.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.grdValues.RowHeadersVisible = False
        Me.grdValues.Size = CType(resources.GetObject("grdValues.Size"), System.Drawing.Size)
        Me.grdValues.TabIndex = CType(resources.GetObject("grdValues.TabIndex"), Integer)
        Me.grdValues.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdValues.Visible = CType(resources.GetObject("grdValues.Visible"), Boolean)
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AllowSorting = False
        Me.DataGridTableStyle1.DataGrid = Me.grdValues
        Me.DataGridTableStyle1.HeaderFont = CType(resources.GetObject("DataGridTableStyle1.HeaderFont"), System.Drawing.Font)
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = ""
        Me.DataGridTableStyle1.PreferredColumnWidth = CType(resources.GetObject("DataGridTableStyle1.PreferredColumnWidth"), Integer)
        Me.DataGridTableStyle1.PreferredRowHeight = CType(resources.GetObject("DataGridTableStyle1.PreferredRowHeight"), Integer)
        Me.DataGridTableStyle1.RowHeaderWidth = CType(resources.GetObject("DataGridTableStyle1.RowHeaderWidth"), Integer)
        '
        'txtUpdate
        '
        Me.txtUpdate.AccessibleDescription = resources.GetString("txtUpdate.AccessibleDescription")
        Me.txtUpdate.AccessibleName = resources.GetString("txtUpdate.AccessibleName")
        Me.txtUpdate.Anchor = CType(resources.GetObject("txtUpdate.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtUpdate.AutoSize = CType(resources.GetObject("txtUpdate.AutoSize"), Boolean)
        Me.txtUpdate.BackgroundImage = CType(resources.GetObject("txtUpdate.BackgroundImage"), System.Drawing.Image)
        Me.txtUpdate.Dock = CType(resources.GetObject("txtUpdate.Dock"), System.Windows.Forms.DockStyle)
        Me.txtUpdate.Enabled = CType(resources.GetObject("txtUpdate.Enabled"), Boolean)
        Me.txtUpdate.Font = CType(resources.GetObject("txtUpdate.Font"), System.Drawing.Font)
        Me.txtUpdate.ImeMode = CType(resources.GetObject("txtUpdate.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtUpdate.Location = CType(resources.GetObject("txtUpdate.Location"), System.Drawing.Point)
        Me.txtUpdate.MaxLength = CType(resources.GetObject("txtUpdate.MaxLength"), Integer)
        Me.txtUpdate.Multiline = CType(resources.GetObject("txtUpdate.Multiline"), Boolean)
        Me.txtUpdate.Name = "txtUpdate"
        Me.txtUpdate.PasswordChar = CType(resources.GetObject("txtUpdate.PasswordChar"), Char)
        Me.txtUpdate.RightToLeft = CType(resources.GetObject("txtUpdate.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtUpdate.ScrollBars = CType(resources.GetObject("txtUpdate.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtUpdate.Size = CType(resources.GetObject("txtUpdate.Size"), System.Drawing.Size)
        Me.txtUpdate.TabIndex = CType(resources.GetObject("txtUpdate.TabIndex"), Integer)
        Me.txtUpdate.Text = resources.GetString("txtUpdate.Text")
        Me.txtUpdate.TextAlign = CType(resources.GetObject("txtUpdate.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtUpdate.Visible = CType(resources.GetObject("txtUpdate.Visible"), Boolean)
        Me.txtUpdate.WordWrap = CType(resources.GetObject("txtUpdate.WordWrap"), Boolean)
        '
        'txtSource
        '
        Me.txtSource.AccessibleDescription = resources.GetString("txtSource.AccessibleDescription")
        Me.txtSource.AccessibleName = resources.GetString("txtSource.AccessibleName")
        Me.txtSource.Anchor = CType(resources.GetObject("txtSource.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtSource.AutoSize = CType(resources.GetObject("txtSource.AutoSize"), Boolean)
        Me.txtSource.BackgroundImage = CType(resources.GetObject("txtSource.BackgroundImage"), System.Drawing.Image)
        Me.txtSource.Dock = CType(resources.GetObject("txtSource.Dock"), System.Windows.Forms.DockStyle)
        Me.txtSource.Enabled = CType(resources.GetObject("txtSource.Enabled"), Boolean)
        Me.txtSource.Font = CType(resources.GetObject("txtSource.Font"), System.Drawing.Font)
        Me.txtSource.ImeMode = CType(resources.GetObject("txtSource.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtSource.Location = CType(resources.GetObject("txtSource.Location"), System.Drawing.Point)
        Me.txtSource.MaxLength = CType(resources.GetObject("txtSource.MaxLength"), Integer)
        Me.txtSource.Multiline = CType(resources.GetObject("txtSource.Multiline"), Boolean)
        Me.txtSource.Name = "txtSource"
        Me.txtSource.PasswordChar = CType(resources.GetObject("txtSource.PasswordChar"), Char)
        Me.txtSource.RightToLeft = CType(resources.GetObject("txtSource.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtSource.ScrollBars = CType(resources.GetObject("txtSource.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtSource.Size = CType(resources.GetObject("txtSource.Size"), System.Drawing.Size)
        Me.txtSource.TabIndex = CType(resources.GetObject("txtSource.TabIndex"), Integer)
        Me.txtSource.Text = resources.GetString("txtSource.Text")
        Me.txtSource.TextAlign = CType(resources.GetObject("txtSource.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtSource.Visible = CType(resources.GetObject("txtSource.Visible"), Boolean)
        Me.txtSource.WordWrap = CType(resources.GetObject("txtSource.WordWrap"), Boolean)
        '
        'lblUpdatelbl
        '
        Me.lblUpdatelbl.AccessibleDescription = resources.GetString("lblUpdatelbl.AccessibleDescription")
        Me.lblUpdatelbl.AccessibleName = resources.GetString("lblUpdatelbl.AccessibleName")
        Me.lblUpdatelbl.Anchor = CType(resources.GetObject("lblUpdatelbl.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblUpdatelbl.AutoSize = CType(resources.GetObject("lblUpdatelbl.AutoSize"), Boolean)
        Me.lblUpdatelbl.Dock = CType(resources.GetObject("lblUpdatelbl.Dock"), System.Windows.Forms.DockStyle)
        Me.lblUpdatelbl.Enabled = CType(resources.GetObject("lblUpdatelbl.Enabled"), Boolean)
        Me.lblUpdatelbl.Font = CType(resources.GetObject("lblUpdatelbl.Font"), System.Drawing.Font)
        Me.lblUpdatelbl.Image = CType(resources.GetObject("lblUpdatelbl.Image"), System.Drawing.Image)
        Me.lblUpdatelbl.ImageAlign = CType(resources.GetObject("lblUpdatelbl.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblUpdatelbl.ImageIndex = CType(resources.GetObject("lblUpdatelbl.ImageIndex"), Integer)
        Me.lblUpdatelbl.ImeMode = CType(resources.GetObject("lblUpdatelbl.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblUpdatelbl.Location = CType(resources.GetObject("lblUpdatelbl.Location"), System.Drawing.Point)
        Me.lblUpdatelbl.Name = "lblUpdatelbl"
        Me.lblUpdatelbl.RightToLeft = CType(resources.GetObject("lblUpdatelbl.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblUpdatelbl.Size = CType(resources.GetObject("lblUpdatelbl.Size"), System.Drawing.Size)
        Me.lblUpdatelbl.TabIndex = CType(resources.GetObject("lblUpdatelbl.TabIndex"), Integer)
        Me.lblUpdatelbl.Text = resources.GetString("lblUpdatelbl.Text")
        Me.lblUpdatelbl.TextAlign = CType(resources.GetObject("lblUpdatelbl.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblUpdatelbl.Visible = CType(resources.GetObject("lblUpdatelbl.Visible"), Boolean)
        '
        'lblSourcelbl
        '
        Me.lblSourcelbl.AccessibleDescription = resources.GetString("lblSourcelbl.AccessibleDescription")
        Me.lblSourcelbl.AccessibleName = resources.GetString("lblSourcelbl.AccessibleName")
        Me.lblSourcelbl.Anchor = CType(resources.GetObject("lblSourcelbl.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblSourcelbl.AutoSize = CType(resources.GetObject("lblSourcelbl.AutoSize"), Boolean)
        Me.lblSourcelbl.Dock = CType(resources.GetObject("lblSourcelbl.Dock"), System.Windows.Forms.DockStyle)
        Me.lblSourcelbl.Enabled = CType(resources.GetObject("lblSourcelbl.Enabled"), Boolean)
        Me.lblSourcelbl.Font = CType(resources.GetObject("lblSourcelbl.Font"), System.Drawing.Font)
        Me.lblSourcelbl.Image = CType(resources.GetObject("lblSourcelbl.Image"), System.Drawing.Image)
        Me.lblSourcelbl.ImageAlign = CType(resources.GetObject("lblSourcelbl.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblSourcelbl.ImageIndex = CType(resources.GetObject("lblSourcelbl.ImageIndex"), Integer)
        Me.lblSourcelbl.ImeMode = CType(resources.GetObject("lblSourcelbl.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblSourcelbl.Location = CType(resources.GetObject("lblSourcelbl.Location"), System.Drawing.Point)
        Me.lblSourcelbl.Name = "lblSourcelbl"
        Me.lblSourcelbl.RightToLeft = CType(resources.GetObject("lblSourcelbl.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblSourcelbl.Size = CType(resources.GetObject("lblSourcelbl.Size"), System.Drawing.Size)
        Me.lblSourcelbl.TabIndex = CType(resources.GetObject("lblSourcelbl.TabIndex"), Integer)
        Me.lblSourcelbl.Text = resources.GetString("lblSourcelbl.Text")
        Me.lblSourcelbl.TextAlign = CType(resources.GetObject("lblSourcelbl.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblSourcelbl.Visible = CType(resources.GetObject("lblSourcelbl.Visible"), Boolean)
        '
        'lblParamName
        '
        Me.lblParamName.AccessibleDescription = resources.GetString("lblParamName.AccessibleDescription")
        Me.lblParamName.AccessibleName = resources.GetString("lblParamName.AccessibleName")
        Me.lblParamName.Anchor = CType(resources.GetObject("lblParamName.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblParamName.AutoSize = CType(resources.GetObject("lblParamName.AutoSize"), Boolean)
        Me.lblParamName.BackColor = System.Drawing.SystemColors.Control
        Me.lblParamName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblParamName.Dock = CType(resources.GetObject("lblParamName.Dock"), System.Windows.Forms.DockStyle)
        Me.lblParamName.Enabled = CType(resources.GetObject("lblParamName.Enabled"), Boolean)
        Me.lblParamName.Font = CType(resources.GetObject("lblParamName.Font"), System.Drawing.Font)
        Me.lblParamName.Image = CType(resources.GetObject("lblParamName.Image"), System.Drawing.Image)
        Me.lblParamName.ImageAlign = CType(resources.GetObject("lblParamName.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblParamName.ImageIndex = CType(resources.GetObject("lblParamName.ImageIndex"), Integer)
        Me.lblParamName.ImeMode = CType(resources.GetObject("lblParamName.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblParamName.Location = CType(resources.GetObject("lblParamName.Location"), System.Drawing.Point)
        Me.lblParamName.Name = "lblParamName"
        Me.lblParamName.RightToLeft = CType(resources.GetObject("lblParamName.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblParamName.Size = CType(resources.GetObject("lblParamName.Size"), System.Drawing.Size)
        Me.lblParamName.TabIndex = CType(resources.GetObject("lblParamName.TabIndex"), Integer)
        Me.lblParamName.Text = resources.GetString("lblParamName.Text")
        Me.lblParamName.TextAlign = CType(resources.GetObject("lblParamName.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblParamName.Visible = CType(resources.GetObject("lblParamName.Visible"), Boolean)
        '
        'chkValue
        '
        Me.chkValue.AccessibleDescription = resources.GetString("chkValue.AccessibleDescription")
        Me.chkValue.AccessibleName = resources.GetString("chkValue.AccessibleName")
        Me.chkValue.Anchor = CType(resources.GetObject("chkValue.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkValue.Appearance = CType(resources.GetObject("chkValue.Appearance"), System.Windows.Forms.Appearance)
        Me.chkValue.BackgroundImage = CType(resources.GetObject("chkValue.BackgroundImage"), System.Drawing.Image)
        Me.chkValue.CheckAlign = CType(resources.GetObject("chkValue.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkValue.Dock = CType(resources.GetObject("chkValue.Dock"), System.Windows.Forms.DockStyle)
        Me.chkValue.Enabled = CType(resources.GetObject("chkValue.Enabled"), Boolean)
        Me.chkValue.FlatStyle = CType(resources.GetObject("chkValue.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkValue.Font = CType(resources.GetObject("chkValue.Font"), System.Drawing.Font)
        Me.chkValue.Image = CType(resources.GetObject("chkValue.Image"), System.Drawing.Image)
        Me.chkValue.ImageAlign = CType(resources.GetObject("chkValue.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkValue.ImageIndex = CType(resources.GetObject("chkValue.ImageIndex"), Integer)
        Me.chkValue.ImeMode = CType(resources.GetObject("chkValue.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkValue.Location = CType(resources.GetObject("chkValue.Location"), System.Drawing.Point)
        Me.chkValue.Name = "chkValue"
        Me.chkValue.RightToLeft = CType(resources.GetObject("chkValue.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkValue.Size = CType(resources.GetObject("chkValue.Size"), System.Drawing.Size)
        Me.chkValue.TabIndex = CType(resources.GetObject("chkValue.TabIndex"), Integer)
        Me.chkValue.Text = resources.GetString("chkValue.Text")
        Me.chkValue.TextAlign = CType(resources.GetObject("chkValue.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkValue.Visible = CType(resources.GetObject("chkValue.Visible"), Boolean)
        '
        'btnCopyTableData
        '
        Me.btnCopyTableData.AccessibleDescription = resources.GetString("btnCopyTableData.AccessibleDescription")
        Me.btnCopyTableData.AccessibleName = resources.GetString("btnCopyTableData.AccessibleName")
        Me.btnCopyTableData.Anchor = CType(resources.GetObject("btnCopyTableData.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnCopyTableData.BackgroundImage = CType(resources.GetObject("btnCopyTableData.BackgroundImage"), System.Drawing.Image)
        Me.btnCopyTableData.Dock = CType(resources.GetObject("btnCopyTableData.Dock"), System.Windows.Forms.DockStyle)
        Me.btnCopyTableData.Enabled = CType(resources.GetObject("btnCopyTableData.Enabled"), Boolean)
        Me.btnCopyTableData.FlatStyle = CType(resources.GetObject("btnCopyTableData.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnCopyTableData.Font = CType(resources.GetObject("btnCopyTableData.Font"), System.Drawing.Font)
        Me.btnCopyTableData.Image = CType(resources.GetObject("btnCopyTableData.Image"), System.Drawing.Image)
        Me.btnCopyTableData.ImageAlign = CType(resources.GetObject("btnCopyTableData.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnCopyTableData.ImageIndex = CType(resources.GetObject("btnCopyTableData.ImageIndex"), Integer)
        Me.btnCopyTableData.ImeMode = CType(resources.GetObject("btnCopyTableData.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnCopyTableData.Location = CType(resources.GetObject("btnCopyTableData.Location"), System.Drawing.Point)
        Me.btnCopyTableData.Name = "btnCopyTableData"
        Me.btnCopyTableData.RightToLeft = CType(resources.GetObject("btnCopyTableData.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnCopyTableData.Size = CType(resources.GetObject("btnCopyTableData.Size"), System.Drawing.Size)
        Me.btnCopyTableData.TabIndex = CType(resources.GetObject("btnCopyTableData.TabIndex"), Integer)
        Me.btnCopyTableData.Text = resources.GetString("btnCopyTableData.Text")
        Me.btnCopyTableData.TextAlign = CType(resources.GetObject("btnCopyTableData.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnCopyTableData.Visible = CType(resources.GetObject("btnCopyTableData.Visible"), Boolean)
        '
        'btnCopyFromClipboard
        '
        Me.btnCopyFromClipboard.AccessibleDescription = resources.GetString("btnCopyFromClipboard.AccessibleDescription")
        Me.btnCopyFromClipboard.AccessibleName = resources.GetString("btnCopyFromClipboard.AccessibleName")
        Me.btnCopyFromClipboard.Anchor = CType(resources.GetObject("btnCopyFromClipboard.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnCopyFromClipboard.BackgroundImage = CType(resources.GetObject("btnCopyFromClipboard.BackgroundImage"), System.Drawing.Image)
        Me.btnCopyFromClipboard.Dock = CType(resources.GetObject("btnCopyFromClipboard.Dock"), System.Windows.Forms.DockStyle)
        Me.btnCopyFromClipboard.Enabled = CType(resources.GetObject("btnCopyFromClipboard.Enabled"), Boolean)
        Me.btnCopyFromClipboard.FlatStyle = CType(resources.GetObject("btnCopyFromClipboard.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnCopyFromClipboard.Font = CType(resources.GetObject("btnCopyFromClipboard.Font"), System.Drawing.Font)
        Me.btnCopyFromClipboard.Image = CType(resources.GetObject("btnCopyFromClipboard.Image"), System.Drawing.Image)
        Me.btnCopyFromClipboard.ImageAlign = CType(resources.GetObject("btnCopyFromClipboard.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnCopyFromClipboard.ImageIndex = CType(resources.GetObject("btnCopyFromClipboard.ImageIndex"), Integer)
        Me.btnCopyFromClipboard.ImeMode = CType(resources.GetObject("btnCopyFromClipboard.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnCopyFromClipboard.Location = CType(resources.GetObject("btnCopyFromClipboard.Location"), System.Drawing.Point)
        Me.btnCopyFromClipboard.Name = "btnCopyFromClipboard"
        Me.btnCopyFromClipboard.RightToLeft = CType(resources.GetObject("btnCopyFromClipboard.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnCopyFromClipboard.Size = CType(resources.GetObject("btnCopyFromClipboard.Size"), System.Drawing.Size)
        Me.btnCopyFromClipboard.TabIndex = CType(resources.GetObject("btnCopyFromClipboard.TabIndex"), Integer)
        Me.btnCopyFromClipboard.Text = resources.GetString("btnCopyFromClipboard.Text")
        Me.btnCopyFromClipboard.TextAlign = CType(resources.GetObject("btnCopyFromClipboard.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnCopyFromClipboard.Visible = CType(resources.GetObject("btnCopyFromClipboard.Visible"), Boolean)
        '
        'btnRestoreData
        '
        Me.btnRestoreData.AccessibleDescription = resources.GetString("btnRestoreData.AccessibleDescription")
        Me.btnRestoreData.AccessibleName = resources.GetString("btnRestoreData.AccessibleName")
        Me.btnRestoreData.Anchor = CType(resources.GetObject("btnRestoreData.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnRestoreData.BackgroundImage = CType(resources.GetObject("btnRestoreData.BackgroundImage"), System.Drawing.Image)
        Me.btnRestoreData.Dock = CType(resources.GetObject("btnRestoreData.Dock"), System.Windows.Forms.DockStyle)
        Me.btnRestoreData.Enabled = CType(resources.GetObject("btnRestoreData.Enabled"), Boolean)
        Me.btnRestoreData.FlatStyle = CType(resources.GetObject("btnRestoreData.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnRestoreData.Font = CType(resources.GetObject("btnRestoreData.Font"), System.Drawing.Font)
        Me.btnRestoreData.Image = CType(resources.GetObject("btnRestoreData.Image"), System.Drawing.Image)
        Me.btnRestoreData.ImageAlign = CType(resources.GetObject("btnRestoreData.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnRestoreData.ImageIndex = CType(resources.GetObject("btnRestoreData.ImageIndex"), Integer)
        Me.btnRestoreData.ImeMode = CType(resources.GetObject("btnRestoreData.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnRestoreData.Location = CType(resources.GetObject("btnRestoreData.Location"), System.Drawing.Point)
        Me.btnRestoreData.Name = "btnRestoreData"
        Me.btnRestoreData.RightToLeft = CType(resources.GetObject("btnRestoreData.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnRestoreData.Size = CType(resources.GetObject("btnRestoreData.Size"), System.Drawing.Size)
        Me.btnRestoreData.TabIndex = CType(resources.GetObject("btnRestoreData.TabIndex"), Integer)
        Me.btnRestoreData.Text = resources.GetString("btnRestoreData.Text")
        Me.btnRestoreData.TextAlign = CType(resources.GetObject("btnRestoreData.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnRestoreData.Visible = CType(resources.GetObject("btnRestoreData.Visible"), Boolean)
        '
        'btnHelp
        '
        Me.btnHelp.AccessibleDescription = resources.GetString("btnHelp.AccessibleDescription")
        Me.btnHelp.AccessibleName = resources.GetString("btnHelp.AccessibleName")
        Me.btnHelp.Anchor = CType(resources.GetObject("btnHelp.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackgroundImage = CType(resources.GetObject("btnHelp.BackgroundImage"), System.Drawing.Image)
        Me.btnHelp.Dock = CType(resources.GetObject("btnHelp.Dock"), System.Windows.Forms.DockStyle)
        Me.btnHelp.Enabled = CType(resources.GetObject("btnHelp.Enabled"), Boolean)
        Me.btnHelp.FlatStyle = CType(resources.GetObject("btnHelp.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnHelp.Font = CType(resources.GetObject("btnHelp.Font"), System.Drawing.Font)
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageAlign = CType(resources.GetObject("btnHelp.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnHelp.ImageIndex = CType(resources.GetObject("btnHelp.ImageIndex"), Integer)
        Me.btnHelp.ImeMode = CType(resources.GetObject("btnHelp.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnHelp.Location = CType(resources.GetObject("btnHelp.Location"), System.Drawing.Point)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.RightToLeft = CType(resources.GetObject("btnHelp.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnHelp.Size = CType(resources.GetObject("btnHelp.Size"), System.Drawing.Size)
        Me.btnHelp.TabIndex = CType(resources.GetObject("btnHelp.TabIndex"), Integer)
        Me.btnHelp.Text = resources.GetString("btnHelp.Text")
        Me.btnHelp.TextAlign = CType(resources.GetObject("btnHelp.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnHelp.Visible = CType(resources.GetObject("btnHelp.Visible"), Boolean)
        '
        'btnAddRow
        '
        Me.btnAddRow.AccessibleDescription = resources.GetString("btnAddRow.AccessibleDescription")
        Me.btnAddRow.AccessibleName = resources.GetString("btnAddRow.AccessibleName")
        Me.btnAddRow.Anchor = CType(resources.GetObject("btnAddRow.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnAddRow.BackgroundImage = CType(resources.GetObject("btnAddRow.BackgroundImage"), System.Drawing.Image)
        Me.btnAddRow.Dock = CType(resources.GetObject("btnAddRow.Dock"), System.Windows.Forms.DockStyle)
        Me.btnAddRow.Enabled = CType(resources.GetObject("btnAddRow.Enabled"), Boolean)
        Me.btnAddRow.FlatStyle = CType(resources.GetObject("btnAddRow.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnAddRow.Font = CType(resources.GetObject("btnAddRow.Font"), System.Drawing.Font)
        Me.btnAddRow.Image = CType(resources.GetObject("btnAddRow.Image"), System.Drawing.Image)
        Me.btnAddRow.ImageAlign = CType(resources.GetObject("btnAddRow.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnAddRow.ImageIndex = CType(resources.GetObject("btnAddRow.ImageIndex"), Integer)
        Me.btnAddRow.ImeMode = CType(resources.GetObject("btnAddRow.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnAddRow.Location = CType(resources.GetObject("btnAddRow.Location"), System.Drawing.Point)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.RightToLeft = CType(resources.GetObject("btnAddRow.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnAddRow.Size = CType(resources.GetObject("btnAddRow.Size"), System.Drawing.Size)
        Me.btnAddRow.TabIndex = CType(resources.GetObject("btnAddRow.TabIndex"), Integer)
        Me.btnAddRow.Text = resources.GetString("btnAddRow.Text")
        Me.btnAddRow.TextAlign = CType(resources.GetObject("btnAddRow.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnAddRow.Visible = CType(resources.GetObject("btnAddRow.Visible"), Boolean)
        '
        'btnDeleteRow
        '
        Me.btnDeleteRow.AccessibleDescription = resources.GetString("btnDeleteRow.AccessibleDescription")
        Me.btnDeleteRow.AccessibleName = resources.GetString("btnDeleteRow.AccessibleName")
        Me.btnDeleteRow.Anchor = CType(resources.GetObject("btnDeleteRow.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteRow.BackgroundImage = CType(resources.GetObject("btnDeleteRow.BackgroundImage"), System.Drawing.Image)
        Me.btnDeleteRow.Dock = CType(resources.GetObject("btnDeleteRow.Dock"), System.Windows.Forms.DockStyle)
        Me.btnDeleteRow.Enabled = CType(resources.GetObject("btnDeleteRow.Enabled"), Boolean)
        Me.btnDeleteRow.FlatStyle = CType(resources.GetObject("btnDeleteRow.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnDeleteRow.Font = CType(resources.GetObject("btnDeleteRow.Font"), System.Drawing.Font)
        Me.btnDeleteRow.Image = CType(resources.GetObject("btnDeleteRow.Image"), System.Drawing.Image)
        Me.btnDeleteRow.ImageAlign = CType(resources.GetObject("btnDeleteRow.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnDeleteRow.ImageIndex = CType(resources.GetObject("btnDeleteRow.ImageIndex"), Integer)
        Me.btnDeleteRow.ImeMode = CType(resources.GetObject("btnDeleteRow.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnDeleteRow.Location = CType(resources.GetObject("btnDeleteRow.Location"), System.Drawing.Point)
        Me.btnDeleteRow.Name = "btnDeleteRow"
        Me.btnDeleteRow.RightToLeft = CType(resources.GetObject("btnDeleteRow.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnDeleteRow.Size = CType(resources.GetObject("btnDeleteRow.Size"), System.Drawing.Size)
        Me.btnDeleteRow.TabIndex = CType(resources.GetObject("btnDeleteRow.TabIndex"), Integer)
        Me.btnDeleteRow.Text = resources.GetString("btnDeleteRow.Text")
        Me.btnDeleteRow.TextAlign = CType(resources.GetObject("btnDeleteRow.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnDeleteRow.Visible = CType(resources.GetObject("btnDeleteRow.Visible"), Boolean)
        '
        'Button1
        '
        Me.Button1.AccessibleDescription = resources.GetString("Button1.AccessibleDescription")
        Me.Button1.AccessibleName = resources.GetString("Button1.AccessibleName")
        Me.Button1.Anchor = CType(resources.GetObject("Button1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.Dock = CType(resources.GetObject("Button1.Dock"), System.Windows.Forms.DockStyle)
        Me.Button1.Enabled = CType(resources.GetObject("Button1.Enabled"), Boolean)
        Me.Button1.FlatStyle = CType(resources.GetObject("Button1.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.Button1.Font = CType(resources.GetObject("Button1.Font"), System.Drawing.Font)
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = CType(resources.GetObject("Button1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Button1.ImageIndex = CType(resources.GetObject("Button1.ImageIndex"), Integer)
        Me.Button1.ImeMode = CType(resources.GetObject("Button1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Button1.Location = CType(resources.GetObject("Button1.Location"), System.Drawing.Point)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = CType(resources.GetObject("Button1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Button1.Size = CType(resources.GetObject("Button1.Size"), System.Drawing.Size)
        Me.Button1.TabIndex = CType(resources.GetObject("Button1.TabIndex"), Integer)
        Me.Button1.Text = resources.GetString("Button1.Text")
        Me.Button1.TextAlign = CType(resources.GetObject("Button1.TextAlign"), System.Drawing.ContentAlignment)
        Me.Button1.Visible = CType(resources.GetObject("Button1.Visible"), Boolean)
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = resources.GetString("OpenFileDialog1.Filter")
        Me.OpenFileDialog1.Title = resources.GetString("OpenFileDialog1.Title")
        '
        'btnBrowse
        '
        Me.btnBrowse.AccessibleDescription = resources.GetString("btnBrowse.AccessibleDescription")
        Me.btnBrowse.AccessibleName = resources.GetString("btnBrowse.AccessibleName")
        Me.btnBrowse.Anchor = CType(resources.GetObject("btnBrowse.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.BackgroundImage = CType(resources.GetObject("btnBrowse.BackgroundImage"), System.Drawing.Image)
        Me.btnBrowse.Dock = CType(resources.GetObject("btnBrowse.Dock"), System.Windows.Forms.DockStyle)
        Me.btnBrowse.Enabled = CType(resources.GetObject("btnBrowse.Enabled"), Boolean)
        Me.btnBrowse.FlatStyle = CType(resources.GetObject("btnBrowse.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnBrowse.Font = CType(resources.GetObject("btnBrowse.Font"), System.Drawing.Font)
        Me.btnBrowse.Image = CType(resources.GetObject("btnBrowse.Image"), System.Drawing.Image)
        Me.btnBrowse.ImageAlign = CType(resources.GetObject("btnBrowse.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnBrowse.ImageIndex = CType(resources.GetObject("btnBrowse.ImageIndex"), Integer)
        Me.btnBrowse.ImeMode = CType(resources.GetObject("btnBrowse.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnBrowse.Location = CType(resources.GetObject("btnBrowse.Location"), System.Drawing.Point)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.RightToLeft = CType(resources.GetObject("btnBrowse.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnBrowse.Size = CType(resources.GetObject("btnBrowse.Size"), System.Drawing.Size)
        Me.btnBrowse.TabIndex = CType(resources.GetObject("btnBrowse.TabIndex"), Integer)
        Me.btnBrowse.Text = resources.GetString("btnBrowse.Text")
        Me.btnBrowse.TextAlign = CType(resources.GetObject("btnBrowse.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnBrowse.Visible = CType(resources.GetObject("btnBrowse.Visible"), Boolean)
        '
        'ParameterEditor
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnDeleteRow)
        Me.Controls.Add(Me.btnAddRow)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnRestoreData)
        Me.Controls.Add(Me.btnCopyFromClipboard)
        Me.Controls.Add(Me.btnCopyTableData)
        Me.Controls.Add(Me.chkValue)
        Me.Controls.Add(Me.txtUpdate)
        Me.Controls.Add(Me.txtSource)
        Me.Controls.Add(Me.txtNewValue)
        Me.Controls.Add(Me.lblUpdatelbl)
        Me.Controls.Add(Me.lblSourcelbl)
        Me.Controls.Add(Me.lblParamName)
        Me.Controls.Add(Me.grdValues)
        Me.Controls.Add(Me.lblValues)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "ParameterEditor"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        CType(Me.grdValues, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
