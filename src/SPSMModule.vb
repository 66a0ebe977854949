Option Explicit On

Imports Microsoft.Win32
Imports System.Management
Imports System.Globalization 'for double parsing
Imports VisualSPSM.SPSM.g_enuParmType
Imports VisualSPSM.SPSM.g_enuValueType
Imports VisualSPSM.SPSM.g_enuParmBehavior
Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Partial Module SPSM

#Region "Parameter Formatter"

    Partial Public Class ParameterFormatterOne
        ''' <summary>
        ''' Builds a .NET custom format from Precision and Width and applies it. Example: Precision
        ''' "2" and Width "6" give ".00", then "0.00", then "##0.00"; 3.14159 rounds to 3.14 and
        ''' prints "3.14" before the separator swap below.
        ''' </summary>
        Public Shared Function FormatDoubleValue(ByVal Precision As String, _
            ByVal Width As String, ByVal Val As String) As String

            Dim intWidth As Integer
            Dim intPrecision As Integer
            Dim strLeft, strRight, strFormat As String
            Dim d, dNumber As Double

            'parse out width and precision data
            intWidth = Integer.Parse(Width)
            intPrecision = Integer.Parse(Precision)

            'parse out number
            strFormat = Val
            d = CultureSettings.MyCdbl(strFormat)

            'Determine Precision  x.XXXX

            'Set the initial formatting
            strRight = ""
            If intPrecision <> 0 Then
                ' With precision 0 no decimal point is added and the value prints as a whole
                ' number: Width "4" gives "###0", and 12.6 prints "13".
                strRight = strRight.PadRight(intPrecision, CType("0", Char))
                strRight = "." + strRight
            End If

            'determine width          xxx.xxxx
            'since all values are positive we
            'leave room for a "-" sign
            If Width > strRight.Length Then
                ' Width is still the original string here. This subtraction and the test above
                ' convert it to a number implicitly, which works only because Integer.Parse
                ' already accepted it.
                If Width - strRight.Length = 1 Then
                    strRight = "0" + strRight
                Else
                    strRight = "0" + strRight
                    ' Leading "#" placeholders print nothing for missing digits and never cut
                    ' extra ones. Width therefore sets neither a minimum nor a maximum length:
                    ' 12345.6 with "##0.00" prints "12345.60".
                    strRight = strRight.PadLeft(CType(Width, Integer), CType("#", Char))
                End If
            Else
                strRight = "0" + strRight
            End If

            'Apply the formatting
            dNumber = Math.Round(d, intPrecision)
            strFormat = dNumber.ToString(strRight)
            'swap the "," and "."
            strFormat = strFormat.Replace(",", "^")
            strFormat = strFormat.Replace(".", ",")
            strFormat = strFormat.Replace("^", ".")

            Return strFormat
        End Function
        Public Shared Function FormatDoubleValue(ByVal Parm As Parameter, _
          ByVal WidPrecNum As Integer) As String

            Dim strVal As String

            ' Any WidPrecNum other than 1 or 2 uses pair 0.
            Select Case WidPrecNum
                Case 0
                    strVal = FormatDoubleValue(Parm.Prec0, Parm.Width0, Parm.Value)
                Case 1
                    strVal = FormatDoubleValue(Parm.Prec1, Parm.Width1, Parm.Value)
                Case 2
                    strVal = FormatDoubleValue(Parm.Prec2, Parm.Width2, Parm.Value)
                Case Else
                    strVal = FormatDoubleValue(Parm.Prec0, Parm.Width0, Parm.Value)
            End Select
            Return strVal
        End Function
        Public Shared Function FormatFlag(ByVal parm As Parameter) As String
            ' Anything other than "0" or "1" after trimming, including "" or "true", is written as
            ' "0".
            If (parm.Value.Trim <> "0") And (parm.Value.Trim <> "1") Then
                Return CType("0", String)
            Else
                Return parm.Value.Trim
            End If
        End Function
        Public Shared Function FormatString(ByVal parm As Parameter) As String

            If parm.Value.Trim <> "" Then
                ' A Cols of "0" means no length limit. Otherwise the trimmed value is cut to Cols
                ' characters: Cols "5" turns " abcdefg " into "abcde".
                If Integer.Parse(parm.Cols) <> 0 Then
                    Return parm.Value.Trim.Substring(0, Math.Min(parm.Value.Trim.Length, Integer.Parse(parm.Cols)))
                Else
                    Return parm.Value.Trim
                End If
            Else
                Return parm.Value.Trim
            End If
        End Function
        Public Shared Function FormatOption(ByVal parm As Parameter) As String
            ' A value from 1 to Max inclusive is kept as entered, and anything else falls back to
            ' "1". CType throws for a non-numeric Value or Max, and And evaluates both sides.
            If CType(parm.Value, Integer) >= 1 And CType(parm.Value, Integer) <= CType(parm.Max, Integer) Then
                Return (parm.Value)
            Else
                Return CType("1", String) 'Use default.
            End If
        End Function
        ''' <summary>
        ''' Rows are separated by ";" and cells by ",". DOUBLE cells use pair 0 through
        ''' FormatDoubleValue, INT cells use FormatIntValue, and other cells are copied.
        ''' </summary>
        Public Shared Function FormatTable(ByVal parm As Parameter) As String
            Dim strVectors() As String
            Dim strValues() As String
            Dim strFormat As String
            Dim strRet As String = ""
            Dim i, iCols As Integer
            Dim Fmt As New ParameterFormatterOne
            strVectors = parm.Value.Split(CType(";", Char))
            ' The column count comes from the first row. A shorter later row throws
            ' IndexOutOfRangeException, and longer rows lose their extra cells: "1.5,2;3,4,5"
            ' keeps only 3 and 4 of the second row.
            iCols = strVectors(0).Split(CType(",", Char)).Length
            For Each strVector As String In strVectors
                strValues = strVector.Split(CType(",", Char))
                For i = 0 To iCols - 1
                    'need to loop through each table row to format the columns 
                    If parm.DataType.Trim.ToUpper = "DOUBLE" Then
                        strFormat = FormatDoubleValue(parm.Prec0, parm.Width0, strValues(i))
                    ElseIf parm.DataType.Trim.ToUpper = "INT" Then
                        strFormat = Fmt.FormatIntValue(parm.Prec0, parm.Width0, strValues(i))
                    Else
                        strFormat = strValues(i)
                    End If
                    If strRet = "" Then
                        'leave integers as they are 
                        strRet = strFormat
                    Else
                        If strRet.EndsWith(";") Then
                            'leave integers as they are 
                            strRet += strFormat
                        Else
                            strRet += "," & strFormat
                        End If
                    End If
                    strFormat = ""
                Next
                strRet += ";"
                strFormat = ""
            Next

            ' A lone ";" of length 1 is returned as is; otherwise exactly one trailing ";" is
            ' removed.
            If strRet.Length > 1 Then
                'remove the last semi colon and return the formatted value for each cell 
                strRet = strRet.Substring(0, strRet.Length - 1)
            End If

            Return strRet
        End Function

        'Format and return for LookupXY values
        Public Shared Function FormatLookupXY(ByVal parm As Parameter) As String
            Dim strCells() As String
            Dim strVals() As String
            Dim strFormat As String
            Dim strRet As String = ""
            Dim i, j As Integer
            Dim k As Integer
            Dim upLimit As Integer
            Dim loLimit As Integer
            Dim Fmt As New ParameterFormatterOne
            ' Split on ";" yields one entry per row. The layout comes from the first row only,
            ' since i is still 0 in the test below. Four cells mean columns 1 to 3 are written and
            ' column 0 is dropped, so "7,1,2.5,9" writes only 1, 2.5 and 9. Any other count means
            ' columns 0 to 2. Every row needs at least upLimit + 1 cells or the index throws.
            strCells = parm.Value.Split(CType(";", Char))
            'assuming X,Y,Xsource and Ysource then loLimit is 1 and upLimit is 3 
            'assuming X,Y, then loLimit is 0 and upLimit is 2
            If strCells(i).Split(CType(",", Char)).Length = 4 Then
                loLimit = 1
                upLimit = 3
            Else
                loLimit = 0
                upLimit = 2
            End If

            'We step thru the table one row at a time.
            'strVals has all cells in a row
            'strCells has all rows 
            For i = 0 To strCells.Length - 1
                strVals = strCells(i).Split(CType(",", Char))
                For j = loLimit To upLimit
                    If j = loLimit Then
                        'first column is always an integer 
                        strFormat = Fmt.FormatIntValue(parm.Prec0, parm.Width0, strVals(j))
                    ElseIf j = upLimit Then
                        'last column is left as it is
                        strFormat = strVals(j)
                    Else
                        'all other columns are doubles 
                        strFormat = FormatDoubleValue(parm.Prec1, parm.Width1, strVals(j))
                    End If
                    'If the first cell, no need to add separator just add the value 
                    If strRet = "" Then
                        'Leave integers as they are 
                        strRet = strFormat
                    Else
                        'if last value is a separator then add value with no comma 
                        If strRet.EndsWith(";") Then
                            'leave separator as it is 
                            strRet += strFormat
                        Else
                            'otherwise add comma then value 
                            strRet += "," & strFormat
                        End If
                    End If
                    strFormat = ""
                Next
                strRet += ";"
                strFormat = ""
            Next

            If strRet.Length > 1 Then
                'remove the last semi colon and return the formatted value for each cell 
                strRet = strRet.Substring(0, strRet.Length - 1)
            End If

            Return strRet
        End Function
        'Format and return LookupSlope values
        Public Shared Function FormatLookupSlope(ByVal parm As Parameter) As String
            ' Each row is read as exactly three cells. Cell 0 goes through FormatIntValue with
            ' pair 0, cell 1 is copied unchanged, and cell 2 goes through FormatDoubleValue with
            ' pair 2. Extra cells are dropped, and fewer than three throws into the Catch.
            Dim strCells() As String
            Dim strVals() As String
            Dim strFormat As String
            Dim strRet As String = ""
            Dim i, j As Integer
            Dim Fmt As New ParameterFormatterOne
            'each tableRow has CpxSlope[0]; Slope[1]; Yint[2]
            strCells = parm.Value.Split(CType(";", Char))
            Try
                For j = 0 To strCells.Length - 1
                    strVals = strCells(j).Split(CType(",", Char))
                    For i = 0 To 2
                        If i = 0 Then
                            'first value is integer 
                            strFormat = Fmt.FormatIntValue(parm.Prec0, parm.Width0, strVals(0))
                        ElseIf i = 2 Then
                            'Yint is always a double 
                            strFormat = FormatDoubleValue(parm.Prec2, parm.Width2, strVals(2))
                        Else
                            strFormat = strVals(i)
                        End If
                        'if 1st cell dont add comma otherwise, make sure that if ; was added just add the formatted value 
                        'Else add ","  then value 

                        If strRet = "" Then
                            strRet = strFormat
                        Else
                            'if last value is a separator then add value with no comma 
                            If strRet.EndsWith(";") Then
                                strRet += strFormat
                            Else
                                strRet += "," + strFormat
                            End If
                        End If
                        strFormat = ""
                    Next
                    strRet += ";"
                    strFormat = ""
                Next
                If strRet.Length > 1 Then
                    'remove the last semi colon and return the formatted value for each cell 
                    strRet = strRet.Substring(0, strRet.Length - 1)
                End If

                Return strRet
            Catch ex As Exception
                ' After the message box the value is returned unchanged, so the caller never
                ' stores Nothing.
                MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, g_strRuntimeErrormsg, MessageBoxButtons.OK)
                Return parm.Value
            End Try

        End Function
        Public Shared Function FormatVector(ByVal parm As Parameter) As String
            Return parm.Value
        End Function
    End Class

    ''' <summary>
    ''' Formats DOUBLE values of a ParameterCollection in place. The Shared Format methods that
    ''' return Boolean only check counts or ranges and change nothing.
    ''' </summary>
    Public Class ParameterFormatter

#Region "Fields"
        Private colParameterCollection As ParameterCollection
#End Region
#Region "Properties"
        'ParameterFormatterCollection (WriteOnly)
        '* Type:  ParameterCollection
        '* Passed alongside the validator
        Public WriteOnly Property FormatterParameterCollection() As ParameterCollection
            Set(ByVal value As ParameterCollection)
                colParameterCollection = value
            End Set
        End Property
#End Region
#Region "Methods"
        Public Sub New()
            colParameterCollection = Nothing
        End Sub
        ''' <summary>
        ''' The new collection is replaced at once by the caller's reference, so the field refers to
        ''' the caller's ParameterCollection, not a copy.
        ''' </summary>
        Public Sub New(ByRef colParmCollection As ParameterCollection)
            If colParmCollection Is Nothing = False Then
                colParameterCollection = New ParameterCollection
                colParameterCollection = colParmCollection
            Else
                colParameterCollection = Nothing
            End If
        End Sub
        'FormatAllParameterValues (bool)
        '* Uses private fields to format all values to the correct length/prec output.
        Public Function FormatAllParameterValues() As Boolean
            ' The collection must be set first, through the second constructor or
            ' FormatterParameterCollection. After the default constructor it is Nothing, and the
            ' For Each in FormatDouble throws. Otherwise FormatDouble always returns True.
            Dim blnRetVal As Boolean = False

            blnRetVal = FormatDouble()
            Return blnRetVal
        End Function
        'FormatDouble (private bool)
        '* Takes all the parameter Doubles and formats them to look pretty
        '* All lookups and vectors must be straightened and then looked at
        Private Function FormatDouble() As Boolean
            Dim objParm As Parameter
            Dim i, j As Integer
            Dim arrVecVals() As String          'array of vector values
            Dim strFormVals As String           'string of comma-delimited formatted vec vals
            Dim iFormCols As Integer        'used for formatting
            Dim arrGridVals() As String         'array of strings, one for each row
            Dim arrRowVals() As String          'array of strings, one for each column
            Dim strFormRowVals As String        'used for formatting
            Dim strFormTblVals As String        'used for formatting
            Dim i0, i1, i2 As Integer       'we use these to determine x/y column location
            Dim ac, ar, tc As Integer
            Dim strFormPrec As String           'precision to use when formatting
            Dim strFormWidth As String          'width to use when formatting

            'Straightened collection:  AKA, x,y for vec, x1,x2,x3; y1,y2,y3 for tables
            For Each objParm In colParameterCollection
                ' Only DOUBLE data is rewritten, and every other type keeps its value. Scalar,
                ' vector and table use Width0/Prec0 for every cell.
                If objParm.ParmType = g_enuParmType.scalar Then
                    'If boolean, do nothing
                    'If Integer,  do nothing
                    If objParm.DataType.Trim.ToUpper = "DOUBLE" Then
                        'Scalar: "x,y"
                        objParm.Value = FormatDoubleValue(CType(objParm.Prec0, Integer), _
                            CType(objParm.Width0, Integer), objParm.Value)
                    End If

                ElseIf objParm.ParmType = g_enuParmType.vector Then

                    'If boolean, do nothing
                    'If Integer,  do nothing
                    If objParm.DataType.Trim.ToUpper = "DOUBLE" Then
                        arrVecVals = objParm.Value.Split(CType(",", Char))
                        strFormVals = ""
                        'use ubound b/c vectors can be any length dimmed
                        For iFormCols = 0 To arrVecVals.Length - 1
                            If strFormVals = "" Then
                                strFormVals = FormatDoubleValue(CInt(objParm.Prec0), _
                                    CInt(objParm.Width0), arrVecVals(iFormCols))
                            Else
                                strFormVals = strFormVals & "," & FormatDoubleValue(CInt(objParm.Prec0), _
                                    CInt(objParm.Width0), arrVecVals(iFormCols))
                            End If
                        Next
                        objParm.Value = strFormVals
                    End If

                ElseIf objParm.ParmType = g_enuParmType.table Then
                    'If boolean, do nothing
                    'If Integer,  do nothing
                    If objParm.DataType.Trim.ToUpper = "DOUBLE" Then
                        arrGridVals = objParm.Value.Split(CType(";", Char))
                        strFormTblVals = ""
                        'Again, use ubound since tables can be any length
                        For ar = 0 To arrGridVals.Length - 1
                            'For each row, split out the values
                            arrRowVals = arrGridVals(ar).Split(CType(",", Char))
                            'For each value in the row
                            For ac = 0 To arrRowVals.Length - 1
                                If strFormTblVals = "" Then
                                    strFormTblVals = FormatDoubleValue(CType(objParm.Prec0, Integer), _
                                        CType(objParm.Width0, Integer), arrRowVals(ac))
                                Else
                                    If strFormTblVals.EndsWith(";") Then
                                        strFormTblVals = strFormTblVals & _
                                            FormatDoubleValue(CType(objParm.Prec0, Integer), _
                                            CType(objParm.Width0, Integer), arrRowVals(ac))
                                    Else
                                        strFormTblVals = strFormTblVals & "," & _
                                            FormatDoubleValue(CType(objParm.Prec0, Integer), _
                                            CType(objParm.Width0, Integer), arrRowVals(ac))
                                    End If
                                End If
                            Next
                            'At the end of each row, put in a semicolon
                            strFormTblVals = strFormTblVals & ";"
                        Next

                        'make sure to replace the ending semicolon
                        strFormTblVals = strFormTblVals.TrimEnd(CType(";", Char))
                        objParm.Value = strFormTblVals
                    End If
                ElseIf objParm.ParmType = g_enuParmType.lookup_slope _
                    Or objParm.ParmType = g_enuParmType.lookup_xy Then
                    ' i1 marks the column copied unchanged: column 1 for lookup_slope, column 2
                    ' for lookup_xy. Columns 0, 1 and 2 otherwise use the Width/Prec pair with the
                    ' same index.
                    If objParm.DataType.Trim.ToUpper = "DOUBLE" Then

                        'figure out what is an x and y
                        'for LUS (just y), for LUXY, everything but x and y need formatted
                        If objParm.ParmType = g_enuParmType.lookup_slope Then
                            i1 = 1
                        Else
                            i1 = 2
                        End If
                        arrGridVals = objParm.Value.Split(CType(";", Char))
                        strFormTblVals = ""
                        'Again, use ubound since tables can be any length
                        For ar = 0 To arrGridVals.Length - 1
                            'For each row, split out the values
                            arrRowVals = arrGridVals(ar).Split(CType(",", Char))
                            'For each value in the row
                            For ac = 0 To arrRowVals.Length - 1
                                'get formatting values
                                tc = ac
                                ' Columns past index 2 get no new pair and keep the width and
                                ' precision of the last column that set them. In a four-column
                                ' lookup_xy row, column 3 reuses pair 1 because column 2 is
                                ' skipped.
                                If tc <> i1 Then
                                    If tc = 0 Then
                                        strFormWidth = objParm.Width0
                                        strFormPrec = objParm.Prec0
                                    ElseIf tc = 1 Then
                                        strFormWidth = objParm.Width1
                                        strFormPrec = objParm.Prec1
                                    ElseIf tc = 2 Then
                                        strFormWidth = objParm.Width2
                                        strFormPrec = objParm.Prec2
                                    End If

                                End If

                                'if it's an x column and not leftmost, don't format
                                If ac <> i1 Then
                                    If strFormTblVals = "" Then
                                        strFormTblVals = FormatDoubleValue(CType(strFormPrec, Integer), _
                                            CType(strFormWidth, Integer), arrRowVals(ac))
                                    Else
                                        If strFormTblVals.EndsWith(";") Then
                                            strFormTblVals = strFormTblVals & _
                                                FormatDoubleValue(CType(strFormPrec, Integer), _
                                                CType(strFormWidth, Integer), arrRowVals(ac))
                                        Else
                                            strFormTblVals = strFormTblVals & "," & _
                                                FormatDoubleValue(CType(strFormPrec, Integer), _
                                                CType(strFormWidth, Integer), arrRowVals(ac))
                                        End If
                                    End If
                                Else
                                    'this is an x column and we don't format
                                    If strFormTblVals.EndsWith(";") Then
                                        ' Column 0 is always formatted before column i1, so the
                                        ' string is never empty here and either ";" or ","
                                        ' precedes the copied cell.
                                        strFormTblVals += arrRowVals(ac)
                                    Else
                                        strFormTblVals = strFormTblVals & "," & arrRowVals(ac)
                                    End If
                                End If


                            Next
                            'At the end of each row, put in a semicolon
                            strFormTblVals = strFormTblVals & ";"
                        Next

                        'make sure to replace the ending semicolon
                        strFormTblVals = strFormTblVals.TrimEnd(CType(";", Char))
                        objParm.Value = strFormTblVals
                    End If

                End If
            Next

            Return True
        End Function
        ''' <summary>
        ''' Unlike the string overload, this one always adds the decimal point, even when Prec is 0.
        ''' It does not call Math.Round, so the format string does the rounding. It adds the leading
        ''' "0" only when Width is wider than the fractional part.
        ''' </summary>
        Public Shared Function FormatDoubleValue(ByVal Prec As Integer, ByVal Width As Integer, _
            ByVal Value As String) As String
            Dim strFormat As String
            Dim d As Double


            'parse out number
            strFormat = Value
            d = CultureSettings.MyCdbl(strFormat)

            'Determine Precision  x.XXXX

            'Set the initial formatting
            strFormat = ""
            strFormat = strFormat.PadRight(Prec, CType("0", Char))
            strFormat = "." + strFormat

            'determine width          xxx.xxxx
            'since all values are positive we
            'leave room for a "-" sign
            If Width > strFormat.Length Then
                ' When Width is not larger, the format stays like ".00" with no integer
                ' placeholder. So 0.5 at Prec 2 and Width 3 prints ".50", while 12.5 still prints
                ' "12.50".
                If Width - strFormat.Length = 1 Then
                    strFormat = "0" + strFormat
                Else
                    strFormat = "0" + strFormat
                    strFormat = strFormat.PadLeft(Width, CType("#", Char))
                End If
            End If

            'Apply the formatting
            strFormat = d.ToString(strFormat)
            'swap the "," and "."
            strFormat = strFormat.Replace(",", "^")
            strFormat = strFormat.Replace(".", ",")
            strFormat = strFormat.Replace("^", ".")

            Return strFormat
        End Function
        Public Shared Function FormatFlag(ByVal parm As Parameter) As Boolean
            'not needed for a flag
            Return True
        End Function
        Public Shared Function FormatOption(ByVal parm As Parameter) As Boolean
            If CType(parm.Value, Integer) >= 1 And CType(parm.Value, Integer) <= CType(parm.Max, Integer) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Shared Function FormatLookupXY(ByVal parm As Parameter) As Boolean
            Dim i As Integer = 0
            Dim arrCells() As String
            arrCells = parm.Value.Split(CType(";", Char))
            If arrCells.Length < 2 Then
                Return False
            End If

            ' A value needs at least two rows and no more than Max rows, so a Max of "0" rejects
            ' every value.
            If arrCells.Length > CType(parm.Max, Integer) Then
                Return False
            End If

            Return True

        End Function

        'Check LookupSlope values
        Public Shared Function FormatLookupSlope(ByVal parm As Parameter) As Boolean
            Dim i As Integer = 0
            Dim arrCells() As String
            arrCells = parm.Value.Split(CType(";", Char))
            ' Split always returns at least one element, so an empty value counts as one row and
            ' passes when Max is 1 or more.
            If arrCells.Length < 1 Then
                Return False
            End If

            If arrCells.Length > CType(parm.Max, Integer) Then
                Return False
            End If

            Return True

        End Function
