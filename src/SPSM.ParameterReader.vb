' Loads parameter values from text parameter files into Parameter objects, keeps the parameter
' tree views in step, and builds parameter definitions from XML elements. Both file loaders copy
' every line of the file into strcolBufferParmFile and reset intParmFileLinePos to 0. They then
' walk that buffer with GetNextLine, IsParameter, GetName and the value readers.
' GetScalarParameterValueFromFile is Shared and uses that buffer, the read position, CurrentLine
' and m_blnBufferFlag without an instance, so this state is common to every ParameterReader and
' one load must finish before another starts. AssignOriginalValuesIntoTreeNode stores an original
' value in a tree node's Tag. UpdateParameterTree compares a new value with that Tag and marks the
' node with an asterisk when they differ.
Option Strict Off
Option Explicit On

Imports System.Collections.Specialized
Imports System.Xml

Partial Module SPSM

    Partial Public Class ParameterReader

        ''' <summary>
        ''' Reads each parameter in the file into a copy of its definition from colParamCollection,
        ''' can reformat it and records where formatting changed a value. It then either replaces
        ''' the caller's collection after a version check or copies values into it. It returns True
        ''' only when the version check accepts the file or when compatibility_check is False. A
        ''' missing file, a Nothing collection, an unknown parameter that is not skipped, a failed
        ''' version check, an Unknown category with compatibility_check on, or an exception each
        ''' leave it False.
        ''' </summary>
        Public Overridable Function LoadParameterValuesFromFileV2(ByVal strFilePath As String, ByVal strFileName As String, ByRef colParamCollection As ParameterCollection, Optional ByVal enuCheckCompatibility As g_enuParameterCategory = g_enuParameterCategory.Unknown, Optional ByVal strVersion As String = "", Optional ByVal overwriting As Boolean = False, Optional ByVal compatibility_check As Boolean = True, Optional ByVal skip_missing_parameters As Boolean = False, Optional ByVal is_new_simulation As Boolean = False) As Boolean

            ' Set True before the buffered walk below. GetScalarParameterValueFromFile sets this
            ' same flag around its own walk of the buffer and puts the previous value back
            ' afterwards.
            m_blnBufferFlag = True
            Dim returnValue = False
            ' Parameters read from the file are gathered here as copies keyed by name. Apart from
            ' CREATEPARMFILES, the caller's definitions are only read from until the version check
            ' passes or values are copied back at the end.
            Dim selectedParamCollection As New ParameterCollection
            Dim parameter_value_changed As Boolean = False
            Dim parameter_list_changed As Boolean = False
            ' -1 stands for "not found", matching what ArrayList.IndexOf returns when a file
            ' parameter is looked up in the glass box list.
            Dim intTempLine As Integer = -1

            Dim targetParameter As Parameter
            Dim validator As ParameterValidator
            Dim parmFormatter As ParameterFormatterOne
            Dim strTempParmValue As String
            Dim parameter_format_change As String = ""
            Dim strFullFilePath As String
            Dim prevParameterName As String = ""
            validator = New ParameterValidator
            Dim formatter_error_message As String = ""
            parmFormatter = New ParameterFormatterOne
            parameter_format_change = ""
            ' Holds a parameter's value from before formatting, so the change check further down
            ' can tell whether formatting altered it.
            Dim firstPrevParameterValue As String = ""

            Try

                LoadParameterValuesFromFileV2 = False

                If IsNothing(colParamCollection) = False Then

                    ' With an empty folder the file name is used as given. For example, ("",
                    ' "a.prm") opens "a.prm", while ("data", "a.prm") opens "data\a.prm".
                    If strFilePath <> "" Then
                        strFullFilePath = strFilePath & "\" & strFileName
                    Else
                        strFullFilePath = strFileName
                    End If

                    ' If the file is missing, the Else branch leaves through Exit Try. That skips
                    ' the error text and change message updates, and the method returns False.
                    If System.IO.File.Exists(strFullFilePath) = True Then

                        ' fill string collection
                        Me.CurrentLine = ""
                        ' The whole file is read into the buffer and closed before parsing, so the
                        ' walk below works only on strcolBufferParmFile.
                        Me.OpenFile(strFullFilePath)

                        Me.ReadNextLine()
                        strcolBufferParmFile = New StringCollection
                        While Not IsNothing(Me.CurrentLine)
                            strcolBufferParmFile.Add(Me.CurrentLine)
                            Me.ReadNextLine()
                        End While
                        Me.CloseFile()

                        intParmFileLinePos = 0
                        ' The line count is the denominator of the progress display below.
                        ' intParmFileLinePos is the numerator and moves through the same buffer.
                        g_intSaveParameterFormatTotal = strcolBufferParmFile.Count

                        ' Loads the first buffered line into CurrentLine. The loop below ends when
                        ' CurrentLine becomes Nothing.
                        Me.GetNextLine()


                        ' Get Parameter List from Glass Box EXE
                        Dim col As ArrayList
                        Dim configReader = New VisualSPSMConfigurationReader
                        ' Hidden-parameter settings must be loaded first. The loop asks
                        ' IsParameterHidden about each name, and the final copy-back also uses it
                        ' to skip hidden names.
                        configReader.LoadHiddenParameters()

                        If g_blnUseGlassBoxEXE = True Then
                            ' col is filled only in glass box mode, and it is read only in that
                            ' mode, when a file parameter has no definition.
                            col = GlassBoxParameters()
                        End If

                        ' Each pass handles one parameter line or skips one other line. It then
                        ' consumes any "# Source: ", "# Source : " and "# Update: " lines that
                        ' follow and, under the conditions below, formats the current parameter.
                        While Not IsNothing(Me.CurrentLine())

                            If IsParameter() Then

                                Dim strParmName As String = GetName()
                                Dim isHiddenParameter As Boolean = False

                                ' A parameter counts as hidden only while
                                ' g_blnReadingParameterFile is True. Otherwise every parameter is
                                ' read the visible way and reflected in the tree.
                                If g_blnReadingParameterFile = True AndAlso configReader.IsParameterHidden(strParmName) Then
                                    isHiddenParameter = True
                                End If

                                ' Val reads the leading number of the version text, so "16" or
                                ' "16.1" turn on the renaming and "15.9" does not. From that
                                ' version on, the three description parameters are looked up under
                                ' names ending in E, whatever their case or surrounding spaces in
                                ' the file.
                                If Val(g_strSPSMVersion) >= 16.0 Then
                                    If strParmName.Trim().ToUpper() = "CPRDESC" Then
                                        strParmName = "CPRDESCE"
                                    End If

                                    If strParmName.Trim().ToUpper() = "MPRDESC" Then
                                        strParmName = "MPRDESCE"
                                    End If

                                    If strParmName.Trim().ToUpper() = "APRDESC" Then
                                        strParmName = "APRDESCE"
                                    End If
                                End If

                                Dim RefParmeter As Parameter
                                ' The lookup uses the name after any renaming. A name with no
                                ' definition gives Nothing, which the next branch handles.
                                RefParmeter = colParamCollection.Item(strParmName)

                                If IsNothing(RefParmeter) Then

                                    ' With skip_missing_parameters True, an unknown parameter is
                                    ' passed over by moving to the next line, and loading goes on.
                                    If skip_missing_parameters = False Then

                                        If g_blnUseGlassBoxEXE = True Then
                                            intTempLine = -1
                                            ' In glass box mode, a name that the EXE's list
                                            ' contains is tolerated and skipped. Any other unknown
                                            ' name stops the whole load.
                                            intTempLine = col.IndexOf(strParmName)
                                            If intTempLine > -1 Then
                                                parameter_list_changed = True
                                                GetNextLine()
                                            Else
                                                parameter_list_changed = True
                                                ' Aborting drops everything read so far. Exit Try
                                                ' then skips the version check, the error text and
                                                ' the change message, and the method returns False.
                                                Me.CloseFile()
                                                selectedParamCollection = Nothing

                                                returnValue = False
                                                GC.Collect()
                                                Exit Try
                                            End If
                                        Else
                                            ' Without glass box mode, every unknown parameter
                                            ' aborts the load in the same way.
                                            parameter_list_changed = True
                                            Me.CloseFile()
                                            selectedParamCollection = Nothing
                                            returnValue = False
                                            GC.Collect()
                                            Exit Try
                                        End If
                                    Else
                                        GetNextLine()
                                    End If
                                Else
                                    ' The copy, not the definition, receives the value read from
                                    ' the file. The copy is also the object that is annotated and
                                    ' formatted below.
                                    targetParameter = New Parameter
                                    targetParameter.CopyFrom(RefParmeter)
                                    selectedParamCollection.Add(strParmName, targetParameter)

                                    If isHiddenParameter = False Then
                                        ' GetParameter gives the value and the rows read from the
                                        ' file. The value of CPRVER is also kept in
                                        ' g_strPrevSPSMVersion.
                                        Dim tempParamater = GetParameter(strParmName, targetParameter)

                                        If strParmName.Trim().ToUpper() = "CPRVER" Then
                                            g_strPrevSPSMVersion = tempParamater.Value
                                            parameter_value_changed = True
                                        End If

                                        targetParameter.Value = tempParamater.Value
                                        ' Rows come from the file when it gives them; otherwise
                                        ' the definition's rows are kept.
                                        If tempParamater.Rows <> "" Then
                                            targetParameter.Rows = tempParamater.Rows.ToString
                                        Else
                                            targetParameter.Rows = RefParmeter.Rows.ToString
                                        End If

                                        tempParamater = Nothing

                                        targetParameter.Hidden = False
                                    Else
                                        ' Hidden parameters are read with GetValue alone, so their
                                        ' rows stay as copied from the definition. They are
                                        ' flagged Hidden so that later steps can tell them apart.
                                        GetValue(strParmName, targetParameter)
                                        targetParameter.Hidden = True
                                    End If

                                    ' CREATEPARMFILES is forced to "1" in both the copy and the
                                    ' caller's definition, whatever the file holds.
                                    If strParmName = "CREATEPARMFILES" Then
                                        RefParmeter.Value = "1"
                                        targetParameter.Value = "1"
                                    End If

                                    ' While reading a parameter file, the node is compared with
                                    ' the new value and marked. Otherwise the value is stored in
                                    ' the node's Tag as the original that later comparisons use,
                                    ' in the tree chosen by enuCheckCompatibility.
                                    If isHiddenParameter = False Then
                                        If g_blnReadingParameterFile = True Then
                                            UpdateParameterTree(targetParameter, targetParameter.Value.ToString)
                                        Else
                                            AssignOriginalValuesIntoTreeNode(targetParameter, enuCheckCompatibility)
                                        End If
                                    End If

                                End If
                            Else
                                Me.GetNextLine()
                            End If

                            ' targetParameter is not reset between passes, so annotation lines
                            ' attach to the most recently loaded parameter even after skipped
                            ' lines. The text after the first "#" loses its first 9 characters: "#
                            ' Source: Census" splits to " Source: Census" and becomes "Census".
                            ' Source keeps trailing spaces, SourceENG is trimmed, and text after a
                            ' second "#" is dropped by the split.
                            If IsNothing(targetParameter) = False AndAlso IsNothing(Me.CurrentLine) = False AndAlso Me.CurrentLine.Trim.StartsWith("# Source: ") Then

                                targetParameter.Source = Me.CurrentLine.Split("#")(1).Remove(0, 9)
                                targetParameter.SourceENG = Me.CurrentLine.Split("#")(1).Remove(0, 9).Trim
                                Me.GetNextLine()
                            End If

                            ' The French line is told apart only by the space before the colon. "
                            ' Source :" is also 9 characters, so Remove(0, 9) leaves the text with
                            ' a leading space, which Trim removes.
                            If IsNothing(targetParameter) = False AndAlso IsNothing(Me.CurrentLine) = False AndAlso Me.CurrentLine.Trim.StartsWith("# Source : ") Then

                                targetParameter.SourceFRE = Me.CurrentLine.Split("#")(1).Remove(0, 9).Trim
                                Me.GetNextLine()
                            Else
                                ' When the line at this point again starts with "# Source: ", the
                                ' English source is reused as the French one. That line is not
                                ' consumed here.
                                If IsNothing(targetParameter) = False AndAlso IsNothing(Me.CurrentLine) = False AndAlso Me.CurrentLine.Trim.StartsWith("# Source: ") Then

                                    targetParameter.SourceFRE = targetParameter.SourceENG

                                End If
                            End If

                            ' " Update: " is likewise 9 characters long, so Remove(0, 9) leaves
                            ' only the update text.
                            If IsNothing(targetParameter) = False AndAlso IsNothing(Me.CurrentLine) = False AndAlso Me.CurrentLine.Trim.StartsWith("# Update: ") Then

                                targetParameter.Update = Me.CurrentLine.Split("#")(1).Remove(0, 9).Trim
                                Me.GetNextLine()

                            End If

                            ' Apply New Format
                            If (g_blnEnableFormatCheckOnLoadingSim = True And strFilePath = g_strSPSDPath) Or _
                                (strFilePath <> g_strSPSDPath And Not IsNothing(Me.CurrentLine) AndAlso _
                                Me.CurrentLine.Trim = "") Then

                                ' For a file in g_strSPSDPath, formatting runs only when
                                ' g_blnEnableFormatCheckOnLoadingSim is True. For a file
                                ' elsewhere, it runs whenever the current line is blank. And and
                                ' AndAlso are evaluated left to right, so a Nothing line ends the
                                ' test before Trim is called.
                                If IsNothing(targetParameter) = False Then

                                    ' prevParameterName limits formatting to once per parameter,
                                    ' so a further blank line after the same parameter does not
                                    ' validate or format it again.
                                    If prevParameterName <> targetParameter.Name Then

                                        ' Recorded before validation and formatting, so the change
                                        ' check after this block compares the file value with the
                                        ' formatted one.
                                        firstPrevParameterValue = targetParameter.Value

                                        ' A failed validation does not stop formatting. Both
                                        ' branches apply the same formatting; the failing branch
                                        ' only records the message first.
                                        If ParameterValidator.ValidateParameter(targetParameter) = False Then
                                            ' InStr returns 0 when the text is absent, so each
                                            ' distinct header and message pair is added once, on
                                            ' its own line.
                                            If InStr(formatter_error_message, _
                                                validator.ErrorMessageHeader & " - " & _
                                                validator.ErrorMessage) <= 0 Then

                                                formatter_error_message = formatter_error_message & _
                                                    validator.ErrorMessageHeader & " - " & _
                                                    validator.ErrorMessage & ControlChars.NewLine
                                            End If
                                            prevParameterName = targetParameter.Name

                                            ' Only string scalars and non-flag DOUBLE scalars are
                                            ' reformatted. INTEGER and flag scalars keep the value
                                            ' read.
                                            If targetParameter.ParmType = g_enuParmType.scalar Then
                                                If targetParameter.DataType = "string" Then
                                                    strTempParmValue = ParameterFormatterOne.FormatString(targetParameter)
                                                    targetParameter.Value = strTempParmValue
                                                Else
                                                    If targetParameter.IsFlag <> "true" Then
                                                        If targetParameter.DataType.Trim().ToUpper() = "DOUBLE" Then
                                                            ' Width0 and Prec0 come as text from the definition.
                                                            ' Integer.Parse throws on a non-numeric one, which
                                                            ' ends the whole load in the Catch below with False
                                                            ' returned.
                                                            strTempParmValue = ParameterFormatterOne.FormatDouble("DOUBLE", targetParameter.Value, Integer.Parse(targetParameter.Width0), Integer.Parse(targetParameter.Prec0))
                                                            targetParameter.Value = strTempParmValue
                                                        ElseIf targetParameter.DataType.Trim().ToUpper() = "INTEGER" Then
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                ' Other parameter types go to the formatter for
                                                ' their shape. A type not listed keeps its value.
                                                Select Case targetParameter.ParmType
                                                    Case g_enuParmType.lookup_slope
                                                        targetParameter.Value = ParameterFormatterOne.FormatLookupSlope(targetParameter)
                                                    Case g_enuParmType.lookup_xy
                                                        targetParameter.Value = ParameterFormatterOne.FormatLookupXY(targetParameter)
                                                    Case g_enuParmType.table
                                                        targetParameter.Value = ParameterFormatterOne.FormatTable(targetParameter)
                                                    Case g_enuParmType.vector
                                                        targetParameter.Value = ParameterFormatterOne.FormatVector(targetParameter)
                                                End Select
                                            End If
                                        Else

                                            ' Same formatting as the failed-validation branch
                                            ' above.
                                            If targetParameter.ParmType = g_enuParmType.scalar Then
                                                If targetParameter.DataType = "string" Then
                                                    strTempParmValue = ParameterFormatterOne.FormatString(targetParameter)
                                                    targetParameter.Value = strTempParmValue
                                                Else
                                                    If targetParameter.IsFlag <> "true" Then
                                                        If targetParameter.DataType.Trim().ToUpper() = "DOUBLE" Then
                                                            strTempParmValue = ParameterFormatterOne.FormatDouble("DOUBLE", targetParameter.Value, Integer.Parse(targetParameter.Width0), Integer.Parse(targetParameter.Prec0))
                                                            targetParameter.Value = strTempParmValue
                                                        ElseIf targetParameter.DataType.Trim().ToUpper() = "INTEGER" Then
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                Select Case targetParameter.ParmType
                                                    Case g_enuParmType.lookup_slope
                                                        targetParameter.Value = ParameterFormatterOne.FormatLookupSlope(targetParameter)
                                                    Case g_enuParmType.lookup_xy
                                                        targetParameter.Value = ParameterFormatterOne.FormatLookupXY(targetParameter)
                                                    Case g_enuParmType.table
                                                        targetParameter.Value = ParameterFormatterOne.FormatTable(targetParameter)
                                                    Case g_enuParmType.vector
                                                        targetParameter.Value = ParameterFormatterOne.FormatVector(targetParameter)
                                                End Select
                                            End If
                                        End If

                                        prevParameterName = targetParameter.Name
                                    End If
                                End If

                                If IsNothing(targetParameter) = False Then
                                    ' Values are compared trimmed, so formatting that only adds
                                    ' padding is not reported. A changed parameter is listed as
                                    ' Name(Category), comma-separated, and the InStr check keeps
                                    ' an entry already in the list from being added again.
                                    If firstPrevParameterValue.Trim <> targetParameter.Value.Trim Then

                                        If parameter_format_change = "" Then
                                            parameter_format_change = targetParameter.Name & "(" & targetParameter.Category.ToString & ")"
                                        Else
                                            If InStr(parameter_format_change, targetParameter.Name & "(" & targetParameter.Category.ToString & ")") <= 0 Then
                                                parameter_format_change = parameter_format_change & _
                                                    ", " & targetParameter.Name & "(" & targetParameter.Category.ToString & ")"
                                            End If
                                        End If

                                    End If

                                    ' Display Status Bar
                                    g_intSaveParameterFormatcounter = intParmFileLinePos
                                    If overwriting = True Then
                                        If is_new_simulation = True Then
                                            g_ProgressInfo.DisplayProgress("Formatting the Simulation", (g_intSaveParameterFormatcounter / g_intSaveParameterFormatTotal) * 40 + 10, 100)
                                        Else
                                            g_ProgressInfo.DisplayProgress("Formatting the Simulation", (g_intSaveParameterFormatcounter / g_intSaveParameterFormatTotal) * 100 / 2 + 50, 100)
                                        End If
                                    End If


                                    ' Every pass that reaches this point updates the tree with the
                                    ' value after formatting, so the node's asterisk reflects the
                                    ' formatted value rather than the raw one.
                                    UpdateParameterTree(targetParameter, targetParameter.Value.ToString)
                                End If

                            End If

                        End While

                        ' The shared buffer is dropped once parsing ends.
                        ' GetScalarParameterValueFromFile builds its own afresh.
                        strcolBufferParmFile.Clear()
                        strcolBufferParmFile = Nothing

                        ' The version parameter of the chosen category decides acceptance. It must
                        ' exist, and a numeric value must equal strVersion as a number: CPRVER
                        ' "16" matches strVersion "16.0", while "15.2" does not. A non-numeric
                        ' value passes.
                        If compatibility_check = True Then
                            If enuCheckCompatibility <> g_enuParameterCategory.Unknown Then
                                Select Case enuCheckCompatibility
                                    Case g_enuParameterCategory.ControlParameter
                                        targetParameter = selectedParamCollection.Item("CPRVER")
                                        ' On a control-parameter mismatch, the file's CPRVER is
                                        ' recorded in g_strPrevSPSMVersion before the read copies
                                        ' are discarded.
                                        If IsNothing(targetParameter) = True OrElse ((CultureSettings.MyIsNumeric(targetParameter.Value) = True AndAlso CultureSettings.MyCdbl(targetParameter.Value) <> CultureSettings.MyCdbl(strVersion))) Then
                                            If IsNothing(targetParameter) = False Then
                                                g_strPrevSPSMVersion = selectedParamCollection.Item("CPRVER").Value
                                            End If
                                            selectedParamCollection = Nothing

                                        Else
                                            ' Clear empties the collection object the caller
                                            ' passed in, so any other reference to it sees it
                                            ' empty. The ByRef parameter then points the caller at
                                            ' the newly read collection.
                                            colParamCollection.Clear()
                                            colParamCollection = selectedParamCollection

                                            returnValue = True
                                        End If
                                    Case g_enuParameterCategory.AdjustmentParameter

                                        targetParameter = selectedParamCollection.Item("APRVER")
                                        ' Adjustment files follow the same rule with APRVER.
                                        If IsNothing(targetParameter) = True OrElse (CultureSettings.MyIsNumeric(targetParameter.Value) = True AndAlso CultureSettings.MyCdbl(targetParameter.Value) <> CultureSettings.MyCdbl(strVersion)) Then
                                            selectedParamCollection = Nothing
                                        Else
                                            colParamCollection.Clear()
                                            colParamCollection = selectedParamCollection

                                            returnValue = True
                                        End If
                                    Case g_enuParameterCategory.VariantTaxTransferParameter, g_enuParameterCategory.BaseTaxTransferParameter
                                        ' Base and variant tax-transfer files share the MPRVER
                                        ' check.
                                        targetParameter = selectedParamCollection.Item("MPRVER")
                                        If IsNothing(targetParameter) = True OrElse (CultureSettings.MyIsNumeric(targetParameter.Value) = True AndAlso CultureSettings.MyCdbl(targetParameter.Value) <> CultureSettings.MyCdbl(strVersion)) Then
                                            selectedParamCollection = Nothing
                                        Else
                                            colParamCollection.Clear()
                                            colParamCollection = selectedParamCollection

                                            returnValue = True
                                        End If
                                End Select
                            End If
                        Else
                            ' Without the version check, only values are copied into the caller's
                            ' existing definitions by name. Rows, sources and other fields there
                            ' stay as they were. Names the configuration marks hidden are skipped,
                            ' whatever g_blnReadingParameterFile is.
                            For Each refParam As Parameter In selectedParamCollection
                                If configReader.IsParameterHidden(refParam.Name) = False Then
                                    colParamCollection.Item(refParam.Name).Value = selectedParamCollection.Item(refParam.Name).Value
                                End If
                            Next

                            returnValue = True
                        End If
                    Else
                        Me.CloseFile()
                        Exit Try
                    End If
                End If

                ' Assigned even when empty, so a load without validation failures clears the text
                ' left by an earlier load.
                m_ParameterReadFileErrors = formatter_error_message

                ' Lists the parameters whose trimmed value formatting changed, so the user sees
                ' them before saving.
                If parameter_format_change <> "" Then
                    System.Windows.Forms.MessageBox.Show(parameter_format_change, "Changed Parameters due to Formatting")
                End If

            Catch ex As Exception
                ' Errors are shown to the user and not rethrown. The method then returns whatever
                ' returnValue held, which is False unless one of the final branches had already
                ' set it.
                Dim msg As String
                msg = ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace
                MessageBox.Show(msg, g_strRuntimeErrormsg)
            End Try

            Return returnValue

        End Function

        ''' <summary>
        ''' Stores a parameter's value in the Tag of its node in the tree for the given category,
        ''' where UpdateParameterTree later treats it as the original value. Each search starts at
        ''' the tree's first root node. A category outside the four listed, or a name that is not
        ''' found, leaves the tree unchanged, and any exception is ignored.
        ''' </summary>
        Public Sub AssignOriginalValuesIntoTreeNode(ByVal Parm As Parameter, ByVal ParameterCategory As g_enuParameterCategory)

            Dim targetNode As TreeNode
            Try
                Select Case ParameterCategory
                    Case g_enuParameterCategory.AdjustmentParameter
                        targetNode = g_frmMDI.FindTreeNode(g_frmMDI.treAdjParams.Nodes(0), Parm.Name)
                    Case g_enuParameterCategory.ControlParameter
                        targetNode = g_frmMDI.FindTreeNode(g_frmMDI.treCtlParams.Nodes(0), Parm.Name)
                    Case g_enuParameterCategory.BaseTaxTransferParameter
                        targetNode = g_frmMDI.FindTreeNode(g_frmMDI.treBTTParams.Nodes(0), Parm.Name)
                    Case g_enuParameterCategory.VariantTaxTransferParameter
                        targetNode = g_frmMDI.FindTreeNode(g_frmMDI.treVTTParams.Nodes(0), Parm.Name)
                End Select

                If IsNothing(targetNode) = False Then
                    targetNode.Tag = Parm.Value
                End If

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Marks a parameter's tree node with an asterisk when the new value differs from the
        ''' original in the node's Tag, removes the mark when they match, and returns whether they
        ''' differ. Every call that gets past the comparison sets m_blnUnsavedChanges, whether or
        ''' not the value changed. Errors are shown in a message box and return False.
        ''' </summary>
        Public Shared Function UpdateParameterTree(ByVal NewParameter As Parameter, ByVal NewParameterValue As String) As Boolean

            Dim ParentNode As TreeNode
            Dim pnlList As System.Windows.Forms.TreeView
            Dim pblnValueChange As Boolean
            Dim returnValue As Boolean
            Dim OriginalParameterValue As String
            Dim NodeParameterValue As String
            Dim OriginalParameterValueTrimChars As String

            Try

                ' The tree is chosen by the parameter's own Category. The search starts at its
                ' first root node.
                pnlList = g_frmMDI.GetTreeView(NewParameter.Category)
                ParentNode = g_frmMDI.FindTreeNode(pnlList.Nodes(0), NewParameter.Name)

                ' Only spaces, carriage returns, line feeds and tabs are trimmed from both ends.
                ' For example, "12.5" followed by CrLf and " 12.5" compare equal, so the asterisk
                ' is removed.
                OriginalParameterValueTrimChars = " " & ControlChars.CrLf & ControlChars.Tab & ControlChars.NewLine
                OriginalParameterValue = NewParameterValue.TrimEnd(OriginalParameterValueTrimChars.ToCharArray)
                OriginalParameterValue = OriginalParameterValue.TrimStart(OriginalParameterValueTrimChars.ToCharArray)

                If IsNothing(ParentNode) = False AndAlso IsNothing(ParentNode.Tag) = False Then
                    ' With Option Strict Off, this is a late-bound call on the Object Tag, so it
                    ' works when Tag holds a String such as the one
                    ' AssignOriginalValuesIntoTreeNode stores. A missing node or Tag compares
                    ' against "".
                    NodeParameterValue = ParentNode.Tag.TrimEnd(OriginalParameterValueTrimChars.ToCharArray)
                    NodeParameterValue = NodeParameterValue.TrimStart(OriginalParameterValueTrimChars.ToCharArray)
                Else
                    NodeParameterValue = ""

                End If

                ' A node with no stored original differs from any non-empty value, so it gets the
                ' asterisk.
                If IsNothing(ParentNode) = False AndAlso IsNothing(NewParameterValue) = False AndAlso OriginalParameterValue <> NodeParameterValue Then
                    g_frmMDI.AppendNodeAsterisk(ParentNode)
                    pblnValueChange = True
                Else
                    ' Also reached when no node was found, in which case Nothing is passed.
                    g_frmMDI.UnappendNodeAsterisk(ParentNode)
                    pblnValueChange = False
                End If

                g_frmMDI.m_blnUnsavedChanges = True

                returnValue = pblnValueChange

            Catch ex As Exception
                Dim msg As String
                msg = ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace
                MessageBox.Show(msg, g_strRuntimeErrormsg)

            End Try

            Return returnValue

        End Function

        ''' <summary>
        ''' Returns the value GetValue reads for one named parameter, treated as a scalar, with no
        ''' definitions, renaming or formatting involved. The name must match exactly, case
        ''' included, and the first match wins. A file without the name gives "", and an exception
        ''' gives Nothing after a message box.
        ''' </summary>
        Public Shared Function GetScalarParameterValueFromFile(ByVal strFilePath As String, ByVal strFileName As String, ByVal strParameterName As String) As String

            ' The caller's buffer flag is saved so that every exit below, the Catch included, can
            ' put it back.
            Dim prevBlnBufferFlag As Boolean = m_blnBufferFlag

            Try

                ' fill string collection
                CurrentLine = ""
                ' Folder and name are always joined with a backslash. The new buffer replaces
                ' whatever strcolBufferParmFile held, since that buffer is shared.
                OpenFile(strFilePath & "\" & strFileName)
                ReadNextLine()
                strcolBufferParmFile = New StringCollection
                While Not IsNothing(CurrentLine)
                    strcolBufferParmFile.Add(CurrentLine)
                    ReadNextLine()
                End While
                CloseFile()

                intParmFileLinePos = 0

                prevBlnBufferFlag = m_blnBufferFlag
                m_blnBufferFlag = True
                GetNextLine()
                While Not IsNothing(CurrentLine)

                    If IsParameter() Then
                        Dim strParmName As String = GetName()

                        If strParmName = strParameterName Then
                            Dim retParameter As Parameter

                            retParameter = New Parameter
                            retParameter.Name = strParmName
                            retParameter.ParmType = g_enuParmType.scalar
                            ' The return value of GetValue is used here.
                            ' LoadParameterValuesFromFileV2 calls GetValue only for its effect on
                            ' the parameter.
                            retParameter.Value = GetValue(strParmName, retParameter)

                            CloseFile()
                            ' The flag is restored on this early return, after the loop and in the
                            ' Catch alike.
                            m_blnBufferFlag = prevBlnBufferFlag

                            GetScalarParameterValueFromFile = retParameter.Value
                            Exit Function
                        End If
                    End If
                    GetNextLine()
                End While

                CloseFile()
                m_blnBufferFlag = prevBlnBufferFlag

                Return ""

            Catch ex As Exception
                m_blnBufferFlag = prevBlnBufferFlag
                Dim msg As String
                msg = ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace
                MessageBox.Show(msg, g_strRuntimeErrormsg)

            End Try

        End Function

        ''' <summary>
        ''' Builds Parameter definitions for one category from an XML element and every sibling
        ''' after it, keyed by the name attribute, after emptying colParams. GetAttribute gives an
        ''' empty string for a missing attribute, and each default value starts empty. An error is
        ''' shown in a message box and leaves the parameters added so far.
        ''' </summary>
        Private Sub CreateParameterCollection(ByVal objXMLParameterElement As XmlElement, ByVal colParams As ParameterCollection, ByVal strCategory As String)

            Dim currentParameter As Parameter

            Try

                'Clears collection if not empty...
                If colParams.Count > 0 Then colParams.Clear()

                ' The loop ends when NextSibling gives Nothing after the last sibling. With Option
                ' Strict Off, each sibling XmlNode is converted to XmlElement at run time, so the
                ' siblings are expected to be elements.
                While Not IsNothing(objXMLParameterElement)

                    'Creates new parameter object at each loop.
                    currentParameter = New Parameter( _
                          objXMLParameterElement.GetAttribute("name"), _
                          objXMLParameterElement.GetAttribute("label"), _
                          objXMLParameterElement.GetAttribute("parmtype"), _
                          objXMLParameterElement.GetAttribute("datatype"), _
                          objXMLParameterElement.GetAttribute("max"), _
                          objXMLParameterElement.GetAttribute("cols"), _
                          objXMLParameterElement.GetAttribute("is_fixed"), _
                          objXMLParameterElement.GetAttribute("is_flag"), _
                          objXMLParameterElement.GetAttribute("is_fraction"), _
                          objXMLParameterElement.GetAttribute("is_nochanges"), _
                          objXMLParameterElement.GetAttribute("is_option"), _
                          objXMLParameterElement.GetAttribute("width0"), _
                          objXMLParameterElement.GetAttribute("prec0"), _
                          objXMLParameterElement.GetAttribute("width1"), _
                          objXMLParameterElement.GetAttribute("prec1"), _
                          objXMLParameterElement.GetAttribute("width2"), _
                          objXMLParameterElement.GetAttribute("prec2"), _
                          "", _
                          strCategory, _
                          objXMLParameterElement.GetAttribute("rowclass"), _
                          objXMLParameterElement.GetAttribute("colclass"))

                    currentParameter.DefaultValue = ""

                    ' A vector that names a row class is stored as a one-column table whose column
                    ' class is "snkids", so later code, the formatter included, handles it as a
                    ' table.
                    If currentParameter.ParmType = g_enuParmType.vector And _
                        currentParameter.RowClass <> "" Then

                        With currentParameter
                            .ParmType = g_enuParmType.table
                            .Cols = 1
                            .ColumnClass = "snkids"
                        End With
                    End If

                    colParams.Add(objXMLParameterElement.GetAttribute("name"), currentParameter)

                    'Sets the current xml element to the next sibling element.
                    objXMLParameterElement = objXMLParameterElement.NextSibling

                End While

            Catch ex As Exception
                Dim msg As String
                msg = ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace
                MessageBox.Show(msg, g_strRuntimeErrormsg)

            End Try

        End Sub

    End Class


End Module
