' Builds and lays out an editor window for one simulation parameter. The second constructor copies
' the parameter's name, source, update and value into controls and records the starting source,
' update and value. It builds the window title from the category and registers the form in a
' shared collection of open edit windows. It then picks a text box, a check box or a grid by
' parameter type, resizes the window step by step, collapses empty source or update fields, and
' sets the icon and value caption by category and interface language. m_blnNoValidation stays True
' for the whole constructor and is cleared only at its end.
Imports RTBExVB.RTBExVB
Imports System.Deployment.Internal.CodeSigning
Imports System.ComponentModel

Partial Public Class ParameterEditor
   Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

   Friend WithEvents btnAddRow As System.Windows.Forms.Button
   Friend WithEvents btnDeleteRow As System.Windows.Forms.Button
   ''' <summary>
   ''' Designer-only constructor: it runs InitializeComponent and nothing else, so m_objParameter,
   ''' m_colEditWindows and the other state fields keep their defaults.
   ''' </summary>
   Public Sub New()
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call

   End Sub

   ''' <summary>
   ''' Each resize below starts from the current Me.Size, so the height changes add up in order. For
   ''' example, a long string scalar whose name is also in the fixed-width list grows by 60 and then
   ''' by 180.
   ''' </summary>
   Public Sub New(ByVal MDIParent As VisualSPSM.MDI, ByVal objSimulation As Object, ByVal objParameter As Object, ByVal colForms As Collection, ByVal ptInitialLocation As Point, ByVal szSize As Size)
      MyBase.New()
      Dim strTitle As String
      Dim szNewSize As Size


      'This call is required by the Windows Form Designer.
      InitializeComponent()
      ' Manual start position makes a Location assigned to the form take effect instead of the
      ' default Windows placement.
      Me.StartPosition = FormStartPosition.Manual

      'Add any initialization after the InitializeComponent() call
      m_blnNoValidation = True
      m_objMDIParent = MDIParent
      m_objSimulation = objSimulation
      m_objParameter = objParameter
      m_ptInitialLocation = ptInitialLocation
      m_szInitialSize = szSize

      Me.lblParamName.Text = m_objParameter.Name

      ' This value is replaced straight away by the language-specific source, but
      ' m_strPreviousSource below records Source, not the displayed text.
      Me.txtSource.Text = m_objParameter.Source
      ' Only "EN", after trimming and upper-casing, selects English; any other setting, including
      ' an empty one, selects French.
      If SPSM.g_strInterfaceLanguage.Trim.ToUpper = "EN" Then
          Me.txtSource.Text = m_objParameter.SourceENG
      Else
          Me.txtSource.Text = m_objParameter.SourceFRE
      End If

      Me.txtUpdate.Text = m_objParameter.Update
      ' A parameter with no value shows an empty box instead of assigning Nothing to the text.
      If IsNothing(m_objParameter.Value) Then
        txtNewValue.Text = ""
      Else
        txtNewValue.Text = m_objParameter.Value
      End If

      ' UpdateFlag runs while m_blnNoValidation is still True.
      Call UpdateFlag()
      m_strPreviousSource = m_objParameter.Source
      m_strPreviousUpdate = m_objParameter.Update
      m_strPreviousValue = m_objParameter.Value

      ' For a parameter named ABC with label L in the base category, the title reads
      ' g_strPED_TITLE & "ABC (" & base title & ") [L]". m_strParmName is the same text without
      ' the label part.
      If m_objParameter.Category = SPSM.g_enuParameterCategory.BaseTaxTransferParameter Then
         strTitle = SPSM.g_strPED_TITLE_CATEGORY_BASE
         m_strParmName = SPSM.g_strPED_TITLE & m_objParameter.Name & " (" & strTitle & ")"
         Me.Text = SPSM.g_strPED_TITLE & m_objParameter.Name & " (" & strTitle & ") [" & m_objParameter.Label & "]"
      ElseIf m_objParameter.Category = SPSM.g_enuParameterCategory.VariantTaxTransferParameter Then
         strTitle = SPSM.g_strPED_TITLE_CATEGORY_VARIANT
         m_strParmName = SPSM.g_strPED_TITLE & m_objParameter.Name & " (" & strTitle & ")"
         Me.Text = SPSM.g_strPED_TITLE & m_objParameter.Name & " (" & strTitle & ")" & " [" & m_objParameter.Label & "]"
      Else
         m_strParmName = SPSM.g_strPED_TITLE & m_objParameter.Name
         Me.Text = SPSM.g_strPED_TITLE & m_objParameter.Name & " [" & m_objParameter.Label & "]"
      End If

      m_colEditWindows = colForms
      ' strTitle is Nothing for other categories, and Nothing compares equal to "" in VB. The key
      ' is then just the name. A Collection raises an error when the same key is added twice, so
      ' only one window per key can be registered.
      If strTitle <> "" Then
         m_colEditWindows.Add(Me, m_objParameter.Name & " (" & strTitle & ")", Nothing, Nothing)
      Else
         m_colEditWindows.Add(Me, m_objParameter.Name, Nothing, Nothing)
      End If

      If m_objParameter.ParmType = SPSM.g_enuParmType.scalar Then
         'Multiline option only used for string scalars.
         If m_objParameter.DataType = "string" Then
            ' Flags such as IsNoChanges and IsFlag are strings and must equal lowercase "true"
            ' exactly.
            If m_objParameter.IsNoChanges = "true" Then
               Me.txtNewValue.BackColor = Me.BackColor
            End If

            'Width can grow beyond the size of the window which makes the OK, Cancel, and
            ' Help button inaccessible. Hence, if the text specified is too long, 
            ' limit it and allow for a multiline textbox.
            If Len(m_objParameter.Value) > 20 Then
                szNewSize.Height = Me.Size.Height + 60
                szNewSize.Width = Me.Size.Width
                Me.Size = szNewSize
            Else
               Me.txtNewValue.Multiline = False
            End If
         ElseIf m_objParameter.IsFlag = "true" Then
            Me.txtNewValue.Visible = False
            Me.chkValue.Visible = True
            ' The check box replaces the text box, so the window shrinks by the text box height.
            szNewSize.Height = Me.Size.Height - Me.txtNewValue.Size.Height
            szNewSize.Width = Me.Width
            Me.Size = szNewSize
         Else
            'No multiline option for non-string scalar.
            Me.txtNewValue.Multiline = False
         End If
      Else
         Me.txtNewValue.Visible = False

          ' Non-scalar parameters are edited in grdValues instead of the text box.
          DisallowDeleteRow(Me.grdValues)
          DisallowNewRow(Me.grdValues)

         ' Fixed tables hide and disable both row buttons. That also sends the height calculation
         ' below to the plain +200 branch.
         If m_objParameter.IsFixed = "true" Then
            Me.btnAddRow.Visible = False
            Me.btnDeleteRow.Visible = False
            Me.btnAddRow.Enabled = False
            Me.btnDeleteRow.Enabled = False
         End If
         Me.grdValues.Visible = True

         If Me.btnAddRow.Visible = True Then
            ' If the add button would fall below the window, the height becomes its bottom plus
            ' 50. For example, Top 300 and Height 23 give 373. Otherwise the window just grows by
            ' 200.
            If Me.Height < Me.btnAddRow.Top + Me.btnAddRow.Height Then
                szNewSize.Height = Me.btnAddRow.Top + Me.btnAddRow.Height + 50
            Else
                szNewSize.Height = Me.Size.Height + 200
            End If
         Else
             szNewSize.Height = Me.Size.Height + 200
         End If
         szNewSize.Width = Me.Size.Width
         Me.Size = szNewSize
      End If

      Select Case m_objParameter.Name
         ' These parameters get a fixed-width font with scrolling and no wrapping. Because this
         ' runs after the type branch, it overrides Multiline = False set above.
         Case "ALGDESC", "XTSPEC", "UVAR", "ASCVARS", "OUTMRSVARS", "INPMRSVARS", "SASVARS", "SELSPEC"
            Dim fntTextbox As Font

            fntTextbox = New Font("Courier New", 8)
            Me.txtNewValue.Font = fntTextbox
            Me.txtNewValue.Multiline = True
            Me.txtNewValue.ScrollBars = ScrollBars.Both
            Me.txtNewValue.WordWrap = False
            szNewSize.Height = Me.Size.Height + 180
            szNewSize.Width = Me.Size.Width
            Me.Size = szNewSize

         Case Else
            Dim fntTextbox As Font

            fntTextbox = New Font("Microsoft Sans Serif", 8)
            Me.txtNewValue.Font = fntTextbox
      End Select

      ' Hidden fields free their space to the value box and grid. When both are empty, both grow
      ' by source height + update height + 32, e.g. 20 + 20 + 32 = 72, and the row buttons move to
      ' 16 pixels below the grid.
      If Me.txtUpdate.Text = "" Then
         Me.lblUpdatelbl.Visible = False
         Me.txtUpdate.Visible = False

         If Me.txtSource.Text = "" Then
            Me.lblSourcelbl.Visible = False
            Me.txtSource.Visible = False

            Me.txtNewValue.Height = txtNewValue.Height + txtSource.Size.Height + txtUpdate.Size.Height + 32
            Me.grdValues.Height = grdValues.Height + txtSource.Size.Height + txtUpdate.Size.Height + 32
            Me.btnDeleteRow.Top = Me.grdValues.Top + Me.grdValues.Height + 16
            Me.btnAddRow.Top = Me.btnDeleteRow.Top
         Else
            ' With only the update empty, the source label and box move up into the update slot,
            ' and only the update height plus 16 is reclaimed.
            Me.lblSourcelbl.Location = Me.lblUpdatelbl.Location
            Me.txtSource.Location = Me.txtUpdate.Location

            Me.txtNewValue.Height = txtNewValue.Height + txtUpdate.Size.Height + 16
            Me.grdValues.Height = grdValues.Height + txtUpdate.Size.Height + 16
            Me.btnDeleteRow.Top = Me.grdValues.Top + Me.grdValues.Height + 16
            Me.btnAddRow.Top = Me.btnDeleteRow.Top
         End If
      Else
         If Me.txtSource.Text = "" Then
            Me.lblSourcelbl.Visible = False
            Me.txtSource.Visible = False

            Me.txtNewValue.Height = txtNewValue.Height + txtSource.Size.Height + 16
            Me.grdValues.Height = grdValues.Height + txtSource.Size.Height + 16
            Me.btnDeleteRow.Top = Me.grdValues.Top + Me.grdValues.Height + 16
            Me.btnAddRow.Top = Me.btnDeleteRow.Top
         End If
      End If

      ' Bottom-aligns each text box with its caption label after any moves above.
      Me.txtUpdate.Top = Me.lblUpdatelbl.Top + Me.lblUpdatelbl.Height - Me.txtUpdate.Height
      Me.txtSource.Top = Me.lblSourcelbl.Top + Me.lblSourcelbl.Height - Me.txtSource.Height

      ' Categories not listed keep the designer's icon and caption.
      Select Case m_objParameter.Category

         Case SPSM.g_enuParameterCategory.ControlParameter
            Me.Icon = SPSM.GetEmbeddedIcon(SPSM.g_strControlParameterIcon)
            If SPSM.g_strInterfaceLanguage.Trim.ToUpper = "EN" Then
                  lblValues.Text = "Control Parameter Value:"
            Else
                  lblValues.Text = "Valeur du paramètre de commande :"
            End If
            Dim lColor As Color = Color.FromArgb(CInt(SPSM.g_objConfigInfo.GetValue("ControlBackColour")))

         Case SPSM.g_enuParameterCategory.AdjustmentParameter
            Me.Icon = SPSM.GetEmbeddedIcon(SPSM.g_strAdjustmentParameterIcon)
            If SPSM.g_strInterfaceLanguage.Trim.ToUpper = "EN" Then
                  lblValues.Text = "Adjustment Parameter Value:"
            Else
                  lblValues.Text = "Valeur du paramètre d'ajustement :"
            End If

         Case SPSM.g_enuParameterCategory.BaseTaxTransferParameter
            Me.Icon = SPSM.GetEmbeddedIcon(SPSM.g_strBTTParameterIcon)
            If SPSM.g_strInterfaceLanguage.Trim.ToUpper = "EN" Then
                  lblValues.Text = "Base Tax/Transfer Parameter Value:"
            Else
                  lblValues.Text = "Valeur du paramètre d'impôts transferts - base :"
            End If

         Case SPSM.g_enuParameterCategory.VariantTaxTransferParameter
            Me.Icon = SPSM.GetEmbeddedIcon(SPSM.g_strVTTParameterIcon)
            If SPSM.g_strInterfaceLanguage.Trim.ToUpper = "EN" Then
                  lblValues.Text = "Variant Tax/Transfer Parameter Value:"
            Else
                  lblValues.Text = "Valeur du paramètre d'impôts transferts - variante :"
            End If

      End Select

      ' AutoSize lets the longer French captions fit.
      Me.lblValues.AutoSize = True


      ' Validation is re-enabled only now that every control value has been set.
      m_blnNoValidation = False


   End Sub 'New

    Friend WithEvents txtNewValue As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Disposes the designer component container when disposing is True, then lets the base Form
    ''' release the rest.
    ''' </summary>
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

   Friend WithEvents lblUpdatelbl As System.Windows.Forms.Label
   Friend WithEvents btnCopyTableData As System.Windows.Forms.Button
   Friend WithEvents lblSourcelbl As System.Windows.Forms.Label
   Friend WithEvents lblParamName As System.Windows.Forms.Label
   Friend WithEvents chkValue As System.Windows.Forms.CheckBox
   Friend WithEvents btnCopyFromClipboard As System.Windows.Forms.Button
   Friend WithEvents btnHelp As System.Windows.Forms.Button
   Friend WithEvents btnRestoreData As System.Windows.Forms.Button
   Friend WithEvents Button1 As System.Windows.Forms.Button
   Friend WithEvents txtSource As System.Windows.Forms.TextBox
   Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
   Friend WithEvents txtUpdate As System.Windows.Forms.TextBox
   Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
   Friend WithEvents grdValues As System.Windows.Forms.DataGrid
   Friend WithEvents btnBrowse As System.Windows.Forms.Button
   Friend WithEvents lblValues As System.Windows.Forms.Label

#End Region

    ''' <summary>
    ''' Built in the constructor as the title prefix, the name and, for tax/transfer categories, the
    ''' category text, without the label.
    ''' </summary>
    Private m_strParmName As String 'Name used in User Options file. Different from Parameter Name.
   ''' <summary>
   ''' Stays True while the constructor fills controls.
   ''' </summary>
   Private m_blnNoValidation As Boolean = False 'Used to prevent flag validation in weird instances.
   Private m_objSimulation As SPSM.Simulation
   Private m_objMDIParent As MDI
   Private m_objParameter As SPSM.Parameter
   ''' <summary>
   ''' The caller's shared collection of open editor windows; this form adds itself under its name
   ''' key.
   ''' </summary>
   Private m_colEditWindows As Collection
   Private m_dtValue As DataTable
   ''' <summary>
   ''' Position and original text of the grid cell being edited.
   ''' </summary>
   Private intCurCellCol As Integer = 0, intCurCellRow As Integer = 0, strCurCellOldValue As String = ""
   Private m_blnHasRowHeader As Boolean = False
   ''' <summary>
   ''' Stack of earlier parameter values, so the latest pushed is the first popped.
   ''' </summary>
   Private m_objPreviousParameterValues As New Stack() 'A stack of the previous values in the Parameter window
   Private m_strPreviousSource As String
   Private m_strPreviousUpdate As String
   ''' <summary>
   ''' Starting value captured before any user edit; it stays Nothing when the parameter had no
   ''' value.
   ''' </summary>
   Private m_strPreviousValue As String
   Private m_ptInitialLocation As Point
   ''' <summary>
   ''' Location and size passed by the caller, kept separately from the form's own Location and
   ''' Size.
   ''' </summary>
   Private m_szInitialSize As Size
   Private m_ptLastLocation As Point
    Private m_IsParameterValid As Boolean
    Private m_IsEditing As Boolean = False

End Class 'ParameterEditor
