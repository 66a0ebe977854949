' Lets the user pick a file as the edited parameter's new value, starting the dialog in the
' simulation directory and writing the chosen path into the new-value box.
Partial Public Class ParameterEditor
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        Me.OpenFileDialog1.InitialDirectory = SPSM.g_strSimulationDirectory

        ' Only these two parameter names set a filter; any other parameter keeps the dialog's
        ' existing filter.
        If m_objParameter.Name = "GLASSEXE" Then
            Me.OpenFileDialog1.Filter = SPSM.g_objResources.GetString("OPT_SPSM_EXE_FILTER")
        ElseIf m_objParameter.Name = "INPBASMRS" Then
            Me.OpenFileDialog1.Filter = SPSM.g_objResources.GetString("OPT_MRS_FILTER")
        End If

        ' Preselects the typed path only when it names an existing file.
        If (Me.txtNewValue.Text.Trim <> "") AndAlso System.IO.File.Exists(Me.txtNewValue.Text.Trim) Then
            Me.OpenFileDialog1.FileName = Me.txtNewValue.Text.Trim
        End If

        Dim intResult As Integer = Me.OpenFileDialog1.ShowDialog

        ' On cancel the typed value stays unchanged.
        If intResult = DialogResult.OK Then
            Me.txtNewValue.Text = Me.OpenFileDialog1.FileName
        End If

    End Sub

End Class
