Partial Class Batch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridBoolColumn1 As System.Windows.Forms.DataGridBoolColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents lblExecutable As System.Windows.Forms.Label
    Friend WithEvents lblSimulation As System.Windows.Forms.Label
    Friend WithEvents txtExecutable As System.Windows.Forms.TextBox
    Friend WithEvents txtSimulation As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents grdBatches As System.Windows.Forms.DataGrid
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnExecute As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Batch))
        Me.lblExecutable = New System.Windows.Forms.Label
        Me.lblSimulation = New System.Windows.Forms.Label
        Me.txtExecutable = New System.Windows.Forms.TextBox
        Me.txtSimulation = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnMoveUp = New System.Windows.Forms.Button
        Me.btnMoveDown = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.grdBatches = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridBoolColumn1 = New System.Windows.Forms.DataGridBoolColumn
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnExecute = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        CType(Me.grdBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblExecutable
        '
        Me.lblExecutable.AccessibleDescription = resources.GetString("lblExecutable.AccessibleDescription")
        Me.lblExecutable.AccessibleName = resources.GetString("lblExecutable.AccessibleName")
        Me.lblExecutable.Anchor = CType(resources.GetObject("lblExecutable.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblExecutable.AutoSize = CType(resources.GetObject("lblExecutable.AutoSize"), Boolean)
        Me.lblExecutable.Dock = CType(resources.GetObject("lblExecutable.Dock"), System.Windows.Forms.DockStyle)
        Me.lblExecutable.Enabled = CType(resources.GetObject("lblExecutable.Enabled"), Boolean)
        Me.lblExecutable.Font = CType(resources.GetObject("lblExecutable.Font"), System.Drawing.Font)
        Me.lblExecutable.Image = CType(resources.GetObject("lblExecutable.Image"), System.Drawing.Image)
        Me.lblExecutable.ImageAlign = CType(resources.GetObject("lblExecutable.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblExecutable.ImageIndex = CType(resources.GetObject("lblExecutable.ImageIndex"), Integer)
        Me.lblExecutable.ImeMode = CType(resources.GetObject("lblExecutable.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblExecutable.Location = CType(resources.GetObject("lblExecutable.Location"), System.Drawing.Point)
        Me.lblExecutable.Name = "lblExecutable"
        Me.lblExecutable.RightToLeft = CType(resources.GetObject("lblExecutable.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblExecutable.Size = CType(resources.GetObject("lblExecutable.Size"), System.Drawing.Size)
        Me.lblExecutable.TabIndex = CType(resources.GetObject("lblExecutable.TabIndex"), Integer)
        Me.lblExecutable.Text = resources.GetString("lblExecutable.Text")
        Me.lblExecutable.TextAlign = CType(resources.GetObject("lblExecutable.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblExecutable.Visible = CType(resources.GetObject("lblExecutable.Visible"), Boolean)
        '
        'lblSimulation
        '
        Me.lblSimulation.AccessibleDescription = resources.GetString("lblSimulation.AccessibleDescription")
        Me.lblSimulation.AccessibleName = resources.GetString("lblSimulation.AccessibleName")
        Me.lblSimulation.Anchor = CType(resources.GetObject("lblSimulation.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblSimulation.AutoSize = CType(resources.GetObject("lblSimulation.AutoSize"), Boolean)
        Me.lblSimulation.Dock = CType(resources.GetObject("lblSimulation.Dock"), System.Windows.Forms.DockStyle)
        Me.lblSimulation.Enabled = CType(resources.GetObject("lblSimulation.Enabled"), Boolean)
        Me.lblSimulation.Font = CType(resources.GetObject("lblSimulation.Font"), System.Drawing.Font)
        Me.lblSimulation.Image = CType(resources.GetObject("lblSimulation.Image"), System.Drawing.Image)
        Me.lblSimulation.ImageAlign = CType(resources.GetObject("lblSimulation.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblSimulation.ImageIndex = CType(resources.GetObject("lblSimulation.ImageIndex"), Integer)
        Me.lblSimulation.ImeMode = CType(resources.GetObject("lblSimulation.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblSimulation.Location = CType(resources.GetObject("lblSimulation.Location"), System.Drawing.Point)
        Me.lblSimulation.Name = "lblSimulation"
        Me.lblSimulation.RightToLeft = CType(resources.GetObject("lblSimulation.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblSimulation.Size = CType(resources.GetObject("lblSimulation.Size"), System.Drawing.Size)
        Me.lblSimulation.TabIndex = CType(resources.GetObject("lblSimulation.TabIndex"), Integer)
        Me.lblSimulation.Text = resources.GetString("lblSimulation.Text")
        Me.lblSimulation.TextAlign = CType(resources.GetObject("lblSimulation.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblSimulation.Visible = CType(resources.GetObject("lblSimulation.Visible"), Boolean)
        '
        'txtExecutable
        '
        Me.txtExecutable.AccessibleDescription = resources.GetString("txtExecutable.AccessibleDescription")
        Me.txtExecutable.AccessibleName = resources.GetString("txtExecutable.AccessibleName")
        Me.txtExecutable.Anchor = CType(resources.GetObject("txtExecutable.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtExecutable.AutoSize = CType(resources.GetObject("txtExecutable.AutoSize"), Boolean)
        Me.txtExecutable.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.txtExecutable.BackgroundImage = CType(resources.GetObject("txtExecutable.BackgroundImage"), System.Drawing.Image)
        Me.txtExecutable.Dock = CType(resources.GetObject("txtExecutable.Dock"), System.Windows.Forms.DockStyle)
        Me.txtExecutable.Enabled = CType(resources.GetObject("txtExecutable.Enabled"), Boolean)
        Me.txtExecutable.Font = CType(resources.GetObject("txtExecutable.Font"), System.Drawing.Font)
        Me.txtExecutable.ImeMode = CType(resources.GetObject("txtExecutable.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtExecutable.Location = CType(resources.GetObject("txtExecutable.Location"), System.Drawing.Point)
        Me.txtExecutable.MaxLength = CType(resources.GetObject("txtExecutable.MaxLength"), Integer)
        Me.txtExecutable.Multiline = CType(resources.GetObject("txtExecutable.Multiline"), Boolean)
        Me.txtExecutable.Name = "txtExecutable"
        Me.txtExecutable.PasswordChar = CType(resources.GetObject("txtExecutable.PasswordChar"), Char)
        Me.txtExecutable.RightToLeft = CType(resources.GetObject("txtExecutable.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtExecutable.ScrollBars = CType(resources.GetObject("txtExecutable.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtExecutable.Size = CType(resources.GetObject("txtExecutable.Size"), System.Drawing.Size)
        Me.txtExecutable.TabIndex = CType(resources.GetObject("txtExecutable.TabIndex"), Integer)
        Me.txtExecutable.TabStop = False
        Me.txtExecutable.Text = resources.GetString("txtExecutable.Text")
        Me.txtExecutable.TextAlign = CType(resources.GetObject("txtExecutable.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtExecutable.Visible = CType(resources.GetObject("txtExecutable.Visible"), Boolean)
        Me.txtExecutable.WordWrap = CType(resources.GetObject("txtExecutable.WordWrap"), Boolean)
        '
        'txtSimulation
        '
        Me.txtSimulation.AccessibleDescription = resources.GetString("txtSimulation.AccessibleDescription")
        Me.txtSimulation.AccessibleName = resources.GetString("txtSimulation.AccessibleName")
        Me.txtSimulation.Anchor = CType(resources.GetObject("txtSimulation.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtSimulation.AutoSize = CType(resources.GetObject("txtSimulation.AutoSize"), Boolean)
        Me.txtSimulation.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.txtSimulation.BackgroundImage = CType(resources.GetObject("txtSimulation.BackgroundImage"), System.Drawing.Image)
        Me.txtSimulation.Dock = CType(resources.GetObject("txtSimulation.Dock"), System.Windows.Forms.DockStyle)
        Me.txtSimulation.Enabled = CType(resources.GetObject("txtSimulation.Enabled"), Boolean)
        Me.txtSimulation.Font = CType(resources.GetObject("txtSimulation.Font"), System.Drawing.Font)
        Me.txtSimulation.ImeMode = CType(resources.GetObject("txtSimulation.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtSimulation.Location = CType(resources.GetObject("txtSimulation.Location"), System.Drawing.Point)
        Me.txtSimulation.MaxLength = CType(resources.GetObject("txtSimulation.MaxLength"), Integer)
        Me.txtSimulation.Multiline = CType(resources.GetObject("txtSimulation.Multiline"), Boolean)
        Me.txtSimulation.Name = "txtSimulation"
        Me.txtSimulation.PasswordChar = CType(resources.GetObject("txtSimulation.PasswordChar"), Char)
        Me.txtSimulation.RightToLeft = CType(resources.GetObject("txtSimulation.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtSimulation.ScrollBars = CType(resources.GetObject("txtSimulation.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtSimulation.Size = CType(resources.GetObject("txtSimulation.Size"), System.Drawing.Size)
        Me.txtSimulation.TabIndex = CType(resources.GetObject("txtSimulation.TabIndex"), Integer)
        Me.txtSimulation.TabStop = False
        Me.txtSimulation.Text = resources.GetString("txtSimulation.Text")
        Me.txtSimulation.TextAlign = CType(resources.GetObject("txtSimulation.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtSimulation.Visible = CType(resources.GetObject("txtSimulation.Visible"), Boolean)
        Me.txtSimulation.WordWrap = CType(resources.GetObject("txtSimulation.WordWrap"), Boolean)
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
        'btnAdd
        '
        Me.btnAdd.AccessibleDescription = resources.GetString("btnAdd.AccessibleDescription")
        Me.btnAdd.AccessibleName = resources.GetString("btnAdd.AccessibleName")
        Me.btnAdd.Anchor = CType(resources.GetObject("btnAdd.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.BackgroundImage = CType(resources.GetObject("btnAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnAdd.Dock = CType(resources.GetObject("btnAdd.Dock"), System.Windows.Forms.DockStyle)
        Me.btnAdd.Enabled = CType(resources.GetObject("btnAdd.Enabled"), Boolean)
        Me.btnAdd.FlatStyle = CType(resources.GetObject("btnAdd.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnAdd.Font = CType(resources.GetObject("btnAdd.Font"), System.Drawing.Font)
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = CType(resources.GetObject("btnAdd.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnAdd.ImageIndex = CType(resources.GetObject("btnAdd.ImageIndex"), Integer)
        Me.btnAdd.ImeMode = CType(resources.GetObject("btnAdd.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnAdd.Location = CType(resources.GetObject("btnAdd.Location"), System.Drawing.Point)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.RightToLeft = CType(resources.GetObject("btnAdd.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnAdd.Size = CType(resources.GetObject("btnAdd.Size"), System.Drawing.Size)
        Me.btnAdd.TabIndex = CType(resources.GetObject("btnAdd.TabIndex"), Integer)
        Me.btnAdd.Text = resources.GetString("btnAdd.Text")
        Me.btnAdd.TextAlign = CType(resources.GetObject("btnAdd.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnAdd.Visible = CType(resources.GetObject("btnAdd.Visible"), Boolean)
        '
        'btnMoveUp
        '
        Me.btnMoveUp.AccessibleDescription = resources.GetString("btnMoveUp.AccessibleDescription")
        Me.btnMoveUp.AccessibleName = resources.GetString("btnMoveUp.AccessibleName")
        Me.btnMoveUp.Anchor = CType(resources.GetObject("btnMoveUp.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnMoveUp.BackgroundImage = CType(resources.GetObject("btnMoveUp.BackgroundImage"), System.Drawing.Image)
        Me.btnMoveUp.Dock = CType(resources.GetObject("btnMoveUp.Dock"), System.Windows.Forms.DockStyle)
        Me.btnMoveUp.Enabled = CType(resources.GetObject("btnMoveUp.Enabled"), Boolean)
        Me.btnMoveUp.FlatStyle = CType(resources.GetObject("btnMoveUp.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnMoveUp.Font = CType(resources.GetObject("btnMoveUp.Font"), System.Drawing.Font)
        Me.btnMoveUp.Image = CType(resources.GetObject("btnMoveUp.Image"), System.Drawing.Image)
        Me.btnMoveUp.ImageAlign = CType(resources.GetObject("btnMoveUp.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnMoveUp.ImageIndex = CType(resources.GetObject("btnMoveUp.ImageIndex"), Integer)
        Me.btnMoveUp.ImeMode = CType(resources.GetObject("btnMoveUp.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnMoveUp.Location = CType(resources.GetObject("btnMoveUp.Location"), System.Drawing.Point)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.RightToLeft = CType(resources.GetObject("btnMoveUp.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnMoveUp.Size = CType(resources.GetObject("btnMoveUp.Size"), System.Drawing.Size)
        Me.btnMoveUp.TabIndex = CType(resources.GetObject("btnMoveUp.TabIndex"), Integer)
        Me.btnMoveUp.Text = resources.GetString("btnMoveUp.Text")
        Me.btnMoveUp.TextAlign = CType(resources.GetObject("btnMoveUp.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnMoveUp.Visible = CType(resources.GetObject("btnMoveUp.Visible"), Boolean)
        '
        'btnMoveDown
        '
        Me.btnMoveDown.AccessibleDescription = resources.GetString("btnMoveDown.AccessibleDescription")
        Me.btnMoveDown.AccessibleName = resources.GetString("btnMoveDown.AccessibleName")
        Me.btnMoveDown.Anchor = CType(resources.GetObject("btnMoveDown.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnMoveDown.BackgroundImage = CType(resources.GetObject("btnMoveDown.BackgroundImage"), System.Drawing.Image)
        Me.btnMoveDown.Dock = CType(resources.GetObject("btnMoveDown.Dock"), System.Windows.Forms.DockStyle)
        Me.btnMoveDown.Enabled = CType(resources.GetObject("btnMoveDown.Enabled"), Boolean)
        Me.btnMoveDown.FlatStyle = CType(resources.GetObject("btnMoveDown.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnMoveDown.Font = CType(resources.GetObject("btnMoveDown.Font"), System.Drawing.Font)
        Me.btnMoveDown.Image = CType(resources.GetObject("btnMoveDown.Image"), System.Drawing.Image)
        Me.btnMoveDown.ImageAlign = CType(resources.GetObject("btnMoveDown.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnMoveDown.ImageIndex = CType(resources.GetObject("btnMoveDown.ImageIndex"), Integer)
        Me.btnMoveDown.ImeMode = CType(resources.GetObject("btnMoveDown.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnMoveDown.Location = CType(resources.GetObject("btnMoveDown.Location"), System.Drawing.Point)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.RightToLeft = CType(resources.GetObject("btnMoveDown.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnMoveDown.Size = CType(resources.GetObject("btnMoveDown.Size"), System.Drawing.Size)
        Me.btnMoveDown.TabIndex = CType(resources.GetObject("btnMoveDown.TabIndex"), Integer)
        Me.btnMoveDown.Text = resources.GetString("btnMoveDown.Text")
        Me.btnMoveDown.TextAlign = CType(resources.GetObject("btnMoveDown.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnMoveDown.Visible = CType(resources.GetObject("btnMoveDown.Visible"), Boolean)
        '
        'btnRemove
        '
        Me.btnRemove.AccessibleDescription = resources.GetString("btnRemove.AccessibleDescription")
        Me.btnRemove.AccessibleName = resources.GetString("btnRemove.AccessibleName")
        Me.btnRemove.Anchor = CType(resources.GetObject("btnRemove.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.BackgroundImage = CType(resources.GetObject("btnRemove.BackgroundImage"), System.Drawing.Image)
        Me.btnRemove.Dock = CType(resources.GetObject("btnRemove.Dock"), System.Windows.Forms.DockStyle)
        Me.btnRemove.Enabled = CType(resources.GetObject("btnRemove.Enabled"), Boolean)
        Me.btnRemove.FlatStyle = CType(resources.GetObject("btnRemove.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnRemove.Font = CType(resources.GetObject("btnRemove.Font"), System.Drawing.Font)
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.ImageAlign = CType(resources.GetObject("btnRemove.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnRemove.ImageIndex = CType(resources.GetObject("btnRemove.ImageIndex"), Integer)
        Me.btnRemove.ImeMode = CType(resources.GetObject("btnRemove.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnRemove.Location = CType(resources.GetObject("btnRemove.Location"), System.Drawing.Point)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.RightToLeft = CType(resources.GetObject("btnRemove.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnRemove.Size = CType(resources.GetObject("btnRemove.Size"), System.Drawing.Size)
        Me.btnRemove.TabIndex = CType(resources.GetObject("btnRemove.TabIndex"), Integer)
        Me.btnRemove.Text = resources.GetString("btnRemove.Text")
        Me.btnRemove.TextAlign = CType(resources.GetObject("btnRemove.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnRemove.Visible = CType(resources.GetObject("btnRemove.Visible"), Boolean)
        '
        'grdBatches
        '
        Me.grdBatches.AccessibleDescription = resources.GetString("grdBatches.AccessibleDescription")
        Me.grdBatches.AccessibleName = resources.GetString("grdBatches.AccessibleName")
        Me.grdBatches.Anchor = CType(resources.GetObject("grdBatches.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.grdBatches.BackgroundImage = CType(resources.GetObject("grdBatches.BackgroundImage"), System.Drawing.Image)
        Me.grdBatches.CaptionFont = CType(resources.GetObject("grdBatches.CaptionFont"), System.Drawing.Font)
        Me.grdBatches.CaptionText = resources.GetString("grdBatches.CaptionText")
        Me.grdBatches.CaptionVisible = False
        Me.grdBatches.DataMember = ""
        Me.grdBatches.Dock = CType(resources.GetObject("grdBatches.Dock"), System.Windows.Forms.DockStyle)
        Me.grdBatches.Enabled = CType(resources.GetObject("grdBatches.Enabled"), Boolean)
        Me.grdBatches.Font = CType(resources.GetObject("grdBatches.Font"), System.Drawing.Font)
        Me.grdBatches.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdBatches.ImeMode = CType(resources.GetObject("grdBatches.ImeMode"), System.Windows.Forms.ImeMode)
        Me.grdBatches.Location = CType(resources.GetObject("grdBatches.Location"), System.Drawing.Point)
        Me.grdBatches.Name = "grdBatches"
        Me.grdBatches.RightToLeft = CType(resources.GetObject("grdBatches.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.grdBatches.RowHeaderWidth = 25
        Me.grdBatches.Size = CType(resources.GetObject("grdBatches.Size"), System.Drawing.Size)
        Me.grdBatches.TabIndex = CType(resources.GetObject("grdBatches.TabIndex"), Integer)
        Me.grdBatches.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdBatches.Visible = CType(resources.GetObject("grdBatches.Visible"), Boolean)
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdBatches
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn1, Me.DataGridBoolColumn1})
        Me.DataGridTableStyle1.HeaderFont = CType(resources.GetObject("DataGridTableStyle1.HeaderFont"), System.Drawing.Font)
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "BatchItems"
        Me.DataGridTableStyle1.PreferredColumnWidth = CType(resources.GetObject("DataGridTableStyle1.PreferredColumnWidth"), Integer)
        Me.DataGridTableStyle1.PreferredRowHeight = CType(resources.GetObject("DataGridTableStyle1.PreferredRowHeight"), Integer)
        Me.DataGridTableStyle1.RowHeaderWidth = CType(resources.GetObject("DataGridTableStyle1.RowHeaderWidth"), Integer)
        Me.DataGridTableStyle1.SelectionBackColor = System.Drawing.SystemColors.ActiveCaptionText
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
        'DataGridBoolColumn1
        '
        Me.DataGridBoolColumn1.Alignment = CType(resources.GetObject("DataGridBoolColumn1.Alignment"), System.Windows.Forms.HorizontalAlignment)
        Me.DataGridBoolColumn1.AllowNull = False
        Me.DataGridBoolColumn1.FalseValue = False
        Me.DataGridBoolColumn1.HeaderText = resources.GetString("DataGridBoolColumn1.HeaderText")
        Me.DataGridBoolColumn1.MappingName = resources.GetString("DataGridBoolColumn1.MappingName")
        Me.DataGridBoolColumn1.NullText = resources.GetString("DataGridBoolColumn1.NullText")
        Me.DataGridBoolColumn1.NullValue = CType("False", Object)
        Me.DataGridBoolColumn1.TrueValue = True
        Me.DataGridBoolColumn1.Width = CType(resources.GetObject("DataGridBoolColumn1.Width"), Integer)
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
        'Batch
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
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.grdBatches)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnMoveDown)
        Me.Controls.Add(Me.btnMoveUp)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtSimulation)
        Me.Controls.Add(Me.txtExecutable)
        Me.Controls.Add(Me.lblSimulation)
        Me.Controls.Add(Me.lblExecutable)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "Batch"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        CType(Me.grdBatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
