Imports VisualSPSM
Namespace Global.VisualZALBEZO
Partial Public Class SelectBaseVariant

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub
    Public Sub New(ByVal strCaption As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Set after InitializeComponent, which loads the resource title and would overwrite an
        ' earlier value.
        Me.Text = strCaption
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.OK()
    End Sub
    Friend Sub OK()
        ' Closing a modal dialog this way makes ShowDialog return OK.
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
