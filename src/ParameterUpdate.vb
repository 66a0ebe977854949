Imports System.IO
Imports System.Text.RegularExpressions


Public Class ParameterUpdate
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region "Member Variables"

    Private m_blnAllowTextChange As Boolean = False
    Private m_strFileToGrow As String = ""
    Private m_strReferenceFile As String = ""
    Private m_dtFactors As DataTable
    Private m_strLastBatchSaved As String    'the fully qualified path and name of the last saved batch file
    Private m_blnGridGotFocus As Boolean = False

#End Region

#Region "Form Events"

    Private Sub ParameterUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_dtFactors = New DataTable
            ' Rows come only from a parameter file, so the grid offers no new-row line.
            m_dtFactors.DefaultView.AllowNew = False
            ' This must equal the table style MappingName "UpdateValues", or the grid ignores the
            ' designed column styles.
            m_dtFactors.TableName = "UpdateValues"

            m_dtFactors.Columns.Add("Update")
            m_dtFactors.Columns.Add("Type")
            m_dtFactors.Columns.Add("Value")
            ' Boolean is needed for the grid's check box column. The other columns hold strings.
            m_dtFactors.Columns.Add("Modify", Type.GetType("System.Boolean"))

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg")
        End Try
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse1.Click, btnBrowse2.Click
        Dim btnButton As System.Windows.Forms.Button
        Dim strFilter As String

        Try
            With OpenFileDialog1

                'set title of dialog box
                .Title = g_strGEN_BROWSE_SIMULATION_DIALOG_TITLE

                'set the initial directory to the simulation
                .InitialDirectory = g_strSimulationDirectory

                'set the filter to allow only apr and mpr files
                strFilter = g_strDIALOG_APR_FILTER & "|" & g_strDIALOG_MPR_FILTER
                .Filter = strFilter

                If .ShowDialog = Windows.Forms.DialogResult.OK Then

                    'set allow text change to true so that users can modify the text box
                    m_blnAllowTextChange = True
                    'set the value of the text box based on which button was clicked
                    btnButton = CType(sender, System.Windows.Forms.Button)

                    If btnButton.Name = "btnBrowse1" Then
                        txtFileToGrow.Text = .FileName
                        ' A new file to grow invalidates any earlier reference file.
                        txtReferenceFile.Text = ""
                        GetFactorsFromFile(txtFileToGrow.Text)
                        grdFactors.DataSource = m_dtFactors.DefaultView
                    Else
                        txtReferenceFile.Text = .FileName
                        GetFactorsFromFile(txtReferenceFile.Text)
                        grdFactors.DataSource = m_dtFactors.DefaultView
                    End If

                    'set the allow text change to false so that the user can not edit the text box
                    m_blnAllowTextChange = False

                End If

            End With

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg")
        End Try

    End Sub    'btnBrowse_Click

    Private Sub txtFileToGrow_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileToGrow.TextChanged

        ' Any change not made through a browse is put back to the stored value.
        If m_blnAllowTextChange = False Then
            txtFileToGrow.Text = m_strFileToGrow
        End If

    End Sub    'txtFileToGrow_TextChanged

    Private Sub txtReferenceFile_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReferenceFile.TextChanged

        If m_blnAllowTextChange = False Then
            txtReferenceFile.Text = m_strReferenceFile
        End If

    End Sub    'txtReferenceFile_TextChanged

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            If IsNothing(m_dtFactors) = False Then
                m_dtFactors.Clear()
                m_dtFactors.Dispose()
                m_dtFactors = Nothing
            End If

            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg")
        End Try
    End Sub    'btnClose_Click

    Private Sub txtFile_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileToGrow.KeyPress, txtReferenceFile.KeyPress
        ' Swallowing every key leaves browsing as the only way to fill the path boxes.
        e.Handled = True
    End Sub    'txtFile_KeyPress

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SaveBatch()

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg")
        End Try
    End Sub    'btnSave_Click

    Private Sub btnExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExecute.Click
        'save and execute the batch
        Dim prcBatch As Process

        Try
            If SaveBatch() = True Then
                prcBatch = New Process
                ' The command shell runs the .bat, as shell-executing a .bat does on Windows.
                prcBatch.StartInfo.FileName = "CMD.EXE"
                prcBatch.StartInfo.Arguments = "/C """ & m_strLastBatchSaved & """"
                ' Start does not wait, so the message below follows the launch, not the finish.
                prcBatch.StartInfo.UseShellExecute = True
                prcBatch.StartInfo.RedirectStandardOutput = False
                prcBatch.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                prcBatch.Start()
                prcBatch.Dispose()
                MessageBox.Show(g_strPUP_UPDATE_COMPLETE, g_strMDI_MESSAGEBOX_TITLE)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg")
        End Try

        'the pupdate batch process is kicked off
    End Sub    'btnExecute_Click

    Private Function SaveBatch() As Boolean
        'save the batch to a file
        'returns true or false, yes i did take out the "on error"
        Dim strBatchFile As String
        Dim strCompleteBatchStatement As String
        Dim strExecutable As String
        Dim strCurrentFactor As String
        Dim strNextFactor As String
        Dim strOutput As String
        Dim resUpdate As System.Text.RegularExpressions.Match
        Dim drwUpdate As DataRow
        Dim streamBatch As StreamWriter

        Try
            SaveBatch = False

            If txtFileToGrow.Text = "" OrElse txtOutputFile.Text = "" Then
                'not everything is entered
                MessageBox.Show(g_strGLS_MISSING_INPUT, g_strMDI_MESSAGEBOX_TITLE)
                Exit Function
            End If

            resUpdate = g_regexFilenameFormatNoExt2.Match(txtOutputFile.Text)

            If resUpdate.Success = True Then
                'output file should be alright - replace / with \ ?
                strOutput = " out=""" & EscapeBatchText(g_strSimulationDirectory & "\" & txtOutputFile.Text & txtFileToGrow.Text.Substring(txtFileToGrow.Text.LastIndexOf("."c), 4)) & """ "

            Else
                'invalid output filename selectd
                MessageBox.Show(g_strCMP_INVALID_OUTPUT_FILENAME, g_strMDI_MESSAGEBOX_TITLE)
                txtOutputFile.Focus()
                txtOutputFile.Select(0, txtOutputFile.Text.Length)
                Exit Function
            End If

            ' With no rows loaded, no batch is written and the result is False, with no message
            ' shown.
            If m_dtFactors.Rows.Count > 0 Then

                SaveFileDialog1.InitialDirectory = g_strSimulationDirectory
                SaveFileDialog1.Filter = g_strDIALOG_BAT_FILTER
                SaveFileDialog1.Title = g_strSAVE_BATCH_DIALOG

                'show the dialog and allow the user to overwrite the original file if desired
                If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    'build the name of the batch file
                    strBatchFile = SaveFileDialog1.FileName
                    ' An existing batch file of that name is overwritten.
                    streamBatch = File.CreateText(strBatchFile)

                    'write complete batch text to a string
                    'executable string
                    strExecutable = """" & g_strSPSMWin32Path & "\" & g_strPupdateExecutable & """ "
                    strCurrentFactor = " cur=""" & EscapeBatchText(txtFileToGrow.Text) & """ "

                    ' The reference file is optional. When it is empty, strNextFactor stays
                    ' Nothing and adds nothing to the statement.
                    If txtReferenceFile.Text <> "" Then
                        strNextFactor = " nxt=""" & EscapeBatchText(txtReferenceFile.Text) & """ "
                    End If

                    strCompleteBatchStatement = strExecutable & strCurrentFactor & strNextFactor & strOutput

                    For Each drwUpdate In m_dtFactors.Rows
                        ' Column 3 is "Modify". Each checked row adds one quoted Update=Value
                        ' argument.
                        If CBool(drwUpdate(3)) = True Then
                            strCompleteBatchStatement &= " """ & EscapeBatchText(CStr(drwUpdate.Item("Update")) & "=" & CStr(drwUpdate.Item("Value"))) & """"
                        End If
                    Next

                    streamBatch.WriteLine(strCompleteBatchStatement)
                    'ensure changes to batch file are written to disk
                    streamBatch.Flush()
                    streamBatch.Close()

                    'strBatchFile is saved in memory for running later
                    m_strLastBatchSaved = strBatchFile

                    SaveBatch = True
                End If

            End If

            ' If an exception is caught, the function returns its default of False.
            Return SaveBatch

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg")
        End Try

    End Function

    Friend Shared Function EscapeBatchText(ByVal strText As String) As String
        'prepare text for placement inside a double-quoted batch file argument
        If strText Is Nothing Then
            Return ""
        End If
        ' Carriage returns and line feeds are removed so the argument stays on the single batch
        ' line. Percent signs are doubled so cmd does not expand them as variables, and double
        ' quotes are doubled to stay inside the quoted argument. For example, 50%"x" becomes
        ' 50%%""x"".
        Return strText.Replace(vbCr, "").Replace(vbLf, "").Replace("%", "%%").Replace("""", """""")
    End Function

    Private Function GetFactorsFromFile(ByVal strFilePathName As String) As Boolean
        Dim strSTFLine As String
        Dim drwFactor As DataRow
        Dim blnFactorFound As Boolean = False
        Dim streamUpdate As StreamReader
        Dim strSTFQual As String
        Dim strSTFType As String
        Dim strSTFValue As String
        Dim strSourceFile As String = ""
        Dim strPreviousValue As String = ""

        Try
            GetFactorsFromFile = False

            If File.Exists(strFilePathName) = True Then
                streamUpdate = File.OpenText(strFilePathName)

                'clear the datatable
                m_dtFactors.Clear()

                strSTFLine = streamUpdate.ReadLine
                While Not IsNothing(strSTFLine)
                    If strSTFLine.Trim.StartsWith("# Source: ") = True Then
                        strSourceFile = strSTFLine
                    End If
                    If strSTFLine.Trim.StartsWith("# Update: ") = True Then
                        ' This keeps the text after the first '#' and drops the nine characters "
                        ' Update: ". For example, "# Update: Type=Name" yields "Type=Name". A line
                        ' with no '=' throws at the next split.
                        strSTFQual = strSTFLine.Split("#"c)(1).Remove(0, 9)
                        strSTFType = strSTFQual.Split("="c)(0)
                        strSTFValue = strSTFQual.Split("="c)(1)
                        ' The previous value is the text after the first '=' of the latest "#
                        ' Source: " line read so far. It is empty if no such line has appeared
                        ' yet.
                        If strSourceFile.Split("="c).Length > 1 Then
                            strPreviousValue = strSourceFile.Split("="c)(1)
                        Else
                            strPreviousValue = ""
                        End If
                        'for now assume there is no duplication of update qualifiers...allow all params in stf file to be updated even if partially
                        'like ChemBondAtomModel=Sphere and BondModel=Cylinder


                        For Each drwFactor In m_dtFactors.Rows
                            ' Rows are matched on the part after '='. Only the first line for a
                            ' given name adds a row.
                            If CStr(drwFactor("Update")) = strSTFValue Then
                                blnFactorFound = True
                            End If
                        Next

                        If blnFactorFound = False Then
                            'add a new row and set it to the selected sensing value
                            drwFactor = m_dtFactors.NewRow
                            drwFactor("Update") = strSTFValue
                            drwFactor("Type") = strSTFType
                            drwFactor("Value") = strPreviousValue
                            ' Rows that already carry a value start checked, so they go into the
                            ' batch unless the user unticks them.
                            If strPreviousValue = "" Then
                                drwFactor("Modify") = False
                            Else
                                drwFactor("Modify") = True
                            End If
                            m_dtFactors.Rows.Add(drwFactor)
                        End If

                    End If
                    ' This resets on every line so one match does not suppress later rows.
                    blnFactorFound = False

                    strSTFLine = streamUpdate.ReadLine
                End While
                streamUpdate.Close()

            End If


            Return True

        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg")
        End Try

    End Function

    Private Sub txtOutputFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOutputFile.TextChanged
        'make sure pupdate does not try and append and stf file extension at the end, since it appends 0 for the first file output
        Dim strNoSlash() As String
        Dim strOutputFilename As String

        Try
            strOutputFilename = txtOutputFile.Text
            strNoSlash = strOutputFilename.Split("."c)
            ' Everything from the first dot on is dropped once text follows it, for example
            ' run.stf becomes run. Setting Text raises this event again, and that second pass
            ' finds no dot and stops.
            If strNoSlash.Length > 1 AndAlso strNoSlash(1) <> "" Then
                strOutputFilename = strOutputFilename.Split("."c)(0)
                txtOutputFile.Text = strOutputFilename
                ' This keeps the caret at the end after the text is replaced.
                txtOutputFile.Select(txtOutputFile.Text.Length, 0)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg")
        End Try

    End Sub    'txtOutputFile_TextChanged

#End Region

End Class
