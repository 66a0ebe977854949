' Part of the stand-ins for the model and its tools: reads a parameter file (.cpr, .apr, .mpr and the difference
' files) the way the program's reader splits it, without the metadata.
'   A parameter line starts with an upper-case letter followed by two letters or digits; the name ends at the
'   first blank and the value at the first '#'. Tables, vectors and lookups give a row count on that line; their
'   rows are the following indented lines that are not comments. The "# Source:" / "# Update:" lines that follow
'   belong to the parameter. A few names hold text running until the next parameter or "##" line.
Option Strict On
Option Explicit On

Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO

Public Class ParameterEntry
    Public Name As String
    ''' <summary>Text of the parameter line after the name, cut at '#', trimmed.</summary>
    Public Value As String
    ''' <summary>Following value lines (table/vector/lookup rows or multi-line text), as written.</summary>
    Public Rows As New List(Of String)
    ''' <summary>Every line of the entry as written in the file (parameter line, rows, source comments).</summary>
    Public Lines As New List(Of String)

    ''' <summary>The value in a form that compares equal when only spacing, labels or number layout differ.</summary>
    Public Function Normalized() As String
        Dim parts As New List(Of String)
        parts.Add(NormalizeLine(Value))
        For Each strRow As String In Rows
            parts.Add(NormalizeLine(strRow))
        Next
        Return String.Join(vbLf, parts.ToArray())
    End Function

    Private Shared Function NormalizeLine(ByVal strLine As String) As String
        Dim tokens() As String = strLine.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
        For i As Integer = 0 To tokens.Length - 1
            Dim d As Double
            If Double.TryParse(tokens(i), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
                tokens(i) = d.ToString("R", CultureInfo.InvariantCulture)
            End If
        Next
        Return String.Join(" ", tokens)
    End Function

    ''' <summary>Cells of the rows, split on blanks.</summary>
    Public Function RowCells() As List(Of String())
        Dim result As New List(Of String())
        For Each strRow As String In Rows
            result.Add(strRow.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries))
        Next
        Return result
    End Function
End Class

Public Class ParameterFile
    Public Entries As New List(Of ParameterEntry)

    Private Shared ReadOnly MultiLineNames() As String = {"ALGDESC", "XTSPEC", "UVAR", "ASCVARS", "OUTMRSVARS", "INPMRSVARS", "SASVARS", "SELSPEC"}

    Public Shared Function Load(ByVal strPath As String) As ParameterFile
        Dim lines() As String = File.ReadAllLines(strPath, Program.Latin1)
        Dim result As New ParameterFile
        Dim i As Integer = 0
        While i < lines.Length
            Dim strLine As String = lines(i)
            If Not IsParameterLine(strLine) Then
                i += 1
                Continue While
            End If
            Dim entry As New ParameterEntry
            Dim intBlank As Integer = strLine.IndexOfAny(New Char() {" "c, ControlChars.Tab})
            entry.Name = If(intBlank < 0, strLine, strLine.Substring(0, intBlank))
            entry.Value = strLine.Substring(entry.Name.Length).Split("#"c)(0).Trim()
            entry.Lines.Add(strLine)
            i += 1
            If Array.IndexOf(MultiLineNames, entry.Name) >= 0 Then
                ' text up to the next parameter or header line, without trailing blank lines
                Dim intEnd As Integer = i
                While intEnd < lines.Length AndAlso Not IsParameterLine(lines(intEnd)) AndAlso Not lines(intEnd).StartsWith("##")
                    intEnd += 1
                End While
                Dim intLast As Integer = intEnd - 1
                While intLast >= i AndAlso lines(intLast).Trim() = ""
                    intLast -= 1
                End While
                For j As Integer = i To intLast
                    entry.Rows.Add(lines(j))
                    entry.Lines.Add(lines(j))
                Next
                i = intEnd
            Else
                While i < lines.Length AndAlso IsRowLine(lines(i))
                    entry.Rows.Add(lines(i))
                    entry.Lines.Add(lines(i))
                    i += 1
                End While
                While i < lines.Length AndAlso (lines(i).Trim().StartsWith("# Source") OrElse lines(i).Trim().StartsWith("# Update"))
                    entry.Lines.Add(lines(i))
                    i += 1
                End While
            End If
            result.Entries.Add(entry)
        End While
        Return result
    End Function

    Public Shared Function IsParameterLine(ByVal strLine As String) As Boolean
        Return strLine.Length > 3 AndAlso Char.IsUpper(strLine(0)) AndAlso Char.IsLetterOrDigit(strLine(1)) AndAlso Char.IsLetterOrDigit(strLine(2))
    End Function

    Private Shared Function IsRowLine(ByVal strLine As String) As Boolean
        Return strLine.Length > 0 AndAlso (strLine(0) = " "c OrElse strLine(0) = ControlChars.Tab) AndAlso
            strLine.Trim() <> "" AndAlso Not strLine.Trim().StartsWith("#")
    End Function

    ''' <summary>The entry of that name (the last one when a name is repeated), or Nothing.</summary>
    Public Function Item(ByVal strName As String) As ParameterEntry
        Dim found As ParameterEntry = Nothing
        For Each entry As ParameterEntry In Entries
            If entry.Name = strName Then found = entry
        Next
        Return found
    End Function
End Class
