''' <summary>
''' A dialog for choosing eight colours for the parameter editors: a background colour and a
''' "modified" highlight colour for each of the control, adjustment, base and variant parameter
''' categories. On load, SetLabelColours reads the stored values from SPSM.g_objConfigInfo into the
''' private fields and shows them on swatch labels. The colour buttons and the preset button change
''' only those fields and labels. Nothing reaches the registry, the shared config object or the main
''' window until OK runs SaveBackgroundColours and then pushes the colours to the open
''' ParameterEditor children and the main form's tree tabs. Cancel closes the form and drops every
''' edit.
''' </summary>
Public Class ParameterEditorBackgroundColour
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These four fields hold the working background colour of each category. They are loaded from
    ''' config in SetLabelColours, changed by the Set buttons, and written back only by
    ''' SaveBackgroundColours on OK.
    ''' </summary>
    Private ControlBackColour As Color
    Private AdjustmentBackColour As Color
    Private BaseBackColour As Color
    Private VariantBackColour As Color
    ''' <summary>
    ''' These four fields hold the highlight colour for modified parameters of each category. They
    ''' follow the same load, edit and save cycle as the background fields above.
    ''' </summary>
    Private ModifiedControlParmColour As Color
    Private ModifiedAdjustmentParmColour As Color
    Private ModifiedBaseParmColour As Color
    Private ModifiedVariantParmColour As Color

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Filling the fields and swatches here, rather than in the constructor, means the dialog shows
    ''' the config values current when it opens.
    ''' </summary>
    Private Sub ParameterEditorBackgroundColour_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLabelColours()
    End Sub
    ''' <summary>
    ''' Closing without saving leaves the registry, the config object and the main form unchanged,
    ''' so any colour picked in this session is lost.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Saving runs first, so the config values are updated before the open editors are redrawn and
    ''' before the main form is changed.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SaveBackgroundColours() ' store user's chosen colour
        Dim fT As Form
        ' Each open ParameterEditor MDI child is redrawn. Other kinds of child form are skipped by
        ' the TypeOf check.
        For Each fT In SPSM.g_frmMDI.MdiChildren
            If TypeOf fT Is ParameterEditor = True Then
                CType(fT, ParameterEditor).RedrawForm()
            End If
        Next
        'Update main form's tree colour values
        If SPSM.g_frmMDI.tabParameters.Visible = True And SPSM.g_frmMDI.Panel1.Visible = True Then
            ' This point is reached only when tabParameters and Panel1 are both visible; otherwise
            ' the tab colours are left as they were. An unchecked box resets the four tabs to the
            ' standard control colour instead of leaving the old custom colours in place.
            If chkApplyToTree.Checked = True Then
                SPSM.g_frmMDI.tabAdjParams.BackColor = AdjustmentBackColour
                SPSM.g_frmMDI.tabBTTParams.BackColor = BaseBackColour
                SPSM.g_frmMDI.tabCtlParams.BackColor = ControlBackColour
                SPSM.g_frmMDI.tabVTTParams.BackColor = VariantBackColour
            Else
                SPSM.g_frmMDI.tabAdjParams.BackColor = System.Windows.Forms.Control.DefaultBackColor
                SPSM.g_frmMDI.tabBTTParams.BackColor = System.Windows.Forms.Control.DefaultBackColor
                SPSM.g_frmMDI.tabCtlParams.BackColor = System.Windows.Forms.Control.DefaultBackColor
                SPSM.g_frmMDI.tabVTTParams.BackColor = System.Windows.Forms.Control.DefaultBackColor
            End If
        End If
        ' Unlike the tab background colours, the modified colours are handed to the main form
        ' whatever the visibility of its panels.
        SPSM.g_frmMDI.colModifiedAdjustmentParameterColour = ModifiedAdjustmentParmColour
        SPSM.g_frmMDI.colModifiedControlParameterColour = ModifiedControlParmColour
        SPSM.g_frmMDI.colModifiedBaseParameterColour = ModifiedBaseParmColour
        SPSM.g_frmMDI.colModifiedVariantParameterColour = ModifiedVariantParmColour
        ' SetTreeNodeHighlighting is called once for each of the four categories, each with that
        ' category's modified colour.
        SPSM.g_frmMDI.SetTreeNodeHighlighting(SPSM.g_enuParameterCategory.AdjustmentParameter, ModifiedAdjustmentParmColour)
        SPSM.g_frmMDI.SetTreeNodeHighlighting(SPSM.g_enuParameterCategory.BaseTaxTransferParameter, ModifiedBaseParmColour)
        SPSM.g_frmMDI.SetTreeNodeHighlighting(SPSM.g_enuParameterCategory.ControlParameter, ModifiedControlParmColour)
        SPSM.g_frmMDI.SetTreeNodeHighlighting(SPSM.g_enuParameterCategory.VariantTaxTransferParameter, ModifiedVariantParmColour)
        ' unload this form
        Me.Close()
    End Sub
    Private Sub SetLabelColours()
        ' The reads run in order, so if one fails, that field and the ones after it keep their
        ' previous values. On first load those are the default Color value; after that they are
        ' whatever the fields already held.
        Try
            ' Colours are stored as the signed integer from ToArgb. For example, opaque white is
            ' saved as "-1", CInt gives -1, and FromArgb(-1) gives white again, with alpha 255.
            ControlBackColour = System.Drawing.Color.FromArgb(CInt(SPSM.g_objConfigInfo.GetValue("ControlBackColour")))
            AdjustmentBackColour = System.Drawing.Color.FromArgb(CInt(SPSM.g_objConfigInfo.GetValue("AdjustmentBackColour")))
            BaseBackColour = System.Drawing.Color.FromArgb(CInt(SPSM.g_objConfigInfo.GetValue("BaseBackColour")))
            VariantBackColour = System.Drawing.Color.FromArgb(CInt(SPSM.g_objConfigInfo.GetValue("VariantBackColour")))
            ModifiedAdjustmentParmColour = System.Drawing.Color.FromArgb(CInt(SPSM.g_objConfigInfo.GetValue("ModifiedAdjustmentColour")))
            ModifiedControlParmColour = System.Drawing.Color.FromArgb(CInt(SPSM.g_objConfigInfo.GetValue("ModifiedControlColour")))
            ModifiedBaseParmColour = System.Drawing.Color.FromArgb(CInt(SPSM.g_objConfigInfo.GetValue("ModifiedBaseColour")))
            ModifiedVariantParmColour = System.Drawing.Color.FromArgb(CInt(SPSM.g_objConfigInfo.GetValue("ModifiedVariantColour")))
        Catch ex As System.Exception
            'do not display an error message as the switch config: statements above will fail if 
            'the user has no ""Startup	ControlBackColour" value in the Registry
        End Try
        ' The swatches are set outside the Try, so they show whatever values the fields hold even
        ' after a failed read.
        lblControlBackColour.BackColor = ControlBackColour
        lblAdjustmentBackColour.BackColor = AdjustmentBackColour
        lblBaseBackColour.BackColor = BaseBackColour
        lblVariantBackColour.BackColor = VariantBackColour
        lblModifiedAdjustmentParmColour.BackColor = ModifiedAdjustmentParmColour
        lblModifiedControlParmColour.BackColor = ModifiedControlParmColour
        lblModifiedBaseParmColour.BackColor = ModifiedBaseParmColour
        lblModifiedVariantParmColour.BackColor = ModifiedVariantParmColour
        ' SaveBackgroundColours stores Boolean.ToString, which gives "True" or "False". Trimming
        ' and upper-casing lets "True", " true " and similar forms all tick the box, and any other
        ' value clears it.
        If SPSM.g_objConfigInfo.GetValue("ApplyBackgroundColourToTree").Trim.ToUpper = "TRUE" Then
            chkApplyToTree.Checked = True
        Else
            chkApplyToTree.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Each key written here matches the key that SetLabelColours reads, so a saved colour loads
    ''' back into the same field the next time the dialog opens.
    ''' </summary>
    Private Sub SaveBackgroundColours()
        SaveSettings(SPSM.g_strApplicationKey, "Startup", "ControlBackColour", ControlBackColour.ToArgb.ToString)
        SaveSettings(SPSM.g_strApplicationKey, "Startup", "AdjustmentBackColour", AdjustmentBackColour.ToArgb.ToString)
        SaveSettings(SPSM.g_strApplicationKey, "Startup", "BaseBackColour", BaseBackColour.ToArgb.ToString)
        SaveSettings(SPSM.g_strApplicationKey, "Startup", "VariantBackColour", VariantBackColour.ToArgb.ToString)
        SaveSettings(SPSM.g_strApplicationKey, "Startup", "ModifiedControlColour", ModifiedControlParmColour.ToArgb.ToString)
        SaveSettings(SPSM.g_strApplicationKey, "Startup", "ModifiedAdjustmentColour", ModifiedAdjustmentParmColour.ToArgb.ToString)
        SaveSettings(SPSM.g_strApplicationKey, "Startup", "ModifiedBaseColour", ModifiedBaseParmColour.ToArgb.ToString)
        SaveSettings(SPSM.g_strApplicationKey, "Startup", "ModifiedVariantColour", ModifiedVariantParmColour.ToArgb.ToString)
        ' The check box state is saved as "True" or "False", which is the form the load code tests
        ' for.
        SaveSettings(SPSM.g_strApplicationKey, "Startup", "ApplyBackgroundColourToTree", chkApplyToTree.Checked.ToString)
    End Sub


#Region "COLOUR  SET BUTTON CLICKS"
    ''' <summary>
    ''' Every Set button follows the same pattern: the dialog opens on the field's current colour,
    ''' and the field and its swatch change only when the user presses OK. Cancelling the colour
    ''' dialog leaves both unchanged.
    ''' </summary>
    Private Sub btnSetControlBackColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetControlBackColour.Click
        ColorDialog1.Color = ControlBackColour
        If ColorDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ControlBackColour = ColorDialog1.Color
            lblControlBackColour.BackColor = ControlBackColour
        End If
    End Sub

    Private Sub btnSetAdjustmentBackColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetAdjustmentBackColour.Click
        ColorDialog1.Color = AdjustmentBackColour
        If ColorDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            AdjustmentBackColour = ColorDialog1.Color
            lblAdjustmentBackColour.BackColor = AdjustmentBackColour
        End If
    End Sub

    Private Sub btnSetBaseBackColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetBaseBackColour.Click
        ColorDialog1.Color = BaseBackColour
        If ColorDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            BaseBackColour = ColorDialog1.Color
            lblBaseBackColour.BackColor = BaseBackColour
        End If
    End Sub

    Private Sub btnSetVariantBackColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetVariantBackColour.Click
        ColorDialog1.Color = VariantBackColour
        If ColorDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            VariantBackColour = ColorDialog1.Color
            lblVariantBackColour.BackColor = VariantBackColour
        End If
    End Sub

    Private Sub btnSetModifiedControlParmColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetModifiedControlParmColour.Click
        ColorDialog1.Color = ModifiedControlParmColour
        If ColorDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ModifiedControlParmColour = ColorDialog1.Color
            lblModifiedControlParmColour.BackColor = ModifiedControlParmColour
        End If
    End Sub

    Private Sub btnSetModifiedAdjustmentParmColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetModifiedAdjustmentParmColour.Click
        ColorDialog1.Color = ModifiedAdjustmentParmColour
        If ColorDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ModifiedAdjustmentParmColour = ColorDialog1.Color
            lblModifiedAdjustmentParmColour.BackColor = ModifiedAdjustmentParmColour
        End If
    End Sub

    Private Sub btnSetModifiedBaseParmColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetModifiedBaseParmColour.Click
        ColorDialog1.Color = ModifiedBaseParmColour
        If ColorDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ModifiedBaseParmColour = ColorDialog1.Color
            lblModifiedBaseParmColour.BackColor = ModifiedBaseParmColour
        End If
    End Sub

    Private Sub btnSetModifiedVariantParmColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetModifiedVariantParmColour.Click
        ColorDialog1.Color = ModifiedVariantParmColour
        If ColorDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ModifiedVariantParmColour = ColorDialog1.Color
            lblModifiedVariantParmColour.BackColor = ModifiedVariantParmColour
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Each call is wrapped in its own Try, so a failure on one key shows a message but does not
    ''' stop the later calls in SaveBackgroundColours.
    ''' </summary>
    Private Sub SaveSettings(ByVal AppName As String, ByVal Section As String, ByVal Key As String, ByVal Setting As String)
        Try
            ' SaveSetting writes to the Visual Basic per-user registry area under the given
            ' application and section. The config object is updated only after that write
            ' succeeds, so a failed write leaves the in-memory value as it was.
            SaveSetting(AppName, Section, Key, Setting)
            SPSM.g_objConfigInfo.SetValue(Key, Setting)
        Catch ex As System.Exception
            ' The message is built from the failing method's name, the exception message and the
            ' stack trace.
            Dim errorDetails() As String = {ex.TargetSite.Name, ": ", ex.Message, System.Environment.NewLine, ex.StackTrace}
            MessageBox.Show(String.Concat(errorDetails), "g_strruntimeerrormsg")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The preset copies each category's background colour into its modified colour, so modified
    ''' parameters get the same colour as the category background. The change stays in the fields
    ''' and swatches until OK saves it.
    ''' </summary>
    Private Sub btnPresetModifiedColours_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPresetModifiedColours.Click
        ModifiedControlParmColour = ControlBackColour
        ModifiedAdjustmentParmColour = AdjustmentBackColour
        ModifiedBaseParmColour = BaseBackColour
        ModifiedVariantParmColour = VariantBackColour
        lblModifiedAdjustmentParmColour.BackColor = ModifiedAdjustmentParmColour
        lblModifiedControlParmColour.BackColor = ModifiedControlParmColour
        lblModifiedBaseParmColour.BackColor = ModifiedBaseParmColour
        lblModifiedVariantParmColour.BackColor = ModifiedVariantParmColour
    End Sub
End Class
