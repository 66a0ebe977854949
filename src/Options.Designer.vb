Partial Class Options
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCurrentWorkingDirectoryLabel As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents lblLanguageLabel As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optFrench As System.Windows.Forms.RadioButton
    Friend WithEvents optEnglish As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkOpenTablesAfterExe As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeDescriptions As System.Windows.Forms.CheckBox
    Friend WithEvents btnSetParameterEditorBackgroundColours As System.Windows.Forms.Button
    Friend WithEvents txtCurrentWorkingDirectory As System.Windows.Forms.TextBox
    Friend WithEvents chkExecuteAutoSave As System.Windows.Forms.CheckBox
    Friend WithEvents chkFormatValidationOnLoadingSim As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cboBase As System.Windows.Forms.ComboBox
    Friend WithEvents cboVariant As System.Windows.Forms.ComboBox
    Friend WithEvents btnBrowseGlassBoxLocation As System.Windows.Forms.Button
    Friend WithEvents txtGlassBoxLocation As System.Windows.Forms.TextBox
    Friend WithEvents chkRunVariant As System.Windows.Forms.CheckBox
    Friend WithEvents chkRunBase As System.Windows.Forms.CheckBox
    Friend WithEvents chkGlassBox As System.Windows.Forms.CheckBox
    Friend WithEvents btnBrowseMRSFile As System.Windows.Forms.Button
    Friend WithEvents txtMRSFileLocation As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblMRSFile As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Options))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkFormatValidationOnLoadingSim = New System.Windows.Forms.CheckBox()
        Me.chkExecuteAutoSave = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optFrench = New System.Windows.Forms.RadioButton()
        Me.optEnglish = New System.Windows.Forms.RadioButton()
        Me.lblLanguageLabel = New System.Windows.Forms.Label()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtCurrentWorkingDirectory = New System.Windows.Forms.TextBox()
        Me.txtCurrentWorkingDirectoryLabel = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnSetParameterEditorBackgroundColours = New System.Windows.Forms.Button()
        Me.chkIncludeDescriptions = New System.Windows.Forms.CheckBox()
        Me.chkOpenTablesAfterExe = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblMRSFile = New System.Windows.Forms.Label()
        Me.btnBrowseGlassBoxLocation = New System.Windows.Forms.Button()
        Me.txtGlassBoxLocation = New System.Windows.Forms.TextBox()
        Me.chkGlassBox = New System.Windows.Forms.CheckBox()
        Me.btnBrowseMRSFile = New System.Windows.Forms.Button()
        Me.txtMRSFileLocation = New System.Windows.Forms.TextBox()
        Me.cboVariant = New System.Windows.Forms.ComboBox()
        Me.cboBase = New System.Windows.Forms.ComboBox()
        Me.chkRunBase = New System.Windows.Forms.CheckBox()
        Me.chkRunVariant = New System.Windows.Forms.CheckBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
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
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.Description = resources.GetString("FolderBrowserDialog1.Description")
        Me.FolderBrowserDialog1.SelectedPath = resources.GetString("FolderBrowserDialog1.SelectedPath")
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = resources.GetString("GroupBox1.AccessibleDescription")
        Me.GroupBox1.AccessibleName = resources.GetString("GroupBox1.AccessibleName")
        Me.GroupBox1.Anchor = CType(resources.GetObject("GroupBox1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackgroundImage = CType(resources.GetObject("GroupBox1.BackgroundImage"), System.Drawing.Image)
        Me.GroupBox1.Controls.Add(Me.chkFormatValidationOnLoadingSim)
        Me.GroupBox1.Controls.Add(Me.chkExecuteAutoSave)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.btnBrowse)
        Me.GroupBox1.Controls.Add(Me.txtCurrentWorkingDirectory)
        Me.GroupBox1.Controls.Add(Me.txtCurrentWorkingDirectoryLabel)
        Me.GroupBox1.Dock = CType(resources.GetObject("GroupBox1.Dock"), System.Windows.Forms.DockStyle)
        Me.GroupBox1.Enabled = CType(resources.GetObject("GroupBox1.Enabled"), Boolean)
        Me.GroupBox1.Font = CType(resources.GetObject("GroupBox1.Font"), System.Drawing.Font)
        Me.GroupBox1.ImeMode = CType(resources.GetObject("GroupBox1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.GroupBox1.Location = CType(resources.GetObject("GroupBox1.Location"), System.Drawing.Point)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = CType(resources.GetObject("GroupBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.GroupBox1.Size = CType(resources.GetObject("GroupBox1.Size"), System.Drawing.Size)
        Me.GroupBox1.TabIndex = CType(resources.GetObject("GroupBox1.TabIndex"), Integer)
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = resources.GetString("GroupBox1.Text")
        Me.GroupBox1.Visible = CType(resources.GetObject("GroupBox1.Visible"), Boolean)
        '
        'chkFormatValidationOnLoadingSim
        '
        Me.chkFormatValidationOnLoadingSim.AccessibleDescription = resources.GetString("chkFormatValidationOnLoadingSim.AccessibleDescription")
        Me.chkFormatValidationOnLoadingSim.AccessibleName = resources.GetString("chkFormatValidationOnLoadingSim.AccessibleName")
        Me.chkFormatValidationOnLoadingSim.Anchor = CType(resources.GetObject("chkFormatValidationOnLoadingSim.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkFormatValidationOnLoadingSim.Appearance = CType(resources.GetObject("chkFormatValidationOnLoadingSim.Appearance"), System.Windows.Forms.Appearance)
        Me.chkFormatValidationOnLoadingSim.BackgroundImage = CType(resources.GetObject("chkFormatValidationOnLoadingSim.BackgroundImage"), System.Drawing.Image)
        Me.chkFormatValidationOnLoadingSim.CheckAlign = CType(resources.GetObject("chkFormatValidationOnLoadingSim.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkFormatValidationOnLoadingSim.Dock = CType(resources.GetObject("chkFormatValidationOnLoadingSim.Dock"), System.Windows.Forms.DockStyle)
        Me.chkFormatValidationOnLoadingSim.Enabled = CType(resources.GetObject("chkFormatValidationOnLoadingSim.Enabled"), Boolean)
        Me.chkFormatValidationOnLoadingSim.FlatStyle = CType(resources.GetObject("chkFormatValidationOnLoadingSim.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkFormatValidationOnLoadingSim.Font = CType(resources.GetObject("chkFormatValidationOnLoadingSim.Font"), System.Drawing.Font)
        Me.chkFormatValidationOnLoadingSim.Image = CType(resources.GetObject("chkFormatValidationOnLoadingSim.Image"), System.Drawing.Image)
        Me.chkFormatValidationOnLoadingSim.ImageAlign = CType(resources.GetObject("chkFormatValidationOnLoadingSim.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkFormatValidationOnLoadingSim.ImageIndex = CType(resources.GetObject("chkFormatValidationOnLoadingSim.ImageIndex"), Integer)
        Me.chkFormatValidationOnLoadingSim.ImeMode = CType(resources.GetObject("chkFormatValidationOnLoadingSim.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkFormatValidationOnLoadingSim.Location = CType(resources.GetObject("chkFormatValidationOnLoadingSim.Location"), System.Drawing.Point)
        Me.chkFormatValidationOnLoadingSim.Name = "chkFormatValidationOnLoadingSim"
        Me.chkFormatValidationOnLoadingSim.RightToLeft = CType(resources.GetObject("chkFormatValidationOnLoadingSim.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkFormatValidationOnLoadingSim.Size = CType(resources.GetObject("chkFormatValidationOnLoadingSim.Size"), System.Drawing.Size)
        Me.chkFormatValidationOnLoadingSim.TabIndex = CType(resources.GetObject("chkFormatValidationOnLoadingSim.TabIndex"), Integer)
        Me.chkFormatValidationOnLoadingSim.Text = resources.GetString("chkFormatValidationOnLoadingSim.Text")
        Me.chkFormatValidationOnLoadingSim.TextAlign = CType(resources.GetObject("chkFormatValidationOnLoadingSim.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkFormatValidationOnLoadingSim.Visible = CType(resources.GetObject("chkFormatValidationOnLoadingSim.Visible"), Boolean)
        '
        'chkExecuteAutoSave
        '
        Me.chkExecuteAutoSave.AccessibleDescription = resources.GetString("chkExecuteAutoSave.AccessibleDescription")
        Me.chkExecuteAutoSave.AccessibleName = resources.GetString("chkExecuteAutoSave.AccessibleName")
        Me.chkExecuteAutoSave.Anchor = CType(resources.GetObject("chkExecuteAutoSave.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkExecuteAutoSave.Appearance = CType(resources.GetObject("chkExecuteAutoSave.Appearance"), System.Windows.Forms.Appearance)
        Me.chkExecuteAutoSave.BackgroundImage = CType(resources.GetObject("chkExecuteAutoSave.BackgroundImage"), System.Drawing.Image)
        Me.chkExecuteAutoSave.CheckAlign = CType(resources.GetObject("chkExecuteAutoSave.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkExecuteAutoSave.Dock = CType(resources.GetObject("chkExecuteAutoSave.Dock"), System.Windows.Forms.DockStyle)
        Me.chkExecuteAutoSave.Enabled = CType(resources.GetObject("chkExecuteAutoSave.Enabled"), Boolean)
        Me.chkExecuteAutoSave.FlatStyle = CType(resources.GetObject("chkExecuteAutoSave.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkExecuteAutoSave.Font = CType(resources.GetObject("chkExecuteAutoSave.Font"), System.Drawing.Font)
        Me.chkExecuteAutoSave.Image = CType(resources.GetObject("chkExecuteAutoSave.Image"), System.Drawing.Image)
        Me.chkExecuteAutoSave.ImageAlign = CType(resources.GetObject("chkExecuteAutoSave.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkExecuteAutoSave.ImageIndex = CType(resources.GetObject("chkExecuteAutoSave.ImageIndex"), Integer)
        Me.chkExecuteAutoSave.ImeMode = CType(resources.GetObject("chkExecuteAutoSave.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkExecuteAutoSave.Location = CType(resources.GetObject("chkExecuteAutoSave.Location"), System.Drawing.Point)
        Me.chkExecuteAutoSave.Name = "chkExecuteAutoSave"
        Me.chkExecuteAutoSave.RightToLeft = CType(resources.GetObject("chkExecuteAutoSave.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkExecuteAutoSave.Size = CType(resources.GetObject("chkExecuteAutoSave.Size"), System.Drawing.Size)
        Me.chkExecuteAutoSave.TabIndex = CType(resources.GetObject("chkExecuteAutoSave.TabIndex"), Integer)
        Me.chkExecuteAutoSave.Text = resources.GetString("chkExecuteAutoSave.Text")
        Me.chkExecuteAutoSave.TextAlign = CType(resources.GetObject("chkExecuteAutoSave.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkExecuteAutoSave.Visible = CType(resources.GetObject("chkExecuteAutoSave.Visible"), Boolean)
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
        Me.Panel1.Controls.Add(Me.optFrench)
        Me.Panel1.Controls.Add(Me.optEnglish)
        Me.Panel1.Controls.Add(Me.lblLanguageLabel)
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
        'optFrench
        '
        Me.optFrench.AccessibleDescription = resources.GetString("optFrench.AccessibleDescription")
        Me.optFrench.AccessibleName = resources.GetString("optFrench.AccessibleName")
        Me.optFrench.Anchor = CType(resources.GetObject("optFrench.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.optFrench.Appearance = CType(resources.GetObject("optFrench.Appearance"), System.Windows.Forms.Appearance)
        Me.optFrench.BackgroundImage = CType(resources.GetObject("optFrench.BackgroundImage"), System.Drawing.Image)
        Me.optFrench.CheckAlign = CType(resources.GetObject("optFrench.CheckAlign"), System.Drawing.ContentAlignment)
        Me.optFrench.Dock = CType(resources.GetObject("optFrench.Dock"), System.Windows.Forms.DockStyle)
        Me.optFrench.Enabled = CType(resources.GetObject("optFrench.Enabled"), Boolean)
        Me.optFrench.FlatStyle = CType(resources.GetObject("optFrench.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.optFrench.Font = CType(resources.GetObject("optFrench.Font"), System.Drawing.Font)
        Me.optFrench.Image = CType(resources.GetObject("optFrench.Image"), System.Drawing.Image)
        Me.optFrench.ImageAlign = CType(resources.GetObject("optFrench.ImageAlign"), System.Drawing.ContentAlignment)
        Me.optFrench.ImageIndex = CType(resources.GetObject("optFrench.ImageIndex"), Integer)
        Me.optFrench.ImeMode = CType(resources.GetObject("optFrench.ImeMode"), System.Windows.Forms.ImeMode)
        Me.optFrench.Location = CType(resources.GetObject("optFrench.Location"), System.Drawing.Point)
        Me.optFrench.Name = "optFrench"
        Me.optFrench.RightToLeft = CType(resources.GetObject("optFrench.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.optFrench.Size = CType(resources.GetObject("optFrench.Size"), System.Drawing.Size)
        Me.optFrench.TabIndex = CType(resources.GetObject("optFrench.TabIndex"), Integer)
        Me.optFrench.Text = resources.GetString("optFrench.Text")
        Me.optFrench.TextAlign = CType(resources.GetObject("optFrench.TextAlign"), System.Drawing.ContentAlignment)
        Me.optFrench.Visible = CType(resources.GetObject("optFrench.Visible"), Boolean)
        '
        'optEnglish
        '
        Me.optEnglish.AccessibleDescription = resources.GetString("optEnglish.AccessibleDescription")
        Me.optEnglish.AccessibleName = resources.GetString("optEnglish.AccessibleName")
        Me.optEnglish.Anchor = CType(resources.GetObject("optEnglish.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.optEnglish.Appearance = CType(resources.GetObject("optEnglish.Appearance"), System.Windows.Forms.Appearance)
        Me.optEnglish.BackgroundImage = CType(resources.GetObject("optEnglish.BackgroundImage"), System.Drawing.Image)
        Me.optEnglish.CheckAlign = CType(resources.GetObject("optEnglish.CheckAlign"), System.Drawing.ContentAlignment)
        Me.optEnglish.Dock = CType(resources.GetObject("optEnglish.Dock"), System.Windows.Forms.DockStyle)
        Me.optEnglish.Enabled = CType(resources.GetObject("optEnglish.Enabled"), Boolean)
        Me.optEnglish.FlatStyle = CType(resources.GetObject("optEnglish.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.optEnglish.Font = CType(resources.GetObject("optEnglish.Font"), System.Drawing.Font)
        Me.optEnglish.Image = CType(resources.GetObject("optEnglish.Image"), System.Drawing.Image)
        Me.optEnglish.ImageAlign = CType(resources.GetObject("optEnglish.ImageAlign"), System.Drawing.ContentAlignment)
        Me.optEnglish.ImageIndex = CType(resources.GetObject("optEnglish.ImageIndex"), Integer)
        Me.optEnglish.ImeMode = CType(resources.GetObject("optEnglish.ImeMode"), System.Windows.Forms.ImeMode)
        Me.optEnglish.Location = CType(resources.GetObject("optEnglish.Location"), System.Drawing.Point)
        Me.optEnglish.Name = "optEnglish"
        Me.optEnglish.RightToLeft = CType(resources.GetObject("optEnglish.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.optEnglish.Size = CType(resources.GetObject("optEnglish.Size"), System.Drawing.Size)
        Me.optEnglish.TabIndex = CType(resources.GetObject("optEnglish.TabIndex"), Integer)
        Me.optEnglish.Text = resources.GetString("optEnglish.Text")
        Me.optEnglish.TextAlign = CType(resources.GetObject("optEnglish.TextAlign"), System.Drawing.ContentAlignment)
        Me.optEnglish.Visible = CType(resources.GetObject("optEnglish.Visible"), Boolean)
        '
        'lblLanguageLabel
        '
        Me.lblLanguageLabel.AccessibleDescription = resources.GetString("lblLanguageLabel.AccessibleDescription")
        Me.lblLanguageLabel.AccessibleName = resources.GetString("lblLanguageLabel.AccessibleName")
        Me.lblLanguageLabel.Anchor = CType(resources.GetObject("lblLanguageLabel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblLanguageLabel.AutoSize = CType(resources.GetObject("lblLanguageLabel.AutoSize"), Boolean)
        Me.lblLanguageLabel.Dock = CType(resources.GetObject("lblLanguageLabel.Dock"), System.Windows.Forms.DockStyle)
        Me.lblLanguageLabel.Enabled = CType(resources.GetObject("lblLanguageLabel.Enabled"), Boolean)
        Me.lblLanguageLabel.Font = CType(resources.GetObject("lblLanguageLabel.Font"), System.Drawing.Font)
        Me.lblLanguageLabel.Image = CType(resources.GetObject("lblLanguageLabel.Image"), System.Drawing.Image)
        Me.lblLanguageLabel.ImageAlign = CType(resources.GetObject("lblLanguageLabel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblLanguageLabel.ImageIndex = CType(resources.GetObject("lblLanguageLabel.ImageIndex"), Integer)
        Me.lblLanguageLabel.ImeMode = CType(resources.GetObject("lblLanguageLabel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblLanguageLabel.Location = CType(resources.GetObject("lblLanguageLabel.Location"), System.Drawing.Point)
        Me.lblLanguageLabel.Name = "lblLanguageLabel"
        Me.lblLanguageLabel.RightToLeft = CType(resources.GetObject("lblLanguageLabel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblLanguageLabel.Size = CType(resources.GetObject("lblLanguageLabel.Size"), System.Drawing.Size)
        Me.lblLanguageLabel.TabIndex = CType(resources.GetObject("lblLanguageLabel.TabIndex"), Integer)
        Me.lblLanguageLabel.Text = resources.GetString("lblLanguageLabel.Text")
        Me.lblLanguageLabel.TextAlign = CType(resources.GetObject("lblLanguageLabel.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblLanguageLabel.Visible = CType(resources.GetObject("lblLanguageLabel.Visible"), Boolean)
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
        'txtCurrentWorkingDirectory
        '
        Me.txtCurrentWorkingDirectory.AccessibleDescription = resources.GetString("txtCurrentWorkingDirectory.AccessibleDescription")
        Me.txtCurrentWorkingDirectory.AccessibleName = resources.GetString("txtCurrentWorkingDirectory.AccessibleName")
        Me.txtCurrentWorkingDirectory.Anchor = CType(resources.GetObject("txtCurrentWorkingDirectory.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtCurrentWorkingDirectory.AutoSize = CType(resources.GetObject("txtCurrentWorkingDirectory.AutoSize"), Boolean)
        Me.txtCurrentWorkingDirectory.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtCurrentWorkingDirectory.BackgroundImage = CType(resources.GetObject("txtCurrentWorkingDirectory.BackgroundImage"), System.Drawing.Image)
        Me.txtCurrentWorkingDirectory.Dock = CType(resources.GetObject("txtCurrentWorkingDirectory.Dock"), System.Windows.Forms.DockStyle)
        Me.txtCurrentWorkingDirectory.Enabled = CType(resources.GetObject("txtCurrentWorkingDirectory.Enabled"), Boolean)
        Me.txtCurrentWorkingDirectory.Font = CType(resources.GetObject("txtCurrentWorkingDirectory.Font"), System.Drawing.Font)
        Me.txtCurrentWorkingDirectory.ImeMode = CType(resources.GetObject("txtCurrentWorkingDirectory.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtCurrentWorkingDirectory.Location = CType(resources.GetObject("txtCurrentWorkingDirectory.Location"), System.Drawing.Point)
        Me.txtCurrentWorkingDirectory.MaxLength = CType(resources.GetObject("txtCurrentWorkingDirectory.MaxLength"), Integer)
        Me.txtCurrentWorkingDirectory.Multiline = CType(resources.GetObject("txtCurrentWorkingDirectory.Multiline"), Boolean)
        Me.txtCurrentWorkingDirectory.Name = "txtCurrentWorkingDirectory"
        Me.txtCurrentWorkingDirectory.PasswordChar = CType(resources.GetObject("txtCurrentWorkingDirectory.PasswordChar"), Char)
        Me.txtCurrentWorkingDirectory.RightToLeft = CType(resources.GetObject("txtCurrentWorkingDirectory.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtCurrentWorkingDirectory.ScrollBars = CType(resources.GetObject("txtCurrentWorkingDirectory.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtCurrentWorkingDirectory.Size = CType(resources.GetObject("txtCurrentWorkingDirectory.Size"), System.Drawing.Size)
        Me.txtCurrentWorkingDirectory.TabIndex = CType(resources.GetObject("txtCurrentWorkingDirectory.TabIndex"), Integer)
        Me.txtCurrentWorkingDirectory.Text = resources.GetString("txtCurrentWorkingDirectory.Text")
        Me.txtCurrentWorkingDirectory.TextAlign = CType(resources.GetObject("txtCurrentWorkingDirectory.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtCurrentWorkingDirectory.Visible = CType(resources.GetObject("txtCurrentWorkingDirectory.Visible"), Boolean)
        Me.txtCurrentWorkingDirectory.WordWrap = CType(resources.GetObject("txtCurrentWorkingDirectory.WordWrap"), Boolean)
        '
        'txtCurrentWorkingDirectoryLabel
        '
        Me.txtCurrentWorkingDirectoryLabel.AccessibleDescription = resources.GetString("txtCurrentWorkingDirectoryLabel.AccessibleDescription")
        Me.txtCurrentWorkingDirectoryLabel.AccessibleName = resources.GetString("txtCurrentWorkingDirectoryLabel.AccessibleName")
        Me.txtCurrentWorkingDirectoryLabel.Anchor = CType(resources.GetObject("txtCurrentWorkingDirectoryLabel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtCurrentWorkingDirectoryLabel.AutoSize = CType(resources.GetObject("txtCurrentWorkingDirectoryLabel.AutoSize"), Boolean)
        Me.txtCurrentWorkingDirectoryLabel.Dock = CType(resources.GetObject("txtCurrentWorkingDirectoryLabel.Dock"), System.Windows.Forms.DockStyle)
        Me.txtCurrentWorkingDirectoryLabel.Enabled = CType(resources.GetObject("txtCurrentWorkingDirectoryLabel.Enabled"), Boolean)
        Me.txtCurrentWorkingDirectoryLabel.Font = CType(resources.GetObject("txtCurrentWorkingDirectoryLabel.Font"), System.Drawing.Font)
        Me.txtCurrentWorkingDirectoryLabel.Image = CType(resources.GetObject("txtCurrentWorkingDirectoryLabel.Image"), System.Drawing.Image)
        Me.txtCurrentWorkingDirectoryLabel.ImageAlign = CType(resources.GetObject("txtCurrentWorkingDirectoryLabel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.txtCurrentWorkingDirectoryLabel.ImageIndex = CType(resources.GetObject("txtCurrentWorkingDirectoryLabel.ImageIndex"), Integer)
        Me.txtCurrentWorkingDirectoryLabel.ImeMode = CType(resources.GetObject("txtCurrentWorkingDirectoryLabel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtCurrentWorkingDirectoryLabel.Location = CType(resources.GetObject("txtCurrentWorkingDirectoryLabel.Location"), System.Drawing.Point)
        Me.txtCurrentWorkingDirectoryLabel.Name = "txtCurrentWorkingDirectoryLabel"
        Me.txtCurrentWorkingDirectoryLabel.RightToLeft = CType(resources.GetObject("txtCurrentWorkingDirectoryLabel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtCurrentWorkingDirectoryLabel.Size = CType(resources.GetObject("txtCurrentWorkingDirectoryLabel.Size"), System.Drawing.Size)
        Me.txtCurrentWorkingDirectoryLabel.TabIndex = CType(resources.GetObject("txtCurrentWorkingDirectoryLabel.TabIndex"), Integer)
        Me.txtCurrentWorkingDirectoryLabel.Text = resources.GetString("txtCurrentWorkingDirectoryLabel.Text")
        Me.txtCurrentWorkingDirectoryLabel.TextAlign = CType(resources.GetObject("txtCurrentWorkingDirectoryLabel.TextAlign"), System.Drawing.ContentAlignment)
        Me.txtCurrentWorkingDirectoryLabel.Visible = CType(resources.GetObject("txtCurrentWorkingDirectoryLabel.Visible"), Boolean)
        '
        'GroupBox2
        '
        Me.GroupBox2.AccessibleDescription = resources.GetString("GroupBox2.AccessibleDescription")
        Me.GroupBox2.AccessibleName = resources.GetString("GroupBox2.AccessibleName")
        Me.GroupBox2.Anchor = CType(resources.GetObject("GroupBox2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackgroundImage = CType(resources.GetObject("GroupBox2.BackgroundImage"), System.Drawing.Image)
        Me.GroupBox2.Controls.Add(Me.btnSetParameterEditorBackgroundColours)
        Me.GroupBox2.Controls.Add(Me.chkIncludeDescriptions)
        Me.GroupBox2.Controls.Add(Me.chkOpenTablesAfterExe)
        Me.GroupBox2.Dock = CType(resources.GetObject("GroupBox2.Dock"), System.Windows.Forms.DockStyle)
        Me.GroupBox2.Enabled = CType(resources.GetObject("GroupBox2.Enabled"), Boolean)
        Me.GroupBox2.Font = CType(resources.GetObject("GroupBox2.Font"), System.Drawing.Font)
        Me.GroupBox2.ImeMode = CType(resources.GetObject("GroupBox2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.GroupBox2.Location = CType(resources.GetObject("GroupBox2.Location"), System.Drawing.Point)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.RightToLeft = CType(resources.GetObject("GroupBox2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.GroupBox2.Size = CType(resources.GetObject("GroupBox2.Size"), System.Drawing.Size)
        Me.GroupBox2.TabIndex = CType(resources.GetObject("GroupBox2.TabIndex"), Integer)
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = resources.GetString("GroupBox2.Text")
        Me.GroupBox2.Visible = CType(resources.GetObject("GroupBox2.Visible"), Boolean)
        '
        'btnSetParameterEditorBackgroundColours
        '
        Me.btnSetParameterEditorBackgroundColours.AccessibleDescription = resources.GetString("btnSetParameterEditorBackgroundColours.AccessibleDescription")
        Me.btnSetParameterEditorBackgroundColours.AccessibleName = resources.GetString("btnSetParameterEditorBackgroundColours.AccessibleName")
        Me.btnSetParameterEditorBackgroundColours.Anchor = CType(resources.GetObject("btnSetParameterEditorBackgroundColours.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnSetParameterEditorBackgroundColours.BackgroundImage = CType(resources.GetObject("btnSetParameterEditorBackgroundColours.BackgroundImage"), System.Drawing.Image)
        Me.btnSetParameterEditorBackgroundColours.Dock = CType(resources.GetObject("btnSetParameterEditorBackgroundColours.Dock"), System.Windows.Forms.DockStyle)
        Me.btnSetParameterEditorBackgroundColours.Enabled = CType(resources.GetObject("btnSetParameterEditorBackgroundColours.Enabled"), Boolean)
        Me.btnSetParameterEditorBackgroundColours.FlatStyle = CType(resources.GetObject("btnSetParameterEditorBackgroundColours.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnSetParameterEditorBackgroundColours.Font = CType(resources.GetObject("btnSetParameterEditorBackgroundColours.Font"), System.Drawing.Font)
        Me.btnSetParameterEditorBackgroundColours.Image = CType(resources.GetObject("btnSetParameterEditorBackgroundColours.Image"), System.Drawing.Image)
        Me.btnSetParameterEditorBackgroundColours.ImageAlign = CType(resources.GetObject("btnSetParameterEditorBackgroundColours.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnSetParameterEditorBackgroundColours.ImageIndex = CType(resources.GetObject("btnSetParameterEditorBackgroundColours.ImageIndex"), Integer)
        Me.btnSetParameterEditorBackgroundColours.ImeMode = CType(resources.GetObject("btnSetParameterEditorBackgroundColours.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnSetParameterEditorBackgroundColours.Location = CType(resources.GetObject("btnSetParameterEditorBackgroundColours.Location"), System.Drawing.Point)
        Me.btnSetParameterEditorBackgroundColours.Name = "btnSetParameterEditorBackgroundColours"
        Me.btnSetParameterEditorBackgroundColours.RightToLeft = CType(resources.GetObject("btnSetParameterEditorBackgroundColours.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnSetParameterEditorBackgroundColours.Size = CType(resources.GetObject("btnSetParameterEditorBackgroundColours.Size"), System.Drawing.Size)
        Me.btnSetParameterEditorBackgroundColours.TabIndex = CType(resources.GetObject("btnSetParameterEditorBackgroundColours.TabIndex"), Integer)
        Me.btnSetParameterEditorBackgroundColours.Text = resources.GetString("btnSetParameterEditorBackgroundColours.Text")
        Me.btnSetParameterEditorBackgroundColours.TextAlign = CType(resources.GetObject("btnSetParameterEditorBackgroundColours.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnSetParameterEditorBackgroundColours.Visible = CType(resources.GetObject("btnSetParameterEditorBackgroundColours.Visible"), Boolean)
        '
        'chkIncludeDescriptions
        '
        Me.chkIncludeDescriptions.AccessibleDescription = resources.GetString("chkIncludeDescriptions.AccessibleDescription")
        Me.chkIncludeDescriptions.AccessibleName = resources.GetString("chkIncludeDescriptions.AccessibleName")
        Me.chkIncludeDescriptions.Anchor = CType(resources.GetObject("chkIncludeDescriptions.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeDescriptions.Appearance = CType(resources.GetObject("chkIncludeDescriptions.Appearance"), System.Windows.Forms.Appearance)
        Me.chkIncludeDescriptions.BackgroundImage = CType(resources.GetObject("chkIncludeDescriptions.BackgroundImage"), System.Drawing.Image)
        Me.chkIncludeDescriptions.CheckAlign = CType(resources.GetObject("chkIncludeDescriptions.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkIncludeDescriptions.Dock = CType(resources.GetObject("chkIncludeDescriptions.Dock"), System.Windows.Forms.DockStyle)
        Me.chkIncludeDescriptions.Enabled = CType(resources.GetObject("chkIncludeDescriptions.Enabled"), Boolean)
        Me.chkIncludeDescriptions.FlatStyle = CType(resources.GetObject("chkIncludeDescriptions.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkIncludeDescriptions.Font = CType(resources.GetObject("chkIncludeDescriptions.Font"), System.Drawing.Font)
        Me.chkIncludeDescriptions.Image = CType(resources.GetObject("chkIncludeDescriptions.Image"), System.Drawing.Image)
        Me.chkIncludeDescriptions.ImageAlign = CType(resources.GetObject("chkIncludeDescriptions.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkIncludeDescriptions.ImageIndex = CType(resources.GetObject("chkIncludeDescriptions.ImageIndex"), Integer)
        Me.chkIncludeDescriptions.ImeMode = CType(resources.GetObject("chkIncludeDescriptions.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkIncludeDescriptions.Location = CType(resources.GetObject("chkIncludeDescriptions.Location"), System.Drawing.Point)
        Me.chkIncludeDescriptions.Name = "chkIncludeDescriptions"
        Me.chkIncludeDescriptions.RightToLeft = CType(resources.GetObject("chkIncludeDescriptions.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkIncludeDescriptions.Size = CType(resources.GetObject("chkIncludeDescriptions.Size"), System.Drawing.Size)
        Me.chkIncludeDescriptions.TabIndex = CType(resources.GetObject("chkIncludeDescriptions.TabIndex"), Integer)
        Me.chkIncludeDescriptions.Text = resources.GetString("chkIncludeDescriptions.Text")
        Me.chkIncludeDescriptions.TextAlign = CType(resources.GetObject("chkIncludeDescriptions.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkIncludeDescriptions.Visible = CType(resources.GetObject("chkIncludeDescriptions.Visible"), Boolean)
        '
        'chkOpenTablesAfterExe
        '
        Me.chkOpenTablesAfterExe.AccessibleDescription = resources.GetString("chkOpenTablesAfterExe.AccessibleDescription")
        Me.chkOpenTablesAfterExe.AccessibleName = resources.GetString("chkOpenTablesAfterExe.AccessibleName")
        Me.chkOpenTablesAfterExe.Anchor = CType(resources.GetObject("chkOpenTablesAfterExe.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkOpenTablesAfterExe.Appearance = CType(resources.GetObject("chkOpenTablesAfterExe.Appearance"), System.Windows.Forms.Appearance)
        Me.chkOpenTablesAfterExe.BackgroundImage = CType(resources.GetObject("chkOpenTablesAfterExe.BackgroundImage"), System.Drawing.Image)
        Me.chkOpenTablesAfterExe.CheckAlign = CType(resources.GetObject("chkOpenTablesAfterExe.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkOpenTablesAfterExe.Dock = CType(resources.GetObject("chkOpenTablesAfterExe.Dock"), System.Windows.Forms.DockStyle)
        Me.chkOpenTablesAfterExe.Enabled = CType(resources.GetObject("chkOpenTablesAfterExe.Enabled"), Boolean)
        Me.chkOpenTablesAfterExe.FlatStyle = CType(resources.GetObject("chkOpenTablesAfterExe.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkOpenTablesAfterExe.Font = CType(resources.GetObject("chkOpenTablesAfterExe.Font"), System.Drawing.Font)
        Me.chkOpenTablesAfterExe.Image = CType(resources.GetObject("chkOpenTablesAfterExe.Image"), System.Drawing.Image)
        Me.chkOpenTablesAfterExe.ImageAlign = CType(resources.GetObject("chkOpenTablesAfterExe.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkOpenTablesAfterExe.ImageIndex = CType(resources.GetObject("chkOpenTablesAfterExe.ImageIndex"), Integer)
        Me.chkOpenTablesAfterExe.ImeMode = CType(resources.GetObject("chkOpenTablesAfterExe.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkOpenTablesAfterExe.Location = CType(resources.GetObject("chkOpenTablesAfterExe.Location"), System.Drawing.Point)
        Me.chkOpenTablesAfterExe.Name = "chkOpenTablesAfterExe"
        Me.chkOpenTablesAfterExe.RightToLeft = CType(resources.GetObject("chkOpenTablesAfterExe.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkOpenTablesAfterExe.Size = CType(resources.GetObject("chkOpenTablesAfterExe.Size"), System.Drawing.Size)
        Me.chkOpenTablesAfterExe.TabIndex = CType(resources.GetObject("chkOpenTablesAfterExe.TabIndex"), Integer)
        Me.chkOpenTablesAfterExe.Text = resources.GetString("chkOpenTablesAfterExe.Text")
        Me.chkOpenTablesAfterExe.TextAlign = CType(resources.GetObject("chkOpenTablesAfterExe.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkOpenTablesAfterExe.Visible = CType(resources.GetObject("chkOpenTablesAfterExe.Visible"), Boolean)
        '
        'GroupBox3
        '
        Me.GroupBox3.AccessibleDescription = resources.GetString("GroupBox3.AccessibleDescription")
        Me.GroupBox3.AccessibleName = resources.GetString("GroupBox3.AccessibleName")
        Me.GroupBox3.Anchor = CType(resources.GetObject("GroupBox3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackgroundImage = CType(resources.GetObject("GroupBox3.BackgroundImage"), System.Drawing.Image)
        Me.GroupBox3.Controls.Add(Me.lblMRSFile)
        Me.GroupBox3.Controls.Add(Me.btnBrowseGlassBoxLocation)
        Me.GroupBox3.Controls.Add(Me.txtGlassBoxLocation)
        Me.GroupBox3.Controls.Add(Me.chkGlassBox)
        Me.GroupBox3.Controls.Add(Me.btnBrowseMRSFile)
        Me.GroupBox3.Controls.Add(Me.txtMRSFileLocation)
        Me.GroupBox3.Controls.Add(Me.cboVariant)
        Me.GroupBox3.Controls.Add(Me.cboBase)
        Me.GroupBox3.Controls.Add(Me.chkRunBase)
        Me.GroupBox3.Controls.Add(Me.chkRunVariant)
        Me.GroupBox3.Dock = CType(resources.GetObject("GroupBox3.Dock"), System.Windows.Forms.DockStyle)
        Me.GroupBox3.Enabled = CType(resources.GetObject("GroupBox3.Enabled"), Boolean)
        Me.GroupBox3.Font = CType(resources.GetObject("GroupBox3.Font"), System.Drawing.Font)
        Me.GroupBox3.ImeMode = CType(resources.GetObject("GroupBox3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.GroupBox3.Location = CType(resources.GetObject("GroupBox3.Location"), System.Drawing.Point)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.RightToLeft = CType(resources.GetObject("GroupBox3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.GroupBox3.Size = CType(resources.GetObject("GroupBox3.Size"), System.Drawing.Size)
        Me.GroupBox3.TabIndex = CType(resources.GetObject("GroupBox3.TabIndex"), Integer)
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = resources.GetString("GroupBox3.Text")
        Me.GroupBox3.Visible = CType(resources.GetObject("GroupBox3.Visible"), Boolean)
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
        'chkRunBase
        '
        Me.chkRunBase.AccessibleDescription = resources.GetString("chkRunBase.AccessibleDescription")
        Me.chkRunBase.AccessibleName = resources.GetString("chkRunBase.AccessibleName")
        Me.chkRunBase.Anchor = CType(resources.GetObject("chkRunBase.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkRunBase.Appearance = CType(resources.GetObject("chkRunBase.Appearance"), System.Windows.Forms.Appearance)
        Me.chkRunBase.BackgroundImage = CType(resources.GetObject("chkRunBase.BackgroundImage"), System.Drawing.Image)
        Me.chkRunBase.CheckAlign = CType(resources.GetObject("chkRunBase.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkRunBase.Checked = True
        Me.chkRunBase.CheckState = System.Windows.Forms.CheckState.Checked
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
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = resources.GetString("OpenFileDialog1.Filter")
        Me.OpenFileDialog1.Title = resources.GetString("OpenFileDialog1.Title")
        '
        'Options
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximizeBox = False
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "Options"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
