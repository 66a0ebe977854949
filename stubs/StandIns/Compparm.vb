' Stand-in for the parameter file comparison tool compparm.exe.
'   compparm -i <reference file> <file>
' prints, in parameter-file format, every parameter of <file> whose value differs from the reference file (or is
' missing there); this is what the program saves as difference files (.cpd, .apd, _B.mpd, _V.mpd). A leading
' $SPSD in a file name is taken from the environment; when the reference cannot be read every parameter is printed.
' The flags -wN, -sep/!sep, -12/!12, -1/!1, -2/!2 are accepted; the report mode (without -i) is not done here.
Option Strict On
Option Explicit On

Imports System.Collections.Generic
Imports System.IO

Public Module Compparm

    Public Function Run(ByVal args() As String) As Integer
        Dim blnInclude As Boolean = False
        Dim files As New List(Of String)
        For Each strArg As String In args
            Dim a As String = strArg.Trim()
            If a = "" Then Continue For
            If a = "-i" Then
                blnInclude = True
            ElseIf a.StartsWith("-") OrElse a.StartsWith("!") Then
                ' -wN, -sep, -12, -1, -2 and their ! forms only shape the report
            Else
                files.Add(a)
            End If
        Next
        If files.Count <> 2 Then
            Console.Error.WriteLine("compparm: two parameter files are needed: [-i] <reference file> <file>")
            Return 2
        End If
        If Not blnInclude Then
            Console.Error.WriteLine("compparm: only the -i form is done by this stand-in")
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

End Module
