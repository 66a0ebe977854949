Partial Public Class ParameterCompare
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ParameterCompare))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnBrowse2 = New System.Windows.Forms.Button()
        Me.txtFile2 = New System.Windows.Forms.TextBox()
        Me.lblFile2 = New System.Windows.Forms.Label()
        Me.btnBrowse1 = New System.Windows.Forms.Button()
        Me.txtFile1 = New System.Windows.Forms.TextBox()
        Me.lblFile1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkUseSeparator = New System.Windows.Forms.CheckBox()
        Me.cboMaxOutputWidth = New System.Windows.Forms.ComboBox()
        Me.lblUseSeparator = New System.Windows.Forms.Label()
        Me.lblMaxOutputWidth = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkFile2Parameters = New System.Windows.Forms.CheckBox()
        Me.chkFile1Parameters = New System.Windows.Forms.CheckBox()
        Me.chkBothParameters = New System.Windows.Forms.CheckBox()
        Me.optRightCompare = New System.Windows.Forms.RadioButton()
        Me.optLeftCompare = New System.Windows.Forms.RadioButton()
        Me.optCrossCompare = New System.Windows.Forms.RadioButton()
        Me.lblLeftCompare = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnBrowse3 = New System.Windows.Forms.Button()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.lblFilename = New System.Windows.Forms.Label()
        Me.chkCreateInclude = New System.Windows.Forms.CheckBox()
        Me.lblCreateInclude = New System.Windows.Forms.Label()
        Me.btnExecute = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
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
        Me.Panel1.Controls.Add(Me.btnBrowse2)
        Me.Panel1.Controls.Add(Me.txtFile2)
        Me.Panel1.Controls.Add(Me.lblFile2)
        Me.Panel1.Controls.Add(Me.btnBrowse1)
        Me.Panel1.Controls.Add(Me.txtFile1)
        Me.Panel1.Controls.Add(Me.lblFile1)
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
        'txtFile2
        '
        Me.txtFile2.AccessibleDescription = resources.GetString("txtFile2.AccessibleDescription")
        Me.txtFile2.AccessibleName = resources.GetString("txtFile2.AccessibleName")
        Me.txtFile2.Anchor = CType(resources.GetObject("txtFile2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtFile2.AutoSize = CType(resources.GetObject("txtFile2.AutoSize"), Boolean)
        Me.txtFile2.BackColor = System.Drawing.Color.White
        Me.txtFile2.BackgroundImage = CType(resources.GetObject("txtFile2.BackgroundImage"), System.Drawing.Image)
        Me.txtFile2.Dock = CType(resources.GetObject("txtFile2.Dock"), System.Windows.Forms.DockStyle)
        Me.txtFile2.Enabled = CType(resources.GetObject("txtFile2.Enabled"), Boolean)
        Me.txtFile2.Font = CType(resources.GetObject("txtFile2.Font"), System.Drawing.Font)
        Me.txtFile2.ForeColor = System.Drawing.Color.Black
        Me.txtFile2.ImeMode = CType(resources.GetObject("txtFile2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtFile2.Location = CType(resources.GetObject("txtFile2.Location"), System.Drawing.Point)
        Me.txtFile2.MaxLength = CType(resources.GetObject("txtFile2.MaxLength"), Integer)
        Me.txtFile2.Multiline = CType(resources.GetObject("txtFile2.Multiline"), Boolean)
        Me.txtFile2.Name = "txtFile2"
        Me.txtFile2.PasswordChar = CType(resources.GetObject("txtFile2.PasswordChar"), Char)
        Me.txtFile2.ReadOnly = True
        Me.txtFile2.RightToLeft = CType(resources.GetObject("txtFile2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtFile2.ScrollBars = CType(resources.GetObject("txtFile2.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtFile2.Size = CType(resources.GetObject("txtFile2.Size"), System.Drawing.Size)
        Me.txtFile2.TabIndex = CType(resources.GetObject("txtFile2.TabIndex"), Integer)
        Me.txtFile2.TabStop = False
        Me.txtFile2.Text = resources.GetString("txtFile2.Text")
        Me.txtFile2.TextAlign = CType(resources.GetObject("txtFile2.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtFile2.Visible = CType(resources.GetObject("txtFile2.Visible"), Boolean)
        Me.txtFile2.WordWrap = CType(resources.GetObject("txtFile2.WordWrap"), Boolean)
        '
        'lblFile2
        '
        Me.lblFile2.AccessibleDescription = resources.GetString("lblFile2.AccessibleDescription")
        Me.lblFile2.AccessibleName = resources.GetString("lblFile2.AccessibleName")
        Me.lblFile2.Anchor = CType(resources.GetObject("lblFile2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblFile2.AutoSize = CType(resources.GetObject("lblFile2.AutoSize"), Boolean)
        Me.lblFile2.Dock = CType(resources.GetObject("lblFile2.Dock"), System.Windows.Forms.DockStyle)
        Me.lblFile2.Enabled = CType(resources.GetObject("lblFile2.Enabled"), Boolean)
        Me.lblFile2.Font = CType(resources.GetObject("lblFile2.Font"), System.Drawing.Font)
        Me.lblFile2.Image = CType(resources.GetObject("lblFile2.Image"), System.Drawing.Image)
        Me.lblFile2.ImageAlign = CType(resources.GetObject("lblFile2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblFile2.ImageIndex = CType(resources.GetObject("lblFile2.ImageIndex"), Integer)
        Me.lblFile2.ImeMode = CType(resources.GetObject("lblFile2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblFile2.Location = CType(resources.GetObject("lblFile2.Location"), System.Drawing.Point)
        Me.lblFile2.Name = "lblFile2"
        Me.lblFile2.RightToLeft = CType(resources.GetObject("lblFile2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblFile2.Size = CType(resources.GetObject("lblFile2.Size"), System.Drawing.Size)
        Me.lblFile2.TabIndex = CType(resources.GetObject("lblFile2.TabIndex"), Integer)
        Me.lblFile2.Text = resources.GetString("lblFile2.Text")
        Me.lblFile2.TextAlign = CType(resources.GetObject("lblFile2.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblFile2.Visible = CType(resources.GetObject("lblFile2.Visible"), Boolean)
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
        'txtFile1
        '
        Me.txtFile1.AccessibleDescription = resources.GetString("txtFile1.AccessibleDescription")
        Me.txtFile1.AccessibleName = resources.GetString("txtFile1.AccessibleName")
        Me.txtFile1.Anchor = CType(resources.GetObject("txtFile1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtFile1.AutoSize = CType(resources.GetObject("txtFile1.AutoSize"), Boolean)
        Me.txtFile1.BackColor = System.Drawing.Color.White
        Me.txtFile1.BackgroundImage = CType(resources.GetObject("txtFile1.BackgroundImage"), System.Drawing.Image)
        Me.txtFile1.Dock = CType(resources.GetObject("txtFile1.Dock"), System.Windows.Forms.DockStyle)
        Me.txtFile1.Enabled = CType(resources.GetObject("txtFile1.Enabled"), Boolean)
        Me.txtFile1.Font = CType(resources.GetObject("txtFile1.Font"), System.Drawing.Font)
        Me.txtFile1.ForeColor = System.Drawing.Color.Black
        Me.txtFile1.ImeMode = CType(resources.GetObject("txtFile1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtFile1.Location = CType(resources.GetObject("txtFile1.Location"), System.Drawing.Point)
        Me.txtFile1.MaxLength = CType(resources.GetObject("txtFile1.MaxLength"), Integer)
        Me.txtFile1.Multiline = CType(resources.GetObject("txtFile1.Multiline"), Boolean)
        Me.txtFile1.Name = "txtFile1"
        Me.txtFile1.PasswordChar = CType(resources.GetObject("txtFile1.PasswordChar"), Char)
        Me.txtFile1.ReadOnly = True
        Me.txtFile1.RightToLeft = CType(resources.GetObject("txtFile1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtFile1.ScrollBars = CType(resources.GetObject("txtFile1.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtFile1.Size = CType(resources.GetObject("txtFile1.Size"), System.Drawing.Size)
        Me.txtFile1.TabIndex = CType(resources.GetObject("txtFile1.TabIndex"), Integer)
        Me.txtFile1.TabStop = False
        Me.txtFile1.Text = resources.GetString("txtFile1.Text")
        Me.txtFile1.TextAlign = CType(resources.GetObject("txtFile1.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtFile1.Visible = CType(resources.GetObject("txtFile1.Visible"), Boolean)
        Me.txtFile1.WordWrap = CType(resources.GetObject("txtFile1.WordWrap"), Boolean)
        '
        'lblFile1
        '
        Me.lblFile1.AccessibleDescription = resources.GetString("lblFile1.AccessibleDescription")
        Me.lblFile1.AccessibleName = resources.GetString("lblFile1.AccessibleName")
        Me.lblFile1.Anchor = CType(resources.GetObject("lblFile1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblFile1.AutoSize = CType(resources.GetObject("lblFile1.AutoSize"), Boolean)
        Me.lblFile1.Dock = CType(resources.GetObject("lblFile1.Dock"), System.Windows.Forms.DockStyle)
        Me.lblFile1.Enabled = CType(resources.GetObject("lblFile1.Enabled"), Boolean)
        Me.lblFile1.Font = CType(resources.GetObject("lblFile1.Font"), System.Drawing.Font)
        Me.lblFile1.Image = CType(resources.GetObject("lblFile1.Image"), System.Drawing.Image)
        Me.lblFile1.ImageAlign = CType(resources.GetObject("lblFile1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblFile1.ImageIndex = CType(resources.GetObject("lblFile1.ImageIndex"), Integer)
        Me.lblFile1.ImeMode = CType(resources.GetObject("lblFile1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblFile1.Location = CType(resources.GetObject("lblFile1.Location"), System.Drawing.Point)
        Me.lblFile1.Name = "lblFile1"
        Me.lblFile1.RightToLeft = CType(resources.GetObject("lblFile1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblFile1.Size = CType(resources.GetObject("lblFile1.Size"), System.Drawing.Size)
        Me.lblFile1.TabIndex = CType(resources.GetObject("lblFile1.TabIndex"), Integer)
        Me.lblFile1.Text = resources.GetString("lblFile1.Text")
        Me.lblFile1.TextAlign = CType(resources.GetObject("lblFile1.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblFile1.Visible = CType(resources.GetObject("lblFile1.Visible"), Boolean)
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
        Me.Panel2.Controls.Add(Me.chkUseSeparator)
        Me.Panel2.Controls.Add(Me.cboMaxOutputWidth)
        Me.Panel2.Controls.Add(Me.lblUseSeparator)
        Me.Panel2.Controls.Add(Me.lblMaxOutputWidth)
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
        'chkUseSeparator
        '
        Me.chkUseSeparator.AccessibleDescription = resources.GetString("chkUseSeparator.AccessibleDescription")
        Me.chkUseSeparator.AccessibleName = resources.GetString("chkUseSeparator.AccessibleName")
        Me.chkUseSeparator.Anchor = CType(resources.GetObject("chkUseSeparator.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkUseSeparator.Appearance = CType(resources.GetObject("chkUseSeparator.Appearance"), System.Windows.Forms.Appearance)
        Me.chkUseSeparator.BackgroundImage = CType(resources.GetObject("chkUseSeparator.BackgroundImage"), System.Drawing.Image)
        Me.chkUseSeparator.CheckAlign = CType(resources.GetObject("chkUseSeparator.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkUseSeparator.Checked = True
        Me.chkUseSeparator.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseSeparator.Dock = CType(resources.GetObject("chkUseSeparator.Dock"), System.Windows.Forms.DockStyle)
        Me.chkUseSeparator.Enabled = CType(resources.GetObject("chkUseSeparator.Enabled"), Boolean)
        Me.chkUseSeparator.FlatStyle = CType(resources.GetObject("chkUseSeparator.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkUseSeparator.Font = CType(resources.GetObject("chkUseSeparator.Font"), System.Drawing.Font)
        Me.chkUseSeparator.Image = CType(resources.GetObject("chkUseSeparator.Image"), System.Drawing.Image)
        Me.chkUseSeparator.ImageAlign = CType(resources.GetObject("chkUseSeparator.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkUseSeparator.ImageIndex = CType(resources.GetObject("chkUseSeparator.ImageIndex"), Integer)
        Me.chkUseSeparator.ImeMode = CType(resources.GetObject("chkUseSeparator.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkUseSeparator.Location = CType(resources.GetObject("chkUseSeparator.Location"), System.Drawing.Point)
        Me.chkUseSeparator.Name = "chkUseSeparator"
        Me.chkUseSeparator.RightToLeft = CType(resources.GetObject("chkUseSeparator.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkUseSeparator.Size = CType(resources.GetObject("chkUseSeparator.Size"), System.Drawing.Size)
        Me.chkUseSeparator.TabIndex = CType(resources.GetObject("chkUseSeparator.TabIndex"), Integer)
        Me.chkUseSeparator.Text = resources.GetString("chkUseSeparator.Text")
        Me.chkUseSeparator.TextAlign = CType(resources.GetObject("chkUseSeparator.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkUseSeparator.Visible = CType(resources.GetObject("chkUseSeparator.Visible"), Boolean)
        '
        'cboMaxOutputWidth
        '
        Me.cboMaxOutputWidth.AccessibleDescription = resources.GetString("cboMaxOutputWidth.AccessibleDescription")
        Me.cboMaxOutputWidth.AccessibleName = resources.GetString("cboMaxOutputWidth.AccessibleName")
        Me.cboMaxOutputWidth.Anchor = CType(resources.GetObject("cboMaxOutputWidth.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cboMaxOutputWidth.BackgroundImage = CType(resources.GetObject("cboMaxOutputWidth.BackgroundImage"), System.Drawing.Image)
        Me.cboMaxOutputWidth.Dock = CType(resources.GetObject("cboMaxOutputWidth.Dock"), System.Windows.Forms.DockStyle)
        Me.cboMaxOutputWidth.Enabled = CType(resources.GetObject("cboMaxOutputWidth.Enabled"), Boolean)
        Me.cboMaxOutputWidth.Font = CType(resources.GetObject("cboMaxOutputWidth.Font"), System.Drawing.Font)
        Me.cboMaxOutputWidth.ImeMode = CType(resources.GetObject("cboMaxOutputWidth.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cboMaxOutputWidth.IntegralHeight = CType(resources.GetObject("cboMaxOutputWidth.IntegralHeight"), Boolean)
        Me.cboMaxOutputWidth.ItemHeight = CType(resources.GetObject("cboMaxOutputWidth.ItemHeight"), Integer)
        Me.cboMaxOutputWidth.Items.AddRange(New Object() {resources.GetString("cboMaxOutputWidth.Items"), resources.GetString("cboMaxOutputWidth.Items1"), resources.GetString("cboMaxOutputWidth.Items2")})
        Me.cboMaxOutputWidth.Location = CType(resources.GetObject("cboMaxOutputWidth.Location"), System.Drawing.Point)
        Me.cboMaxOutputWidth.MaxDropDownItems = CType(resources.GetObject("cboMaxOutputWidth.MaxDropDownItems"), Integer)
        Me.cboMaxOutputWidth.MaxLength = CType(resources.GetObject("cboMaxOutputWidth.MaxLength"), Integer)
        Me.cboMaxOutputWidth.Name = "cboMaxOutputWidth"
        Me.cboMaxOutputWidth.RightToLeft = CType(resources.GetObject("cboMaxOutputWidth.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cboMaxOutputWidth.Size = CType(resources.GetObject("cboMaxOutputWidth.Size"), System.Drawing.Size)
        Me.cboMaxOutputWidth.TabIndex = CType(resources.GetObject("cboMaxOutputWidth.TabIndex"), Integer)
        Me.cboMaxOutputWidth.Text = resources.GetString("cboMaxOutputWidth.Text")
        Me.cboMaxOutputWidth.Visible = CType(resources.GetObject("cboMaxOutputWidth.Visible"), Boolean)
        '
        'lblUseSeparator
        '
        Me.lblUseSeparator.AccessibleDescription = resources.GetString("lblUseSeparator.AccessibleDescription")
        Me.lblUseSeparator.AccessibleName = resources.GetString("lblUseSeparator.AccessibleName")
        Me.lblUseSeparator.Anchor = CType(resources.GetObject("lblUseSeparator.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblUseSeparator.AutoSize = CType(resources.GetObject("lblUseSeparator.AutoSize"), Boolean)
        Me.lblUseSeparator.Dock = CType(resources.GetObject("lblUseSeparator.Dock"), System.Windows.Forms.DockStyle)
        Me.lblUseSeparator.Enabled = CType(resources.GetObject("lblUseSeparator.Enabled"), Boolean)
        Me.lblUseSeparator.Font = CType(resources.GetObject("lblUseSeparator.Font"), System.Drawing.Font)
        Me.lblUseSeparator.Image = CType(resources.GetObject("lblUseSeparator.Image"), System.Drawing.Image)
        Me.lblUseSeparator.ImageAlign = CType(resources.GetObject("lblUseSeparator.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblUseSeparator.ImageIndex = CType(resources.GetObject("lblUseSeparator.ImageIndex"), Integer)
        Me.lblUseSeparator.ImeMode = CType(resources.GetObject("lblUseSeparator.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblUseSeparator.Location = CType(resources.GetObject("lblUseSeparator.Location"), System.Drawing.Point)
        Me.lblUseSeparator.Name = "lblUseSeparator"
        Me.lblUseSeparator.RightToLeft = CType(resources.GetObject("lblUseSeparator.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblUseSeparator.Size = CType(resources.GetObject("lblUseSeparator.Size"), System.Drawing.Size)
        Me.lblUseSeparator.TabIndex = CType(resources.GetObject("lblUseSeparator.TabIndex"), Integer)
        Me.lblUseSeparator.Text = resources.GetString("lblUseSeparator.Text")
        Me.lblUseSeparator.TextAlign = CType(resources.GetObject("lblUseSeparator.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblUseSeparator.Visible = CType(resources.GetObject("lblUseSeparator.Visible"), Boolean)
        '
        'lblMaxOutputWidth
        '
        Me.lblMaxOutputWidth.AccessibleDescription = resources.GetString("lblMaxOutputWidth.AccessibleDescription")
        Me.lblMaxOutputWidth.AccessibleName = resources.GetString("lblMaxOutputWidth.AccessibleName")
        Me.lblMaxOutputWidth.Anchor = CType(resources.GetObject("lblMaxOutputWidth.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblMaxOutputWidth.AutoSize = CType(resources.GetObject("lblMaxOutputWidth.AutoSize"), Boolean)
        Me.lblMaxOutputWidth.Dock = CType(resources.GetObject("lblMaxOutputWidth.Dock"), System.Windows.Forms.DockStyle)
        Me.lblMaxOutputWidth.Enabled = CType(resources.GetObject("lblMaxOutputWidth.Enabled"), Boolean)
        Me.lblMaxOutputWidth.Font = CType(resources.GetObject("lblMaxOutputWidth.Font"), System.Drawing.Font)
        Me.lblMaxOutputWidth.Image = CType(resources.GetObject("lblMaxOutputWidth.Image"), System.Drawing.Image)
        Me.lblMaxOutputWidth.ImageAlign = CType(resources.GetObject("lblMaxOutputWidth.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblMaxOutputWidth.ImageIndex = CType(resources.GetObject("lblMaxOutputWidth.ImageIndex"), Integer)
        Me.lblMaxOutputWidth.ImeMode = CType(resources.GetObject("lblMaxOutputWidth.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblMaxOutputWidth.Location = CType(resources.GetObject("lblMaxOutputWidth.Location"), System.Drawing.Point)
        Me.lblMaxOutputWidth.Name = "lblMaxOutputWidth"
        Me.lblMaxOutputWidth.RightToLeft = CType(resources.GetObject("lblMaxOutputWidth.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblMaxOutputWidth.Size = CType(resources.GetObject("lblMaxOutputWidth.Size"), System.Drawing.Size)
        Me.lblMaxOutputWidth.TabIndex = CType(resources.GetObject("lblMaxOutputWidth.TabIndex"), Integer)
        Me.lblMaxOutputWidth.Text = resources.GetString("lblMaxOutputWidth.Text")
        Me.lblMaxOutputWidth.TextAlign = CType(resources.GetObject("lblMaxOutputWidth.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblMaxOutputWidth.Visible = CType(resources.GetObject("lblMaxOutputWidth.Visible"), Boolean)
        '
        'Panel3
        '
        Me.Panel3.AccessibleDescription = resources.GetString("Panel3.AccessibleDescription")
        Me.Panel3.AccessibleName = resources.GetString("Panel3.AccessibleName")
        Me.Panel3.Anchor = CType(resources.GetObject("Panel3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Panel3.AutoScroll = CType(resources.GetObject("Panel3.AutoScroll"), Boolean)
        Me.Panel3.AutoScrollMargin = CType(resources.GetObject("Panel3.AutoScrollMargin"), System.Drawing.Size)
        Me.Panel3.AutoScrollMinSize = CType(resources.GetObject("Panel3.AutoScrollMinSize"), System.Drawing.Size)
        Me.Panel3.BackgroundImage = CType(resources.GetObject("Panel3.BackgroundImage"), System.Drawing.Image)
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.chkFile2Parameters)
        Me.Panel3.Controls.Add(Me.chkFile1Parameters)
        Me.Panel3.Controls.Add(Me.chkBothParameters)
        Me.Panel3.Controls.Add(Me.optRightCompare)
        Me.Panel3.Controls.Add(Me.optLeftCompare)
        Me.Panel3.Controls.Add(Me.optCrossCompare)
        Me.Panel3.Controls.Add(Me.lblLeftCompare)
        Me.Panel3.Dock = CType(resources.GetObject("Panel3.Dock"), System.Windows.Forms.DockStyle)
        Me.Panel3.Enabled = CType(resources.GetObject("Panel3.Enabled"), Boolean)
        Me.Panel3.Font = CType(resources.GetObject("Panel3.Font"), System.Drawing.Font)
        Me.Panel3.ImeMode = CType(resources.GetObject("Panel3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Panel3.Location = CType(resources.GetObject("Panel3.Location"), System.Drawing.Point)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.RightToLeft = CType(resources.GetObject("Panel3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Panel3.Size = CType(resources.GetObject("Panel3.Size"), System.Drawing.Size)
        Me.Panel3.TabIndex = CType(resources.GetObject("Panel3.TabIndex"), Integer)
        Me.Panel3.Text = resources.GetString("Panel3.Text")
        Me.Panel3.Visible = CType(resources.GetObject("Panel3.Visible"), Boolean)
        '
        'chkFile2Parameters
        '
        Me.chkFile2Parameters.AccessibleDescription = resources.GetString("chkFile2Parameters.AccessibleDescription")
        Me.chkFile2Parameters.AccessibleName = resources.GetString("chkFile2Parameters.AccessibleName")
        Me.chkFile2Parameters.Anchor = CType(resources.GetObject("chkFile2Parameters.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkFile2Parameters.Appearance = CType(resources.GetObject("chkFile2Parameters.Appearance"), System.Windows.Forms.Appearance)
        Me.chkFile2Parameters.BackgroundImage = CType(resources.GetObject("chkFile2Parameters.BackgroundImage"), System.Drawing.Image)
        Me.chkFile2Parameters.CheckAlign = CType(resources.GetObject("chkFile2Parameters.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkFile2Parameters.Dock = CType(resources.GetObject("chkFile2Parameters.Dock"), System.Windows.Forms.DockStyle)
        Me.chkFile2Parameters.Enabled = CType(resources.GetObject("chkFile2Parameters.Enabled"), Boolean)
        Me.chkFile2Parameters.FlatStyle = CType(resources.GetObject("chkFile2Parameters.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkFile2Parameters.Font = CType(resources.GetObject("chkFile2Parameters.Font"), System.Drawing.Font)
        Me.chkFile2Parameters.Image = CType(resources.GetObject("chkFile2Parameters.Image"), System.Drawing.Image)
        Me.chkFile2Parameters.ImageAlign = CType(resources.GetObject("chkFile2Parameters.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkFile2Parameters.ImageIndex = CType(resources.GetObject("chkFile2Parameters.ImageIndex"), Integer)
        Me.chkFile2Parameters.ImeMode = CType(resources.GetObject("chkFile2Parameters.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkFile2Parameters.Location = CType(resources.GetObject("chkFile2Parameters.Location"), System.Drawing.Point)
        Me.chkFile2Parameters.Name = "chkFile2Parameters"
        Me.chkFile2Parameters.RightToLeft = CType(resources.GetObject("chkFile2Parameters.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkFile2Parameters.Size = CType(resources.GetObject("chkFile2Parameters.Size"), System.Drawing.Size)
        Me.chkFile2Parameters.TabIndex = CType(resources.GetObject("chkFile2Parameters.TabIndex"), Integer)
        Me.chkFile2Parameters.Text = resources.GetString("chkFile2Parameters.Text")
        Me.chkFile2Parameters.TextAlign = CType(resources.GetObject("chkFile2Parameters.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkFile2Parameters.Visible = CType(resources.GetObject("chkFile2Parameters.Visible"), Boolean)
        '
        'chkFile1Parameters
        '
        Me.chkFile1Parameters.AccessibleDescription = resources.GetString("chkFile1Parameters.AccessibleDescription")
        Me.chkFile1Parameters.AccessibleName = resources.GetString("chkFile1Parameters.AccessibleName")
        Me.chkFile1Parameters.Anchor = CType(resources.GetObject("chkFile1Parameters.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkFile1Parameters.Appearance = CType(resources.GetObject("chkFile1Parameters.Appearance"), System.Windows.Forms.Appearance)
        Me.chkFile1Parameters.BackgroundImage = CType(resources.GetObject("chkFile1Parameters.BackgroundImage"), System.Drawing.Image)
        Me.chkFile1Parameters.CheckAlign = CType(resources.GetObject("chkFile1Parameters.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkFile1Parameters.Dock = CType(resources.GetObject("chkFile1Parameters.Dock"), System.Windows.Forms.DockStyle)
        Me.chkFile1Parameters.Enabled = CType(resources.GetObject("chkFile1Parameters.Enabled"), Boolean)
        Me.chkFile1Parameters.FlatStyle = CType(resources.GetObject("chkFile1Parameters.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkFile1Parameters.Font = CType(resources.GetObject("chkFile1Parameters.Font"), System.Drawing.Font)
        Me.chkFile1Parameters.Image = CType(resources.GetObject("chkFile1Parameters.Image"), System.Drawing.Image)
        Me.chkFile1Parameters.ImageAlign = CType(resources.GetObject("chkFile1Parameters.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkFile1Parameters.ImageIndex = CType(resources.GetObject("chkFile1Parameters.ImageIndex"), Integer)
        Me.chkFile1Parameters.ImeMode = CType(resources.GetObject("chkFile1Parameters.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkFile1Parameters.Location = CType(resources.GetObject("chkFile1Parameters.Location"), System.Drawing.Point)
        Me.chkFile1Parameters.Name = "chkFile1Parameters"
        Me.chkFile1Parameters.RightToLeft = CType(resources.GetObject("chkFile1Parameters.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkFile1Parameters.Size = CType(resources.GetObject("chkFile1Parameters.Size"), System.Drawing.Size)
        Me.chkFile1Parameters.TabIndex = CType(resources.GetObject("chkFile1Parameters.TabIndex"), Integer)
        Me.chkFile1Parameters.Text = resources.GetString("chkFile1Parameters.Text")
        Me.chkFile1Parameters.TextAlign = CType(resources.GetObject("chkFile1Parameters.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkFile1Parameters.Visible = CType(resources.GetObject("chkFile1Parameters.Visible"), Boolean)
        '
        'chkBothParameters
        '
        Me.chkBothParameters.AccessibleDescription = resources.GetString("chkBothParameters.AccessibleDescription")
        Me.chkBothParameters.AccessibleName = resources.GetString("chkBothParameters.AccessibleName")
        Me.chkBothParameters.Anchor = CType(resources.GetObject("chkBothParameters.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkBothParameters.Appearance = CType(resources.GetObject("chkBothParameters.Appearance"), System.Windows.Forms.Appearance)
        Me.chkBothParameters.BackgroundImage = CType(resources.GetObject("chkBothParameters.BackgroundImage"), System.Drawing.Image)
        Me.chkBothParameters.CheckAlign = CType(resources.GetObject("chkBothParameters.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkBothParameters.Checked = True
        Me.chkBothParameters.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBothParameters.Dock = CType(resources.GetObject("chkBothParameters.Dock"), System.Windows.Forms.DockStyle)
        Me.chkBothParameters.Enabled = CType(resources.GetObject("chkBothParameters.Enabled"), Boolean)
        Me.chkBothParameters.FlatStyle = CType(resources.GetObject("chkBothParameters.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkBothParameters.Font = CType(resources.GetObject("chkBothParameters.Font"), System.Drawing.Font)
        Me.chkBothParameters.Image = CType(resources.GetObject("chkBothParameters.Image"), System.Drawing.Image)
        Me.chkBothParameters.ImageAlign = CType(resources.GetObject("chkBothParameters.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkBothParameters.ImageIndex = CType(resources.GetObject("chkBothParameters.ImageIndex"), Integer)
        Me.chkBothParameters.ImeMode = CType(resources.GetObject("chkBothParameters.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkBothParameters.Location = CType(resources.GetObject("chkBothParameters.Location"), System.Drawing.Point)
        Me.chkBothParameters.Name = "chkBothParameters"
        Me.chkBothParameters.RightToLeft = CType(resources.GetObject("chkBothParameters.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkBothParameters.Size = CType(resources.GetObject("chkBothParameters.Size"), System.Drawing.Size)
        Me.chkBothParameters.TabIndex = CType(resources.GetObject("chkBothParameters.TabIndex"), Integer)
        Me.chkBothParameters.Text = resources.GetString("chkBothParameters.Text")
        Me.chkBothParameters.TextAlign = CType(resources.GetObject("chkBothParameters.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkBothParameters.Visible = CType(resources.GetObject("chkBothParameters.Visible"), Boolean)
        '
        'optRightCompare
        '
        Me.optRightCompare.AccessibleDescription = resources.GetString("optRightCompare.AccessibleDescription")
        Me.optRightCompare.AccessibleName = resources.GetString("optRightCompare.AccessibleName")
        Me.optRightCompare.Anchor = CType(resources.GetObject("optRightCompare.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.optRightCompare.Appearance = CType(resources.GetObject("optRightCompare.Appearance"), System.Windows.Forms.Appearance)
        Me.optRightCompare.BackgroundImage = CType(resources.GetObject("optRightCompare.BackgroundImage"), System.Drawing.Image)
        Me.optRightCompare.CheckAlign = CType(resources.GetObject("optRightCompare.CheckAlign"), System.Drawing.ContentAlignment)
        Me.optRightCompare.Dock = CType(resources.GetObject("optRightCompare.Dock"), System.Windows.Forms.DockStyle)
        Me.optRightCompare.Enabled = CType(resources.GetObject("optRightCompare.Enabled"), Boolean)
        Me.optRightCompare.FlatStyle = CType(resources.GetObject("optRightCompare.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.optRightCompare.Font = CType(resources.GetObject("optRightCompare.Font"), System.Drawing.Font)
        Me.optRightCompare.Image = CType(resources.GetObject("optRightCompare.Image"), System.Drawing.Image)
        Me.optRightCompare.ImageAlign = CType(resources.GetObject("optRightCompare.ImageAlign"), System.Drawing.ContentAlignment)
        Me.optRightCompare.ImageIndex = CType(resources.GetObject("optRightCompare.ImageIndex"), Integer)
        Me.optRightCompare.ImeMode = CType(resources.GetObject("optRightCompare.ImeMode"), System.Windows.Forms.ImeMode)
        Me.optRightCompare.Location = CType(resources.GetObject("optRightCompare.Location"), System.Drawing.Point)
        Me.optRightCompare.Name = "optRightCompare"
        Me.optRightCompare.RightToLeft = CType(resources.GetObject("optRightCompare.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.optRightCompare.Size = CType(resources.GetObject("optRightCompare.Size"), System.Drawing.Size)
        Me.optRightCompare.TabIndex = CType(resources.GetObject("optRightCompare.TabIndex"), Integer)
        Me.optRightCompare.Text = resources.GetString("optRightCompare.Text")
        Me.optRightCompare.TextAlign = CType(resources.GetObject("optRightCompare.TextAlign"), System.Drawing.ContentAlignment)
        Me.optRightCompare.Visible = CType(resources.GetObject("optRightCompare.Visible"), Boolean)
        '
        'optLeftCompare
        '
        Me.optLeftCompare.AccessibleDescription = resources.GetString("optLeftCompare.AccessibleDescription")
        Me.optLeftCompare.AccessibleName = resources.GetString("optLeftCompare.AccessibleName")
        Me.optLeftCompare.Anchor = CType(resources.GetObject("optLeftCompare.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.optLeftCompare.Appearance = CType(resources.GetObject("optLeftCompare.Appearance"), System.Windows.Forms.Appearance)
        Me.optLeftCompare.BackgroundImage = CType(resources.GetObject("optLeftCompare.BackgroundImage"), System.Drawing.Image)
        Me.optLeftCompare.CheckAlign = CType(resources.GetObject("optLeftCompare.CheckAlign"), System.Drawing.ContentAlignment)
        Me.optLeftCompare.Dock = CType(resources.GetObject("optLeftCompare.Dock"), System.Windows.Forms.DockStyle)
        Me.optLeftCompare.Enabled = CType(resources.GetObject("optLeftCompare.Enabled"), Boolean)
        Me.optLeftCompare.FlatStyle = CType(resources.GetObject("optLeftCompare.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.optLeftCompare.Font = CType(resources.GetObject("optLeftCompare.Font"), System.Drawing.Font)
        Me.optLeftCompare.Image = CType(resources.GetObject("optLeftCompare.Image"), System.Drawing.Image)
        Me.optLeftCompare.ImageAlign = CType(resources.GetObject("optLeftCompare.ImageAlign"), System.Drawing.ContentAlignment)
        Me.optLeftCompare.ImageIndex = CType(resources.GetObject("optLeftCompare.ImageIndex"), Integer)
        Me.optLeftCompare.ImeMode = CType(resources.GetObject("optLeftCompare.ImeMode"), System.Windows.Forms.ImeMode)
        Me.optLeftCompare.Location = CType(resources.GetObject("optLeftCompare.Location"), System.Drawing.Point)
        Me.optLeftCompare.Name = "optLeftCompare"
        Me.optLeftCompare.RightToLeft = CType(resources.GetObject("optLeftCompare.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.optLeftCompare.Size = CType(resources.GetObject("optLeftCompare.Size"), System.Drawing.Size)
        Me.optLeftCompare.TabIndex = CType(resources.GetObject("optLeftCompare.TabIndex"), Integer)
        Me.optLeftCompare.Text = resources.GetString("optLeftCompare.Text")
        Me.optLeftCompare.TextAlign = CType(resources.GetObject("optLeftCompare.TextAlign"), System.Drawing.ContentAlignment)
        Me.optLeftCompare.Visible = CType(resources.GetObject("optLeftCompare.Visible"), Boolean)
        '
        'optCrossCompare
        '
        Me.optCrossCompare.AccessibleDescription = resources.GetString("optCrossCompare.AccessibleDescription")
        Me.optCrossCompare.AccessibleName = resources.GetString("optCrossCompare.AccessibleName")
        Me.optCrossCompare.Anchor = CType(resources.GetObject("optCrossCompare.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.optCrossCompare.Appearance = CType(resources.GetObject("optCrossCompare.Appearance"), System.Windows.Forms.Appearance)
        Me.optCrossCompare.BackgroundImage = CType(resources.GetObject("optCrossCompare.BackgroundImage"), System.Drawing.Image)
        Me.optCrossCompare.CheckAlign = CType(resources.GetObject("optCrossCompare.CheckAlign"), System.Drawing.ContentAlignment)
        Me.optCrossCompare.Checked = True
        Me.optCrossCompare.Dock = CType(resources.GetObject("optCrossCompare.Dock"), System.Windows.Forms.DockStyle)
        Me.optCrossCompare.Enabled = CType(resources.GetObject("optCrossCompare.Enabled"), Boolean)
        Me.optCrossCompare.FlatStyle = CType(resources.GetObject("optCrossCompare.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.optCrossCompare.Font = CType(resources.GetObject("optCrossCompare.Font"), System.Drawing.Font)
        Me.optCrossCompare.Image = CType(resources.GetObject("optCrossCompare.Image"), System.Drawing.Image)
        Me.optCrossCompare.ImageAlign = CType(resources.GetObject("optCrossCompare.ImageAlign"), System.Drawing.ContentAlignment)
        Me.optCrossCompare.ImageIndex = CType(resources.GetObject("optCrossCompare.ImageIndex"), Integer)
        Me.optCrossCompare.ImeMode = CType(resources.GetObject("optCrossCompare.ImeMode"), System.Windows.Forms.ImeMode)
        Me.optCrossCompare.Location = CType(resources.GetObject("optCrossCompare.Location"), System.Drawing.Point)
        Me.optCrossCompare.Name = "optCrossCompare"
        Me.optCrossCompare.RightToLeft = CType(resources.GetObject("optCrossCompare.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.optCrossCompare.Size = CType(resources.GetObject("optCrossCompare.Size"), System.Drawing.Size)
        Me.optCrossCompare.TabIndex = CType(resources.GetObject("optCrossCompare.TabIndex"), Integer)
        Me.optCrossCompare.TabStop = True
        Me.optCrossCompare.Text = resources.GetString("optCrossCompare.Text")
        Me.optCrossCompare.TextAlign = CType(resources.GetObject("optCrossCompare.TextAlign"), System.Drawing.ContentAlignment)
        Me.optCrossCompare.Visible = CType(resources.GetObject("optCrossCompare.Visible"), Boolean)
        '
        'lblLeftCompare
        '
        Me.lblLeftCompare.AccessibleDescription = resources.GetString("lblLeftCompare.AccessibleDescription")
        Me.lblLeftCompare.AccessibleName = resources.GetString("lblLeftCompare.AccessibleName")
        Me.lblLeftCompare.Anchor = CType(resources.GetObject("lblLeftCompare.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblLeftCompare.AutoSize = CType(resources.GetObject("lblLeftCompare.AutoSize"), Boolean)
        Me.lblLeftCompare.Dock = CType(resources.GetObject("lblLeftCompare.Dock"), System.Windows.Forms.DockStyle)
        Me.lblLeftCompare.Enabled = CType(resources.GetObject("lblLeftCompare.Enabled"), Boolean)
        Me.lblLeftCompare.Font = CType(resources.GetObject("lblLeftCompare.Font"), System.Drawing.Font)
        Me.lblLeftCompare.Image = CType(resources.GetObject("lblLeftCompare.Image"), System.Drawing.Image)
        Me.lblLeftCompare.ImageAlign = CType(resources.GetObject("lblLeftCompare.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblLeftCompare.ImageIndex = CType(resources.GetObject("lblLeftCompare.ImageIndex"), Integer)
        Me.lblLeftCompare.ImeMode = CType(resources.GetObject("lblLeftCompare.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblLeftCompare.Location = CType(resources.GetObject("lblLeftCompare.Location"), System.Drawing.Point)
        Me.lblLeftCompare.Name = "lblLeftCompare"
        Me.lblLeftCompare.RightToLeft = CType(resources.GetObject("lblLeftCompare.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblLeftCompare.Size = CType(resources.GetObject("lblLeftCompare.Size"), System.Drawing.Size)
        Me.lblLeftCompare.TabIndex = CType(resources.GetObject("lblLeftCompare.TabIndex"), Integer)
        Me.lblLeftCompare.Text = resources.GetString("lblLeftCompare.Text")
        Me.lblLeftCompare.TextAlign = CType(resources.GetObject("lblLeftCompare.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblLeftCompare.Visible = CType(resources.GetObject("lblLeftCompare.Visible"), Boolean)
        '
        'Panel4
        '
        Me.Panel4.AccessibleDescription = resources.GetString("Panel4.AccessibleDescription")
        Me.Panel4.AccessibleName = resources.GetString("Panel4.AccessibleName")
        Me.Panel4.Anchor = CType(resources.GetObject("Panel4.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Panel4.AutoScroll = CType(resources.GetObject("Panel4.AutoScroll"), Boolean)
        Me.Panel4.AutoScrollMargin = CType(resources.GetObject("Panel4.AutoScrollMargin"), System.Drawing.Size)
        Me.Panel4.AutoScrollMinSize = CType(resources.GetObject("Panel4.AutoScrollMinSize"), System.Drawing.Size)
        Me.Panel4.BackgroundImage = CType(resources.GetObject("Panel4.BackgroundImage"), System.Drawing.Image)
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.btnBrowse3)
        Me.Panel4.Controls.Add(Me.txtFileName)
        Me.Panel4.Controls.Add(Me.lblFilename)
        Me.Panel4.Controls.Add(Me.chkCreateInclude)
        Me.Panel4.Controls.Add(Me.lblCreateInclude)
        Me.Panel4.Dock = CType(resources.GetObject("Panel4.Dock"), System.Windows.Forms.DockStyle)
        Me.Panel4.Enabled = CType(resources.GetObject("Panel4.Enabled"), Boolean)
        Me.Panel4.Font = CType(resources.GetObject("Panel4.Font"), System.Drawing.Font)
        Me.Panel4.ImeMode = CType(resources.GetObject("Panel4.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Panel4.Location = CType(resources.GetObject("Panel4.Location"), System.Drawing.Point)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.RightToLeft = CType(resources.GetObject("Panel4.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Panel4.Size = CType(resources.GetObject("Panel4.Size"), System.Drawing.Size)
        Me.Panel4.TabIndex = CType(resources.GetObject("Panel4.TabIndex"), Integer)
        Me.Panel4.Text = resources.GetString("Panel4.Text")
        Me.Panel4.Visible = CType(resources.GetObject("Panel4.Visible"), Boolean)
        '
        'btnBrowse3
        '
        Me.btnBrowse3.AccessibleDescription = resources.GetString("btnBrowse3.AccessibleDescription")
        Me.btnBrowse3.AccessibleName = resources.GetString("btnBrowse3.AccessibleName")
        Me.btnBrowse3.Anchor = CType(resources.GetObject("btnBrowse3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse3.BackgroundImage = CType(resources.GetObject("btnBrowse3.BackgroundImage"), System.Drawing.Image)
        Me.btnBrowse3.Dock = CType(resources.GetObject("btnBrowse3.Dock"), System.Windows.Forms.DockStyle)
        Me.btnBrowse3.Enabled = CType(resources.GetObject("btnBrowse3.Enabled"), Boolean)
        Me.btnBrowse3.FlatStyle = CType(resources.GetObject("btnBrowse3.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnBrowse3.Font = CType(resources.GetObject("btnBrowse3.Font"), System.Drawing.Font)
        Me.btnBrowse3.Image = CType(resources.GetObject("btnBrowse3.Image"), System.Drawing.Image)
        Me.btnBrowse3.ImageAlign = CType(resources.GetObject("btnBrowse3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnBrowse3.ImageIndex = CType(resources.GetObject("btnBrowse3.ImageIndex"), Integer)
        Me.btnBrowse3.ImeMode = CType(resources.GetObject("btnBrowse3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnBrowse3.Location = CType(resources.GetObject("btnBrowse3.Location"), System.Drawing.Point)
        Me.btnBrowse3.Name = "btnBrowse3"
        Me.btnBrowse3.RightToLeft = CType(resources.GetObject("btnBrowse3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnBrowse3.Size = CType(resources.GetObject("btnBrowse3.Size"), System.Drawing.Size)
        Me.btnBrowse3.TabIndex = CType(resources.GetObject("btnBrowse3.TabIndex"), Integer)
        Me.btnBrowse3.Text = resources.GetString("btnBrowse3.Text")
        Me.btnBrowse3.TextAlign = CType(resources.GetObject("btnBrowse3.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnBrowse3.Visible = CType(resources.GetObject("btnBrowse3.Visible"), Boolean)
        '
        'txtFileName
        '
        Me.txtFileName.AccessibleDescription = resources.GetString("txtFileName.AccessibleDescription")
        Me.txtFileName.AccessibleName = resources.GetString("txtFileName.AccessibleName")
        Me.txtFileName.Anchor = CType(resources.GetObject("txtFileName.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtFileName.AutoSize = CType(resources.GetObject("txtFileName.AutoSize"), Boolean)
        Me.txtFileName.BackColor = System.Drawing.SystemColors.Control
        Me.txtFileName.BackgroundImage = CType(resources.GetObject("txtFileName.BackgroundImage"), System.Drawing.Image)
        Me.txtFileName.Dock = CType(resources.GetObject("txtFileName.Dock"), System.Windows.Forms.DockStyle)
        Me.txtFileName.Enabled = CType(resources.GetObject("txtFileName.Enabled"), Boolean)
        Me.txtFileName.Font = CType(resources.GetObject("txtFileName.Font"), System.Drawing.Font)
        Me.txtFileName.ForeColor = System.Drawing.Color.Black
        Me.txtFileName.ImeMode = CType(resources.GetObject("txtFileName.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtFileName.Location = CType(resources.GetObject("txtFileName.Location"), System.Drawing.Point)
        Me.txtFileName.MaxLength = CType(resources.GetObject("txtFileName.MaxLength"), Integer)
        Me.txtFileName.Multiline = CType(resources.GetObject("txtFileName.Multiline"), Boolean)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.PasswordChar = CType(resources.GetObject("txtFileName.PasswordChar"), Char)
        Me.txtFileName.ReadOnly = True
        Me.txtFileName.RightToLeft = CType(resources.GetObject("txtFileName.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtFileName.ScrollBars = CType(resources.GetObject("txtFileName.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtFileName.Size = CType(resources.GetObject("txtFileName.Size"), System.Drawing.Size)
        Me.txtFileName.TabIndex = CType(resources.GetObject("txtFileName.TabIndex"), Integer)
        Me.txtFileName.Text = resources.GetString("txtFileName.Text")
        Me.txtFileName.TextAlign = CType(resources.GetObject("txtFileName.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtFileName.Visible = CType(resources.GetObject("txtFileName.Visible"), Boolean)
        Me.txtFileName.WordWrap = CType(resources.GetObject("txtFileName.WordWrap"), Boolean)
        '
        'lblFilename
        '
        Me.lblFilename.AccessibleDescription = resources.GetString("lblFilename.AccessibleDescription")
        Me.lblFilename.AccessibleName = resources.GetString("lblFilename.AccessibleName")
        Me.lblFilename.Anchor = CType(resources.GetObject("lblFilename.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblFilename.AutoSize = CType(resources.GetObject("lblFilename.AutoSize"), Boolean)
        Me.lblFilename.Dock = CType(resources.GetObject("lblFilename.Dock"), System.Windows.Forms.DockStyle)
        Me.lblFilename.Enabled = CType(resources.GetObject("lblFilename.Enabled"), Boolean)
        Me.lblFilename.Font = CType(resources.GetObject("lblFilename.Font"), System.Drawing.Font)
        Me.lblFilename.Image = CType(resources.GetObject("lblFilename.Image"), System.Drawing.Image)
        Me.lblFilename.ImageAlign = CType(resources.GetObject("lblFilename.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblFilename.ImageIndex = CType(resources.GetObject("lblFilename.ImageIndex"), Integer)
        Me.lblFilename.ImeMode = CType(resources.GetObject("lblFilename.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblFilename.Location = CType(resources.GetObject("lblFilename.Location"), System.Drawing.Point)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.RightToLeft = CType(resources.GetObject("lblFilename.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblFilename.Size = CType(resources.GetObject("lblFilename.Size"), System.Drawing.Size)
        Me.lblFilename.TabIndex = CType(resources.GetObject("lblFilename.TabIndex"), Integer)
        Me.lblFilename.Text = resources.GetString("lblFilename.Text")
        Me.lblFilename.TextAlign = CType(resources.GetObject("lblFilename.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblFilename.Visible = CType(resources.GetObject("lblFilename.Visible"), Boolean)
        '
        'chkCreateInclude
        '
        Me.chkCreateInclude.AccessibleDescription = resources.GetString("chkCreateInclude.AccessibleDescription")
        Me.chkCreateInclude.AccessibleName = resources.GetString("chkCreateInclude.AccessibleName")
        Me.chkCreateInclude.Anchor = CType(resources.GetObject("chkCreateInclude.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkCreateInclude.Appearance = CType(resources.GetObject("chkCreateInclude.Appearance"), System.Windows.Forms.Appearance)
        Me.chkCreateInclude.BackgroundImage = CType(resources.GetObject("chkCreateInclude.BackgroundImage"), System.Drawing.Image)
        Me.chkCreateInclude.CheckAlign = CType(resources.GetObject("chkCreateInclude.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkCreateInclude.Dock = CType(resources.GetObject("chkCreateInclude.Dock"), System.Windows.Forms.DockStyle)
        Me.chkCreateInclude.Enabled = CType(resources.GetObject("chkCreateInclude.Enabled"), Boolean)
        Me.chkCreateInclude.FlatStyle = CType(resources.GetObject("chkCreateInclude.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkCreateInclude.Font = CType(resources.GetObject("chkCreateInclude.Font"), System.Drawing.Font)
        Me.chkCreateInclude.Image = CType(resources.GetObject("chkCreateInclude.Image"), System.Drawing.Image)
        Me.chkCreateInclude.ImageAlign = CType(resources.GetObject("chkCreateInclude.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkCreateInclude.ImageIndex = CType(resources.GetObject("chkCreateInclude.ImageIndex"), Integer)
        Me.chkCreateInclude.ImeMode = CType(resources.GetObject("chkCreateInclude.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkCreateInclude.Location = CType(resources.GetObject("chkCreateInclude.Location"), System.Drawing.Point)
        Me.chkCreateInclude.Name = "chkCreateInclude"
        Me.chkCreateInclude.RightToLeft = CType(resources.GetObject("chkCreateInclude.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkCreateInclude.Size = CType(resources.GetObject("chkCreateInclude.Size"), System.Drawing.Size)
        Me.chkCreateInclude.TabIndex = CType(resources.GetObject("chkCreateInclude.TabIndex"), Integer)
        Me.chkCreateInclude.Text = resources.GetString("chkCreateInclude.Text")
        Me.chkCreateInclude.TextAlign = CType(resources.GetObject("chkCreateInclude.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkCreateInclude.Visible = CType(resources.GetObject("chkCreateInclude.Visible"), Boolean)
        '
        'lblCreateInclude
        '
        Me.lblCreateInclude.AccessibleDescription = resources.GetString("lblCreateInclude.AccessibleDescription")
        Me.lblCreateInclude.AccessibleName = resources.GetString("lblCreateInclude.AccessibleName")
        Me.lblCreateInclude.Anchor = CType(resources.GetObject("lblCreateInclude.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblCreateInclude.AutoSize = CType(resources.GetObject("lblCreateInclude.AutoSize"), Boolean)
        Me.lblCreateInclude.Dock = CType(resources.GetObject("lblCreateInclude.Dock"), System.Windows.Forms.DockStyle)
        Me.lblCreateInclude.Enabled = CType(resources.GetObject("lblCreateInclude.Enabled"), Boolean)
        Me.lblCreateInclude.Font = CType(resources.GetObject("lblCreateInclude.Font"), System.Drawing.Font)
        Me.lblCreateInclude.Image = CType(resources.GetObject("lblCreateInclude.Image"), System.Drawing.Image)
        Me.lblCreateInclude.ImageAlign = CType(resources.GetObject("lblCreateInclude.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblCreateInclude.ImageIndex = CType(resources.GetObject("lblCreateInclude.ImageIndex"), Integer)
        Me.lblCreateInclude.ImeMode = CType(resources.GetObject("lblCreateInclude.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblCreateInclude.Location = CType(resources.GetObject("lblCreateInclude.Location"), System.Drawing.Point)
        Me.lblCreateInclude.Name = "lblCreateInclude"
        Me.lblCreateInclude.RightToLeft = CType(resources.GetObject("lblCreateInclude.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblCreateInclude.Size = CType(resources.GetObject("lblCreateInclude.Size"), System.Drawing.Size)
        Me.lblCreateInclude.TabIndex = CType(resources.GetObject("lblCreateInclude.TabIndex"), Integer)
        Me.lblCreateInclude.Text = resources.GetString("lblCreateInclude.Text")
        Me.lblCreateInclude.TextAlign = CType(resources.GetObject("lblCreateInclude.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblCreateInclude.Visible = CType(resources.GetObject("lblCreateInclude.Visible"), Boolean)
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
        'ParameterCompare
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
        Me.Controls.Add(Me.btnExecute)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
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
        Me.Name = "ParameterCompare"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

#Region " Form Components "

    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtFile2 As System.Windows.Forms.TextBox
    Friend WithEvents chkUseSeparator As System.Windows.Forms.CheckBox
    Friend WithEvents lblFile2 As System.Windows.Forms.Label
    Friend WithEvents btnExecute As System.Windows.Forms.Button
    Friend WithEvents cboMaxOutputWidth As System.Windows.Forms.ComboBox
    Friend WithEvents btnBrowse1 As System.Windows.Forms.Button
    Friend WithEvents lblUseSeparator As System.Windows.Forms.Label
    Friend WithEvents lblMaxOutputWidth As System.Windows.Forms.Label
    Friend WithEvents txtFile1 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblFile1 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnBrowse2 As System.Windows.Forms.Button
    Friend WithEvents lblLeftCompare As System.Windows.Forms.Label
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents lblFilename As System.Windows.Forms.Label
    Friend WithEvents chkCreateInclude As System.Windows.Forms.CheckBox
    Friend WithEvents lblCreateInclude As System.Windows.Forms.Label
    Friend WithEvents optCrossCompare As System.Windows.Forms.RadioButton
    Friend WithEvents optLeftCompare As System.Windows.Forms.RadioButton
    Friend WithEvents optRightCompare As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnBrowse3 As System.Windows.Forms.Button
    Friend WithEvents chkBothParameters As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile1Parameters As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2Parameters As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

#End Region

End Class
