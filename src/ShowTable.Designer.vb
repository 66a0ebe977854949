Partial Class ShowTable
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents grdTable As System.Windows.Forms.DataGrid
    Friend WithEvents grdTableTabStyle As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents lblGridCaption As System.Windows.Forms.Label
    Friend WithEvents lblTableKey As System.Windows.Forms.Label
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents btnCopyTable As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ShowTable))
        Me.grdTable = New System.Windows.Forms.DataGrid
        Me.grdTableTabStyle = New System.Windows.Forms.DataGridTableStyle
        Me.lblGridCaption = New System.Windows.Forms.Label
        Me.lblTableKey = New System.Windows.Forms.Label
        Me.lblHeader = New System.Windows.Forms.Label
        Me.btnCopyTable = New System.Windows.Forms.Button
        CType(Me.grdTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdTable
        '
        Me.grdTable.AccessibleDescription = resources.GetString("grdTable.AccessibleDescription")
        Me.grdTable.AccessibleName = resources.GetString("grdTable.AccessibleName")
        Me.grdTable.AllowSorting = False
        Me.grdTable.Anchor = CType(resources.GetObject("grdTable.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.grdTable.BackgroundImage = CType(resources.GetObject("grdTable.BackgroundImage"), System.Drawing.Image)
        Me.grdTable.CaptionFont = CType(resources.GetObject("grdTable.CaptionFont"), System.Drawing.Font)
        Me.grdTable.CaptionText = resources.GetString("grdTable.CaptionText")
        Me.grdTable.CaptionVisible = False
        Me.grdTable.DataMember = ""
        Me.grdTable.Dock = CType(resources.GetObject("grdTable.Dock"), System.Windows.Forms.DockStyle)
        Me.grdTable.Enabled = CType(resources.GetObject("grdTable.Enabled"), Boolean)
        Me.grdTable.Font = CType(resources.GetObject("grdTable.Font"), System.Drawing.Font)
        Me.grdTable.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdTable.ImeMode = CType(resources.GetObject("grdTable.ImeMode"), System.Windows.Forms.ImeMode)
        Me.grdTable.Location = CType(resources.GetObject("grdTable.Location"), System.Drawing.Point)
        Me.grdTable.Name = "grdTable"
        Me.grdTable.PreferredColumnWidth = 50
        Me.grdTable.ReadOnly = True
        Me.grdTable.RightToLeft = CType(resources.GetObject("grdTable.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.grdTable.Size = CType(resources.GetObject("grdTable.Size"), System.Drawing.Size)
        Me.grdTable.TabIndex = CType(resources.GetObject("grdTable.TabIndex"), Integer)
        Me.grdTable.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.grdTableTabStyle})
        Me.grdTable.Visible = CType(resources.GetObject("grdTable.Visible"), Boolean)
        '
        'grdTableTabStyle
        '
        Me.grdTableTabStyle.AllowSorting = False
        Me.grdTableTabStyle.DataGrid = Me.grdTable
        Me.grdTableTabStyle.HeaderFont = CType(resources.GetObject("grdTableTabStyle.HeaderFont"), System.Drawing.Font)
        Me.grdTableTabStyle.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdTableTabStyle.MappingName = ""
        Me.grdTableTabStyle.PreferredColumnWidth = CType(resources.GetObject("grdTableTabStyle.PreferredColumnWidth"), Integer)
        Me.grdTableTabStyle.PreferredRowHeight = CType(resources.GetObject("grdTableTabStyle.PreferredRowHeight"), Integer)
        Me.grdTableTabStyle.ReadOnly = True
        Me.grdTableTabStyle.RowHeaderWidth = CType(resources.GetObject("grdTableTabStyle.RowHeaderWidth"), Integer)
        '
        'lblGridCaption
        '
        Me.lblGridCaption.AccessibleDescription = resources.GetString("lblGridCaption.AccessibleDescription")
        Me.lblGridCaption.AccessibleName = resources.GetString("lblGridCaption.AccessibleName")
        Me.lblGridCaption.Anchor = CType(resources.GetObject("lblGridCaption.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblGridCaption.AutoSize = CType(resources.GetObject("lblGridCaption.AutoSize"), Boolean)
        Me.lblGridCaption.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.lblGridCaption.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGridCaption.Dock = CType(resources.GetObject("lblGridCaption.Dock"), System.Windows.Forms.DockStyle)
        Me.lblGridCaption.Enabled = CType(resources.GetObject("lblGridCaption.Enabled"), Boolean)
        Me.lblGridCaption.Font = CType(resources.GetObject("lblGridCaption.Font"), System.Drawing.Font)
        Me.lblGridCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGridCaption.Image = CType(resources.GetObject("lblGridCaption.Image"), System.Drawing.Image)
        Me.lblGridCaption.ImageAlign = CType(resources.GetObject("lblGridCaption.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblGridCaption.ImageIndex = CType(resources.GetObject("lblGridCaption.ImageIndex"), Integer)
        Me.lblGridCaption.ImeMode = CType(resources.GetObject("lblGridCaption.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblGridCaption.Location = CType(resources.GetObject("lblGridCaption.Location"), System.Drawing.Point)
        Me.lblGridCaption.Name = "lblGridCaption"
        Me.lblGridCaption.RightToLeft = CType(resources.GetObject("lblGridCaption.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblGridCaption.Size = CType(resources.GetObject("lblGridCaption.Size"), System.Drawing.Size)
        Me.lblGridCaption.TabIndex = CType(resources.GetObject("lblGridCaption.TabIndex"), Integer)
        Me.lblGridCaption.Text = resources.GetString("lblGridCaption.Text")
        Me.lblGridCaption.TextAlign = CType(resources.GetObject("lblGridCaption.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblGridCaption.Visible = CType(resources.GetObject("lblGridCaption.Visible"), Boolean)
        '
        'lblTableKey
        '
        Me.lblTableKey.AccessibleDescription = resources.GetString("lblTableKey.AccessibleDescription")
        Me.lblTableKey.AccessibleName = resources.GetString("lblTableKey.AccessibleName")
        Me.lblTableKey.Anchor = CType(resources.GetObject("lblTableKey.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblTableKey.AutoSize = CType(resources.GetObject("lblTableKey.AutoSize"), Boolean)
        Me.lblTableKey.Dock = CType(resources.GetObject("lblTableKey.Dock"), System.Windows.Forms.DockStyle)
        Me.lblTableKey.Enabled = CType(resources.GetObject("lblTableKey.Enabled"), Boolean)
        Me.lblTableKey.Font = CType(resources.GetObject("lblTableKey.Font"), System.Drawing.Font)
        Me.lblTableKey.Image = CType(resources.GetObject("lblTableKey.Image"), System.Drawing.Image)
        Me.lblTableKey.ImageAlign = CType(resources.GetObject("lblTableKey.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblTableKey.ImageIndex = CType(resources.GetObject("lblTableKey.ImageIndex"), Integer)
        Me.lblTableKey.ImeMode = CType(resources.GetObject("lblTableKey.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblTableKey.Location = CType(resources.GetObject("lblTableKey.Location"), System.Drawing.Point)
        Me.lblTableKey.Name = "lblTableKey"
        Me.lblTableKey.RightToLeft = CType(resources.GetObject("lblTableKey.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblTableKey.Size = CType(resources.GetObject("lblTableKey.Size"), System.Drawing.Size)
        Me.lblTableKey.TabIndex = CType(resources.GetObject("lblTableKey.TabIndex"), Integer)
        Me.lblTableKey.Text = resources.GetString("lblTableKey.Text")
        Me.lblTableKey.TextAlign = CType(resources.GetObject("lblTableKey.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblTableKey.Visible = CType(resources.GetObject("lblTableKey.Visible"), Boolean)
        '
        'lblHeader
        '
        Me.lblHeader.AccessibleDescription = resources.GetString("lblHeader.AccessibleDescription")
        Me.lblHeader.AccessibleName = resources.GetString("lblHeader.AccessibleName")
        Me.lblHeader.Anchor = CType(resources.GetObject("lblHeader.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.AutoSize = CType(resources.GetObject("lblHeader.AutoSize"), Boolean)
        Me.lblHeader.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHeader.Dock = CType(resources.GetObject("lblHeader.Dock"), System.Windows.Forms.DockStyle)
        Me.lblHeader.Enabled = CType(resources.GetObject("lblHeader.Enabled"), Boolean)
        Me.lblHeader.Font = CType(resources.GetObject("lblHeader.Font"), System.Drawing.Font)
        Me.lblHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeader.Image = CType(resources.GetObject("lblHeader.Image"), System.Drawing.Image)
        Me.lblHeader.ImageAlign = CType(resources.GetObject("lblHeader.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblHeader.ImageIndex = CType(resources.GetObject("lblHeader.ImageIndex"), Integer)
        Me.lblHeader.ImeMode = CType(resources.GetObject("lblHeader.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblHeader.Location = CType(resources.GetObject("lblHeader.Location"), System.Drawing.Point)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.RightToLeft = CType(resources.GetObject("lblHeader.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblHeader.Size = CType(resources.GetObject("lblHeader.Size"), System.Drawing.Size)
        Me.lblHeader.TabIndex = CType(resources.GetObject("lblHeader.TabIndex"), Integer)
        Me.lblHeader.Text = resources.GetString("lblHeader.Text")
        Me.lblHeader.TextAlign = CType(resources.GetObject("lblHeader.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblHeader.Visible = CType(resources.GetObject("lblHeader.Visible"), Boolean)
        '
        'btnCopyTable
        '
        Me.btnCopyTable.AccessibleDescription = resources.GetString("btnCopyTable.AccessibleDescription")
        Me.btnCopyTable.AccessibleName = resources.GetString("btnCopyTable.AccessibleName")
        Me.btnCopyTable.Anchor = CType(resources.GetObject("btnCopyTable.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnCopyTable.BackgroundImage = CType(resources.GetObject("btnCopyTable.BackgroundImage"), System.Drawing.Image)
        Me.btnCopyTable.Dock = CType(resources.GetObject("btnCopyTable.Dock"), System.Windows.Forms.DockStyle)
        Me.btnCopyTable.Enabled = CType(resources.GetObject("btnCopyTable.Enabled"), Boolean)
        Me.btnCopyTable.FlatStyle = CType(resources.GetObject("btnCopyTable.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnCopyTable.Font = CType(resources.GetObject("btnCopyTable.Font"), System.Drawing.Font)
        Me.btnCopyTable.Image = CType(resources.GetObject("btnCopyTable.Image"), System.Drawing.Image)
        Me.btnCopyTable.ImageAlign = CType(resources.GetObject("btnCopyTable.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnCopyTable.ImageIndex = CType(resources.GetObject("btnCopyTable.ImageIndex"), Integer)
        Me.btnCopyTable.ImeMode = CType(resources.GetObject("btnCopyTable.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnCopyTable.Location = CType(resources.GetObject("btnCopyTable.Location"), System.Drawing.Point)
        Me.btnCopyTable.Name = "btnCopyTable"
        Me.btnCopyTable.RightToLeft = CType(resources.GetObject("btnCopyTable.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnCopyTable.Size = CType(resources.GetObject("btnCopyTable.Size"), System.Drawing.Size)
        Me.btnCopyTable.TabIndex = CType(resources.GetObject("btnCopyTable.TabIndex"), Integer)
        Me.btnCopyTable.Text = resources.GetString("btnCopyTable.Text")
        Me.btnCopyTable.TextAlign = CType(resources.GetObject("btnCopyTable.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnCopyTable.Visible = CType(resources.GetObject("btnCopyTable.Visible"), Boolean)
        '
        'ShowTable
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.btnCopyTable)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.lblTableKey)
        Me.Controls.Add(Me.lblGridCaption)
        Me.Controls.Add(Me.grdTable)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "ShowTable"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.TopMost = True
        CType(Me.grdTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