#End Region

    End Class

#End Region

#Region "Parameter Validator"

    Partial Public Class ParameterValidator

#Region "Properties"
        'ErrorMessage as String (ReadOnly)
        '* Contains the ErrorMessage to populate.
        Public ReadOnly Property ErrorMessage() As String
            Get
                Return m_errMsg
            End Get
        End Property
        'ErrorMessageHeader as String (ReadOnly)
        '* Contains the ErrorMessageHeader to populate.
        Public ReadOnly Property ErrorMessageHeader() As String
            Get
                Return m_errMsgHdr
            End Get
        End Property
#End Region

#Region "Methods"
        'ValidateParameter (Shared bool)
        '* Ensures the parameter complies with the established rules.
        '   -- Verify data size and type.
        '   -- Calls the relevant method. Is this a scalar, etc...
        '   -- Modifiers are checked elsewhere.
        Public Shared Function ValidateParameter(ByVal Parm As Parameter) As Boolean
            ' Results are not combined: each applicable check assigns blnRetVal, so the last one
            ' to run decides. An option that is also a scalar returns the IsValidScalar result. A
            ' lookup failing LookupCheck returns the IsValidLookupSlope or IsValidLookupXY result.
            ' Types with no check return True. Messages set by these checks stay on the local
            ' Valid instance; this Shared method returns only the Boolean.
            Dim blnRetVal As Boolean = True
            Dim Valid As New ParameterValidator

            'behavior validation
            If Parm.IsOption.Trim.ToUpper = "TRUE" Then
                blnRetVal = Valid.IsValidOption(Parm)
            End If

            If Parm.ParmType = g_enuParmType.scalar Then
                blnRetVal = Valid.IsValidScalar(Parm)
            End If
            If Parm.ParmType = g_enuParmType.vector Then
                blnRetVal = Valid.IsValidVector(Parm)
            End If

            'Perform length check on all lookups
            If Parm.ParmType = g_enuParmType.lookup_slope Or Parm.ParmType = g_enuParmType.lookup_xy Then
                If Valid.LookupCheck(Parm) <> 0 Then
                    blnRetVal = False
                End If
            End If
            'Perform additional checks based on lookup type
            If Parm.ParmType = g_enuParmType.lookup_slope Then
                blnRetVal = Valid.IsValidLookupSlope(Parm)
            End If
            If Parm.ParmType = g_enuParmType.lookup_xy Then
                blnRetVal = Valid.IsValidLookupXY(Parm)
            End If

            If Parm.ParmType = g_enuParmType.table Then
                blnRetVal = Valid.IsValidTable(Parm)
            End If

            Return blnRetVal
        End Function

        'ValidInteger (private bool)
        '* Determines if the value is really an Integer
        Private Function ValidInteger(ByVal Parm As Parameter, ByVal ParmVal As String, _
            ByVal Width As Integer, ByVal Prec As Integer) As Boolean
            ' Options go through IsValidOption and then face the same width limit as other
            ' integers.
            Dim blnRetVal As Boolean = True
            Dim i, iMaxInt As Integer
            Dim strMaxInt, strError, strErrHdr As String
            'Options are checked separately
            If Parm.IsOption.Trim.ToUpper = "TRUE" Then
                blnRetVal = Me.IsValidOption(Parm)
            Else

                ' Each character is tested on its own, so an empty value skips the loop and is
                ' caught by the blank test below.
                For i = 0 To ParmVal.Length - 1
                    If Not CultureSettings.MyIsNumeric(ParmVal.Substring(i, 1)) Then
                        strError = g_objResources.GetString("INVALID_INTEGER")
                        strErrHdr = Me.ParameterErrorHeader(Parm)
                        m_errMsg = strError
                        m_errMsgHdr = strErrHdr
                        blnRetVal = False
                        Exit For
                    End If
                Next

                If blnRetVal = True Then
                    ' A blank value returns False without setting a message. CType below throws
                    ' OverflowException for a value beyond Int32.MaxValue, such as "99999999999",
                    ' and nothing in this method catches it.
                    If IsNothing(ParmVal) = True OrElse ParmVal.Trim = "" Then
                        'Since the Integer is a value we don't need
                        'to check to see if it is present
                        blnRetVal = False

                    ElseIf CType(ParmVal, Integer) > CType(Parm.Max, Integer) Then
                        'the following handles what to do with options that can be any value (---)
                        If CType(Parm.Max, Integer) <> 0 Then
                            ' A Max of "0" disables the upper limit, so only a non-zero Max
                            ' rejects here: Max "100" rejects "150".
                            strError = g_objResources.GetString("INVALID_INTEGER_TOO_LARGE") & " " & Parm.Max
                            strErrHdr = Me.ParameterErrorHeader(Parm)
                            m_errMsg = strError
                            m_errMsgHdr = strErrHdr
                            blnRetVal = False
                        Else
                            blnRetVal = True
                        End If
                    End If
                End If

            End If


            ' The limit is Width nines: Width 4 gives 9999, so 12345 fails. Width 0 still gives
            ' "9". Width 10 or more overflows Integer.Parse, so Width must stay between 0 and 9.
            If blnRetVal Then
                'Perform the integer check
                strMaxInt = ("9").PadRight(Integer.Parse(CStr(Width)), CType("9", Char))
                iMaxInt = Integer.Parse(strMaxInt)
                If Decimal.Parse(ParmVal) > iMaxInt Then
                    strError = g_objResources.GetString("INVALID_INTEGER_BAD_FORMAT") & " " & strMaxInt
                    strErrHdr = Me.ParameterErrorHeader(Parm)
                    m_errMsg = strError
                    m_errMsgHdr = strErrHdr
                    blnRetVal = False
                Else
                    blnRetVal = True
                End If
            End If

            Return blnRetVal
        End Function
        'ValidDouble (private bool)
        '* Determines if the value is really a double
        Private Function ValidDouble(ByVal Parm As Parameter, ByVal ParmVal As String, _
            ByVal Width As Integer, ByVal Prec As Integer) As Boolean
            Dim blnRetVal As Boolean = True
            Dim dParmVal, dMaxInput, dMaxDouble As Double
            Dim strError, strErrHdr, strMaxDouble As String
            Dim dcMaxInput As Decimal

            ' appCI is used when set, otherwise currCI. NumberStyles.Float accepts surrounding
            ' white space, a leading sign, a decimal point and an exponent, but no group
            ' separator. So "1,000.5" fails where "," is the group separator.
            If appCI IsNot Nothing Then
                'Read previous application
                If IsNothing(ParmVal) = True OrElse ParmVal = "" Then
                    strError = g_objResources.GetString("INVALID_DOUBLE")

                    strErrHdr = Me.ParameterErrorHeader(Parm)
                    m_errMsg = strError
                    m_errMsgHdr = strErrHdr
                    blnRetVal = False

                ElseIf (Double.TryParse(ParmVal, NumberStyles.Float, appCI, dParmVal) = False) Then


                    strError = g_objResources.GetString("INVALID_DOUBLE")
                    strErrHdr = Me.ParameterErrorHeader(Parm)
                    m_errMsg = strError
                    m_errMsgHdr = strErrHdr
                    blnRetVal = False

                ElseIf dParmVal > Double.MaxValue Then
                    strError = g_objResources.GetString("INVALID_DOUBLE_TOO_LARGE") & " " & CultureSettings.MyCdbl(Double.MaxValue).ToString
                    strErrHdr = Me.ParameterErrorHeader(Parm)
                    m_errMsg = strError
                    m_errMsgHdr = strErrHdr
                    blnRetVal = False
                Else
                    blnRetVal = True
                End If

            Else
                'Use current application
                If IsNothing(ParmVal) = True OrElse ParmVal = "" Then
                    strError = g_objResources.GetString("INVALID_DOUBLE")

                    strErrHdr = Me.ParameterErrorHeader(Parm)
                    m_errMsg = strError
                    m_errMsgHdr = strErrHdr
                    blnRetVal = False

                ElseIf Not (Double.TryParse(ParmVal, NumberStyles.Float, currCI, dParmVal)) Then
                    strError = g_objResources.GetString("INVALID_DOUBLE")

                    strErrHdr = Me.ParameterErrorHeader(Parm)
                    m_errMsg = strError
                    m_errMsgHdr = strErrHdr
                    blnRetVal = False

                ElseIf dParmVal > Double.MaxValue Then
                    strError = g_objResources.GetString("INVALID_DOUBLE_TOO_LARGE") & " " & CultureSettings.MyCdbl(Double.MaxValue).ToString
                    strErrHdr = Me.ParameterErrorHeader(Parm)
                    m_errMsg = strError
                    m_errMsgHdr = strErrHdr
                    blnRetVal = False
                Else
                    blnRetVal = True
                End If
            End If

            If blnRetVal Then

                ' The branch tests Prec0 while the digits come from Prec; IsValidScalar passes
                ' Prec0 for both, so there they agree. With precision "0" the limit is Width
                ' nines, e.g. Width 4 gives 9999.
                If Parm.Prec0.Trim <> "0" Then

                    'Create the string representation of max digits
                    If (Width - Prec) = 1 Then
                        'Max double is .##
                        strMaxDouble = "0".PadRight((Width - 1 - Prec), CType("9", Char))
                    Else
                        'Max digits is likely ###.##
                        strMaxDouble = "9".PadRight((Width - 1 - Prec), CType("9", Char))
                    End If
                    ' Width counts the decimal point. Width 6 and Prec 2 give "999" + "." + "99" =
                    ' "999.99". Width 3 and Prec 2 take the branch above and give "0.99". Width
                    ' must be greater than Prec, since PadRight throws on a negative length.
                    strMaxDouble = strMaxDouble + "." + ("9").PadRight(Prec, CType("9", Char))
                Else
                    strMaxDouble = ("9").PadRight(Width, CType("9", Char))
                End If

                'Parse it back to its value and convert to decimal for comparisons.
                dcMaxInput = CultureSettings.MyCdcml(strMaxDouble)

                ' Only an upper bound is enforced, so any negative number passes this comparison.
                If CultureSettings.MyCdcml(ParmVal) > dcMaxInput Then
                    strError = g_objResources.GetString("INVALID_DOUBLE_BAD_FORMAT") & " " & strMaxDouble
                    strErrHdr = Me.ParameterErrorHeader(Parm)
                    m_errMsg = strError
                    m_errMsgHdr = strErrHdr
                    blnRetVal = False
                Else
                    blnRetVal = True
                End If
            End If

            Return blnRetVal
        End Function
        'IsValidScalar (bool)
        '* Checks values intended to be scalar against valid Int/Dbl values
        '   -  Confirm fraction
        '       -  Check for a single decimal point
        '       -  Check both parts are numbers
        '   -  Confirm not fraction
        '       -  Check Int
        '       -  Check String length
        '       -  Check Dbl
        Public Function IsValidScalar(ByVal Parm As Parameter) As Boolean
            Dim blnRetVal As Boolean = True
            Dim IsFract As Boolean
            Dim strParmVal As String
            Dim SplitValue() As String
            Dim IntoVal, DecVal As Integer
            Dim strError As String
            'determine whether fraction or not
            If Parm.IsFraction.Trim.ToUpper = "TRUE" Then
                IsFract = True
            Else
                IsFract = False
            End If

            strParmVal = Parm.Value.Trim

            'Ints and doubles can not be empty
            If Parm.DataType.Trim.ToUpper() <> "STRING" Then
                ' For INT and DOUBLE the type check below reassigns blnRetVal, and both also
                ' reject a blank value; other non-string types keep this False.
                If strParmVal = "" Then
                    strError = g_objResources.GetString("INVALID_STRING")
                    m_errMsg = strError
                    m_errMsgHdr = Me.ParameterErrorHeader(Parm)
                    blnRetVal = False
                End If
            End If

            Try
                ' A value with no "." also passes the many-decimals test, since both indexes are
                ' -1, and reaches the split. SplitValue(1) does not exist there, so the Catch
                ' returns False with the no-decimal message already set.
                If IsFract = True Then
                    'fraction should include a decimal point
                    If strParmVal.IndexOf(".") < 0 Then
                        'A number with no decimal is not a fraction. 
                        strError = g_objResources.GetString("INVALID_FRACTION_NO_DECIMAL")
                        m_errMsg = strError
                        m_errMsgHdr = Me.ParameterErrorHeader(Parm)
                        blnRetVal = False
                    End If
                    'fraction can only have one decimal point indicator
                    If strParmVal.IndexOf(".") <> strParmVal.LastIndexOf(".") Then
                        strError = g_objResources.GetString("INVALID_FRACTION_MANY_DECIMALS")

                        m_errMsg = strError
                        m_errMsgHdr = Me.ParameterErrorHeader(Parm)
                        blnRetVal = False
                    Else

                        'numbers before and after decimal point must be integers
                        'separate values by decimal point indicator
                        SplitValue = strParmVal.Split(".".ToCharArray())
                        'try to parse values as integers
                        IntoVal = CType(SplitValue(0), Integer)

                        ' Each part must convert to Integer. "1.5" passes, while "1.", "1.a" or a
                        ' part beyond Integer range throws into the Catch. Leading zeros are lost,
                        ' so "3.05" gives 5 here.
                        DecVal = CType(SplitValue(1), Integer)

                        If CultureSettings.MyIsNumeric(IntoVal) AndAlso CultureSettings.MyIsNumeric(DecVal) Then
                            blnRetVal = True
                        Else

                            strError = g_objResources.GetString("INVALID_FRACTION_BAD_NUMBER")
                            m_errMsg = strError
                            m_errMsgHdr = Me.ParameterErrorHeader(Parm)
                            blnRetVal = False
                        End If

                    End If
                Else
                    If Parm.DataType.Trim.ToUpper = "INT" Then
                        'Perform some validator magicks here
                        Dim Valid As New ParameterValidator
                        ' Messages that ValidInteger sets are copied to Me on failure, as in the
                        ' DOUBLE branch below.
                        blnRetVal = Valid.ValidInteger(Parm, strParmVal, CType(Parm.Width0, Integer), CType(Parm.Prec0, Integer))
                        If blnRetVal = False Then
                            m_errMsg = Valid.ErrorMessage
                            m_errMsgHdr = Valid.ErrorMessageHeader
                        End If
                    ElseIf Parm.DataType.Trim.ToUpper = "STRING" Then

                        Dim testLength As Integer = CType(Parm.Cols, Integer)
                        If testLength <> 0 Then
                            If strParmVal.Length > testLength Then

                                ' The unit word is appended here rather than taken from resources.
                                ' "en" gets " characters." and every other language gets the
                                ' French text, so Cols 10 adds " 10 characters." in English.
                                If g_strInterfaceLanguage = "en" Then
                                    strError = g_objResources.GetString("INVALID_STRING_TOO_LONG") & " " & testLength.ToString & " characters."
                                Else
                                    strError = g_objResources.GetString("INVALID_STRING_TOO_LONG") & " " & testLength.ToString & " caractères."
                                End If


                                m_errMsg = strError
                                m_errMsgHdr = Me.ParameterErrorHeader(Parm)
                                blnRetVal = False
                            Else
                                blnRetVal = True
                            End If
                        Else
                            blnRetVal = True 'No length check necessary
                        End If
                    ElseIf Parm.DataType.Trim.ToUpper = "DOUBLE" Then
                        Dim Valid As New ParameterValidator
                        blnRetVal = Valid.ValidDouble(Parm, strParmVal, CType(Parm.Width0, Integer), CType(Parm.Prec0, Integer))
                        If blnRetVal = False Then
                            'Set the error message
                            m_errMsg = Valid.ErrorMessage
                            m_errMsgHdr = Valid.ErrorMessageHeader
                        End If
                    End If
                End If
                'return true if the datatype correct  and value is less than Max val 
                Return blnRetVal
            Catch ex As Exception
                ' Any conversion failure ends in False without writing a new message, so
                ' ErrorMessage may still hold text from an earlier check, or none.
                Return False
            End Try
        End Function
        'IsValidFlag (bool)
        '* Verifies value is really a flag.  Shouldn't be much to do here.
        Public Function IsValidFlag(ByVal parm As Parameter) As Boolean
            Dim strError As String = ""
            If IsNothing(parm.Value) = True OrElse parm.Value.Trim = "" Then
                strError = g_objResources.GetString("INVALID_FLAG")
                m_errMsg = String.Format(strError)
                m_errMsgHdr = g_objResources.GetString("INVALID_FLAG")
                Return False
            End If

            Return True
        End Function
        'IsValidOption (bool)
        '* Verification shouldn't be necessary here...the value should have previously been set
        '   - by the dropdown (tab two) parameters by previously validated portions of the GUI.
        Public Function IsValidOption(ByVal parm As Parameter) As Boolean
            Dim blnRetVal As Boolean = True
            Dim strError As String

            If IsNothing(parm.Value) = True OrElse parm.Value.Trim = "" Then

                strError = ""
                strError = g_objResources.GetString("INVALID_OPTION")
                m_errMsg = String.Format(strError)
                m_errMsgHdr = g_objResources.GetString("INVALID_OPTION")

                Return False
            Else
                ' 2147483647 is Int32.MaxValue. Decimal.Parse throws on non-numeric text.
                ' Integer.Parse below throws for anything larger, or for a fraction such as "1.5",
                ' so the value must be a whole number in Integer range.
                If Decimal.Parse(parm.Value) > 2147483647 Then
                    'Will always cause a failure in verification process

                    strError = ""
                    strError = g_objResources.GetString("PARMVAL_OPTMAX")
                    ' The message format receives Name as argument 0 and Max as argument 1.
                    m_errMsg = String.Format(strError, parm.Name, parm.Max)
                    m_errMsgHdr = g_objResources.GetString("INVALID_OPTION")
                    blnRetVal = False
                End If

                'Verify that the option has correct data/value pairing.
                If (Integer.Parse(parm.Value) >= 1 And Integer.Parse(parm.Value) <= Integer.Parse(parm.Max)) Then
                    ' The accepted range is 1 to Max inclusive: Max "3" accepts 1, 2 and 3. And
                    ' evaluates both Parse calls.
                    Return True
                End If

                strError = ""
                strError = g_objResources.GetString("PARMVAL_OPTMAX")
                m_errMsg = String.Format(strError, parm.Name, parm.Max)
                m_errMsgHdr = g_objResources.GetString("INVALID_OPTION")
                blnRetVal = False
            End If
            Return blnRetVal
        End Function
#End Region

    End Class

#End Region

End Module
