<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParameterUpdate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grdFactors As System.Windows.Forms.DataGrid
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnBrowse2 As System.Windows.Forms.Button
    Friend WithEvents lblReferenceFile As System.Windows.Forms.Label
    Friend WithEvents lblOutputFile As System.Windows.Forms.Label
    Friend WithEvents btnBrowse1 As System.Windows.Forms.Button
    Friend WithEvents lblFileToGrow As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtReferenceFile As System.Windows.Forms.TextBox
    Friend WithEvents txtOutputFile As System.Windows.Forms.TextBox
    Friend WithEvents txtFileToGrow As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnExecute As System.Windows.Forms.Button
    Friend WithEvents DataGridBoolColumn1 As System.Windows.Forms.DataGridBoolColumn
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ParameterUpdate))
        Me.grdFactors = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridBoolColumn1 = New System.Windows.Forms.DataGridBoolColumn
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnBrowse2 = New System.Windows.Forms.Button
        Me.lblReferenceFile = New System.Windows.Forms.Label
        Me.txtReferenceFile = New System.Windows.Forms.TextBox
        Me.lblOutputFile = New System.Windows.Forms.Label
        Me.txtOutputFile = New System.Windows.Forms.TextBox
        Me.btnBrowse1 = New System.Windows.Forms.Button
        Me.lblFileToGrow = New System.Windows.Forms.Label
        Me.txtFileToGrow = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.btnExecute = New System.Windows.Forms.Button
        CType(Me.grdFactors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdFactors
        '
        Me.grdFactors.AccessibleDescription = resources.GetString("grdFactors.AccessibleDescription")
        Me.grdFactors.AccessibleName = resources.GetString("grdFactors.AccessibleName")
        Me.grdFactors.Anchor = CType(resources.GetObject("grdFactors.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.grdFactors.BackgroundImage = CType(resources.GetObject("grdFactors.BackgroundImage"), System.Drawing.Image)
        Me.grdFactors.CaptionFont = CType(resources.GetObject("grdFactors.CaptionFont"), System.Drawing.Font)
        Me.grdFactors.CaptionText = resources.GetString("grdFactors.CaptionText")
        Me.grdFactors.CaptionVisible = False
        Me.grdFactors.DataMember = ""
        Me.grdFactors.Dock = CType(resources.GetObject("grdFactors.Dock"), System.Windows.Forms.DockStyle)
        Me.grdFactors.Enabled = CType(resources.GetObject("grdFactors.Enabled"), Boolean)
        Me.grdFactors.Font = CType(resources.GetObject("grdFactors.Font"), System.Drawing.Font)
        Me.grdFactors.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdFactors.ImeMode = CType(resources.GetObject("grdFactors.ImeMode"), System.Windows.Forms.ImeMode)
        Me.grdFactors.Location = CType(resources.GetObject("grdFactors.Location"), System.Drawing.Point)
        Me.grdFactors.Name = "grdFactors"
        Me.grdFactors.PreferredColumnWidth = 105
        Me.grdFactors.RightToLeft = CType(resources.GetObject("grdFactors.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.grdFactors.Size = CType(resources.GetObject("grdFactors.Size"), System.Drawing.Size)
        Me.grdFactors.TabIndex = CType(resources.GetObject("grdFactors.TabIndex"), Integer)
        Me.grdFactors.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdFactors.Visible = CType(resources.GetObject("grdFactors.Visible"), Boolean)
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdFactors
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridBoolColumn1})
        Me.DataGridTableStyle1.HeaderFont = CType(resources.GetObject("DataGridTableStyle1.HeaderFont"), System.Drawing.Font)
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "UpdateValues"
        Me.DataGridTableStyle1.PreferredColumnWidth = CType(resources.GetObject("DataGridTableStyle1.PreferredColumnWidth"), Integer)
        Me.DataGridTableStyle1.PreferredRowHeight = CType(resources.GetObject("DataGridTableStyle1.PreferredRowHeight"), Integer)
        Me.DataGridTableStyle1.RowHeaderWidth = CType(resources.GetObject("DataGridTableStyle1.RowHeaderWidth"), Integer)
        Me.DataGridTableStyle1.SelectionBackColor = System.Drawing.SystemColors.ActiveCaptionText
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Alignment = CType(resources.GetObject("DataGridTextBoxColumn1.Alignment"), System.Windows.Forms.HorizontalAlignment)
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = resources.GetString("DataGridTextBoxColumn1.HeaderText")
        Me.DataGridTextBoxColumn1.MappingName = resources.GetString("DataGridTextBoxColumn1.MappingName")
        Me.DataGridTextBoxColumn1.NullText = resources.GetString("DataGridTextBoxColumn1.NullText")
        Me.DataGridTextBoxColumn1.ReadOnly = True
        Me.DataGridTextBoxColumn1.Width = CType(resources.GetObject("DataGridTextBoxColumn1.Width"), Integer)
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Alignment = CType(resources.GetObject("DataGridTextBoxColumn2.Alignment"), System.Windows.Forms.HorizontalAlignment)
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = resources.GetString("DataGridTextBoxColumn2.HeaderText")
        Me.DataGridTextBoxColumn2.MappingName = resources.GetString("DataGridTextBoxColumn2.MappingName")
        Me.DataGridTextBoxColumn2.NullText = resources.GetString("DataGridTextBoxColumn2.NullText")
        Me.DataGridTextBoxColumn2.ReadOnly = True
        Me.DataGridTextBoxColumn2.Width = CType(resources.GetObject("DataGridTextBoxColumn2.Width"), Integer)
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Alignment = CType(resources.GetObject("DataGridTextBoxColumn3.Alignment"), System.Windows.Forms.HorizontalAlignment)
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = resources.GetString("DataGridTextBoxColumn3.HeaderText")
        Me.DataGridTextBoxColumn3.MappingName = resources.GetString("DataGridTextBoxColumn3.MappingName")
        Me.DataGridTextBoxColumn3.NullText = resources.GetString("DataGridTextBoxColumn3.NullText")
        Me.DataGridTextBoxColumn3.Width = CType(resources.GetObject("DataGridTextBoxColumn3.Width"), Integer)
        '
        'DataGridBoolColumn1
        '
        Me.DataGridBoolColumn1.Alignment = CType(resources.GetObject("DataGridBoolColumn1.Alignment"), System.Windows.Forms.HorizontalAlignment)
        Me.DataGridBoolColumn1.AllowNull = False
        Me.DataGridBoolColumn1.FalseValue = CType(False, Object)
        Me.DataGridBoolColumn1.HeaderText = resources.GetString("DataGridBoolColumn1.HeaderText")
        Me.DataGridBoolColumn1.MappingName = resources.GetString("DataGridBoolColumn1.MappingName")
        Me.DataGridBoolColumn1.NullText = resources.GetString("DataGridBoolColumn1.NullText")
        Me.DataGridBoolColumn1.NullValue = CType("False", Object)
        Me.DataGridBoolColumn1.TrueValue = CType(True, Object)
        Me.DataGridBoolColumn1.Width = CType(resources.GetObject("DataGridBoolColumn1.Width"), Integer)
        '
        'btnSave
        '
        Me.btnSave.AccessibleDescription = resources.GetString("btnSave.AccessibleDescription")
        Me.btnSave.AccessibleName = resources.GetString("btnSave.AccessibleName")
        Me.btnSave.Anchor = CType(resources.GetObject("btnSave.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.Dock = CType(resources.GetObject("btnSave.Dock"), System.Windows.Forms.DockStyle)
        Me.btnSave.Enabled = CType(resources.GetObject("btnSave.Enabled"), Boolean)
        Me.btnSave.FlatStyle = CType(resources.GetObject("btnSave.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnSave.Font = CType(resources.GetObject("btnSave.Font"), System.Drawing.Font)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = CType(resources.GetObject("btnSave.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnSave.ImageIndex = CType(resources.GetObject("btnSave.ImageIndex"), Integer)
        Me.btnSave.ImeMode = CType(resources.GetObject("btnSave.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnSave.Location = CType(resources.GetObject("btnSave.Location"), System.Drawing.Point)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = CType(resources.GetObject("btnSave.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnSave.Size = CType(resources.GetObject("btnSave.Size"), System.Drawing.Size)
        Me.btnSave.TabIndex = CType(resources.GetObject("btnSave.TabIndex"), Integer)
        Me.btnSave.Text = resources.GetString("btnSave.Text")
        Me.btnSave.TextAlign = CType(resources.GetObject("btnSave.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnSave.Visible = CType(resources.GetObject("btnSave.Visible"), Boolean)
        '
        'btnClose
        '
        Me.btnClose.AccessibleDescription = resources.GetString("btnClose.AccessibleDescription")
        Me.btnClose.AccessibleName = resources.GetString("btnClose.AccessibleName")
        Me.btnClose.Anchor = CType(resources.GetObject("btnClose.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.Dock = CType(resources.GetObject("btnClose.Dock"), System.Windows.Forms.DockStyle)
        Me.btnClose.Enabled = CType(resources.GetObject("btnClose.Enabled"), Boolean)
        Me.btnClose.FlatStyle = CType(resources.GetObject("btnClose.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnClose.Font = CType(resources.GetObject("btnClose.Font"), System.Drawing.Font)
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = CType(resources.GetObject("btnClose.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnClose.ImageIndex = CType(resources.GetObject("btnClose.ImageIndex"), Integer)
        Me.btnClose.ImeMode = CType(resources.GetObject("btnClose.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnClose.Location = CType(resources.GetObject("btnClose.Location"), System.Drawing.Point)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = CType(resources.GetObject("btnClose.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnClose.Size = CType(resources.GetObject("btnClose.Size"), System.Drawing.Size)
        Me.btnClose.TabIndex = CType(resources.GetObject("btnClose.TabIndex"), Integer)
        Me.btnClose.Text = resources.GetString("btnClose.Text")
        Me.btnClose.TextAlign = CType(resources.GetObject("btnClose.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnClose.Visible = CType(resources.GetObject("btnClose.Visible"), Boolean)
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = resources.GetString("Panel1.AccessibleDescription")
        Me.Panel1.AccessibleName = resources.GetString("Panel1.AccessibleName")
        Me.Panel1.Anchor = CType(resources.GetObject("Panel1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = CType(resources.GetObject("Panel1.AutoScroll"), Boolean)
        Me.Panel1.AutoScrollMargin = CType(resources.GetObject("Panel1.AutoScrollMargin"), System.Drawing.Size)
        Me.Panel1.AutoScrollMinSize = CType(resources.GetObject("Panel1.AutoScrollMinSize"), System.Drawing.Size)
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.Controls.Add(Me.btnBrowse2)
        Me.Panel1.Controls.Add(Me.lblReferenceFile)
        Me.Panel1.Controls.Add(Me.txtReferenceFile)
        Me.Panel1.Controls.Add(Me.lblOutputFile)
        Me.Panel1.Controls.Add(Me.txtOutputFile)
        Me.Panel1.Controls.Add(Me.btnBrowse1)
        Me.Panel1.Controls.Add(Me.lblFileToGrow)
        Me.Panel1.Controls.Add(Me.txtFileToGrow)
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
        'btnBrowse2
        '
        Me.btnBrowse2.AccessibleDescription = resources.GetString("btnBrowse2.AccessibleDescription")
        Me.btnBrowse2.AccessibleName = resources.GetString("btnBrowse2.AccessibleName")
        Me.btnBrowse2.Anchor = CType(resources.GetObject("btnBrowse2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse2.BackgroundImage = CType(resources.GetObject("btnBrowse2.BackgroundImage"), System.Drawing.Image)
        Me.btnBrowse2.Dock = CType(resources.GetObject("btnBrowse2.Dock"), System.Windows.Forms.DockStyle)
        Me.btnBrowse2.Enabled = CType(resources.GetObject("btnBrowse2.Enabled"), Boolean)
        Me.btnBrowse2.FlatStyle = CType(resources.GetObject("btnBrowse2.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnBrowse2.Font = CType(resources.GetObject("btnBrowse2.Font"), System.Drawing.Font)
        Me.btnBrowse2.Image = CType(resources.GetObject("btnBrowse2.Image"), System.Drawing.Image)
        Me.btnBrowse2.ImageAlign = CType(resources.GetObject("btnBrowse2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnBrowse2.ImageIndex = CType(resources.GetObject("btnBrowse2.ImageIndex"), Integer)
        Me.btnBrowse2.ImeMode = CType(resources.GetObject("btnBrowse2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnBrowse2.Location = CType(resources.GetObject("btnBrowse2.Location"), System.Drawing.Point)
        Me.btnBrowse2.Name = "btnBrowse2"
        Me.btnBrowse2.RightToLeft = CType(resources.GetObject("btnBrowse2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnBrowse2.Size = CType(resources.GetObject("btnBrowse2.Size"), System.Drawing.Size)
        Me.btnBrowse2.TabIndex = CType(resources.GetObject("btnBrowse2.TabIndex"), Integer)
        Me.btnBrowse2.Text = resources.GetString("btnBrowse2.Text")
        Me.btnBrowse2.TextAlign = CType(resources.GetObject("btnBrowse2.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnBrowse2.Visible = CType(resources.GetObject("btnBrowse2.Visible"), Boolean)
        '
        'lblReferenceFile
        '
        Me.lblReferenceFile.AccessibleDescription = resources.GetString("lblReferenceFile.AccessibleDescription")
        Me.lblReferenceFile.AccessibleName = resources.GetString("lblReferenceFile.AccessibleName")
        Me.lblReferenceFile.Anchor = CType(resources.GetObject("lblReferenceFile.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblReferenceFile.AutoSize = CType(resources.GetObject("lblReferenceFile.AutoSize"), Boolean)
        Me.lblReferenceFile.Dock = CType(resources.GetObject("lblReferenceFile.Dock"), System.Windows.Forms.DockStyle)
        Me.lblReferenceFile.Enabled = CType(resources.GetObject("lblReferenceFile.Enabled"), Boolean)
        Me.lblReferenceFile.Font = CType(resources.GetObject("lblReferenceFile.Font"), System.Drawing.Font)
        Me.lblReferenceFile.Image = CType(resources.GetObject("lblReferenceFile.Image"), System.Drawing.Image)
        Me.lblReferenceFile.ImageAlign = CType(resources.GetObject("lblReferenceFile.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblReferenceFile.ImageIndex = CType(resources.GetObject("lblReferenceFile.ImageIndex"), Integer)
        Me.lblReferenceFile.ImeMode = CType(resources.GetObject("lblReferenceFile.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblReferenceFile.Location = CType(resources.GetObject("lblReferenceFile.Location"), System.Drawing.Point)
        Me.lblReferenceFile.Name = "lblReferenceFile"
        Me.lblReferenceFile.RightToLeft = CType(resources.GetObject("lblReferenceFile.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblReferenceFile.Size = CType(resources.GetObject("lblReferenceFile.Size"), System.Drawing.Size)
        Me.lblReferenceFile.TabIndex = CType(resources.GetObject("lblReferenceFile.TabIndex"), Integer)
        Me.lblReferenceFile.Text = resources.GetString("lblReferenceFile.Text")
        Me.lblReferenceFile.TextAlign = CType(resources.GetObject("lblReferenceFile.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblReferenceFile.Visible = CType(resources.GetObject("lblReferenceFile.Visible"), Boolean)
        '
        'txtReferenceFile
        '
        Me.txtReferenceFile.AccessibleDescription = resources.GetString("txtReferenceFile.AccessibleDescription")
        Me.txtReferenceFile.AccessibleName = resources.GetString("txtReferenceFile.AccessibleName")
        Me.txtReferenceFile.Anchor = CType(resources.GetObject("txtReferenceFile.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtReferenceFile.AutoSize = CType(resources.GetObject("txtReferenceFile.AutoSize"), Boolean)
        Me.txtReferenceFile.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.txtReferenceFile.BackgroundImage = CType(resources.GetObject("txtReferenceFile.BackgroundImage"), System.Drawing.Image)
        Me.txtReferenceFile.Dock = CType(resources.GetObject("txtReferenceFile.Dock"), System.Windows.Forms.DockStyle)
        Me.txtReferenceFile.Enabled = CType(resources.GetObject("txtReferenceFile.Enabled"), Boolean)
        Me.txtReferenceFile.Font = CType(resources.GetObject("txtReferenceFile.Font"), System.Drawing.Font)
        Me.txtReferenceFile.ImeMode = CType(resources.GetObject("txtReferenceFile.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtReferenceFile.Location = CType(resources.GetObject("txtReferenceFile.Location"), System.Drawing.Point)
        Me.txtReferenceFile.MaxLength = CType(resources.GetObject("txtReferenceFile.MaxLength"), Integer)
        Me.txtReferenceFile.Multiline = CType(resources.GetObject("txtReferenceFile.Multiline"), Boolean)
        Me.txtReferenceFile.Name = "txtReferenceFile"
        Me.txtReferenceFile.PasswordChar = CType(resources.GetObject("txtReferenceFile.PasswordChar"), Char)
        Me.txtReferenceFile.RightToLeft = CType(resources.GetObject("txtReferenceFile.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtReferenceFile.ScrollBars = CType(resources.GetObject("txtReferenceFile.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtReferenceFile.Size = CType(resources.GetObject("txtReferenceFile.Size"), System.Drawing.Size)
        Me.txtReferenceFile.TabIndex = CType(resources.GetObject("txtReferenceFile.TabIndex"), Integer)
        Me.txtReferenceFile.Text = resources.GetString("txtReferenceFile.Text")
        Me.txtReferenceFile.TextAlign = CType(resources.GetObject("txtReferenceFile.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtReferenceFile.Visible = CType(resources.GetObject("txtReferenceFile.Visible"), Boolean)
        Me.txtReferenceFile.WordWrap = CType(resources.GetObject("txtReferenceFile.WordWrap"), Boolean)
        '
        'lblOutputFile
        '
        Me.lblOutputFile.AccessibleDescription = resources.GetString("lblOutputFile.AccessibleDescription")
        Me.lblOutputFile.AccessibleName = resources.GetString("lblOutputFile.AccessibleName")
        Me.lblOutputFile.Anchor = CType(resources.GetObject("lblOutputFile.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblOutputFile.AutoSize = CType(resources.GetObject("lblOutputFile.AutoSize"), Boolean)
        Me.lblOutputFile.Dock = CType(resources.GetObject("lblOutputFile.Dock"), System.Windows.Forms.DockStyle)
        Me.lblOutputFile.Enabled = CType(resources.GetObject("lblOutputFile.Enabled"), Boolean)
        Me.lblOutputFile.Font = CType(resources.GetObject("lblOutputFile.Font"), System.Drawing.Font)
        Me.lblOutputFile.Image = CType(resources.GetObject("lblOutputFile.Image"), System.Drawing.Image)
        Me.lblOutputFile.ImageAlign = CType(resources.GetObject("lblOutputFile.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblOutputFile.ImageIndex = CType(resources.GetObject("lblOutputFile.ImageIndex"), Integer)
        Me.lblOutputFile.ImeMode = CType(resources.GetObject("lblOutputFile.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblOutputFile.Location = CType(resources.GetObject("lblOutputFile.Location"), System.Drawing.Point)
        Me.lblOutputFile.Name = "lblOutputFile"
        Me.lblOutputFile.RightToLeft = CType(resources.GetObject("lblOutputFile.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblOutputFile.Size = CType(resources.GetObject("lblOutputFile.Size"), System.Drawing.Size)
        Me.lblOutputFile.TabIndex = CType(resources.GetObject("lblOutputFile.TabIndex"), Integer)
        Me.lblOutputFile.Text = resources.GetString("lblOutputFile.Text")
        Me.lblOutputFile.TextAlign = CType(resources.GetObject("lblOutputFile.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblOutputFile.Visible = CType(resources.GetObject("lblOutputFile.Visible"), Boolean)
        '
        'txtOutputFile
        '
        Me.txtOutputFile.AccessibleDescription = resources.GetString("txtOutputFile.AccessibleDescription")
        Me.txtOutputFile.AccessibleName = resources.GetString("txtOutputFile.AccessibleName")
        Me.txtOutputFile.Anchor = CType(resources.GetObject("txtOutputFile.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtOutputFile.AutoSize = CType(resources.GetObject("txtOutputFile.AutoSize"), Boolean)
        Me.txtOutputFile.BackgroundImage = CType(resources.GetObject("txtOutputFile.BackgroundImage"), System.Drawing.Image)
        Me.txtOutputFile.Dock = CType(resources.GetObject("txtOutputFile.Dock"), System.Windows.Forms.DockStyle)
        Me.txtOutputFile.Enabled = CType(resources.GetObject("txtOutputFile.Enabled"), Boolean)
        Me.txtOutputFile.Font = CType(resources.GetObject("txtOutputFile.Font"), System.Drawing.Font)
        Me.txtOutputFile.ImeMode = CType(resources.GetObject("txtOutputFile.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtOutputFile.Location = CType(resources.GetObject("txtOutputFile.Location"), System.Drawing.Point)
        Me.txtOutputFile.MaxLength = CType(resources.GetObject("txtOutputFile.MaxLength"), Integer)
        Me.txtOutputFile.Multiline = CType(resources.GetObject("txtOutputFile.Multiline"), Boolean)
        Me.txtOutputFile.Name = "txtOutputFile"
        Me.txtOutputFile.PasswordChar = CType(resources.GetObject("txtOutputFile.PasswordChar"), Char)
        Me.txtOutputFile.RightToLeft = CType(resources.GetObject("txtOutputFile.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtOutputFile.ScrollBars = CType(resources.GetObject("txtOutputFile.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtOutputFile.Size = CType(resources.GetObject("txtOutputFile.Size"), System.Drawing.Size)
        Me.txtOutputFile.TabIndex = CType(resources.GetObject("txtOutputFile.TabIndex"), Integer)
        Me.txtOutputFile.Text = resources.GetString("txtOutputFile.Text")
        Me.txtOutputFile.TextAlign = CType(resources.GetObject("txtOutputFile.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtOutputFile.Visible = CType(resources.GetObject("txtOutputFile.Visible"), Boolean)
        Me.txtOutputFile.WordWrap = CType(resources.GetObject("txtOutputFile.WordWrap"), Boolean)
        '
        'btnBrowse1
        '
        Me.btnBrowse1.AccessibleDescription = resources.GetString("btnBrowse1.AccessibleDescription")
        Me.btnBrowse1.AccessibleName = resources.GetString("btnBrowse1.AccessibleName")
        Me.btnBrowse1.Anchor = CType(resources.GetObject("btnBrowse1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse1.BackgroundImage = CType(resources.GetObject("btnBrowse1.BackgroundImage"), System.Drawing.Image)
        Me.btnBrowse1.Dock = CType(resources.GetObject("btnBrowse1.Dock"), System.Windows.Forms.DockStyle)
        Me.btnBrowse1.Enabled = CType(resources.GetObject("btnBrowse1.Enabled"), Boolean)
        Me.btnBrowse1.FlatStyle = CType(resources.GetObject("btnBrowse1.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnBrowse1.Font = CType(resources.GetObject("btnBrowse1.Font"), System.Drawing.Font)
        Me.btnBrowse1.Image = CType(resources.GetObject("btnBrowse1.Image"), System.Drawing.Image)
        Me.btnBrowse1.ImageAlign = CType(resources.GetObject("btnBrowse1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnBrowse1.ImageIndex = CType(resources.GetObject("btnBrowse1.ImageIndex"), Integer)
        Me.btnBrowse1.ImeMode = CType(resources.GetObject("btnBrowse1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnBrowse1.Location = CType(resources.GetObject("btnBrowse1.Location"), System.Drawing.Point)
        Me.btnBrowse1.Name = "btnBrowse1"
        Me.btnBrowse1.RightToLeft = CType(resources.GetObject("btnBrowse1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnBrowse1.Size = CType(resources.GetObject("btnBrowse1.Size"), System.Drawing.Size)
        Me.btnBrowse1.TabIndex = CType(resources.GetObject("btnBrowse1.TabIndex"), Integer)
        Me.btnBrowse1.Text = resources.GetString("btnBrowse1.Text")
        Me.btnBrowse1.TextAlign = CType(resources.GetObject("btnBrowse1.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnBrowse1.Visible = CType(resources.GetObject("btnBrowse1.Visible"), Boolean)
        '
        'lblFileToGrow
        '
        Me.lblFileToGrow.AccessibleDescription = resources.GetString("lblFileToGrow.AccessibleDescription")
        Me.lblFileToGrow.AccessibleName = resources.GetString("lblFileToGrow.AccessibleName")
        Me.lblFileToGrow.Anchor = CType(resources.GetObject("lblFileToGrow.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblFileToGrow.AutoSize = CType(resources.GetObject("lblFileToGrow.AutoSize"), Boolean)
        Me.lblFileToGrow.Dock = CType(resources.GetObject("lblFileToGrow.Dock"), System.Windows.Forms.DockStyle)
        Me.lblFileToGrow.Enabled = CType(resources.GetObject("lblFileToGrow.Enabled"), Boolean)
        Me.lblFileToGrow.Font = CType(resources.GetObject("lblFileToGrow.Font"), System.Drawing.Font)
        Me.lblFileToGrow.Image = CType(resources.GetObject("lblFileToGrow.Image"), System.Drawing.Image)
        Me.lblFileToGrow.ImageAlign = CType(resources.GetObject("lblFileToGrow.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblFileToGrow.ImageIndex = CType(resources.GetObject("lblFileToGrow.ImageIndex"), Integer)
        Me.lblFileToGrow.ImeMode = CType(resources.GetObject("lblFileToGrow.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblFileToGrow.Location = CType(resources.GetObject("lblFileToGrow.Location"), System.Drawing.Point)
        Me.lblFileToGrow.Name = "lblFileToGrow"
        Me.lblFileToGrow.RightToLeft = CType(resources.GetObject("lblFileToGrow.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblFileToGrow.Size = CType(resources.GetObject("lblFileToGrow.Size"), System.Drawing.Size)
        Me.lblFileToGrow.TabIndex = CType(resources.GetObject("lblFileToGrow.TabIndex"), Integer)
        Me.lblFileToGrow.Text = resources.GetString("lblFileToGrow.Text")
        Me.lblFileToGrow.TextAlign = CType(resources.GetObject("lblFileToGrow.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblFileToGrow.Visible = CType(resources.GetObject("lblFileToGrow.Visible"), Boolean)
        '
        'txtFileToGrow
        '
        Me.txtFileToGrow.AccessibleDescription = resources.GetString("txtFileToGrow.AccessibleDescription")
        Me.txtFileToGrow.AccessibleName = resources.GetString("txtFileToGrow.AccessibleName")
        Me.txtFileToGrow.Anchor = CType(resources.GetObject("txtFileToGrow.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtFileToGrow.AutoSize = CType(resources.GetObject("txtFileToGrow.AutoSize"), Boolean)
        Me.txtFileToGrow.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.txtFileToGrow.BackgroundImage = CType(resources.GetObject("txtFileToGrow.BackgroundImage"), System.Drawing.Image)
        Me.txtFileToGrow.Dock = CType(resources.GetObject("txtFileToGrow.Dock"), System.Windows.Forms.DockStyle)
        Me.txtFileToGrow.Enabled = CType(resources.GetObject("txtFileToGrow.Enabled"), Boolean)
        Me.txtFileToGrow.Font = CType(resources.GetObject("txtFileToGrow.Font"), System.Drawing.Font)
        Me.txtFileToGrow.ImeMode = CType(resources.GetObject("txtFileToGrow.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtFileToGrow.Location = CType(resources.GetObject("txtFileToGrow.Location"), System.Drawing.Point)
        Me.txtFileToGrow.MaxLength = CType(resources.GetObject("txtFileToGrow.MaxLength"), Integer)
        Me.txtFileToGrow.Multiline = CType(resources.GetObject("txtFileToGrow.Multiline"), Boolean)
        Me.txtFileToGrow.Name = "txtFileToGrow"
        Me.txtFileToGrow.PasswordChar = CType(resources.GetObject("txtFileToGrow.PasswordChar"), Char)
        Me.txtFileToGrow.RightToLeft = CType(resources.GetObject("txtFileToGrow.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtFileToGrow.ScrollBars = CType(resources.GetObject("txtFileToGrow.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtFileToGrow.Size = CType(resources.GetObject("txtFileToGrow.Size"), System.Drawing.Size)
        Me.txtFileToGrow.TabIndex = CType(resources.GetObject("txtFileToGrow.TabIndex"), Integer)
        Me.txtFileToGrow.Text = resources.GetString("txtFileToGrow.Text")
        Me.txtFileToGrow.TextAlign = CType(resources.GetObject("txtFileToGrow.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtFileToGrow.Visible = CType(resources.GetObject("txtFileToGrow.Visible"), Boolean)
        Me.txtFileToGrow.WordWrap = CType(resources.GetObject("txtFileToGrow.WordWrap"), Boolean)
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = resources.GetString("OpenFileDialog1.Filter")
        Me.OpenFileDialog1.Title = resources.GetString("OpenFileDialog1.Title")
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = resources.GetString("SaveFileDialog1.Filter")
        Me.SaveFileDialog1.Title = resources.GetString("SaveFileDialog1.Title")
        '
        'btnExecute
        '
        Me.btnExecute.AccessibleDescription = resources.GetString("btnExecute.AccessibleDescription")
        Me.btnExecute.AccessibleName = resources.GetString("btnExecute.AccessibleName")
        Me.btnExecute.Anchor = CType(resources.GetObject("btnExecute.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnExecute.BackgroundImage = CType(resources.GetObject("btnExecute.BackgroundImage"), System.Drawing.Image)
        Me.btnExecute.Dock = CType(resources.GetObject("btnExecute.Dock"), System.Windows.Forms.DockStyle)
        Me.btnExecute.Enabled = CType(resources.GetObject("btnExecute.Enabled"), Boolean)
        Me.btnExecute.FlatStyle = CType(resources.GetObject("btnExecute.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnExecute.Font = CType(resources.GetObject("btnExecute.Font"), System.Drawing.Font)
        Me.btnExecute.Image = CType(resources.GetObject("btnExecute.Image"), System.Drawing.Image)
        Me.btnExecute.ImageAlign = CType(resources.GetObject("btnExecute.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnExecute.ImageIndex = CType(resources.GetObject("btnExecute.ImageIndex"), Integer)
        Me.btnExecute.ImeMode = CType(resources.GetObject("btnExecute.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnExecute.Location = CType(resources.GetObject("btnExecute.Location"), System.Drawing.Point)
        Me.btnExecute.Name = "btnExecute"
        Me.btnExecute.RightToLeft = CType(resources.GetObject("btnExecute.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnExecute.Size = CType(resources.GetObject("btnExecute.Size"), System.Drawing.Size)
        Me.btnExecute.TabIndex = CType(resources.GetObject("btnExecute.TabIndex"), Integer)
        Me.btnExecute.Text = resources.GetString("btnExecute.Text")
        Me.btnExecute.TextAlign = CType(resources.GetObject("btnExecute.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnExecute.Visible = CType(resources.GetObject("btnExecute.Visible"), Boolean)
        '
        'ParameterUpdate
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.btnExecute)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.grdFactors)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "ParameterUpdate"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        CType(Me.grdFactors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
