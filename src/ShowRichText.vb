Option Explicit On

Imports System.Text.RegularExpressions

''' <summary>
''' The program's text window: log, microdata, diagnostic output, compare output and distribution
''' tables. Like ShowTable, it records itself in the collection it is handed and leaves it on close.
''' </summary>
Friend Class ShowRichText
    Inherits System.Windows.Forms.Form

    Friend WithEvents rtbRichText As System.Windows.Forms.RichTextBox

    ''' <summary>
    ''' Nothing when the caller passes no collection; adding and removing this form are then both
    ''' skipped.
    ''' </summary>
    Private m_colEditWindows As Microsoft.VisualBasic.Collection
    Private m_strFilePathName As String = ""

    ' The model marks a warning in its log with this word.
    Private Shared ReadOnly m_regexWarning As New Regex("(?i)warning")

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend Sub New(ByVal enuViewerType As g_enuViewerType, ByVal strTitle As String, ByVal strText As String, _
                   ByVal colForms As Microsoft.VisualBasic.Collection, ByVal ptLocation As Point, _
                   Optional ByVal szSize As Size = Nothing, Optional ByVal blnConsoleOutput As Boolean = False, _
                   Optional ByVal strFilePathName As String = "")
        ' Me.New() runs InitializeComponent first, so rtbRichText exists before its Text is set
        ' below.
        Me.New()

        m_strFilePathName = strFilePathName
        Me.Text = strTitle
        rtbRichText.Text = strText

        Me.StartPosition = FormStartPosition.Manual
        Me.Location = ptLocation
        ' Size is a structure, so an omitted szSize arrives empty and the 640 by 420 client size
        ' from InitializeComponent is kept.
        If Not szSize.IsEmpty Then Me.Size = szSize

        'Record this form in the collection of open text windows
        m_colEditWindows = colForms
        If Not IsNothing(m_colEditWindows) Then m_colEditWindows.Add(Me)
    End Sub

    ''' <summary>The file this window shows; empty for generated text.</summary>
    Friend ReadOnly Property FilePathName() As String
        Get
            Return m_strFilePathName
        End Get
    End Property

    Private Sub InitializeComponent()
        Me.rtbRichText = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        Me.rtbRichText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbRichText.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.rtbRichText.ReadOnly = True
        Me.rtbRichText.BackColor = System.Drawing.SystemColors.Window
        Me.rtbRichText.WordWrap = False
        Me.rtbRichText.Name = "rtbRichText"
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Controls.Add(Me.rtbRichText)
        Me.Name = "ShowRichText"
        Me.ResumeLayout(False)
    End Sub

    Friend Sub HighlightErrors()
        HighlightLines(g_regexLogError, Color.Red)
    End Sub

    Friend Sub HighlightWarnings()
        HighlightLines(m_regexWarning, Color.Blue)
    End Sub

    ''' <summary>
    ''' Colours every line that matches by selecting it and setting SelectionColor. The loop counts
    ''' lines by their position in Lines, and GetFirstCharIndexFromLine turns that count into a
    ''' character offset. This works because WordWrap is off, so each text line is one display line.
    ''' </summary>
    Private Sub HighlightLines(ByVal regexLine As Regex, ByVal clrLine As Color)
        ' A Nothing regex leaves the text uncoloured instead of failing on IsMatch.
        If IsNothing(regexLine) Then Exit Sub
        Dim intLine As Integer = 0
        For Each strLine As String In rtbRichText.Lines
            If regexLine.IsMatch(strLine) Then
                rtbRichText.Select(rtbRichText.GetFirstCharIndexFromLine(intLine), strLine.Length)
                rtbRichText.SelectionColor = clrLine
            End If
            intLine += 1
        Next
        ' Clears the selection so no highlighted line stays shown as selected.
        rtbRichText.Select(0, 0)
    End Sub

    Private Sub ShowRichText_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If IsNothing(m_colEditWindows) Then Exit Sub
        ' Walks backwards through the 1-based Collection so a removal cannot shift indexes still
        ' to be checked. Because Is compares references, every entry for this form goes.
        For i As Integer = m_colEditWindows.Count To 1 Step -1
            If m_colEditWindows(i) Is Me Then m_colEditWindows.Remove(i)
        Next
    End Sub

End Class
