Partial Class Export
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Export))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnBrowseFolders = New System.Windows.Forms.Button
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.lblFolder = New System.Windows.Forms.Label
        Me.lblStem = New System.Windows.Forms.Label
        Me.txtStem = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.txtTableFile = New System.Windows.Forms.TextBox
        Me.lblTableFile = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkRetainBars = New System.Windows.Forms.CheckBox
        Me.lblRetainBars = New System.Windows.Forms.Label
        Me.chkRetainFormat = New System.Windows.Forms.CheckBox
        Me.lblRetainFormat = New System.Windows.Forms.Label
        Me.chkFrenchSep = New System.Windows.Forms.CheckBox
        Me.lblFrenchSep = New System.Windows.Forms.Label
        Me.chkRestrictTitles = New System.Windows.Forms.CheckBox
        Me.lblRestrictTitles = New System.Windows.Forms.Label
        Me.btnExport = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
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
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnBrowseFolders)
        Me.Panel1.Controls.Add(Me.txtFolder)
        Me.Panel1.Controls.Add(Me.lblFolder)
        Me.Panel1.Controls.Add(Me.lblStem)
        Me.Panel1.Controls.Add(Me.txtStem)
        Me.Panel1.Controls.Add(Me.btnBrowse)
        Me.Panel1.Controls.Add(Me.txtTableFile)
        Me.Panel1.Controls.Add(Me.lblTableFile)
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
        'btnBrowseFolders
        '
        Me.btnBrowseFolders.AccessibleDescription = resources.GetString("btnBrowseFolders.AccessibleDescription")
        Me.btnBrowseFolders.AccessibleName = resources.GetString("btnBrowseFolders.AccessibleName")
        Me.btnBrowseFolders.Anchor = CType(resources.GetObject("btnBrowseFolders.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnBrowseFolders.BackgroundImage = CType(resources.GetObject("btnBrowseFolders.BackgroundImage"), System.Drawing.Image)
        Me.btnBrowseFolders.Dock = CType(resources.GetObject("btnBrowseFolders.Dock"), System.Windows.Forms.DockStyle)
        Me.btnBrowseFolders.Enabled = CType(resources.GetObject("btnBrowseFolders.Enabled"), Boolean)
        Me.btnBrowseFolders.FlatStyle = CType(resources.GetObject("btnBrowseFolders.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnBrowseFolders.Font = CType(resources.GetObject("btnBrowseFolders.Font"), System.Drawing.Font)
        Me.btnBrowseFolders.Image = CType(resources.GetObject("btnBrowseFolders.Image"), System.Drawing.Image)
        Me.btnBrowseFolders.ImageAlign = CType(resources.GetObject("btnBrowseFolders.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnBrowseFolders.ImageIndex = CType(resources.GetObject("btnBrowseFolders.ImageIndex"), Integer)
        Me.btnBrowseFolders.ImeMode = CType(resources.GetObject("btnBrowseFolders.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnBrowseFolders.Location = CType(resources.GetObject("btnBrowseFolders.Location"), System.Drawing.Point)
        Me.btnBrowseFolders.Name = "btnBrowseFolders"
        Me.btnBrowseFolders.RightToLeft = CType(resources.GetObject("btnBrowseFolders.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnBrowseFolders.Size = CType(resources.GetObject("btnBrowseFolders.Size"), System.Drawing.Size)
        Me.btnBrowseFolders.TabIndex = CType(resources.GetObject("btnBrowseFolders.TabIndex"), Integer)
        Me.btnBrowseFolders.Text = resources.GetString("btnBrowseFolders.Text")
        Me.btnBrowseFolders.TextAlign = CType(resources.GetObject("btnBrowseFolders.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnBrowseFolders.Visible = CType(resources.GetObject("btnBrowseFolders.Visible"), Boolean)
        '
        'txtFolder
        '
        Me.txtFolder.AccessibleDescription = resources.GetString("txtFolder.AccessibleDescription")
        Me.txtFolder.AccessibleName = resources.GetString("txtFolder.AccessibleName")
        Me.txtFolder.Anchor = CType(resources.GetObject("txtFolder.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtFolder.AutoSize = CType(resources.GetObject("txtFolder.AutoSize"), Boolean)
        Me.txtFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtFolder.BackgroundImage = CType(resources.GetObject("txtFolder.BackgroundImage"), System.Drawing.Image)
        Me.txtFolder.Dock = CType(resources.GetObject("txtFolder.Dock"), System.Windows.Forms.DockStyle)
        Me.txtFolder.Enabled = CType(resources.GetObject("txtFolder.Enabled"), Boolean)
        Me.txtFolder.Font = CType(resources.GetObject("txtFolder.Font"), System.Drawing.Font)
        Me.txtFolder.ImeMode = CType(resources.GetObject("txtFolder.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtFolder.Location = CType(resources.GetObject("txtFolder.Location"), System.Drawing.Point)
        Me.txtFolder.MaxLength = CType(resources.GetObject("txtFolder.MaxLength"), Integer)
        Me.txtFolder.Multiline = CType(resources.GetObject("txtFolder.Multiline"), Boolean)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.PasswordChar = CType(resources.GetObject("txtFolder.PasswordChar"), Char)
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.RightToLeft = CType(resources.GetObject("txtFolder.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtFolder.ScrollBars = CType(resources.GetObject("txtFolder.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtFolder.Size = CType(resources.GetObject("txtFolder.Size"), System.Drawing.Size)
        Me.txtFolder.TabIndex = CType(resources.GetObject("txtFolder.TabIndex"), Integer)
        Me.txtFolder.Text = resources.GetString("txtFolder.Text")
        Me.txtFolder.TextAlign = CType(resources.GetObject("txtFolder.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtFolder.Visible = CType(resources.GetObject("txtFolder.Visible"), Boolean)
        Me.txtFolder.WordWrap = CType(resources.GetObject("txtFolder.WordWrap"), Boolean)
        '
        'lblFolder
        '
        Me.lblFolder.AccessibleDescription = resources.GetString("lblFolder.AccessibleDescription")
        Me.lblFolder.AccessibleName = resources.GetString("lblFolder.AccessibleName")
        Me.lblFolder.Anchor = CType(resources.GetObject("lblFolder.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblFolder.AutoSize = CType(resources.GetObject("lblFolder.AutoSize"), Boolean)
        Me.lblFolder.Dock = CType(resources.GetObject("lblFolder.Dock"), System.Windows.Forms.DockStyle)
        Me.lblFolder.Enabled = CType(resources.GetObject("lblFolder.Enabled"), Boolean)
        Me.lblFolder.Font = CType(resources.GetObject("lblFolder.Font"), System.Drawing.Font)
        Me.lblFolder.Image = CType(resources.GetObject("lblFolder.Image"), System.Drawing.Image)
        Me.lblFolder.ImageAlign = CType(resources.GetObject("lblFolder.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblFolder.ImageIndex = CType(resources.GetObject("lblFolder.ImageIndex"), Integer)
        Me.lblFolder.ImeMode = CType(resources.GetObject("lblFolder.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblFolder.Location = CType(resources.GetObject("lblFolder.Location"), System.Drawing.Point)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.RightToLeft = CType(resources.GetObject("lblFolder.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblFolder.Size = CType(resources.GetObject("lblFolder.Size"), System.Drawing.Size)
        Me.lblFolder.TabIndex = CType(resources.GetObject("lblFolder.TabIndex"), Integer)
        Me.lblFolder.Text = resources.GetString("lblFolder.Text")
        Me.lblFolder.TextAlign = CType(resources.GetObject("lblFolder.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblFolder.Visible = CType(resources.GetObject("lblFolder.Visible"), Boolean)
        '
        'lblStem
        '
        Me.lblStem.AccessibleDescription = resources.GetString("lblStem.AccessibleDescription")
        Me.lblStem.AccessibleName = resources.GetString("lblStem.AccessibleName")
        Me.lblStem.Anchor = CType(resources.GetObject("lblStem.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblStem.AutoSize = CType(resources.GetObject("lblStem.AutoSize"), Boolean)
        Me.lblStem.Dock = CType(resources.GetObject("lblStem.Dock"), System.Windows.Forms.DockStyle)
        Me.lblStem.Enabled = CType(resources.GetObject("lblStem.Enabled"), Boolean)
        Me.lblStem.Font = CType(resources.GetObject("lblStem.Font"), System.Drawing.Font)
        Me.lblStem.Image = CType(resources.GetObject("lblStem.Image"), System.Drawing.Image)
        Me.lblStem.ImageAlign = CType(resources.GetObject("lblStem.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblStem.ImageIndex = CType(resources.GetObject("lblStem.ImageIndex"), Integer)
        Me.lblStem.ImeMode = CType(resources.GetObject("lblStem.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblStem.Location = CType(resources.GetObject("lblStem.Location"), System.Drawing.Point)
        Me.lblStem.Name = "lblStem"
        Me.lblStem.RightToLeft = CType(resources.GetObject("lblStem.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblStem.Size = CType(resources.GetObject("lblStem.Size"), System.Drawing.Size)
        Me.lblStem.TabIndex = CType(resources.GetObject("lblStem.TabIndex"), Integer)
        Me.lblStem.Text = resources.GetString("lblStem.Text")
        Me.lblStem.TextAlign = CType(resources.GetObject("lblStem.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblStem.Visible = CType(resources.GetObject("lblStem.Visible"), Boolean)
        '
        'txtStem
        '
        Me.txtStem.AccessibleDescription = resources.GetString("txtStem.AccessibleDescription")
        Me.txtStem.AccessibleName = resources.GetString("txtStem.AccessibleName")
        Me.txtStem.Anchor = CType(resources.GetObject("txtStem.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtStem.AutoSize = CType(resources.GetObject("txtStem.AutoSize"), Boolean)
        Me.txtStem.BackgroundImage = CType(resources.GetObject("txtStem.BackgroundImage"), System.Drawing.Image)
        Me.txtStem.Dock = CType(resources.GetObject("txtStem.Dock"), System.Windows.Forms.DockStyle)
        Me.txtStem.Enabled = CType(resources.GetObject("txtStem.Enabled"), Boolean)
        Me.txtStem.Font = CType(resources.GetObject("txtStem.Font"), System.Drawing.Font)
        Me.txtStem.ImeMode = CType(resources.GetObject("txtStem.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtStem.Location = CType(resources.GetObject("txtStem.Location"), System.Drawing.Point)
        Me.txtStem.MaxLength = CType(resources.GetObject("txtStem.MaxLength"), Integer)
        Me.txtStem.Multiline = CType(resources.GetObject("txtStem.Multiline"), Boolean)
        Me.txtStem.Name = "txtStem"
        Me.txtStem.PasswordChar = CType(resources.GetObject("txtStem.PasswordChar"), Char)
        Me.txtStem.RightToLeft = CType(resources.GetObject("txtStem.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtStem.ScrollBars = CType(resources.GetObject("txtStem.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtStem.Size = CType(resources.GetObject("txtStem.Size"), System.Drawing.Size)
        Me.txtStem.TabIndex = CType(resources.GetObject("txtStem.TabIndex"), Integer)
        Me.txtStem.Text = resources.GetString("txtStem.Text")
        Me.txtStem.TextAlign = CType(resources.GetObject("txtStem.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtStem.Visible = CType(resources.GetObject("txtStem.Visible"), Boolean)
        Me.txtStem.WordWrap = CType(resources.GetObject("txtStem.WordWrap"), Boolean)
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
        'txtTableFile
        '
        Me.txtTableFile.AccessibleDescription = resources.GetString("txtTableFile.AccessibleDescription")
        Me.txtTableFile.AccessibleName = resources.GetString("txtTableFile.AccessibleName")
        Me.txtTableFile.Anchor = CType(resources.GetObject("txtTableFile.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtTableFile.AutoSize = CType(resources.GetObject("txtTableFile.AutoSize"), Boolean)
        Me.txtTableFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtTableFile.BackgroundImage = CType(resources.GetObject("txtTableFile.BackgroundImage"), System.Drawing.Image)
        Me.txtTableFile.Dock = CType(resources.GetObject("txtTableFile.Dock"), System.Windows.Forms.DockStyle)
        Me.txtTableFile.Enabled = CType(resources.GetObject("txtTableFile.Enabled"), Boolean)
        Me.txtTableFile.Font = CType(resources.GetObject("txtTableFile.Font"), System.Drawing.Font)
        Me.txtTableFile.ImeMode = CType(resources.GetObject("txtTableFile.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtTableFile.Location = CType(resources.GetObject("txtTableFile.Location"), System.Drawing.Point)
        Me.txtTableFile.MaxLength = CType(resources.GetObject("txtTableFile.MaxLength"), Integer)
        Me.txtTableFile.Multiline = CType(resources.GetObject("txtTableFile.Multiline"), Boolean)
        Me.txtTableFile.Name = "txtTableFile"
        Me.txtTableFile.PasswordChar = CType(resources.GetObject("txtTableFile.PasswordChar"), Char)
        Me.txtTableFile.ReadOnly = True
        Me.txtTableFile.RightToLeft = CType(resources.GetObject("txtTableFile.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtTableFile.ScrollBars = CType(resources.GetObject("txtTableFile.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtTableFile.Size = CType(resources.GetObject("txtTableFile.Size"), System.Drawing.Size)
        Me.txtTableFile.TabIndex = CType(resources.GetObject("txtTableFile.TabIndex"), Integer)
        Me.txtTableFile.Text = resources.GetString("txtTableFile.Text")
        Me.txtTableFile.TextAlign = CType(resources.GetObject("txtTableFile.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtTableFile.Visible = CType(resources.GetObject("txtTableFile.Visible"), Boolean)
        Me.txtTableFile.WordWrap = CType(resources.GetObject("txtTableFile.WordWrap"), Boolean)
        '
        'lblTableFile
        '
        Me.lblTableFile.AccessibleDescription = resources.GetString("lblTableFile.AccessibleDescription")
        Me.lblTableFile.AccessibleName = resources.GetString("lblTableFile.AccessibleName")
        Me.lblTableFile.Anchor = CType(resources.GetObject("lblTableFile.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblTableFile.AutoSize = CType(resources.GetObject("lblTableFile.AutoSize"), Boolean)
        Me.lblTableFile.Dock = CType(resources.GetObject("lblTableFile.Dock"), System.Windows.Forms.DockStyle)
        Me.lblTableFile.Enabled = CType(resources.GetObject("lblTableFile.Enabled"), Boolean)
        Me.lblTableFile.Font = CType(resources.GetObject("lblTableFile.Font"), System.Drawing.Font)
        Me.lblTableFile.Image = CType(resources.GetObject("lblTableFile.Image"), System.Drawing.Image)
        Me.lblTableFile.ImageAlign = CType(resources.GetObject("lblTableFile.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblTableFile.ImageIndex = CType(resources.GetObject("lblTableFile.ImageIndex"), Integer)
        Me.lblTableFile.ImeMode = CType(resources.GetObject("lblTableFile.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblTableFile.Location = CType(resources.GetObject("lblTableFile.Location"), System.Drawing.Point)
        Me.lblTableFile.Name = "lblTableFile"
        Me.lblTableFile.RightToLeft = CType(resources.GetObject("lblTableFile.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblTableFile.Size = CType(resources.GetObject("lblTableFile.Size"), System.Drawing.Size)
        Me.lblTableFile.TabIndex = CType(resources.GetObject("lblTableFile.TabIndex"), Integer)
        Me.lblTableFile.Text = resources.GetString("lblTableFile.Text")
        Me.lblTableFile.TextAlign = CType(resources.GetObject("lblTableFile.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblTableFile.Visible = CType(resources.GetObject("lblTableFile.Visible"), Boolean)
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = resources.GetString("Panel2.AccessibleDescription")
        Me.Panel2.AccessibleName = resources.GetString("Panel2.AccessibleName")
        Me.Panel2.Anchor = CType(resources.GetObject("Panel2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Panel2.AutoScroll = CType(resources.GetObject("Panel2.AutoScroll"), Boolean)
        Me.Panel2.AutoScrollMargin = CType(resources.GetObject("Panel2.AutoScrollMargin"), System.Drawing.Size)
        Me.Panel2.AutoScrollMinSize = CType(resources.GetObject("Panel2.AutoScrollMinSize"), System.Drawing.Size)
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.chkRetainBars)
        Me.Panel2.Controls.Add(Me.lblRetainBars)
        Me.Panel2.Controls.Add(Me.chkRetainFormat)
        Me.Panel2.Controls.Add(Me.lblRetainFormat)
        Me.Panel2.Controls.Add(Me.chkFrenchSep)
        Me.Panel2.Controls.Add(Me.lblFrenchSep)
        Me.Panel2.Controls.Add(Me.chkRestrictTitles)
        Me.Panel2.Controls.Add(Me.lblRestrictTitles)
        Me.Panel2.Dock = CType(resources.GetObject("Panel2.Dock"), System.Windows.Forms.DockStyle)
        Me.Panel2.Enabled = CType(resources.GetObject("Panel2.Enabled"), Boolean)
        Me.Panel2.Font = CType(resources.GetObject("Panel2.Font"), System.Drawing.Font)
        Me.Panel2.ImeMode = CType(resources.GetObject("Panel2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Panel2.Location = CType(resources.GetObject("Panel2.Location"), System.Drawing.Point)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.RightToLeft = CType(resources.GetObject("Panel2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Panel2.Size = CType(resources.GetObject("Panel2.Size"), System.Drawing.Size)
        Me.Panel2.TabIndex = CType(resources.GetObject("Panel2.TabIndex"), Integer)
        Me.Panel2.Text = resources.GetString("Panel2.Text")
        Me.Panel2.Visible = CType(resources.GetObject("Panel2.Visible"), Boolean)
        '
        'chkRetainBars
        '
        Me.chkRetainBars.AccessibleDescription = resources.GetString("chkRetainBars.AccessibleDescription")
        Me.chkRetainBars.AccessibleName = resources.GetString("chkRetainBars.AccessibleName")
        Me.chkRetainBars.Anchor = CType(resources.GetObject("chkRetainBars.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkRetainBars.Appearance = CType(resources.GetObject("chkRetainBars.Appearance"), System.Windows.Forms.Appearance)
        Me.chkRetainBars.BackgroundImage = CType(resources.GetObject("chkRetainBars.BackgroundImage"), System.Drawing.Image)
        Me.chkRetainBars.CheckAlign = CType(resources.GetObject("chkRetainBars.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkRetainBars.Dock = CType(resources.GetObject("chkRetainBars.Dock"), System.Windows.Forms.DockStyle)
        Me.chkRetainBars.Enabled = CType(resources.GetObject("chkRetainBars.Enabled"), Boolean)
        Me.chkRetainBars.FlatStyle = CType(resources.GetObject("chkRetainBars.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkRetainBars.Font = CType(resources.GetObject("chkRetainBars.Font"), System.Drawing.Font)
        Me.chkRetainBars.Image = CType(resources.GetObject("chkRetainBars.Image"), System.Drawing.Image)
        Me.chkRetainBars.ImageAlign = CType(resources.GetObject("chkRetainBars.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkRetainBars.ImageIndex = CType(resources.GetObject("chkRetainBars.ImageIndex"), Integer)
        Me.chkRetainBars.ImeMode = CType(resources.GetObject("chkRetainBars.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkRetainBars.Location = CType(resources.GetObject("chkRetainBars.Location"), System.Drawing.Point)
        Me.chkRetainBars.Name = "chkRetainBars"
        Me.chkRetainBars.RightToLeft = CType(resources.GetObject("chkRetainBars.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkRetainBars.Size = CType(resources.GetObject("chkRetainBars.Size"), System.Drawing.Size)
        Me.chkRetainBars.TabIndex = CType(resources.GetObject("chkRetainBars.TabIndex"), Integer)
        Me.chkRetainBars.Text = resources.GetString("chkRetainBars.Text")
        Me.chkRetainBars.TextAlign = CType(resources.GetObject("chkRetainBars.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkRetainBars.Visible = CType(resources.GetObject("chkRetainBars.Visible"), Boolean)
        '
        'lblRetainBars
        '
        Me.lblRetainBars.AccessibleDescription = resources.GetString("lblRetainBars.AccessibleDescription")
        Me.lblRetainBars.AccessibleName = resources.GetString("lblRetainBars.AccessibleName")
        Me.lblRetainBars.Anchor = CType(resources.GetObject("lblRetainBars.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblRetainBars.AutoSize = CType(resources.GetObject("lblRetainBars.AutoSize"), Boolean)
        Me.lblRetainBars.Dock = CType(resources.GetObject("lblRetainBars.Dock"), System.Windows.Forms.DockStyle)
        Me.lblRetainBars.Enabled = CType(resources.GetObject("lblRetainBars.Enabled"), Boolean)
        Me.lblRetainBars.Font = CType(resources.GetObject("lblRetainBars.Font"), System.Drawing.Font)
        Me.lblRetainBars.Image = CType(resources.GetObject("lblRetainBars.Image"), System.Drawing.Image)
        Me.lblRetainBars.ImageAlign = CType(resources.GetObject("lblRetainBars.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblRetainBars.ImageIndex = CType(resources.GetObject("lblRetainBars.ImageIndex"), Integer)
        Me.lblRetainBars.ImeMode = CType(resources.GetObject("lblRetainBars.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblRetainBars.Location = CType(resources.GetObject("lblRetainBars.Location"), System.Drawing.Point)
        Me.lblRetainBars.Name = "lblRetainBars"
        Me.lblRetainBars.RightToLeft = CType(resources.GetObject("lblRetainBars.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblRetainBars.Size = CType(resources.GetObject("lblRetainBars.Size"), System.Drawing.Size)
        Me.lblRetainBars.TabIndex = CType(resources.GetObject("lblRetainBars.TabIndex"), Integer)
        Me.lblRetainBars.Text = resources.GetString("lblRetainBars.Text")
        Me.lblRetainBars.TextAlign = CType(resources.GetObject("lblRetainBars.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblRetainBars.Visible = CType(resources.GetObject("lblRetainBars.Visible"), Boolean)
        '
        'chkRetainFormat
        '
        Me.chkRetainFormat.AccessibleDescription = resources.GetString("chkRetainFormat.AccessibleDescription")
        Me.chkRetainFormat.AccessibleName = resources.GetString("chkRetainFormat.AccessibleName")
        Me.chkRetainFormat.Anchor = CType(resources.GetObject("chkRetainFormat.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkRetainFormat.Appearance = CType(resources.GetObject("chkRetainFormat.Appearance"), System.Windows.Forms.Appearance)
        Me.chkRetainFormat.BackgroundImage = CType(resources.GetObject("chkRetainFormat.BackgroundImage"), System.Drawing.Image)
        Me.chkRetainFormat.CheckAlign = CType(resources.GetObject("chkRetainFormat.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkRetainFormat.Dock = CType(resources.GetObject("chkRetainFormat.Dock"), System.Windows.Forms.DockStyle)
        Me.chkRetainFormat.Enabled = CType(resources.GetObject("chkRetainFormat.Enabled"), Boolean)
        Me.chkRetainFormat.FlatStyle = CType(resources.GetObject("chkRetainFormat.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkRetainFormat.Font = CType(resources.GetObject("chkRetainFormat.Font"), System.Drawing.Font)
        Me.chkRetainFormat.Image = CType(resources.GetObject("chkRetainFormat.Image"), System.Drawing.Image)
        Me.chkRetainFormat.ImageAlign = CType(resources.GetObject("chkRetainFormat.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkRetainFormat.ImageIndex = CType(resources.GetObject("chkRetainFormat.ImageIndex"), Integer)
        Me.chkRetainFormat.ImeMode = CType(resources.GetObject("chkRetainFormat.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkRetainFormat.Location = CType(resources.GetObject("chkRetainFormat.Location"), System.Drawing.Point)
        Me.chkRetainFormat.Name = "chkRetainFormat"
        Me.chkRetainFormat.RightToLeft = CType(resources.GetObject("chkRetainFormat.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkRetainFormat.Size = CType(resources.GetObject("chkRetainFormat.Size"), System.Drawing.Size)
        Me.chkRetainFormat.TabIndex = CType(resources.GetObject("chkRetainFormat.TabIndex"), Integer)
        Me.chkRetainFormat.Text = resources.GetString("chkRetainFormat.Text")
        Me.chkRetainFormat.TextAlign = CType(resources.GetObject("chkRetainFormat.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkRetainFormat.Visible = CType(resources.GetObject("chkRetainFormat.Visible"), Boolean)
        '
        'lblRetainFormat
        '
        Me.lblRetainFormat.AccessibleDescription = resources.GetString("lblRetainFormat.AccessibleDescription")
        Me.lblRetainFormat.AccessibleName = resources.GetString("lblRetainFormat.AccessibleName")
        Me.lblRetainFormat.Anchor = CType(resources.GetObject("lblRetainFormat.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblRetainFormat.AutoSize = CType(resources.GetObject("lblRetainFormat.AutoSize"), Boolean)
        Me.lblRetainFormat.Dock = CType(resources.GetObject("lblRetainFormat.Dock"), System.Windows.Forms.DockStyle)
        Me.lblRetainFormat.Enabled = CType(resources.GetObject("lblRetainFormat.Enabled"), Boolean)
        Me.lblRetainFormat.Font = CType(resources.GetObject("lblRetainFormat.Font"), System.Drawing.Font)
        Me.lblRetainFormat.Image = CType(resources.GetObject("lblRetainFormat.Image"), System.Drawing.Image)
        Me.lblRetainFormat.ImageAlign = CType(resources.GetObject("lblRetainFormat.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblRetainFormat.ImageIndex = CType(resources.GetObject("lblRetainFormat.ImageIndex"), Integer)
        Me.lblRetainFormat.ImeMode = CType(resources.GetObject("lblRetainFormat.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblRetainFormat.Location = CType(resources.GetObject("lblRetainFormat.Location"), System.Drawing.Point)
        Me.lblRetainFormat.Name = "lblRetainFormat"
        Me.lblRetainFormat.RightToLeft = CType(resources.GetObject("lblRetainFormat.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblRetainFormat.Size = CType(resources.GetObject("lblRetainFormat.Size"), System.Drawing.Size)
        Me.lblRetainFormat.TabIndex = CType(resources.GetObject("lblRetainFormat.TabIndex"), Integer)
        Me.lblRetainFormat.Text = resources.GetString("lblRetainFormat.Text")
        Me.lblRetainFormat.TextAlign = CType(resources.GetObject("lblRetainFormat.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblRetainFormat.Visible = CType(resources.GetObject("lblRetainFormat.Visible"), Boolean)
        '
        'chkFrenchSep
        '
        Me.chkFrenchSep.AccessibleDescription = resources.GetString("chkFrenchSep.AccessibleDescription")
        Me.chkFrenchSep.AccessibleName = resources.GetString("chkFrenchSep.AccessibleName")
        Me.chkFrenchSep.Anchor = CType(resources.GetObject("chkFrenchSep.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkFrenchSep.Appearance = CType(resources.GetObject("chkFrenchSep.Appearance"), System.Windows.Forms.Appearance)
        Me.chkFrenchSep.BackgroundImage = CType(resources.GetObject("chkFrenchSep.BackgroundImage"), System.Drawing.Image)
        Me.chkFrenchSep.CheckAlign = CType(resources.GetObject("chkFrenchSep.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkFrenchSep.Dock = CType(resources.GetObject("chkFrenchSep.Dock"), System.Windows.Forms.DockStyle)
        Me.chkFrenchSep.Enabled = CType(resources.GetObject("chkFrenchSep.Enabled"), Boolean)
        Me.chkFrenchSep.FlatStyle = CType(resources.GetObject("chkFrenchSep.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkFrenchSep.Font = CType(resources.GetObject("chkFrenchSep.Font"), System.Drawing.Font)
        Me.chkFrenchSep.Image = CType(resources.GetObject("chkFrenchSep.Image"), System.Drawing.Image)
        Me.chkFrenchSep.ImageAlign = CType(resources.GetObject("chkFrenchSep.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkFrenchSep.ImageIndex = CType(resources.GetObject("chkFrenchSep.ImageIndex"), Integer)
        Me.chkFrenchSep.ImeMode = CType(resources.GetObject("chkFrenchSep.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkFrenchSep.Location = CType(resources.GetObject("chkFrenchSep.Location"), System.Drawing.Point)
        Me.chkFrenchSep.Name = "chkFrenchSep"
        Me.chkFrenchSep.RightToLeft = CType(resources.GetObject("chkFrenchSep.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkFrenchSep.Size = CType(resources.GetObject("chkFrenchSep.Size"), System.Drawing.Size)
        Me.chkFrenchSep.TabIndex = CType(resources.GetObject("chkFrenchSep.TabIndex"), Integer)
        Me.chkFrenchSep.Text = resources.GetString("chkFrenchSep.Text")
        Me.chkFrenchSep.TextAlign = CType(resources.GetObject("chkFrenchSep.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkFrenchSep.Visible = CType(resources.GetObject("chkFrenchSep.Visible"), Boolean)
        '
        'lblFrenchSep
        '
        Me.lblFrenchSep.AccessibleDescription = resources.GetString("lblFrenchSep.AccessibleDescription")
        Me.lblFrenchSep.AccessibleName = resources.GetString("lblFrenchSep.AccessibleName")
        Me.lblFrenchSep.Anchor = CType(resources.GetObject("lblFrenchSep.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblFrenchSep.AutoSize = CType(resources.GetObject("lblFrenchSep.AutoSize"), Boolean)
        Me.lblFrenchSep.Dock = CType(resources.GetObject("lblFrenchSep.Dock"), System.Windows.Forms.DockStyle)
        Me.lblFrenchSep.Enabled = CType(resources.GetObject("lblFrenchSep.Enabled"), Boolean)
        Me.lblFrenchSep.Font = CType(resources.GetObject("lblFrenchSep.Font"), System.Drawing.Font)
        Me.lblFrenchSep.Image = CType(resources.GetObject("lblFrenchSep.Image"), System.Drawing.Image)
        Me.lblFrenchSep.ImageAlign = CType(resources.GetObject("lblFrenchSep.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblFrenchSep.ImageIndex = CType(resources.GetObject("lblFrenchSep.ImageIndex"), Integer)
        Me.lblFrenchSep.ImeMode = CType(resources.GetObject("lblFrenchSep.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblFrenchSep.Location = CType(resources.GetObject("lblFrenchSep.Location"), System.Drawing.Point)
        Me.lblFrenchSep.Name = "lblFrenchSep"
        Me.lblFrenchSep.RightToLeft = CType(resources.GetObject("lblFrenchSep.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblFrenchSep.Size = CType(resources.GetObject("lblFrenchSep.Size"), System.Drawing.Size)
        Me.lblFrenchSep.TabIndex = CType(resources.GetObject("lblFrenchSep.TabIndex"), Integer)
        Me.lblFrenchSep.Text = resources.GetString("lblFrenchSep.Text")
        Me.lblFrenchSep.TextAlign = CType(resources.GetObject("lblFrenchSep.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblFrenchSep.Visible = CType(resources.GetObject("lblFrenchSep.Visible"), Boolean)
        '
        'chkRestrictTitles
        '
        Me.chkRestrictTitles.AccessibleDescription = resources.GetString("chkRestrictTitles.AccessibleDescription")
        Me.chkRestrictTitles.AccessibleName = resources.GetString("chkRestrictTitles.AccessibleName")
        Me.chkRestrictTitles.Anchor = CType(resources.GetObject("chkRestrictTitles.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkRestrictTitles.Appearance = CType(resources.GetObject("chkRestrictTitles.Appearance"), System.Windows.Forms.Appearance)
        Me.chkRestrictTitles.BackgroundImage = CType(resources.GetObject("chkRestrictTitles.BackgroundImage"), System.Drawing.Image)
        Me.chkRestrictTitles.CheckAlign = CType(resources.GetObject("chkRestrictTitles.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkRestrictTitles.Dock = CType(resources.GetObject("chkRestrictTitles.Dock"), System.Windows.Forms.DockStyle)
        Me.chkRestrictTitles.Enabled = CType(resources.GetObject("chkRestrictTitles.Enabled"), Boolean)
        Me.chkRestrictTitles.FlatStyle = CType(resources.GetObject("chkRestrictTitles.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkRestrictTitles.Font = CType(resources.GetObject("chkRestrictTitles.Font"), System.Drawing.Font)
        Me.chkRestrictTitles.Image = CType(resources.GetObject("chkRestrictTitles.Image"), System.Drawing.Image)
        Me.chkRestrictTitles.ImageAlign = CType(resources.GetObject("chkRestrictTitles.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkRestrictTitles.ImageIndex = CType(resources.GetObject("chkRestrictTitles.ImageIndex"), Integer)
        Me.chkRestrictTitles.ImeMode = CType(resources.GetObject("chkRestrictTitles.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkRestrictTitles.Location = CType(resources.GetObject("chkRestrictTitles.Location"), System.Drawing.Point)
        Me.chkRestrictTitles.Name = "chkRestrictTitles"
        Me.chkRestrictTitles.RightToLeft = CType(resources.GetObject("chkRestrictTitles.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkRestrictTitles.Size = CType(resources.GetObject("chkRestrictTitles.Size"), System.Drawing.Size)
        Me.chkRestrictTitles.TabIndex = CType(resources.GetObject("chkRestrictTitles.TabIndex"), Integer)
        Me.chkRestrictTitles.Text = resources.GetString("chkRestrictTitles.Text")
        Me.chkRestrictTitles.TextAlign = CType(resources.GetObject("chkRestrictTitles.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkRestrictTitles.Visible = CType(resources.GetObject("chkRestrictTitles.Visible"), Boolean)
        '
        'lblRestrictTitles
        '
        Me.lblRestrictTitles.AccessibleDescription = resources.GetString("lblRestrictTitles.AccessibleDescription")
        Me.lblRestrictTitles.AccessibleName = resources.GetString("lblRestrictTitles.AccessibleName")
        Me.lblRestrictTitles.Anchor = CType(resources.GetObject("lblRestrictTitles.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblRestrictTitles.AutoSize = CType(resources.GetObject("lblRestrictTitles.AutoSize"), Boolean)
        Me.lblRestrictTitles.Dock = CType(resources.GetObject("lblRestrictTitles.Dock"), System.Windows.Forms.DockStyle)
        Me.lblRestrictTitles.Enabled = CType(resources.GetObject("lblRestrictTitles.Enabled"), Boolean)
        Me.lblRestrictTitles.Font = CType(resources.GetObject("lblRestrictTitles.Font"), System.Drawing.Font)
        Me.lblRestrictTitles.Image = CType(resources.GetObject("lblRestrictTitles.Image"), System.Drawing.Image)
        Me.lblRestrictTitles.ImageAlign = CType(resources.GetObject("lblRestrictTitles.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblRestrictTitles.ImageIndex = CType(resources.GetObject("lblRestrictTitles.ImageIndex"), Integer)
        Me.lblRestrictTitles.ImeMode = CType(resources.GetObject("lblRestrictTitles.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblRestrictTitles.Location = CType(resources.GetObject("lblRestrictTitles.Location"), System.Drawing.Point)
        Me.lblRestrictTitles.Name = "lblRestrictTitles"
        Me.lblRestrictTitles.RightToLeft = CType(resources.GetObject("lblRestrictTitles.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblRestrictTitles.Size = CType(resources.GetObject("lblRestrictTitles.Size"), System.Drawing.Size)
        Me.lblRestrictTitles.TabIndex = CType(resources.GetObject("lblRestrictTitles.TabIndex"), Integer)
        Me.lblRestrictTitles.Text = resources.GetString("lblRestrictTitles.Text")
        Me.lblRestrictTitles.TextAlign = CType(resources.GetObject("lblRestrictTitles.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblRestrictTitles.Visible = CType(resources.GetObject("lblRestrictTitles.Visible"), Boolean)
        '
        'btnExport
        '
        Me.btnExport.AccessibleDescription = resources.GetString("btnExport.AccessibleDescription")
        Me.btnExport.AccessibleName = resources.GetString("btnExport.AccessibleName")
        Me.btnExport.Anchor = CType(resources.GetObject("btnExport.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackgroundImage = CType(resources.GetObject("btnExport.BackgroundImage"), System.Drawing.Image)
        Me.btnExport.Dock = CType(resources.GetObject("btnExport.Dock"), System.Windows.Forms.DockStyle)
        Me.btnExport.Enabled = CType(resources.GetObject("btnExport.Enabled"), Boolean)
        Me.btnExport.FlatStyle = CType(resources.GetObject("btnExport.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnExport.Font = CType(resources.GetObject("btnExport.Font"), System.Drawing.Font)
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.ImageAlign = CType(resources.GetObject("btnExport.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnExport.ImageIndex = CType(resources.GetObject("btnExport.ImageIndex"), Integer)
        Me.btnExport.ImeMode = CType(resources.GetObject("btnExport.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnExport.Location = CType(resources.GetObject("btnExport.Location"), System.Drawing.Point)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.RightToLeft = CType(resources.GetObject("btnExport.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnExport.Size = CType(resources.GetObject("btnExport.Size"), System.Drawing.Size)
        Me.btnExport.TabIndex = CType(resources.GetObject("btnExport.TabIndex"), Integer)
        Me.btnExport.Text = resources.GetString("btnExport.Text")
        Me.btnExport.TextAlign = CType(resources.GetObject("btnExport.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnExport.Visible = CType(resources.GetObject("btnExport.Visible"), Boolean)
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
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = resources.GetString("OpenFileDialog1.Filter")
        Me.OpenFileDialog1.Title = resources.GetString("OpenFileDialog1.Title")
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.Description = resources.GetString("FolderBrowserDialog1.Description")
        Me.FolderBrowserDialog1.SelectedPath = resources.GetString("FolderBrowserDialog1.SelectedPath")
        '
        'Export
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "Export"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents lblStem As System.Windows.Forms.Label
    Friend WithEvents txtStem As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtTableFile As System.Windows.Forms.TextBox
    Friend WithEvents lblTableFile As System.Windows.Forms.Label
    Friend WithEvents chkRetainBars As System.Windows.Forms.CheckBox
    Friend WithEvents lblRetainBars As System.Windows.Forms.Label
    Friend WithEvents chkRetainFormat As System.Windows.Forms.CheckBox
    Friend WithEvents lblRetainFormat As System.Windows.Forms.Label
    Friend WithEvents chkFrenchSep As System.Windows.Forms.CheckBox
    Friend WithEvents lblFrenchSep As System.Windows.Forms.Label
    Friend WithEvents chkRestrictTitles As System.Windows.Forms.CheckBox
    Friend WithEvents lblRestrictTitles As System.Windows.Forms.Label
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnBrowseFolders As System.Windows.Forms.Button
End Class
