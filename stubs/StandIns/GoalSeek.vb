' Stand-in for the goal-seeker program goalseek.exe, which cannot be had here: a plain search, not a rebuild.
' Called as (the form's batch file, key="value" arguments; the CMD stand-in takes the quotes off)
'   goalseek.exe "<path>\<name>.cpr" table=<key> row=<r> col=<c> target=<t> tol=<e> method=newton|binary [lo=<a> hi=<b>]
'                s1=<fraction> s2=<fraction> summary=Y|N file=mpr|apr parm=<NAME> parm=<NAME(r)> parm=<NAME(r,c)> ...
' In a work folder it copies the simulation's control file and the parameter files it names, sets every selected
' cell of the base tax-transfer file (file=mpr, INPBASMPR) or of the adjustment file (file=apr, INPAPR) to a trial
' value, runs the model stand-in (Model.vb) and reads cell (row, col) of the table from the .tbl as the program
' reads it (column 0 holds the row labels). Newton's method starts from the current value of the first cell;
' the binary search halves [lo, hi]. It stops when the cell is within tol of the target, or after a step limit.
' Each step is printed (only the result with summary=Y). When found, the parameter file with the found value is
' written beside the simulation as <file stem>_gs<ext> (e.g. sim1_B_gs.mpr); exit code 0, otherwise 1.
' The stand-in model always uses every household, so the sample fractions s1 and s2 are only checked and shown.
Option Strict On
Option Explicit On

Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions

