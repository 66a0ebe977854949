''' <summary>
''' Starts the application and holds a data-grid column type used elsewhere. Main reads name=value
''' command-line arguments, then a configuration object, then per-user values read with GetSetting
''' under a key built from the application name, version and optional subhive. It fills the shared
''' g_ globals, checks the two install directories, takes the base year from a file name, and builds
''' the MDI form before running the message loop. The interface language must be settled before
''' LocalizeResources runs, because the localized strings it provides are used in the directory
''' error messages.
''' </summary>
Friend Module Main

    <STAThread()> _
    Public Sub Main()

        Try
            Dim strSubHive As String = ""
            Dim strConfigLanguage As String = ""
            g_blnInterfaceLanguageOverride = False

            Dim strCommands() As String = System.Environment.GetCommandLineArgs()
            Dim intCommand As Integer
            For intCommand = 1 To strCommands.Length - 1
                ' Arguments without exactly one "=" give a length other than 2 and are silently
                ' ignored. Keys are case-insensitive, so "StartLanguage=FR" stores "fr".
                Dim strBoth() As String = strCommands(intCommand).Split("=")
                If strBoth.Length = 2 Then
                    Dim strKey As String = strBoth(0)
                    Dim strValue As String = strBoth(1)
                    Select Case strKey.ToLower
                        ' This override skips both the configuration value and the stored user
                        ' setting. By contrast, startlanguage only replaces the configuration
                        ' default and can still lose to the stored setting.
                        Case "overridelanguage"
                            strValue = strValue.ToLower
                            If strValue = "en" Or strValue = "fr" Then
                                g_blnInterfaceLanguageOverride = True
                                g_strInterfaceLanguage = strValue
                            End If
                        Case "startlanguage"
                            strValue = strValue.ToLower
                            If strValue = "en" Or strValue = "fr" Then
                                strConfigLanguage = strValue
                            End If
                        Case "settingssubhive"
                            ' The leading space separates the subhive from the version in
                            ' g_strApplicationKey. With no argument it stays empty, so the key
                            ' ends at the version.
                            strSubHive = " " & strValue
                    End Select
                End If
            Next intCommand

            ' We are going to translate the window messages
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("fr-FR", True)
            ' CurrentUICulture is replaced once the interface language is known, but
            ' CurrentCulture keeps French number and date formatting for the rest of the run.
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("fr-FR", True)

            g_strApplicationName = System.Reflection.Assembly.GetExecutingAssembly.FullName
            ' FullName has the form "Name, Version=x.x.x.x, Culture=..., PublicKeyToken=...".
            ' Field 0 is the name, and field 1 becomes the bare version after " Version=" is
            ' removed.
            g_strApplicationName = g_strApplicationName.Split(",")(0)
            g_strApplicationVersion = System.Reflection.Assembly.GetExecutingAssembly.FullName
            g_strApplicationVersion = g_strApplicationVersion.Split(",")(1).Replace(" Version=", "")

            ' These values are implicitly converted to Boolean, so a value that cannot convert
            ' throws and is reported by the general handler.
            g_blnEnableDiagnosticOutput = g_objConfigInfo.GetValue("EnableDiagnosticOutput")
            g_blnEnableToolsBatch = g_objConfigInfo.GetValue("EnableToolsBatch")
            g_blnEnableToolsGoalSeeker = g_objConfigInfo.GetValue("EnableToolsGoalSeeker")
            g_blnEnableToolsUpdateParameterFiles = g_objConfigInfo.GetValue("EnableToolsUpdateParameterFiles")
            g_blnEnableConversion = g_objConfigInfo.GetValue("EnableConversion")
            g_blnEnableNotepadForMicrodata = g_objConfigInfo.GetValue("EnableNotepadForMicrodata")
            g_blnExecuteAutoSave = g_objConfigInfo.GetValue("ExecuteAutoSave")

            g_strSPSMVersion = g_objConfigInfo.GetValue("SPSMVersion")
            g_strApplicationKey = g_strApplicationName & " " & g_strSPSMVersion & strSubHive
            If Not g_blnInterfaceLanguageOverride Then
                If strConfigLanguage = "" Then
                    g_strInterfaceLanguage = g_objConfigInfo.GetValue("InterfaceLanguage")
                Else
                    g_strInterfaceLanguage = strConfigLanguage
                End If
                ' A value stored under Startup wins, and the language chosen above serves only as
                ' its default. The same layering applies to each later GetSetting call.
                g_strInterfaceLanguage = GetSetting(g_strApplicationKey, "Startup", "InterfaceLanguage", g_strInterfaceLanguage)
            End If
            ' Any culture name the configuration or user setting holds is accepted here, and an
            ' invalid one throws.
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(g_strInterfaceLanguage)
            Call LocalizeResources()

            g_strSPSDPath = g_objConfigInfo.GetValue("SPSDPath")
            If g_strSPSDPath = "" OrElse Not IO.Directory.Exists(g_strSPSDPath) Then
                MessageBox.Show(g_strGEN_INVALID_APP_SETTING & "SPSDPath=" & g_strSPSDPath, g_strMDI_MESSAGEBOX_TITLE)
                ' No message loop is running yet, so Exit Sub is what actually ends the program.
                Application.Exit()
                Exit Sub
            End If

            g_strSPSMPath = g_objConfigInfo.GetValue("SPSMPath")
            ' The win32 path is built before validation but is only used after both checks pass.
            g_strSPSMWin32Path = g_strSPSMPath & "\win32"
            If g_strSPSMPath = "" OrElse Not IO.Directory.Exists(g_strSPSMPath) Then
                MessageBox.Show(g_strGEN_INVALID_APP_SETTING & "SPSMPath=" & g_strSPSMPath, g_strMDI_MESSAGEBOX_TITLE)
                Application.Exit()
                Exit Sub
            End If

            g_strSimulationDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            g_strSimulationDirectory = GetSetting(g_strApplicationKey, "Startup", "SimulationDirectory", g_strSimulationDirectory)

            Dim strTemp As String

            strTemp = g_objConfigInfo.GetValue("OpenTablesAfterExe")
            strTemp = GetSetting(g_strApplicationKey, "Startup", "OpenTablesAfterExe", strTemp)
            ' An empty value means False. Otherwise strings such as "True" or "False" convert
            ' implicitly, and anything else throws.
            If strTemp = "" Then
                g_blnOpenTablesAfterExe = False
            Else
                g_blnOpenTablesAfterExe = strTemp
            End If

            strTemp = g_objConfigInfo.GetValue("IncludeDescriptions")
            strTemp = GetSetting(g_strApplicationKey, "Startup", "IncludeDescriptions", strTemp)
            If strTemp = "" Then
                g_blnIncludeDescriptionsInTree = False
            Else
                g_blnIncludeDescriptionsInTree = strTemp
            End If

            strTemp = g_objConfigInfo.GetValue("EnableFormatCheckOnLoadingSim")
            strTemp = GetSetting(g_strApplicationKey, "Startup", "EnableFormatCheckOnLoadingSim", strTemp)
            If strTemp = "" Then
                g_blnEnableFormatCheckOnLoadingSim = False
            Else
                g_blnEnableFormatCheckOnLoadingSim = strTemp
            End If

            ' Only the first match is used. If no file matches, indexing strFiles(0) throws and
            ' the general handler reports it.
            Dim strFiles() As String = IO.Directory.GetFiles(g_strSPSDPath, "v*.spd")
            Dim strExampleFileName As String = strFiles(0)
            strExampleFileName = IO.Path.GetFileName(strExampleFileName)
            ' Splitting on 'v', 'y' and '.' turns "v1y05.spd" into "", "1", "05", "spd", so
            ' element 2 is "05".
            g_BaseYear = strExampleFileName.Split("vy.".ToCharArray)(2)
            ' This is a string comparison, so for two-digit years "05" gives "2005" and "95" gives
            ' "1995".
            If g_BaseYear <= "30" Then
                g_BaseYear = "20" & g_BaseYear
            Else
                g_BaseYear = "19" & g_BaseYear
            End If

            g_strMDI_CURRENT_EXECUTABLE_PATH = g_strSPSMWin32Path

            Dim strSelectedRunBaseType As String = ""
            strSelectedRunBaseType = g_objConfigInfo.GetValue("DefaultRunBaseType")
            strSelectedRunBaseType = GetSetting(g_strApplicationKey, "Startup", "DefaultRunBaseType", strSelectedRunBaseType)
            ' Empty or "0" gives 0. Any other text goes through CInt, which throws on non-numeric
            ' input.
            If strSelectedRunBaseType = "" Or strSelectedRunBaseType = "0" Then
                g_intBASMETHDefault = 0
            Else
                g_intBASMETHDefault = CInt(strSelectedRunBaseType)
            End If


            Dim strSelectedRunVariantType As String = ""
            strSelectedRunVariantType = g_objConfigInfo.GetValue("DefaultRunVariantType")
            strSelectedRunVariantType = GetSetting(g_strApplicationKey, "Startup", "DefaultRunVariantType", strSelectedRunVariantType)
            If strSelectedRunVariantType = "" Or strSelectedRunVariantType = "0" Then
                g_intVARMETHDefault = 0
            Else
                ' The implicit String-to-Integer conversion behaves like the CInt used for the
                ' base type.
                g_intVARMETHDefault = strSelectedRunVariantType
            End If

            Dim strUseGlassBox As String = ""
            strUseGlassBox = g_objConfigInfo.GetValue("DefaultRunGlassBox")
            strUseGlassBox = GetSetting(g_strApplicationKey, "Startup", "DefaultRunGlassBox", strUseGlassBox)
            ' The comparison ignores case and surrounding spaces, and every other value, including
            ' empty, means False.
            If strUseGlassBox.Trim.ToLower = "true" Then
                g_blnUseGlassBoxEXEDefault = True
            Else
                g_blnUseGlassBoxEXEDefault = False
            End If

            Dim strDefaultGlassBoxEXEPath As String = ""
            strDefaultGlassBoxEXEPath = g_objConfigInfo.GetValue("DefaultGlassBoxEXE")
            strDefaultGlassBoxEXEPath = GetSetting(g_strApplicationKey, "Startup", "DefaultGlassBoxEXE", strDefaultGlassBoxEXEPath)
            g_strGlassBoxEXEDefault = strDefaultGlassBoxEXEPath

            g_frmMDI = New MDI
            ' The configured flags are applied to the constructed form before it is shown.
            g_frmMDI.mnuToolsBatch.Visible = g_blnEnableToolsBatch
            g_frmMDI.mnuToolsGoalSeeker.Visible = g_blnEnableToolsGoalSeeker
            g_frmMDI.mnuToolsUpdateParameterFiles.Visible = g_blnEnableToolsUpdateParameterFiles

            ' The filter sees messages from the application's message loop, so it must be added
            ' before Run starts that loop.
            Application.AddMessageFilter(New FilterKeyboardInput)

            Application.Run(g_frmMDI)

        Catch ex1 As TypeInitializationException
            ' Any type-initialization failure is reported with this fixed text, whatever type
            ' caused it.
            MessageBox.Show("Configuration file missing.", g_strRuntimeErrormsg)
        Catch ex As Exception
            ' Shows the failing method's name, the message and the stack trace in one box, after
            ' which Main returns and the program ends.
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
        End Try

    End Sub

    ''' <summary>
    ''' Draws each cell's text itself, so the alignment set through DataAlignment applies both while
    ''' a cell is being edited and when it is displayed.
    ''' </summary>
    Public Class HeaderAndDataAlignColumn
        Inherits DataGridTextBoxColumn

        ''' <summary>
        ''' Used for the edit TextBox, while mDrawTxt carries the matching alignment for painting.
        ''' The DataAlignment setter keeps the two in step.
        ''' </summary>
        Private mTxtAlign As HorizontalAlignment = HorizontalAlignment.Left
        Private mDrawTxt As New StringFormat

        Protected Overrides Sub Edit(ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal bounds As System.Drawing.Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)
            MyBase.Edit(source, rowNum, bounds, [readOnly], instantText, cellIsVisible)
            TextBox.TextAlign = mTxtAlign
            ' Resets casing on the shared edit TextBox so a setting left by earlier use does not
            ' carry over into this column.
            TextBox.CharacterCasing = CharacterCasing.Normal
        End Sub

        Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As System.Drawing.Brush, ByVal foreBrush As System.Drawing.Brush, ByVal alignToRight As Boolean)
            Dim drawRectWid As Rectangle
            Dim drawText As String
            Dim objvalue As Object
            g.FillRectangle(backBrush, bounds)
            objvalue = GetColumnValueAtRow(source, rowNum)
            Try
                ' Dates use the column's Format and FormatInfo. Otherwise a non-empty Format
                ' forces conversion to Double, and values that fail to convert, such as text or
                ' DBNull, fall through to the Catch.
                If TypeOf objvalue Is Date Or TypeOf objvalue Is DateTime Then
                    drawText = DirectCast(GetColumnValueAtRow(source, rowNum), Date).ToString(Format, FormatInfo)
                ElseIf Format.Length > 0 Then
                    drawText = CType(GetColumnValueAtRow(source, rowNum), Double).ToString(Format, FormatInfo)
                Else
                    drawText = GetColumnValueAtRow(source, rowNum).ToString
                End If
            Catch
                ' The fallback shows the raw value's ToString, which is empty for DBNull.
                drawText = GetColumnValueAtRow(source, rowNum).ToString
            End Try
            drawRectWid = bounds
            ' Shrinks the text area by one pixel at the top and bottom so text does not touch the
            ' grid lines.
            drawRectWid.Inflate(0, -1)
            g.DrawString(drawText, TextBox.Font, foreBrush, RectangleF.op_Implicit(drawRectWid), mDrawTxt)
        End Sub

        ''' <summary>
        ''' The setter maps Center to Center, Right to Far, and everything else, including the
        ''' default Left, to Near.
        ''' </summary>
        Public Property DataAlignment() As HorizontalAlignment
            Get
                Return mTxtAlign
            End Get
            Set(ByVal value As HorizontalAlignment)
                mTxtAlign = value
                If mTxtAlign = HorizontalAlignment.Center Then
                    mDrawTxt.Alignment = StringAlignment.Center
                ElseIf mTxtAlign = HorizontalAlignment.Right Then
                    mDrawTxt.Alignment = StringAlignment.Far
                Else
                    mDrawTxt.Alignment = StringAlignment.Near
                End If
            End Set
        End Property

    End Class
End Module
