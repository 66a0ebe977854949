' Stand-ins for the model executable and its tools, which cannot be had here. The first argument says which tool:
'   model     the microsimulation model (called as SPSM.EXE / spsm.exe by the wrappers in stubs/SPSM/win32)
'   compparm  the parameter file comparison tool (compparm.exe)
'   glassbox  a glass-box model executable (stubs/GlassBox/glass.exe): -doc writes its metadata, else the model
'   pupdate   the parameter file update tool (pupdate.exe)
'   import    the table export tool (import.exe)
'   goalseek  the goal seeker (goalseek.exe)
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Text

Public Module Program

    ''' <summary>Files are read and written in ISO-8859-1, like the program does.</summary>
    Public ReadOnly Latin1 As Encoding = Encoding.GetEncoding("ISO-8859-1")

    Public Function Main(ByVal args() As String) As Integer
        If args.Length = 0 Then
            Console.Error.WriteLine("usage: StandIns.exe model|compparm|glassbox|pupdate|import|goalseek <arguments>")
            Return 2
        End If
        Dim toolArgs(args.Length - 2) As String
        Array.Copy(args, 1, toolArgs, 0, args.Length - 1)
        Select Case args(0)
            Case "model"
                Return Model.Run(toolArgs)
            Case "compparm"
                Return Compparm.Run(toolArgs)
            Case "glassbox"
                Return GlassBox.Run(toolArgs)
            Case "pupdate"
                Return Pupdate.Run(toolArgs)
            Case "import"
                Return Import.Run(toolArgs)
            Case "goalseek"
                Return GoalSeek.Run(toolArgs)
            Case Else
                Console.Error.WriteLine("unknown tool: " & args(0))
                Return 2
        End Select
    End Function

    ''' <summary>Windows-style path to a local one: '\' becomes '/', quotes go, a leading $SPSD or $SPSM is
    ''' taken from the environment (left as it is when the variable is not set).</summary>
    Public Function LocalPath(ByVal strPath As String) As String
        Dim s As String = strPath.Replace("\", "/").Replace("""", "").Trim()
        For Each strVar As String In New String() {"SPSD", "SPSM"}
            If s.StartsWith("$" & strVar) Then
                Dim strValue As String = Environment.GetEnvironmentVariable(strVar)
                If Not String.IsNullOrEmpty(strValue) Then s = strValue.Replace("\", "/") & s.Substring(strVar.Length + 1)
            End If
        Next
        Return s
    End Function

    ''' <summary>Standard output that writes ISO-8859-1 bytes, so redirected files read back like parameter files.</summary>
    Public Function Latin1Stdout() As StreamWriter
        Dim sw As New StreamWriter(Console.OpenStandardOutput(), Latin1)
        sw.AutoFlush = True
        Return sw
    End Function

End Module
