' Holds shared helpers for the main MDI form g_frmMDI and the rest of the program. AppSettings
' loads the executable's config XML into the module-level m_objAppSettings and reads or rewrites
' appSettings entries in it. FilterKeyboardInput watches key-up messages and turns F1–F12 into
' actions on g_frmMDI. CultureSettings parses numbers with a lazily built appCI culture, or with
' currCI when appCI is missing. MyIconMenuItem owner-draws menu items with an icon, and clsWMI
' takes a one-time snapshot of machine details in its constructor.
Option Strict On
Option Explicit On 
Imports System.Windows.Forms.Form
Imports System.Windows.Forms.Control
Imports System.Windows.Forms.MenuItem
Imports System.Math
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports System.Environment
Imports System.Threading
Imports System.Globalization
Imports System.XML
Imports System.Security
Imports VisualSPSM.ExtendedRichTextBox
Imports System.management

Partial Module SPSM

    Partial Public Class AppSettings
        ''' <summary>
        ''' The config file sits next to the executable. The constructor loads it once, and SetValue
        ''' writes the changed document back to this same path.
        ''' </summary>
        Private strConfigFile As String = AppDomain.CurrentDomain.BaseDirectory & "VisualSPSM.exe.config"
        ''' <summary>
        ''' Loads the whole config into the shared m_objAppSettings field. If the file is missing or
        ''' malformed, the exception is rethrown, so the caller gets no instance and must handle the
        ''' failure.
        ''' </summary>
        Public Sub New()
            Try
                m_objAppSettings = New XmlDocument
                m_objAppSettings.Load(strConfigFile)
            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Returns the value attribute of the first appSettings child whose key attribute equals
        ''' key. It returns an empty string when the key is absent or when no document has been
        ''' loaded.
        ''' </summary>
        Public Function GetValue(ByVal key As String) As String
            Dim strRetVal As String = ""
            Dim xmlNode As XmlElement

            Try
                If (Not IsNothing(m_objAppSettings)) Then
                    ' The document must contain an appSettings element. Without one, Item(0) is
                    ' Nothing and reading FirstChild throws. Every child walked here must also be
                    ' an element, because a comment or text node between entries makes the CType
                    ' to XmlElement throw.
                    xmlNode = CType(CType(m_objAppSettings.DocumentElement.GetElementsByTagName("appSettings").Item(0), XmlElement).FirstChild, XmlElement)
                    While (Not IsNothing(xmlNode))
                        ' The comparison is case-sensitive and stops at the first match. For
                        ' example, with an entry key="Lang" value="EN", GetValue("Lang") gives
                        ' "EN" but GetValue("lang") gives "".
                        If (xmlNode.GetAttribute("key") = key) Then
                            strRetVal = xmlNode.GetAttribute("value")
                            Exit While
                        End If
                        xmlNode = CType(xmlNode.NextSibling, XmlElement)
                    End While
                End If

                GetValue = strRetVal

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Rewrites an existing entry's value and returns True. It never adds a new key, so an
        ''' absent key leaves the file untouched and returns False.
        ''' </summary>
        Public Function SetValue(ByVal key As String, ByVal value As String) As Boolean
            Dim blnFound As Boolean = False

            Try
                If (Not IsNothing(m_objAppSettings)) Then
                    Dim xmlNode As XmlElement = CType(CType(m_objAppSettings.DocumentElement.GetElementsByTagName("appSettings").Item(0), XmlElement).FirstChild, XmlElement)
                    While (Not IsNothing(xmlNode))
                        If (xmlNode.GetAttribute("key") = key) Then
                            blnFound = True
                            xmlNode.SetAttribute("value", value)
                            ' The file is saved immediately on each successful change, so every
                            ' SetValue call costs one disk write.
                            m_objAppSettings.Save(strConfigFile)
                            Exit While
                        End If
                        xmlNode = CType(xmlNode.NextSibling, XmlElement)
                    End While
                End If
                Return blnFound
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class

    Friend Enum g_BaseVariantValue
        Unknown = -1
        None = 0
        File = 1
        Standard = 2
        Alternate = 3
    End Enum

    ''' <summary>
    ''' No values are set here, so Unknown is 0 and Table is 1. This differs from the other enums,
    ''' where Unknown is -1.
    ''' </summary>
    Friend Enum g_enuViewerType
        Unknown
        Table
        Distribution
        Microdata
        Log
    End Enum

    ''' <summary>
    ''' Each Difference member is its plain category plus 4. For example, ControlParameter 0 pairs
    ''' with ControlParameterDifference 4, and VariantTaxTransferParameter 3 pairs with 7.
    ''' </summary>
    Friend Enum g_enuParameterCategory
        Unknown = -1
        ControlParameter = 0
        AdjustmentParameter = 1
        BaseTaxTransferParameter = 2
        VariantTaxTransferParameter = 3
        ControlParameterDifference = 4
        AdjustmentParameterDifference = 5
        BaseTaxTransferParameterDifference = 6
        VariantTaxTransferParameterDifference = 7
    End Enum

    Friend Enum g_enuParmType
        scalar = 0
        vector = 1
        table = 2
        lookup_xy = 3
        lookup_slope = 4
        unknown = 5
    End Enum

    Friend Enum g_enuStatusBarPanel
        CurrentStatus = 0
        STCSourceFile = 1
        CurrentWorkingDirectory = 2
        CurrentSimulation = 3
        CurrentExecutable = 4
        CurrentVersion = 5
    End Enum

    Friend Enum g_enuMouseCursors
        Arrow = 0
        Wait = 1
    End Enum

    ''' <summary>
    ''' A menu item that draws its own background, a 16x16 icon and its text. The measure and draw
    ''' overrides share the same font, offsets and StringFormat, so the measured width fits what is
    ''' drawn.
    ''' </summary>
    Public Class MyIconMenuItem
        Inherits System.Windows.Forms.MenuItem

        '=======================================================================================################
        '========== START MENU ITEM AMPERSAND CODE
        '=======================================================================================################
        Private font As Font
        Private icon As System.Drawing.Icon
        Private imageHeight As Integer = 16
        Private imageWidth As Integer = 16

        Public Sub New(ByVal menuText As String, _
                       ByVal handler As EventHandler, _
                       ByVal ico As System.Drawing.Icon, _
                       ByVal shortcut As System.Windows.Forms.Shortcut)
            MyBase.New(menuText, handler, shortcut)

            Me.icon = ico
            font = SystemInformation.MenuFont
            OwnerDraw = True
        End Sub

        ''' <summary>
        ''' This overload sets neither OwnerDraw nor font, so the item is drawn by the system. The
        ''' owner-draw overrides, which read font, only run for items built with an icon overload.
        ''' </summary>
        Public Sub New(ByVal menuText As String)
            MyBase.New(menuText)
        End Sub

        Public Sub New(ByVal menuText As String, ByVal ico As System.Drawing.Icon)
            MyBase.New(menuText)

            Me.icon = ico
            font = SystemInformation.MenuFont
            OwnerDraw = True
        End Sub

        Protected Overrides Sub OnMeasureItem(ByVal e As System.Windows.Forms.MeasureItemEventArgs)
            MyBase.OnMeasureItem(e)

            Dim sf As New StringFormat
            sf.HotkeyPrefix = System.Drawing.Text.HotkeyPrefix.Show
            sf.SetTabStops(50, New Single() {0})

            ' Six pixels of height beyond the menu font leave room for the icon drawn 3 pixels
            ' below the top and the text drawn 2 pixels below it.
            e.ItemHeight = font.Height + 6
            ' The width adds the 16-pixel icon and the 10-pixel gap used when drawing to the text.
            ' The text is measured with the same StringFormat used for drawing, so the ampersand
            ' and tab handling match.
            e.ItemWidth = CInt(e.Graphics.MeasureString(Text, font, 1000, sf).Width) + imageWidth + 10
            sf.Dispose()
        End Sub

        ''' <summary>
        ''' Paints the background first, then the icon, then the text. Later drawing goes over
        ''' earlier drawing, so this order must stay.
        ''' </summary>
        Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
            MyBase.OnDrawItem(e)

            ' The highlight is used only when the item's index is above 3 and the state is exactly
            ' Selected plus NoAccelerator. Any other combination, such as Selected alone, gets the
            ' plain menu background.
            If e.Index > 3 AndAlso (e.State = (DrawItemState.Selected Or DrawItemState.NoAccelerator)) Then
                e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
            Else
                e.Graphics.FillRectangle(SystemBrushes.Menu, e.Bounds)
            End If

            ' An item without an icon leaves the icon area blank, but the text still starts at the
            ' same offset.
            If Not icon Is Nothing Then
                Dim r As Rectangle
                r.X = e.Bounds.Left + 3
                r.Y = e.Bounds.Top + 3
                r.Height = imageHeight
                r.Width = imageWidth
                Using bmp As Bitmap = icon.ToBitmap()
                    e.Graphics.DrawImage(bmp, r)
                End Using
            End If

            Dim sf As New StringFormat
            sf.HotkeyPrefix = System.Drawing.Text.HotkeyPrefix.Show
            sf.SetTabStops(50, New Single() {0})

            Dim brush As Brush
            ' This uses the same test as the background, so highlighted text always sits on a
            ' highlighted background.
            If e.Index > 3 AndAlso (e.State = (DrawItemState.Selected Or DrawItemState.NoAccelerator)) Then
                brush = New SolidBrush(SystemColors.HighlightText)
            Else
                brush = New SolidBrush(SystemColors.WindowText)
            End If

            ' The x offset of 16 + 10 equals imageWidth plus the 10-pixel gap added in
            ' OnMeasureItem. If one changes, the other must change with it.
            e.Graphics.DrawString(Text, font, brush, e.Bounds.Left + 16 + 10, e.Bounds.Top + 2, sf)
            brush.Dispose()
            sf.Dispose()
        End Sub

        Protected Overrides Sub OnSelect(ByVal e As System.EventArgs)
            MyBase.OnSelect(e)
        End Sub

        '=======================================================================================################
        '========== END MENU ITEM AMPERSAND CODE
        '=======================================================================================################
    End Class
    ''' <summary>
    ''' Registered as an application message filter, it handles function keys on key-up no matter
    ''' which control has focus. Every action is carried out on the global g_frmMDI.
    ''' </summary>
    Friend Class FilterKeyboardInput
        Implements IMessageFilter, IDisposable

        ''' <summary>
        ''' m_blnSelectorShown starts True, so the first F12 hides the panel and stores its width.
        ''' The next F12 restores that width.
        ''' </summary>
        Private m_blnDisposed As Boolean, m_blnSelectorShown As Boolean = True
        Private m_intOriginalWidth As Integer
        Public Sub Dispose() Implements IDisposable.Dispose
            CleanUp()
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Returning True consumes the message. Every listed function key is consumed even when its
        ''' action is skipped, while other keys and all other messages go on to the controls.
        ''' </summary>
        Private Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements IMessageFilter.PreFilterMessage
            'Key Up=257
            'Syskey Up=261
            Dim strID As String
            Dim node As TreeNode = Nothing

            If m.Msg = 257 OrElse m.Msg = 261 Then 'Key Up Event
                ' WParam holds the virtual-key code, which matches the Keys enum values for
                ' F1–F12.
                Select Case m.WParam.ToInt32()
                    Case System.Windows.Forms.Keys.F1
                        g_frmMDI.Help()
                    Case System.Windows.Forms.Keys.F2
                        g_frmMDI.cboAllParameters.Focus()
                    Case System.Windows.Forms.Keys.F3
                        ' F3 runs the simulation only while its menu command is enabled. Otherwise
                        ' the key is swallowed without doing anything.
                        If g_frmMDI.mnuFileExecuteSimulation.Enabled Then
                            g_frmMDI.Execute()
                        End If
                    Case System.Windows.Forms.Keys.F4
                        If g_frmMDI.tabParameters.Visible Then
                            ' The first lookup differs by language: English searches with
                            ' FindTreeNode, and other languages search with FindTreeNodeByTag.
                            ' Both fall back to FindTreeNode for "1U".
                            If g_strInterfaceLanguage.ToUpper() = "EN" Then
                                strID = "Quantities"
                                node = g_frmMDI.FindTreeNode(g_frmMDI.treTables.Nodes(0), strID)
                                If IsNothing(node) Then
                                    strID = "1U"
                                    node = g_frmMDI.FindTreeNode(g_frmMDI.treTables.Nodes(0), strID)
                                End If
                            Else
                                strID = "Quantities"
                                node = g_frmMDI.FindTreeNodeByTag(g_frmMDI.treTables.Nodes(0), strID)
                                If IsNothing(node) Then
                                    strID = "1U"
                                    node = g_frmMDI.FindTreeNode(g_frmMDI.treTables.Nodes(0), strID)
                                End If
                            End If


                            ' OpenTableForm receives an index rather than the tree label:
                            ' "Quantities" becomes "0" and "1U" becomes "1". Nothing opens if
                            ' neither node is found.
                            If Not IsNothing(node) Then
                                If strID = "Quantities" Then strID = "0"
                                If strID = "1U" Then strID = "1"
                                g_frmMDI.OpenTableForm(strID, New Point(-1, -1))
                            End If
                        End If
                    Case System.Windows.Forms.Keys.F5
                        If g_frmMDI.tabParameters.Visible Then
                            ' F5 to F10 share one pattern. Each finds a fixed control-parameter
                            ' node in treCtlParams and opens its editor only when the parameters
                            ' tab is visible and the node exists.
                            node = g_frmMDI.FindTreeNode(g_frmMDI.treCtlParams.Nodes(0), "XTFLAG")
                            If Not IsNothing(node) Then
                                g_frmMDI.OpenParameterForm(node, g_frmMDI.m_objSimulation.ControlParameters, New Point(-1, -1))
                            End If
                        End If
                    Case System.Windows.Forms.Keys.F6
                        If g_frmMDI.tabParameters.Visible Then
                            node = g_frmMDI.FindTreeNode(g_frmMDI.treCtlParams.Nodes(0), "UVARFLAG")
                            If Not IsNothing(node) Then
                                g_frmMDI.OpenParameterForm(node, g_frmMDI.m_objSimulation.ControlParameters, New Point(-1, -1))
                            End If
                        End If
                    Case System.Windows.Forms.Keys.F7
                        If g_frmMDI.tabParameters.Visible Then
                            node = g_frmMDI.FindTreeNode(g_frmMDI.treCtlParams.Nodes(0), "SELFLAG")
                            If Not IsNothing(node) Then
                                g_frmMDI.OpenParameterForm(node, g_frmMDI.m_objSimulation.ControlParameters, New Point(-1, -1))
                            End If
                        End If
                    Case System.Windows.Forms.Keys.F8
                        If g_frmMDI.tabParameters.Visible Then
                            node = g_frmMDI.FindTreeNode(g_frmMDI.treCtlParams.Nodes(0), "ASCFLAG")
                            If Not IsNothing(node) Then
                                g_frmMDI.OpenParameterForm(node, g_frmMDI.m_objSimulation.ControlParameters, New Point(-1, -1))
                            End If
                        End If
                    Case System.Windows.Forms.Keys.F9
                        If g_frmMDI.tabParameters.Visible Then
                            node = g_frmMDI.FindTreeNode(g_frmMDI.treCtlParams.Nodes(0), "XTSPEC")
                            If Not IsNothing(node) Then
                                g_frmMDI.OpenParameterForm(node, g_frmMDI.m_objSimulation.ControlParameters, New Point(-1, -1))
                            End If
                        End If
                    Case System.Windows.Forms.Keys.F10
                        If g_frmMDI.tabParameters.Visible Then
                            node = g_frmMDI.FindTreeNode(g_frmMDI.treCtlParams.Nodes(0), "UVAR")
                            If Not IsNothing(node) Then
                                g_frmMDI.OpenParameterForm(node, g_frmMDI.m_objSimulation.ControlParameters, New Point(-1, -1))
                            End If
                        End If
                    Case System.Windows.Forms.Keys.F11
                        g_frmMDI.ContextHelp()
                    Case System.Windows.Forms.Keys.F12
                        ' The panel is hidden by setting its width to 0, not by changing Visible.
                        ' The width saved on hiding is what gets restored.
                        m_blnSelectorShown = Not m_blnSelectorShown
                        If m_blnSelectorShown = True Then
                            g_frmMDI.Panel1.Size = New Size(m_intOriginalWidth, g_frmMDI.Panel1.Size.Height)
                        Else
                            m_intOriginalWidth = g_frmMDI.Panel1.Size.Width
                            g_frmMDI.Panel1.Size = New Size(0, g_frmMDI.Panel1.Size.Height)
                        End If
                    Case Else
                        Return False
                End Select
                Return True
            Else
                Return False
            End If
        End Function

        'Helper function 
        Private Sub CleanUp()
            If Not m_blnDisposed Then
                m_blnDisposed = True
            End If
        End Sub
    End Class
    ''' <summary>
    ''' A check to run before a simulation executes.
    ''' </summary>
    Public Class EditRules
        Public Shared Function ExecuteEditRulesCheck() As Boolean


            Dim blnCanExecute As Boolean = True

            ' This fires when an asterisk appears in the first base parameter node's text at any
            ' position after the first character. A text that starts with "*" does not count. When
            ' it fires, execution is allowed only if BASMETH is "2".
            If g_frmMDI.treBTTParams.Nodes(0).Text.IndexOfAny("*".ToCharArray) > 0 Then
                ' The value is compared as a string, so " 2" or "2.0" also blocks execution.
                If g_frmMDI.m_objSimulation.ControlParameters.Item("BASMETH").Value <> "2" Then
                    blnCanExecute = False
                End If
            End If

            Return blnCanExecute
        End Function
    End Class

    Public Class CultureSettings
        ''' <summary>
        ''' Parsing uses NumberStyles.Float, which accepts signs, a decimal point and exponents but
        ''' no group separators. For example, "1.5e3" passes and "1,500" fails under appCI.
        ''' </summary>
        Public Shared Function MyIsNumeric(ByVal obj As Object) As Boolean
            SetCulture()
            If Not IsNothing(appCI) Then
                Return Double.TryParse(CStr(obj), Globalization.NumberStyles.Float, appCI, Nothing)
            Else
                Return Double.TryParse(CStr(obj), Globalization.NumberStyles.Float, currCI, Nothing)
            End If
        End Function
        ''' <summary>
        ''' TryParse sets the result to 0 on failure, so non-numeric input such as "abc" returns 0
        ''' rather than throwing.
        ''' </summary>
        Public Shared Function MyCdbl(ByVal obj As Object) As Double
            SetCulture()
            If Not IsNothing(appCI) Then
                Double.TryParse(CStr(obj), Globalization.NumberStyles.Float, appCI, MyCdbl)
            Else
                Double.TryParse(CStr(obj), Globalization.NumberStyles.Float, currCI, MyCdbl)
            End If
        End Function

        ''' <summary>
        ''' Checking MyIsNumeric first keeps Decimal.Parse from throwing on text. Non-numeric input
        ''' returns 0, while a numeric value outside Decimal's range still throws.
        ''' </summary>
        Public Shared Function MyCdcml(ByVal obj As Object) As Decimal
            SetCulture()
            If Not IsNothing(appCI) Then
                If Not MyIsNumeric(obj) Then
                    MyCdcml = 0
                Else
                    MyCdcml = Decimal.Parse(CStr(obj), Globalization.NumberStyles.Float, appCI)
                End If
            Else
                If Not MyIsNumeric(obj) Then
                    MyCdcml = 0
                Else
                    ' This fallback parses with the thread's current culture, while the
                    ' MyIsNumeric check before it uses currCI.
                    MyCdcml = Decimal.Parse(CStr(obj), Globalization.NumberStyles.Float)
                End If
            End If
        End Function
        ''' <summary>
        ''' Builds appCI as en-US, but with a fresh NumberFormatInfo whose number separators stay at
        ''' the culture-independent defaults. Only the currency separators are changed, so numbers
        ''' parse with "." as the decimal point whatever the machine's locale.
        ''' </summary>
        Public Shared Sub GlobalSetCulture()
            ' Any failure is swallowed, which leaves appCI as Nothing. The parse helpers then fall
            ' back to their currCI or current-culture branches.
            Try
                Dim nfi As New System.Globalization.NumberFormatInfo
                nfi.CurrencyDecimalSeparator = ","
                nfi.CurrencyGroupSeparator = "."
                appCI = New System.Globalization.CultureInfo("en-US")
                appCI.NumberFormat = nfi
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Builds appCI on first use only, so each parse helper can call this freely without
        ''' rebuilding it.
        ''' </summary>
        Public Shared Sub SetCulture()
            Try
                If appCI Is Nothing Then
                    GlobalSetCulture()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine() & ex.StackTrace, g_strRuntimeErrormsg, System.Windows.Forms.MessageBoxButtons.OK)
            End Try
        End Sub

        ''' <summary>
        ''' Puts currCI back as both the formatting culture and the UI culture of the calling thread
        ''' only. Other threads keep their own cultures.
        ''' </summary>
        Public Shared Sub RestoreCulture()
            Try
                System.Threading.Thread.CurrentThread.CurrentCulture = currCI
                System.Threading.Thread.CurrentThread.CurrentUICulture = currCI
            Catch ex As Exception
                MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine() & ex.StackTrace, g_strRuntimeErrormsg, System.Windows.Forms.MessageBoxButtons.OK)
            End Try
        End Sub
    End Class

    Public Class PreProcessor
        Private blnOldVersion As Boolean = False
        Private blnHasEnvVars As Boolean = False
        Private sim As Simulation = Nothing

        Public Sub LoadSimulation()

        End Sub
        Private Function ReadSimFile(ByVal FileName As String) As Boolean

        End Function

        Public Sub SetSimulation(ByVal ss As Simulation)

        End Sub
        Public Function RequiresConversion() As Boolean

        End Function
        Public Function HasEnvironmentVariables() As Boolean

        End Function

    End Class
    ''' <summary>
    ''' Reads operating system and computer system details through WMI once, at construction. After
    ''' that the properties only return the stored strings.
    ''' </summary>
    Public Class clsWMI
        Private objOS As Management.ManagementObjectSearcher
        Private objCS As Management.ManagementObjectSearcher
        Private objMgmt As Management.ManagementObject

        Private m_strComputerName As String
        Private m_strManufacturer As String
        Private m_StrModel As String
        Private m_strOSName As String
        Private m_strOSVersion As String
        Private m_strSystemType As String
        Private m_strTPM As String
        Private m_strWindowsDir As String

        Public Sub New()
            Try
                objOS = New Management.ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem")
                objCS = New Management.ManagementObjectSearcher("SELECT * FROM Win32_ComputerSystem")
                ' For Each keeps overwriting the fields, so with several instances the last one
                ' wins.
                Using colOS As Management.ManagementObjectCollection = objOS.Get()
                    For Each objMgmt In colOS
                        ' A WMI property that is null makes ToString throw. The empty Catch then
                        ' ends the constructor, so every field not yet read stays Nothing.
                        m_strOSName = objMgmt("name").ToString
                        m_strOSVersion = objMgmt("version").ToString
                        m_strComputerName = objMgmt("csname").ToString
                        m_strWindowsDir = objMgmt("windowsdirectory").ToString
                    Next
                End Using
                Using colCS As Management.ManagementObjectCollection = objCS.Get()
                    For Each objMgmt In colCS
                        m_strManufacturer = objMgmt("manufacturer").ToString
                        m_StrModel = objMgmt("model").ToString
                        m_strSystemType = objMgmt("systemtype").ToString
                    Next
                End Using
                ' objOS is queried a second time just for the memory size. It must still be
                ' undisposed at this point, which is why disposal waits for Finally.
                Using colMem As Management.ManagementObjectCollection = objOS.Get()
                    For Each objMgmt In colMem
                        m_strTPM = objMgmt("totalvisiblememorysize").ToString
                    Next
                End Using

            Catch ex As Exception
            Finally
                ' Both searchers are disposed once the constructor finishes, so this instance
                ' cannot run another query.
                If objOS IsNot Nothing Then objOS.Dispose()
                If objCS IsNot Nothing Then objCS.Dispose()
            End Try
        End Sub
        ''' <summary>
        ''' Each property returns Object and may be Nothing if the WMI read failed part way through,
        ''' so callers should check before converting it to a string.
        ''' </summary>
        Public ReadOnly Property ComputerName() As Object
            Get
                Return m_strComputerName
            End Get
        End Property
        Public ReadOnly Property Manufacturer() As Object
            Get
                Return m_strManufacturer
            End Get
        End Property
        Public ReadOnly Property Model() As Object
            Get
                Return m_StrModel
            End Get
        End Property
        Public ReadOnly Property OsName() As Object
            Get
                Return m_strOSName
            End Get
        End Property
        Public ReadOnly Property OSVersion() As Object
            Get
                Return m_strOSVersion
            End Get
        End Property
        Public ReadOnly Property SystemType() As Object
            Get
                Return m_strSystemType
            End Get
        End Property
        Public ReadOnly Property TotalPhysicalMemory() As Object
            Get
                Return m_strTPM
            End Get
        End Property
        Public ReadOnly Property WindowsDirectory() As Object
            Get
                Return m_strWindowsDir
            End Get
        End Property
    End Class

End Module
