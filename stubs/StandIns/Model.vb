' Stand-in for the microsimulation model executable (SPSM.EXE / spsm.exe): a plain model, not a rebuild.
' Called as   <name>.cpr##N#N#N#Y#UIFLAG#<v>#GO   (French answers O / ALLER)   or   "<path>\<name>.cpr" ##N#N#N#N
' It reads the control file, the adjustment, base and variant files it names (INPAPR, INPBASMPR, INPVARMPR) and the
' household database (INPSPD), and for every household computes
'   income = earnings * GROWTH;  tax = progressive over BRACKETS (threshold, rate %);
'   benefit = max(0, CHILDBEN * children - PHASEOUT * max(0, income - PHASEINC));  disposable = income - tax + benefit
' once with the base and once with the variant parameters. Totals are weighted. In the working folder it writes the
' log (OUTLOG), the tables (OUTTBL) and the microdata (OUTASC), and a few progress lines on standard output.
' Rejected input: a log line "error(n): ..." and the run stops. Input it cannot run (a missing file): the line
' "forrtl: severe (n): ..." on standard output and exit code 1. SPSMLANG=F gives French texts.
Option Strict On
Option Explicit On

Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO

Public Module Model

    Private Const Version As String = "17.0"
    Private m_blnFrench As Boolean
    Private m_log As StreamWriter

    ''' <summary>An input the model rejects: logged as error(n).</summary>
    Private Class RejectedInput
        Inherits Exception
        Public ReadOnly Number As Integer
        Public Sub New(ByVal intNumber As Integer, ByVal strMessage As String)
            MyBase.New(strMessage)
            Number = intNumber
        End Sub
    End Class

    ''' <summary>An input the model cannot run at all: reported as forrtl: severe (n).</summary>
    Private Class Unrunnable
        Inherits Exception
        Public ReadOnly Number As Integer
        Public Sub New(ByVal intNumber As Integer, ByVal strMessage As String)
            MyBase.New(strMessage)
            Number = intNumber
        End Sub
    End Class

    Private Class TaxSystem
        Public FileName As String
        Public Thresholds As New List(Of Double)
        Public Rates As New List(Of Double)
        Public ChildBen, PhaseOut, PhaseInc As Double
        Public UIFlag As String
    End Class

    Private Class Household
        Public Id As String
        Public Weight, Earnings As Double
        Public Children As Integer
    End Class

    Private Class Result
        Public Income, Tax, Benefit, Disposable As Double
    End Class

    Private Function T(ByVal strEnglish As String, ByVal strFrench As String) As String
        Return If(m_blnFrench, strFrench, strEnglish)
    End Function

    Private Function Num(ByVal d As Double) As String
        Return Math.Round(d).ToString("0", CultureInfo.InvariantCulture)
    End Function

    Private Sub Log(ByVal strLine As String)
        m_log.WriteLine(strLine)
        m_log.Flush()
    End Sub

    Public Function Run(ByVal args() As String) As Integer
        m_blnFrench = (Environment.GetEnvironmentVariable("SPSMLANG") = "F")
        m_log = Nothing
        Try
            Return Simulate(args)
        Catch ex As Unrunnable
            Console.WriteLine("forrtl: severe (" & ex.Number & "): " & ex.Message)
            If m_log IsNot Nothing Then m_log.Close()
            Return 1
        Catch ex As RejectedInput
            Log("error(" & ex.Number & "): " & ex.Message)
            Log(T("Run stopped.", "Exécution arrêtée."))
            m_log.Close()
            Console.WriteLine(T("Run stopped, see the log file.", "Execution arretee, voir le journal."))
            Return 1
        Catch ex As Exception
            Console.WriteLine("forrtl: severe (8): " & ex.Message)
            If m_log IsNot Nothing Then m_log.Close()
            Return 1
        End Try
    End Function

    Private Function Simulate(ByVal args() As String) As Integer
        ' the file name and the answers may come as one argument or as two (batch form)
        Dim strCommand As String = String.Join("", args)
        If strCommand.Trim() = "" Then Throw New Unrunnable(24, T("end-of-file during read, unit -4, file stdin", "fin de fichier en lecture, unité -4, fichier stdin"))
        Dim parts() As String = strCommand.Split("#"c)
        Dim strControl As String = Program.LocalPath(parts(0))
        Dim answers As New List(Of String)
        For i As Integer = 1 To parts.Length - 1
            If parts(i).Trim() <> "" Then answers.Add(parts(i).Trim())
        Next
        Dim strUIFlagAnswer As String = Nothing
        Dim intUIFlag As Integer = answers.IndexOf("UIFLAG")
        If intUIFlag >= 0 AndAlso intUIFlag + 1 < answers.Count Then strUIFlagAnswer = answers(intUIFlag + 1)

        Console.WriteLine(T("Stand-in model " & Version & ": reading control file ", "Modele de remplacement " & Version & " : lecture du fichier de controle ") & strControl)
        If Not File.Exists(strControl) Then Throw New Unrunnable(29, T("file not found, unit 10, file ", "fichier introuvable, unité 10, fichier ") & strControl)
        Dim ctl As ParameterFile = ParameterFile.Load(strControl)
        Dim strStem As String = Path.GetFileNameWithoutExtension(strControl)
        Dim strLogFile As String = OutputName(ctl, "OUTLOG", strStem & ".log")
        Dim strTableFile As String = OutputName(ctl, "OUTTBL", strStem & ".tbl")
        Dim strMicroFile As String = OutputName(ctl, "OUTASC", strStem & ".prn")
        Try
            m_log = New StreamWriter(strLogFile, False, Program.Latin1)
        Catch ex As Exception
            Throw New Unrunnable(30, T("open failure, unit 6, file ", "échec d'ouverture, unité 6, fichier ") & strLogFile)
        End Try

        Log(T("Stand-in microsimulation model, version ", "Modèle de microsimulation de remplacement, version ") & Version)
        Log(T("Run of ", "Exécution de ") & strStem & T(" started ", " commencée le ") & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture))
        Log("")
        Log(T("Control file:               ", "Fichier de contrôle :              ") & strControl)
        Dim strDesc As String = Scalar(ctl, If(m_blnFrench, "CPRDESCF", "CPRDESCE"), "")
        Log(T("Description:                ", "Description :                      ") & strDesc)
        Log(T("Answers:                    ", "Réponses :                         ") & String.Join(" ", answers.ToArray()))

        ' input files named by the control file
        Dim strAdjFile As String = InputName(ctl, "INPAPR", strControl)
        Dim strBaseFile As String = InputName(ctl, "INPBASMPR", strControl)
        Dim strVarFile As String = InputName(ctl, "INPVARMPR", strControl)
        Dim strDatabase As String = Scalar(ctl, "INPSPD", "")
        If strDatabase = "" Then strDatabase = FirstDatabase()
        strDatabase = Program.LocalPath(strDatabase)
        Dim intNHH As Integer = CInt(Number(ctl, "NHH", strControl))
        If intNHH < 0 Then Throw New RejectedInput(106, T("value out of range: NHH = ", "valeur hors limites : NHH = ") & intNHH & " (" & strControl & ")")
        Log(T("Base method (BASMETH):      ", "Méthode de base (BASMETH) :        ") & Scalar(ctl, "BASMETH", ""))
        Log(T("Variant method (VARMETH):   ", "Méthode de variante (VARMETH) :    ") & Scalar(ctl, "VARMETH", ""))

        Console.WriteLine(T("Reading parameter files", "Lecture des fichiers de parametres"))
        Dim adj As ParameterFile = LoadInput(strAdjFile, 11)
        Dim dblGrowth As Double = Number(adj, "GROWTH", strAdjFile)
        If dblGrowth <= 0 Then Throw New RejectedInput(106, T("value out of range: GROWTH = ", "valeur hors limites : GROWTH = ") & dblGrowth.ToString(CultureInfo.InvariantCulture) & " (" & strAdjFile & ")")
        Log(T("Adjustment file:            ", "Fichier d'ajustement :             ") & strAdjFile & "  (GROWTH " & Scalar(adj, "GROWTH", strAdjFile) & ")")
        Dim baseSystem As TaxSystem = ReadTaxSystem(LoadInput(strBaseFile, 12), strBaseFile)
        Log(T("Base tax-transfer file:     ", "Fichier impôts-transferts base :   ") & strBaseFile)
        Dim varSystem As TaxSystem = ReadTaxSystem(LoadInput(strVarFile, 13), strVarFile)
        Log(T("Variant tax-transfer file:  ", "Fichier impôts-transferts variante : ") & strVarFile)
        If strUIFlagAnswer IsNot Nothing AndAlso varSystem.UIFlag IsNot Nothing AndAlso strUIFlagAnswer <> varSystem.UIFlag Then
            Log("warning(302): " & T("the UIFLAG answer (" & strUIFlagAnswer & ") differs from the variant file (" & varSystem.UIFlag & "); the file is used",
                                      "la réponse UIFLAG (" & strUIFlagAnswer & ") diffère du fichier de variante (" & varSystem.UIFlag & ") ; le fichier est utilisé"))
        End If

        Console.WriteLine(T("Reading the household database ", "Lecture de la base de donnees des menages ") & strDatabase)
        Dim households As List(Of Household) = ReadDatabase(strDatabase)
        Dim intRead As Integer = households.Count
        If intNHH > 0 AndAlso intNHH < households.Count Then
            households.RemoveRange(intNHH, households.Count - intNHH)
        ElseIf intNHH > households.Count Then
            Log("warning(301): " & T("NHH = " & intNHH & " is more than the " & intRead & " households of the database; all are used",
                                      "NHH = " & intNHH & " dépasse les " & intRead & " ménages de la base ; tous sont utilisés"))
        End If
        Log(T("Database:                   ", "Base de données :                  ") & strDatabase & ", " & intRead & T(" households read, ", " ménages lus, ") & households.Count & T(" used", " utilisés"))

        Console.WriteLine(T("Simulating ", "Simulation de ") & households.Count & T(" households", " menages"))
        Dim baseResults As New List(Of Result)
        Dim varResults As New List(Of Result)
        For Each hh As Household In households
            baseResults.Add(Compute(hh, dblGrowth, baseSystem))
            varResults.Add(Compute(hh, dblGrowth, varSystem))
        Next

        Console.WriteLine(T("Writing tables ", "Ecriture des tableaux ") & strTableFile)
        WriteTables(strTableFile, strStem, strDesc, strBaseFile, strVarFile, households, baseResults, varResults)
        WriteMicrodata(strMicroFile, households, baseResults, varResults)

        Log("")
        Log(T("Weighted totals                    Base      Variant   Difference", "Totaux pondérés                    Base     Variante       Écart"))
        For Each row As String() In SummaryRows(households, baseResults, varResults)
            Log(row(0).PadRight(26) & row(1).PadLeft(13) & row(2).PadLeft(13) & row(3).PadLeft(13))
        Next
        Log("")
        Log(T("Output files:               ", "Fichiers produits :                ") & strTableFile & ", " & strMicroFile)
        Log(T("Run completed normally.", "Exécution terminée normalement."))
        m_log.Close()
        Console.WriteLine(T("Run completed normally.", "Execution terminee normalement."))
        Return 0
    End Function

