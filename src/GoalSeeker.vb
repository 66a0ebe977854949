Partial Public Class GoalSeeker
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The parameter is typed Object but stored in an SPSM.Simulation field, so this compiles only
    ''' with Option Strict Off. The conversion happens at run time: passing any other type throws
    ''' InvalidCastException here, while Nothing is accepted and stored as Nothing.
    ''' </summary>
    Public Sub New(ByVal objSimulation As Object, ByVal objMDIParent As MDI)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_objSimulation = objSimulation
        m_objMDIParent = objMDIParent
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed resources are released only on an explicit Dispose. When a finalizer calls this
        ' with disposing False, other managed objects may already be finalized and must not be
        ' touched.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form must always be disposed, whichever branch ran above, and after the
        ' components it may depend on.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTolerance As System.Windows.Forms.Label
    Friend WithEvents txtTolerance As System.Windows.Forms.TextBox
    Friend WithEvents lblTargetValue As System.Windows.Forms.Label
    Friend WithEvents txtTargetValue As System.Windows.Forms.TextBox
    Friend WithEvents lblTableColumnNumber As System.Windows.Forms.Label
    Friend WithEvents txtTableColumnNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblTableRowNumber As System.Windows.Forms.Label
    Friend WithEvents txtTableRowNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblTableNumber As System.Windows.Forms.Label
    Friend WithEvents txtTableNumber As System.Windows.Forms.TextBox
    Friend WithEvents lstSelectedParameters As System.Windows.Forms.ListBox
    Friend WithEvents cboParameters As System.Windows.Forms.ComboBox
    Friend WithEvents optTaxTransferParameters As System.Windows.Forms.RadioButton
    Friend WithEvents optAdjParameters As System.Windows.Forms.RadioButton
    Friend WithEvents optBinarySearch As System.Windows.Forms.RadioButton
    Friend WithEvents optNewtonMethod As System.Windows.Forms.RadioButton
    Friend WithEvents chkActionSummaryOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lblPhase2Sample As System.Windows.Forms.Label
    Friend WithEvents txtPhase2Sample As System.Windows.Forms.TextBox
    Friend WithEvents lblPhase1Sample As System.Windows.Forms.Label
    Friend WithEvents txtPhase1Sample As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents lblSimulation As System.Windows.Forms.Label
    Friend WithEvents txtSimulation As System.Windows.Forms.TextBox
    Friend WithEvents lblUpperLimit As System.Windows.Forms.Label
    Friend WithEvents txtUpperLimit As System.Windows.Forms.TextBox
    Friend WithEvents lblLowerLimit As System.Windows.Forms.Label
    Friend WithEvents txtLowerLimit As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnExecute As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblRowColumn As System.Windows.Forms.Label
    Friend WithEvents txtRow As System.Windows.Forms.TextBox
    Friend WithEvents txtColumn As System.Windows.Forms.TextBox
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox

#End Region

    ''' <summary>
    ''' This is the only typed reference to the simulation. Code that calls its members relies on
    ''' the conversion done in the constructor.
    ''' </summary>
    Private m_objSimulation As SPSM.Simulation
    Private m_objMDIParent As MDI                   'holds the parent object

    Private m_dtBaseTaxTransferParameters As DataTable
    Private m_dtAdjustmentParameters As DataTable

    Private Const m_dblDefaultSample As Double = 1.0

    Private m_strLastBatchSaved As String = ""
    Private m_strLastCommand As String = ""
    Private m_strGoalSeekerExecutable As String = ""

    Private m_blnLoading As Boolean = False

    ''' <summary>
    ''' At class level Dim declares a Private field, just like the members above.
    ''' </summary>
    Dim intcboTablesMaxLen As Integer
End Class
