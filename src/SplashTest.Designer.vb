Partial Public Class SplashTest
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
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents lblCatalogue As System.Windows.Forms.Label
	Friend WithEvents lblCatalogueLabel As System.Windows.Forms.Label
	Friend WithEvents lblVisualSPSMVersion As System.Windows.Forms.Label
	Friend WithEvents lblVisualSPSMVersionLabel As System.Windows.Forms.Label
	Friend WithEvents lblSPSDMVersion As System.Windows.Forms.Label
	Friend WithEvents lblSPSDMVersionLabel As System.Windows.Forms.Label
	Friend WithEvents lblCopyright As System.Windows.Forms.Label
	Friend WithEvents lblDisclaimer2 As System.Windows.Forms.Label
	Friend WithEvents lblDisclaimer1 As System.Windows.Forms.Label
    Friend WithEvents lnklblLicence As System.Windows.Forms.LinkLabel
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents btnClose As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SplashTest))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblCatalogue = New System.Windows.Forms.Label
        Me.lblCatalogueLabel = New System.Windows.Forms.Label
        Me.lblVisualSPSMVersion = New System.Windows.Forms.Label
        Me.lblVisualSPSMVersionLabel = New System.Windows.Forms.Label
        Me.lblSPSDMVersion = New System.Windows.Forms.Label
        Me.lblSPSDMVersionLabel = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.lblDisclaimer2 = New System.Windows.Forms.Label
        Me.lblDisclaimer1 = New System.Windows.Forms.Label
        Me.lnklblLicence = New System.Windows.Forms.LinkLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.AccessibleDescription = resources.GetString("PictureBox1.AccessibleDescription")
        Me.PictureBox1.AccessibleName = resources.GetString("PictureBox1.AccessibleName")
        Me.PictureBox1.Anchor = CType(resources.GetObject("PictureBox1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.Dock = CType(resources.GetObject("PictureBox1.Dock"), System.Windows.Forms.DockStyle)
        Me.PictureBox1.Enabled = CType(resources.GetObject("PictureBox1.Enabled"), Boolean)
        Me.PictureBox1.Font = CType(resources.GetObject("PictureBox1.Font"), System.Drawing.Font)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = CType(resources.GetObject("PictureBox1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.PictureBox1.Location = CType(resources.GetObject("PictureBox1.Location"), System.Drawing.Point)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.RightToLeft = CType(resources.GetObject("PictureBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.PictureBox1.Size = CType(resources.GetObject("PictureBox1.Size"), System.Drawing.Size)
        Me.PictureBox1.SizeMode = CType(resources.GetObject("PictureBox1.SizeMode"), System.Windows.Forms.PictureBoxSizeMode)
        Me.PictureBox1.TabIndex = CType(resources.GetObject("PictureBox1.TabIndex"), Integer)
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Text = resources.GetString("PictureBox1.Text")
        Me.PictureBox1.Visible = CType(resources.GetObject("PictureBox1.Visible"), Boolean)
        '
        'lblCatalogue
        '
        Me.lblCatalogue.AccessibleDescription = resources.GetString("lblCatalogue.AccessibleDescription")
        Me.lblCatalogue.AccessibleName = resources.GetString("lblCatalogue.AccessibleName")
        Me.lblCatalogue.Anchor = CType(resources.GetObject("lblCatalogue.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblCatalogue.AutoSize = CType(resources.GetObject("lblCatalogue.AutoSize"), Boolean)
        Me.lblCatalogue.Dock = CType(resources.GetObject("lblCatalogue.Dock"), System.Windows.Forms.DockStyle)
        Me.lblCatalogue.Enabled = CType(resources.GetObject("lblCatalogue.Enabled"), Boolean)
        Me.lblCatalogue.Font = CType(resources.GetObject("lblCatalogue.Font"), System.Drawing.Font)
        Me.lblCatalogue.Image = CType(resources.GetObject("lblCatalogue.Image"), System.Drawing.Image)
        Me.lblCatalogue.ImageAlign = CType(resources.GetObject("lblCatalogue.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblCatalogue.ImageIndex = CType(resources.GetObject("lblCatalogue.ImageIndex"), Integer)
        Me.lblCatalogue.ImeMode = CType(resources.GetObject("lblCatalogue.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblCatalogue.Location = CType(resources.GetObject("lblCatalogue.Location"), System.Drawing.Point)
        Me.lblCatalogue.Name = "lblCatalogue"
        Me.lblCatalogue.RightToLeft = CType(resources.GetObject("lblCatalogue.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblCatalogue.Size = CType(resources.GetObject("lblCatalogue.Size"), System.Drawing.Size)
        Me.lblCatalogue.TabIndex = CType(resources.GetObject("lblCatalogue.TabIndex"), Integer)
        Me.lblCatalogue.Text = resources.GetString("lblCatalogue.Text")
        Me.lblCatalogue.TextAlign = CType(resources.GetObject("lblCatalogue.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblCatalogue.Visible = CType(resources.GetObject("lblCatalogue.Visible"), Boolean)
        '
        'lblCatalogueLabel
        '
        Me.lblCatalogueLabel.AccessibleDescription = resources.GetString("lblCatalogueLabel.AccessibleDescription")
        Me.lblCatalogueLabel.AccessibleName = resources.GetString("lblCatalogueLabel.AccessibleName")
        Me.lblCatalogueLabel.Anchor = CType(resources.GetObject("lblCatalogueLabel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblCatalogueLabel.AutoSize = CType(resources.GetObject("lblCatalogueLabel.AutoSize"), Boolean)
        Me.lblCatalogueLabel.Dock = CType(resources.GetObject("lblCatalogueLabel.Dock"), System.Windows.Forms.DockStyle)
        Me.lblCatalogueLabel.Enabled = CType(resources.GetObject("lblCatalogueLabel.Enabled"), Boolean)
        Me.lblCatalogueLabel.Font = CType(resources.GetObject("lblCatalogueLabel.Font"), System.Drawing.Font)
        Me.lblCatalogueLabel.Image = CType(resources.GetObject("lblCatalogueLabel.Image"), System.Drawing.Image)
        Me.lblCatalogueLabel.ImageAlign = CType(resources.GetObject("lblCatalogueLabel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblCatalogueLabel.ImageIndex = CType(resources.GetObject("lblCatalogueLabel.ImageIndex"), Integer)
        Me.lblCatalogueLabel.ImeMode = CType(resources.GetObject("lblCatalogueLabel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblCatalogueLabel.Location = CType(resources.GetObject("lblCatalogueLabel.Location"), System.Drawing.Point)
        Me.lblCatalogueLabel.Name = "lblCatalogueLabel"
        Me.lblCatalogueLabel.RightToLeft = CType(resources.GetObject("lblCatalogueLabel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblCatalogueLabel.Size = CType(resources.GetObject("lblCatalogueLabel.Size"), System.Drawing.Size)
        Me.lblCatalogueLabel.TabIndex = CType(resources.GetObject("lblCatalogueLabel.TabIndex"), Integer)
        Me.lblCatalogueLabel.Text = resources.GetString("lblCatalogueLabel.Text")
        Me.lblCatalogueLabel.TextAlign = CType(resources.GetObject("lblCatalogueLabel.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblCatalogueLabel.Visible = CType(resources.GetObject("lblCatalogueLabel.Visible"), Boolean)
        '
        'lblVisualSPSMVersion
        '
        Me.lblVisualSPSMVersion.AccessibleDescription = resources.GetString("lblVisualSPSMVersion.AccessibleDescription")
        Me.lblVisualSPSMVersion.AccessibleName = resources.GetString("lblVisualSPSMVersion.AccessibleName")
        Me.lblVisualSPSMVersion.Anchor = CType(resources.GetObject("lblVisualSPSMVersion.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblVisualSPSMVersion.AutoSize = CType(resources.GetObject("lblVisualSPSMVersion.AutoSize"), Boolean)
        Me.lblVisualSPSMVersion.Dock = CType(resources.GetObject("lblVisualSPSMVersion.Dock"), System.Windows.Forms.DockStyle)
        Me.lblVisualSPSMVersion.Enabled = CType(resources.GetObject("lblVisualSPSMVersion.Enabled"), Boolean)
        Me.lblVisualSPSMVersion.Font = CType(resources.GetObject("lblVisualSPSMVersion.Font"), System.Drawing.Font)
        Me.lblVisualSPSMVersion.Image = CType(resources.GetObject("lblVisualSPSMVersion.Image"), System.Drawing.Image)
        Me.lblVisualSPSMVersion.ImageAlign = CType(resources.GetObject("lblVisualSPSMVersion.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblVisualSPSMVersion.ImageIndex = CType(resources.GetObject("lblVisualSPSMVersion.ImageIndex"), Integer)
        Me.lblVisualSPSMVersion.ImeMode = CType(resources.GetObject("lblVisualSPSMVersion.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblVisualSPSMVersion.Location = CType(resources.GetObject("lblVisualSPSMVersion.Location"), System.Drawing.Point)
        Me.lblVisualSPSMVersion.Name = "lblVisualSPSMVersion"
        Me.lblVisualSPSMVersion.RightToLeft = CType(resources.GetObject("lblVisualSPSMVersion.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblVisualSPSMVersion.Size = CType(resources.GetObject("lblVisualSPSMVersion.Size"), System.Drawing.Size)
        Me.lblVisualSPSMVersion.TabIndex = CType(resources.GetObject("lblVisualSPSMVersion.TabIndex"), Integer)
        Me.lblVisualSPSMVersion.Text = resources.GetString("lblVisualSPSMVersion.Text")
        Me.lblVisualSPSMVersion.TextAlign = CType(resources.GetObject("lblVisualSPSMVersion.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblVisualSPSMVersion.Visible = CType(resources.GetObject("lblVisualSPSMVersion.Visible"), Boolean)
        '
        'lblVisualSPSMVersionLabel
        '
        Me.lblVisualSPSMVersionLabel.AccessibleDescription = resources.GetString("lblVisualSPSMVersionLabel.AccessibleDescription")
        Me.lblVisualSPSMVersionLabel.AccessibleName = resources.GetString("lblVisualSPSMVersionLabel.AccessibleName")
        Me.lblVisualSPSMVersionLabel.Anchor = CType(resources.GetObject("lblVisualSPSMVersionLabel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblVisualSPSMVersionLabel.AutoSize = CType(resources.GetObject("lblVisualSPSMVersionLabel.AutoSize"), Boolean)
        Me.lblVisualSPSMVersionLabel.Dock = CType(resources.GetObject("lblVisualSPSMVersionLabel.Dock"), System.Windows.Forms.DockStyle)
        Me.lblVisualSPSMVersionLabel.Enabled = CType(resources.GetObject("lblVisualSPSMVersionLabel.Enabled"), Boolean)
        Me.lblVisualSPSMVersionLabel.Font = CType(resources.GetObject("lblVisualSPSMVersionLabel.Font"), System.Drawing.Font)
        Me.lblVisualSPSMVersionLabel.Image = CType(resources.GetObject("lblVisualSPSMVersionLabel.Image"), System.Drawing.Image)
        Me.lblVisualSPSMVersionLabel.ImageAlign = CType(resources.GetObject("lblVisualSPSMVersionLabel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblVisualSPSMVersionLabel.ImageIndex = CType(resources.GetObject("lblVisualSPSMVersionLabel.ImageIndex"), Integer)
        Me.lblVisualSPSMVersionLabel.ImeMode = CType(resources.GetObject("lblVisualSPSMVersionLabel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblVisualSPSMVersionLabel.Location = CType(resources.GetObject("lblVisualSPSMVersionLabel.Location"), System.Drawing.Point)
        Me.lblVisualSPSMVersionLabel.Name = "lblVisualSPSMVersionLabel"
        Me.lblVisualSPSMVersionLabel.RightToLeft = CType(resources.GetObject("lblVisualSPSMVersionLabel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblVisualSPSMVersionLabel.Size = CType(resources.GetObject("lblVisualSPSMVersionLabel.Size"), System.Drawing.Size)
        Me.lblVisualSPSMVersionLabel.TabIndex = CType(resources.GetObject("lblVisualSPSMVersionLabel.TabIndex"), Integer)
        Me.lblVisualSPSMVersionLabel.Text = resources.GetString("lblVisualSPSMVersionLabel.Text")
        Me.lblVisualSPSMVersionLabel.TextAlign = CType(resources.GetObject("lblVisualSPSMVersionLabel.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblVisualSPSMVersionLabel.Visible = CType(resources.GetObject("lblVisualSPSMVersionLabel.Visible"), Boolean)
        '
        'lblSPSDMVersion
        '
        Me.lblSPSDMVersion.AccessibleDescription = resources.GetString("lblSPSDMVersion.AccessibleDescription")
        Me.lblSPSDMVersion.AccessibleName = resources.GetString("lblSPSDMVersion.AccessibleName")
        Me.lblSPSDMVersion.Anchor = CType(resources.GetObject("lblSPSDMVersion.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblSPSDMVersion.AutoSize = CType(resources.GetObject("lblSPSDMVersion.AutoSize"), Boolean)
        Me.lblSPSDMVersion.Dock = CType(resources.GetObject("lblSPSDMVersion.Dock"), System.Windows.Forms.DockStyle)
        Me.lblSPSDMVersion.Enabled = CType(resources.GetObject("lblSPSDMVersion.Enabled"), Boolean)
        Me.lblSPSDMVersion.Font = CType(resources.GetObject("lblSPSDMVersion.Font"), System.Drawing.Font)
        Me.lblSPSDMVersion.Image = CType(resources.GetObject("lblSPSDMVersion.Image"), System.Drawing.Image)
        Me.lblSPSDMVersion.ImageAlign = CType(resources.GetObject("lblSPSDMVersion.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblSPSDMVersion.ImageIndex = CType(resources.GetObject("lblSPSDMVersion.ImageIndex"), Integer)
        Me.lblSPSDMVersion.ImeMode = CType(resources.GetObject("lblSPSDMVersion.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblSPSDMVersion.Location = CType(resources.GetObject("lblSPSDMVersion.Location"), System.Drawing.Point)
        Me.lblSPSDMVersion.Name = "lblSPSDMVersion"
        Me.lblSPSDMVersion.RightToLeft = CType(resources.GetObject("lblSPSDMVersion.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblSPSDMVersion.Size = CType(resources.GetObject("lblSPSDMVersion.Size"), System.Drawing.Size)
        Me.lblSPSDMVersion.TabIndex = CType(resources.GetObject("lblSPSDMVersion.TabIndex"), Integer)
        Me.lblSPSDMVersion.Text = resources.GetString("lblSPSDMVersion.Text")
        Me.lblSPSDMVersion.TextAlign = CType(resources.GetObject("lblSPSDMVersion.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblSPSDMVersion.Visible = CType(resources.GetObject("lblSPSDMVersion.Visible"), Boolean)
        '
        'lblSPSDMVersionLabel
        '
        Me.lblSPSDMVersionLabel.AccessibleDescription = resources.GetString("lblSPSDMVersionLabel.AccessibleDescription")
        Me.lblSPSDMVersionLabel.AccessibleName = resources.GetString("lblSPSDMVersionLabel.AccessibleName")
        Me.lblSPSDMVersionLabel.Anchor = CType(resources.GetObject("lblSPSDMVersionLabel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblSPSDMVersionLabel.AutoSize = CType(resources.GetObject("lblSPSDMVersionLabel.AutoSize"), Boolean)
        Me.lblSPSDMVersionLabel.Dock = CType(resources.GetObject("lblSPSDMVersionLabel.Dock"), System.Windows.Forms.DockStyle)
        Me.lblSPSDMVersionLabel.Enabled = CType(resources.GetObject("lblSPSDMVersionLabel.Enabled"), Boolean)
        Me.lblSPSDMVersionLabel.Font = CType(resources.GetObject("lblSPSDMVersionLabel.Font"), System.Drawing.Font)
        Me.lblSPSDMVersionLabel.Image = CType(resources.GetObject("lblSPSDMVersionLabel.Image"), System.Drawing.Image)
        Me.lblSPSDMVersionLabel.ImageAlign = CType(resources.GetObject("lblSPSDMVersionLabel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblSPSDMVersionLabel.ImageIndex = CType(resources.GetObject("lblSPSDMVersionLabel.ImageIndex"), Integer)
        Me.lblSPSDMVersionLabel.ImeMode = CType(resources.GetObject("lblSPSDMVersionLabel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblSPSDMVersionLabel.Location = CType(resources.GetObject("lblSPSDMVersionLabel.Location"), System.Drawing.Point)
        Me.lblSPSDMVersionLabel.Name = "lblSPSDMVersionLabel"
        Me.lblSPSDMVersionLabel.RightToLeft = CType(resources.GetObject("lblSPSDMVersionLabel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblSPSDMVersionLabel.Size = CType(resources.GetObject("lblSPSDMVersionLabel.Size"), System.Drawing.Size)
        Me.lblSPSDMVersionLabel.TabIndex = CType(resources.GetObject("lblSPSDMVersionLabel.TabIndex"), Integer)
        Me.lblSPSDMVersionLabel.Text = resources.GetString("lblSPSDMVersionLabel.Text")
        Me.lblSPSDMVersionLabel.TextAlign = CType(resources.GetObject("lblSPSDMVersionLabel.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblSPSDMVersionLabel.Visible = CType(resources.GetObject("lblSPSDMVersionLabel.Visible"), Boolean)
        '
        'lblCopyright
        '
        Me.lblCopyright.AccessibleDescription = resources.GetString("lblCopyright.AccessibleDescription")
        Me.lblCopyright.AccessibleName = resources.GetString("lblCopyright.AccessibleName")
        Me.lblCopyright.Anchor = CType(resources.GetObject("lblCopyright.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblCopyright.AutoSize = CType(resources.GetObject("lblCopyright.AutoSize"), Boolean)
        Me.lblCopyright.Dock = CType(resources.GetObject("lblCopyright.Dock"), System.Windows.Forms.DockStyle)
        Me.lblCopyright.Enabled = CType(resources.GetObject("lblCopyright.Enabled"), Boolean)
        Me.lblCopyright.Font = CType(resources.GetObject("lblCopyright.Font"), System.Drawing.Font)
        Me.lblCopyright.Image = CType(resources.GetObject("lblCopyright.Image"), System.Drawing.Image)
        Me.lblCopyright.ImageAlign = CType(resources.GetObject("lblCopyright.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblCopyright.ImageIndex = CType(resources.GetObject("lblCopyright.ImageIndex"), Integer)
        Me.lblCopyright.ImeMode = CType(resources.GetObject("lblCopyright.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblCopyright.Location = CType(resources.GetObject("lblCopyright.Location"), System.Drawing.Point)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.RightToLeft = CType(resources.GetObject("lblCopyright.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblCopyright.Size = CType(resources.GetObject("lblCopyright.Size"), System.Drawing.Size)
        Me.lblCopyright.TabIndex = CType(resources.GetObject("lblCopyright.TabIndex"), Integer)
        Me.lblCopyright.Text = resources.GetString("lblCopyright.Text")
        Me.lblCopyright.TextAlign = CType(resources.GetObject("lblCopyright.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblCopyright.Visible = CType(resources.GetObject("lblCopyright.Visible"), Boolean)
        '
        'lblDisclaimer2
        '
        Me.lblDisclaimer2.AccessibleDescription = resources.GetString("lblDisclaimer2.AccessibleDescription")
        Me.lblDisclaimer2.AccessibleName = resources.GetString("lblDisclaimer2.AccessibleName")
        Me.lblDisclaimer2.Anchor = CType(resources.GetObject("lblDisclaimer2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblDisclaimer2.AutoSize = CType(resources.GetObject("lblDisclaimer2.AutoSize"), Boolean)
        Me.lblDisclaimer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDisclaimer2.Dock = CType(resources.GetObject("lblDisclaimer2.Dock"), System.Windows.Forms.DockStyle)
        Me.lblDisclaimer2.Enabled = CType(resources.GetObject("lblDisclaimer2.Enabled"), Boolean)
        Me.lblDisclaimer2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDisclaimer2.Font = CType(resources.GetObject("lblDisclaimer2.Font"), System.Drawing.Font)
        Me.lblDisclaimer2.Image = CType(resources.GetObject("lblDisclaimer2.Image"), System.Drawing.Image)
        Me.lblDisclaimer2.ImageAlign = CType(resources.GetObject("lblDisclaimer2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblDisclaimer2.ImageIndex = CType(resources.GetObject("lblDisclaimer2.ImageIndex"), Integer)
        Me.lblDisclaimer2.ImeMode = CType(resources.GetObject("lblDisclaimer2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblDisclaimer2.Location = CType(resources.GetObject("lblDisclaimer2.Location"), System.Drawing.Point)
        Me.lblDisclaimer2.Name = "lblDisclaimer2"
        Me.lblDisclaimer2.RightToLeft = CType(resources.GetObject("lblDisclaimer2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblDisclaimer2.Size = CType(resources.GetObject("lblDisclaimer2.Size"), System.Drawing.Size)
        Me.lblDisclaimer2.TabIndex = CType(resources.GetObject("lblDisclaimer2.TabIndex"), Integer)
        Me.lblDisclaimer2.Text = resources.GetString("lblDisclaimer2.Text")
        Me.lblDisclaimer2.TextAlign = CType(resources.GetObject("lblDisclaimer2.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblDisclaimer2.Visible = CType(resources.GetObject("lblDisclaimer2.Visible"), Boolean)
        '
        'lblDisclaimer1
        '
        Me.lblDisclaimer1.AccessibleDescription = resources.GetString("lblDisclaimer1.AccessibleDescription")
        Me.lblDisclaimer1.AccessibleName = resources.GetString("lblDisclaimer1.AccessibleName")
        Me.lblDisclaimer1.Anchor = CType(resources.GetObject("lblDisclaimer1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblDisclaimer1.AutoSize = CType(resources.GetObject("lblDisclaimer1.AutoSize"), Boolean)
        Me.lblDisclaimer1.Dock = CType(resources.GetObject("lblDisclaimer1.Dock"), System.Windows.Forms.DockStyle)
        Me.lblDisclaimer1.Enabled = CType(resources.GetObject("lblDisclaimer1.Enabled"), Boolean)
        Me.lblDisclaimer1.Font = CType(resources.GetObject("lblDisclaimer1.Font"), System.Drawing.Font)
        Me.lblDisclaimer1.Image = CType(resources.GetObject("lblDisclaimer1.Image"), System.Drawing.Image)
        Me.lblDisclaimer1.ImageAlign = CType(resources.GetObject("lblDisclaimer1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblDisclaimer1.ImageIndex = CType(resources.GetObject("lblDisclaimer1.ImageIndex"), Integer)
        Me.lblDisclaimer1.ImeMode = CType(resources.GetObject("lblDisclaimer1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblDisclaimer1.Location = CType(resources.GetObject("lblDisclaimer1.Location"), System.Drawing.Point)
        Me.lblDisclaimer1.Name = "lblDisclaimer1"
        Me.lblDisclaimer1.RightToLeft = CType(resources.GetObject("lblDisclaimer1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblDisclaimer1.Size = CType(resources.GetObject("lblDisclaimer1.Size"), System.Drawing.Size)
        Me.lblDisclaimer1.TabIndex = CType(resources.GetObject("lblDisclaimer1.TabIndex"), Integer)
        Me.lblDisclaimer1.Text = resources.GetString("lblDisclaimer1.Text")
        Me.lblDisclaimer1.TextAlign = CType(resources.GetObject("lblDisclaimer1.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblDisclaimer1.Visible = CType(resources.GetObject("lblDisclaimer1.Visible"), Boolean)
        '
        'lnklblLicence
        '
        Me.lnklblLicence.AccessibleDescription = resources.GetString("lnklblLicence.AccessibleDescription")
        Me.lnklblLicence.AccessibleName = resources.GetString("lnklblLicence.AccessibleName")
        Me.lnklblLicence.Anchor = CType(resources.GetObject("lnklblLicence.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lnklblLicence.AutoSize = CType(resources.GetObject("lnklblLicence.AutoSize"), Boolean)
        Me.lnklblLicence.Dock = CType(resources.GetObject("lnklblLicence.Dock"), System.Windows.Forms.DockStyle)
        Me.lnklblLicence.Enabled = CType(resources.GetObject("lnklblLicence.Enabled"), Boolean)
        Me.lnklblLicence.Font = CType(resources.GetObject("lnklblLicence.Font"), System.Drawing.Font)
        Me.lnklblLicence.Image = CType(resources.GetObject("lnklblLicence.Image"), System.Drawing.Image)
        Me.lnklblLicence.ImageAlign = CType(resources.GetObject("lnklblLicence.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lnklblLicence.ImageIndex = CType(resources.GetObject("lnklblLicence.ImageIndex"), Integer)
        Me.lnklblLicence.ImeMode = CType(resources.GetObject("lnklblLicence.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lnklblLicence.LinkArea = CType(resources.GetObject("lnklblLicence.LinkArea"), System.Windows.Forms.LinkArea)
        Me.lnklblLicence.Location = CType(resources.GetObject("lnklblLicence.Location"), System.Drawing.Point)
        Me.lnklblLicence.Name = "lnklblLicence"
        Me.lnklblLicence.RightToLeft = CType(resources.GetObject("lnklblLicence.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lnklblLicence.Size = CType(resources.GetObject("lnklblLicence.Size"), System.Drawing.Size)
        Me.lnklblLicence.TabIndex = CType(resources.GetObject("lnklblLicence.TabIndex"), Integer)
        Me.lnklblLicence.TabStop = True
        Me.lnklblLicence.Text = resources.GetString("lnklblLicence.Text")
        Me.lnklblLicence.TextAlign = CType(resources.GetObject("lnklblLicence.TextAlign"), System.Drawing.ContentAlignment)
        Me.lnklblLicence.Visible = CType(resources.GetObject("lnklblLicence.Visible"), Boolean)
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = resources.GetString("Panel1.AccessibleDescription")
        Me.Panel1.AccessibleName = resources.GetString("Panel1.AccessibleName")
        Me.Panel1.Anchor = CType(resources.GetObject("Panel1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = CType(resources.GetObject("Panel1.AutoScroll"), Boolean)
        Me.Panel1.AutoScrollMargin = CType(resources.GetObject("Panel1.AutoScrollMargin"), System.Drawing.Size)
        Me.Panel1.AutoScrollMinSize = CType(resources.GetObject("Panel1.AutoScrollMinSize"), System.Drawing.Size)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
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
        'SplashTest
        '
        Me.AcceptButton = Me.btnClose
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CausesValidation = False
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblCatalogue)
        Me.Controls.Add(Me.lblCatalogueLabel)
        Me.Controls.Add(Me.lblVisualSPSMVersion)
        Me.Controls.Add(Me.lblVisualSPSMVersionLabel)
        Me.Controls.Add(Me.lblSPSDMVersion)
        Me.Controls.Add(Me.lblSPSDMVersionLabel)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblDisclaimer2)
        Me.Controls.Add(Me.lblDisclaimer1)
        Me.Controls.Add(Me.lnklblLicence)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnClose)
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
        Me.Name = "SplashTest"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ResumeLayout(False)

    End Sub

End Class
