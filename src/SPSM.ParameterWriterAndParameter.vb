' Writes parameter definitions out as a plain-text parameter file, keeps them in a name-keyed
' collection, and reformats their stored values. WriteChildNodes walks an XML layout tree in
' document order. For each section element it writes a banner framed by "###" lines. For every
' other element it looks up the Parameter of the same name in a ParameterCollection and writes it
' in a layout chosen by its ParmType: scalar, vector, or a table or lookup grid. Parameter keeps
' nearly every attribute as text, so widths, precisions and row and column counts are converted
' with CInt only when the writer or formatter reads them. ParameterFormatterOne.FormatDouble
' rewrites a double parameter's delimited Value in place, so a writer running after it sees the
' reformatted text.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.xml
Imports System.IO

Partial Friend Module SPSM
    Partial Public Class ParameterWriter

        ''' <summary>
        ''' Handles one run of sibling elements, starting at objXMLElement, and recurses into each
        ''' element's first child before moving to the next sibling, so the output follows a
        ''' depth-first, pre-order reading of the XML. Section elements produce a five-line banner.
        ''' Any other element is matched by its "name" attribute against colParamCollection. An
        ''' element with no matching parameter writes nothing itself, but its children are still
        ''' visited. All output goes through sw, which belongs to the caller and must stay open for
        ''' the whole walk.
        ''' </summary>
        Private Sub WriteChildNodes(ByVal sw As StreamWriter, ByVal objXMLElement As XmlElement, ByVal colParamCollection As ParameterCollection)
            ' ********************************************************************************
            ' * Purpose: Writes all the child nodes of the caller node
            ' * Inputs:  the xmlElement containing the child nodes and a parameter collection
            ' ********************************************************************************

            Dim strEmpty, strFirst, strRest As String   ' end-of-line EMPTY
            Dim strBlankLine, strBlankLineAnchor, strLine As String
            Dim strCols() As String   ' Holds the column-oriented w/o commas set of column values
            Dim i, j, r, c As Integer ' counters, loop control variables
            Dim intWidths() As Integer  ' parameter width
            Dim intPrecisions() As Integer ' parameter precision 
            Dim parmParameter As Parameter
            Dim strRows() As String  ' Holds the row-by-row split array
            Dim strDecimal As String
            Dim strWorking As String
            Dim strValue As String

            ' Banner frame: an empty line, a "###" line, the "## " line carrying the section name
            ' and label, another "###" line and a closing empty line.
            strEmpty = ""
            strBlankLine = "###"
            strBlankLineAnchor = "## "

            ' Four slots (indexes 0 to 3) are shared by every parameter written in this call.
            ' Vectors fill only slot 0, and tables and lookups fill slots 0 to 2, so any slot not
            ' overwritten still holds the previous parameter's value.
            ReDim intWidths(3)
            ReDim intPrecisions(3)
            ' strRest carries the fractional part of one value and is cleared right after each
            ' use, so a value without a decimal point never inherits the digits of the value
            ' before it.
            strFirst = ""
            strRest = ""
            strWorking = ""

            ' The loop stops when NextSibling runs out; a Nothing start element writes nothing at
            ' all.
            While Not IsNothing(objXMLElement)

                If objXMLElement.Name = "section" Then
                    ' Process section comments
                    ' Write the leader for the line
                    sw.WriteLine(strEmpty)
                    sw.WriteLine(strBlankLine)
                    ' Example: <section name="A1" label="Inputs"> gives "## A1 Inputs".
                    ' GetAttribute returns an empty string for a missing attribute, which leaves a
                    ' trailing or doubled space in the line.
                    strLine = strBlankLineAnchor & objXMLElement.GetAttribute("name") & " " & objXMLElement.GetAttribute("label")
                    sw.WriteLine(strLine)
                    sw.WriteLine(strBlankLine)
                    sw.WriteLine(strEmpty)

                Else

                    ' Process parameters
                    ' Write the name field and '#' followed by the label
                    strDecimal = objXMLElement.GetAttribute("name")
                    ' Lookup is by the element's name attribute. When the key is absent, the
                    ' underlying NameObjectCollectionBase returns Nothing, and the next test uses
                    ' that to skip the element.
                    parmParameter = colParamCollection.Item(strDecimal)

                    ' The test skips only this element's own lines; the recursion into children
                    ' and the step to the next sibling below still run.
                    If parmParameter IsNot Nothing Then   ' if parameter is non-null

                        Select Case parmParameter.ParmType
                            Case g_enuParmType.scalar
                                ' Since the SPSM parameter file does not retain information as to whether the
                                ' parameter is input parameter or an output table name (OUTTBL, stored in 
                                ' OUTDIR:PARAM.MDB), if OUTTBL is a scalar, 
                                If (strDecimal = "OUTTBL") Then
                                    ' override the value in the parameter file with 
                                    ' the name of the file read
                                    parmParameter.Value = g_frmMDI.m_objSimulation.Name & ".tbl"
                                End If
                                ' The OUTTBL assignment above changes the Parameter object held in
                                ' the collection, so the new value outlasts this call, and
                                ' g_frmMDI.m_objSimulation must be set by then. Scalars then get
                                ' one of three layouts chosen by exact parameter name.
                                Select Case strDecimal
                                    ' These names are written as a label line followed by the raw
                                    ' value on a line of its own, so long free text is never
                                    ' padded or aligned. Unlike the other two scalar layouts, no
                                    ' empty separator line follows the trailer.
                                    Case "ALGDESC", "XTSPEC", "UVAR", "ASCVARS", "OUTMRSVARS", "INPMRSVARS", "SASVARS", "SELSPEC"
                                        ' Example: "UVAR" is padded to 12 characters, followed by
                                        ' 21 spaces and " # " before the label.
                                        strLine = parmParameter.Name.PadRight(12, " ") & _
                                                  "                     " & " # " & _
                                                  parmParameter.Label
                                        sw.WriteLine(strLine)
                                        strLine = parmParameter.Value
                                        sw.WriteLine(strLine)
                                        ' The source and update trailer lines are written only
                                        ' when non-empty, each indented by a fixed run of spaces
                                        ' to sit in the comment column. SourceENG, SourceFRE and
                                        ' Update must not be Nothing here; both constructors set
                                        ' them to "".
                                        If parmParameter.SourceENG.Length > 0 Then
                                            sw.WriteLine("                                  # Source: " & parmParameter.SourceENG)
                                        End If
                                        If parmParameter.SourceFRE.Length > 0 Then
                                            sw.WriteLine("                                  # Source : " & parmParameter.SourceFRE)
                                        End If
                                        If parmParameter.Update.Length > 0 Then
                                            sw.WriteLine("                                  # Update: " & parmParameter.Update)
                                        End If
                                    ' Description names put the value on the name line itself,
                                    ' with no label, and then write an empty separator line.
                                    Case "CPRDESC", "APRDESC", "CPRDESCE", "CPRDESCF", "APRDESCE", "APRDESCF"
                                        strLine = parmParameter.Name.PadRight(12, " ") & _
                                                  " " & _
                                                  parmParameter.Value
                                        sw.WriteLine(strLine)
                                        If parmParameter.SourceENG.Length > 0 Then
                                            sw.WriteLine("                                  # Source: " & parmParameter.SourceENG)
                                        End If
                                        If parmParameter.SourceFRE.Length > 0 Then
                                            sw.WriteLine("                                  # Source : " & parmParameter.SourceFRE)
                                        End If
                                        If parmParameter.Update.Length > 0 Then
                                            sw.WriteLine("                                  # Update: " & parmParameter.Update)
                                        End If
                                        sw.WriteLine(strEmpty)
                                    Case Else
                                        ' Example: Name "NITER", Value "25" and Label "Iterations"
                                        ' give "NITER" padded to 12, a space, "      25"
                                        ' right-aligned in 8, then "# " padded to 15 (13 spaces
                                        ' and "# ") and "Iterations". A value longer than 8
                                        ' characters is not cut, so it pushes the comment column
                                        ' right.
                                        strLine = parmParameter.Name.PadRight(12, " ") & _
                                                  " " & _
                                                  parmParameter.Value.PadLeft(8, " ") & _
                                                  "# ".PadLeft(15, " ") & _
                                                  parmParameter.Label
                                        sw.WriteLine(strLine)
                                        If parmParameter.SourceENG.Length > 0 Then
                                            sw.WriteLine("                                  # Source: " & parmParameter.SourceENG)
                                        End If
                                        If parmParameter.SourceFRE.Length > 0 Then
                                            sw.WriteLine("                                  # Source : " & parmParameter.SourceFRE)
                                        End If
                                        If parmParameter.Update.Length > 0 Then
                                            sw.WriteLine("                                  # Update: " & parmParameter.Update)
                                        End If
                                        sw.WriteLine(strEmpty)
                                End Select

                            ' Vector layout: a header line carrying the element count, then one
                            ' value per line right-aligned to Width0. Rows, Cols, Width0 and Prec0
                            ' must hold integer text here, because CInt of an empty string throws.
                            Case g_enuParmType.vector
                                r = CInt(parmParameter.Rows)
                                intWidths(0) = CInt(parmParameter.Width0)
                                intPrecisions(0) = CInt(parmParameter.Prec0)
                                ' vector can take the form A,B,C or A
                                strCols = parmParameter.Value.Split(","c)
                                ' When the stored count disagrees with the number of
                                ' comma-separated values, the count is recomputed from the values.
                                ' Example: Rows "3", Cols "1" and Value "4,5,6,7" give 4 values,
                                ' so r becomes 4 / 1 = 4 and all four values are written. CInt
                                ' rounds a non-whole quotient to even, so Cols "2" with 5 values
                                ' gives 2.5, which becomes 2.
                                If strCols.Length <> r * CInt(parmParameter.Cols) Then
                                    r = CInt(strCols.Length / CInt(parmParameter.Cols))
                                End If
                                strLine = parmParameter.Name.PadRight(12, " ") & _
                                                " " & _
                                                r.ToString.PadRight(20, " ") & _
                                                " # " & _
                                                parmParameter.Label
                                sw.WriteLine(strLine)
                                ' Each element is split on "." into whole and fractional parts.
                                ' Example with Prec0 2 and Width0 8: "3.5" becomes " 3.50",
                                ' right-aligned to "    3.50". "3" becomes " 3.00" when DataType
                                ' is "double" but stays " 3" otherwise. A longer fraction such as
                                ' "3.14159" is kept whole, because PadRight never shortens. The
                                ' leading space keeps neighbouring values apart when a value fills
                                ' its width.
                                For i = 0 To r - 1
                                    strFirst = Split(strCols(i), ".")(0)   ' Left of the decimal point
                                    If UBound(Split(strCols(i), ".")) = 1 Then
                                        strRest = "." & Split(strCols(i), ".")(1).PadRight(intPrecisions(0), "0")   ' Right of the decimal point
                                    Else
                                        ' DataType is compared here with the exact lowercase text
                                        ' "double", whereas FormatDouble compares a trimmed,
                                        ' upper-cased copy of it.
                                        If parmParameter.DataType = "double" AndAlso intPrecisions(0) > 0 Then
                                            strRest = "." & "".PadRight(intPrecisions(0), "0")  ' All zeros
                                        End If
                                    End If
                                    strWorking = " " & strFirst & strRest
                                    strRest = ""
                                    sw.WriteLine(strWorking.PadLeft(intWidths(0)))
                                Next i
                                If parmParameter.SourceENG.Length > 0 Then
                                    sw.WriteLine("                                  # Source: " & parmParameter.SourceENG)
                                End If
                                If parmParameter.SourceFRE.Length > 0 Then
                                    sw.WriteLine("                                  # Source : " & parmParameter.SourceFRE)
                                End If
                                If parmParameter.Update.Length > 0 Then
                                    sw.WriteLine("                                  # Update: " & parmParameter.Update)
                                End If
                                sw.WriteLine(strEmpty)

                            ' Grid layout for tables and both lookup kinds: a header line with the
                            ' row count, then one output line per semicolon-separated row, each
                            ' starting with three spaces.
                            Case g_enuParmType.table, g_enuParmType.lookup_xy, g_enuParmType.lookup_slope
                                r = CInt(parmParameter.Rows)
                                c = CInt(parmParameter.Cols)
                                ' Use them to format the output
                                intWidths(0) = CInt(parmParameter.Width0)
                                intWidths(1) = CInt(parmParameter.Width1)
                                intWidths(2) = CInt(parmParameter.Width2)
                                intPrecisions(0) = CInt(parmParameter.Prec0)
                                intPrecisions(1) = CInt(parmParameter.Prec1)
                                intPrecisions(2) = CInt(parmParameter.Prec2)

                                ' Only a single trailing ";" is removed, so a value ending in one
                                ' does not produce an empty last row.
                                If parmParameter.Value.EndsWith(";") And parmParameter.Value.Length > 0 Then
                                    strValue = parmParameter.Value.Substring(0, parmParameter.Value.Length - 1).ToString
                                Else
                                    strValue = parmParameter.Value.ToString
                                End If

                                ' Assure that ragged arrays have the correct element count
                                ' and that column headers are produced. 
                                strCols = Split(strValue, ";")

                                ' Table can take the form "A,B;C,D"
                                If r <> strCols.Length Then
                                    ' When Rows disagrees with the number of rows actually
                                    ' present, the counted number is written instead. Example:
                                    ' Rows "2" with Value "1,2;3,4;5,6" gives a header count of 3.
                                    ' Otherwise, the Rows text is written as stored.
                                    strLine = parmParameter.Name.PadRight(12, " ") & _
                                                " " & _
                                                strCols.Length.ToString.PadRight(20, " ") & _
                                                " # " & _
                                                parmParameter.Label
                                Else
                                    strLine = parmParameter.Name.PadRight(12, " ") & _
                                                " " & _
                                                parmParameter.Rows.PadRight(20, " ") & _
                                                " # " & _
                                                parmParameter.Label
                                End If

                                ' write uppermost line
                                sw.WriteLine(strLine)

                                ' format and write the next lines
                                For i = 0 To UBound(strCols)
                                    ' Each row is split on ",". The inner loop reads exactly c
                                    ' fields, so a row must hold at least Cols values, and any
                                    ' values beyond Cols are not written.
                                    strRows = Split(strCols(i), ",")   ' temporarily set as row-by-row array

                                    ' write the leadering space
                                    sw.Write("   ")

                                    ' set local default values for first value on the line
                                    For j = 0 To c - 1  ' iterate through the columns
                                        ' Tables format every column with Width0 and Prec0 and pad
                                        ' every cell to Width0, using the same split-and-pad steps
                                        ' as vectors.
                                        If parmParameter.ParmType = g_enuParmType.table Then
                                            strFirst = Split(strRows(j), ".")(0)   ' Left of the decimal point
                                            If UBound(Split(strRows(j), ".")) = 1 Then
                                                strRest = "." & Split(strRows(j), ".")(1).PadRight(intPrecisions(0), "0")   ' Right of the decimal point
                                            Else
                                                If parmParameter.DataType = "double" AndAlso intPrecisions(0) > 0 Then
                                                    strRest = "." & "".PadRight(intPrecisions(0), "0")  ' All zeros
                                                End If
                                            End If
                                            strWorking = " " & strFirst & strRest
                                            strRest = ""
                                            sw.Write(strWorking.PadLeft(intWidths(0)))
                                        Else ' *  lookup parameter type  *
                                            ' Lookups format column j with its own width and
                                            ' precision slot and pad to that width plus 2. A value
                                            ' equal to g_LookupUnknown is written unchanged,
                                            ' without decimal padding. Lookups built by the typed
                                            ' constructor have Cols "3", so j stays within the
                                            ' three filled slots. Example: Width1 6, Prec1 1 and a
                                            ' double value "7" give " 7.0", padded to "     7.0".
                                            If strRows(j) <> g_LookupUnknown Then
                                                strFirst = Split(strRows(j), ".")(0)
                                                If UBound(Split(strRows(j), ".")) = 1 Then
                                                    strRest = "." & Split(strRows(j), ".")(1).PadRight(intPrecisions(j), "0")
                                                Else
                                                    If parmParameter.DataType = "double" AndAlso intPrecisions(j) > 0 Then
                                                        strRest = "." & "".PadRight(intPrecisions(j), "0")   ' All zeros
                                                    End If
                                                End If
                                            Else
                                                strFirst = strRows(j)
                                                strRest = ""
                                            End If
                                            strWorking = " " & strFirst & strRest
                                            strRest = ""
                                            sw.Write(strWorking.PadLeft(intWidths(j) + 2))
                                        End If
                                    Next j
                                    ' Ends the row line that began with the three-space lead.
                                    sw.WriteLine()  ' write an end of line
                                Next i
                                If parmParameter.SourceENG.Length > 0 Then
                                    sw.WriteLine("                                  # Source: " & parmParameter.SourceENG)
                                End If
                                If parmParameter.SourceFRE.Length > 0 Then
                                    sw.WriteLine("                                  # Source : " & parmParameter.SourceFRE)
                                End If
                                If parmParameter.Update.Length > 0 Then
                                    sw.WriteLine("                                  # Update: " & parmParameter.Update)
                                End If
                                sw.WriteLine(strEmpty)

                        End Select
                    End If  ' if parameter is non-null

                End If  ' section or parameter

                ' Exhaust the children
                If objXMLElement.HasChildNodes Then
                    WriteChildNodes(sw, objXMLElement.ChildNodes.Item(0), colParamCollection)
                End If

                ' Go get the next paramameter row
                objXMLElement = objXMLElement.NextSibling

            End While
        End Sub

    End Class

    ''' <summary>
    ''' Stores Parameter objects keyed by name on top of NameObjectCollectionBase. WriteChildNodes
    ''' reads it through Item, so the key given to Add must equal the parameter's name attribute in
    ''' the XML layout.
    ''' </summary>
    Public Class ParameterCollection
        Inherits System.Collections.Specialized.NameObjectCollectionBase

        ''' <summary>
        ''' The key is passed separately from objParam.Name, and nothing keeps the two in step.
        ''' </summary>
        Public Sub Add(ByVal name As String, ByVal objParam As Parameter)
            BaseAdd(name, objParam)
        End Sub

        Public Sub Clear()
            BaseClear()
        End Sub

        ''' <summary>
        ''' Returns Nothing when the name is not present, because BaseGet does; callers such as
        ''' WriteChildNodes test for that before using the result.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Parameter
            Get
                Return CType(BaseGet(name), Parameter)
            End Get
        End Property

        ''' <summary>
        ''' Enumerates the stored Parameter values rather than the keys. It walks the array that
        ''' BaseGetAllValues returns at call time, so entries added or removed afterwards are not
        ''' seen by that enumerator.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator
            Return BaseGetAllValues.GetEnumerator()
        End Function

        ''' <summary>
        ''' Removes by key, the same key that Add used.
        ''' </summary>
        Public Sub Remove(ByVal name As String)
            BaseRemove(name)
        End Sub

    End Class

    ''' <summary>
    ''' Holds one parameter's definition and value. Almost every attribute is text, so numeric ones
    ''' such as Rows, Cols, widths and precisions are converted by the code that reads them, and
    ''' that code fails if the text is not an integer.
    ''' </summary>
    Public Class Parameter

        Private strName As String
        Private strLabel As String
        Private enuParmType As g_enuParmType
        Private strDataType As String
        Private strMax As String
        ''' <summary>
        ''' Column count as text. The typed constructor fixes it by parameter type, and
        ''' WriteChildNodes uses it to recompute vector rows and to bound the columns written per
        ''' grid row.
        ''' </summary>
        Private strCols As String
        Private strIsFixed As String
        Private strIsFlag As String
        Private strIsFraction As String
        Private strIsNoChanges As String
        Private strIsOption As String
        ''' <summary>
        ''' Width0 and Prec0 serve scalars, vectors, tables and lookup column 0. Width1, Prec1,
        ''' Width2 and Prec2 are read only for lookup columns 1 and 2.
        ''' </summary>
        Private strWidth0 As String
        Private strPrec0 As String
        Private strWidth1 As String
        Private strPrec1 As String
        Private strWidth2 As String
        Private strPrec2 As String
        ''' <summary>
        ''' The whole parameter as one string: a single value for scalars, comma-separated values
        ''' for vectors, and ";"-separated rows of comma-separated cells for tables and lookups.
        ''' </summary>
        Private strValue As String
        ''' <summary>
        ''' Row count as text. The typed constructor starts it at "0", and the writer prints the
        ''' counted rows instead whenever this disagrees with the value.
        ''' </summary>
        Private strRows As String
        Private strSource As String
        ''' <summary>
        ''' When non-empty, SourceENG, SourceFRE and Update become trailer comment lines under the
        ''' parameter in the written file.
        ''' </summary>
        Private strSourceENG As String
        Private strSourceFRE As String
        Private strUpdate As String
        Private enuCategory As g_enuParameterCategory
        Private strRowClass As String
        Private strColumnClass As String
        Private strDefaultValue As String
        Private strHidden As String

        ''' <summary>
        ''' Reads the stored text as true only for "TRUE" in any letter case or for "1"; Nothing, ""
        ''' or any other text reads as false. Neither constructor sets it, so it starts false.
        ''' </summary>
        Friend Property Hidden As Boolean
            Get
                If UCase(strHidden) = "TRUE" Or strHidden = "1" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter normalises the text to "TRUE" or "FALSE", which the getter reads back
                ' consistently.
                If Value Then
                    strHidden = "TRUE"
                Else
                    strHidden = "FALSE"
                End If
            End Set
        End Property
        Public Property Name() As String
            Get
                Return strName
            End Get
            Set(ByVal Value As String)
                strName = Value
            End Set
        End Property
        Public Property Label() As String
            Get
                Return strLabel
            End Get
            Set(ByVal Value As String)
                strLabel = Value
            End Set
        End Property
        Public Property ParmType() As g_enuParmType
            Get
                Return enuParmType
            End Get
            Set(ByVal Value As g_enuParmType)
                enuParmType = Value
            End Set
        End Property
        Public Property DataType() As String
            Get
                Return strDataType
            End Get
            Set(ByVal Value As String)
                strDataType = Value
            End Set
        End Property
        Public Property Max() As String
            Get
                Return strMax
            End Get
            Set(ByVal Value As String)
                strMax = Value
            End Set
        End Property
        Public Property Cols() As String
            Get
                Return strCols
            End Get
            Set(ByVal Value As String)
                strCols = Value
            End Set
        End Property
        Public Property IsFixed() As String
            Get
                Return strIsFixed
            End Get
            Set(ByVal Value As String)
                strIsFixed = Value
            End Set
        End Property
        Public Property IsFlag() As String
            Get
                Return strIsFlag
            End Get
            Set(ByVal Value As String)
                strIsFlag = Value
            End Set
        End Property
        Public Property IsFraction() As String
            Get
                Return strIsFraction
            End Get
            Set(ByVal Value As String)
                strIsFraction = Value
            End Set
        End Property
        Public Property IsNoChanges() As String
            Get
                Return strIsNoChanges
            End Get
            Set(ByVal Value As String)
                strIsNoChanges = Value
            End Set
        End Property
        Public Property IsOption() As String
            Get
                Return strIsOption
            End Get
            Set(ByVal Value As String)
                strIsOption = Value
            End Set
        End Property
        Public Property Width0() As String
            Get
                Return strWidth0
            End Get
            Set(ByVal Value As String)
                strWidth0 = Value
            End Set
        End Property
        Public Property Prec0() As String
            Get
                Return strPrec0
            End Get
            Set(ByVal Value As String)
                strPrec0 = Value
            End Set
        End Property
        Public Property Width1() As String
            Get
                Return strWidth1
            End Get
            Set(ByVal Value As String)
                strWidth1 = Value
            End Set
        End Property
        Public Property Prec1() As String
            Get
                Return strPrec1
            End Get
            Set(ByVal Value As String)
                strPrec1 = Value
            End Set
        End Property
        Public Property Width2() As String
            Get
                Return strWidth2
            End Get
            Set(ByVal Value As String)
                strWidth2 = Value
            End Set
        End Property
        Public Property Prec2() As String
            Get
                Return strPrec2
            End Get
            Set(ByVal Value As String)
                strPrec2 = Value
            End Set
        End Property
        Public Property Value() As String
            Get
                Return strValue
            End Get
            Set(ByVal Value As String)
                strValue = Value
            End Set
        End Property
        Public Property Rows() As String
            Get
                Return strRows
            End Get
            Set(ByVal Value As String)
                strRows = Value
            End Set
        End Property
        Public Property Source() As String
            Get
                Return strSource
            End Get
            Set(ByVal Value As String)
                strSource = Value
            End Set
        End Property

        Public Property SourceENG() As String
            Get
                Return strSourceENG
            End Get
            Set(ByVal Value As String)
                strSourceENG = Value
            End Set
        End Property

        Public Property SourceFRE() As String
            Get
                Return strSourceFRE
            End Get
            Set(ByVal Value As String)
                strSourceFRE = Value
            End Set
        End Property

        Public Property Update() As String
            Get
                Return strUpdate
            End Get
            Set(ByVal Value As String)
                strUpdate = Value
            End Set
        End Property
        Public Property Category() As g_enuParameterCategory
            Get
                Return enuCategory
            End Get
            Set(ByVal Value As g_enuParameterCategory)
                enuCategory = Value
            End Set
        End Property

        Public Property RowClass() As String
            Get
                Return strRowClass
            End Get
            Set(ByVal Value As String)
                strRowClass = Value
            End Set
        End Property

        Public Property ColumnClass() As String
            Get
                Return strColumnClass
            End Get
            Set(ByVal Value As String)
                strColumnClass = Value
            End Set
        End Property

        Public Property DefaultValue() As String
            Get
                Return strDefaultValue
            End Get
            Set(ByVal Value As String)
                strDefaultValue = Value
            End Set
        End Property

        ' default constructor
        Public Sub New()
            ' Every string property starts as "" rather than Nothing, so the writer's Length
            ' checks and concatenations work on a fresh object. Only strHidden stays Nothing,
            ' which Hidden reads as false.
            Name = "U"
            Label = ""
            ParmType = g_enuParmType.unknown
            DataType = ""
            Max = ""
            Cols = ""
            IsFixed = ""
            IsFlag = ""
            IsFraction = ""
            IsNoChanges = ""
            IsOption = ""
            Width0 = ""
            Prec0 = ""
            Width1 = ""
            Prec1 = ""
            Width2 = ""
            Prec2 = ""
            Value = ""
            Rows = ""
            Source = ""
            SourceENG = ""
            SourceFRE = ""
            Update = ""
            Category = g_enuParameterCategory.Unknown
            RowClass = ""
            ColumnClass = ""
            DefaultValue = ""
        End Sub

        ''' <summary>
        ''' Builds a parameter from text attributes. It maps parmtype to the enum and fixes Cols by
        ''' type. Rows starts at "0", and the source and update texts start at "". DefaultValue and
        ''' Hidden are left unset.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal label As String, _
                        ByVal parmtype As String, ByVal datatype As String, _
                        ByVal max As String, ByVal cols As String, _
                        ByVal isfixed As String, ByVal isflag As String, _
                        ByVal isfraction As String, ByVal isnochanges As String, _
                        ByVal isoption As String, ByVal width0 As String, _
                        ByVal prec0 As String, ByVal width1 As String, _
                        ByVal prec1 As String, ByVal width2 As String, _
                        ByVal prec2 As String, ByVal value As String, _
                        ByVal category As g_enuParameterCategory, _
                        ByVal rowclass As String, _
                        ByVal colclass As String)
            ' Only the name is trimmed; the label and every other text are stored exactly as
            ' given.
            Me.strName = name.Trim
            Me.strLabel = label
            ' parmtype must match exactly, including case, so "Vector" falls to Case Else and
            ' becomes unknown with Cols "0". The cols argument is used only for "table". Lookups
            ' always get 3 columns and vectors 1, which WriteChildNodes relies on when it divides
            ' the value count by Cols.
            Select Case parmtype
                Case "scalar"
                    Me.enuParmType = g_enuParmType.scalar
                    Me.strCols = "0"
                Case "vector"
                    Me.enuParmType = g_enuParmType.vector
                    Me.strCols = "1"
                Case "lookup_xy"
                    Me.enuParmType = g_enuParmType.lookup_xy
                    Me.strCols = "3"
                Case "lookup_slope"
                    Me.enuParmType = g_enuParmType.lookup_slope
                    Me.strCols = "3"
                Case "table"
                    Me.enuParmType = g_enuParmType.table
                    Me.strCols = cols
                Case Else
                    Me.enuParmType = g_enuParmType.unknown
                    Me.strCols = "0"
            End Select
            Me.strDataType = datatype
            Me.strMax = max
            Me.strIsFixed = isfixed
            Me.strIsFlag = isflag
            Me.strIsFraction = isfraction
            Me.strIsNoChanges = isnochanges
            Me.strIsOption = isoption
            Me.strWidth0 = width0
            Me.strPrec0 = prec0
            Me.strWidth1 = width1
            Me.strPrec1 = prec1
            Me.strWidth2 = width2
            Me.strPrec2 = prec2
            Me.strValue = value
            Me.strRows = "0"
            Me.strSource = ""
            Me.strSourceENG = ""
            Me.strSourceFRE = ""
            Me.strUpdate = ""
            Me.enuCategory = category
            Me.strRowClass = rowclass
            Me.strColumnClass = colclass
        End Sub

        ''' <summary>
        ''' Copies every attribute except DefaultValue and Hidden, which keep this object's own
        ''' values. Assignments are made field by field from the source's properties, so later
        ''' reassignments on the source do not reach this object.
        ''' </summary>
        Public Sub CopyFrom(ByVal objSourceParameter As Parameter)
            Me.Name = objSourceParameter.Name
            Me.Label = objSourceParameter.Label
            Me.ParmType = objSourceParameter.ParmType
            Me.DataType = objSourceParameter.DataType
            Me.Max = objSourceParameter.Max
            Me.Cols = objSourceParameter.Cols
            Me.IsFixed = objSourceParameter.IsFixed
            Me.IsFlag = objSourceParameter.IsFlag
            Me.IsFraction = objSourceParameter.IsFraction
            Me.IsNoChanges = objSourceParameter.IsNoChanges
            Me.IsOption = objSourceParameter.IsOption
            Me.Width0 = objSourceParameter.Width0
            Me.Prec0 = objSourceParameter.Prec0
            Me.Width1 = objSourceParameter.Width1
            Me.Prec1 = objSourceParameter.Prec1
            Me.Width2 = objSourceParameter.Width2
            Me.Prec2 = objSourceParameter.Prec2
            Me.Value = objSourceParameter.Value
            Me.Rows = objSourceParameter.Rows
            Me.Source = objSourceParameter.Source
            Me.SourceENG = objSourceParameter.SourceENG
            Me.SourceFRE = objSourceParameter.SourceFRE
            Me.Update = objSourceParameter.Update
            Me.Category = objSourceParameter.Category
            Me.RowClass = objSourceParameter.RowClass
            Me.ColumnClass = objSourceParameter.ColumnClass
        End Sub

    End Class

    Partial Public Class ParameterFormatterOne
        ' Methods in this region are useful for single formatting  ; changes for bug 799pro ; begin section
