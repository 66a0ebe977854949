' Stand-in for the table export tool import.exe (Tools > Export, and the Batch .bat with Export ticked):
'   import.exe [-b] [-t] [-f] [-s] <table file .tbl> <folder>\<stem>     (Export)
'   import.exe <table file .tbl> <stem>                                   (Batch: into the working folder)
' It reads the tables of the .tbl the way the program's table reader does (page header, "Table <key>: <title>",
' a pane title for user tables, grids of '|' cells between '+' rules, a last distribution) and writes one CSV
' file a table, <folder>/<stem>_<key>.csv (panes of a user table: <key>-0, <key>-1, ...; the distribution: D).
'   -f  French separators: ';' between cells and ',' as decimal point (otherwise ',' and '.')
'   -s  restrict titles: only the table title and pane title (otherwise the page header lines come first)
'   -t  retain format: cells keep their spacing as written
'   -b  retain bars: the '+---+' rule lines are kept as rows
' A missing table file: "forrtl: severe (29): ..." on standard output and exit code 1.
Option Strict On
Option Explicit On

Imports System.Collections.Generic
Imports System.IO
Imports System.Text.RegularExpressions

Public Module Import

    Private Class Table
        Public Key As String
        Public TitleLines As New List(Of String)
        Public HeaderLines As New List(Of String)
        ''' <summary>Rows as cell arrays; a rule line is kept as {Nothing, rule text}.</summary>
        Public Rows As New List(Of String())
    End Class

    Private m_blnBars, m_blnFormat, m_blnFrench, m_blnShort As Boolean

    Public Function Run(ByVal args() As String) As Integer
        Dim files As New List(Of String)
        m_blnBars = False : m_blnFormat = False : m_blnFrench = False : m_blnShort = False
        For Each strArg As String In args
            Select Case strArg.Trim().ToLowerInvariant()
                Case "" : Continue For
                Case "-b" : m_blnBars = True
                Case "-t" : m_blnFormat = True
                Case "-f" : m_blnFrench = True
                Case "-s" : m_blnShort = True
                Case Else : files.Add(strArg.Trim())
            End Select
        Next
        If files.Count <> 2 Then
            Console.Error.WriteLine("import: usage: import [-b] [-t] [-f] [-s] <file.tbl> <folder\stem>")
            Return 2
        End If
        Dim strTable As String = Program.LocalPath(files(0))
        Dim strTarget As String = Program.LocalPath(files(1))
        If Not File.Exists(strTable) Then
            Console.WriteLine("forrtl: severe (29): file not found, unit 10, file " & strTable)
            Return 1
        End If
        Dim strFolder As String = Path.GetDirectoryName(strTarget)
        If String.IsNullOrEmpty(strFolder) Then strFolder = Directory.GetCurrentDirectory()
        Dim strStem As String = Path.GetFileName(strTarget)
        If Not Directory.Exists(strFolder) Then
            Console.WriteLine("forrtl: severe (29): folder not found, " & strFolder)
            Return 1
        End If

        Dim tables As List(Of Table) = ReadTables(File.ReadAllLines(strTable, Program.Latin1))
        Dim strSep As String = If(m_blnFrench, ";", ",")
        For Each tbl As Table In tables
            Dim strFile As String = Path.Combine(strFolder, strStem & "_" & tbl.Key & ".csv")
            Using sw As New StreamWriter(strFile, False, Program.Latin1)
                If Not m_blnShort Then
                    For Each strLine As String In tbl.HeaderLines
                        sw.WriteLine(CsvCell(strLine.Trim(), False))
                    Next
                End If
                For Each strLine As String In tbl.TitleLines
                    sw.WriteLine(CsvCell(strLine.Trim(), False))
                Next
                For Each cells As String() In tbl.Rows
                    If cells(0) Is Nothing Then
                        If m_blnBars Then sw.WriteLine(CsvCell(cells(1), False))
                        Continue For
                    End If
                    Dim parts As New List(Of String)
                    For Each strCell As String In cells
                        parts.Add(CsvCell(If(m_blnFormat, strCell, strCell.Trim()), True))
                    Next
                    sw.WriteLine(String.Join(strSep, parts.ToArray()))
                Next
            End Using
            Console.WriteLine("import: " & strFile)
        Next
        Return 0
    End Function

    ''' <summary>A cell for the CSV: numbers get the decimal point of the separator style; a cell holding the
    ''' separator, a quote or leading/trailing blanks is quoted.</summary>
    Private Function CsvCell(ByVal strCell As String, ByVal blnNumber As Boolean) As String
        Dim s As String = strCell
        If blnNumber AndAlso m_blnFrench AndAlso Regex.IsMatch(s.Trim(), "^[-+]?\d+\.\d+$") Then s = s.Replace("."c, ","c)
        Dim strSep As String = If(m_blnFrench, ";", ",")
        If s.Contains(strSep) OrElse s.Contains("""") OrElse (s <> s.Trim()) Then
            s = """" & s.Replace("""", """""") & """"
        End If
        Return s
    End Function

    Private Function IsTitleLine(ByVal strLine As String) As Boolean
        Dim s As String = strLine.Trim()
        Return s.StartsWith("Table") OrElse s.StartsWith("Distribution") OrElse s.StartsWith("Rapport de répartition")
    End Function

    Private Function ReadTables(ByVal raw() As String) As List(Of Table)
        Dim lines As New List(Of String)
        For Each strLine As String In raw
            lines.Add(strLine.Replace(ControlChars.FormFeed, ""))
        Next
        Dim tables As New List(Of Table)
        Dim header As New List(Of String)
        Dim panes As New Dictionary(Of String, Integer)
        Dim i As Integer = 0
        While i < lines.Count
            Dim strLine As String = lines(i)
            If strLine.Trim() = "" Then
                i += 1
                Continue While
            End If
            If Not IsTitleLine(strLine) Then
                ' a header line; a header that follows a table starts a new page header
                If i > 0 AndAlso lines(i - 1).Trim() = "" Then header = New List(Of String)
                header.Add(strLine)
                i += 1
                Continue While
            End If
            Dim tbl As New Table
            tbl.HeaderLines.AddRange(header)
            tbl.TitleLines.Add(strLine.Trim())
            Dim s As String = strLine.Trim()
            i += 1
            If s.StartsWith("Distribution") OrElse s.StartsWith("Rapport de répartition") Then
                ' the distribution takes the rest of the file; its cells are split on runs of blanks
                tbl.Key = "D"
                While i < lines.Count
                    If lines(i).Trim() <> "" Then tbl.Rows.Add(Regex.Split(lines(i).Trim(), "\s{2,}"))
                    i += 1
                End While
                tables.Add(tbl)
                Exit While
            End If
            Dim strKey As String = s.Split(":"c)(0)
            strKey = If(strKey.StartsWith("Tableau"), strKey.Substring(7), strKey.Substring(5)).Trim()
            If strKey.EndsWith("(cont.)") Then
                Dim strBase As String = strKey.Split(" "c)(0)
                Dim intPane As Integer = 1
                If panes.ContainsKey(strBase) Then intPane = panes(strBase) + 1
                panes(strBase) = intPane
                For Each prev As Table In tables
                    If prev.Key = strBase Then prev.Key = strBase & "-0"
                Next
                strKey = strBase & "-" & intPane.ToString()
            End If
            tbl.Key = strKey
            If strKey.EndsWith("U") OrElse strKey.Contains("-") Then
                ' user table: the pane title
                If i < lines.Count Then tbl.TitleLines.Add(lines(i).Trim())
                i += 1
            End If
            ' the grid: up to the first rule, then rule and '|' lines
            While i < lines.Count AndAlso Not lines(i).StartsWith("+") AndAlso Not IsTitleLine(lines(i))
                i += 1
            End While
            While i < lines.Count AndAlso (lines(i).StartsWith("+") OrElse lines(i).StartsWith("|"))
                If lines(i).StartsWith("+") Then
                    tbl.Rows.Add(New String() {Nothing, lines(i).Trim()})
                Else
                    Dim strRow As String = lines(i).Trim()
                    If strRow.StartsWith("|") Then strRow = strRow.Substring(1)
                    If strRow.EndsWith("|") Then strRow = strRow.Substring(0, strRow.Length - 1)
                    tbl.Rows.Add(strRow.Split("|"c))
                End If
                i += 1
            End While
            tables.Add(tbl)
        End While
        Return tables
    End Function

End Module
