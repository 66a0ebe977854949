' Reads a plain-text report of simulation tables into Table objects held in a keyed collection,
' and checks table, lookup and vector parameter values typed as delimited text. TableReader moves
' through the file one line at a time via GetNextLine, which keeps the latest line in CurrentLine
' and raises m_EOF when nothing is left. ReadTableInfo handles one table per call: ReadHeader,
' then ReadTableNumber, then ReadTableTitle, then ReadValues or ReadDistribution. Each step starts
' from whatever line the previous step left in CurrentLine. The type set in ReadHeader and refined
' in ReadTableNumber decides which of those readers runs. The ParameterValidator methods split a
' value on ";" into rows and "," into cells, pass each cell to ValidDouble or ValidInteger, and
' stop at the first cell that fails.
Imports System.IO

Partial Module SPSM
#Region " Tables classes "
    Public Class TableReader

        ''' <summary>
        ''' Simulation whose Tables collection receives every parsed table; LoadTablesFromFile
        ''' returns at once if that collection is Nothing.
        ''' </summary>
        Private m_objParentSimulation As Simulation
        ''' <summary>
        ''' DataTable built by ReadValues for the table being read; set to Nothing for distribution
        ''' reports, which carry text instead.
        ''' </summary>
        Private m_dt As DataTable
#Region " Members "
        ''' <summary>
        ''' Raised by GetNextLine when the reader has no more characters; every read loop tests it
        ''' so parsing stops at end of file.
        ''' </summary>
        Private m_EOF As Boolean = False
        ''' <summary>
        ''' Last non-empty page header, reused by ReadHeader when a table starts without header
        ''' lines of its own.
        ''' </summary>
        Private m_strPrevHeader As String
        Private m_intTableCounter As Integer
        ''' <summary>
        ''' Pane counter for continued tables: set to 0 for a standalone or first table and raised
        ''' by one for each following "(cont.)" table.
        ''' </summary>
        Private m_intCurrentPaneNumber As Integer
        ''' <summary>
        ''' Table added most recently, kept so ReadTableInfo can re-key the first pane when its
        ''' first continuation arrives.
        ''' </summary>
        Private m_objPreviousTable As Table
        ''' <summary>
        ''' Type of the table being read, set by ReadHeader and narrowed by ReadTableNumber;
        ''' ReadTableInfo branches on it.
        ''' </summary>
        Private m_intTableType As m_enuTableType
        ''' <summary>
        ''' Language code, switched to "fr" together with the keyword fields below when ReadHeader
        ''' sees the French product name.
        ''' </summary>
        Private m_strLanguage As String
        ''' <summary>
        ''' Word that opens a table line; ReadHeader uses it to find where a header ends and
        ''' ReadTableNumber removes it from the number.
        ''' </summary>
        Private m_strWordTable As String
        ''' <summary>
        ''' Word that opens a distribution report line.
        ''' </summary>
        Private m_strWordDistribution As String
        ''' <summary>
        ''' Suffix marking a continuation pane of a multi-paned table, matched at the end of the
        ''' table number.
        ''' </summary>
        Private m_strWordContinued As String
        ''' <summary>
        ''' Product name that ReadValues looks for in the line after a table's second border, to
        ''' choose between its two layouts.
        ''' </summary>
        Private m_strWordSPSDM As String
#End Region

        ''' <summary>
        ''' UnknownTableType is set when a header ends at a table line; ReadTableNumber then narrows
        ''' it from the number's suffix, while Distribution is set directly by ReadHeader.
        ''' </summary>
        Private Enum m_enuTableType As Integer
            UnknownTableType = 0
            BuiltIn = 1
            UserSinglePaned = 2
            UserMultiPaned = 3
            Distribution = 4
        End Enum

        ''' <summary>
        ''' Latest line read from the report, shared by all the reader methods. Being Shared, its
        ''' value is common to every TableReader instance.
        ''' </summary>
        Public Shared Property CurrentLine() As String
            Get
                Return m_strCurrentLine
            End Get
            Set(ByVal Value As String)
                m_strCurrentLine = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts with English keywords and pane number 0; ReadHeader switches to the French words
        ''' once a line shows the French product name, and that choice stays for later loads on the
        ''' same instance.
        ''' </summary>
        Public Sub New(ByVal simulation As Simulation)
            m_objParentSimulation = simulation
            m_intCurrentPaneNumber = 0
            m_objPreviousTable = Nothing
            m_strLanguage = "en"
            m_strWordTable = "Table"
            m_strWordDistribution = "Distribution"
            m_strWordContinued = "(cont.)"
            m_strWordSPSDM = "SPSD/M"
        End Sub

