' Splash dialog that fills its version labels from SPSM globals when it loads, opens a licence
' document chosen by interface language when the link is clicked, and closes from its button.
Partial Public Class SplashTest

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub lnklblLicence_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblLicence.LinkClicked
        Try
            Dim p As Process

            Dim strLicenceFile As String

            ' The file name follows the interface language: language EN gives
            ' VisualSPSMLicence_EN.rtf in the SPSM Win32 folder, which Process.Start opens with
            ' the shell's associated program.
            strLicenceFile = SPSM.g_strSPSMWin32Path & "\VisualSPSMLicence_" & SPSM.g_strInterfaceLanguage & ".rtf"

            p = System.Diagnostics.Process.Start(strLicenceFile)

        Catch ex As Exception

            ' A missing file or a file type with no associated program is shown to the user here
            ' instead of escaping the click handler.
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg", MessageBoxButtons.OK)

        End Try

    End Sub

    Private Sub Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The picture box reuses the panel's background image and stretches it to fit.
        PictureBox1.Image = Panel1.BackgroundImage
        Me.PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage

        'Fix all non-translatable labels.
        lblSPSDMVersion.Text = SPSM.g_strSPSMVersion
        lblVisualSPSMVersion.Text = SPSM.g_strApplicationVersion

        btnClose.Focus()

    End Sub

End Class
