Partial Class SimulationManagement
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
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowseGlassBoxLocation As System.Windows.Forms.Button
    Friend WithEvents txtGlassBoxLocation As System.Windows.Forms.TextBox
    Friend WithEvents chkGlassBox As System.Windows.Forms.CheckBox
    Friend WithEvents btnBrowseMRSFile As System.Windows.Forms.Button
    Friend WithEvents txtMRSFileLocation As System.Windows.Forms.TextBox
    Friend WithEvents cboVariant As System.Windows.Forms.ComboBox
    Friend WithEvents cboBase As System.Windows.Forms.ComboBox
    Friend WithEvents chkRunBase As System.Windows.Forms.CheckBox
    Friend WithEvents chkRunVariant As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblMRSFile As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SimulationManagement))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblMRSFile = New System.Windows.Forms.Label
        Me.btnBrowseGlassBoxLocation = New System.Windows.Forms.Button
        Me.txtGlassBoxLocation = New System.Windows.Forms.TextBox
        Me.chkGlassBox = New System.Windows.Forms.CheckBox
        Me.btnBrowseMRSFile = New System.Windows.Forms.Button
        Me.txtMRSFileLocation = New System.Windows.Forms.TextBox
        Me.cboVariant = New System.Windows.Forms.ComboBox
        Me.cboBase = New System.Windows.Forms.ComboBox
        Me.chkRunBase = New System.Windows.Forms.CheckBox
        Me.chkRunVariant = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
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
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(606, 120)
        Me.GroupBox3.TabIndex = 21
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Simulation Management"
        '
        'lblMRSFile
        '
        Me.lblMRSFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMRSFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMRSFile.Location = New System.Drawing.Point(16, 88)
        Me.lblMRSFile.Name = "lblMRSFile"
        Me.lblMRSFile.Size = New System.Drawing.Size(88, 16)
        Me.lblMRSFile.TabIndex = 9
        Me.lblMRSFile.Text = "MRS File:"
        '
        'btnBrowseGlassBoxLocation
        '
        Me.btnBrowseGlassBoxLocation.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnBrowseGlassBoxLocation.Enabled = False
        Me.btnBrowseGlassBoxLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnBrowseGlassBoxLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnBrowseGlassBoxLocation.Location = New System.Drawing.Point(512, 24)
        Me.btnBrowseGlassBoxLocation.Name = "btnBrowseGlassBoxLocation"
        Me.btnBrowseGlassBoxLocation.Size = New System.Drawing.Size(88, 23)
        Me.btnBrowseGlassBoxLocation.TabIndex = 7
        Me.btnBrowseGlassBoxLocation.Text = "Browse..."
        '
        'txtGlassBoxLocation
        '
        Me.txtGlassBoxLocation.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.txtGlassBoxLocation.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtGlassBoxLocation.Enabled = False
        Me.txtGlassBoxLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGlassBoxLocation.Location = New System.Drawing.Point(136, 24)
        Me.txtGlassBoxLocation.Name = "txtGlassBoxLocation"
        Me.txtGlassBoxLocation.ReadOnly = True
        Me.txtGlassBoxLocation.Size = New System.Drawing.Size(368, 20)
        Me.txtGlassBoxLocation.TabIndex = 8
        Me.txtGlassBoxLocation.Text = ""
        '
        'chkGlassBox
        '
        Me.chkGlassBox.Enabled = False
        Me.chkGlassBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkGlassBox.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkGlassBox.Location = New System.Drawing.Point(24, 24)
        Me.chkGlassBox.Name = "chkGlassBox"
        Me.chkGlassBox.Size = New System.Drawing.Size(112, 16)
        Me.chkGlassBox.TabIndex = 6
        Me.chkGlassBox.Text = "Glass Box"
        '
        'btnBrowseMRSFile
        '
        Me.btnBrowseMRSFile.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnBrowseMRSFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnBrowseMRSFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnBrowseMRSFile.Location = New System.Drawing.Point(512, 88)
        Me.btnBrowseMRSFile.Name = "btnBrowseMRSFile"
        Me.btnBrowseMRSFile.Size = New System.Drawing.Size(88, 23)
        Me.btnBrowseMRSFile.TabIndex = 4
        Me.btnBrowseMRSFile.Text = "Browse..."
        '
        'txtMRSFileLocation
        '
        Me.txtMRSFileLocation.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.txtMRSFileLocation.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtMRSFileLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMRSFileLocation.Location = New System.Drawing.Point(104, 88)
        Me.txtMRSFileLocation.Name = "txtMRSFileLocation"
        Me.txtMRSFileLocation.ReadOnly = True
        Me.txtMRSFileLocation.Size = New System.Drawing.Size(400, 20)
        Me.txtMRSFileLocation.TabIndex = 5
        Me.txtMRSFileLocation.Text = ""
        '
        'cboVariant
        '
        Me.cboVariant.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ' 15, not 13: Mono draws no items in a drop-down whose ItemHeight is below the font's height.
        Me.cboVariant.ItemHeight = 15
        Me.cboVariant.Location = New System.Drawing.Point(400, 56)
        Me.cboVariant.Name = "cboVariant"
        Me.cboVariant.Size = New System.Drawing.Size(121, 21)
        Me.cboVariant.TabIndex = 3
        '
        'cboBase
        '
        Me.cboBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBase.ItemHeight = 15
        Me.cboBase.Location = New System.Drawing.Point(144, 56)
        Me.cboBase.Name = "cboBase"
        Me.cboBase.Size = New System.Drawing.Size(121, 21)
        Me.cboBase.TabIndex = 2
        '
        'chkRunBase
        '
        Me.chkRunBase.Checked = True
        Me.chkRunBase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRunBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRunBase.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkRunBase.Location = New System.Drawing.Point(24, 56)
        Me.chkRunBase.Name = "chkRunBase"
        Me.chkRunBase.Size = New System.Drawing.Size(112, 16)
        Me.chkRunBase.TabIndex = 0
        Me.chkRunBase.Text = "Run Base"
        '
        'chkRunVariant
        '
        Me.chkRunVariant.Checked = True
        Me.chkRunVariant.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRunVariant.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRunVariant.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkRunVariant.Location = New System.Drawing.Point(272, 56)
        Me.chkRunVariant.Name = "chkRunVariant"
        Me.chkRunVariant.Size = New System.Drawing.Size(144, 16)
        Me.chkRunVariant.TabIndex = 1
        Me.chkRunVariant.Text = "Run Variant"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(536, 136)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOK.Location = New System.Drawing.Point(440, 136)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 22
        Me.btnOK.Text = "OK"
        '
        'SimulationManagement
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(616, 166)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(624, 200)
        Me.Name = "SimulationManagement"
        Me.Text = "Simulation Management"
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