#Region " Load Tables "
        ''' <summary>
        ''' Clears the simulation's Tables, opens strFilePath\strFileName as ISO-8859-1 text and
        ''' calls ReadTableInfo until end of file, one table per call. If the file does not exist
        ''' nothing is read and Tables stays empty. Exceptions are shown in a message box instead of
        ''' being thrown, and the reader is closed in Finally either way.
        ''' </summary>
        Public Sub LoadTablesFromFile(ByVal strFilePath As String, ByVal strFileName As String)
            Try
                'Exit if there is no table object
                If IsNothing(m_objParentSimulation.Tables) = True Then Exit Sub

                ' clear tables
                m_objParentSimulation.Tables.Clear()

                'reset EOF
                m_EOF = False
                ' Reset to Nothing so ReadHeader reads the first line itself instead of going on
                ' from the position of an earlier load.
                CurrentLine = Nothing

                'See if it already exists...
                If File.Exists(strFilePath & "\" & strFileName) Then
                    Dim enc As Text.Encoding = Text.Encoding.GetEncoding("ISO8859-1")
                    'Open a table file for loading.
                    m_sr = New StreamReader(strFilePath & "\" & strFileName, Text.Encoding.GetEncoding("ISO8859-1"))
                    m_intTableCounter = 0

                    ' Each ReadTableInfo call consumes lines up to the start of the next table, so
                    ' this loop does no reading of its own.
                    While m_EOF = False
                        ReadTableInfo()
                    End While
                End If
            Catch exc As Exception
                ' Shows the failing method's name, the message and the stack trace under the
                ' shared runtime-error caption.
                MessageBox.Show(exc.TargetSite.Name & ": " & exc.Message & Environment.NewLine & exc.StackTrace, g_strRuntimeErrormsg)
            Finally
                If IsNothing(m_sr) = False Then m_sr.Close()
            End Try
        End Sub
        ''' <summary>
        ''' Parses one table starting at CurrentLine and adds it to Tables, keyed by its number. The
        ''' order matters: ReadHeader sets m_intTableType, ReadTableNumber then narrows it, and the
        ''' Select below depends on the narrowed value.
        ''' </summary>
        Private Sub ReadTableInfo()
            Dim objTable As Table
            Dim strTableHeader As String = ""
            Dim strTableNumber As String = ""
            Dim strTableTitle As String = ""
            Dim strTablePane As String = ""
            Dim strTableType As String = ""

            Try
                strTableHeader = ReadHeader()
                ' The header loop reached end of file while skipping trailing lines, so there is
                ' no table to build.
                If m_EOF = True Then Exit Sub
                strTableNumber = ReadTableNumber()
                ' Removes a leftover table word and all text before it, left when the line's word
                ' differs from m_strWordTable. For example, "Table 2.10" read in French mode
                ' becomes " 2.10".
                If strTableNumber.IndexOf("Table") > -1 Then
                    strTableNumber = strTableNumber.Substring(strTableNumber.IndexOf("Table") + 5)
                End If
                If strTableNumber.IndexOf("Tableau") > -1 Then
                    strTableNumber = strTableNumber.Substring(strTableNumber.IndexOf("Tableau") + 7)
                End If
                ' The title sits on the same line that held the number.
                strTableTitle = ReadTableTitle()

                Select Case m_intTableType
                    Case m_enuTableType.BuiltIn
                        ' Built-in and user title lines have the form "number: title"; only the
                        ' text between the first and second colon is kept, so "Table 2.10: Travel:
                        ' by type" gives "Travel".
                        strTableTitle = strTableTitle.Split(":")(1).Trim
                        strTableType = "BuiltIn"
                        m_dt = ReadValues()
                    ' User tables have a pane-title line right after the title line, which
                    ' ReadPaneTitle reads before the values.
                    Case m_enuTableType.UserSinglePaned, m_enuTableType.UserMultiPaned
                        strTableTitle = strTableTitle.Split(":")(1).Trim
                        strTableType = "User"
                        strTablePane = ReadPaneTitle()
                        m_dt = ReadValues()
                    ' A distribution report takes the rest of the file as text and has no
                    ' DataTable.
                    Case m_enuTableType.Distribution
                        strTableType = "Distribution"
                        m_dt = Nothing
                        strTablePane = ReadDistribution()
                End Select

                ' m_intCurrentPaneNumber here already holds the value set by ReadTableNumber for
                ' this table.
                objTable = New Table(strTableHeader, strTableNumber, strTableTitle, strTablePane, strTableType, m_intCurrentPaneNumber, m_dt)

                'Determine if it is a multipaned table
                objTable.IsMultiPaned = (m_intTableType = m_enuTableType.UserMultiPaned)

                'If the table is multipaned and the previous table is its first pane, then we need
                'to update the previous table entry
                If objTable.IsMultiPaned = True AndAlso m_objPreviousTable.PaneNumber = 0 Then
                    ' On the first continuation pane, the preceding table (pane 0) is re-keyed.
                    ' For example, "3.1" becomes "3.1-0", so the panes are keyed "3.1-0", "3.1-1",
                    ' "3.1-2". Later continuations find a previous pane number of 1 or more and
                    ' skip this step.
                    m_objPreviousTable.IsMultiPaned = objTable.IsMultiPaned
                    ' Removed under its old key before TableNumber changes, because the collection
                    ' entry is found by that key.
                    m_objParentSimulation.Tables.Remove(m_objPreviousTable.TableNumber)
                    m_objPreviousTable.TableNumber = m_objPreviousTable.TableNumber & "-" & m_objPreviousTable.PaneNumber
                    m_objParentSimulation.Tables.Add(m_objPreviousTable.TableNumber, m_objPreviousTable)
                End If

                'Determine if it is a distribution report
                objTable.IsDistribution = (m_intTableType = m_enuTableType.Distribution)
                ' Remembered so the next call can re-key this table if a continuation pane
                ' follows.
                m_objPreviousTable = objTable
                m_objParentSimulation.Tables.Add(strTableNumber, objTable)
            Catch exc As Exception
                ' After an error the table is not added, and the load loop goes on from whatever
                ' line is current.
                MessageBox.Show(exc.TargetSite.Name & ": " & exc.Message & Environment.NewLine & exc.StackTrace, g_strRuntimeErrormsg)
            End Try
        End Sub
        ''' <summary>
        ''' Builds a DataTable from a boxed text table. It skips to the first "+" border, gathers
        ''' the block of lines up to the next "+" border, then looks at the line after that border.
        ''' If that line is empty or holds the product word after its start, the columns get no
        ''' names and the block lines become the rows. Otherwise the block lines are merged into
        ''' column captions, and the following "|" lines up to the first line starting with neither
        ''' "|" nor "+" become the rows.
        ''' </summary>
        Private Function ReadValues() As DataTable
            Dim dt As New DataTable
            Dim intReportFieldPos As Integer
            Dim strTempTableEntries As String
            Dim tmpAry1() As String
            Dim tmpAry2() As String
            Dim tmpAry3() As String


            Dim colNew As DataColumn
            Dim i As Integer
            Dim strFieldMap As String


            Try
                'Get to the column definition separator:
                'Table 2.10 - spsddatapvt/cbdpt.prt
                'Table 2.10  Deplacements par type d'usager
                'Personnes de 5 ans et plus
                '| Choix de mode | Hommes | Femmes | Total |
                '|               |        |        |       |
                '|               |        |        |       |
                '|               |        |        |       |
                '|               |        |        |       |
                '+-------------------------------------------------+------------------+----------------+---------------+
                'Marche | 2033202 | 1934002 | 3967204 |
                '| | | |
                '
                'Table2.10 Travel by user type
                '| Mode of transportation | Hommes | Femmes | Total |
                '| | | |
                '| | | |
                '+-------------------------------+---------------+------------------+---------------+
                '| Marched | 2009871 | 1669211 | 2014773 |
                '| |
                While CurrentLine.StartsWith("+") = False AndAlso m_EOF = False
                    ' Advances until CurrentLine is a border line starting with "+", or the file
                    ' ends.
                    GetNextLine()
                End While

                'Get all the data at once.
                strTempTableEntries = GetNextLine()
                While GetNextLine.StartsWith("+") = False AndAlso m_EOF = False
                    strTempTableEntries += vbFormFeed & CurrentLine
                End While

                ' One array element per block line, in file order.
                tmpAry1 = strTempTableEntries.Split(vbFormFeed)

                ' Moves past the closing border to the line that decides which layout applies.
                GetNextLine()

                ' IndexOf > 0 means the product word must appear after the first character; a line
                ' starting with it does not count.
                If (CurrentLine = "" Or CurrentLine.IndexOf(m_strWordSPSDM) > 0) Then
                    ' The column count comes from the first block line. For example, "| A | B | C
                    ' |" with its outer pipes trimmed splits into 3 cells, giving columns named
                    ' "0", "1" and "2" with empty captions.
                    tmpAry2 = tmpAry1(0).Trim(CType("|", Char)).Split(CType("|", Char))
                    For i = 0 To tmpAry2.Length - 1
                        colNew = New DataColumn(CStr(i))
                        colNew.Caption = ""
                        dt.Columns.Add(colNew)
                    Next
                    InsertTableRows(tmpAry1, dt)
                Else
                    'Since we store each line seperatly we have to do something
                    'a bit extra, each line in table data is agenda driven. E.g.,
                    'Table 2.10  Deplacements par type d'usager
                    'Personnes de 5 ans et plus
                    '| Choix de mode | Hommes | Femmes | Total |
                    '|               |        |        |       |
                    '|               |        |        |       |
                    '|               |        |        |       |
                    '|               |        |        |       |
                    tmpAry2 = tmpAry1(0).Trim(CType("|", Char)).Split(CType("|", Char))
                    ' Each later block line's cell i is appended to caption i with one space. For
                    ' example, "| Mode of | Hommes |" and "| transportation | |" merge to " Mode
                    ' of transportation" and " Hommes ". This assumes no later line has more cells
                    ' than the first.
                    For intReportFieldPos = 1 To tmpAry1.Length - 1
                        tmpAry3 = tmpAry1(intReportFieldPos).Trim(CType("|", Char)).Split(CType("|", Char))
                        For i = 0 To tmpAry3.Length - 1
                            tmpAry2(i) = tmpAry2(i).TrimEnd() & " " & tmpAry3(i).Trim
                        Next
                    Next
                    'then need to add the table column

                    For i = 0 To tmpAry2.Length - 1
                        colNew = New DataColumn(CStr(i))
                        strFieldMap = tmpAry2(i).Trim
                        ' Every caption, even a blank one, ends with a middle dot; a column with
                        ' no header text gets "·".
                        strFieldMap &= "·"
                        colNew.Caption = strFieldMap
                        dt.Columns.Add(colNew)
                    Next
                    ' The line after the border is the first data row.
                    strTempTableEntries = CurrentLine

                    'Keep getting next lines until we find the next table.
                    While (GetNextLine.StartsWith("|") OrElse CurrentLine.StartsWith("+")) And
                        m_EOF = False
                        ' Only "|" lines are kept; "+" border lines between row groups are
                        ' skipped. The loop ends at the first line starting with neither, which
                        ' stays in CurrentLine as the start of the next table's header.
                        If CurrentLine.StartsWith("|") Then
                            strTempTableEntries += vbFormFeed & CurrentLine
                        End If
                    End While
                    tmpAry1 = strTempTableEntries.Split(vbFormFeed)
                    InsertTableRows(tmpAry1, dt)
                End If

                ' Each cell has already been placed by position into the columns made above.
                Return dt
            Catch exc As Exception
                ' After an exception the error is shown and no DataTable is returned.
                MessageBox.Show(exc.TargetSite.Name & ": " & exc.Message & Environment.NewLine & exc.StackTrace, g_strRuntimeErrormsg)
            End Try
        End Function

        ''' <summary>
        ''' Gathers non-blank lines as the page header until a line starts with the table word or
        ''' the distribution word, then sets the table type from which word was found. It also
        ''' switches to the French keywords when the current line names the French product after its
        ''' first character.
        ''' </summary>
        Private Function ReadHeader() As String
            Dim strReturn As String
            Dim strPageHeader As String
            Dim blnMultiLineHeader As Boolean
            Dim blnDistribution As Boolean

            strPageHeader = ""
            blnMultiLineHeader = False
            blnDistribution = False
            Try
                ' Only true on the first call after a load, when nothing has been read yet.
                If IsNothing(CurrentLine) Then
                    GetNextLine()
                End If
                ' The switch applies to this and every later table in the file, since nothing here
                ' switches back to English.
                If CurrentLine.IndexOf("BD/MSPS") > 0 Then
                    m_strLanguage = "fr"
                    m_strWordTable = "Tableau"
                    m_strWordDistribution = "Rapport de répartition"
                    m_strWordContinued = "(cont.)"
                    m_strWordSPSDM = "BD/MSPS"
                End If

                Do Until blnMultiLineHeader OrElse blnDistribution
                    ' Blank lines are skipped; one ends the loop only when the reader has nothing
                    ' left to peek.
                    If CurrentLine.Length = 0 Then
                        If m_sr.Peek() = -1 Then
                            m_EOF = True
                            Exit Do
                        End If
                    Else
                        If strPageHeader = "" Then
                            strPageHeader = CurrentLine.Trim
                        Else
                            strPageHeader &= Environment.NewLine & CurrentLine.Trim
                        End If
                    End If
                    GetNextLine()
                    If m_EOF = True Then Exit Do
                    ' Both the localized word and the literal "Table" are accepted, so a French
                    ' file whose lines start "Table" is still recognised.
                    blnMultiLineHeader = (CurrentLine.Trim.StartsWith(m_strWordTable) = True Or CurrentLine.Trim.StartsWith("Table") = True)
                    blnDistribution = (CurrentLine.Trim.StartsWith(m_strWordDistribution) = True)
                Loop

                ' A table with no header lines of its own inherits the previous header.
                If strPageHeader = "" Then strPageHeader = m_strPrevHeader

                ' If the loop ended at end of file, neither flag is set and m_intTableType keeps
                ' its earlier value; ReadTableInfo exits on m_EOF before using it.
                If blnMultiLineHeader = True Then
                    m_intTableType = m_enuTableType.UnknownTableType
                ElseIf blnDistribution = True Then
                    m_intTableType = m_enuTableType.Distribution
                End If
                m_strPrevHeader = strPageHeader
                strReturn = strPageHeader
            Catch exc As Exception
                MessageBox.Show(exc.TargetSite.Name & ": " & exc.Message & Environment.NewLine & exc.StackTrace, g_strRuntimeErrormsg)
            End Try
            Return strReturn
        End Function

        ''' <summary>
        ''' Takes the text before the first colon, removes the table word and narrows the type. A
        ''' trailing "U" means a single-paned user table, a trailing "(cont.)" means a continuation
        ''' pane, and anything else means a built-in table. For example, "Table 3.1 (cont.): Title"
        ''' with the counter at 0 gives "3.1-1". Every distribution report gets the number "D".
        ''' </summary>
        Private Function ReadTableNumber() As String
            Dim strAfterDash As String
            Dim strReturn As String
            Try
                Select Case m_intTableType
                    Case m_enuTableType.UnknownTableType
                        strReturn = CurrentLine.Split(":")(0).Replace(m_strWordTable, "").Trim
                        If strReturn.EndsWith("U") Then
                            m_intCurrentPaneNumber = 0
                            m_intTableType = m_enuTableType.UserSinglePaned
                        ElseIf strReturn.EndsWith(m_strWordContinued) Then
                            m_intTableType = m_enuTableType.UserMultiPaned
                            ' Index of the first space, which separates the base number from the
                            ' continuation word.
                            strAfterDash = strReturn.IndexOf(" ")
                            ' The counter keeps rising across consecutive continuation tables and
                            ' is reset only by a non-continued table.
                            m_intCurrentPaneNumber += 1
                            strReturn = strReturn.Substring(0, CInt(strAfterDash)) & "-" & m_intCurrentPaneNumber.ToString
                        Else
                            m_intCurrentPaneNumber = 0
                            m_intTableType = m_enuTableType.BuiltIn
                        End If
                    Case m_enuTableType.Distribution
                        strReturn = "D"
                End Select
                Return strReturn
            Catch exc As Exception
                MessageBox.Show(exc.TargetSite.Name & ": " & exc.Message & Environment.NewLine & exc.StackTrace, g_strRuntimeErrormsg)
            End Try
        End Function

        ''' <summary>
        ''' Returns the line that held the number; ReadTableInfo strips the part up to the colon.
        ''' </summary>
        Private Function ReadTableTitle() As String
            Return CurrentLine
        End Function

        ''' <summary>
        ''' Advances one line to the pane title that follows a user table's title line.
        ''' </summary>
        Private Function ReadPaneTitle() As String
            Dim strReturn As String
            strReturn = GetNextLine().Trim
            Return strReturn
        End Function

        ''' <summary>
        ''' Appends the current line and every remaining line, each preceded by a newline, so the
        ''' text starts with a newline. At end of file GetNextLine leaves CurrentLine unchanged, so
        ''' the last line is added once and the loop stops. The load loop ends with it, so a
        ''' distribution report is the last entry read.
        ''' </summary>
        Private Function ReadDistribution() As String
            Dim strDistributionText As String = ""
            Do Until m_EOF = True
                strDistributionText &= Environment.NewLine & CurrentLine
                GetNextLine()
            Loop
            Return strDistributionText
        End Function

        ''' <summary>
        ''' Reads one line and strips its form feeds. At end of file it sets m_EOF and returns the
        ''' previous line again, so callers must test m_EOF rather than rely on the returned text.
        ''' </summary>
        Private Function GetNextLine() As String

            If m_sr.Peek() <> -1 Then
                CurrentLine = m_sr.ReadLine().Replace(vbFormFeed, "")
            Else
                m_EOF = True
            End If

            GetNextLine = CurrentLine

        End Function

        Private Sub ClearCurrentLine()
            CurrentLine = ""
        End Sub

        ''' <summary>
        ''' Adds one DataRow per entry, splitting on "|" after trimming the outer pipes. The first
        ''' cell is only right-trimmed, keeping its leading indentation; the rest are fully trimmed.
        ''' For example, "|  Marche | 2033202 |" gives "  Marche" and "2033202". Each entry must not
        ''' have more cells than dt has columns.
        ''' </summary>
        Private Function InsertTableRows(ByVal strTableEntries() As String, ByVal dt As DataTable) As String
            Dim row As DataRow
            Dim i As Integer
            Dim j As Integer
            Dim arStringEntries As Array

            Try

                For i = 0 To strTableEntries.Length - 1
                    arStringEntries = strTableEntries(i).Trim("|").Split("|")
                    row = dt.NewRow()
                    For j = 0 To (arStringEntries.Length - 1)
                        If j = 0 Then
                            row.Item(j) = CStr(arStringEntries(j)).TrimEnd()
                        Else
                            row.Item(j) = CStr(arStringEntries(j)).Trim()
                        End If
                    Next
                    dt.Rows.Add(row)
                Next
            Catch exc As Exception
                MessageBox.Show(exc.TargetSite.Name & ": " & exc.Message & Environment.NewLine & exc.StackTrace, g_strRuntimeErrormsg)
            End Try
        End Function
#End Region

    End Class
    ''' <summary>
    ''' Named store of parsed tables built on NameObjectCollectionBase. Tables can be read by key or
    ''' by position, and enumeration yields the Table values.
    ''' </summary>
    Public Class TableCollection
        Inherits Collections.Specialized.NameObjectCollectionBase

        Public Sub Add(ByVal name As String, ByVal objParam As Table)
            MyBase.BaseAdd(name, objParam)
        End Sub
        Public Sub Remove(ByVal name As String)
            MyBase.BaseRemove(name)
        End Sub
        Public Sub Clear()
            MyBase.BaseClear()
        End Sub
        Default Public ReadOnly Property GetItem(ByVal name As String) As Table
            Get
                ' BaseGet returns Nothing when no entry has the key, so callers get Nothing for an
                ' unknown table number.
                Return CType(MyBase.BaseGet(name), Table)
            End Get
        End Property
        Default Public ReadOnly Property GetItem(ByVal index As Integer) As Table
            Get
                Return CType(MyBase.BaseGet(index), Table)
            End Get
        End Property
        Public Function GetEnumerator() As Collections.IEnumerator
            ' Enumerates the array returned by BaseGetAllValues, so For Each yields Table objects
            ' rather than keys.
            Return MyBase.BaseGetAllValues.GetEnumerator
        End Function

    End Class

#Region " Table "
    ''' <summary>
    ''' One parsed table or distribution report. Type is "BuiltIn", "User" or "Distribution", and
    ''' the DataTable is Nothing for a distribution report.
    ''' </summary>
    Public Class Table
        Private m_strHeader As String
        Private m_strTableNumber As String
        Private m_strTitle As String
        Private m_strPane As String
        Private m_strType As String
        Private m_dtDataTable As DataTable
        ''' <summary>
        ''' 0 for a standalone table or a first pane; the position in the sequence for a
        ''' continuation pane.
        ''' </summary>
        Private m_intPaneNumber As Integer
        Private m_blnIsMultiPaned As Boolean
        Private m_blnIsDistribution As Boolean

        Public Property Header() As String
            Get
                Return m_strHeader
            End Get
            Set(ByVal Value As String)
                m_strHeader = Value
            End Set
        End Property

        Public Property TableNumber() As String
            Get
                Return m_strTableNumber
            End Get
            Set(ByVal Value As String)
                m_strTableNumber = Value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return m_strTitle
            End Get
            Set(ByVal Value As String)
                m_strTitle = Value
            End Set
        End Property


        Public Property Pane() As String
            Get
                Return m_strPane
            End Get
            Set(ByVal Value As String)
                m_strPane = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return m_strType
            End Get
            Set(ByVal Value As String)
                m_strType = Value
            End Set
        End Property

        Public ReadOnly Property DataTable() As DataTable
            Get
                Return m_dtDataTable
            End Get
        End Property

        Public Property IsMultiPaned() As Boolean
            Get
                Return m_blnIsMultiPaned
            End Get
            Set(ByVal Value As Boolean)
                m_blnIsMultiPaned = Value
            End Set
        End Property

        Public Property PaneNumber() As Integer
            Get
                Return m_intPaneNumber
            End Get
            Set(ByVal Value As Integer)
                m_intPaneNumber = Value
            End Set
        End Property

        Public Property IsDistribution() As Boolean
            Get
                Return m_blnIsDistribution
            End Get
            Set(ByVal Value As Boolean)
                m_blnIsDistribution = Value
            End Set
        End Property

        ''' <summary>
        ''' The multi-pane and distribution flags start False; ReadTableInfo sets them after
        ''' construction.
        ''' </summary>
        Public Sub New(ByVal header As String, ByVal tableNumber As String, ByVal title As String, ByVal pane As String, ByVal type As String, ByVal paneNumber As Integer, ByVal dt As DataTable)
            m_strHeader = header
            m_strTableNumber = tableNumber
            m_strTitle = title
            m_strPane = pane
            m_strType = type
            m_intPaneNumber = paneNumber
            m_dtDataTable = dt
            paneNumber = 0
            IsMultiPaned = False
            IsDistribution = False
        End Sub
    End Class
#End Region

#End Region

#Region " Parameter validator class "
    Partial Public Class ParameterValidator
#Region " Tables "
        ''' <summary>
        ''' Rejects the value when its ";"-separated row count exceeds Max. Otherwise every cell of
        ''' every row is checked against Width0 and Prec0 for a DOUBLE or INTEGER type, stopping at
        ''' the first failure. For example, "1,2;3,4" is 2 rows and 4 checked cells. Any other data
        ''' type leaves the result True.
        ''' </summary>
        Public Function IsValidTable(ByVal parm As Parameter) As Boolean
            Dim objCompositeParmValidator As ParameterValidator
            Dim p As Integer
            Dim t As Integer
            Dim blnReturn As Boolean = True
            Dim i As Integer = 0
            Dim strWidth0 As String
            Dim strPrec0 As String
            Dim intMax As Integer
            Dim strTemp As String = ""
            Dim arElements As String()
            Dim arCols As String()
            Dim arParms As String()

            ' See if there are too many records
            ' present in the input.
            arParms = parm.Value.Split(CType(";", Char))
            intMax = CType(parm.Max, Integer)
            ' Split always returns at least one element, so an empty value counts as one row.
            If arParms.Length > intMax Then
                blnReturn = False

            Else
                ' First, get all the table's rows
                ' and cycle through those.
                With parm

                    arParms = .Value.Split(CType(";", Char))

                    objCompositeParmValidator = New ParameterValidator

                    For t = 0 To arParms.Length - 1

                        ' Now look at each row and
                        ' validate the individual elements.
                        arCols = arParms(t).Split(CType(",", Char))

                        ' For each column in the array
                        For p = 0 To arCols.Length - 1

                            ' Every column is checked with the same width and precision.
                            strWidth0 = parm.Width0
                            strPrec0 = parm.Prec0

                            ' Based on the data type call the
                            ' appropriate composite validator.
                            If parm.DataType.Trim.ToUpper = "DOUBLE" Then
                                blnReturn = objCompositeParmValidator.ValidDouble(parm, arCols(p), Integer.Parse(strWidth0), Integer.Parse(strPrec0))
                            ElseIf parm.DataType.Trim.ToUpper = "INTEGER" Then
                                blnReturn = objCompositeParmValidator.ValidInteger(parm, arCols(p), Integer.Parse(strWidth0), Integer.Parse(strPrec0))
                            End If
                            If blnReturn = False Then Exit For

                        Next p
                        If blnReturn = False Then Exit For
                    Next t
                End With
            End If

            Return blnReturn

        End Function
        ''' <summary>
        ''' For lookup_slope and lookup_xy parameters, checks that each row's first cell is present
        ''' and that these cells never decrease down the rows. The result is CInt of a Boolean, -1
        ''' when valid and 0 when not, so callers compare with 0. It does not stop at an error, so
        ''' m_errMsg ends up holding the last problem found. For example, "1,a;1,b;0.5,c" fails at
        ''' index 2, because 0.5 is less than 1.
        ''' </summary>
        Private Function LookupCheck(ByVal parm As Parameter) As Integer
            Dim strMsg As String
            Dim intIndex As Integer
            Dim blnReturn As Boolean = True
            ' Starting at Double.MinValue makes the first row always pass the ordering test.
            Dim dblMax As Double = Double.MinValue
            Dim i As Integer = 0
            Dim arElements As String()
            Dim deTemp As Double

            If (parm IsNot Nothing) AndAlso _
                (parm.ParmType = g_enuParmType.lookup_slope Or _
                parm.ParmType = g_enuParmType.lookup_xy) Then

                With parm
                    arElements = .Value.Split(CType(";", Char))
                    For intIndex = 0 To arElements.Length - 1
                        If arElements(intIndex).Split(CType(",", Char))(0) <> "" Then

                            ' Equal neighbouring values pass, because the test below uses >=.
                            deTemp = CultureSettings.MyCdbl(arElements(intIndex).Split(CType(",", Char))(0))
                            ' if the value is the same as the one preceeding ....
                            ' allow it
                            ' if the value is greater than that one ... OK
                            ' otherwise produce an error
                            If CDbl(deTemp) >= CDbl(dblMax) Then
                                dblMax = CDbl(deTemp)
                            Else
                                strMsg = ""
                                strMsg = g_objResources.GetString("PARMVAL_LKUPASC")
                                ' The message is filled with the offending value, the running
                                ' maximum, the parameter name and the row index.
                                strMsg = String.Format(strMsg, deTemp, dblMax, .Name, intIndex)
                                m_errMsg = strMsg
                                m_errMsgHdr = g_objResources.GetString("INVALID_LOOKUPVALUES")
                                blnReturn = False
                            End If
                        Else
                            strMsg = ""
                            strMsg = g_objResources.GetString("PARMVAL_LKUPSLOPE1ROW")
                            strMsg = String.Format(strMsg, .Name)
                            m_errMsg = strMsg
                            m_errMsgHdr = g_objResources.GetString("INVALID_LOOKUPVALUES")
                            blnReturn = False
                        End If
                    Next intIndex
                End With
            End If
            Return CInt(blnReturn)
        End Function
        ''' <summary>
        ''' Needs at least 2 rows and no more than Max; too many rows sets an error message, while
        ''' too few returns False with no message. The rows must then pass LookupCheck. For a
        ''' lookup_xy parameter, cells 0 and 1 are checked with Width0/Prec0 and Width1/Prec1, and
        ''' cell 2 is skipped as a description.
        ''' </summary>
        Public Function IsValidLookupXY(ByVal parm As Parameter) As Boolean
            Dim p As Integer
            Dim t As Integer
            Dim strTmp As String
            Dim blnReturn As Boolean = True
            Dim i As Integer = 0
            Dim arParms As String()
            Dim arCols As String()
            Dim strWidth As String
            Dim strPrec As String

            ' Check that we have a lookup table:
            ' At least one row and one column
            strTmp = ""
            arParms = parm.Value.Split(CType(";", Char))
            If arParms.Length < 2 Then
                Return False
            Else
                If arParms.Length > CType(parm.Max, Integer) Then
                    strTmp = ""
                    strTmp = g_objResources.GetString("PARMVAL_LKUPTOOMANYROWS")
                    strTmp = String.Format(strTmp, arParms.Length, parm.Name, parm.Max)
                    m_errMsg = strTmp
                    m_errMsgHdr = g_objResources.GetString("INVALID_LOOKUPVALUES")
                    blnReturn = False
                End If
            End If

            If blnReturn = True Then
                ' Now look at each row and
                ' validate the individual elements.
                blnReturn = LookupCheck(parm) <> 0
            End If

            ' First, get all the table's rows
            ' and cycle through those.
            If blnReturn = True AndAlso (parm IsNot Nothing) AndAlso (parm.ParmType = g_enuParmType.lookup_xy) Then
                With parm
                    arParms = .Value.Split(CType(";", Char))

                    If arParms.Length < 2 Then
                        strTmp = ""
                        strTmp = g_objResources.GetString("PARMVAL_LKUPXY2ROW")
                        strTmp = String.Format(strTmp, .Name)
                        m_errMsg = strTmp
                        m_errMsgHdr = g_objResources.GetString("INVALID_LOOKUPVALUES")
                        blnReturn = False
                    End If

                    If blnReturn = True Then
                        Dim objCompositeParmValidator As ParameterValidator
                        objCompositeParmValidator = New ParameterValidator

                        For t = 0 To arParms.Length - 1

                            ' Now look at each row and
                            ' validate the individual elements.
                            arCols = arParms(t).Split(CType(",", Char))

                            ' For each column in the array
                            For p = 0 To arCols.Length - 1

                                ' Column index 2 holds free text and is not validated.
                                If p <> 2 Then      ' Desc

                                    If p = 0 Then
                                        strWidth = parm.Width0
                                        strPrec = parm.Prec0
                                    ElseIf p = 1 Then
                                        strWidth = parm.Width1
                                        strPrec = parm.Prec1
                                    End If

                                    ' Based on the data type call the
                                    ' appropriate composite validator.
                                    If parm.DataType.Trim.ToUpper = "DOUBLE" Then
                                        blnReturn = objCompositeParmValidator.ValidDouble(parm, arCols(p), Integer.Parse(strWidth), Integer.Parse(strPrec))
                                    ElseIf parm.DataType.Trim.ToUpper = "INTEGER" Then
                                        blnReturn = objCompositeParmValidator.ValidInteger(parm, arCols(p), Integer.Parse(strWidth), Integer.Parse(strPrec))
                                    End If
                                    If blnReturn = False Then Exit For
                                End If
                            Next p
                            If blnReturn = False Then Exit For
                        Next t
                    End If
                End With
            End If

            Return blnReturn

        End Function
        ''' <summary>
        ''' Rejects a value with more rows than Max, returning False without a message, then applies
        ''' LookupCheck. For a lookup_slope parameter, cells 0 and 2 are checked with Width0/Prec0
        ''' and Width2/Prec2. Cell 1 is a description and is not validated.
        ''' </summary>
        Public Function IsValidLookupSlope(ByVal parm As Parameter) As Boolean
            Dim strTmp As String
            Dim p As Integer
            Dim t As Integer
            Dim blnReturn As Boolean = True
            Dim i As Integer = 0
            Dim arParms As String()
            Dim arCols As String()
            Dim strWidth As String
            Dim strPrec As String

            ' Check that we have a lookup table:
            ' At least one row and one column
            arParms = parm.Value.Split(CType(";", Char))
            If arParms.Length < 1 Then
                Return False
            ElseIf arParms.Length > CType(parm.Max, Integer) Then
                Return False
            End If

            If blnReturn = True Then
                ' Now look at each row and
                ' validate the individual elements.
                blnReturn = LookupCheck(parm) <> 0
            End If

            ' First, get all the rows
            ' and cycle through those.
            If blnReturn = True AndAlso (parm IsNot Nothing) AndAlso (parm.ParmType = g_enuParmType.lookup_slope) Then
                With parm

                    arParms = .Value.Split(CType(";", Char))
                    If arParms.Length < 1 Then
                        strTmp = ""
                        strTmp = g_objResources.GetString("PARMVAL_LKUPSLOPE1ROW")
                        strTmp = String.Format(strTmp, .Name)
                        m_errMsg = strTmp
                        m_errMsgHdr = g_objResources.GetString("INVALID_LOOKUPVALUES")
                        blnReturn = False
                    End If

                    If blnReturn = True Then
                        Dim objCompositeParmValidator As ParameterValidator
                        objCompositeParmValidator = New ParameterValidator

                        For t = 0 To arParms.Length - 1

                            ' Now look at each row and
                            ' validate the individual elements.
                            arCols = arParms(t).Split(CType(",", Char))

                            ' For each column in the array
                            For p = 0 To arCols.Length - 1

                                ' In slope rows the description is the second cell, unlike XY rows
                                ' where it is the third.
                                If p <> 1 Then      ' Description (Ignored)

                                    If p = 0 Then
                                        strWidth = parm.Width0
                                        strPrec = parm.Prec0
                                    ElseIf p = 2 Then
                                        strWidth = parm.Width2
                                        strPrec = parm.Prec2
                                    End If

                                    ' Based on the data type call the
                                    ' appropriate composite validator.
                                    If parm.DataType.Trim.ToUpper = "DOUBLE" Then
                                        blnReturn = objCompositeParmValidator.ValidDouble(parm, arCols(p), Integer.Parse(strWidth), Integer.Parse(strPrec))
                                    ElseIf parm.DataType.Trim.ToUpper = "INTEGER" Then
                                        blnReturn = objCompositeParmValidator.ValidInteger(parm, arCols(p), Integer.Parse(strWidth), Integer.Parse(strPrec))
                                    End If
                                    If blnReturn = False Then Exit For
                                End If
                            Next p
                            If blnReturn = False Then Exit For
                        Next t
                    End If
                End With
            End If

            Return blnReturn

        End Function
        ''' <summary>
        ''' Rejects a blank value, then splits on both "," and ";", so rows and columns are treated
        ''' as one flat list. For example, "1,2;3" gives 3 elements. Each element is checked with
        ''' Width0 and Prec0, and STRING or any other type passes unchecked.
        ''' </summary>
        Public Function IsValidVector(ByVal parm As Parameter) As Boolean
            Dim c As Integer
            Dim blnReturn As Boolean = True
            Dim strElementValue As String
            Dim arElements As String()

            ' Need to see if the vector's value is nothing.
            If parm.Value.Trim = "" Then
                Return False
            Else

                ' First, get all the elements
                ' and cycle through those.
                arElements = parm.Value.Split(",;".ToCharArray())

                Dim objCompositeParmValidator As ParameterValidator
                objCompositeParmValidator = New ParameterValidator

                ' For each element in the row
                For c = 0 To arElements.Length - 1

                    strElementValue = arElements(c)
                    ' Based on the data type call the
                    ' appropriate composite validator.
                    If parm.DataType.Trim.ToUpper = "DOUBLE" Then
                        blnReturn = objCompositeParmValidator.ValidDouble(parm, strElementValue, CType(parm.Width0, Integer), CType(parm.Prec0, Integer))
                    ElseIf parm.DataType.Trim.ToUpper = "INTEGER" Then
                        blnReturn = objCompositeParmValidator.ValidInteger(parm, strElementValue, CType(parm.Width0, Integer), CType(parm.Prec0, Integer))
                    ElseIf parm.DataType.Trim.ToUpper = "STRING" Then
                        ' Do nothing for strings
                    End If
                    ' Stops at the first element that fails, so the result reflects that element.
                    If blnReturn = False Then Exit For
                Next c

                Return blnReturn
            End If

        End Function
        ''' <summary>
        ''' Builds an error heading from the INVALID_PARM_ERROR_HEADER resource text, the parameter
        ''' name and its category, joined as "text name: category".
        ''' </summary>
        Private Shared Function ParameterErrorHeader(ByVal Parm As Parameter) As String
            Return g_objResources.GetString("INVALID_PARM_ERROR_HEADER") & " " & Parm.Name & ": " & Parm.Category.ToString()
        End Function
#End Region
    End Class
#End Region

#Region " Application settings "
    Partial Public Class AppSettings

        Private m_objAppSettings As Xml.XmlDocument

    End Class
#End Region

End Module