#Region " Inputs "
    Private Function Scalar(ByVal pf As ParameterFile, ByVal strName As String, ByVal strFile As String) As String
        Dim entry As ParameterEntry = pf.Item(strName)
        If entry Is Nothing Then
            If strFile = "" Then Return ""
            Throw New RejectedInput(101, T("missing parameter " & strName & " in " & strFile, "paramètre " & strName & " absent du fichier " & strFile))
        End If
        Return entry.Value
    End Function

    Private Function ToNumber(ByVal strValue As String, ByVal strName As String, ByVal strFile As String) As Double
        Dim d As Double
        If Not Double.TryParse(strValue, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
            Throw New RejectedInput(102, T("the value of " & strName & " is not a number: '" & strValue & "' (" & strFile & ")",
                                           "la valeur de " & strName & " n'est pas un nombre : '" & strValue & "' (" & strFile & ")"))
        End If
        Return d
    End Function

    Private Function Number(ByVal pf As ParameterFile, ByVal strName As String, ByVal strFile As String) As Double
        Return ToNumber(Scalar(pf, strName, strFile), strName, strFile)
    End Function

    ''' <summary>An input file named by the control file: $SPSD expanded, bare names in the working folder.</summary>
    Private Function InputName(ByVal ctl As ParameterFile, ByVal strName As String, ByVal strControl As String) As String
        Dim strValue As String = Scalar(ctl, strName, strControl)
        If strValue = "" Then Throw New RejectedInput(101, T("no file given in " & strName & " (" & strControl & ")", "aucun fichier dans " & strName & " (" & strControl & ")"))
        Return Program.LocalPath(strValue)
    End Function

    Private Function OutputName(ByVal ctl As ParameterFile, ByVal strName As String, ByVal strDefault As String) As String
        Dim entry As ParameterEntry = ctl.Item(strName)
        If entry Is Nothing OrElse entry.Value = "" Then Return strDefault
        Return Program.LocalPath(entry.Value)
    End Function

    Private Function LoadInput(ByVal strFile As String, ByVal intUnit As Integer) As ParameterFile
        If Not File.Exists(strFile) Then Throw New Unrunnable(29, T("file not found, unit ", "fichier introuvable, unité ") & intUnit & T(", file ", ", fichier ") & strFile)
        Return ParameterFile.Load(strFile)
    End Function

    ''' <summary>Without INPSPD: the first v*.spd of $SPSD.</summary>
    Private Function FirstDatabase() As String
        Dim strDir As String = Environment.GetEnvironmentVariable("SPSD")
        If Not String.IsNullOrEmpty(strDir) AndAlso Directory.Exists(strDir) Then
            Dim files() As String = Directory.GetFiles(strDir, "v*.spd")
            Array.Sort(files)
            If files.Length > 0 Then Return files(0)
        End If
        Throw New Unrunnable(29, T("file not found, unit 20, file $SPSD/v*.spd", "fichier introuvable, unité 20, fichier $SPSD/v*.spd"))
    End Function

    Private Function ReadTaxSystem(ByVal pf As ParameterFile, ByVal strFile As String) As TaxSystem
        Dim ts As New TaxSystem
        ts.FileName = strFile
        Dim brackets As ParameterEntry = pf.Item("BRACKETS")
        If brackets Is Nothing Then Throw New RejectedInput(101, T("missing parameter BRACKETS in " & strFile, "paramètre BRACKETS absent du fichier " & strFile))
        Dim intRows As Integer = CInt(ToNumber(brackets.Value, "BRACKETS", strFile))
        If intRows <> brackets.Rows.Count OrElse intRows = 0 Then
            Throw New RejectedInput(103, T("BRACKETS gives " & intRows & " rows, " & brackets.Rows.Count & " found in " & strFile,
                                           "BRACKETS annonce " & intRows & " lignes, " & brackets.Rows.Count & " trouvées dans " & strFile))
        End If
        For Each cells As String() In brackets.RowCells()
            If cells.Length < 2 Then Throw New RejectedInput(103, T("a BRACKETS row needs a threshold and a rate (" & strFile & ")", "une ligne de BRACKETS demande un seuil et un taux (" & strFile & ")"))
            Dim dblThreshold As Double = ToNumber(cells(0), "BRACKETS", strFile)
            Dim dblRate As Double = ToNumber(cells(1), "BRACKETS", strFile)
            If ts.Thresholds.Count > 0 AndAlso dblThreshold <= ts.Thresholds(ts.Thresholds.Count - 1) Then
                Throw New RejectedInput(104, T("BRACKETS thresholds are not increasing (" & strFile & ")", "les seuils de BRACKETS ne sont pas croissants (" & strFile & ")"))
            End If
            If dblRate < 0 OrElse dblRate > 100 Then
                Throw New RejectedInput(105, T("BRACKETS rate out of range 0 to 100: " & cells(1) & " (" & strFile & ")", "taux de BRACKETS hors de 0 à 100 : " & cells(1) & " (" & strFile & ")"))
            End If
            ts.Thresholds.Add(dblThreshold)
            ts.Rates.Add(dblRate)
        Next
        ts.ChildBen = Number(pf, "CHILDBEN", strFile)
        ts.PhaseOut = Number(pf, "PHASEOUT", strFile)
        ts.PhaseInc = Number(pf, "PHASEINC", strFile)
        If ts.ChildBen < 0 Then Throw OutOfRange("CHILDBEN", ts.ChildBen, strFile)
        If ts.PhaseOut < 0 OrElse ts.PhaseOut > 1 Then Throw OutOfRange("PHASEOUT", ts.PhaseOut, strFile)
        If ts.PhaseInc < 0 Then Throw OutOfRange("PHASEINC", ts.PhaseInc, strFile)
        Dim uiflag As ParameterEntry = pf.Item("UIFLAG")
        If uiflag IsNot Nothing Then ts.UIFlag = uiflag.Value
        Return ts
    End Function

    Private Function OutOfRange(ByVal strName As String, ByVal dblValue As Double, ByVal strFile As String) As RejectedInput
        Return New RejectedInput(106, T("value out of range: ", "valeur hors limites : ") & strName & " = " & dblValue.ToString(CultureInfo.InvariantCulture) & " (" & strFile & ")")
    End Function

    ''' <summary>Household database: '#' lines are comments, other lines "id weight earnings children".</summary>
    Private Function ReadDatabase(ByVal strFile As String) As List(Of Household)
        If Not File.Exists(strFile) Then Throw New Unrunnable(29, T("file not found, unit 20, file ", "fichier introuvable, unité 20, fichier ") & strFile)
        Dim result As New List(Of Household)
        For Each strLine As String In File.ReadAllLines(strFile, Program.Latin1)
            Dim s As String = strLine.Trim()
            If s = "" OrElse s.StartsWith("#") Then Continue For
            Dim cells() As String = s.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            Dim hh As New Household
            If cells.Length < 4 OrElse Not Double.TryParse(cells(1), NumberStyles.Float, CultureInfo.InvariantCulture, hh.Weight) OrElse
               Not Double.TryParse(cells(2), NumberStyles.Float, CultureInfo.InvariantCulture, hh.Earnings) OrElse
               Not Integer.TryParse(cells(3), NumberStyles.Integer, CultureInfo.InvariantCulture, hh.Children) Then
                Throw New Unrunnable(59, T("list-directed I/O syntax error, unit 20, file ", "erreur de syntaxe en lecture, unité 20, fichier ") & strFile)
            End If
            hh.Id = cells(0)
            result.Add(hh)
        Next
        Return result
    End Function
#End Region

    Private Function Compute(ByVal hh As Household, ByVal dblGrowth As Double, ByVal ts As TaxSystem) As Result
        Dim r As New Result
        r.Income = hh.Earnings * dblGrowth
        For i As Integer = 0 To ts.Thresholds.Count - 1
            Dim dblTop As Double = If(i + 1 < ts.Thresholds.Count, ts.Thresholds(i + 1), Double.MaxValue)
            Dim dblPart As Double = Math.Min(r.Income, dblTop) - ts.Thresholds(i)
            If dblPart > 0 Then r.Tax += dblPart * ts.Rates(i) / 100
        Next
        r.Benefit = Math.Max(0, ts.ChildBen * hh.Children - ts.PhaseOut * Math.Max(0, r.Income - ts.PhaseInc))
        r.Disposable = r.Income - r.Tax + r.Benefit
        Return r
    End Function

#Region " Outputs "
    ''' <summary>Rows of the summary: label, base, variant, difference.</summary>
    Private Function SummaryRows(ByVal households As List(Of Household), ByVal baseResults As List(Of Result), ByVal varResults As List(Of Result)) As List(Of String())
        Dim rows As New List(Of String())
        Dim labels() As String = {T("Households", "Ménages"), T("Income", "Revenu"), T("Income tax", "Impôt sur le revenu"),
                                  T("Child benefit", "Prestation pour enfants"), T("Disposable income", "Revenu disponible")}
        For k As Integer = 0 To labels.Length - 1
            Dim b As Double = 0, v As Double = 0
            For i As Integer = 0 To households.Count - 1
                b += households(i).Weight * Pick(k, baseResults(i))
                v += households(i).Weight * Pick(k, varResults(i))
            Next
            rows.Add(New String() {labels(k), Num(b), Num(v), Num(v - b)})
        Next
        Return rows
    End Function

    Private Function Pick(ByVal k As Integer, ByVal r As Result) As Double
        Select Case k
            Case 0 : Return 1
            Case 1 : Return r.Income
            Case 2 : Return r.Tax
            Case 3 : Return r.Benefit
            Case Else : Return r.Disposable
        End Select
    End Function

    Private Function IncomeGroups() As String()
        Return New String() {T("Under 20000", "Moins de 20000"), T("20000 to 49999", "20000 à 49999"), T("50000 to 99999", "50000 à 99999"), T("100000 and over", "100000 et plus")}
    End Function

    Private Function IncomeGroup(ByVal dblIncome As Double) As Integer
        If dblIncome < 20000 Then Return 0
        If dblIncome < 50000 Then Return 1
        If dblIncome < 100000 Then Return 2
        Return 3
    End Function

    ''' <summary>A table block: rule, heading row (when given), rule, rows, rule.</summary>
    Private Sub WriteGrid(ByVal sw As StreamWriter, ByVal headings() As String, ByVal rows As List(Of String()))
        Dim widths(rows(0).Length - 1) As Integer
        For Each row As String() In rows
            For j As Integer = 0 To row.Length - 1
                widths(j) = Math.Max(widths(j), row(j).Length)
            Next
        Next
        If headings IsNot Nothing Then
            For j As Integer = 0 To headings.Length - 1
                widths(j) = Math.Max(widths(j), headings(j).Length)
            Next
        End If
        Dim strRule As String = "+"
        For j As Integer = 0 To widths.Length - 1
            strRule &= New String("-"c, widths(j) + 2) & "+"
        Next
        sw.WriteLine(strRule)
        If headings IsNot Nothing Then
            sw.WriteLine(GridRow(headings, widths))
            sw.WriteLine(strRule)
        End If
        For Each row As String() In rows
            sw.WriteLine(GridRow(row, widths))
        Next
        sw.WriteLine(strRule)
        sw.WriteLine()
    End Sub

    Private Function GridRow(ByVal cells() As String, ByVal widths() As Integer) As String
        Dim s As String = "|" & cells(0).PadRight(widths(0) + 2)
        For j As Integer = 1 To cells.Length - 1
            s &= "| " & cells(j).PadLeft(widths(j)) & " "
        Next
        Return s & "|"
    End Function

    ''' <summary>Tables 0 (with headings), 0A (data only), 1U (user table), 2U with a second pane, and a distribution.</summary>
    Private Sub WriteTables(ByVal strFile As String, ByVal strStem As String, ByVal strDesc As String, ByVal strBaseFile As String, ByVal strVarFile As String,
                            ByVal households As List(Of Household), ByVal baseResults As List(Of Result), ByVal varResults As List(Of Result))
        Dim sw As New StreamWriter(strFile, False, Program.Latin1)
        Dim strHeader As String = T("Stand-in model ", "Modèle de remplacement ") & Version & "   " & T("Simulation ", "Simulation ") & strStem &
                                  "   " & T("Base ", "Base ") & Path.GetFileName(strBaseFile) & "   " & T("Variant ", "Variante ") & Path.GetFileName(strVarFile) &
                                  Environment.NewLine & T("Description: ", "Description : ") & strDesc
        Dim strBase As String = T("Base", "Base")
        Dim strVariant As String = T("Variant", "Variante")
        Dim strDifference As String = T("Difference", "Écart")

        ' table 0: summary with column headings
        sw.WriteLine(strHeader)
        sw.WriteLine("Table 0: " & T("Summary of results (weighted totals)", "Sommaire des résultats (totaux pondérés)"))
        WriteGrid(sw, New String() {T("Item", "Poste"), strBase, strVariant, strDifference}, SummaryRows(households, baseResults, varResults))

        ' table 0A: non-zero counts, data only
        Dim counts As New List(Of String())
        For k As Integer = 0 To 1
            Dim b As Double = 0, v As Double = 0
            For i As Integer = 0 To households.Count - 1
                If If(k = 0, baseResults(i).Tax, baseResults(i).Benefit) > 0 Then b += households(i).Weight
                If If(k = 0, varResults(i).Tax, varResults(i).Benefit) > 0 Then v += households(i).Weight
            Next
            counts.Add(New String() {If(k = 0, T("Taxpayers", "Contribuables"), T("Child benefit recipients", "Bénéficiaires de la prestation")), Num(b), Num(v), Num(v - b)})
        Next
        sw.WriteLine(strHeader)
        sw.WriteLine("Table 0A: " & T("Non-zero counts (weighted households)", "Effectifs non nuls (ménages pondérés)"))
        WriteGrid(sw, Nothing, counts)

        ' table 1U: disposable income by number of children
        Dim intMaxChildren As Integer = 3
        For Each hh As Household In households
            intMaxChildren = Math.Max(intMaxChildren, hh.Children)
        Next
        Dim byChildren As New List(Of String())
        For c As Integer = 0 To intMaxChildren
            Dim w As Double = 0, b As Double = 0, v As Double = 0
            For i As Integer = 0 To households.Count - 1
                If households(i).Children = c Then
                    w += households(i).Weight
                    b += households(i).Weight * baseResults(i).Disposable
                    v += households(i).Weight * varResults(i).Disposable
                End If
            Next
            byChildren.Add(New String() {c.ToString(CultureInfo.InvariantCulture), Num(w), Num(b), Num(v), Num(v - b)})
        Next
        sw.WriteLine(strHeader)
        sw.WriteLine("Table 1U: " & T("Disposable income by number of children", "Revenu disponible selon le nombre d'enfants"))
        sw.WriteLine(T("All households", "Tous les ménages"))
        WriteGrid(sw, New String() {T("Children", "Enfants"), T("Households", "Ménages"), strBase, strVariant, strDifference}, byChildren)

        ' table 2U: income tax by income group, one pane for the base and one for the variant
        For pane As Integer = 0 To 1
            Dim results As List(Of Result) = If(pane = 0, baseResults, varResults)
            Dim byGroup As New List(Of String())
            For g As Integer = 0 To 3
                Dim w As Double = 0, tax As Double = 0
                For i As Integer = 0 To households.Count - 1
                    If IncomeGroup(results(i).Income) = g Then
                        w += households(i).Weight
                        tax += households(i).Weight * results(i).Tax
                    End If
                Next
                byGroup.Add(New String() {IncomeGroups()(g), Num(w), Num(tax), Num(If(w > 0, tax / w, 0))})
            Next
            sw.WriteLine(strHeader)
            sw.WriteLine("Table 2U" & If(pane = 0, "", " (cont.)") & ": " & T("Income tax by income group", "Impôt sur le revenu selon le groupe de revenu"))
            sw.WriteLine(If(pane = 0, strBase, strVariant))
            WriteGrid(sw, New String() {T("Income group", "Groupe de revenu"), T("Households", "Ménages"), T("Income tax", "Impôt"), T("Average tax", "Impôt moyen")}, byGroup)
        Next

        ' distribution of disposable income (last: it takes the rest of the file)
        sw.WriteLine(strHeader)
        sw.WriteLine(T("Distribution of disposable income (weighted households)", "Distribution du revenu disponible (ménages pondérés)"))
        sw.WriteLine()
        sw.WriteLine(T("Disposable income".PadRight(24), "Revenu disponible".PadRight(24)) & strBase.PadLeft(12) & strVariant.PadLeft(12))
        For g As Integer = 0 To 3
            Dim b As Double = 0, v As Double = 0
            For i As Integer = 0 To households.Count - 1
                If IncomeGroup(baseResults(i).Disposable) = g Then b += households(i).Weight
                If IncomeGroup(varResults(i).Disposable) = g Then v += households(i).Weight
            Next
            sw.WriteLine(IncomeGroups()(g).PadRight(24) & Num(b).PadLeft(12) & Num(v).PadLeft(12))
        Next
        sw.WriteLine()
        sw.Close()
    End Sub

    ''' <summary>Microdata: a heading line, then one line per household.</summary>
    Private Sub WriteMicrodata(ByVal strFile As String, ByVal households As List(Of Household), ByVal baseResults As List(Of Result), ByVal varResults As List(Of Result))
        Dim sw As New StreamWriter(strFile, False, Program.Latin1)
        Dim names() As String = {"ID", "WEIGHT", "EARNINGS", "CHILDREN", "INCOME", "TAX_B", "BEN_B", "DISP_B", "TAX_V", "BEN_V", "DISP_V"}
        Dim s As String = ""
        For Each strName As String In names
            s &= strName.PadLeft(11)
        Next
        sw.WriteLine(s)
        For i As Integer = 0 To households.Count - 1
            Dim hh As Household = households(i)
            Dim b As Result = baseResults(i)
            Dim v As Result = varResults(i)
            Dim values() As String = {hh.Id, hh.Weight.ToString("0.00", CultureInfo.InvariantCulture), Num(hh.Earnings), hh.Children.ToString(CultureInfo.InvariantCulture),
                                      Num(b.Income), Num(b.Tax), Num(b.Benefit), Num(b.Disposable), Num(v.Tax), Num(v.Benefit), Num(v.Disposable)}
            s = ""
            For Each strValue As String In values
                s &= strValue.PadLeft(11)
            Next
            sw.WriteLine(s)
        Next
        sw.Close()
    End Sub
#End Region

End Module
