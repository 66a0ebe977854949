' Window that builds its designer controls when constructed, takes its title from a resource entry
' when loaded, and closes on the exit button.
Partial Public Class ConversionLog

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub ConversionLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The title comes from the resource lookup at load time, so any title set in the designer
        ' is replaced.
        Me.Text = System.String.Format(SPSM.g_objResources.GetString("UPG_CONVERSION_LOG"))
    End Sub
End Class
