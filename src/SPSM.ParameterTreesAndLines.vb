' Builds Windows Forms tree views of simulation parameters from an XML metadata document, parses
' parameter values from text lines, and saves parameter collections back to a file.
' CreateParameterTrees picks four hierarchy elements (control, adjustment, base and variant tax)
' and hands each to the recursive AddParameterChildNodes, which can append labels looked up in a
' flat list of parameter descriptions. Reading shares state across shared members: m_sr,
' currentLine, the buffer flag, the buffered line collection and its position. GetNextLine
' advances currentLine, and GetValue and GetParameter consume lines from it, always leaving the
' first unconsumed line in currentLine for the caller. SaveParametersToFile finds the hierarchy
' for a category and writes values in metadata order through WriteChildNodes.
Imports System.IO
Imports System.Xml
Imports System.Runtime.InteropServices
Imports System.Text

Partial Module SPSM
    'COMMENTS:      Begin with    # only
    'Class for reading parameters from file
    Partial Public Class ParameterReader

        ''' <summary>
        ''' The first child of each hierarchy element becomes the root node, and the root's own
        ''' first child starts the sibling chain passed to the recursive builder. Trees are built in
        ''' a fixed order: control, adjustment, base, variant. If one step throws, the Catch ends
        ''' the method, so trees already built are new and later ones keep whatever they held
        ''' before.
        ''' </summary>
        Private Sub CreateParameterTrees()
            Try
                'checks to see if exists
                If IsNothing(objMySimulation) Then Return
                Dim xmlDoc As XmlDocument
                xmlDoc = objMySimulation.ParameterMetaData
                Dim xmlElem As XmlElement
                Dim strText As String
                ' GetElementsByTagName searches all descendants and Item(0) takes the first match.
                ' If the tag is absent, Item(0) is Nothing and the next line throws, which lands
                ' in the Catch below.
                xmlElem = CType(xmlDoc.DocumentElement.GetElementsByTagName("control_hierarchy").Item(0), XmlElement)
                ' The first child must be an element; a text or comment node there makes the cast
                ' fail.
                xmlElem = CType(xmlElem.ChildNodes.Item(0), XmlElement)
                ' Root labels get a leading space. For example, name "CTL" with label "Controls"
                ' gives " CTL Controls", and an empty label gives " CTL".
                If xmlElem.GetAttribute("label").Length > 0 Then
                    strText = " " & xmlElem.GetAttribute("name") & " " & xmlElem.GetAttribute("label")
                Else
                    strText = " " & xmlElem.GetAttribute("name")
                End If
                objMySimulation.ControlParameterTree = Nothing
                objMySimulation.ControlParameterTree = New System.Windows.Forms.TreeNode(strText)
                ' Moves from the root to its first child so the root is not added to the tree a
                ' second time.
                xmlElem = CType(xmlElem.ChildNodes.Item(0), XmlElement)
                Dim xmlDescriptionsElem As XmlElement
                xmlDescriptionsElem = CType(objMySimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("control_parameters").Item(0), XmlElement)
                ' Passes the first child of the parameters element as the start of the description
                ' list. If that element has no children, this is Nothing and the three-argument
                ' overload falls back to names and labels only.
                xmlDescriptionsElem = CType(xmlDescriptionsElem.ChildNodes.Item(0), XmlElement)
                AddParameterChildNodes(xmlElem, objMySimulation.ControlParameterTree, xmlDescriptionsElem)

                xmlElem = CType(xmlDoc.DocumentElement.GetElementsByTagName("adjustment_hierarchy").Item(0), XmlElement)
                xmlElem = CType(xmlElem.ChildNodes.Item(0), XmlElement)
                If xmlElem.GetAttribute("label").Length > 0 Then
                    strText = " " & xmlElem.GetAttribute("name") & " " & xmlElem.GetAttribute("label")
                Else
                    strText = " " & xmlElem.GetAttribute("name")
                End If
                objMySimulation.AdjustmentParameterTree = Nothing
                objMySimulation.AdjustmentParameterTree = New System.Windows.Forms.TreeNode(strText)
                xmlElem = CType(xmlElem.ChildNodes.Item(0), XmlElement)
                xmlDescriptionsElem = CType(objMySimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("adjustment_parameters").Item(0), XmlElement)
                xmlDescriptionsElem = CType(xmlDescriptionsElem.ChildNodes.Item(0), XmlElement)
                AddParameterChildNodes(xmlElem, objMySimulation.AdjustmentParameterTree, xmlDescriptionsElem)

                ' Only a method value of 3 selects the alternate model; any other value selects
                ' the standard one.
                If g_intBASMETH = 3 Then
                    xmlElem = CType(xmlDoc.DocumentElement.GetElementsByTagName("alternate_model_hierarchy").Item(0), XmlElement)
                Else
                    xmlElem = CType(xmlDoc.DocumentElement.GetElementsByTagName("standard_model_hierarchy").Item(0), XmlElement)
                End If
                xmlElem = CType(xmlElem.ChildNodes.Item(0), XmlElement)
                If xmlElem.GetAttribute("label").Length > 0 Then
                    strText = " " & xmlElem.GetAttribute("name") & " " & xmlElem.GetAttribute("label")
                Else
                    strText = " " & xmlElem.GetAttribute("name")
                End If
                objMySimulation.BaseTaxParameterTree = Nothing
                objMySimulation.BaseTaxParameterTree = New System.Windows.Forms.TreeNode(strText)
                xmlElem = CType(xmlElem.ChildNodes.Item(0), XmlElement)
                If g_intBASMETH = 3 Then
                    xmlDescriptionsElem = CType(objMySimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("alternate_model_parameters").Item(0), XmlElement)
                Else
                    xmlDescriptionsElem = CType(objMySimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("standard_model_parameters").Item(0), XmlElement)
                End If
                xmlDescriptionsElem = CType(xmlDescriptionsElem.ChildNodes.Item(0), XmlElement)
                AddParameterChildNodes(xmlElem, objMySimulation.BaseTaxParameterTree, xmlDescriptionsElem)


                ' Same steps as the base tree but keyed on g_intVARMETH, so both trees may come
                ' from the same hierarchy while staying separate TreeNode instances.
                If g_intVARMETH = 3 Then
                    xmlElem = CType(xmlDoc.DocumentElement.GetElementsByTagName("alternate_model_hierarchy").Item(0), XmlElement)
                Else
                    xmlElem = CType(xmlDoc.DocumentElement.GetElementsByTagName("standard_model_hierarchy").Item(0), XmlElement)
                End If
                xmlElem = CType(xmlElem.ChildNodes.Item(0), XmlElement)
                If xmlElem.GetAttribute("label").Length > 0 Then
                    strText = " " & xmlElem.GetAttribute("name") & " " & xmlElem.GetAttribute("label")
                Else
                    strText = " " & xmlElem.GetAttribute("name")
                End If
                objMySimulation.VarTaxParameterTree = Nothing
                objMySimulation.VarTaxParameterTree = New System.Windows.Forms.TreeNode(strText)
                xmlElem = CType(xmlElem.ChildNodes.Item(0), XmlElement)
                If g_intVARMETH = 3 Then
                    xmlDescriptionsElem = CType(objMySimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("alternate_model_parameters").Item(0), XmlElement)
                Else
                    xmlDescriptionsElem = CType(objMySimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("standard_model_parameters").Item(0), XmlElement)
                End If
                xmlDescriptionsElem = CType(xmlDescriptionsElem.ChildNodes.Item(0), XmlElement)
                AddParameterChildNodes(xmlElem, objMySimulation.VarTaxParameterTree, xmlDescriptionsElem)
            Catch ex As Exception
                ' The error is shown and not rethrown, so a caller cannot tell from the return
                ' that any tree was left unbuilt.
                MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
            End Try

        End Sub

        ''' <summary>
        ''' Walks one sibling chain depth first, adding a node for each element in document order
        ''' and recursing into its first child. Each recursion level has its own Try, so an error
        ''' stops only the chain at the level where the exception is raised.
        ''' </summary>
        Private Overloads Sub AddParameterChildNodes(ByVal objXMLElement As XmlElement, ByVal objParentNode As TreeNode)
            Try
                Dim strName As String, objNewNode As TreeNode
                While IsNothing(objXMLElement) = False
                    If objXMLElement.GetAttribute("label").Length > 0 Then
                        strName = objXMLElement.GetAttribute("name") & " " & objXMLElement.GetAttribute("label")
                    Else
                        strName = objXMLElement.GetAttribute("name")
                    End If
                    ' Only elements named "item" get no leading space. For example, a group named
                    ' "A1" shows " A1", while an item named "A1" shows "A1".
                    If objXMLElement.Name <> "item" Then strName = " " & strName
                    objNewNode = New System.Windows.Forms.TreeNode(strName)
                    objParentNode.Nodes.Add(objNewNode)
                    ' The first child must be an element; a text child fails the cast here, inside
                    ' this level's Try, and the rest of this sibling chain is skipped.
                    If objXMLElement.HasChildNodes Then
                        AddParameterChildNodes(CType(objXMLElement.ChildNodes.Item(0), XmlElement), objNewNode)
                    End If
                    ' NextSibling is Nothing after the last sibling, which ends the loop.
                    objXMLElement = CType(objXMLElement.NextSibling, XmlElement)
                End While
            Catch ex As Exception
                MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
            End Try

        End Sub

        ''' <summary>
        ''' Same walk as the two-argument overload, with an optional description suffix on each
        ''' node. A Nothing description list delegates entirely to the plain overload.
        ''' </summary>
        Private Overloads Sub AddParameterChildNodes(ByVal objXMLElement As XmlElement, ByVal objParentNode As TreeNode, ByVal xmlParmDescriptions As XmlElement)
            If IsNothing(xmlParmDescriptions) Then
                AddParameterChildNodes(objXMLElement, objParentNode)
                Return
            End If
            Try
                Dim strName As String, objNewNode As TreeNode
                While Not IsNothing(objXMLElement)
                    If objXMLElement.GetAttribute("label").Length > 0 Then
                        strName = objXMLElement.GetAttribute("name") & " " & objXMLElement.GetAttribute("label")
                    Else
                        strName = objXMLElement.GetAttribute("name")
                    End If
                    If objXMLElement.Name <> "item" Then strName = " " & strName
                    ' For every node, the whole description list is scanned from its start, and
                    ' the first element with the same name wins; later duplicates are ignored. For
                    ' example, item "TR1" with a matching description labelled "Top rate" shows
                    ' "TR1 - Top rate". A match with an empty label adds no suffix.
                    If g_blnIncludeDescriptionsInTree = True Then
                        Dim strDesc As String = ""
                        Dim xmlParmDescElem As XmlElement
                        xmlParmDescElem = xmlParmDescriptions
                        While IsNothing(xmlParmDescElem) = False
                            If xmlParmDescElem.GetAttribute("name") = objXMLElement.GetAttribute("name") Then
                                strDesc = xmlParmDescElem.GetAttribute("label")
                                Exit While
                            End If
                            xmlParmDescElem = CType(xmlParmDescElem.NextSibling, XmlElement)
                        End While
                        If strDesc <> "" Then strName = strName & " - " & strDesc
                    End If
                    objNewNode = New System.Windows.Forms.TreeNode(strName)
                    objParentNode.Nodes.Add(objNewNode)
                    If objXMLElement.HasChildNodes Then
                        ' The same start of the description list is passed down, so every depth
                        ' searches one flat list rather than a nested one.
                        AddParameterChildNodes(CType(objXMLElement.ChildNodes.Item(0), XmlElement), objNewNode, xmlParmDescriptions)
                    End If
                    objXMLElement = CType(objXMLElement.NextSibling, XmlElement)
                End While
            Catch ex As Exception
                MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
            End Try

            'Label File Related Functions
        End Sub
        ''' <summary>
        ''' ISO-8859-1 maps each byte to one character. The reader is held in the shared m_sr, so
        ''' call CloseFile before opening another file.
        ''' </summary>
        Private Shared Sub OpenFile(ByVal strFullFileName As String)
            m_sr = New StreamReader(strFullFileName, System.Text.Encoding.GetEncoding("ISO8859-1"))
        End Sub
        'flags that it's finished reading a file
        Private Shared Sub CloseFile()
            ' Reading from the file after this fails until OpenFile is called again.
            m_sr.Close()
        End Sub

        ''' <summary>
        ''' A line counts as a parameter only if it has at least four characters, an uppercase first
        ''' character and letters or digits in positions two and three. For example, "TAXR 10"
        ''' passes, while "TAX" (too short) and "# Source" do not.
        ''' </summary>
        Private Shared Function IsParameter() As Boolean
            If IsNothing(CurrentLine) = False Then
                If CurrentLine.Length > 3 Then
                    'checks first 3 characters to see if they are upper, letter and digit
                    If Char.IsUpper(CurrentLine(0)) AndAlso Char.IsLetterOrDigit(CurrentLine(1)) AndAlso _
                    Char.IsLetterOrDigit(CurrentLine(2)) Then Return True
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' Only a line starting with "##" is a header; a single "#" comment line is not.
        ''' </summary>
        Private Shared Function IsHeader() As Boolean
            If IsNothing(CurrentLine) = False Then
                If CurrentLine.StartsWith("##") Then Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' ReadLine returns Nothing at end of stream, which the parsing loops treat as end of
        ''' input.
        ''' </summary>
        Private Shared Function ReadNextLine() As String
            currentLine = m_sr.ReadLine()
            Return currentLine
        End Function
        ''' <summary>
        ''' With the buffer flag set, lines come from the collection at intParmFileLinePos, which
        ''' advances by one per call. Once the position reaches Count (for example, 3 of 3), the
        ''' result is Nothing. The position is not reset here.
        ''' </summary>
        Private Shared Function GetNextLine() As String
            If m_blnBufferFlag = False Then
                currentLine = ReadNextLine()
            Else
                If intParmFileLinePos < strcolBufferParmFile.Count Then
                    currentLine = CStr(strcolBufferParmFile.Item(intParmFileLinePos))
                    intParmFileLinePos = intParmFileLinePos + 1
                Else
                    currentLine = Nothing
                End If
            End If
            Return currentLine
        End Function

        ''' <summary>
        ''' Sets an empty string rather than Nothing, so IsParameter and IsHeader return False, and
        ''' loops that stop only on Nothing keep going.
        ''' </summary>
        Private Shared Sub ClearCurrentLine()
            currentLine = ""
        End Sub

        ''' <summary>
        ''' Returns the first whitespace-separated token; "TAXR 10" gives "TAXR". A line with
        ''' leading whitespace gives an empty first token, and currentLine must not be Nothing.
        ''' </summary>
        Private Shared Function GetName() As String
            Dim strTokens() As String
            'splits line into tokens
            strTokens = currentLine.Split(g_chararrayWhiteSpace)
            Return strTokens(0)
        End Function

        ''' <summary>
        ''' Expects currentLine to start with nametoken and cuts exactly that many characters before
        ''' parsing by ParmType. On any exception, the error is shown and the function returns
        ''' Nothing.
        ''' </summary>
        Private Shared Function GetValue(ByVal nametoken As String, ByVal objNewParameter As Parameter) As String
            Dim strValue As String, c(1) As Char, intCols As Integer, intCol As Integer, intRows As Integer, intRow As Integer
            c(0) = Convert.ToChar(13)
            c(1) = Convert.ToChar(10)
            ' Builds a two-character CR LF string, used to end multi-line scalar values.
            Dim newline As String = New String(c)
            Try
                currentLine = currentLine.Remove(0, nametoken.Length)
                Select Case objNewParameter.ParmType
                    Case g_enuParmType.scalar
                        Select Case nameToken
                            Case "ALGDESC", "XTSPEC", "UVAR", "ASCVARS", "OUTMRSVARS", "INPMRSVARS", "SASVARS", "SELSPEC"
                                ' Keeps only the text before the first '#', trimmed. For example,
                                ' "  a b # note" gives "a b".
                                strValue = currentLine.TrimStart.Split("#"c)(0).Trim
                                If strValue <> "" Then strValue = strValue & newline
                                currentLine = GetNextLine()
                                ' Continuation lines are kept untrimmed, '#' text included.
                                ' Collection stops at the first line that looks like a parameter,
                                ' a '##' header or a source or update note, or at end of input.
                                ' That line stays in currentLine for the caller to parse next.
                                While IsNothing(currentLine) = False AndAlso IsParameter() = False AndAlso IsHeader() = False AndAlso Not currentLine.Trim.StartsWith("# Source") AndAlso Not currentLine.Trim.StartsWith("# Update: ")
                                    strValue = strValue & currentLine & Environment.NewLine
                                    'NOTE DIFFERENCE  - environment newline can be only 1, which is
                                    'confusing when indexing a string
                                    GetNextLine()
                                End While
                                ' TrimEnd strips every trailing CR and LF, and one CR LF is then
                                ' added back if anything remains. So the value is either empty or
                                ' ends in exactly one line break; for example, "a", CR LF, CR LF
                                ' becomes "a" followed by one CR LF.
                                strValue = strValue.TrimEnd(c)
                                If strValue <> "" Then strValue = strValue & newline
                            Case Else
                                ' Other scalars take a single line, with its '#' comment dropped,
                                ' and then advance past it.
                                strValue = currentLine.TrimStart.Split("#"c)(0).Trim
                                GetNextLine()
                        End Select
                    Case g_enuParmType.vector
                        ' The first line holds the row count; non-numeric text makes CInt throw
                        ' into the Catch. Each of the next rows is trimmed and comma-joined,
                        ' without '#' stripping. For example, rows 3 with lines "1", "2", "3"
                        ' gives "1,2,3". A row count of 0 gives "".
                        strValue = CurrentLine.TrimStart.Split("#"c)(0).Trim
                        intRows = CInt(strValue)
                        objNewParameter.Rows = strValue.Trim
                        strValue = ""
                        For intRow = 0 To intRows - 1
                            GetNextLine()
                            currentLine = currentLine.Trim()
                            If strValue.Length = 0 Then
                                strValue = currentLine
                            Else
                                strValue = strValue & "," & currentLine
                            End If
                        Next intRow
                        ' Advances once more so currentLine is the line after the last row.
                        GetNextLine()
                    ' Cols must already be set on the parameter. Each row yields Cols tokens split
                    ' on single spaces; cells are joined with "," and rows with ";". For example,
                    ' 2 rows of "1 2" and "3 4" gives "1,2;3,4". A short row pads with empty
                    ' cells, so "1" with 2 columns gives "1,". Tabs are not separators here.
                    Case g_enuParmType.table, g_enuParmType.lookup_xy, g_enuParmType.lookup_slope
                        strValue = CurrentLine.TrimStart.Split("#"c)(0).Trim
                        intRows = CInt(strValue)
                        intCols = CInt(objNewParameter.Cols)
                        objNewParameter.Rows = strValue.Trim
                        strValue = ""
                        For intRow = 0 To intRows - 1
                            GetNextLine()
                            currentLine = currentLine.Trim()

                            For intCol = 0 To intCols - 1
                                ' The first cell of a row takes no comma because the value is
                                ' either empty or ends with the previous row's ";".
                                If strValue.Length = 0 OrElse strValue.EndsWith(";") Then
                                    strValue = strValue & currentLine.Split(" "c)(0)
                                    ' After removing the token, Trim drops the spaces between
                                    ' cells, so runs of spaces still yield one token per cell.
                                    currentLine = currentLine.Remove(0, currentLine.Split(" "c)(0).Length).Trim

                                Else
                                    strValue = strValue & "," & currentLine.Split(" "c)(0)
                                    currentLine = currentLine.Remove(0, currentLine.split(" "c)(0).Length).Trim
                                End If
                            Next intCol
                            strValue = strValue & ";"

                        Next intRow
                        ' Drops the trailing ";" left after the last row, including those from
                        ' empty trailing rows, so "1,2;3,4;" becomes "1,2;3,4".
                        strValue = strValue.TrimEnd(";"c)
                        GetNextLine()
                End Select
                Return strValue
            Catch ex As Exception
                MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
            End Try
        End Function

        ''' <summary>
        ''' Parses exactly like GetValue but returns a new Parameter carrying Rows, Cols and Value,
        ''' while also writing Rows onto objNewParameter. On error, the message is shown and the
        ''' result is Nothing.
        ''' </summary>
        Private Shared Function GetParameter(ByVal nametoken As String, ByVal objNewParameter As Parameter) As Parameter
            Dim strValue As String, c(1) As Char, newParameter As New Parameter, intCols As Integer, intCol As Integer, intRows As Integer, intRow As Integer
            c(0) = Convert.ToChar(13)
            c(1) = Convert.ToChar(10)
            Dim newline As String = New String(c)
            Try
                currentLine = currentLine.Remove(0, nametoken.Length)
                Select Case objNewParameter.ParmType
                    Case g_enuParmType.scalar
                        Select Case nametoken
                            Case "ALGDESC", "XTSPEC", "UVAR", "ASCVARS", "OUTMRSVARS", "INPMRSVARS", "SASVARS", "SELSPEC"
                                strValue = currentLine.TrimStart.Split("#"c)(0).Trim
                                If strValue <> "" Then strValue = strValue & newline
                                currentLine = GetNextLine()
                                While IsNothing(currentLine) = False AndAlso IsParameter() = False AndAlso IsHeader() = False AndAlso Not currentLine.Trim.StartsWith("# Source") AndAlso Not currentLine.Trim.StartsWith("# Update: ")
                                    strValue = strValue & currentLine & Environment.NewLine
                                    'NOTE DIFFERENCE  - environment newline can be only 1, which is
                                    'confusing when indexing a string
                                    GetNextLine()
                                End While
                                strValue = strValue.TrimEnd(c)
                                If strValue <> "" Then strValue = strValue & newline
                            Case Else
                                strValue = currentLine.TrimStart.Split("#"c)(0).Trim
                                GetNextLine()
                        End Select
                    Case g_enuParmType.vector
                        strValue = CurrentLine.TrimStart.Split("#"c)(0).Trim
                        intRows = CInt(strValue)
                        objNewParameter.Rows = strValue.Trim
                        strValue = ""
                        For intRow = 0 To intRows - 1
                            GetNextLine()
                            currentLine = currentLine.Trim()
                            If strValue.Length = 0 Then
                                strValue = currentLine
                            Else
                                strValue = strValue & "," & currentLine
                            End If
                        Next intRow
                        GetNextLine()
                    Case g_enuParmType.table, g_enuParmType.lookup_xy, g_enuParmType.lookup_slope
                        strValue = CurrentLine.TrimStart.Split("#"c)(0).Trim
                        intRows = CInt(strValue)
                        intCols = CInt(objNewParameter.Cols)
                        objNewParameter.Rows = strValue.Trim
                        strValue = ""
                        For intRow = 0 To intRows - 1
                            GetNextLine()
                            currentLine = currentLine.Trim()
                            ' Unlike GetValue, tabs become spaces before splitting, so "1", tab,
                            ' "2" becomes "1,2" instead of one cell that includes the tab.
                            currentLine = currentLine.Replace(vbTab, " ")

                            For intCol = 0 To intCols - 1
                                If strValue.Length = 0 OrElse strValue.EndsWith(";") Then
                                    strValue = strValue & currentLine.Split(" "c)(0)
                                    currentLine = currentLine.Remove(0, currentLine.Split(" "c)(0).Length).Trim
                                Else
                                    strValue = strValue & "," & currentLine.Split(" "c)(0)
                                    currentLine = currentLine.Remove(0, currentLine.split(" "c)(0).Length).Trim
                                End If
                            Next intCol
                            strValue = strValue & ";"

                        Next intRow
                        strValue = strValue.TrimEnd(";"c)
                        GetNextLine()
                End Select
                ' For scalars, both counters stay 0, so Rows and Cols become "0"; vectors get Cols
                ' "0".
                With newParameter
                    .Rows = CStr(intRows)
                    .Cols = CStr(intCols)
                    .Value = strValue
                End With
                Return newParameter
            Catch ex As Exception
                MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
            End Try
        End Function
    End Class

    'Class for writing out parameters to file'
    Partial Public Class ParameterWriter
        ''' <summary>
        ''' The simulation whose metadata supplies the hierarchy, and so the order in which values
        ''' are written.
        ''' </summary>
        Private objParentSimulation As Simulation

        Public Sub New(ByVal simulation As Simulation)
            objParentSimulation = simulation
        End Sub

        ''' <summary>
        ''' Returns True only after the file has been written, flushed and closed. It returns False
        ''' for a Nothing collection, for a read-only file or folder, and, through the Catch, for
        ''' any exception.
        ''' </summary>
        Public Function SaveParametersToFile(ByVal strFilePath As String, ByVal strFileName As String, ByVal colParamCollection As ParameterCollection, ByVal param_category As g_enuParameterCategory) As Boolean
            Dim xmlElem As XmlElement
            Dim result As Boolean
            result = False
            Try
                If IsNothing(colParamCollection) Then Return result
                'finds start of control_parameters in metadata
                Select Case param_category
                    ' A category not listed here leaves xmlElem as Nothing, so the next step after
                    ' the Select throws and ends in the Catch.
                    Case g_enuParameterCategory.ControlParameter
                        xmlElem = CType(objParentSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("control_hierarchy").Item(0), XmlElement)
                    Case g_enuParameterCategory.AdjustmentParameter
                        xmlElem = CType(objParentSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("adjustment_hierarchy").Item(0), XmlElement)
                    Case g_enuParameterCategory.BaseTaxTransferParameter
                        ' As in CreateParameterTrees, method 3 follows the alternate hierarchy.
                        If g_intBASMETH = 3 Then
                            xmlElem = CType(objParentSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("alternate_model_hierarchy").Item(0), XmlElement)
                        Else
                            xmlElem = CType(objParentSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("standard_model_hierarchy").Item(0), XmlElement)
                        End If
                    Case g_enuParameterCategory.VariantTaxTransferParameter
                        If g_intVARMETH = 3 Then
                            xmlElem = CType(objParentSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("alternate_model_hierarchy").Item(0), XmlElement)
                        Else
                            xmlElem = CType(objParentSimulation.ParameterMetaData.DocumentElement.GetElementsByTagName("standard_model_hierarchy").Item(0), XmlElement)
                        End If
                End Select
                ' Takes the hierarchy's first child, the same element CreateParameterTrees uses as
                ' its root label, and hands that element itself to WriteChildNodes.
                xmlElem = CType(xmlElem.ChildNodes.Item(0), XmlElement)
                ' The path is joined with a backslash. The non-short-circuit And runs both
                ' read-only checks on the full file path.
                If IsFileReadonly(strFilePath & "\" & strFileName) = False And IsFolderReadonly(strFilePath & "\" & strFileName) = False Then
                    ' Append is False, so any existing file is overwritten. The file uses the same
                    ' ISO-8859-1 encoding that OpenFile reads with.
                    Dim sw As New StreamWriter(strFilePath & "\" & strFileName, False, System.Text.Encoding.GetEncoding("ISO8859-1"))
                    'NOTE - can see flow for parameter writing via recursion based on the sequence of name/value pairs as specified 
                    'for teh simulation in the metadata

                    WriteChildNodes(sw, xmlElem, colParamCollection)
                    sw.Flush()
                    sw.Close()
                    result = True
                Else
                    result = False
                End If
                Return result
            Catch ex As Exception
                MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg)
            Finally
            End Try

        End Function


    End Class

    
End Module
