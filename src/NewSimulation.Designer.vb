Partial Class NewSimulation
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents chkDeflated As System.Windows.Forms.CheckBox
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents lblSelect As System.Windows.Forms.Label
	Friend WithEvents cboFileName As System.Windows.Forms.ComboBox
	Friend WithEvents chkRunBase As System.Windows.Forms.CheckBox
	Friend WithEvents chkRunVariant As System.Windows.Forms.CheckBox
	Friend WithEvents btnBrowseGlassBoxLocation As System.Windows.Forms.Button
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
	Friend WithEvents txtGlassBoxLocation As System.Windows.Forms.TextBox
	Friend WithEvents chkGlassBox As System.Windows.Forms.CheckBox
	Friend WithEvents cboVariant As System.Windows.Forms.ComboBox
	Friend WithEvents cboBase As System.Windows.Forms.ComboBox
	Friend WithEvents btnBrowseMRSFile As System.Windows.Forms.Button
	Friend WithEvents txtMRSFileLocation As System.Windows.Forms.TextBox
	Friend WithEvents lblMRSFile As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(NewSimulation))
		Me.lblSelect = New System.Windows.Forms.Label()
		Me.chkDeflated = New System.Windows.Forms.CheckBox()
		Me.btnOK = New System.Windows.Forms.Button()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.cboFileName = New System.Windows.Forms.ComboBox()
		Me.chkRunBase = New System.Windows.Forms.CheckBox()
		Me.chkRunVariant = New System.Windows.Forms.CheckBox()
		Me.btnBrowseGlassBoxLocation = New System.Windows.Forms.Button()
		Me.txtGlassBoxLocation = New System.Windows.Forms.TextBox()
		Me.chkGlassBox = New System.Windows.Forms.CheckBox()
		Me.cboVariant = New System.Windows.Forms.ComboBox()
		Me.cboBase = New System.Windows.Forms.ComboBox()
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
		Me.lblMRSFile = New System.Windows.Forms.Label()
		Me.btnBrowseMRSFile = New System.Windows.Forms.Button()
		Me.txtMRSFileLocation = New System.Windows.Forms.TextBox()
		Me.SuspendLayout()
		'
		'lblSelect
		'
		Me.lblSelect.AccessibleDescription = resources.GetString("lblSelect.AccessibleDescription")
		Me.lblSelect.AccessibleName = resources.GetString("lblSelect.AccessibleName")
		Me.lblSelect.Anchor = CType(resources.GetObject("lblSelect.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.lblSelect.AutoSize = CType(resources.GetObject("lblSelect.AutoSize"), Boolean)
		Me.lblSelect.Dock = CType(resources.GetObject("lblSelect.Dock"), System.Windows.Forms.DockStyle)
		Me.lblSelect.Enabled = CType(resources.GetObject("lblSelect.Enabled"), Boolean)
		Me.lblSelect.Font = CType(resources.GetObject("lblSelect.Font"), System.Drawing.Font)
		Me.lblSelect.Image = CType(resources.GetObject("lblSelect.Image"), System.Drawing.Image)
		Me.lblSelect.ImageAlign = CType(resources.GetObject("lblSelect.ImageAlign"), System.Drawing.ContentAlignment)
		Me.lblSelect.ImageIndex = CType(resources.GetObject("lblSelect.ImageIndex"), Integer)
		Me.lblSelect.ImeMode = CType(resources.GetObject("lblSelect.ImeMode"), System.Windows.Forms.ImeMode)
		Me.lblSelect.Location = CType(resources.GetObject("lblSelect.Location"), System.Drawing.Point)
		Me.lblSelect.Name = "lblSelect"
		Me.lblSelect.RightToLeft = CType(resources.GetObject("lblSelect.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.lblSelect.Size = CType(resources.GetObject("lblSelect.Size"), System.Drawing.Size)
		Me.lblSelect.TabIndex = CType(resources.GetObject("lblSelect.TabIndex"), Integer)
		Me.lblSelect.Text = resources.GetString("lblSelect.Text")
		Me.lblSelect.TextAlign = CType(resources.GetObject("lblSelect.TextAlign"), System.Drawing.ContentAlignment)
		Me.lblSelect.Visible = CType(resources.GetObject("lblSelect.Visible"), Boolean)
		'
		'chkDeflated
		'
		Me.chkDeflated.AccessibleDescription = resources.GetString("chkDeflated.AccessibleDescription")
		Me.chkDeflated.AccessibleName = resources.GetString("chkDeflated.AccessibleName")
		Me.chkDeflated.Anchor = CType(resources.GetObject("chkDeflated.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.chkDeflated.Appearance = CType(resources.GetObject("chkDeflated.Appearance"), System.Windows.Forms.Appearance)
		Me.chkDeflated.BackgroundImage = CType(resources.GetObject("chkDeflated.BackgroundImage"), System.Drawing.Image)
		Me.chkDeflated.CheckAlign = CType(resources.GetObject("chkDeflated.CheckAlign"), System.Drawing.ContentAlignment)
		Me.chkDeflated.Dock = CType(resources.GetObject("chkDeflated.Dock"), System.Windows.Forms.DockStyle)
		Me.chkDeflated.Enabled = CType(resources.GetObject("chkDeflated.Enabled"), Boolean)
		Me.chkDeflated.FlatStyle = CType(resources.GetObject("chkDeflated.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.chkDeflated.Font = CType(resources.GetObject("chkDeflated.Font"), System.Drawing.Font)
		Me.chkDeflated.Image = CType(resources.GetObject("chkDeflated.Image"), System.Drawing.Image)
		Me.chkDeflated.ImageAlign = CType(resources.GetObject("chkDeflated.ImageAlign"), System.Drawing.ContentAlignment)
		Me.chkDeflated.ImageIndex = CType(resources.GetObject("chkDeflated.ImageIndex"), Integer)
		Me.chkDeflated.ImeMode = CType(resources.GetObject("chkDeflated.ImeMode"), System.Windows.Forms.ImeMode)
		Me.chkDeflated.Location = CType(resources.GetObject("chkDeflated.Location"), System.Drawing.Point)
		Me.chkDeflated.Name = "chkDeflated"
		Me.chkDeflated.RightToLeft = CType(resources.GetObject("chkDeflated.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.chkDeflated.Size = CType(resources.GetObject("chkDeflated.Size"), System.Drawing.Size)
		Me.chkDeflated.TabIndex = CType(resources.GetObject("chkDeflated.TabIndex"), Integer)
		Me.chkDeflated.Text = resources.GetString("chkDeflated.Text")
		Me.chkDeflated.TextAlign = CType(resources.GetObject("chkDeflated.TextAlign"), System.Drawing.ContentAlignment)
		Me.chkDeflated.Visible = CType(resources.GetObject("chkDeflated.Visible"), Boolean)
		'
		'btnOK
		'
		Me.btnOK.AccessibleDescription = resources.GetString("btnOK.AccessibleDescription")
		Me.btnOK.AccessibleName = resources.GetString("btnOK.AccessibleName")
		Me.btnOK.Anchor = CType(resources.GetObject("btnOK.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
		Me.btnOK.Dock = CType(resources.GetObject("btnOK.Dock"), System.Windows.Forms.DockStyle)
		Me.btnOK.Enabled = CType(resources.GetObject("btnOK.Enabled"), Boolean)
		Me.btnOK.FlatStyle = CType(resources.GetObject("btnOK.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.btnOK.Font = CType(resources.GetObject("btnOK.Font"), System.Drawing.Font)
		Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
		Me.btnOK.ImageAlign = CType(resources.GetObject("btnOK.ImageAlign"), System.Drawing.ContentAlignment)
		Me.btnOK.ImageIndex = CType(resources.GetObject("btnOK.ImageIndex"), Integer)
		Me.btnOK.ImeMode = CType(resources.GetObject("btnOK.ImeMode"), System.Windows.Forms.ImeMode)
		Me.btnOK.Location = CType(resources.GetObject("btnOK.Location"), System.Drawing.Point)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.RightToLeft = CType(resources.GetObject("btnOK.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.btnOK.Size = CType(resources.GetObject("btnOK.Size"), System.Drawing.Size)
		Me.btnOK.TabIndex = CType(resources.GetObject("btnOK.TabIndex"), Integer)
		Me.btnOK.Text = resources.GetString("btnOK.Text")
		Me.btnOK.TextAlign = CType(resources.GetObject("btnOK.TextAlign"), System.Drawing.ContentAlignment)
		Me.btnOK.Visible = CType(resources.GetObject("btnOK.Visible"), Boolean)
		'
		'btnCancel
		'
		Me.btnCancel.AccessibleDescription = resources.GetString("btnCancel.AccessibleDescription")
		Me.btnCancel.AccessibleName = resources.GetString("btnCancel.AccessibleName")
		Me.btnCancel.Anchor = CType(resources.GetObject("btnCancel.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
		Me.btnCancel.Dock = CType(resources.GetObject("btnCancel.Dock"), System.Windows.Forms.DockStyle)
		Me.btnCancel.Enabled = CType(resources.GetObject("btnCancel.Enabled"), Boolean)
		Me.btnCancel.FlatStyle = CType(resources.GetObject("btnCancel.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.btnCancel.Font = CType(resources.GetObject("btnCancel.Font"), System.Drawing.Font)
		Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
		Me.btnCancel.ImageAlign = CType(resources.GetObject("btnCancel.ImageAlign"), System.Drawing.ContentAlignment)
		Me.btnCancel.ImageIndex = CType(resources.GetObject("btnCancel.ImageIndex"), Integer)
		Me.btnCancel.ImeMode = CType(resources.GetObject("btnCancel.ImeMode"), System.Windows.Forms.ImeMode)
		Me.btnCancel.Location = CType(resources.GetObject("btnCancel.Location"), System.Drawing.Point)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.RightToLeft = CType(resources.GetObject("btnCancel.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.btnCancel.Size = CType(resources.GetObject("btnCancel.Size"), System.Drawing.Size)
		Me.btnCancel.TabIndex = CType(resources.GetObject("btnCancel.TabIndex"), Integer)
		Me.btnCancel.Text = resources.GetString("btnCancel.Text")
		Me.btnCancel.TextAlign = CType(resources.GetObject("btnCancel.TextAlign"), System.Drawing.ContentAlignment)
		Me.btnCancel.Visible = CType(resources.GetObject("btnCancel.Visible"), Boolean)
		'
		'cboFileName
		'
		Me.cboFileName.AccessibleDescription = resources.GetString("cboFileName.AccessibleDescription")
		Me.cboFileName.AccessibleName = resources.GetString("cboFileName.AccessibleName")
		Me.cboFileName.Anchor = CType(resources.GetObject("cboFileName.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.cboFileName.BackgroundImage = CType(resources.GetObject("cboFileName.BackgroundImage"), System.Drawing.Image)
		Me.cboFileName.Dock = CType(resources.GetObject("cboFileName.Dock"), System.Windows.Forms.DockStyle)
		Me.cboFileName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboFileName.Enabled = CType(resources.GetObject("cboFileName.Enabled"), Boolean)
		Me.cboFileName.Font = CType(resources.GetObject("cboFileName.Font"), System.Drawing.Font)
		Me.cboFileName.ImeMode = CType(resources.GetObject("cboFileName.ImeMode"), System.Windows.Forms.ImeMode)
		Me.cboFileName.IntegralHeight = CType(resources.GetObject("cboFileName.IntegralHeight"), Boolean)
		Me.cboFileName.ItemHeight = CType(resources.GetObject("cboFileName.ItemHeight"), Integer)
		Me.cboFileName.Location = CType(resources.GetObject("cboFileName.Location"), System.Drawing.Point)
		Me.cboFileName.MaxDropDownItems = CType(resources.GetObject("cboFileName.MaxDropDownItems"), Integer)
		Me.cboFileName.MaxLength = CType(resources.GetObject("cboFileName.MaxLength"), Integer)
		Me.cboFileName.Name = "cboFileName"
		Me.cboFileName.RightToLeft = CType(resources.GetObject("cboFileName.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.cboFileName.Size = CType(resources.GetObject("cboFileName.Size"), System.Drawing.Size)
		Me.cboFileName.Sorted = True
		Me.cboFileName.TabIndex = CType(resources.GetObject("cboFileName.TabIndex"), Integer)
		Me.cboFileName.Text = resources.GetString("cboFileName.Text")
		Me.cboFileName.Visible = CType(resources.GetObject("cboFileName.Visible"), Boolean)
		'
		'chkRunBase
		'
		Me.chkRunBase.AccessibleDescription = resources.GetString("chkRunBase.AccessibleDescription")
		Me.chkRunBase.AccessibleName = resources.GetString("chkRunBase.AccessibleName")
		Me.chkRunBase.Anchor = CType(resources.GetObject("chkRunBase.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.chkRunBase.Appearance = CType(resources.GetObject("chkRunBase.Appearance"), System.Windows.Forms.Appearance)
		Me.chkRunBase.BackgroundImage = CType(resources.GetObject("chkRunBase.BackgroundImage"), System.Drawing.Image)
		Me.chkRunBase.CheckAlign = CType(resources.GetObject("chkRunBase.CheckAlign"), System.Drawing.ContentAlignment)
		Me.chkRunBase.Dock = CType(resources.GetObject("chkRunBase.Dock"), System.Windows.Forms.DockStyle)
		Me.chkRunBase.Enabled = CType(resources.GetObject("chkRunBase.Enabled"), Boolean)
		Me.chkRunBase.FlatStyle = CType(resources.GetObject("chkRunBase.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.chkRunBase.Font = CType(resources.GetObject("chkRunBase.Font"), System.Drawing.Font)
		Me.chkRunBase.Image = CType(resources.GetObject("chkRunBase.Image"), System.Drawing.Image)
		Me.chkRunBase.ImageAlign = CType(resources.GetObject("chkRunBase.ImageAlign"), System.Drawing.ContentAlignment)
		Me.chkRunBase.ImageIndex = CType(resources.GetObject("chkRunBase.ImageIndex"), Integer)
		Me.chkRunBase.ImeMode = CType(resources.GetObject("chkRunBase.ImeMode"), System.Windows.Forms.ImeMode)
		Me.chkRunBase.Location = CType(resources.GetObject("chkRunBase.Location"), System.Drawing.Point)
		Me.chkRunBase.Name = "chkRunBase"
		Me.chkRunBase.RightToLeft = CType(resources.GetObject("chkRunBase.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.chkRunBase.Size = CType(resources.GetObject("chkRunBase.Size"), System.Drawing.Size)
		Me.chkRunBase.TabIndex = CType(resources.GetObject("chkRunBase.TabIndex"), Integer)
		Me.chkRunBase.Text = resources.GetString("chkRunBase.Text")
		Me.chkRunBase.TextAlign = CType(resources.GetObject("chkRunBase.TextAlign"), System.Drawing.ContentAlignment)
		Me.chkRunBase.Visible = CType(resources.GetObject("chkRunBase.Visible"), Boolean)
		'
		'chkRunVariant
		'
		Me.chkRunVariant.AccessibleDescription = resources.GetString("chkRunVariant.AccessibleDescription")
		Me.chkRunVariant.AccessibleName = resources.GetString("chkRunVariant.AccessibleName")
		Me.chkRunVariant.Anchor = CType(resources.GetObject("chkRunVariant.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.chkRunVariant.Appearance = CType(resources.GetObject("chkRunVariant.Appearance"), System.Windows.Forms.Appearance)
		Me.chkRunVariant.BackgroundImage = CType(resources.GetObject("chkRunVariant.BackgroundImage"), System.Drawing.Image)
		Me.chkRunVariant.CheckAlign = CType(resources.GetObject("chkRunVariant.CheckAlign"), System.Drawing.ContentAlignment)
		Me.chkRunVariant.Checked = True
		Me.chkRunVariant.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkRunVariant.Dock = CType(resources.GetObject("chkRunVariant.Dock"), System.Windows.Forms.DockStyle)
		Me.chkRunVariant.Enabled = CType(resources.GetObject("chkRunVariant.Enabled"), Boolean)
		Me.chkRunVariant.FlatStyle = CType(resources.GetObject("chkRunVariant.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.chkRunVariant.Font = CType(resources.GetObject("chkRunVariant.Font"), System.Drawing.Font)
		Me.chkRunVariant.Image = CType(resources.GetObject("chkRunVariant.Image"), System.Drawing.Image)
		Me.chkRunVariant.ImageAlign = CType(resources.GetObject("chkRunVariant.ImageAlign"), System.Drawing.ContentAlignment)
		Me.chkRunVariant.ImageIndex = CType(resources.GetObject("chkRunVariant.ImageIndex"), Integer)
		Me.chkRunVariant.ImeMode = CType(resources.GetObject("chkRunVariant.ImeMode"), System.Windows.Forms.ImeMode)
		Me.chkRunVariant.Location = CType(resources.GetObject("chkRunVariant.Location"), System.Drawing.Point)
		Me.chkRunVariant.Name = "chkRunVariant"
		Me.chkRunVariant.RightToLeft = CType(resources.GetObject("chkRunVariant.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.chkRunVariant.Size = CType(resources.GetObject("chkRunVariant.Size"), System.Drawing.Size)
		Me.chkRunVariant.TabIndex = CType(resources.GetObject("chkRunVariant.TabIndex"), Integer)
		Me.chkRunVariant.Text = resources.GetString("chkRunVariant.Text")
		Me.chkRunVariant.TextAlign = CType(resources.GetObject("chkRunVariant.TextAlign"), System.Drawing.ContentAlignment)
		Me.chkRunVariant.Visible = CType(resources.GetObject("chkRunVariant.Visible"), Boolean)
		'
		'btnBrowseGlassBoxLocation
		'
		Me.btnBrowseGlassBoxLocation.AccessibleDescription = resources.GetString("btnBrowseGlassBoxLocation.AccessibleDescription")
		Me.btnBrowseGlassBoxLocation.AccessibleName = resources.GetString("btnBrowseGlassBoxLocation.AccessibleName")
		Me.btnBrowseGlassBoxLocation.Anchor = CType(resources.GetObject("btnBrowseGlassBoxLocation.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.btnBrowseGlassBoxLocation.BackgroundImage = CType(resources.GetObject("btnBrowseGlassBoxLocation.BackgroundImage"), System.Drawing.Image)
		Me.btnBrowseGlassBoxLocation.Dock = CType(resources.GetObject("btnBrowseGlassBoxLocation.Dock"), System.Windows.Forms.DockStyle)
		Me.btnBrowseGlassBoxLocation.Enabled = CType(resources.GetObject("btnBrowseGlassBoxLocation.Enabled"), Boolean)
		Me.btnBrowseGlassBoxLocation.FlatStyle = CType(resources.GetObject("btnBrowseGlassBoxLocation.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.btnBrowseGlassBoxLocation.Font = CType(resources.GetObject("btnBrowseGlassBoxLocation.Font"), System.Drawing.Font)
		Me.btnBrowseGlassBoxLocation.Image = CType(resources.GetObject("btnBrowseGlassBoxLocation.Image"), System.Drawing.Image)
		Me.btnBrowseGlassBoxLocation.ImageAlign = CType(resources.GetObject("btnBrowseGlassBoxLocation.ImageAlign"), System.Drawing.ContentAlignment)
		Me.btnBrowseGlassBoxLocation.ImageIndex = CType(resources.GetObject("btnBrowseGlassBoxLocation.ImageIndex"), Integer)
		Me.btnBrowseGlassBoxLocation.ImeMode = CType(resources.GetObject("btnBrowseGlassBoxLocation.ImeMode"), System.Windows.Forms.ImeMode)
		Me.btnBrowseGlassBoxLocation.Location = CType(resources.GetObject("btnBrowseGlassBoxLocation.Location"), System.Drawing.Point)
		Me.btnBrowseGlassBoxLocation.Name = "btnBrowseGlassBoxLocation"
		Me.btnBrowseGlassBoxLocation.RightToLeft = CType(resources.GetObject("btnBrowseGlassBoxLocation.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.btnBrowseGlassBoxLocation.Size = CType(resources.GetObject("btnBrowseGlassBoxLocation.Size"), System.Drawing.Size)
		Me.btnBrowseGlassBoxLocation.TabIndex = CType(resources.GetObject("btnBrowseGlassBoxLocation.TabIndex"), Integer)
		Me.btnBrowseGlassBoxLocation.Text = resources.GetString("btnBrowseGlassBoxLocation.Text")
		Me.btnBrowseGlassBoxLocation.TextAlign = CType(resources.GetObject("btnBrowseGlassBoxLocation.TextAlign"), System.Drawing.ContentAlignment)
		Me.btnBrowseGlassBoxLocation.Visible = CType(resources.GetObject("btnBrowseGlassBoxLocation.Visible"), Boolean)
		'
		'txtGlassBoxLocation
		'
		Me.txtGlassBoxLocation.AccessibleDescription = resources.GetString("txtGlassBoxLocation.AccessibleDescription")
		Me.txtGlassBoxLocation.AccessibleName = resources.GetString("txtGlassBoxLocation.AccessibleName")
		Me.txtGlassBoxLocation.Anchor = CType(resources.GetObject("txtGlassBoxLocation.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.txtGlassBoxLocation.AutoSize = CType(resources.GetObject("txtGlassBoxLocation.AutoSize"), Boolean)
		Me.txtGlassBoxLocation.BackColor = System.Drawing.SystemColors.InactiveBorder
		Me.txtGlassBoxLocation.BackgroundImage = CType(resources.GetObject("txtGlassBoxLocation.BackgroundImage"), System.Drawing.Image)
		Me.txtGlassBoxLocation.Dock = CType(resources.GetObject("txtGlassBoxLocation.Dock"), System.Windows.Forms.DockStyle)
		Me.txtGlassBoxLocation.Enabled = CType(resources.GetObject("txtGlassBoxLocation.Enabled"), Boolean)
		Me.txtGlassBoxLocation.Font = CType(resources.GetObject("txtGlassBoxLocation.Font"), System.Drawing.Font)
		Me.txtGlassBoxLocation.ImeMode = CType(resources.GetObject("txtGlassBoxLocation.ImeMode"), System.Windows.Forms.ImeMode)
		Me.txtGlassBoxLocation.Location = CType(resources.GetObject("txtGlassBoxLocation.Location"), System.Drawing.Point)
		Me.txtGlassBoxLocation.MaxLength = CType(resources.GetObject("txtGlassBoxLocation.MaxLength"), Integer)
		Me.txtGlassBoxLocation.Multiline = CType(resources.GetObject("txtGlassBoxLocation.Multiline"), Boolean)
		Me.txtGlassBoxLocation.Name = "txtGlassBoxLocation"
		Me.txtGlassBoxLocation.PasswordChar = CType(resources.GetObject("txtGlassBoxLocation.PasswordChar"), Char)
		Me.txtGlassBoxLocation.ReadOnly = True
		Me.txtGlassBoxLocation.RightToLeft = CType(resources.GetObject("txtGlassBoxLocation.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.txtGlassBoxLocation.ScrollBars = CType(resources.GetObject("txtGlassBoxLocation.ScrollBars"), System.Windows.Forms.ScrollBars)
		Me.txtGlassBoxLocation.Size = CType(resources.GetObject("txtGlassBoxLocation.Size"), System.Drawing.Size)
		Me.txtGlassBoxLocation.TabIndex = CType(resources.GetObject("txtGlassBoxLocation.TabIndex"), Integer)
		Me.txtGlassBoxLocation.Text = resources.GetString("txtGlassBoxLocation.Text")
		Me.txtGlassBoxLocation.TextAlign = CType(resources.GetObject("txtGlassBoxLocation.TextAlign"), System.Windows.Forms.HorizontalAlignment)
		Me.txtGlassBoxLocation.Visible = CType(resources.GetObject("txtGlassBoxLocation.Visible"), Boolean)
		Me.txtGlassBoxLocation.WordWrap = CType(resources.GetObject("txtGlassBoxLocation.WordWrap"), Boolean)
		'
		'chkGlassBox
		'
		Me.chkGlassBox.AccessibleDescription = resources.GetString("chkGlassBox.AccessibleDescription")
		Me.chkGlassBox.AccessibleName = resources.GetString("chkGlassBox.AccessibleName")
		Me.chkGlassBox.Anchor = CType(resources.GetObject("chkGlassBox.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.chkGlassBox.Appearance = CType(resources.GetObject("chkGlassBox.Appearance"), System.Windows.Forms.Appearance)
		Me.chkGlassBox.BackgroundImage = CType(resources.GetObject("chkGlassBox.BackgroundImage"), System.Drawing.Image)
		Me.chkGlassBox.CheckAlign = CType(resources.GetObject("chkGlassBox.CheckAlign"), System.Drawing.ContentAlignment)
		Me.chkGlassBox.Dock = CType(resources.GetObject("chkGlassBox.Dock"), System.Windows.Forms.DockStyle)
		Me.chkGlassBox.Enabled = CType(resources.GetObject("chkGlassBox.Enabled"), Boolean)
		Me.chkGlassBox.FlatStyle = CType(resources.GetObject("chkGlassBox.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.chkGlassBox.Font = CType(resources.GetObject("chkGlassBox.Font"), System.Drawing.Font)
		Me.chkGlassBox.Image = CType(resources.GetObject("chkGlassBox.Image"), System.Drawing.Image)
		Me.chkGlassBox.ImageAlign = CType(resources.GetObject("chkGlassBox.ImageAlign"), System.Drawing.ContentAlignment)
		Me.chkGlassBox.ImageIndex = CType(resources.GetObject("chkGlassBox.ImageIndex"), Integer)
		Me.chkGlassBox.ImeMode = CType(resources.GetObject("chkGlassBox.ImeMode"), System.Windows.Forms.ImeMode)
		Me.chkGlassBox.Location = CType(resources.GetObject("chkGlassBox.Location"), System.Drawing.Point)
		Me.chkGlassBox.Name = "chkGlassBox"
		Me.chkGlassBox.RightToLeft = CType(resources.GetObject("chkGlassBox.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.chkGlassBox.Size = CType(resources.GetObject("chkGlassBox.Size"), System.Drawing.Size)
		Me.chkGlassBox.TabIndex = CType(resources.GetObject("chkGlassBox.TabIndex"), Integer)
		Me.chkGlassBox.Text = resources.GetString("chkGlassBox.Text")
		Me.chkGlassBox.TextAlign = CType(resources.GetObject("chkGlassBox.TextAlign"), System.Drawing.ContentAlignment)
		Me.chkGlassBox.Visible = CType(resources.GetObject("chkGlassBox.Visible"), Boolean)
		'
		'cboVariant
		'
		Me.cboVariant.AccessibleDescription = resources.GetString("cboVariant.AccessibleDescription")
		Me.cboVariant.AccessibleName = resources.GetString("cboVariant.AccessibleName")
		Me.cboVariant.Anchor = CType(resources.GetObject("cboVariant.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.cboVariant.BackgroundImage = CType(resources.GetObject("cboVariant.BackgroundImage"), System.Drawing.Image)
		Me.cboVariant.Dock = CType(resources.GetObject("cboVariant.Dock"), System.Windows.Forms.DockStyle)
		Me.cboVariant.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboVariant.Enabled = CType(resources.GetObject("cboVariant.Enabled"), Boolean)
		Me.cboVariant.Font = CType(resources.GetObject("cboVariant.Font"), System.Drawing.Font)
		Me.cboVariant.ImeMode = CType(resources.GetObject("cboVariant.ImeMode"), System.Windows.Forms.ImeMode)
		Me.cboVariant.IntegralHeight = CType(resources.GetObject("cboVariant.IntegralHeight"), Boolean)
		Me.cboVariant.ItemHeight = CType(resources.GetObject("cboVariant.ItemHeight"), Integer)
		Me.cboVariant.Location = CType(resources.GetObject("cboVariant.Location"), System.Drawing.Point)
		Me.cboVariant.MaxDropDownItems = CType(resources.GetObject("cboVariant.MaxDropDownItems"), Integer)
		Me.cboVariant.MaxLength = CType(resources.GetObject("cboVariant.MaxLength"), Integer)
		Me.cboVariant.Name = "cboVariant"
		Me.cboVariant.RightToLeft = CType(resources.GetObject("cboVariant.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.cboVariant.Size = CType(resources.GetObject("cboVariant.Size"), System.Drawing.Size)
		Me.cboVariant.TabIndex = CType(resources.GetObject("cboVariant.TabIndex"), Integer)
		Me.cboVariant.Text = resources.GetString("cboVariant.Text")
		Me.cboVariant.Visible = CType(resources.GetObject("cboVariant.Visible"), Boolean)
		'
		'cboBase
		'
		Me.cboBase.AccessibleDescription = resources.GetString("cboBase.AccessibleDescription")
		Me.cboBase.AccessibleName = resources.GetString("cboBase.AccessibleName")
		Me.cboBase.Anchor = CType(resources.GetObject("cboBase.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.cboBase.BackgroundImage = CType(resources.GetObject("cboBase.BackgroundImage"), System.Drawing.Image)
		Me.cboBase.Dock = CType(resources.GetObject("cboBase.Dock"), System.Windows.Forms.DockStyle)
		Me.cboBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboBase.Enabled = CType(resources.GetObject("cboBase.Enabled"), Boolean)
		Me.cboBase.Font = CType(resources.GetObject("cboBase.Font"), System.Drawing.Font)
		Me.cboBase.ImeMode = CType(resources.GetObject("cboBase.ImeMode"), System.Windows.Forms.ImeMode)
		Me.cboBase.IntegralHeight = CType(resources.GetObject("cboBase.IntegralHeight"), Boolean)
		Me.cboBase.ItemHeight = CType(resources.GetObject("cboBase.ItemHeight"), Integer)
		Me.cboBase.Location = CType(resources.GetObject("cboBase.Location"), System.Drawing.Point)
		Me.cboBase.MaxDropDownItems = CType(resources.GetObject("cboBase.MaxDropDownItems"), Integer)
		Me.cboBase.MaxLength = CType(resources.GetObject("cboBase.MaxLength"), Integer)
		Me.cboBase.Name = "cboBase"
		Me.cboBase.RightToLeft = CType(resources.GetObject("cboBase.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.cboBase.Size = CType(resources.GetObject("cboBase.Size"), System.Drawing.Size)
		Me.cboBase.TabIndex = CType(resources.GetObject("cboBase.TabIndex"), Integer)
		Me.cboBase.Text = resources.GetString("cboBase.Text")
		Me.cboBase.Visible = CType(resources.GetObject("cboBase.Visible"), Boolean)
		'
		'OpenFileDialog1
		'
		Me.OpenFileDialog1.Filter = resources.GetString("OpenFileDialog1.Filter")
		Me.OpenFileDialog1.Title = resources.GetString("OpenFileDialog1.Title")
		'
		'lblMRSFile
		'
		Me.lblMRSFile.AccessibleDescription = resources.GetString("lblMRSFile.AccessibleDescription")
		Me.lblMRSFile.AccessibleName = resources.GetString("lblMRSFile.AccessibleName")
		Me.lblMRSFile.Anchor = CType(resources.GetObject("lblMRSFile.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.lblMRSFile.AutoSize = CType(resources.GetObject("lblMRSFile.AutoSize"), Boolean)
		Me.lblMRSFile.Dock = CType(resources.GetObject("lblMRSFile.Dock"), System.Windows.Forms.DockStyle)
		Me.lblMRSFile.Enabled = CType(resources.GetObject("lblMRSFile.Enabled"), Boolean)
		Me.lblMRSFile.Font = CType(resources.GetObject("lblMRSFile.Font"), System.Drawing.Font)
		Me.lblMRSFile.Image = CType(resources.GetObject("lblMRSFile.Image"), System.Drawing.Image)
		Me.lblMRSFile.ImageAlign = CType(resources.GetObject("lblMRSFile.ImageAlign"), System.Drawing.ContentAlignment)
		Me.lblMRSFile.ImageIndex = CType(resources.GetObject("lblMRSFile.ImageIndex"), Integer)
		Me.lblMRSFile.ImeMode = CType(resources.GetObject("lblMRSFile.ImeMode"), System.Windows.Forms.ImeMode)
		Me.lblMRSFile.Location = CType(resources.GetObject("lblMRSFile.Location"), System.Drawing.Point)
		Me.lblMRSFile.Name = "lblMRSFile"
		Me.lblMRSFile.RightToLeft = CType(resources.GetObject("lblMRSFile.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.lblMRSFile.Size = CType(resources.GetObject("lblMRSFile.Size"), System.Drawing.Size)
		Me.lblMRSFile.TabIndex = CType(resources.GetObject("lblMRSFile.TabIndex"), Integer)
		Me.lblMRSFile.Text = resources.GetString("lblMRSFile.Text")
		Me.lblMRSFile.TextAlign = CType(resources.GetObject("lblMRSFile.TextAlign"), System.Drawing.ContentAlignment)
		Me.lblMRSFile.Visible = CType(resources.GetObject("lblMRSFile.Visible"), Boolean)
		'
		'btnBrowseMRSFile
		'
		Me.btnBrowseMRSFile.AccessibleDescription = resources.GetString("btnBrowseMRSFile.AccessibleDescription")
		Me.btnBrowseMRSFile.AccessibleName = resources.GetString("btnBrowseMRSFile.AccessibleName")
		Me.btnBrowseMRSFile.Anchor = CType(resources.GetObject("btnBrowseMRSFile.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.btnBrowseMRSFile.BackgroundImage = CType(resources.GetObject("btnBrowseMRSFile.BackgroundImage"), System.Drawing.Image)
		Me.btnBrowseMRSFile.Dock = CType(resources.GetObject("btnBrowseMRSFile.Dock"), System.Windows.Forms.DockStyle)
		Me.btnBrowseMRSFile.Enabled = CType(resources.GetObject("btnBrowseMRSFile.Enabled"), Boolean)
		Me.btnBrowseMRSFile.FlatStyle = CType(resources.GetObject("btnBrowseMRSFile.FlatStyle"), System.Windows.Forms.FlatStyle)
		Me.btnBrowseMRSFile.Font = CType(resources.GetObject("btnBrowseMRSFile.Font"), System.Drawing.Font)
		Me.btnBrowseMRSFile.Image = CType(resources.GetObject("btnBrowseMRSFile.Image"), System.Drawing.Image)
		Me.btnBrowseMRSFile.ImageAlign = CType(resources.GetObject("btnBrowseMRSFile.ImageAlign"), System.Drawing.ContentAlignment)
		Me.btnBrowseMRSFile.ImageIndex = CType(resources.GetObject("btnBrowseMRSFile.ImageIndex"), Integer)
		Me.btnBrowseMRSFile.ImeMode = CType(resources.GetObject("btnBrowseMRSFile.ImeMode"), System.Windows.Forms.ImeMode)
		Me.btnBrowseMRSFile.Location = CType(resources.GetObject("btnBrowseMRSFile.Location"), System.Drawing.Point)
		Me.btnBrowseMRSFile.Name = "btnBrowseMRSFile"
		Me.btnBrowseMRSFile.RightToLeft = CType(resources.GetObject("btnBrowseMRSFile.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.btnBrowseMRSFile.Size = CType(resources.GetObject("btnBrowseMRSFile.Size"), System.Drawing.Size)
		Me.btnBrowseMRSFile.TabIndex = CType(resources.GetObject("btnBrowseMRSFile.TabIndex"), Integer)
		Me.btnBrowseMRSFile.Text = resources.GetString("btnBrowseMRSFile.Text")
		Me.btnBrowseMRSFile.TextAlign = CType(resources.GetObject("btnBrowseMRSFile.TextAlign"), System.Drawing.ContentAlignment)
		Me.btnBrowseMRSFile.Visible = CType(resources.GetObject("btnBrowseMRSFile.Visible"), Boolean)
		'
		'txtMRSFileLocation
		'
		Me.txtMRSFileLocation.AccessibleDescription = resources.GetString("txtMRSFileLocation.AccessibleDescription")
		Me.txtMRSFileLocation.AccessibleName = resources.GetString("txtMRSFileLocation.AccessibleName")
		Me.txtMRSFileLocation.Anchor = CType(resources.GetObject("txtMRSFileLocation.Anchor"), System.Windows.Forms.AnchorStyles)
		Me.txtMRSFileLocation.AutoSize = CType(resources.GetObject("txtMRSFileLocation.AutoSize"), Boolean)
		Me.txtMRSFileLocation.BackColor = System.Drawing.SystemColors.InactiveBorder
		Me.txtMRSFileLocation.BackgroundImage = CType(resources.GetObject("txtMRSFileLocation.BackgroundImage"), System.Drawing.Image)
		Me.txtMRSFileLocation.Dock = CType(resources.GetObject("txtMRSFileLocation.Dock"), System.Windows.Forms.DockStyle)
		Me.txtMRSFileLocation.Enabled = CType(resources.GetObject("txtMRSFileLocation.Enabled"), Boolean)
		Me.txtMRSFileLocation.Font = CType(resources.GetObject("txtMRSFileLocation.Font"), System.Drawing.Font)
		Me.txtMRSFileLocation.ImeMode = CType(resources.GetObject("txtMRSFileLocation.ImeMode"), System.Windows.Forms.ImeMode)
		Me.txtMRSFileLocation.Location = CType(resources.GetObject("txtMRSFileLocation.Location"), System.Drawing.Point)
		Me.txtMRSFileLocation.MaxLength = CType(resources.GetObject("txtMRSFileLocation.MaxLength"), Integer)
		Me.txtMRSFileLocation.Multiline = CType(resources.GetObject("txtMRSFileLocation.Multiline"), Boolean)
		Me.txtMRSFileLocation.Name = "txtMRSFileLocation"
		Me.txtMRSFileLocation.PasswordChar = CType(resources.GetObject("txtMRSFileLocation.PasswordChar"), Char)
		Me.txtMRSFileLocation.ReadOnly = True
		Me.txtMRSFileLocation.RightToLeft = CType(resources.GetObject("txtMRSFileLocation.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.txtMRSFileLocation.ScrollBars = CType(resources.GetObject("txtMRSFileLocation.ScrollBars"), System.Windows.Forms.ScrollBars)
		Me.txtMRSFileLocation.Size = CType(resources.GetObject("txtMRSFileLocation.Size"), System.Drawing.Size)
		Me.txtMRSFileLocation.TabIndex = CType(resources.GetObject("txtMRSFileLocation.TabIndex"), Integer)
		Me.txtMRSFileLocation.Text = resources.GetString("txtMRSFileLocation.Text")
		Me.txtMRSFileLocation.TextAlign = CType(resources.GetObject("txtMRSFileLocation.TextAlign"), System.Windows.Forms.HorizontalAlignment)
		Me.txtMRSFileLocation.Visible = CType(resources.GetObject("txtMRSFileLocation.Visible"), Boolean)
		Me.txtMRSFileLocation.WordWrap = CType(resources.GetObject("txtMRSFileLocation.WordWrap"), Boolean)
		'
		'NewSimulation
		'
		Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
		Me.AccessibleName = resources.GetString("$this.AccessibleName")
		Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
		Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
		Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
		Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
		Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
		Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
		Me.Controls.Add(Me.lblMRSFile)
		Me.Controls.Add(Me.btnBrowseMRSFile)
		Me.Controls.Add(Me.txtMRSFileLocation)
		Me.Controls.Add(Me.txtGlassBoxLocation)
		Me.Controls.Add(Me.chkRunVariant)
		Me.Controls.Add(Me.btnBrowseGlassBoxLocation)
		Me.Controls.Add(Me.chkGlassBox)
		Me.Controls.Add(Me.cboVariant)
		Me.Controls.Add(Me.cboBase)
		Me.Controls.Add(Me.chkRunBase)
		Me.Controls.Add(Me.cboFileName)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.chkDeflated)
		Me.Controls.Add(Me.lblSelect)
		Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
		Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
		Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
		Me.MaximizeBox = False
		Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
		Me.MinimizeBox = False
		Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
		Me.Name = "NewSimulation"
		Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
		Me.ShowInTaskbar = False
		Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
		Me.Text = resources.GetString("$this.Text")
		Me.ResumeLayout(False)

	End Sub
End Class
