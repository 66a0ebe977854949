' Stand-in for the parameter file comparison tool compparm.exe.
'   compparm -i <reference file> <file>
' prints, in parameter-file format, every parameter of <file> whose value differs from the reference file (or is
' missing there); this is what the program saves as difference files (.cpd, .apd, _B.mpd, _V.mpd). A leading
' $SPSD in a file name is taken from the environment; when the reference cannot be read every parameter is printed.
' Without -i it prints a text report of the two files: with -12 the parameters in both files whose values differ,
' with -1 those only in the first file, with -2 those only in the second; lines are cut at -wN columns (80 when not
' given) and -sep puts a line of dashes between the parameters (!sep, !12, !1, !2 turn these off).
Option Strict On
Option Explicit On

Imports System.Collections.Generic
Imports System.IO

Public Module Compparm

    Public Function Run(ByVal args() As String) As Integer
        Dim blnInclude As Boolean = False
        Dim intWidth As Integer = 80
        Dim blnSep As Boolean = True
        Dim bln12 As Boolean = True
        Dim bln1 As Boolean = False
        Dim bln2 As Boolean = False
        Dim files As New List(Of String)
        For Each strArg As String In args
            Dim a As String = strArg.Trim()
            If a = "" Then Continue For
            If a = "-i" Then
                blnInclude = True
            ElseIf a.StartsWith("-w") AndAlso a.Length > 2 Then
                Integer.TryParse(a.Substring(2), intWidth)
            ElseIf a = "-sep" OrElse a = "!sep" Then
                blnSep = (a = "-sep")
            ElseIf a = "-12" OrElse a = "!12" Then
                bln12 = (a = "-12")
            ElseIf a = "-1" OrElse a = "!1" Then
                bln1 = (a = "-1")
            ElseIf a = "-2" OrElse a = "!2" Then
                bln2 = (a = "-2")
            ElseIf a.StartsWith("-") OrElse a.StartsWith("!") Then
                ' other flags are accepted and ignored
            Else
                files.Add(a)
            End If
        Next
        If files.Count <> 2 Then
            Console.Error.WriteLine("compparm: two parameter files are needed: [-i] <reference file> <file>")
            Return 2
        End If

        Dim strReference As String = Program.LocalPath(files(0))
        Dim strFile As String = Program.LocalPath(files(1))
        If Not File.Exists(strFile) Then
            Console.Error.WriteLine("compparm: cannot open " & strFile)
            Return 1
        End If
        Dim reference As ParameterFile
        If File.Exists(strReference) Then
            reference = ParameterFile.Load(strReference)
        Else
            Console.Error.WriteLine("compparm: cannot open reference " & strReference & ", every parameter is listed")
            reference = New ParameterFile
        End If
        Dim current As ParameterFile = ParameterFile.Load(strFile)

        Dim sw As StreamWriter = Program.Latin1Stdout()
        If Not blnInclude Then
            Report(sw, reference, current, strReference, strFile, intWidth, blnSep, bln12, bln1, bln2)
            sw.Flush()
            Return 0
        End If
        sw.WriteLine("# Parameters of " & strFile & " that differ from " & strReference)
        sw.WriteLine()
        For Each entry As ParameterEntry In current.Entries
            Dim other As ParameterEntry = reference.Item(entry.Name)
            If other Is Nothing OrElse other.Normalized() <> entry.Normalized() Then
                For Each strLine As String In entry.Lines
                    sw.WriteLine(strLine)
                Next
                sw.WriteLine()
            End If
        Next
        sw.Flush()
        Return 0
    End Function

    ''' <summary>The text report: file 1 is the first file named, file 2 the second.</summary>
    Private Sub Report(ByVal sw As StreamWriter, ByVal file1 As ParameterFile, ByVal file2 As ParameterFile, _
                       ByVal strFile1 As String, ByVal strFile2 As String, ByVal intWidth As Integer, ByVal blnSep As Boolean, _
                       ByVal bln12 As Boolean, ByVal bln1 As Boolean, ByVal bln2 As Boolean)
        If intWidth < 10 Then intWidth = 10
        Dim strSep As String = New String("-"c, intWidth)
        Dim intCount As Integer = 0
        WriteCut(sw, "File 1: " & strFile1, intWidth)
        WriteCut(sw, "File 2: " & strFile2, intWidth)
        If bln12 Then
            sw.WriteLine()
            WriteCut(sw, "Parameters in both files with different values:", intWidth)
            For Each entry1 As ParameterEntry In file1.Entries
                Dim entry2 As ParameterEntry = file2.Item(entry1.Name)
                If entry2 IsNot Nothing AndAlso entry1.Normalized() <> entry2.Normalized() Then
                    If blnSep Then sw.WriteLine(strSep)
                    WriteValue(sw, "1: ", entry1, intWidth)
                    WriteValue(sw, "2: ", entry2, intWidth)
                    intCount += 1
                End If
            Next
            If blnSep Then sw.WriteLine(strSep)
        End If
        If bln1 Then intCount += ReportOnlyIn(sw, "1", file1, file2, intWidth, blnSep, strSep)
        If bln2 Then intCount += ReportOnlyIn(sw, "2", file2, file1, intWidth, blnSep, strSep)
        sw.WriteLine()
        WriteCut(sw, intCount.ToString() & " parameter(s) listed.", intWidth)
    End Sub

    ''' <summary>Lists the parameters of fileThis that fileOther lacks; returns how many.</summary>
    Private Function ReportOnlyIn(ByVal sw As StreamWriter, ByVal strNumber As String, ByVal fileThis As ParameterFile, ByVal fileOther As ParameterFile, _
                                  ByVal intWidth As Integer, ByVal blnSep As Boolean, ByVal strSep As String) As Integer
        Dim intCount As Integer = 0
        sw.WriteLine()
        WriteCut(sw, "Parameters only in file " & strNumber & ":", intWidth)
        For Each entry As ParameterEntry In fileThis.Entries
            If fileOther.Item(entry.Name) Is Nothing Then
                If blnSep Then sw.WriteLine(strSep)
                WriteValue(sw, strNumber & ": ", entry, intWidth)
                intCount += 1
            End If
        Next
        If blnSep Then sw.WriteLine(strSep)
        Return intCount
    End Function

    Private Sub WriteValue(ByVal sw As StreamWriter, ByVal strPrefix As String, ByVal entry As ParameterEntry, ByVal intWidth As Integer)
        WriteCut(sw, strPrefix & entry.Name & " " & entry.Value, intWidth)
        For Each strRow As String In entry.Rows
            WriteCut(sw, "   " & strRow.Trim(), intWidth)
        Next
    End Sub

    Private Sub WriteCut(ByVal sw As StreamWriter, ByVal strLine As String, ByVal intWidth As Integer)
        If strLine.Length > intWidth Then strLine = strLine.Substring(0, intWidth)
        sw.WriteLine(strLine)
    End Sub

End Module