#Region "Double parameter value formatting"
        ''' <summary>
        ''' Formats one value only when DataType is exactly "DOUBLE", with case kept and no
        ''' trimming. It hands the value to FormatDoubleValue with precision before width. For any
        ''' other DataType, the function ends without a Return and so yields Nothing.
        ''' </summary>
        Public Shared Function FormatDouble(ByVal DataType As String, ByVal Val As String, ByVal Width As Integer, ByVal Precision As Integer) As String
            ' Double values are formatted as double with width X and precision Y
            If DataType = "DOUBLE" Then
                Val = FormatDoubleValue(Precision, Width, Val)
                Return Val
            End If
        End Function

        ''' <summary>
        ''' Rewrites Parm.Value in place and returns it. Formatting happens only when DataType,
        ''' trimmed and upper-cased, is "DOUBLE"; any other data type, or a parameter type not
        ''' handled below, leaves the value unchanged. Width and precision text must convert with
        ''' CInt for the slots in use.
        ''' </summary>
        Public Shared Function FormatDouble(ByVal Parm As Parameter) As String
            Dim intRow, intCol As Integer
            Dim str As String
            Dim strParts() As String
            Dim strVector() As String
            Dim strArray() As String
            Dim Prec, Width As String
            Dim Index As Integer

            ' Scalars and vectors use Width0 and Prec0 for every value.
            If Parm.ParmType = g_enuParmType.scalar Then
                If Parm.DataType.Trim.ToUpper = "DOUBLE" Then
                    Parm.Value = FormatDoubleValue(CInt(Parm.Prec0), CInt(Parm.Width0), Parm.Value)
                End If
                ' Vector and table follow the same format but vector files have only one row
            ElseIf Parm.ParmType = g_enuParmType.vector Then
                If Parm.DataType.Trim.ToUpper = "DOUBLE" Then
                    ' Example: Value "1,2.5" becomes the formatted "1" and the formatted "2.5"
                    ' joined by one comma. The str = "" test decides whether a comma is needed
                    ' before the next cell.
                    strVector = Split(Parm.Value, ",")
                    str = ""
                    For intCol = 0 To strVector.Length - 1
                        If str = "" Then
                            str = FormatDoubleValue(CInt(Parm.Prec0), CInt(Parm.Width0), strVector(intCol))
                        Else
                            str = str & "," & FormatDoubleValue(CInt(Parm.Prec0), CInt(Parm.Width0), strVector(intCol))
                        End If
                    Next
                    Parm.Value = str
                End If
            ElseIf Parm.ParmType = g_enuParmType.table Then
                If Parm.DataType.Trim.ToUpper = "DOUBLE" Then
                    ' Table rebuild: cells in a row are joined by ",", and each row gets a
                    ' trailing ";". Example: "1,2;3" becomes "a,b;c", where a, b and c are the
                    ' formatted cells. The EndsWith(";") test stops a comma from being placed
                    ' right after a row separator.
                    strParts = Split(Parm.Value, ";")
                    str = ""
                    For intRow = 0 To strParts.Length - 1
                        strArray = strParts(intRow).Split(",")
                        For intCol = 0 To strArray.Length - 1
                            If str = "" Then
                                str = FormatDoubleValue(CInt(Parm.Prec0), CInt(Parm.Width0), strArray(intCol))
                            Else
                                If str.EndsWith(";") Then
                                    str = str & FormatDoubleValue(CInt(Parm.Prec0), CInt(Parm.Width0), strArray(intCol))
                                Else
                                    str = str & "," & FormatDoubleValue(CInt(Parm.Prec0), CInt(Parm.Width0), strArray(intCol))
                                End If
                            End If
                        Next
                        str = str & ";"
                    Next
                    ' TrimEnd removes every trailing ";", not only the one added after the last
                    ' row.
                    str = str.TrimEnd(";")
                    Parm.Value = str
                End If
            ElseIf (Parm.ParmType = g_enuParmType.lookup_slope) Or (Parm.ParmType = g_enuParmType.lookup_xy) Then
                If Parm.DataType.Trim.ToUpper = "DOUBLE" Then
                    ' The index column is copied as written: column 1 for lookup_slope and column
                    ' 2 for lookup_xy. The other columns take width and precision from the slot
                    ' with the same number. Example for lookup_xy row "0,1.5,7": "0" uses Width0
                    ' and Prec0, "1.5" uses Width1 and Prec1, and "7" is kept as is.
                    If Parm.ParmType = g_enuParmType.lookup_slope Then
                        Index = 1
                    Else
                        Index = 2
                    End If
                    strParts = Split(Parm.Value, ";")
                    str = ""
                    For intRow = 0 To strParts.Length - 1
                        strArray = strParts(intRow).Split(",")
                        For intCol = 0 To strArray.Length - 1
                            Select Case intCol
                                Case Index
                                    ' the index column keeps its value as is
                                Case 0
                                    Width = Parm.Width0
                                    Prec = Parm.Prec0
                                Case 1
                                    Width = Parm.Width1
                                    Prec = Parm.Prec1
                                Case 2
                                    Width = Parm.Width2
                                    Prec = Parm.Prec2
                            End Select
                            If intCol <> Index Then
                                If str = "" Then
                                    str = FormatDoubleValue(CInt(Prec), CInt(Width), strArray(intCol))
                                Else
                                    If str.EndsWith(";") Then
                                        str = str & FormatDoubleValue(CInt(Prec), CInt(Width), strArray(intCol))
                                    Else
                                        str = str & "," & FormatDoubleValue(CInt(Prec), CInt(Width), strArray(intCol))
                                    End If
                                End If
                            Else
                                ' The unformatted index cell follows the same separator rule as
                                ' formatted cells, so rows keep their "," and ";" structure.
                                If str.EndsWith(";") Then
                                    str = str & strArray(intCol)
                                Else
                                    str = str & "," & strArray(intCol)
                                End If
                            End If
                        Next
                        str = str & ";"
                    Next
                    str = str.TrimEnd(";")
                    Parm.Value = str
                End If
            End If
            ' Returns the rewritten Value, or the untouched Value when nothing above applied.
            Return Parm.Value
        End Function

        ''' <summary>
        ''' Integer values pass through as given.
        ''' </summary>
        Private Function FormatIntValue(ByVal Precision As String, ByVal Width As String, _
                                ByVal Val As String) As String
            ' INTEGER processing.
            Return Val
        End Function
#End Region
        ' Methods in this region are useful for single formatting  ; changes for bug 799pro ; end section
    End Class
End Module
