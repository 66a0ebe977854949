' Stand-in for a glass-box model executable (a model rebuilt by the user, chosen in New simulation, Options or
' Simulation management). Called by a wrapper script with its own path first:
'   glassbox <path of the wrapper> -doc       writes the metadata <STEM>EN.xml and <STEM>FR.xml beside the wrapper
'                                             (STEM = the wrapper's file name before the first dot, as written and in
'                                             upper case), copied from the model's metadata in $SPSM/win32 (or, when
'                                             SPSM is not set, from stubs/SPSM/win32 next to this program)
'   glassbox <path of the wrapper> <run>      runs as the model stand-in (Model.vb)
Option Strict On
Option Explicit On

Imports System.IO

Public Module GlassBox

    Public Function Run(ByVal args() As String) As Integer
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: StandIns.exe glassbox <path of the executable> -doc | <model arguments>")
            Return 2
        End If
        Dim modelArgs(args.Length - 2) As String
        Array.Copy(args, 1, modelArgs, 0, args.Length - 1)
        If modelArgs.Length = 1 AndAlso modelArgs(0).Trim() = "-doc" Then Return WriteMetaData(args(0))
        Return Model.Run(modelArgs)
    End Function

    Private Function WriteMetaData(ByVal strExe As String) As Integer
        Dim strDir As String = Path.GetDirectoryName(Path.GetFullPath(strExe))
        Dim strStem As String = Path.GetFileName(strExe).Split("."c)(0)
        Dim strSource As String = Environment.GetEnvironmentVariable("SPSM")
        If String.IsNullOrEmpty(strSource) Then
            strSource = Path.Combine(Path.GetDirectoryName(GetType(GlassBox).Assembly.Location), "../../SPSM")
        End If
        strSource = Path.Combine(strSource.Replace("\", "/"), "win32")
        For Each strLang As String In New String() {"EN", "FR"}
            Dim strFrom As String = Path.Combine(strSource, "SPSM" & strLang & ".xml")
            If Not File.Exists(strFrom) Then
                Console.WriteLine("forrtl: severe (29): file not found, unit 10, file " & strFrom)
                Return 1
            End If
            For Each strName As String In New String() {strStem, strStem.ToUpperInvariant()}
                File.Copy(strFrom, Path.Combine(strDir, strName & strLang & ".xml"), True)
            Next
        Next
        Return 0
    End Function

End Module
