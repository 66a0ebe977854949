<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParameterEditorBackgroundColour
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ParameterEditorBackgroundColour))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblControlBackColour = New System.Windows.Forms.Label
        Me.lblAdjustmentBackColour = New System.Windows.Forms.Label
        Me.lblBaseBackColour = New System.Windows.Forms.Label
        Me.lblVariantBackColour = New System.Windows.Forms.Label
        Me.btnSetControlBackColour = New System.Windows.Forms.Button
        Me.btnSetAdjustmentBackColour = New System.Windows.Forms.Button
        Me.btnSetBaseBackColour = New System.Windows.Forms.Button
        Me.btnSetVariantBackColour = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.chkApplyToTree = New System.Windows.Forms.CheckBox
        Me.btnSetModifiedControlParmColour = New System.Windows.Forms.Button
        Me.lblModifiedControlParmColour = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnSetModifiedAdjustmentParmColour = New System.Windows.Forms.Button
        Me.lblModifiedAdjustmentParmColour = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnSetModifiedBaseParmColour = New System.Windows.Forms.Button
        Me.lblModifiedBaseParmColour = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnSetModifiedVariantParmColour = New System.Windows.Forms.Button
        Me.lblModifiedVariantParmColour = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.btnPresetModifiedColours = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = resources.GetString("Label1.AccessibleDescription")
        Me.Label1.AccessibleName = resources.GetString("Label1.AccessibleName")
        Me.Label1.Anchor = CType(resources.GetObject("Label1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = CType(resources.GetObject("Label1.AutoSize"), Boolean)
        Me.Label1.Dock = CType(resources.GetObject("Label1.Dock"), System.Windows.Forms.DockStyle)
        Me.Label1.Enabled = CType(resources.GetObject("Label1.Enabled"), Boolean)
        Me.Label1.Font = CType(resources.GetObject("Label1.Font"), System.Drawing.Font)
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.ImageAlign = CType(resources.GetObject("Label1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label1.ImageIndex = CType(resources.GetObject("Label1.ImageIndex"), Integer)
        Me.Label1.ImeMode = CType(resources.GetObject("Label1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.Point)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = CType(resources.GetObject("Label1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label1.Size = CType(resources.GetObject("Label1.Size"), System.Drawing.Size)
        Me.Label1.TabIndex = CType(resources.GetObject("Label1.TabIndex"), Integer)
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = CType(resources.GetObject("Label1.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label1.Visible = CType(resources.GetObject("Label1.Visible"), Boolean)
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = resources.GetString("Label2.AccessibleDescription")
        Me.Label2.AccessibleName = resources.GetString("Label2.AccessibleName")
        Me.Label2.Anchor = CType(resources.GetObject("Label2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = CType(resources.GetObject("Label2.AutoSize"), Boolean)
        Me.Label2.Dock = CType(resources.GetObject("Label2.Dock"), System.Windows.Forms.DockStyle)
        Me.Label2.Enabled = CType(resources.GetObject("Label2.Enabled"), Boolean)
        Me.Label2.Font = CType(resources.GetObject("Label2.Font"), System.Drawing.Font)
        Me.Label2.Image = CType(resources.GetObject("Label2.Image"), System.Drawing.Image)
        Me.Label2.ImageAlign = CType(resources.GetObject("Label2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label2.ImageIndex = CType(resources.GetObject("Label2.ImageIndex"), Integer)
        Me.Label2.ImeMode = CType(resources.GetObject("Label2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.Point)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = CType(resources.GetObject("Label2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label2.Size = CType(resources.GetObject("Label2.Size"), System.Drawing.Size)
        Me.Label2.TabIndex = CType(resources.GetObject("Label2.TabIndex"), Integer)
        Me.Label2.Text = resources.GetString("Label2.Text")
        Me.Label2.TextAlign = CType(resources.GetObject("Label2.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label2.Visible = CType(resources.GetObject("Label2.Visible"), Boolean)
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = resources.GetString("Label3.AccessibleDescription")
        Me.Label3.AccessibleName = resources.GetString("Label3.AccessibleName")
        Me.Label3.Anchor = CType(resources.GetObject("Label3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = CType(resources.GetObject("Label3.AutoSize"), Boolean)
        Me.Label3.Dock = CType(resources.GetObject("Label3.Dock"), System.Windows.Forms.DockStyle)
        Me.Label3.Enabled = CType(resources.GetObject("Label3.Enabled"), Boolean)
        Me.Label3.Font = CType(resources.GetObject("Label3.Font"), System.Drawing.Font)
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.ImageAlign = CType(resources.GetObject("Label3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label3.ImageIndex = CType(resources.GetObject("Label3.ImageIndex"), Integer)
        Me.Label3.ImeMode = CType(resources.GetObject("Label3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.Point)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = CType(resources.GetObject("Label3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label3.Size = CType(resources.GetObject("Label3.Size"), System.Drawing.Size)
        Me.Label3.TabIndex = CType(resources.GetObject("Label3.TabIndex"), Integer)
        Me.Label3.Text = resources.GetString("Label3.Text")
        Me.Label3.TextAlign = CType(resources.GetObject("Label3.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label3.Visible = CType(resources.GetObject("Label3.Visible"), Boolean)
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = resources.GetString("Label4.AccessibleDescription")
        Me.Label4.AccessibleName = resources.GetString("Label4.AccessibleName")
        Me.Label4.Anchor = CType(resources.GetObject("Label4.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = CType(resources.GetObject("Label4.AutoSize"), Boolean)
        Me.Label4.Dock = CType(resources.GetObject("Label4.Dock"), System.Windows.Forms.DockStyle)
        Me.Label4.Enabled = CType(resources.GetObject("Label4.Enabled"), Boolean)
        Me.Label4.Font = CType(resources.GetObject("Label4.Font"), System.Drawing.Font)
        Me.Label4.Image = CType(resources.GetObject("Label4.Image"), System.Drawing.Image)
        Me.Label4.ImageAlign = CType(resources.GetObject("Label4.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label4.ImageIndex = CType(resources.GetObject("Label4.ImageIndex"), Integer)
        Me.Label4.ImeMode = CType(resources.GetObject("Label4.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.Point)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = CType(resources.GetObject("Label4.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label4.Size = CType(resources.GetObject("Label4.Size"), System.Drawing.Size)
        Me.Label4.TabIndex = CType(resources.GetObject("Label4.TabIndex"), Integer)
        Me.Label4.Text = resources.GetString("Label4.Text")
        Me.Label4.TextAlign = CType(resources.GetObject("Label4.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label4.Visible = CType(resources.GetObject("Label4.Visible"), Boolean)
        '
        'lblControlBackColour
        '
        Me.lblControlBackColour.AccessibleDescription = resources.GetString("lblControlBackColour.AccessibleDescription")
        Me.lblControlBackColour.AccessibleName = resources.GetString("lblControlBackColour.AccessibleName")
        Me.lblControlBackColour.Anchor = CType(resources.GetObject("lblControlBackColour.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblControlBackColour.AutoSize = CType(resources.GetObject("lblControlBackColour.AutoSize"), Boolean)
        Me.lblControlBackColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblControlBackColour.Dock = CType(resources.GetObject("lblControlBackColour.Dock"), System.Windows.Forms.DockStyle)
        Me.lblControlBackColour.Enabled = CType(resources.GetObject("lblControlBackColour.Enabled"), Boolean)
        Me.lblControlBackColour.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblControlBackColour.Font = CType(resources.GetObject("lblControlBackColour.Font"), System.Drawing.Font)
        Me.lblControlBackColour.Image = CType(resources.GetObject("lblControlBackColour.Image"), System.Drawing.Image)
        Me.lblControlBackColour.ImageAlign = CType(resources.GetObject("lblControlBackColour.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblControlBackColour.ImageIndex = CType(resources.GetObject("lblControlBackColour.ImageIndex"), Integer)
        Me.lblControlBackColour.ImeMode = CType(resources.GetObject("lblControlBackColour.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblControlBackColour.Location = CType(resources.GetObject("lblControlBackColour.Location"), System.Drawing.Point)
        Me.lblControlBackColour.Name = "lblControlBackColour"
        Me.lblControlBackColour.RightToLeft = CType(resources.GetObject("lblControlBackColour.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblControlBackColour.Size = CType(resources.GetObject("lblControlBackColour.Size"), System.Drawing.Size)
        Me.lblControlBackColour.TabIndex = CType(resources.GetObject("lblControlBackColour.TabIndex"), Integer)
        Me.lblControlBackColour.Text = resources.GetString("lblControlBackColour.Text")
        Me.lblControlBackColour.TextAlign = CType(resources.GetObject("lblControlBackColour.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblControlBackColour.Visible = CType(resources.GetObject("lblControlBackColour.Visible"), Boolean)
        '
        'lblAdjustmentBackColour
        '
        Me.lblAdjustmentBackColour.AccessibleDescription = resources.GetString("lblAdjustmentBackColour.AccessibleDescription")
        Me.lblAdjustmentBackColour.AccessibleName = resources.GetString("lblAdjustmentBackColour.AccessibleName")
        Me.lblAdjustmentBackColour.Anchor = CType(resources.GetObject("lblAdjustmentBackColour.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblAdjustmentBackColour.AutoSize = CType(resources.GetObject("lblAdjustmentBackColour.AutoSize"), Boolean)
        Me.lblAdjustmentBackColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAdjustmentBackColour.Dock = CType(resources.GetObject("lblAdjustmentBackColour.Dock"), System.Windows.Forms.DockStyle)
        Me.lblAdjustmentBackColour.Enabled = CType(resources.GetObject("lblAdjustmentBackColour.Enabled"), Boolean)
        Me.lblAdjustmentBackColour.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblAdjustmentBackColour.Font = CType(resources.GetObject("lblAdjustmentBackColour.Font"), System.Drawing.Font)
        Me.lblAdjustmentBackColour.Image = CType(resources.GetObject("lblAdjustmentBackColour.Image"), System.Drawing.Image)
        Me.lblAdjustmentBackColour.ImageAlign = CType(resources.GetObject("lblAdjustmentBackColour.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblAdjustmentBackColour.ImageIndex = CType(resources.GetObject("lblAdjustmentBackColour.ImageIndex"), Integer)
        Me.lblAdjustmentBackColour.ImeMode = CType(resources.GetObject("lblAdjustmentBackColour.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblAdjustmentBackColour.Location = CType(resources.GetObject("lblAdjustmentBackColour.Location"), System.Drawing.Point)
        Me.lblAdjustmentBackColour.Name = "lblAdjustmentBackColour"
        Me.lblAdjustmentBackColour.RightToLeft = CType(resources.GetObject("lblAdjustmentBackColour.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblAdjustmentBackColour.Size = CType(resources.GetObject("lblAdjustmentBackColour.Size"), System.Drawing.Size)
        Me.lblAdjustmentBackColour.TabIndex = CType(resources.GetObject("lblAdjustmentBackColour.TabIndex"), Integer)
        Me.lblAdjustmentBackColour.Text = resources.GetString("lblAdjustmentBackColour.Text")
        Me.lblAdjustmentBackColour.TextAlign = CType(resources.GetObject("lblAdjustmentBackColour.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblAdjustmentBackColour.Visible = CType(resources.GetObject("lblAdjustmentBackColour.Visible"), Boolean)
        '
        'lblBaseBackColour
        '
        Me.lblBaseBackColour.AccessibleDescription = resources.GetString("lblBaseBackColour.AccessibleDescription")
        Me.lblBaseBackColour.AccessibleName = resources.GetString("lblBaseBackColour.AccessibleName")
        Me.lblBaseBackColour.Anchor = CType(resources.GetObject("lblBaseBackColour.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblBaseBackColour.AutoSize = CType(resources.GetObject("lblBaseBackColour.AutoSize"), Boolean)
        Me.lblBaseBackColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBaseBackColour.Dock = CType(resources.GetObject("lblBaseBackColour.Dock"), System.Windows.Forms.DockStyle)
        Me.lblBaseBackColour.Enabled = CType(resources.GetObject("lblBaseBackColour.Enabled"), Boolean)
        Me.lblBaseBackColour.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblBaseBackColour.Font = CType(resources.GetObject("lblBaseBackColour.Font"), System.Drawing.Font)
        Me.lblBaseBackColour.Image = CType(resources.GetObject("lblBaseBackColour.Image"), System.Drawing.Image)
        Me.lblBaseBackColour.ImageAlign = CType(resources.GetObject("lblBaseBackColour.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblBaseBackColour.ImageIndex = CType(resources.GetObject("lblBaseBackColour.ImageIndex"), Integer)
        Me.lblBaseBackColour.ImeMode = CType(resources.GetObject("lblBaseBackColour.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblBaseBackColour.Location = CType(resources.GetObject("lblBaseBackColour.Location"), System.Drawing.Point)
        Me.lblBaseBackColour.Name = "lblBaseBackColour"
        Me.lblBaseBackColour.RightToLeft = CType(resources.GetObject("lblBaseBackColour.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblBaseBackColour.Size = CType(resources.GetObject("lblBaseBackColour.Size"), System.Drawing.Size)
        Me.lblBaseBackColour.TabIndex = CType(resources.GetObject("lblBaseBackColour.TabIndex"), Integer)
        Me.lblBaseBackColour.Text = resources.GetString("lblBaseBackColour.Text")
        Me.lblBaseBackColour.TextAlign = CType(resources.GetObject("lblBaseBackColour.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblBaseBackColour.Visible = CType(resources.GetObject("lblBaseBackColour.Visible"), Boolean)
        '
        'lblVariantBackColour
        '
        Me.lblVariantBackColour.AccessibleDescription = resources.GetString("lblVariantBackColour.AccessibleDescription")
        Me.lblVariantBackColour.AccessibleName = resources.GetString("lblVariantBackColour.AccessibleName")
        Me.lblVariantBackColour.Anchor = CType(resources.GetObject("lblVariantBackColour.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblVariantBackColour.AutoSize = CType(resources.GetObject("lblVariantBackColour.AutoSize"), Boolean)
        Me.lblVariantBackColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVariantBackColour.Dock = CType(resources.GetObject("lblVariantBackColour.Dock"), System.Windows.Forms.DockStyle)
        Me.lblVariantBackColour.Enabled = CType(resources.GetObject("lblVariantBackColour.Enabled"), Boolean)
        Me.lblVariantBackColour.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblVariantBackColour.Font = CType(resources.GetObject("lblVariantBackColour.Font"), System.Drawing.Font)
        Me.lblVariantBackColour.Image = CType(resources.GetObject("lblVariantBackColour.Image"), System.Drawing.Image)
        Me.lblVariantBackColour.ImageAlign = CType(resources.GetObject("lblVariantBackColour.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblVariantBackColour.ImageIndex = CType(resources.GetObject("lblVariantBackColour.ImageIndex"), Integer)
        Me.lblVariantBackColour.ImeMode = CType(resources.GetObject("lblVariantBackColour.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblVariantBackColour.Location = CType(resources.GetObject("lblVariantBackColour.Location"), System.Drawing.Point)
        Me.lblVariantBackColour.Name = "lblVariantBackColour"
        Me.lblVariantBackColour.RightToLeft = CType(resources.GetObject("lblVariantBackColour.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblVariantBackColour.Size = CType(resources.GetObject("lblVariantBackColour.Size"), System.Drawing.Size)
        Me.lblVariantBackColour.TabIndex = CType(resources.GetObject("lblVariantBackColour.TabIndex"), Integer)
        Me.lblVariantBackColour.Text = resources.GetString("lblVariantBackColour.Text")
        Me.lblVariantBackColour.TextAlign = CType(resources.GetObject("lblVariantBackColour.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblVariantBackColour.Visible = CType(resources.GetObject("lblVariantBackColour.Visible"), Boolean)
        '
        'btnSetControlBackColour
        '
        Me.btnSetControlBackColour.AccessibleDescription = resources.GetString("btnSetControlBackColour.AccessibleDescription")
        Me.btnSetControlBackColour.AccessibleName = resources.GetString("btnSetControlBackColour.AccessibleName")
        Me.btnSetControlBackColour.Anchor = CType(resources.GetObject("btnSetControlBackColour.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnSetControlBackColour.BackgroundImage = CType(resources.GetObject("btnSetControlBackColour.BackgroundImage"), System.Drawing.Image)
        Me.btnSetControlBackColour.Dock = CType(resources.GetObject("btnSetControlBackColour.Dock"), System.Windows.Forms.DockStyle)
        Me.btnSetControlBackColour.Enabled = CType(resources.GetObject("btnSetControlBackColour.Enabled"), Boolean)
        Me.btnSetControlBackColour.FlatStyle = CType(resources.GetObject("btnSetControlBackColour.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnSetControlBackColour.Font = CType(resources.GetObject("btnSetControlBackColour.Font"), System.Drawing.Font)
        Me.btnSetControlBackColour.Image = CType(resources.GetObject("btnSetControlBackColour.Image"), System.Drawing.Image)
        Me.btnSetControlBackColour.ImageAlign = CType(resources.GetObject("btnSetControlBackColour.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnSetControlBackColour.ImageIndex = CType(resources.GetObject("btnSetControlBackColour.ImageIndex"), Integer)
        Me.btnSetControlBackColour.ImeMode = CType(resources.GetObject("btnSetControlBackColour.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnSetControlBackColour.Location = CType(resources.GetObject("btnSetControlBackColour.Location"), System.Drawing.Point)
        Me.btnSetControlBackColour.Name = "btnSetControlBackColour"
        Me.btnSetControlBackColour.RightToLeft = CType(resources.GetObject("btnSetControlBackColour.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnSetControlBackColour.Size = CType(resources.GetObject("btnSetControlBackColour.Size"), System.Drawing.Size)
        Me.btnSetControlBackColour.TabIndex = CType(resources.GetObject("btnSetControlBackColour.TabIndex"), Integer)
        Me.btnSetControlBackColour.Text = resources.GetString("btnSetControlBackColour.Text")
        Me.btnSetControlBackColour.TextAlign = CType(resources.GetObject("btnSetControlBackColour.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnSetControlBackColour.Visible = CType(resources.GetObject("btnSetControlBackColour.Visible"), Boolean)
        '
        'btnSetAdjustmentBackColour
        '
        Me.btnSetAdjustmentBackColour.AccessibleDescription = resources.GetString("btnSetAdjustmentBackColour.AccessibleDescription")
        Me.btnSetAdjustmentBackColour.AccessibleName = resources.GetString("btnSetAdjustmentBackColour.AccessibleName")
        Me.btnSetAdjustmentBackColour.Anchor = CType(resources.GetObject("btnSetAdjustmentBackColour.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnSetAdjustmentBackColour.BackgroundImage = CType(resources.GetObject("btnSetAdjustmentBackColour.BackgroundImage"), System.Drawing.Image)
        Me.btnSetAdjustmentBackColour.Dock = CType(resources.GetObject("btnSetAdjustmentBackColour.Dock"), System.Windows.Forms.DockStyle)
        Me.btnSetAdjustmentBackColour.Enabled = CType(resources.GetObject("btnSetAdjustmentBackColour.Enabled"), Boolean)
        Me.btnSetAdjustmentBackColour.FlatStyle = CType(resources.GetObject("btnSetAdjustmentBackColour.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnSetAdjustmentBackColour.Font = CType(resources.GetObject("btnSetAdjustmentBackColour.Font"), System.Drawing.Font)
        Me.btnSetAdjustmentBackColour.Image = CType(resources.GetObject("btnSetAdjustmentBackColour.Image"), System.Drawing.Image)
        Me.btnSetAdjustmentBackColour.ImageAlign = CType(resources.GetObject("btnSetAdjustmentBackColour.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnSetAdjustmentBackColour.ImageIndex = CType(resources.GetObject("btnSetAdjustmentBackColour.ImageIndex"), Integer)
        Me.btnSetAdjustmentBackColour.ImeMode = CType(resources.GetObject("btnSetAdjustmentBackColour.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnSetAdjustmentBackColour.Location = CType(resources.GetObject("btnSetAdjustmentBackColour.Location"), System.Drawing.Point)
        Me.btnSetAdjustmentBackColour.Name = "btnSetAdjustmentBackColour"
        Me.btnSetAdjustmentBackColour.RightToLeft = CType(resources.GetObject("btnSetAdjustmentBackColour.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnSetAdjustmentBackColour.Size = CType(resources.GetObject("btnSetAdjustmentBackColour.Size"), System.Drawing.Size)
        Me.btnSetAdjustmentBackColour.TabIndex = CType(resources.GetObject("btnSetAdjustmentBackColour.TabIndex"), Integer)
        Me.btnSetAdjustmentBackColour.Text = resources.GetString("btnSetAdjustmentBackColour.Text")
        Me.btnSetAdjustmentBackColour.TextAlign = CType(resources.GetObject("btnSetAdjustmentBackColour.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnSetAdjustmentBackColour.Visible = CType(resources.GetObject("btnSetAdjustmentBackColour.Visible"), Boolean)
        '
        'btnSetBaseBackColour
        '
        Me.btnSetBaseBackColour.AccessibleDescription = resources.GetString("btnSetBaseBackColour.AccessibleDescription")
        Me.btnSetBaseBackColour.AccessibleName = resources.GetString("btnSetBaseBackColour.AccessibleName")
        Me.btnSetBaseBackColour.Anchor = CType(resources.GetObject("btnSetBaseBackColour.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnSetBaseBackColour.BackgroundImage = CType(resources.GetObject("btnSetBaseBackColour.BackgroundImage"), System.Drawing.Image)
        Me.btnSetBaseBackColour.Dock = CType(resources.GetObject("btnSetBaseBackColour.Dock"), System.Windows.Forms.DockStyle)
        Me.btnSetBaseBackColour.Enabled = CType(resources.GetObject("btnSetBaseBackColour.Enabled"), Boolean)
        Me.btnSetBaseBackColour.FlatStyle = CType(resources.GetObject("btnSetBaseBackColour.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnSetBaseBackColour.Font = CType(resources.GetObject("btnSetBaseBackColour.Font"), System.Drawing.Font)
        Me.btnSetBaseBackColour.Image = CType(resources.GetObject("btnSetBaseBackColour.Image"), System.Drawing.Image)
        Me.btnSetBaseBackColour.ImageAlign = CType(resources.GetObject("btnSetBaseBackColour.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnSetBaseBackColour.ImageIndex = CType(resources.GetObject("btnSetBaseBackColour.ImageIndex"), Integer)
        Me.btnSetBaseBackColour.ImeMode = CType(resources.GetObject("btnSetBaseBackColour.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnSetBaseBackColour.Location = CType(resources.GetObject("btnSetBaseBackColour.Location"), System.Drawing.Point)
        Me.btnSetBaseBackColour.Name = "btnSetBaseBackColour"
        Me.btnSetBaseBackColour.RightToLeft = CType(resources.GetObject("btnSetBaseBackColour.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnSetBaseBackColour.Size = CType(resources.GetObject("btnSetBaseBackColour.Size"), System.Drawing.Size)
        Me.btnSetBaseBackColour.TabIndex = CType(resources.GetObject("btnSetBaseBackColour.TabIndex"), Integer)
        Me.btnSetBaseBackColour.Text = resources.GetString("btnSetBaseBackColour.Text")
        Me.btnSetBaseBackColour.TextAlign = CType(resources.GetObject("btnSetBaseBackColour.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnSetBaseBackColour.Visible = CType(resources.GetObject("btnSetBaseBackColour.Visible"), Boolean)
        '
        'btnSetVariantBackColour
        '
        Me.btnSetVariantBackColour.AccessibleDescription = resources.GetString("btnSetVariantBackColour.AccessibleDescription")
        Me.btnSetVariantBackColour.AccessibleName = resources.GetString("btnSetVariantBackColour.AccessibleName")
        Me.btnSetVariantBackColour.Anchor = CType(resources.GetObject("btnSetVariantBackColour.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnSetVariantBackColour.BackgroundImage = CType(resources.GetObject("btnSetVariantBackColour.BackgroundImage"), System.Drawing.Image)
        Me.btnSetVariantBackColour.Dock = CType(resources.GetObject("btnSetVariantBackColour.Dock"), System.Windows.Forms.DockStyle)
        Me.btnSetVariantBackColour.Enabled = CType(resources.GetObject("btnSetVariantBackColour.Enabled"), Boolean)
        Me.btnSetVariantBackColour.FlatStyle = CType(resources.GetObject("btnSetVariantBackColour.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnSetVariantBackColour.Font = CType(resources.GetObject("btnSetVariantBackColour.Font"), System.Drawing.Font)
        Me.btnSetVariantBackColour.Image = CType(resources.GetObject("btnSetVariantBackColour.Image"), System.Drawing.Image)
        Me.btnSetVariantBackColour.ImageAlign = CType(resources.GetObject("btnSetVariantBackColour.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnSetVariantBackColour.ImageIndex = CType(resources.GetObject("btnSetVariantBackColour.ImageIndex"), Integer)
        Me.btnSetVariantBackColour.ImeMode = CType(resources.GetObject("btnSetVariantBackColour.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnSetVariantBackColour.Location = CType(resources.GetObject("btnSetVariantBackColour.Location"), System.Drawing.Point)
        Me.btnSetVariantBackColour.Name = "btnSetVariantBackColour"
        Me.btnSetVariantBackColour.RightToLeft = CType(resources.GetObject("btnSetVariantBackColour.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnSetVariantBackColour.Size = CType(resources.GetObject("btnSetVariantBackColour.Size"), System.Drawing.Size)
        Me.btnSetVariantBackColour.TabIndex = CType(resources.GetObject("btnSetVariantBackColour.TabIndex"), Integer)
        Me.btnSetVariantBackColour.Text = resources.GetString("btnSetVariantBackColour.Text")
        Me.btnSetVariantBackColour.TextAlign = CType(resources.GetObject("btnSetVariantBackColour.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnSetVariantBackColour.Visible = CType(resources.GetObject("btnSetVariantBackColour.Visible"), Boolean)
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
        'chkApplyToTree
        '
        Me.chkApplyToTree.AccessibleDescription = resources.GetString("chkApplyToTree.AccessibleDescription")
        Me.chkApplyToTree.AccessibleName = resources.GetString("chkApplyToTree.AccessibleName")
        Me.chkApplyToTree.Anchor = CType(resources.GetObject("chkApplyToTree.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkApplyToTree.Appearance = CType(resources.GetObject("chkApplyToTree.Appearance"), System.Windows.Forms.Appearance)
        Me.chkApplyToTree.BackgroundImage = CType(resources.GetObject("chkApplyToTree.BackgroundImage"), System.Drawing.Image)
        Me.chkApplyToTree.CheckAlign = CType(resources.GetObject("chkApplyToTree.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkApplyToTree.Dock = CType(resources.GetObject("chkApplyToTree.Dock"), System.Windows.Forms.DockStyle)
        Me.chkApplyToTree.Enabled = CType(resources.GetObject("chkApplyToTree.Enabled"), Boolean)
        Me.chkApplyToTree.FlatStyle = CType(resources.GetObject("chkApplyToTree.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkApplyToTree.Font = CType(resources.GetObject("chkApplyToTree.Font"), System.Drawing.Font)
        Me.chkApplyToTree.Image = CType(resources.GetObject("chkApplyToTree.Image"), System.Drawing.Image)
        Me.chkApplyToTree.ImageAlign = CType(resources.GetObject("chkApplyToTree.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkApplyToTree.ImageIndex = CType(resources.GetObject("chkApplyToTree.ImageIndex"), Integer)
        Me.chkApplyToTree.ImeMode = CType(resources.GetObject("chkApplyToTree.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkApplyToTree.Location = CType(resources.GetObject("chkApplyToTree.Location"), System.Drawing.Point)
        Me.chkApplyToTree.Name = "chkApplyToTree"
        Me.chkApplyToTree.RightToLeft = CType(resources.GetObject("chkApplyToTree.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkApplyToTree.Size = CType(resources.GetObject("chkApplyToTree.Size"), System.Drawing.Size)
        Me.chkApplyToTree.TabIndex = CType(resources.GetObject("chkApplyToTree.TabIndex"), Integer)
        Me.chkApplyToTree.Text = resources.GetString("chkApplyToTree.Text")
        Me.chkApplyToTree.TextAlign = CType(resources.GetObject("chkApplyToTree.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkApplyToTree.Visible = CType(resources.GetObject("chkApplyToTree.Visible"), Boolean)
        '
        'btnSetModifiedControlParmColour
        '
        Me.btnSetModifiedControlParmColour.AccessibleDescription = resources.GetString("btnSetModifiedControlParmColour.AccessibleDescription")
        Me.btnSetModifiedControlParmColour.AccessibleName = resources.GetString("btnSetModifiedControlParmColour.AccessibleName")
        Me.btnSetModifiedControlParmColour.Anchor = CType(resources.GetObject("btnSetModifiedControlParmColour.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnSetModifiedControlParmColour.BackgroundImage = CType(resources.GetObject("btnSetModifiedControlParmColour.BackgroundImage"), System.Drawing.Image)
        Me.btnSetModifiedControlParmColour.Dock = CType(resources.GetObject("btnSetModifiedControlParmColour.Dock"), System.Windows.Forms.DockStyle)
        Me.btnSetModifiedControlParmColour.Enabled = CType(resources.GetObject("btnSetModifiedControlParmColour.Enabled"), Boolean)
        Me.btnSetModifiedControlParmColour.FlatStyle = CType(resources.GetObject("btnSetModifiedControlParmColour.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnSetModifiedControlParmColour.Font = CType(resources.GetObject("btnSetModifiedControlParmColour.Font"), System.Drawing.Font)
        Me.btnSetModifiedControlParmColour.Image = CType(resources.GetObject("btnSetModifiedControlParmColour.Image"), System.Drawing.Image)
        Me.btnSetModifiedControlParmColour.ImageAlign = CType(resources.GetObject("btnSetModifiedControlParmColour.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnSetModifiedControlParmColour.ImageIndex = CType(resources.GetObject("btnSetModifiedControlParmColour.ImageIndex"), Integer)
        Me.btnSetModifiedControlParmColour.ImeMode = CType(resources.GetObject("btnSetModifiedControlParmColour.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnSetModifiedControlParmColour.Location = CType(resources.GetObject("btnSetModifiedControlParmColour.Location"), System.Drawing.Point)
        Me.btnSetModifiedControlParmColour.Name = "btnSetModifiedControlParmColour"
        Me.btnSetModifiedControlParmColour.RightToLeft = CType(resources.GetObject("btnSetModifiedControlParmColour.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnSetModifiedControlParmColour.Size = CType(resources.GetObject("btnSetModifiedControlParmColour.Size"), System.Drawing.Size)
        Me.btnSetModifiedControlParmColour.TabIndex = CType(resources.GetObject("btnSetModifiedControlParmColour.TabIndex"), Integer)
        Me.btnSetModifiedControlParmColour.Text = resources.GetString("btnSetModifiedControlParmColour.Text")
        Me.btnSetModifiedControlParmColour.TextAlign = CType(resources.GetObject("btnSetModifiedControlParmColour.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnSetModifiedControlParmColour.Visible = CType(resources.GetObject("btnSetModifiedControlParmColour.Visible"), Boolean)
        '
        'lblModifiedControlParmColour
        '
        Me.lblModifiedControlParmColour.AccessibleDescription = resources.GetString("lblModifiedControlParmColour.AccessibleDescription")
        Me.lblModifiedControlParmColour.AccessibleName = resources.GetString("lblModifiedControlParmColour.AccessibleName")
        Me.lblModifiedControlParmColour.Anchor = CType(resources.GetObject("lblModifiedControlParmColour.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblModifiedControlParmColour.AutoSize = CType(resources.GetObject("lblModifiedControlParmColour.AutoSize"), Boolean)
        Me.lblModifiedControlParmColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblModifiedControlParmColour.Dock = CType(resources.GetObject("lblModifiedControlParmColour.Dock"), System.Windows.Forms.DockStyle)
        Me.lblModifiedControlParmColour.Enabled = CType(resources.GetObject("lblModifiedControlParmColour.Enabled"), Boolean)
        Me.lblModifiedControlParmColour.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblModifiedControlParmColour.Font = CType(resources.GetObject("lblModifiedControlParmColour.Font"), System.Drawing.Font)
        Me.lblModifiedControlParmColour.Image = CType(resources.GetObject("lblModifiedControlParmColour.Image"), System.Drawing.Image)
        Me.lblModifiedControlParmColour.ImageAlign = CType(resources.GetObject("lblModifiedControlParmColour.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblModifiedControlParmColour.ImageIndex = CType(resources.GetObject("lblModifiedControlParmColour.ImageIndex"), Integer)
        Me.lblModifiedControlParmColour.ImeMode = CType(resources.GetObject("lblModifiedControlParmColour.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblModifiedControlParmColour.Location = CType(resources.GetObject("lblModifiedControlParmColour.Location"), System.Drawing.Point)
        Me.lblModifiedControlParmColour.Name = "lblModifiedControlParmColour"
        Me.lblModifiedControlParmColour.RightToLeft = CType(resources.GetObject("lblModifiedControlParmColour.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblModifiedControlParmColour.Size = CType(resources.GetObject("lblModifiedControlParmColour.Size"), System.Drawing.Size)
        Me.lblModifiedControlParmColour.TabIndex = CType(resources.GetObject("lblModifiedControlParmColour.TabIndex"), Integer)
        Me.lblModifiedControlParmColour.Text = resources.GetString("lblModifiedControlParmColour.Text")
        Me.lblModifiedControlParmColour.TextAlign = CType(resources.GetObject("lblModifiedControlParmColour.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblModifiedControlParmColour.Visible = CType(resources.GetObject("lblModifiedControlParmColour.Visible"), Boolean)
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = resources.GetString("Label6.AccessibleDescription")
        Me.Label6.AccessibleName = resources.GetString("Label6.AccessibleName")
        Me.Label6.Anchor = CType(resources.GetObject("Label6.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = CType(resources.GetObject("Label6.AutoSize"), Boolean)
        Me.Label6.Dock = CType(resources.GetObject("Label6.Dock"), System.Windows.Forms.DockStyle)
        Me.Label6.Enabled = CType(resources.GetObject("Label6.Enabled"), Boolean)
        Me.Label6.Font = CType(resources.GetObject("Label6.Font"), System.Drawing.Font)
        Me.Label6.Image = CType(resources.GetObject("Label6.Image"), System.Drawing.Image)
        Me.Label6.ImageAlign = CType(resources.GetObject("Label6.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label6.ImageIndex = CType(resources.GetObject("Label6.ImageIndex"), Integer)
        Me.Label6.ImeMode = CType(resources.GetObject("Label6.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.Point)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = CType(resources.GetObject("Label6.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label6.Size = CType(resources.GetObject("Label6.Size"), System.Drawing.Size)
        Me.Label6.TabIndex = CType(resources.GetObject("Label6.TabIndex"), Integer)
        Me.Label6.Text = resources.GetString("Label6.Text")
        Me.Label6.TextAlign = CType(resources.GetObject("Label6.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label6.Visible = CType(resources.GetObject("Label6.Visible"), Boolean)
        '
        'btnSetModifiedAdjustmentParmColour
        '
        Me.btnSetModifiedAdjustmentParmColour.AccessibleDescription = resources.GetString("btnSetModifiedAdjustmentParmColour.AccessibleDescription")
        Me.btnSetModifiedAdjustmentParmColour.AccessibleName = resources.GetString("btnSetModifiedAdjustmentParmColour.AccessibleName")
        Me.btnSetModifiedAdjustmentParmColour.Anchor = CType(resources.GetObject("btnSetModifiedAdjustmentParmColour.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnSetModifiedAdjustmentParmColour.BackgroundImage = CType(resources.GetObject("btnSetModifiedAdjustmentParmColour.BackgroundImage"), System.Drawing.Image)
        Me.btnSetModifiedAdjustmentParmColour.Dock = CType(resources.GetObject("btnSetModifiedAdjustmentParmColour.Dock"), System.Windows.Forms.DockStyle)
        Me.btnSetModifiedAdjustmentParmColour.Enabled = CType(resources.GetObject("btnSetModifiedAdjustmentParmColour.Enabled"), Boolean)
        Me.btnSetModifiedAdjustmentParmColour.FlatStyle = CType(resources.GetObject("btnSetModifiedAdjustmentParmColour.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnSetModifiedAdjustmentParmColour.Font = CType(resources.GetObject("btnSetModifiedAdjustmentParmColour.Font"), System.Drawing.Font)
        Me.btnSetModifiedAdjustmentParmColour.Image = CType(resources.GetObject("btnSetModifiedAdjustmentParmColour.Image"), System.Drawing.Image)
        Me.btnSetModifiedAdjustmentParmColour.ImageAlign = CType(resources.GetObject("btnSetModifiedAdjustmentParmColour.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnSetModifiedAdjustmentParmColour.ImageIndex = CType(resources.GetObject("btnSetModifiedAdjustmentParmColour.ImageIndex"), Integer)
        Me.btnSetModifiedAdjustmentParmColour.ImeMode = CType(resources.GetObject("btnSetModifiedAdjustmentParmColour.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnSetModifiedAdjustmentParmColour.Location = CType(resources.GetObject("btnSetModifiedAdjustmentParmColour.Location"), System.Drawing.Point)
        Me.btnSetModifiedAdjustmentParmColour.Name = "btnSetModifiedAdjustmentParmColour"
        Me.btnSetModifiedAdjustmentParmColour.RightToLeft = CType(resources.GetObject("btnSetModifiedAdjustmentParmColour.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnSetModifiedAdjustmentParmColour.Size = CType(resources.GetObject("btnSetModifiedAdjustmentParmColour.Size"), System.Drawing.Size)
        Me.btnSetModifiedAdjustmentParmColour.TabIndex = CType(resources.GetObject("btnSetModifiedAdjustmentParmColour.TabIndex"), Integer)
        Me.btnSetModifiedAdjustmentParmColour.Text = resources.GetString("btnSetModifiedAdjustmentParmColour.Text")
        Me.btnSetModifiedAdjustmentParmColour.TextAlign = CType(resources.GetObject("btnSetModifiedAdjustmentParmColour.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnSetModifiedAdjustmentParmColour.Visible = CType(resources.GetObject("btnSetModifiedAdjustmentParmColour.Visible"), Boolean)
        '
        'lblModifiedAdjustmentParmColour
        '
        Me.lblModifiedAdjustmentParmColour.AccessibleDescription = resources.GetString("lblModifiedAdjustmentParmColour.AccessibleDescription")
        Me.lblModifiedAdjustmentParmColour.AccessibleName = resources.GetString("lblModifiedAdjustmentParmColour.AccessibleName")
        Me.lblModifiedAdjustmentParmColour.Anchor = CType(resources.GetObject("lblModifiedAdjustmentParmColour.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblModifiedAdjustmentParmColour.AutoSize = CType(resources.GetObject("lblModifiedAdjustmentParmColour.AutoSize"), Boolean)
        Me.lblModifiedAdjustmentParmColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblModifiedAdjustmentParmColour.Dock = CType(resources.GetObject("lblModifiedAdjustmentParmColour.Dock"), System.Windows.Forms.DockStyle)
        Me.lblModifiedAdjustmentParmColour.Enabled = CType(resources.GetObject("lblModifiedAdjustmentParmColour.Enabled"), Boolean)
        Me.lblModifiedAdjustmentParmColour.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblModifiedAdjustmentParmColour.Font = CType(resources.GetObject("lblModifiedAdjustmentParmColour.Font"), System.Drawing.Font)
        Me.lblModifiedAdjustmentParmColour.Image = CType(resources.GetObject("lblModifiedAdjustmentParmColour.Image"), System.Drawing.Image)
        Me.lblModifiedAdjustmentParmColour.ImageAlign = CType(resources.GetObject("lblModifiedAdjustmentParmColour.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblModifiedAdjustmentParmColour.ImageIndex = CType(resources.GetObject("lblModifiedAdjustmentParmColour.ImageIndex"), Integer)
        Me.lblModifiedAdjustmentParmColour.ImeMode = CType(resources.GetObject("lblModifiedAdjustmentParmColour.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblModifiedAdjustmentParmColour.Location = CType(resources.GetObject("lblModifiedAdjustmentParmColour.Location"), System.Drawing.Point)
        Me.lblModifiedAdjustmentParmColour.Name = "lblModifiedAdjustmentParmColour"
        Me.lblModifiedAdjustmentParmColour.RightToLeft = CType(resources.GetObject("lblModifiedAdjustmentParmColour.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblModifiedAdjustmentParmColour.Size = CType(resources.GetObject("lblModifiedAdjustmentParmColour.Size"), System.Drawing.Size)
        Me.lblModifiedAdjustmentParmColour.TabIndex = CType(resources.GetObject("lblModifiedAdjustmentParmColour.TabIndex"), Integer)
        Me.lblModifiedAdjustmentParmColour.Text = resources.GetString("lblModifiedAdjustmentParmColour.Text")
        Me.lblModifiedAdjustmentParmColour.TextAlign = CType(resources.GetObject("lblModifiedAdjustmentParmColour.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblModifiedAdjustmentParmColour.Visible = CType(resources.GetObject("lblModifiedAdjustmentParmColour.Visible"), Boolean)
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = resources.GetString("Label7.AccessibleDescription")
        Me.Label7.AccessibleName = resources.GetString("Label7.AccessibleName")
        Me.Label7.Anchor = CType(resources.GetObject("Label7.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = CType(resources.GetObject("Label7.AutoSize"), Boolean)
        Me.Label7.Dock = CType(resources.GetObject("Label7.Dock"), System.Windows.Forms.DockStyle)
        Me.Label7.Enabled = CType(resources.GetObject("Label7.Enabled"), Boolean)
        Me.Label7.Font = CType(resources.GetObject("Label7.Font"), System.Drawing.Font)
        Me.Label7.Image = CType(resources.GetObject("Label7.Image"), System.Drawing.Image)
        Me.Label7.ImageAlign = CType(resources.GetObject("Label7.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label7.ImageIndex = CType(resources.GetObject("Label7.ImageIndex"), Integer)
        Me.Label7.ImeMode = CType(resources.GetObject("Label7.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label7.Location = CType(resources.GetObject("Label7.Location"), System.Drawing.Point)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = CType(resources.GetObject("Label7.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label7.Size = CType(resources.GetObject("Label7.Size"), System.Drawing.Size)
        Me.Label7.TabIndex = CType(resources.GetObject("Label7.TabIndex"), Integer)
        Me.Label7.Text = resources.GetString("Label7.Text")
        Me.Label7.TextAlign = CType(resources.GetObject("Label7.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label7.Visible = CType(resources.GetObject("Label7.Visible"), Boolean)
        '
        'btnSetModifiedBaseParmColour
        '
        Me.btnSetModifiedBaseParmColour.AccessibleDescription = resources.GetString("btnSetModifiedBaseParmColour.AccessibleDescription")
        Me.btnSetModifiedBaseParmColour.AccessibleName = resources.GetString("btnSetModifiedBaseParmColour.AccessibleName")
        Me.btnSetModifiedBaseParmColour.Anchor = CType(resources.GetObject("btnSetModifiedBaseParmColour.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnSetModifiedBaseParmColour.BackgroundImage = CType(resources.GetObject("btnSetModifiedBaseParmColour.BackgroundImage"), System.Drawing.Image)
        Me.btnSetModifiedBaseParmColour.Dock = CType(resources.GetObject("btnSetModifiedBaseParmColour.Dock"), System.Windows.Forms.DockStyle)
        Me.btnSetModifiedBaseParmColour.Enabled = CType(resources.GetObject("btnSetModifiedBaseParmColour.Enabled"), Boolean)
        Me.btnSetModifiedBaseParmColour.FlatStyle = CType(resources.GetObject("btnSetModifiedBaseParmColour.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnSetModifiedBaseParmColour.Font = CType(resources.GetObject("btnSetModifiedBaseParmColour.Font"), System.Drawing.Font)
        Me.btnSetModifiedBaseParmColour.Image = CType(resources.GetObject("btnSetModifiedBaseParmColour.Image"), System.Drawing.Image)
        Me.btnSetModifiedBaseParmColour.ImageAlign = CType(resources.GetObject("btnSetModifiedBaseParmColour.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnSetModifiedBaseParmColour.ImageIndex = CType(resources.GetObject("btnSetModifiedBaseParmColour.ImageIndex"), Integer)
        Me.btnSetModifiedBaseParmColour.ImeMode = CType(resources.GetObject("btnSetModifiedBaseParmColour.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnSetModifiedBaseParmColour.Location = CType(resources.GetObject("btnSetModifiedBaseParmColour.Location"), System.Drawing.Point)
        Me.btnSetModifiedBaseParmColour.Name = "btnSetModifiedBaseParmColour"
        Me.btnSetModifiedBaseParmColour.RightToLeft = CType(resources.GetObject("btnSetModifiedBaseParmColour.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnSetModifiedBaseParmColour.Size = CType(resources.GetObject("btnSetModifiedBaseParmColour.Size"), System.Drawing.Size)
        Me.btnSetModifiedBaseParmColour.TabIndex = CType(resources.GetObject("btnSetModifiedBaseParmColour.TabIndex"), Integer)
        Me.btnSetModifiedBaseParmColour.Text = resources.GetString("btnSetModifiedBaseParmColour.Text")
        Me.btnSetModifiedBaseParmColour.TextAlign = CType(resources.GetObject("btnSetModifiedBaseParmColour.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnSetModifiedBaseParmColour.Visible = CType(resources.GetObject("btnSetModifiedBaseParmColour.Visible"), Boolean)
        '
        'lblModifiedBaseParmColour
        '
        Me.lblModifiedBaseParmColour.AccessibleDescription = resources.GetString("lblModifiedBaseParmColour.AccessibleDescription")
        Me.lblModifiedBaseParmColour.AccessibleName = resources.GetString("lblModifiedBaseParmColour.AccessibleName")
        Me.lblModifiedBaseParmColour.Anchor = CType(resources.GetObject("lblModifiedBaseParmColour.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblModifiedBaseParmColour.AutoSize = CType(resources.GetObject("lblModifiedBaseParmColour.AutoSize"), Boolean)
        Me.lblModifiedBaseParmColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblModifiedBaseParmColour.Dock = CType(resources.GetObject("lblModifiedBaseParmColour.Dock"), System.Windows.Forms.DockStyle)
        Me.lblModifiedBaseParmColour.Enabled = CType(resources.GetObject("lblModifiedBaseParmColour.Enabled"), Boolean)
        Me.lblModifiedBaseParmColour.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblModifiedBaseParmColour.Font = CType(resources.GetObject("lblModifiedBaseParmColour.Font"), System.Drawing.Font)
        Me.lblModifiedBaseParmColour.Image = CType(resources.GetObject("lblModifiedBaseParmColour.Image"), System.Drawing.Image)
        Me.lblModifiedBaseParmColour.ImageAlign = CType(resources.GetObject("lblModifiedBaseParmColour.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblModifiedBaseParmColour.ImageIndex = CType(resources.GetObject("lblModifiedBaseParmColour.ImageIndex"), Integer)
        Me.lblModifiedBaseParmColour.ImeMode = CType(resources.GetObject("lblModifiedBaseParmColour.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblModifiedBaseParmColour.Location = CType(resources.GetObject("lblModifiedBaseParmColour.Location"), System.Drawing.Point)
        Me.lblModifiedBaseParmColour.Name = "lblModifiedBaseParmColour"
        Me.lblModifiedBaseParmColour.RightToLeft = CType(resources.GetObject("lblModifiedBaseParmColour.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblModifiedBaseParmColour.Size = CType(resources.GetObject("lblModifiedBaseParmColour.Size"), System.Drawing.Size)
        Me.lblModifiedBaseParmColour.TabIndex = CType(resources.GetObject("lblModifiedBaseParmColour.TabIndex"), Integer)
        Me.lblModifiedBaseParmColour.Text = resources.GetString("lblModifiedBaseParmColour.Text")
        Me.lblModifiedBaseParmColour.TextAlign = CType(resources.GetObject("lblModifiedBaseParmColour.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblModifiedBaseParmColour.Visible = CType(resources.GetObject("lblModifiedBaseParmColour.Visible"), Boolean)
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = resources.GetString("Label9.AccessibleDescription")
        Me.Label9.AccessibleName = resources.GetString("Label9.AccessibleName")
        Me.Label9.Anchor = CType(resources.GetObject("Label9.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = CType(resources.GetObject("Label9.AutoSize"), Boolean)
        Me.Label9.Dock = CType(resources.GetObject("Label9.Dock"), System.Windows.Forms.DockStyle)
        Me.Label9.Enabled = CType(resources.GetObject("Label9.Enabled"), Boolean)
        Me.Label9.Font = CType(resources.GetObject("Label9.Font"), System.Drawing.Font)
        Me.Label9.Image = CType(resources.GetObject("Label9.Image"), System.Drawing.Image)
        Me.Label9.ImageAlign = CType(resources.GetObject("Label9.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label9.ImageIndex = CType(resources.GetObject("Label9.ImageIndex"), Integer)
        Me.Label9.ImeMode = CType(resources.GetObject("Label9.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label9.Location = CType(resources.GetObject("Label9.Location"), System.Drawing.Point)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = CType(resources.GetObject("Label9.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label9.Size = CType(resources.GetObject("Label9.Size"), System.Drawing.Size)
        Me.Label9.TabIndex = CType(resources.GetObject("Label9.TabIndex"), Integer)
        Me.Label9.Text = resources.GetString("Label9.Text")
        Me.Label9.TextAlign = CType(resources.GetObject("Label9.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label9.Visible = CType(resources.GetObject("Label9.Visible"), Boolean)
        '
        'btnSetModifiedVariantParmColour
        '
        Me.btnSetModifiedVariantParmColour.AccessibleDescription = resources.GetString("btnSetModifiedVariantParmColour.AccessibleDescription")
        Me.btnSetModifiedVariantParmColour.AccessibleName = resources.GetString("btnSetModifiedVariantParmColour.AccessibleName")
        Me.btnSetModifiedVariantParmColour.Anchor = CType(resources.GetObject("btnSetModifiedVariantParmColour.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnSetModifiedVariantParmColour.BackgroundImage = CType(resources.GetObject("btnSetModifiedVariantParmColour.BackgroundImage"), System.Drawing.Image)
        Me.btnSetModifiedVariantParmColour.Dock = CType(resources.GetObject("btnSetModifiedVariantParmColour.Dock"), System.Windows.Forms.DockStyle)
        Me.btnSetModifiedVariantParmColour.Enabled = CType(resources.GetObject("btnSetModifiedVariantParmColour.Enabled"), Boolean)
        Me.btnSetModifiedVariantParmColour.FlatStyle = CType(resources.GetObject("btnSetModifiedVariantParmColour.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnSetModifiedVariantParmColour.Font = CType(resources.GetObject("btnSetModifiedVariantParmColour.Font"), System.Drawing.Font)
        Me.btnSetModifiedVariantParmColour.Image = CType(resources.GetObject("btnSetModifiedVariantParmColour.Image"), System.Drawing.Image)
        Me.btnSetModifiedVariantParmColour.ImageAlign = CType(resources.GetObject("btnSetModifiedVariantParmColour.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnSetModifiedVariantParmColour.ImageIndex = CType(resources.GetObject("btnSetModifiedVariantParmColour.ImageIndex"), Integer)
        Me.btnSetModifiedVariantParmColour.ImeMode = CType(resources.GetObject("btnSetModifiedVariantParmColour.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnSetModifiedVariantParmColour.Location = CType(resources.GetObject("btnSetModifiedVariantParmColour.Location"), System.Drawing.Point)
        Me.btnSetModifiedVariantParmColour.Name = "btnSetModifiedVariantParmColour"
        Me.btnSetModifiedVariantParmColour.RightToLeft = CType(resources.GetObject("btnSetModifiedVariantParmColour.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnSetModifiedVariantParmColour.Size = CType(resources.GetObject("btnSetModifiedVariantParmColour.Size"), System.Drawing.Size)
        Me.btnSetModifiedVariantParmColour.TabIndex = CType(resources.GetObject("btnSetModifiedVariantParmColour.TabIndex"), Integer)
        Me.btnSetModifiedVariantParmColour.Text = resources.GetString("btnSetModifiedVariantParmColour.Text")
        Me.btnSetModifiedVariantParmColour.TextAlign = CType(resources.GetObject("btnSetModifiedVariantParmColour.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnSetModifiedVariantParmColour.Visible = CType(resources.GetObject("btnSetModifiedVariantParmColour.Visible"), Boolean)
        '
        'lblModifiedVariantParmColour
        '
        Me.lblModifiedVariantParmColour.AccessibleDescription = resources.GetString("lblModifiedVariantParmColour.AccessibleDescription")
        Me.lblModifiedVariantParmColour.AccessibleName = resources.GetString("lblModifiedVariantParmColour.AccessibleName")
        Me.lblModifiedVariantParmColour.Anchor = CType(resources.GetObject("lblModifiedVariantParmColour.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblModifiedVariantParmColour.AutoSize = CType(resources.GetObject("lblModifiedVariantParmColour.AutoSize"), Boolean)
        Me.lblModifiedVariantParmColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblModifiedVariantParmColour.Dock = CType(resources.GetObject("lblModifiedVariantParmColour.Dock"), System.Windows.Forms.DockStyle)
        Me.lblModifiedVariantParmColour.Enabled = CType(resources.GetObject("lblModifiedVariantParmColour.Enabled"), Boolean)
        Me.lblModifiedVariantParmColour.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblModifiedVariantParmColour.Font = CType(resources.GetObject("lblModifiedVariantParmColour.Font"), System.Drawing.Font)
        Me.lblModifiedVariantParmColour.Image = CType(resources.GetObject("lblModifiedVariantParmColour.Image"), System.Drawing.Image)
        Me.lblModifiedVariantParmColour.ImageAlign = CType(resources.GetObject("lblModifiedVariantParmColour.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblModifiedVariantParmColour.ImageIndex = CType(resources.GetObject("lblModifiedVariantParmColour.ImageIndex"), Integer)
        Me.lblModifiedVariantParmColour.ImeMode = CType(resources.GetObject("lblModifiedVariantParmColour.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblModifiedVariantParmColour.Location = CType(resources.GetObject("lblModifiedVariantParmColour.Location"), System.Drawing.Point)
        Me.lblModifiedVariantParmColour.Name = "lblModifiedVariantParmColour"
        Me.lblModifiedVariantParmColour.RightToLeft = CType(resources.GetObject("lblModifiedVariantParmColour.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblModifiedVariantParmColour.Size = CType(resources.GetObject("lblModifiedVariantParmColour.Size"), System.Drawing.Size)
        Me.lblModifiedVariantParmColour.TabIndex = CType(resources.GetObject("lblModifiedVariantParmColour.TabIndex"), Integer)
        Me.lblModifiedVariantParmColour.Text = resources.GetString("lblModifiedVariantParmColour.Text")
        Me.lblModifiedVariantParmColour.TextAlign = CType(resources.GetObject("lblModifiedVariantParmColour.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblModifiedVariantParmColour.Visible = CType(resources.GetObject("lblModifiedVariantParmColour.Visible"), Boolean)
        '
        'Label11
        '
        Me.Label11.AccessibleDescription = resources.GetString("Label11.AccessibleDescription")
        Me.Label11.AccessibleName = resources.GetString("Label11.AccessibleName")
        Me.Label11.Anchor = CType(resources.GetObject("Label11.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = CType(resources.GetObject("Label11.AutoSize"), Boolean)
        Me.Label11.Dock = CType(resources.GetObject("Label11.Dock"), System.Windows.Forms.DockStyle)
        Me.Label11.Enabled = CType(resources.GetObject("Label11.Enabled"), Boolean)
        Me.Label11.Font = CType(resources.GetObject("Label11.Font"), System.Drawing.Font)
        Me.Label11.Image = CType(resources.GetObject("Label11.Image"), System.Drawing.Image)
        Me.Label11.ImageAlign = CType(resources.GetObject("Label11.ImageAlign"), System.Drawing.ContentAlignment)
        Me.Label11.ImageIndex = CType(resources.GetObject("Label11.ImageIndex"), Integer)
        Me.Label11.ImeMode = CType(resources.GetObject("Label11.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Label11.Location = CType(resources.GetObject("Label11.Location"), System.Drawing.Point)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = CType(resources.GetObject("Label11.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Label11.Size = CType(resources.GetObject("Label11.Size"), System.Drawing.Size)
        Me.Label11.TabIndex = CType(resources.GetObject("Label11.TabIndex"), Integer)
        Me.Label11.Text = resources.GetString("Label11.Text")
        Me.Label11.TextAlign = CType(resources.GetObject("Label11.TextAlign"), System.Drawing.ContentAlignment)
        Me.Label11.Visible = CType(resources.GetObject("Label11.Visible"), Boolean)
        '
        'btnPresetModifiedColours
        '
        Me.btnPresetModifiedColours.AccessibleDescription = resources.GetString("btnPresetModifiedColours.AccessibleDescription")
        Me.btnPresetModifiedColours.AccessibleName = resources.GetString("btnPresetModifiedColours.AccessibleName")
        Me.btnPresetModifiedColours.Anchor = CType(resources.GetObject("btnPresetModifiedColours.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnPresetModifiedColours.BackgroundImage = CType(resources.GetObject("btnPresetModifiedColours.BackgroundImage"), System.Drawing.Image)
        Me.btnPresetModifiedColours.Dock = CType(resources.GetObject("btnPresetModifiedColours.Dock"), System.Windows.Forms.DockStyle)
        Me.btnPresetModifiedColours.Enabled = CType(resources.GetObject("btnPresetModifiedColours.Enabled"), Boolean)
        Me.btnPresetModifiedColours.FlatStyle = CType(resources.GetObject("btnPresetModifiedColours.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnPresetModifiedColours.Font = CType(resources.GetObject("btnPresetModifiedColours.Font"), System.Drawing.Font)
        Me.btnPresetModifiedColours.Image = CType(resources.GetObject("btnPresetModifiedColours.Image"), System.Drawing.Image)
        Me.btnPresetModifiedColours.ImageAlign = CType(resources.GetObject("btnPresetModifiedColours.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnPresetModifiedColours.ImageIndex = CType(resources.GetObject("btnPresetModifiedColours.ImageIndex"), Integer)
        Me.btnPresetModifiedColours.ImeMode = CType(resources.GetObject("btnPresetModifiedColours.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnPresetModifiedColours.Location = CType(resources.GetObject("btnPresetModifiedColours.Location"), System.Drawing.Point)
        Me.btnPresetModifiedColours.Name = "btnPresetModifiedColours"
        Me.btnPresetModifiedColours.RightToLeft = CType(resources.GetObject("btnPresetModifiedColours.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnPresetModifiedColours.Size = CType(resources.GetObject("btnPresetModifiedColours.Size"), System.Drawing.Size)
        Me.btnPresetModifiedColours.TabIndex = CType(resources.GetObject("btnPresetModifiedColours.TabIndex"), Integer)
        Me.btnPresetModifiedColours.Text = resources.GetString("btnPresetModifiedColours.Text")
        Me.btnPresetModifiedColours.TextAlign = CType(resources.GetObject("btnPresetModifiedColours.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnPresetModifiedColours.Visible = CType(resources.GetObject("btnPresetModifiedColours.Visible"), Boolean)
        '
        'ParameterEditorBackgroundColour
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.btnPresetModifiedColours)
        Me.Controls.Add(Me.btnSetModifiedVariantParmColour)
        Me.Controls.Add(Me.lblModifiedVariantParmColour)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.btnSetModifiedBaseParmColour)
        Me.Controls.Add(Me.lblModifiedBaseParmColour)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btnSetModifiedAdjustmentParmColour)
        Me.Controls.Add(Me.lblModifiedAdjustmentParmColour)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnSetModifiedControlParmColour)
        Me.Controls.Add(Me.lblModifiedControlParmColour)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.chkApplyToTree)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnSetVariantBackColour)
        Me.Controls.Add(Me.btnSetBaseBackColour)
        Me.Controls.Add(Me.btnSetAdjustmentBackColour)
        Me.Controls.Add(Me.btnSetControlBackColour)
        Me.Controls.Add(Me.lblVariantBackColour)
        Me.Controls.Add(Me.lblBaseBackColour)
        Me.Controls.Add(Me.lblAdjustmentBackColour)
        Me.Controls.Add(Me.lblControlBackColour)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "ParameterEditorBackgroundColour"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblControlBackColour As System.Windows.Forms.Label
    Friend WithEvents lblAdjustmentBackColour As System.Windows.Forms.Label
    Friend WithEvents lblBaseBackColour As System.Windows.Forms.Label
    Friend WithEvents lblVariantBackColour As System.Windows.Forms.Label
    Friend WithEvents btnSetControlBackColour As System.Windows.Forms.Button
    Friend WithEvents btnSetAdjustmentBackColour As System.Windows.Forms.Button
    Friend WithEvents btnSetBaseBackColour As System.Windows.Forms.Button
    Friend WithEvents btnSetVariantBackColour As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents chkApplyToTree As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSetModifiedControlParmColour As System.Windows.Forms.Button
    Friend WithEvents lblModifiedControlParmColour As System.Windows.Forms.Label
    Friend WithEvents btnSetModifiedAdjustmentParmColour As System.Windows.Forms.Button
    Friend WithEvents lblModifiedAdjustmentParmColour As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnSetModifiedBaseParmColour As System.Windows.Forms.Button
    Friend WithEvents lblModifiedBaseParmColour As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnSetModifiedVariantParmColour As System.Windows.Forms.Button
    Friend WithEvents lblModifiedVariantParmColour As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnPresetModifiedColours As System.Windows.Forms.Button
End Class