Public Module GoalSeek

    Private Const MaxSteps As Integer = 40

    Private Class Cell
        Public Text As String
        Public Name As String
        Public Row As Integer
        Public Column As Integer
    End Class

    Private m_strWork As String
    Private m_strControl As String
    Private m_strParameterFile As String
    Private m_lines() As String
    Private m_cells As New List(Of Cell)
    Private m_strTable As String
    Private m_intRow, m_intColumn As Integer
    Private m_blnInteger As Boolean
    Private m_intRuns As Integer

    Private Function Inv(ByVal d As Double) As String
        Return d.ToString("0.######", CultureInfo.InvariantCulture)
    End Function

    Private Function ToDouble(ByVal s As String, ByVal strWhat As String) As Double
        Dim d As Double
        If Not Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Throw New ArgumentException(strWhat & ": not a number: " & s)
        Return d
    End Function

    Public Function Run(ByVal args() As String) As Integer
        Dim keys As New Dictionary(Of String, String)
        Dim strSimulation As String = Nothing
        m_cells.Clear()
        Try
            For Each strArg As String In args
                Dim a As String = strArg.Trim()
                If a = "" Then Continue For
                Dim intEq As Integer = a.IndexOf("="c)
                If intEq > 0 AndAlso Regex.IsMatch(a.Substring(0, intEq), "^[a-z0-9]+$") Then
                    Dim strKey As String = a.Substring(0, intEq)
                    Dim strValue As String = a.Substring(intEq + 1).Trim(""""c).Trim()
                    If strKey = "parm" Then
                        m_cells.Add(ParseCell(strValue))
                    Else
                        keys(strKey) = strValue
                    End If
                ElseIf strSimulation Is Nothing Then
                    strSimulation = a
                Else
                    Throw New ArgumentException("unexpected argument: " & a)
                End If
            Next
            For Each strKey As String In New String() {"table", "row", "col", "target", "tol", "method"}
                If Not keys.ContainsKey(strKey) OrElse keys(strKey) = "" Then Throw New ArgumentException("missing " & strKey & "=")
            Next
            If strSimulation Is Nothing Then Throw New ArgumentException("no simulation (.cpr) given")
            If m_cells.Count = 0 Then Throw New ArgumentException("no parameter cell given (parm=)")
            Return Search(Program.LocalPath(strSimulation), keys)
        Catch ex As ArgumentException
            Console.WriteLine("goalseek: " & ex.Message)
            Console.WriteLine("usage: goalseek.exe <sim>.cpr table= row= col= target= tol= method=newton|binary [lo= hi=] s1= s2= summary=Y|N file=mpr|apr parm=NAME[(r[,c])] ...")
            Return 2
        Catch ex As Exception
            Console.WriteLine("goalseek: " & ex.Message)
            Return 1
        Finally
            If m_strWork IsNot Nothing AndAlso Directory.Exists(m_strWork) Then
                Try
                    Directory.SetCurrentDirectory(Path.GetTempPath())
                    Directory.Delete(m_strWork, True)
                Catch
                End Try
            End If
        End Try
    End Function

    Private Function ParseCell(ByVal s As String) As Cell
        Dim m As Match = Regex.Match(s.Trim(), "^([A-Za-z][A-Za-z0-9_]*)(\((\d+)(,(\d+))?\))?$")
        If Not m.Success Then Throw New ArgumentException("bad parameter cell: " & s)
        Dim c As New Cell
        c.Text = s.Trim()
        c.Name = m.Groups(1).Value
        If m.Groups(3).Success Then c.Row = CInt(m.Groups(3).Value)
        If m.Groups(5).Success Then c.Column = CInt(m.Groups(5).Value)
        Return c
    End Function

    Private Function Search(ByVal strSimulation As String, ByVal keys As Dictionary(Of String, String)) As Integer
        If Not File.Exists(strSimulation) Then Throw New FileNotFoundException("simulation not found: " & strSimulation)
        Dim strDir As String = Path.GetDirectoryName(Path.GetFullPath(strSimulation))
        Dim ctl As ParameterFile = ParameterFile.Load(strSimulation)
        Dim strWhich As String = If(keys.ContainsKey("file") AndAlso keys("file").ToLowerInvariant() = "apr", "INPAPR", "INPBASMPR")
        m_strTable = keys("table").ToUpperInvariant()
        m_intRow = CInt(ToDouble(keys("row"), "row"))
        m_intColumn = CInt(ToDouble(keys("col"), "col"))
        Dim dblTarget As Double = ToDouble(keys("target"), "target")
        Dim dblTolerance As Double = ToDouble(keys("tol"), "tol")
        If dblTolerance <= 0 Then Throw New ArgumentException("tol must be above 0")
        For Each strKey As String In New String() {"s1", "s2"}
            If keys.ContainsKey(strKey) Then
                Dim d As Double = ToDouble(keys(strKey), strKey)
                If d <= 0 OrElse d > 1 Then Throw New ArgumentException(strKey & " must be a fraction above 0 and at most 1")
            End If
        Next
        Dim blnSummary As Boolean = keys.ContainsKey("summary") AndAlso keys("summary").ToUpperInvariant() = "Y"
        Dim blnBinary As Boolean = keys("method").ToLowerInvariant() = "binary"

        ' a work folder with the control file and the input files it names beside it
        m_strWork = Path.Combine(Path.GetTempPath(), "goalseek-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(m_strWork)
        m_strControl = Path.Combine(m_strWork, Path.GetFileName(strSimulation))
        File.Copy(strSimulation, m_strControl)
        For Each strName As String In New String() {"INPAPR", "INPBASMPR", "INPVARMPR"}
            Dim entry As ParameterEntry = ctl.Item(strName)
            If entry Is Nothing OrElse entry.Value = "" Then Continue For
            Dim strFile As String = Program.LocalPath(entry.Value)
            If Not Path.IsPathRooted(strFile) Then
                If File.Exists(Path.Combine(strDir, strFile)) Then File.Copy(Path.Combine(strDir, strFile), Path.Combine(m_strWork, Path.GetFileName(strFile)), True)
            End If
        Next
        Dim varied As ParameterEntry = ctl.Item(strWhich)
        If varied Is Nothing OrElse varied.Value = "" Then Throw New ArgumentException(strWhich & " is not given in " & strSimulation)
        Dim strVaried As String = Program.LocalPath(varied.Value)
        If Not Path.IsPathRooted(strVaried) Then strVaried = Path.Combine(strDir, strVaried)
        If Not File.Exists(strVaried) Then Throw New FileNotFoundException("parameter file not found: " & strVaried)
        If Path.IsPathRooted(Program.LocalPath(varied.Value)) Then
            Throw New ArgumentException(strWhich & " must name a file of the simulation's folder, not " & varied.Value)
        End If
        m_strParameterFile = Path.Combine(m_strWork, Path.GetFileName(strVaried))
        m_lines = File.ReadAllLines(strVaried, Program.Latin1)

        ' the current value of the first cell starts Newton's method; whole numbers stay whole
        Dim strCurrent As String = GetCell(m_lines, m_cells(0))
        Dim dblCurrent As Double = ToDouble(strCurrent, m_cells(0).Text)
        m_blnInteger = True
        For Each c As Cell In m_cells
            If GetCell(m_lines, c).Contains(".") Then m_blnInteger = False
        Next

        Dim strCells As String = String.Join(", ", m_cells.ConvertAll(Function(c) c.Text).ToArray())
        Console.WriteLine("Goal seeker (stand-in): " & Path.GetFileName(strSimulation) & ", " & Path.GetFileName(strVaried) & ": " & strCells)
        Console.WriteLine("Target: table " & m_strTable & " row " & m_intRow & " column " & m_intColumn & " = " & Inv(dblTarget) & " within " & Inv(dblTolerance) &
                          ", " & If(blnBinary, "binary search", "Newton's method"))

        Dim dblFound As Double = Double.NaN
        Dim dblBest As Double = dblCurrent
        Dim dblBestValue As Double = Double.NaN
        Dim intStep As Integer = 0
        Dim report = Sub(x As Double, y As Double)
                         intStep += 1
                         If Double.IsNaN(dblBestValue) OrElse Math.Abs(y - dblTarget) < Math.Abs(dblBestValue - dblTarget) Then
                             dblBest = x
                             dblBestValue = y
                         End If
                         If Not blnSummary Then Console.WriteLine("Step " & intStep & ": " & strCells & " = " & Inv(x) & "  ->  cell = " & Inv(y) & "  (off by " & Inv(y - dblTarget) & ")")
                     End Sub

        If blnBinary Then
            If Not keys.ContainsKey("lo") OrElse Not keys.ContainsKey("hi") Then Throw New ArgumentException("the binary search needs lo= and hi=")
            Dim lo As Double = Whole(ToDouble(keys("lo"), "lo"))
            Dim hi As Double = Whole(ToDouble(keys("hi"), "hi"))
            If lo >= hi Then Throw New ArgumentException("lo must be below hi")
            Dim ylo As Double = Evaluate(lo)
            report(lo, ylo)
            Dim yhi As Double = Evaluate(hi)
            report(hi, yhi)
            If Math.Abs(ylo - dblTarget) <= dblTolerance Then
                dblFound = lo
            ElseIf Math.Abs(yhi - dblTarget) <= dblTolerance Then
                dblFound = hi
            ElseIf Math.Sign(ylo - dblTarget) = Math.Sign(yhi - dblTarget) Then
                Console.WriteLine("The target is not between the values at the two limits.")
            Else
                While intStep < MaxSteps AndAlso Not (m_blnInteger AndAlso hi - lo <= 1)
                    Dim mid As Double = Whole((lo + hi) / 2)
                    Dim y As Double = Evaluate(mid)
                    report(mid, y)
                    If Math.Abs(y - dblTarget) <= dblTolerance Then
                        dblFound = mid
                        Exit While
                    End If
                    If Math.Sign(y - dblTarget) = Math.Sign(ylo - dblTarget) Then
                        lo = mid
                        ylo = y
                    Else
                        hi = mid
                    End If
                End While
            End If
        Else
            Dim x As Double = dblCurrent
            While intStep < MaxSteps
                Dim y As Double = Evaluate(x)
                report(x, y)
                If Math.Abs(y - dblTarget) <= dblTolerance Then
                    dblFound = x
                    Exit While
                End If
                ' slope from a small step
                Dim h As Double = If(x <> 0, Math.Abs(x) * 0.01, 0.01)
                If m_blnInteger Then h = Math.Max(1, Math.Round(h))
                Dim dblSlope As Double = (Evaluate(x + h) - y) / h
                If dblSlope = 0 Then
                    Console.WriteLine("The table cell does not change with " & strCells & "; Newton's method stops.")
                    Exit While
                End If
                Dim xNext As Double = Whole(x - (y - dblTarget) / dblSlope)
                If xNext = x Then Exit While
                x = xNext
            End While
        End If

        If Double.IsNaN(dblFound) Then
            Console.WriteLine("Not found within " & Inv(dblTolerance) & " after " & intStep & " steps (" & m_intRuns & " model runs); closest: " &
                              strCells & " = " & Inv(dblBest) & " gives " & Inv(dblBestValue) & ".")
            Return 1
        End If
        Dim strOut As String = Path.Combine(strDir, Path.GetFileNameWithoutExtension(strVaried) & "_gs" & Path.GetExtension(strVaried))
        File.WriteAllLines(strOut, WithValue(dblFound), Program.Latin1)
        Console.WriteLine("Found: " & strCells & " = " & Inv(dblFound) & " gives " & Inv(Evaluate(dblFound)) & " (target " & Inv(dblTarget) & ", tolerance " & Inv(dblTolerance) &
                          ") after " & intStep & " steps, " & m_intRuns & " model runs.")
        Console.WriteLine("Written: " & strOut)
        Return 0
    End Function

    Private Function Whole(ByVal d As Double) As Double
        Return If(m_blnInteger, Math.Round(d), d)
    End Function

#Region " Parameter cells "
    ''' <summary>Index of the parameter line of that name (the last one), or -1.</summary>
    Private Function FindParameter(ByVal lines() As String, ByVal strName As String) As Integer
        Dim intFound As Integer = -1
        For i As Integer = 0 To lines.Length - 1
            If ParameterFile.IsParameterLine(lines(i)) AndAlso Regex.IsMatch(lines(i), "^" & Regex.Escape(strName) & "(\s|$)") Then intFound = i
        Next
        Return intFound
    End Function

    ''' <summary>Line index and token of a cell: the value on the parameter line for NAME, the row line for NAME(r),
    ''' the c-th number of the row line for NAME(r,c).</summary>
    Private Function Locate(ByVal lines() As String, ByVal c As Cell, ByRef intToken As Integer) As Integer
        Dim intLine As Integer = FindParameter(lines, c.Name)
        If intLine < 0 Then Throw New ArgumentException("parameter " & c.Name & " not found in " & Path.GetFileName(m_strParameterFile))
        If c.Row = 0 Then
            intToken = 2
            Return intLine
        End If
        Dim intRow As Integer = 0
        For i As Integer = intLine + 1 To lines.Length - 1
            Dim s As String = lines(i)
            If s.Trim() = "" OrElse Not (s.StartsWith(" ") OrElse s.StartsWith(vbTab)) OrElse s.Trim().StartsWith("#") Then Exit For
            intRow += 1
            If intRow = c.Row Then
                intToken = Math.Max(1, c.Column)
                Return i
            End If
        Next
        Throw New ArgumentException(c.Text & ": " & c.Name & " has no row " & c.Row)
    End Function

    Private Function Tokens(ByVal strLine As String) As MatchCollection
        Return Regex.Matches(strLine.Split("#"c)(0), "\S+")
    End Function

    Private Function GetCell(ByVal lines() As String, ByVal c As Cell) As String
        Dim intToken As Integer
        Dim intLine As Integer = Locate(lines, c, intToken)
        Dim m As MatchCollection = Tokens(lines(intLine))
        If intToken > m.Count Then Throw New ArgumentException(c.Text & ": no such cell")
        Return m(intToken - 1).Value
    End Function

    ''' <summary>The parameter file's lines with every selected cell set to the value, aligned as before.</summary>
    Private Function WithValue(ByVal x As Double) As String()
        Dim lines() As String = CType(m_lines.Clone(), String())
        Dim strValue As String = If(m_blnInteger, Math.Round(x).ToString("0", CultureInfo.InvariantCulture), x.ToString("0.0#####", CultureInfo.InvariantCulture))
        For Each c As Cell In m_cells
            Dim intToken As Integer
            Dim intLine As Integer = Locate(lines, c, intToken)
            Dim m As MatchCollection = Tokens(lines(intLine))
            If intToken > m.Count Then Throw New ArgumentException(c.Text & ": no such cell")
            Dim tok As Match = m(intToken - 1)
            Dim strLine As String = lines(intLine)
            Dim intStart As Integer = tok.Index
            Dim strNew As String = strValue
            If strNew.Length < tok.Length Then
                ' a shorter number keeps the right edge of the column
                strNew = strNew.PadLeft(tok.Length)
            Else
                ' a longer one takes blanks on its left, leaving at least one
                Dim intExtra As Integer = strNew.Length - tok.Length
                While intExtra > 0 AndAlso intStart >= 2 AndAlso strLine(intStart - 1) = " "c AndAlso strLine(intStart - 2) = " "c
                    intStart -= 1
                    intExtra -= 1
                End While
            End If
            lines(intLine) = strLine.Substring(0, intStart) & strNew & strLine.Substring(tok.Index + tok.Length)
        Next
        Return lines
    End Function
#End Region

#Region " Model run and table cell "
    ''' <summary>Runs the model stand-in in the work folder with the cells at x; gives the table cell.</summary>
    Private Function Evaluate(ByVal x As Double) As Double
        File.WriteAllLines(m_strParameterFile, WithValue(x), Program.Latin1)
        Dim strOld As String = Directory.GetCurrentDirectory()
        Dim outOld As TextWriter = Console.Out
        Dim intResult As Integer
        Try
            Directory.SetCurrentDirectory(m_strWork)
            Console.SetOut(TextWriter.Null)
            intResult = Model.Run(New String() {Path.GetFileName(m_strControl) & "##N#N#N#N"})
        Finally
            Console.SetOut(outOld)
            Directory.SetCurrentDirectory(strOld)
        End Try
        m_intRuns += 1
        Dim ctl As ParameterFile = ParameterFile.Load(m_strControl)
        Dim strStem As String = Path.GetFileNameWithoutExtension(m_strControl)
        If intResult <> 0 Then
            Dim strLog As String = OutputFile(ctl, "OUTLOG", strStem & ".log")
            Dim strError As String = "the model run failed"
            If File.Exists(strLog) Then
                For Each strLine As String In File.ReadAllLines(strLog, Program.Latin1)
                    If strLine.StartsWith("error(") Then strError = strLine
                Next
            End If
            Throw New InvalidOperationException("at " & Inv(x) & ": " & strError)
        End If
        Return ReadCell(OutputFile(ctl, "OUTTBL", strStem & ".tbl"))
    End Function

    Private Function OutputFile(ByVal ctl As ParameterFile, ByVal strName As String, ByVal strDefault As String) As String
        Dim entry As ParameterEntry = ctl.Item(strName)
        Dim strFile As String = If(entry Is Nothing OrElse entry.Value = "", strDefault, Program.LocalPath(entry.Value))
        If Path.IsPathRooted(strFile) Then Return strFile
        Return Path.Combine(m_strWork, strFile)
    End Function

    ''' <summary>Cell (row, column) of the table, as the program's table reader splits it: after "Table key:", the
    ''' block between the first two '+' rules is the headings when a row follows the second rule, else the data.</summary>
    Private Function ReadCell(ByVal strFile As String) As Double
        Dim lines() As String = File.ReadAllLines(strFile, Program.Latin1)
        Dim i As Integer = 0
        While i < lines.Length
            Dim m As Match = Regex.Match(lines(i).Trim(), "^Table(au)?\s+([^:]+):")
            If m.Success AndAlso m.Groups(2).Value.Trim().ToUpperInvariant() = m_strTable Then Exit While
            i += 1
        End While
        If i >= lines.Length Then Throw New InvalidOperationException("table " & m_strTable & " not found in " & Path.GetFileName(strFile))
        While i < lines.Length AndAlso Not lines(i).StartsWith("+")
            i += 1
        End While
        i += 1
        Dim block As New List(Of String)
        While i < lines.Length AndAlso Not lines(i).StartsWith("+")
            block.Add(lines(i))
            i += 1
        End While
        i += 1
        Dim rows As New List(Of String)
        If i >= lines.Length OrElse lines(i).Trim() = "" Then
            rows = block
        Else
            While i < lines.Length AndAlso (lines(i).StartsWith("|") OrElse lines(i).StartsWith("+"))
                If lines(i).StartsWith("|") Then rows.Add(lines(i))
                i += 1
            End While
        End If
        If m_intRow < 1 OrElse m_intRow > rows.Count Then Throw New InvalidOperationException("table " & m_strTable & " has no row " & m_intRow)
        Dim cells() As String = rows(m_intRow - 1).Trim().Trim("|"c).Split("|"c)
        If m_intColumn < 1 OrElse m_intColumn >= cells.Length Then Throw New InvalidOperationException("table " & m_strTable & " has no column " & m_intColumn)
        Return ToDouble(cells(m_intColumn).Trim(), "table " & m_strTable & " cell")
    End Function
#End Region

End Module
