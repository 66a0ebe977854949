Partial Class UpgradeInterface
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnViewConversionLog As System.Windows.Forms.Button

    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents sbpStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UpgradeInterface))
        Me.btnViewConversionLog = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.sbpStatus = New System.Windows.Forms.StatusBarPanel
        Me.btnContinue = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.TextBox
        CType(Me.sbpStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnViewConversionLog
        '
        Me.btnViewConversionLog.BackColor = System.Drawing.SystemColors.Control
        Me.btnViewConversionLog.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnViewConversionLog.Location = New System.Drawing.Point(16, 144)
        Me.btnViewConversionLog.Name = "btnViewConversionLog"
        Me.btnViewConversionLog.Size = New System.Drawing.Size(224, 23)
        Me.btnViewConversionLog.TabIndex = 10
        Me.btnViewConversionLog.Text = "View Conversion Log"
        Me.btnViewConversionLog.Visible = False
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 168)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpStatus})
        Me.StatusBar1.Size = New System.Drawing.Size(632, 22)
        Me.StatusBar1.TabIndex = 15
        '
        'sbpStatus
        '
        Me.sbpStatus.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbpStatus.Width = 10
        '
        'btnContinue
        '
        Me.btnContinue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnContinue.Location = New System.Drawing.Point(304, 144)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(176, 23)
        Me.btnContinue.TabIndex = 17
        Me.btnContinue.Text = "Continue/Continuer ->"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(488, 144)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(128, 23)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "Cancel/Annuler"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Multiline = True
        Me.Label1.Name = "Label1"
        Me.Label1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Label1.Size = New System.Drawing.Size(632, 136)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = ""
        '
        'UpgradeInterface
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(632, 190)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnContinue)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.btnViewConversionLog)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(640, 224)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(640, 224)
        Me.Name = "UpgradeInterface"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.sbpStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
