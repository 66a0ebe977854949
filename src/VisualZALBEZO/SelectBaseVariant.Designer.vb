Imports VisualSPSM
Namespace Global.VisualZALBEZO
Partial Public Class SelectBaseVariant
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

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents optBase As System.Windows.Forms.RadioButton
    Friend WithEvents optVariant As System.Windows.Forms.RadioButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SelectBaseVariant))
        Me.btnOK = New System.Windows.Forms.Button
        Me.optBase = New System.Windows.Forms.RadioButton
        Me.optVariant = New System.Windows.Forms.RadioButton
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
        'optBase
        '
        Me.optBase.AccessibleDescription = resources.GetString("optBase.AccessibleDescription")
        Me.optBase.AccessibleName = resources.GetString("optBase.AccessibleName")
        Me.optBase.Anchor = CType(resources.GetObject("optBase.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.optBase.Appearance = CType(resources.GetObject("optBase.Appearance"), System.Windows.Forms.Appearance)
        Me.optBase.BackgroundImage = CType(resources.GetObject("optBase.BackgroundImage"), System.Drawing.Image)
        Me.optBase.CheckAlign = CType(resources.GetObject("optBase.CheckAlign"), System.Drawing.ContentAlignment)
        Me.optBase.Dock = CType(resources.GetObject("optBase.Dock"), System.Windows.Forms.DockStyle)
        Me.optBase.Enabled = CType(resources.GetObject("optBase.Enabled"), Boolean)
        Me.optBase.FlatStyle = CType(resources.GetObject("optBase.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.optBase.Font = CType(resources.GetObject("optBase.Font"), System.Drawing.Font)
        Me.optBase.Image = CType(resources.GetObject("optBase.Image"), System.Drawing.Image)
        Me.optBase.ImageAlign = CType(resources.GetObject("optBase.ImageAlign"), System.Drawing.ContentAlignment)
        Me.optBase.ImageIndex = CType(resources.GetObject("optBase.ImageIndex"), Integer)
        Me.optBase.ImeMode = CType(resources.GetObject("optBase.ImeMode"), System.Windows.Forms.ImeMode)
        Me.optBase.Location = CType(resources.GetObject("optBase.Location"), System.Drawing.Point)
        Me.optBase.Name = "optBase"
        Me.optBase.RightToLeft = CType(resources.GetObject("optBase.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.optBase.Size = CType(resources.GetObject("optBase.Size"), System.Drawing.Size)
        Me.optBase.TabIndex = CType(resources.GetObject("optBase.TabIndex"), Integer)
        Me.optBase.Text = resources.GetString("optBase.Text")
        Me.optBase.TextAlign = CType(resources.GetObject("optBase.TextAlign"), System.Drawing.ContentAlignment)
        Me.optBase.Visible = CType(resources.GetObject("optBase.Visible"), Boolean)
        '
        'optVariant
        '
        Me.optVariant.AccessibleDescription = resources.GetString("optVariant.AccessibleDescription")
        Me.optVariant.AccessibleName = resources.GetString("optVariant.AccessibleName")
        Me.optVariant.Anchor = CType(resources.GetObject("optVariant.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.optVariant.Appearance = CType(resources.GetObject("optVariant.Appearance"), System.Windows.Forms.Appearance)
        Me.optVariant.BackgroundImage = CType(resources.GetObject("optVariant.BackgroundImage"), System.Drawing.Image)
        Me.optVariant.CheckAlign = CType(resources.GetObject("optVariant.CheckAlign"), System.Drawing.ContentAlignment)
        Me.optVariant.Checked = True
        Me.optVariant.Dock = CType(resources.GetObject("optVariant.Dock"), System.Windows.Forms.DockStyle)
        Me.optVariant.Enabled = CType(resources.GetObject("optVariant.Enabled"), Boolean)
        Me.optVariant.FlatStyle = CType(resources.GetObject("optVariant.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.optVariant.Font = CType(resources.GetObject("optVariant.Font"), System.Drawing.Font)
        Me.optVariant.Image = CType(resources.GetObject("optVariant.Image"), System.Drawing.Image)
        Me.optVariant.ImageAlign = CType(resources.GetObject("optVariant.ImageAlign"), System.Drawing.ContentAlignment)
        Me.optVariant.ImageIndex = CType(resources.GetObject("optVariant.ImageIndex"), Integer)
        Me.optVariant.ImeMode = CType(resources.GetObject("optVariant.ImeMode"), System.Windows.Forms.ImeMode)
        Me.optVariant.Location = CType(resources.GetObject("optVariant.Location"), System.Drawing.Point)
        Me.optVariant.Name = "optVariant"
        Me.optVariant.RightToLeft = CType(resources.GetObject("optVariant.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.optVariant.Size = CType(resources.GetObject("optVariant.Size"), System.Drawing.Size)
        Me.optVariant.TabIndex = CType(resources.GetObject("optVariant.TabIndex"), Integer)
        Me.optVariant.TabStop = True
        Me.optVariant.Text = resources.GetString("optVariant.Text")
        Me.optVariant.TextAlign = CType(resources.GetObject("optVariant.TextAlign"), System.Drawing.ContentAlignment)
        Me.optVariant.Visible = CType(resources.GetObject("optVariant.Visible"), Boolean)
        '
        'SelectBaseVariant
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.optVariant)
        Me.Controls.Add(Me.optBase)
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
        Me.Name = "SelectBaseVariant"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
