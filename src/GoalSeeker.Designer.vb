Partial Class GoalSeeker
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblOutput As System.Windows.Forms.Label
    Friend WithEvents cboTables As VisualSPSM.ComboBoxWidth
    Friend WithEvents cboTableRows As VisualSPSM.ComboBoxWidth
    Friend WithEvents cboTableColumns As VisualSPSM.ComboBoxWidth
    Friend WithEvents txtCurrentValue As System.Windows.Forms.TextBox
    Friend WithEvents lblCurrentValue As System.Windows.Forms.Label
End Class
