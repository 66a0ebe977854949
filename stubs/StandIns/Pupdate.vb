' Stand-in for the parameter file update tool pupdate.exe (Tools > Update parameter files runs it from a .bat):
'   pupdate.exe cur="<file to grow>" [nxt="<reference file>"] out="<new file>" "<NAME>=<VALUE>" ...
' It copies the cur file to the out file line by line and changes the value of every parameter that has a
' "# Update: <TYPE>=<NAME>" comment under it:
'   NAME given as an argument:  TYPE FACTOR multiplies the value by VALUE; any other TYPE sets the value to VALUE.
'   NAME not given, nxt given:   the value is taken from the same parameter in the nxt file.
'   otherwise the value stays. Numbers keep their count of decimals and the column where they end.
' A missing cur= or out= argument or a missing cur file: a message on standard error and exit code 1.
Option Strict On
Option Explicit On

Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO

Public Module Pupdate

    Public Function Run(ByVal args() As String) As Integer
        Dim strCur As String = "", strNxt As String = "", strOut As String = ""
        Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each strArg As String In args
            Dim intEq As Integer = strArg.IndexOf("="c)
            If intEq <= 0 Then Continue For
            Dim strName As String = strArg.Substring(0, intEq).Trim()
            Dim strValue As String = strArg.Substring(intEq + 1).Trim()
            Select Case strName.ToLowerInvariant()
                Case "cur" : strCur = strValue
                Case "nxt" : strNxt = strValue
                Case "out" : strOut = strValue
                Case Else : values(strName) = strValue
            End Select
        Next
        If strCur = "" OrElse strOut = "" Then
            Console.Error.WriteLine("pupdate: usage: pupdate cur=<file> [nxt=<file>] out=<file> NAME=VALUE ...")
            Return 1
        End If
        strCur = Program.LocalPath(strCur)
        strOut = Program.LocalPath(strOut)
        If Not File.Exists(strCur) Then
            Console.Error.WriteLine("pupdate: file not found: " & strCur)
            Return 1
        End If
        Dim nxt As ParameterFile = Nothing
        If strNxt <> "" Then
            strNxt = Program.LocalPath(strNxt)
            If Not File.Exists(strNxt) Then
                Console.Error.WriteLine("pupdate: file not found: " & strNxt)
                Return 1
            End If
            nxt = ParameterFile.Load(strNxt)
        End If

        Dim lines As New List(Of String)(File.ReadAllLines(strCur, Program.Latin1))
        Dim intParamLine As Integer = -1
        Dim used As New List(Of String)
        For i As Integer = 0 To lines.Count - 1
            Dim strLine As String = lines(i)
            If ParameterFile.IsParameterLine(strLine) Then
                intParamLine = i
            ElseIf strLine.Trim().StartsWith("# Update:") AndAlso intParamLine >= 0 Then
                Dim strQual As String = strLine.Trim().Substring("# Update:".Length).Trim()
                Dim intEq As Integer = strQual.IndexOf("="c)
                If intEq <= 0 Then Continue For
                Dim strType As String = strQual.Substring(0, intEq).Trim()
                Dim strUpdate As String = strQual.Substring(intEq + 1).Trim()
                Dim strParamName As String = lines(intParamLine).Split(New Char() {" "c, ControlChars.Tab})(0)
                Dim strNew As String = Nothing
                If values.ContainsKey(strUpdate) Then
                    strNew = Grow(lines(intParamLine), strType, values(strUpdate))
                    If strNew Is Nothing Then
                        Console.WriteLine("pupdate: " & strParamName & " is not a number, left as it is")
                    Else
                        used.Add(strUpdate)
                    End If
                ElseIf nxt IsNot Nothing AndAlso nxt.Item(strParamName) IsNot Nothing Then
                    strNew = nxt.Item(strParamName).Value
                End If
                If strNew IsNot Nothing Then
                    lines(intParamLine) = ReplaceValue(lines(intParamLine), strNew)
                    Console.WriteLine("pupdate: " & strParamName & " = " & strNew & "   (" & strType & "=" & strUpdate & ")")
                End If
                intParamLine = -1
            End If
        Next
        For Each strName As String In values.Keys
            If Not used.Contains(strName) Then Console.WriteLine("pupdate: no parameter is updated by " & strName)
        Next
        Dim strDir As String = Path.GetDirectoryName(strOut)
        If strDir <> "" AndAlso Not Directory.Exists(strDir) Then
            Console.Error.WriteLine("pupdate: folder not found: " & strDir)
            Return 1
        End If
        File.WriteAllLines(strOut, lines.ToArray(), Program.Latin1)
        Console.WriteLine("pupdate: wrote " & strOut)
        Return 0
    End Function

    ''' <summary>The grown value of a parameter line (FACTOR: value times factor, else the given value), or Nothing
    ''' when the value or the factor is not a number.</summary>
    Private Function Grow(ByVal strParamLine As String, ByVal strType As String, ByVal strGiven As String) As String
        Dim strOld As String = CurrentValue(strParamLine)
        Dim dblOld, dblGiven As Double
        If Not Double.TryParse(strGiven.Replace(","c, "."c), NumberStyles.Float, CultureInfo.InvariantCulture, dblGiven) Then Return Nothing
        If Not Double.TryParse(strOld, NumberStyles.Float, CultureInfo.InvariantCulture, dblOld) Then Return Nothing
        Dim dblNew As Double = If(strType.ToUpperInvariant() = "FACTOR", dblOld * dblGiven, dblGiven)
        Dim intDecimals As Integer = If(strOld.Contains("."), strOld.Length - strOld.IndexOf("."c) - 1, 0)
        If intDecimals = 0 AndAlso dblNew <> Math.Round(dblNew) Then intDecimals = 3
        Return dblNew.ToString("F" & intDecimals.ToString(CultureInfo.InvariantCulture), CultureInfo.InvariantCulture)
    End Function

    Private Function CurrentValue(ByVal strParamLine As String) As String
        Dim strName As String = strParamLine.Split(New Char() {" "c, ControlChars.Tab})(0)
        Return strParamLine.Substring(strName.Length).Split("#"c)(0).Trim()
    End Function

    ''' <summary>The line with its value replaced, the new value ending where the old one ended.</summary>
    Private Function ReplaceValue(ByVal strParamLine As String, ByVal strNew As String) As String
        Dim strName As String = strParamLine.Split(New Char() {" "c, ControlChars.Tab})(0)
        Dim strOld As String = CurrentValue(strParamLine)
        Dim intStart As Integer = strParamLine.IndexOf(strOld, strName.Length)
        If strOld = "" OrElse intStart < 0 Then Return strName & " " & strNew
        Dim intEnd As Integer = intStart + strOld.Length
        Dim intNewStart As Integer = Math.Max(strName.Length + 1, intEnd - strNew.Length)
        Return strParamLine.Substring(0, Math.Min(intStart, intNewStart)).PadRight(intNewStart) & strNew & strParamLine.Substring(intEnd)
    End Function

End Module
