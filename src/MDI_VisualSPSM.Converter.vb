' Loads a simulation's four parameter sets from a control file and the files it names, saves them
' back with compparm difference files, and reads single parameter or difference files into a
' shared simulation. Opening runs CloseSimulation first, then CreateSimulation or
' CreateSimulation2; these make sure the metadata is loaded and then read control, adjustment,
' base and variant parameters in that order, stopping at the first failure. Saving writes the four
' parameter files, then drives a hidden command shell that runs compparm once per file to produce
' the matching difference files. The shared m_SimToConvert is the simulation that Save,
' ReadParameterFile, BuildCompparmCommand and RenameOutputFiles act on, whatever simulation a
' caller passed elsewhere. Nearly every method catches its own exceptions and reports them in a
' message box, so a Boolean function then returns False instead of throwing.
Imports System.IO
Imports System.Text
Public Class Converter
    Private m_blnLoading As Boolean = False
    ''' <summary>
    ''' Shared across all Converter instances, and each constructor replaces it, so the most
    ''' recently constructed Converter decides which simulation the save, read and compparm helpers
    ''' use.
    ''' </summary>
    Friend Shared m_SimToConvert As SPSMUPG.Simulation
    Friend Shared m_SimToConvertTO As SPSMUPG.Simulation
    ''' <summary>
    ''' Its m_IsClassicConversion flag decides whether CreateSimulation expands "$SPSD/" references
    ''' to the SPSD folder; it is created in the constructor.
    ''' </summary>
    Public UPG As SPSMUPG
    ''' <summary>
    ''' Set True after a parameter or difference file is read into m_SimToConvert, and set back to
    ''' False after a successful save.
    ''' </summary>
    Friend m_blnUnsavedChanges As Boolean = False
    ''' <summary>
    ''' Separator used to split the combined dialog filter string into its entries in
    ''' FileReadParameterFile.
    ''' </summary>
    Private Const m_strDelimiter As String = "|"
    Friend m_TopicName As String = ""
    ''' <summary>
    ''' Wraps the flag shared on SPSMUPG. CreateSimulation2 sets it for each referenced file, True
    ''' when the reference contains "$SPSD" and False otherwise, and leaves it at the value for the
    ''' last file it resolved.
    ''' </summary>
    Public Property ReadingParameterFile() As Boolean
        Get
            Return SPSMUPG.g_blnReadingParameterFile
        End Get
        Set(ByVal Value As Boolean)
            SPSMUPG.g_blnReadingParameterFile = Value
        End Set
    End Property
    ''' <summary>
    ''' Clears Sim, then loads the given control file from the SPSD folder. Because that folder is
    ''' passed as the path, CreateSimulation2 gives the simulation the untitled label instead of the
    ''' file name. CreateSimulation2 reports and cleans up its own failures, so its result is not
    ''' acted on here.
    ''' </summary>
    Public Sub OpenNewSimulation(ByVal Sim As SPSMUPG.Simulation, ByVal strFileName As String)
        Try
            If CloseSimulation(Sim) Then
                If CreateSimulation2(SPSM.g_strSPSDPath, strFileName, Sim) Then
                End If
            End If
        Catch ex As Exception
            ' TargetSite is the method that threw, so the box names where the failure happened,
            ' followed by the message and stack trace.
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        End Try
    End Sub
    ''' <summary>
    ''' The dialog appears only when blnNoDialog is False and no file name was given; otherwise
    ''' strPath and strFileName are used as passed. Sim is closed before the dialog, so cancelling
    ''' leaves it closed and unnamed.
    ''' </summary>
    Public Sub OpenExistingSimulation(ByVal strPath As String, ByVal strFileName As String, ByVal Sim As SPSMUPG.Simulation, Optional ByVal blnNoDialog As Boolean = False)
        Dim diaOpenFileDialog As OpenFileDialog
        ' Starts at OK so that the no-dialog path falls through to loading; only a dialog result
        ' other than OK stops the load.
        Dim eReturnCode As DialogResult = DialogResult.OK
        Dim strFileStem As String
        Dim strSelectedPathAndFile As String
        Try
            If CloseSimulation(Sim) Then
                If (blnNoDialog = False) AndAlso (strFileName = "") Then
                    diaOpenFileDialog = New OpenFileDialog
                    diaOpenFileDialog.Title = SPSM.g_strMDI_FILE_OPEN_SIMULATION_DIALOG_TITLE
                    diaOpenFileDialog.InitialDirectory = SPSM.g_strSimulationDirectory
                    diaOpenFileDialog.Filter = SPSM.g_strDIALOG_CPR_FILTER
                    eReturnCode = diaOpenFileDialog.ShowDialog()
                    If eReturnCode = DialogResult.OK Then
                        strSelectedPathAndFile = diaOpenFileDialog.FileName
                        ' Splits the chosen full path; for example, "C:\sims\run.cpr" gives file
                        ' "run.cpr" and folder "C:\sims", which replace the passed arguments.
                        strFileName = GetFileName(strSelectedPathAndFile)
                        strPath = GetPath(strSelectedPathAndFile)
                        strFileStem = GetFileStem(strFileName)
                    End If
                End If
                If eReturnCode = DialogResult.OK Then
                    ' The simulation directory is updated before loading, so it points at the
                    ' chosen folder even when CreateSimulation then fails.
                    SetSimulationDirectory(strPath)
                    ' CreateSimulation reports and cleans up its own failures; its result is not
                    ' used here.
                    If CreateSimulation(strPath, strFileName, Sim) Then
                    End If
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Loads metadata only when Sim.ParameterMetaData has no child nodes, so a document already
    ''' filled for an earlier simulation or during file selection is reused. The result of
    ''' LoadMetaData does not change the return value, which is False only when an exception is
    ''' caught.
    ''' </summary>
    Private Function LoadMetaDataAndParameterTrees(ByVal Sim As SPSMUPG.Simulation) As Boolean
        Try
            LoadMetaDataAndParameterTrees = False
            '   Meta data may have been read and set up during file selection or
            '   when a prior simulation was loaded, and the trees may have
            '   been inited.
            If (Sim.ParameterMetaData.ChildNodes.Count = 0) Then
                If Not LoadMetaData(Sim) Then
                End If
            End If
            '   All inits and loads are complete.
            LoadMetaDataAndParameterTrees = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        End Try
    End Function
    ''' <summary>
    ''' Reads the control file strPathName\strFileName, then follows its INPAPR, INPBASMPR and
    ''' INPVARMPR values to the adjustment, base and variant files. The order is fixed because each
    ''' later file name comes from the control parameters just loaded. Any missing file or failed
    ''' load shows a message, closes Sim and returns False; True means all four sets loaded.
    ''' </summary>
    Private Function CreateSimulation(ByVal strPathName As String, ByVal strFileName As String, ByVal Sim As SPSMUPG.Simulation) As Boolean
        Dim strPathAndFileName As String
        Dim strPath As String
        Dim strFileNameInApr As String
        Try
            ' Set first so that every Exit Function and any caught exception below return False.
            CreateSimulation = False
            '   Meta data and parameter trees need to be set up if this is the first simulation
            '   to be opened.
            LoadMetaDataAndParameterTrees(Sim)
            '   Now assemble the file name for the control parameter file, check it, and select it.
            strPathAndFileName = strPathName & "\" & strFileName
            ' When the control file itself is absent, the final Else shows the generic not-found
            ' message and closes Sim.
            If File.Exists(strPathAndFileName) Then
                ' Loads into Sim.ControlParameters. Every later step reads its file reference from
                ' this collection, so it must succeed first.
                If Sim.ParameterReader.LoadParameterValuesFromFile(strPathName, strFileName, Sim.ControlParameters, SPSMUPG.g_enuParameterCategory.ControlParameter, SPSM.g_strSPSMVersion) Then
                    If Not (strPathName = SPSM.g_strSPSDPath) Then
                        ' Drops the last four characters, the dot and a three-letter extension, so
                        ' "run1.cpr" gives "run1". A file opened from the SPSD folder gets the
                        ' untitled label instead, which Save later treats as needing a Save As
                        ' dialog.
                        Sim.Name = strFileName.Substring(0, strFileName.Length - 4)
                    Else
                        Sim.Name = SPSM.g_strMDI_SIM_UNTITLED
                    End If
                    ' Source keeps everything before the first dot, so "run.v2.cpr" gives Source
                    ' "run" while Name above is "run.v2".
                    Sim.Source = strFileName.Split(CChar("."))(0)
                    SetCurrentSimulation(Sim.Name, Sim)
                    ' INPAPR holds the adjustment file reference as written in the control file,
                    ' possibly with a folder part or a "$SPSD/" prefix.
                    strFileName = Sim.ControlParameters("INPAPR").Value
                    ' In a classic conversion, a reference written as "$SPSD/file" is expanded to
                    ' the SPSD folder and looked up there. Any other reference, and every
                    ' reference outside classic conversion, is looked up in the control file's own
                    ' folder.
                    If UPG.m_IsClassicConversion Then
                        If strFileName.IndexOf("$SPSD/") > -1 Then
                            strFileName = strFileName.Replace("$SPSD/", SPSM.g_strSPSDPath & "\")
                            strPath = SPSM.g_strSPSDPath
                        Else
                            strPath = strPathName
                        End If
                    Else
                        strPath = strPathName
                    End If
                    ' Only the last path segment is kept and joined to the strPath chosen above.
                    ' With no separator at all, LastIndexOf returns -1 and Substring(0, Length)
                    ' keeps the whole name. For "dir/x.apr", "/" is at index 3, which yields
                    ' Substring(4, 5) = "x.apr".
                    If strFileName.IndexOf("\") > -1 Then
                        strFileName = strFileName.Substring(strFileName.LastIndexOf("\") + 1, strFileName.Length - strFileName.LastIndexOf("\") - 1)
                    Else
                        strFileName = strFileName.Substring(strFileName.LastIndexOf("/") + 1, strFileName.Length - strFileName.LastIndexOf("/") - 1)
                    End If
                    ' The file is checked before loading, so a missing adjustment file gets its
                    ' own message rather than an incompatible-file message.
                    If Not File.Exists(strPath & "\" & strFileName) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_objResources.GetString("GEN_MISSING_APR_FILE"), SPSM.g_strMDI_MESSAGEBOX_TITLE)
                        CloseSimulation(Sim)
                        Exit Function
                    End If
                    ' The adjustment load passes an extra True argument that the control, base and
                    ' variant loads do not.
                    If Sim.ParameterReader.LoadParameterValuesFromFile(strPath, strFileName, Sim.AdjustmentParameters, SPSMUPG.g_enuParameterCategory.AdjustmentParameter, SPSM.g_strSPSMVersion, , True) Then
                        ' Same resolution as for INPAPR, applied to the base tax-transfer file
                        ' reference.
                        strFileName = Sim.ControlParameters("INPBASMPR").Value
                        If UPG.m_IsClassicConversion Then
                            If strFileName.IndexOf("$SPSD/") > -1 Then
                                strFileName = strFileName.Replace("$SPSD/", SPSM.g_strSPSDPath & "\")
                                strPath = SPSM.g_strSPSDPath
                            Else
                                strPath = strPathName
                            End If
                        Else
                            strPath = strPathName
                        End If
                        If strFileName.IndexOf("\") > -1 Then
                            strFileName = strFileName.Substring(strFileName.LastIndexOf("\") + 1, strFileName.Length - strFileName.LastIndexOf("\") - 1)
                        Else
                            strFileName = strFileName.Substring(strFileName.LastIndexOf("/") + 1, strFileName.Length - strFileName.LastIndexOf("/") - 1)
                        End If
                        If Not File.Exists(strPath & "\" & strFileName) Then
                            System.Windows.Forms.MessageBox.Show(SPSM.g_objResources.GetString("GEN_MISSING_MPR_FILE"), SPSM.g_strMDI_MESSAGEBOX_TITLE)
                            CloseSimulation(Sim)
                            Exit Function
                        End If
                        If Sim.ParameterReader.LoadParameterValuesFromFile(strPath, strFileName, Sim.BaseTaxTransferParameters, SPSMUPG.g_enuParameterCategory.BaseTaxTransferParameter, SPSM.g_strSPSMVersion) Then
                            ' Same resolution for the variant file. Unlike the two checks before,
                            ' an empty strPath makes the existence check use the bare file name,
                            ' relative to the process's current directory.
                            strFileName = Sim.ControlParameters("INPVARMPR").Value
                            If UPG.m_IsClassicConversion Then
                                If strFileName.IndexOf("$SPSD/") > -1 Then
                                    strFileName = strFileName.Replace("$SPSD/", SPSM.g_strSPSDPath & "\")
                                    strPath = SPSM.g_strSPSDPath
                                Else
                                    strPath = strPathName
                                End If
                            Else
                                strPath = strPathName
                            End If
                            If strFileName.IndexOf("\") > -1 Then
                                strFileName = strFileName.Substring(strFileName.LastIndexOf("\") + 1, strFileName.Length - strFileName.LastIndexOf("\") - 1)
                            Else
                                strFileName = strFileName.Substring(strFileName.LastIndexOf("/") + 1, strFileName.Length - strFileName.LastIndexOf("/") - 1)
                            End If
                            If Not (strPath = "") Then
                                If Not File.Exists(strPath & "\" & strFileName) Then
                                    System.Windows.Forms.MessageBox.Show(SPSM.g_objResources.GetString("GEN_MISSING_MPR_FILE"), SPSM.g_strMDI_MESSAGEBOX_TITLE)
                                    CloseSimulation(Sim)
                                    Exit Function
                                End If
                            Else
                                If Not File.Exists(strFileName) Then
                                    System.Windows.Forms.MessageBox.Show(SPSM.g_objResources.GetString("GEN_MISSING_MPR_FILE"), SPSM.g_strMDI_MESSAGEBOX_TITLE)
                                    CloseSimulation(Sim)
                                    Exit Function
                                End If
                            End If
                            ' After this load, all four parameter sets of Sim are filled.
                            If Sim.ParameterReader.LoadParameterValuesFromFile(strPath, strFileName, Sim.VariantTaxTransferParameters, SPSMUPG.g_enuParameterCategory.VariantTaxTransferParameter, SPSM.g_strSPSMVersion) Then
                                m_blnLoading = True
                                m_blnLoading = False
                            Else
                                System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_VTT_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                                CloseSimulation(Sim)
                                Exit Function
                            End If
                        Else
                            System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_BTT_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                            CloseSimulation(Sim)
                            Exit Function
                        End If
                    Else
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_ADJ_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                        CloseSimulation(Sim)
                        Exit Function
                    End If
                Else
                    System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                    CloseSimulation(Sim)
                    Exit Function
                End If
            Else
                System.Windows.Forms.MessageBox.Show(SPSM.g_strGEN_PARAMETER_FILE_NOT_FOUND, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                CloseSimulation(Sim)
                Exit Function
            End If
            ' Reached only when no branch above exited, that is, when all four loads succeeded.
            CreateSimulation = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Like CreateSimulation, loads control, adjustment, base and variant parameters in order and
    ''' closes Sim on the first failure, but resolves references differently. Any reference
    ''' containing "$SPSD" is read from the SPSD folder, others from the control file's folder, and
    ''' only the part after the last "/" is kept. It also sets ReadingParameterFile for each
    ''' referenced file before loading it.
    ''' </summary>
    Private Function CreateSimulation2(ByVal strPathName As String, ByVal strFileName As String, ByVal Sim As SPSMUPG.Simulation) As Boolean
        Dim strPathAndFileName As String
        Dim strPath As String
        Dim strFileNameInApr As String
        Dim strTempFile As String = ""
        Dim strModelVers As String = ""
        Dim strTempPath As String = ""
        Dim strFilePath As String = ""
        Dim blnNeedLocalisation As Boolean = False
        Try
            CreateSimulation2 = False
            '   Meta data and parameter trees need to be set up if this is the first simulation
            '   to be opened.
            LoadMetaDataAndParameterTrees(Sim)
            '   Now assemble the file name for the control parameter file, check it, and select it.
            strPathAndFileName = strPathName & "\" & strFileName
            ' determine if need localisation
            If File.Exists(strPathAndFileName) Then
                Dim blnIsAPRLoaded As Boolean = True
                Dim strTempAPR As String = ""
                strTempAPR = strFileName.Split("/\.".ToCharArray())(0)
                If Sim.ParameterReader.LoadParameterValuesFromFile(strPathName, strFileName, Sim.ControlParameters, SPSMUPG.g_enuParameterCategory.ControlParameter, SPSM.g_strSPSMVersion) Then
                    blnIsAPRLoaded = True
                Else
                    blnIsAPRLoaded = False
                End If
                If blnIsAPRLoaded Then
                    strModelVers = Sim.ControlParameters("CPRVER").Value
                    strModelVers = Sim.ControlParameters("INPAPR").Value
                    If strModelVers.Trim <> "" AndAlso strModelVers.IndexOf("$SPSD") > -1 Then
                        blnNeedLocalisation = True
                    End If
                    strModelVers = Sim.ControlParameters("INPBASMPR").Value
                    If strModelVers.Trim <> "" AndAlso strModelVers.IndexOf("$SPSD") > -1 Then
                        blnNeedLocalisation = True
                    End If
                    strModelVers = Sim.ControlParameters("INPVARMPR").Value
                    If strModelVers.Trim <> "" AndAlso strModelVers.IndexOf("$SPSD") > -1 Then
                        blnNeedLocalisation = True
                    End If
                    ' Same naming rule as in CreateSimulation; OpenNewSimulation passes the SPSD
                    ' folder, so simulations opened through it get the untitled label.
                    If Not (strPathName = SPSM.g_strSPSDPath) Then
                        Sim.Name = strFileName.Substring(0, strFileName.Length - 4)
                    Else
                        Sim.Name = SPSM.g_strMDI_SIM_UNTITLED
                    End If
                    Sim.Source = strFileName.Split(CChar("."))(0)
                    SetCurrentSimulation(Sim.Name, Sim)
                    strFileName = Sim.ControlParameters("INPAPR").Value
                    ' "$SPSD" is matched here without a following slash, and the token is not
                    ' replaced. Instead the reference is cut at its last "/", so "$SPSD/base.apr"
                    ' becomes "base.apr" looked up in the SPSD folder.
                    If strFileName.IndexOf("$SPSD") > -1 Then
                        ReadingParameterFile = True
                        strPath = SPSM.g_strSPSDPath
                    Else
                        ReadingParameterFile = False
                        strPath = strPathName
                    End If
                    ' A reference without "/" gives LastIndexOf -1 and is kept whole; backslashes
                    ' are not treated as separators in this method.
                    strFileName = strFileName.Substring(strFileName.LastIndexOf("/") + 1, strFileName.Length - strFileName.LastIndexOf("/") - 1)
                    If Not File.Exists(strPath & "\" & strFileName) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_objResources.GetString("GEN_MISSING_APR_FILE"), SPSM.g_strMDI_MESSAGEBOX_TITLE)
                        CloseSimulation(Sim)
                        Exit Function
                    End If
                    ' As in CreateSimulation, the adjustment load passes the extra True argument.
                    If Sim.ParameterReader.LoadParameterValuesFromFile(strPath, strFileName, Sim.AdjustmentParameters, SPSMUPG.g_enuParameterCategory.AdjustmentParameter, SPSM.g_strSPSMVersion, , True) Then
                        strFileName = Sim.ControlParameters("INPBASMPR").Value
                        If strFileName.IndexOf("$SPSD") > -1 Then
                            ReadingParameterFile = True
                            strPath = SPSM.g_strSPSDPath
                        Else
                            ReadingParameterFile = False
                            strPath = strPathName
                        End If
                        strFileName = strFileName.Substring(strFileName.LastIndexOf("/") + 1, strFileName.Length - strFileName.LastIndexOf("/") - 1)
                        If Sim.ParameterReader.LoadParameterValuesFromFile(strPath, strFileName, Sim.BaseTaxTransferParameters, SPSMUPG.g_enuParameterCategory.BaseTaxTransferParameter, SPSM.g_strSPSMVersion) Then
                            strFileName = Sim.ControlParameters("INPVARMPR").Value
                            If strFileName.IndexOf("$SPSD") > -1 Then
                                ReadingParameterFile = True
                                strPath = SPSM.g_strSPSDPath
                            Else
                                ReadingParameterFile = False
                                strPath = strPathName
                            End If
                            strFileName = strFileName.Substring(strFileName.LastIndexOf("/") + 1, strFileName.Length - strFileName.LastIndexOf("/") - 1)
                            ' An empty strPath makes the check use the bare file name, relative to
                            ' the current directory.
                            If Not (strPath = "") Then
                                If Not File.Exists(strPath & "/" & strFileName) Then
                                    System.Windows.Forms.MessageBox.Show(SPSM.g_objResources.GetString("GEN_MISSING_MPR_FILE"), SPSM.g_strMDI_MESSAGEBOX_TITLE)
                                    CloseSimulation(Sim)
                                    Exit Function
                                End If
                            Else
                                If Not File.Exists(strFileName) Then
                                    System.Windows.Forms.MessageBox.Show(SPSM.g_objResources.GetString("GEN_MISSING_MPR_FILE"), SPSM.g_strMDI_MESSAGEBOX_TITLE)
                                    CloseSimulation(Sim)
                                    Exit Function
                                End If
                            End If
                            ' Success leaves nothing more to do; failure shows the variant
                            ' incompatibility message and closes Sim.
                            If Sim.ParameterReader.LoadParameterValuesFromFile(strPath, strFileName, Sim.VariantTaxTransferParameters, SPSMUPG.g_enuParameterCategory.VariantTaxTransferParameter, SPSM.g_strSPSMVersion) Then
                            Else
                                System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_VTT_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                                CloseSimulation(Sim)
                                Exit Function
                            End If
                        Else
                            System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_BTT_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                            CloseSimulation(Sim)
                            Exit Function
                        End If
                    Else

                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_ADJ_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                        CloseSimulation(Sim)
                        Exit Function
                    End If
                Else
                    System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                    CloseSimulation(Sim)
                    Exit Function
                End If
            Else
                System.Windows.Forms.MessageBox.Show(SPSM.g_strGEN_PARAMETER_FILE_NOT_FOUND, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                CloseSimulation(Sim)
                Exit Function
            End If
            ' True only after all four loads succeeded.
            CreateSimulation2 = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Only makes sure the metadata is loaded into Sim. It reads no parameter files and leaves
    ''' names and parameter values as they are, returning False only when an exception is caught.
    ''' </summary>
    Public Function CreateNewBlankSimulation(ByVal Sim As SPSMUPG.Simulation) As Boolean
        Try
            '   Meta data and parameter trees need to be set up if this is the first simulation
            '   to be opened.
            CreateNewBlankSimulation = False
            LoadMetaDataAndParameterTrees(Sim)
            CreateNewBlankSimulation = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Looks for difference files named after the stem in strPathName; stem "run" checks run.CPD,
    ''' run.APD, run_B.MPD and run_V.MPD and reads each one that exists with its difference
    ''' category. ReadParameterFile picks the receiving parameter set of m_SimToConvert by that
    ''' category.
    ''' </summary>
    Public Sub ReadParameterDifferenceFiles(ByVal strPathName As String, ByVal strFileStemName As String, ByVal Sim As SPSMUPG.Simulation)
        Try
            ' The existence check uses upper-case extensions and the read uses lower-case ones; on
            ' the usual case-insensitive Windows file systems both name the same file.
            If File.Exists(strPathName & "\" & strFileStemName & ".CPD") Then
                ReadParameterFile(strPathName, strFileStemName & ".cpd", Sim.ControlParameters, SPSMUPG.g_enuParameterCategory.ControlParameterDifference)
            End If
            If File.Exists(strPathName & "\" & strFileStemName & ".APD") Then
                ReadParameterFile(strPathName, strFileStemName & ".apd", Sim.ControlParameters, SPSMUPG.g_enuParameterCategory.AdjustmentParameterDifference)
            End If
            If File.Exists(strPathName & "\" & strFileStemName & "_B.MPD") Then
                ReadParameterFile(strPathName, strFileStemName & "_b.mpd", Sim.ControlParameters, SPSMUPG.g_enuParameterCategory.BaseTaxTransferParameterDifference)
            End If
            If File.Exists(strPathName & "\" & strFileStemName & "_V.MPD") Then
                ReadParameterFile(strPathName, strFileStemName & "_v.mpd", Sim.ControlParameters, SPSMUPG.g_enuParameterCategory.VariantTaxTransferParameterDifference)
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        End Try
    End Sub
    ''' <summary>
    ''' Has Sim build its metadata document, then rewrites the four parameter sections so that every
    ''' element closed as " /&gt;" gains empty value, rows, source, update, note and modified
    ''' attributes. Returns the result of Sim.LoadMetaData, or False when the rewriting throws. An
    ''' exception from Sim.LoadMetaData itself is outside the Try and reaches the caller.
    ''' </summary>
    Private Function LoadMetaData(ByVal Sim As SPSMUPG.Simulation) As Boolean
        Dim blnRetVal As Boolean = False
        Dim blnDummy As Boolean
        Dim strAbrevQuote As String
        Dim strReplaceString As String
        'Create the completed doc
        blnRetVal = Sim.LoadMetaData(Sim)
        'Use the completed doc to load up the data
        Dim xmlMetaData As Xml.XmlDocument = Sim.ParameterMetaData
        With xmlMetaData
            '   Convert empty notes to "".
            blnDummy = False
            ' For example, <p name="X" /> becomes <p name="X" value="" rows="" source="" update=""
            ' note="" modified=""/>; an element closed as "/>" without the space is left
            ' unchanged.
            strAbrevQuote = " />"
            strReplaceString = " value=""""" _
                             & " rows=""""" _
                             & " source=""""" _
                             & " update=""""" _
                             & " note=""""" _
                             & " modified=""""/>"
            Try
                Dim root As Xml.XmlNode = .DocumentElement

                Dim resultNodes As Xml.XmlNodeList
                Dim curNode As Xml.XmlNode
                ' "descendant::" finds these sections at any depth. Setting InnerXml reparses the
                ' edited text, so the result must still be well-formed XML, or an exception is
                ' raised and reported.
                resultNodes = root.SelectNodes("descendant::control_parameters")
                For Each curNode In resultNodes
                    curNode.InnerXml = curNode.InnerXml.Replace(strAbrevQuote, strReplaceString)
                Next
                resultNodes = root.SelectNodes("descendant::adjustment_parameters")
                For Each curNode In resultNodes
                    curNode.InnerXml = curNode.InnerXml.Replace(strAbrevQuote, strReplaceString)
                Next
                resultNodes = root.SelectNodes("descendant::standard_model_parameters")
                For Each curNode In resultNodes
                    curNode.InnerXml = curNode.InnerXml.Replace(strAbrevQuote, strReplaceString)
                Next
                resultNodes = root.SelectNodes("descendant::alternate_model_parameters")
                For Each curNode In resultNodes
                    curNode.InnerXml = curNode.InnerXml.Replace(strAbrevQuote, strReplaceString)
                Next
                Sim.ParameterMetaData = xmlMetaData

                LoadMetaData = blnRetVal
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
            End Try
        End With
    End Function
    ''' <summary>
    ''' Saves m_SimToConvert. An untitled simulation asks for a file in a save dialog and goes
    ''' through SaveSimulationAs, which renames it; a named one is written to the simulation
    ''' directory under its current name. Cancelling the dialog saves nothing and leaves
    ''' m_blnUnsavedChanges as it was.
    ''' </summary>
    Private Sub Save()
        Try
            If m_SimToConvert.Name = SPSM.g_strMDI_SIM_UNTITLED Then
                Dim diaSaveFileDialog As New SaveFileDialog
                diaSaveFileDialog.InitialDirectory = SPSM.g_strSimulationDirectory
                diaSaveFileDialog.Filter = SPSM.g_strDIALOG_CPR_FILTER
                ' AndAlso keeps SaveSimulationAs from running when the dialog is cancelled.
                If diaSaveFileDialog.ShowDialog() = DialogResult.OK AndAlso SaveSimulationAs(diaSaveFileDialog.FileName, m_SimToConvert) Then
                    '   Save successfull, set status so that a save will not be automatically triggered
                    '   when the list of recent files is populated.
                    m_blnUnsavedChanges = False
                End If
            Else
                If SaveSimulation(SPSM.g_strSimulationDirectory, m_SimToConvert.Name, m_SimToConvert) Then
                    '   Save successfull, set status so that a save will not be automatically triggered
                    '   when the list of recent files is populated.
                    m_blnUnsavedChanges = False
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        End Try

    End Sub
    ''' <summary>
    ''' Writes the four parameter files to strPath as SimulationName.cpr, .apr, _B.mpr and _V.mpr,
    ''' then runs compparm on each to write the matching .cpd, .apd, _B.mpd and _V.mpd difference
    ''' files beside them. Sim.Name is set to SimulationName while the files are written and set
    ''' back to its previous value before returning True.
    ''' </summary>
    Public Function SaveSimulation(ByVal strPath As String, ByVal SimulationName As String, ByVal Sim As SPSMUPG.Simulation) As Boolean
        Dim blnUseCompparm As Boolean = True
        Dim pProcess As New Process
        Dim strCommand As String
        Dim strResult As String
        Dim myFile As IO.StreamWriter
        Try
            Dim strSavedSimName As String
            SaveSimulation = False
            strSavedSimName = Sim.Name
            ' This temporary name is what the file names below and the compparm command lines are
            ' built from.
            Sim.Name = SimulationName
            Sim.ParameterWriter.SaveParametersToFile(strPath, Sim.Name & ".cpr", Sim.ControlParameters, SPSMUPG.g_enuParameterCategory.ControlParameter)
            Sim.ParameterWriter.SaveParametersToFile(strPath, Sim.Name & ".apr", Sim.AdjustmentParameters, SPSMUPG.g_enuParameterCategory.AdjustmentParameter)
            Sim.ParameterWriter.SaveParametersToFile(strPath, Sim.Name & "_B.mpr", Sim.BaseTaxTransferParameters, SPSMUPG.g_enuParameterCategory.BaseTaxTransferParameter)
            Sim.ParameterWriter.SaveParametersToFile(strPath, Sim.Name & "_V.mpr", Sim.VariantTaxTransferParameters, SPSMUPG.g_enuParameterCategory.VariantTaxTransferParameter)
            '   Create Difference Files
            pProcess.StartInfo.FileName = "CMD.EXE"
            pProcess.StartInfo.UseShellExecute = False
            pProcess.StartInfo.RedirectStandardInput = True
            pProcess.StartInfo.RedirectStandardOutput = True
            pProcess.StartInfo.CreateNoWindow = True
            pProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            ' A working directory of strPath makes the "> name.cpd" redirections write the
            ' difference files next to the parameter files.
            pProcess.StartInfo.WorkingDirectory = strPath
            pProcess.Start()
            myFile = pProcess.StandardInput()
            ' Puts the SPSM Win32 folder first on PATH, so the compparm executable can be found by
            ' name in this shell.
            myFile.WriteLine("SET PATH=" & SPSM.g_strSPSMWin32Path & ";%PATH%")
            myFile.WriteLine("SET SPSM=" & SPSM.g_strSPSMPath)
            myFile.WriteLine("SET SPSD=" & SPSM.g_strSPSDPath)
            ' SPSMLANG is E for an English interface and F for any other interface language.
            If SPSM.g_strInterfaceLanguage = "en" Then
                myFile.WriteLine("SET SPSMLANG=E")
            Else
                myFile.WriteLine("SET SPSMLANG=F")
            End If
            ' For Name "run", folder "C:\sims" and CPRSFILE v.cps, the line is the compparm
            ' executable followed by  -i "v.cps" "C:\sims\run.cpr" > run.cpd. The version file
            ' names come from m_SimToConvert, not from Sim.
            strCommand = SPSM.g_strCompparmExecutable & " " & BuildCompparmCommand(strPath, Sim.Name & ".cpr", SPSMUPG.g_enuParameterCategory.ControlParameter) & " > " & Sim.Name & ".cpd"
            myFile.WriteLine(strCommand)
            strCommand = SPSM.g_strCompparmExecutable & " " & BuildCompparmCommand(strPath, Sim.Name & ".apr", SPSMUPG.g_enuParameterCategory.AdjustmentParameter) & " > " & Sim.Name & ".apd"
            myFile.WriteLine(strCommand)
            strCommand = SPSM.g_strCompparmExecutable & " " & BuildCompparmCommand(strPath, Sim.Name & "_B.mpr", SPSMUPG.g_enuParameterCategory.BaseTaxTransferParameter) & " > " & Sim.Name & "_B.mpd"
            myFile.WriteLine(strCommand)

            strCommand = SPSM.g_strCompparmExecutable & " " & BuildCompparmCommand(strPath, Sim.Name & "_V.mpr", SPSMUPG.g_enuParameterCategory.VariantTaxTransferParameter) & " > " & Sim.Name & "_V.mpd"
            myFile.WriteLine(strCommand)
            ' EXIT ends the shell after the last command, and closing standard input tells it that
            ' no more commands follow.
            myFile.WriteLine("EXIT")
            myFile.Close()
            ' ReadToEnd returns only when the shell closes its output, so this waits for all four
            ' compparm runs to finish before the method returns.
            strResult = pProcess.StandardOutput.ReadToEnd()
            SaveSimulation = True
            m_blnUnsavedChanges = False
            Sim.Name = strSavedSimName
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        Finally
            ' Dispose runs whether or not the save succeeded.
            pProcess.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Derives the new name from the chosen path: "C:\sims\run1.cpr" gives name "run1" and folder
    ''' "C:\sims". Text after the first dot is dropped, so "run1.v2.cpr" also gives "run1". Every
    ''' input and output reference in the control parameters is pointed at files of that name before
    ''' saving, and the simulation directory moves to the folder only when the save succeeds.
    ''' </summary>
    Private Function SaveSimulationAs(ByVal SaveSimulationAsFileName As String, ByVal Sim As SPSMUPG.Simulation) As Boolean
        Try
            SaveSimulationAs = False
            Dim strFullPath As String
            Dim strPath As String
            Dim strFileName As String
            strFullPath = SaveSimulationAsFileName
            strFileName = strFullPath.Substring(strFullPath.LastIndexOf("\") + 1)
            strFileName = strFileName.Split(CChar("."))(0)
            SetCurrentSimulation(strFileName, Sim)
            strPath = strFullPath.Substring(0, strFullPath.LastIndexOf("\"))
            With Sim
                ' These are bare file names with no folder. When the .cpr is reopened,
                ' CreateSimulation finds no "\" or "/" in them, keeps each whole name and looks in
                ' the .cpr's own folder.
                .ControlParameters("INPAPR").Value = .Name & ".apr"
                .ControlParameters("INPVARMPR").Value = .Name & "_V.mpr"
                .ControlParameters("INPBASMPR").Value = .Name & "_B.mpr"

                ' The output references are renamed as well, so they also name files of the new
                ' simulation rather than the old one.
                .ControlParameters("OUTCPR").Value = .Name & ".cpr"
                .ControlParameters("OUTAPR").Value = .Name & ".apr"
                .ControlParameters("OUTVARMPR").Value = .Name & "_V.mpr"
                .ControlParameters("OUTLOG").Value = .Name & ".log"
                .ControlParameters("OUTVARMRS").Value = .Name & ".mrs"
                .ControlParameters("OUTASC").Value = .Name & ".prn"
                .ControlParameters("OUTTBL").Value = .Name & ".tbl"
            End With
            ' SaveSimulation receives Sim.Name, which SetCurrentSimulation above has already set
            ' to the new name.
            SaveSimulationAs = SaveSimulation(strPath, Sim.Name, Sim)
            If SaveSimulationAs Then
                SetSimulationDirectory(strPath)
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        End Try
    End Function
    ''' <summary>
    ''' Resets Sim's Source, Name and Tables so that a following load starts from an unnamed
    ''' simulation. Parameter collections and metadata are not cleared here, which lets metadata
    ''' loaded earlier be reused. Returns True unless an exception is caught.
    ''' </summary>
    Private Function CloseSimulation(ByVal Sim As SPSMUPG.Simulation) As Boolean
        Try
            CloseSimulation = False
            Sim.Source = ""
            Sim.Name = ""
            Sim.Tables.Clear()
            SetCurrentSimulation("", Sim)
            CloseSimulation = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Regenerates a difference file with compparm. From the difference file name it derives the
    ''' parameter file name, runs compparm on that file, and writes compparm's standard output over
    ''' the difference file. The category chooses the name mapping and must be one of the four
    ''' difference categories.
    ''' </summary>
    Public Sub SaveParameterFile(ByVal SaveParameterFileName As String, Optional ByVal enuCategory As SPSMUPG.g_enuParameterCategory = SPSMUPG.g_enuParameterCategory.Unknown)
        Dim pProcess As Process
        Dim strResult As String
        Dim strFileName As String
        Dim strOutputName As String
        Dim strPath As String
        Try
            Select Case enuCategory
                Case SPSMUPG.g_enuParameterCategory.ControlParameterDifference, SPSMUPG.g_enuParameterCategory.AdjustmentParameterDifference
                    ' Control and adjustment differences swap the last letter, so "run.cpd"
                    ' becomes "run.cpr" and "run.apd" becomes "run.apr".
                    strFileName = SaveParameterFileName.Remove(SaveParameterFileName.Length - 1, 1) & "r"
                Case SPSMUPG.g_enuParameterCategory.BaseTaxTransferParameterDifference
                    ' Drops a four-character extension and adds the base suffix, so
                    ' "C:\sims\run.mpd" becomes "C:\sims\run_B.mpr"; the variant case below gives
                    ' "run_V.mpr".
                    strFileName = SaveParameterFileName.Remove(SaveParameterFileName.Length - 4, 4) & "_B.mpr"
                Case SPSMUPG.g_enuParameterCategory.VariantTaxTransferParameterDifference
                    strFileName = SaveParameterFileName.Remove(SaveParameterFileName.Length - 4, 4) & "_V.mpr"
            End Select

            'Run compparam
            pProcess = New Process()
            ' Starts compparm directly from the SPSM Win32 folder without a shell, so none of the
            ' environment variables that SaveSimulation sets are set here.
            pProcess.StartInfo.FileName = SPSM.g_strSPSMWin32Path & "\" & SPSM.g_strCompparmExecutable
            strPath = GetPath(Path.GetFullPath(strFileName))
            ' The category passed here is a difference category, which BuildCompparmCommand maps
            ' to no version file, so the arguments are just -i followed by the quoted parameter
            ' file path.
            pProcess.StartInfo.Arguments = BuildCompparmCommand(strPath, GetFileName(strFileName), enuCategory)
            pProcess.StartInfo.UseShellExecute = False
            pProcess.StartInfo.RedirectStandardOutput = True
            pProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            pProcess.Start()
            ' Reading all output before going on waits for compparm to finish.
            strResult = pProcess.StandardOutput.ReadToEnd()

            ' Swaps the last letter back to "d", so "run_B.mpr" gives "run_B.mpd"; File.CreateText
            ' replaces any existing file of that name.
            strOutputName = strFileName.Remove(strFileName.Length - 1, 1) & "d"

            Dim swOutput As StreamWriter = File.CreateText(strOutputName)
            swOutput.WriteLine(strResult)
            swOutput.Flush()
            swOutput.Close()

            pProcess.Dispose()


            'end of compparm
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        End Try
    End Sub
    ''' <summary>
    ''' Reads one parameter or difference file into m_SimToConvert, choosing its control,
    ''' adjustment, base or variant set by enuCategory. Difference categories load with added keys
    ''' copied, modified keys not copied and the difference flag set; plain categories pass only the
    ''' added-keys flag. A failed load shows the category's incompatibility message and leaves
    ''' m_blnUnsavedChanges unchanged, while success sets it True.
    ''' </summary>
    Private Sub ReadParameterFile(ByVal strPath As String, ByVal strFileName As String, ByVal colParameters As SPSMUPG.ParameterCollection, ByVal enuCategory As SPSMUPG.g_enuParameterCategory)
        Try
            Dim blnCopyAddedKeys As Boolean
            Dim blnCopyModifiedKeys As Boolean
            Dim blnIsDifferenceFile As Boolean

            blnCopyAddedKeys = True
            ' This global flag stays raised for the whole read and is cleared in Finally, which
            ' also runs after the Exit Sub branches below.
            SPSM.g_blnReadingParameterFile = True
            Select Case enuCategory
                Case SPSMUPG.g_enuParameterCategory.ControlParameter
                    If Not m_SimToConvert.ParameterReader.LoadParameterValuesFromFile(strPath, strFileName, m_SimToConvert.ControlParameters, enuCategory, SPSM.g_strSPSMVersion, blnCopyAddedKeys) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                        Exit Sub
                    End If
                Case SPSMUPG.g_enuParameterCategory.AdjustmentParameter
                    If Not m_SimToConvert.ParameterReader.LoadParameterValuesFromFile(strPath, strFileName, m_SimToConvert.AdjustmentParameters, enuCategory, SPSM.g_strSPSMVersion, blnCopyAddedKeys) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_ADJ_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                        Exit Sub
                    End If
                Case SPSMUPG.g_enuParameterCategory.BaseTaxTransferParameter
                    If Not m_SimToConvert.ParameterReader.LoadParameterValuesFromFile(strPath, strFileName, m_SimToConvert.BaseTaxTransferParameters, enuCategory, SPSM.g_strSPSMVersion, blnCopyAddedKeys) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_TT_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                        Exit Sub
                    End If
                Case SPSMUPG.g_enuParameterCategory.VariantTaxTransferParameter
                    If Not m_SimToConvert.ParameterReader.LoadParameterValuesFromFile(strPath, strFileName, m_SimToConvert.VariantTaxTransferParameters, enuCategory, SPSM.g_strSPSMVersion, blnCopyAddedKeys) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_TT_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                        Exit Sub
                    End If
                Case SPSMUPG.g_enuParameterCategory.ControlParameterDifference
                    blnCopyModifiedKeys = False
                    blnIsDifferenceFile = True
                    If Not m_SimToConvert.ParameterReader.LoadParameterValuesFromFile(strPath, strFileName, m_SimToConvert.ControlParameters, enuCategory, SPSM.g_strSPSMVersion, blnCopyAddedKeys, blnCopyModifiedKeys, blnIsDifferenceFile) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_CTL_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                        Exit Sub
                    End If
                Case SPSMUPG.g_enuParameterCategory.AdjustmentParameterDifference
                    blnCopyModifiedKeys = False
                    blnIsDifferenceFile = True
                    If Not m_SimToConvert.ParameterReader.LoadParameterValuesFromFile(strPath, strFileName, m_SimToConvert.AdjustmentParameters, enuCategory, SPSM.g_strSPSMVersion, blnCopyAddedKeys, blnCopyModifiedKeys, blnIsDifferenceFile) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_ADJ_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                        Exit Sub
                    End If
                Case SPSMUPG.g_enuParameterCategory.BaseTaxTransferParameterDifference
                    blnCopyModifiedKeys = False
                    blnIsDifferenceFile = True
                    If Not m_SimToConvert.ParameterReader.LoadParameterValuesFromFile(strPath, strFileName, m_SimToConvert.BaseTaxTransferParameters, enuCategory, SPSM.g_strSPSMVersion, blnCopyAddedKeys, blnCopyModifiedKeys, blnIsDifferenceFile) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_TT_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                        Exit Sub
                    End If
                Case SPSMUPG.g_enuParameterCategory.VariantTaxTransferParameterDifference
                    blnCopyModifiedKeys = False
                    blnIsDifferenceFile = True
                    If Not m_SimToConvert.ParameterReader.LoadParameterValuesFromFile(strPath, strFileName, m_SimToConvert.VariantTaxTransferParameters, enuCategory, SPSM.g_strSPSMVersion, blnCopyAddedKeys, blnCopyModifiedKeys, blnIsDifferenceFile) Then
                        System.Windows.Forms.MessageBox.Show(SPSM.g_strMDI_INCOMPATIBLE_TT_PARAM_FILE, SPSM.g_strMDI_MESSAGEBOX_TITLE)
                        Exit Sub
                    End If
            End Select
            m_blnUnsavedChanges = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        Finally
            SPSM.g_blnReadingParameterFile = False
        End Try
    End Sub
    Private Function BuildCompparmCommand(ByVal strPath As String, ByVal strFileName As String, ByVal paramCategory As SPSMUPG.g_enuParameterCategory, Optional ByVal strExecutable As String = "") As String
        Try
            Dim strVersionFile As String
            Dim strReturnVal As String
            Select Case paramCategory
                Case SPSMUPG.g_enuParameterCategory.ControlParameter
                    strVersionFile = m_SimToConvert.ControlParameters("CPRSFILE").Value
                Case SPSMUPG.g_enuParameterCategory.AdjustmentParameter
                    strVersionFile = m_SimToConvert.AdjustmentParameters("APRSFILE").Value
                    ' Only the adjustment version file has its backslashes turned into forward
                    ' slashes.
                    strVersionFile = strVersionFile.Replace("\", "/")

                Case SPSMUPG.g_enuParameterCategory.BaseTaxTransferParameter
                    strVersionFile = m_SimToConvert.BaseTaxTransferParameters("MPRSFILE").Value
                Case SPSMUPG.g_enuParameterCategory.VariantTaxTransferParameter
                    strVersionFile = m_SimToConvert.VariantTaxTransferParameters("MPRSFILE").Value
            End Select
            ' The version file is quoted, so it reaches compparm as one argument. For a category
            ' not listed above it is Nothing and concatenates as "".
            If Not String.IsNullOrEmpty(strVersionFile) Then
                ' Any quotes already in the value are stripped before wrapping, so a value stored
                ' with its own quotes is not quoted twice.
                strVersionFile = """" & strVersionFile.Replace("""", "") & """"
            End If
            strReturnVal = " -i " & strVersionFile & " """ & strPath & "\" & strFileName & """"
            BuildCompparmCommand = strReturnVal
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        End Try
    End Function
    ''' <summary>
    ''' Moves the .log, .tbl and .prn outputs of m_SimToConvert in the simulation directory aside as
    ''' .bak files. For each extension: if both the file and its .bak exist, the old .bak is deleted
    ''' and the file renamed; if only the file exists, it is renamed; if only the .bak exists,
    ''' nothing changes. Each extension has its own Try with an empty Catch, so a failure on one is
    ''' ignored and the rest are still processed.
    ''' </summary>
    Private Sub RenameOutputFiles()

        Try
            ' And evaluates both File.Exists calls, unlike AndAlso. The delete must come first
            ' because Rename fails when a file with the target name already exists.
            If File.Exists(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".log.bak") And File.Exists(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".log") Then
                File.Delete(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".log.bak")
                Rename(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".log", SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".log.bak")
            ElseIf File.Exists(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".log.bak") Then
            ElseIf File.Exists(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".log") Then
                Rename(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".log", SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".log.bak")
            End If
        Catch ex As Exception

        End Try
        Try
            If File.Exists(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".tbl.bak") And File.Exists(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".tbl") Then
                File.Delete(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".tbl.bak")
                Rename(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".tbl", SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".tbl.bak")
            ElseIf File.Exists(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".tbl.bak") Then
            ElseIf File.Exists(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".tbl") Then
                Rename(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".tbl", SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".tbl.bak")
            End If
        Catch ex As Exception

        End Try
        Try
            If File.Exists(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".prn.bak") And File.Exists(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".prn") Then
                File.Delete(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".prn.bak")
                Rename(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".prn", SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".prn.bak")
            ElseIf File.Exists(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".prn.bak") Then
            ElseIf File.Exists(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".prn") Then
                Rename(SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".prn", SPSM.g_strSimulationDirectory & "\" & m_SimToConvert.Name & ".prn.bak")
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Function BuildSimulationString(ByVal Sim As SPSMUPG.Simulation, ByVal enuCategory As SPSMUPG.g_enuControlParameterGroups) As String
        BuildSimulationString = "This is not implemented yet, why are you calling it?"
    End Function
    Public Function GetFileName(ByVal strFullPath As String) As String
        Return Path.GetFileName(strFullPath)
    End Function
    Private Function GetPath(ByVal strFullPath As String) As String
        Return Path.GetDirectoryName(strFullPath)
    End Function
    ''' <summary>
    ''' Keeps the text before the last dot, so "run.v2.cpr" gives "run.v2". A name without a dot
    ''' makes LastIndexOf return -1, and Substring then throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Function GetFileStem(ByVal strFileName As String) As String
        GetFileStem = strFileName.Substring(0, strFileName.LastIndexOf("."))
    End Function
    ''' <summary>
    ''' Sets the global folder that the file dialogs open in and that Save and RenameOutputFiles
    ''' build their paths from.
    ''' </summary>
    Private Sub SetSimulationDirectory(ByVal strPath As String)
        SPSM.g_strSimulationDirectory = strPath
    End Sub
    ''' <summary>
    ''' Only sets Sim.Name. SaveSimulationAs, CloseSimulation and the load methods use it to name or
    ''' unname the simulation.
    ''' </summary>
    Private Sub SetCurrentSimulation(ByVal strSimulationName As String, ByVal Sim As SPSMUPG.Simulation)
        Sim.Name = strSimulationName
    End Sub
    Private Sub SetSPSMVersion(ByVal strVersion As String)
        SPSMUPG.g_strSPSMVersion = strVersion
    End Sub
    ''' <summary>
    ''' Reads a text file as ISO-8859-1 line by line, joins the lines with CRLF and removes
    ''' form-feed characters (Chr(12)). Reading stops once the running total of line lengths passes
    ''' 120,000,000 characters, and the user is told the text was truncated; the line that crossed
    ''' the limit is already included. An empty file gives an empty string, and a caught exception
    ''' gives Nothing.
    ''' </summary>
    Private Function GetFileContent(ByVal strFilePathName As String) As String
        Dim reader As StreamReader
        Dim strAllfileText As String = ""
        Dim blnIsTruncated As Boolean = False
        Try
            Const lngMaxFileLengthToDisplay As Long = 120000000
            Dim enc8859 As System.Text.Encoding
            enc8859 = System.Text.Encoding.GetEncoding("ISO8859-1")
            reader = New StreamReader(strFilePathName, System.Text.Encoding.GetEncoding("ISO8859-1"))
            Dim lngIterationCount As Long = 1
            Dim lngTotalLineLength As Long = 0
            Dim strView As New StringBuilder
            strAllfileText = reader.ReadLine()
            strView.Append(strAllfileText)
            ' ReadLine returns Nothing at end of file, and that last Nothing is appended as an
            ' empty string after a CRLF. Lines "a" and "b" therefore give "a" CRLF "b" CRLF.
            Do Until strAllfileText Is Nothing
                lngTotalLineLength = lngTotalLineLength + strAllfileText.Length
                ' The length is counted before the next line is read. If line n first pushes the
                ' total over the limit, line n is already in the builder and no later line is
                ' read.
                If lngTotalLineLength > lngMaxFileLengthToDisplay Then
                    blnIsTruncated = True
                    Exit Do
                End If
                strAllfileText = reader.ReadLine
                strView.Append(vbCrLf & strAllfileText)
            Loop
            reader.Close()
            strView.Replace(Chr(12), "")
            strAllfileText = strView.ToString
            If blnIsTruncated Then
                Dim strMessage As String = "File is too large to read in its entirety. It has been truncated."
                System.Windows.Forms.MessageBox.Show(strMessage, "File too Large", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            GetFileContent = strAllfileText
        Catch ioe As IOException
            System.Windows.Forms.MessageBox.Show(ioe.TargetSite.Name & ": " & ioe.Message & System.Environment.NewLine & ioe.StackTrace, "Input/Output Error")
        Catch oome As OutOfMemoryException
            System.Windows.Forms.MessageBox.Show(oome.TargetSite.Name & ": " & oome.Message & System.Environment.NewLine & oome.StackTrace, "Out of Memory Error")
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Reads one parameter or difference file, given by its full path, into m_SimToConvert. The
    ''' category comes from the file name's last four characters, its extension such as ".apd",
    ''' matched against the combined dialog filters. For tax-transfer files a dialog asks whether to
    ''' read them as base or variant. An extension that appears in no filter is rejected with a
    ''' message.
    ''' </summary>
    Private Sub FileReadParameterFile(ByVal ParameterFileName As String)
        Dim enuCategory As SPSMUPG.g_enuParameterCategory
        Dim intFileType As Integer
        Dim strFilter As String
        Dim strPath As String
        Dim strFileName As String
        Dim strFileExtension As String
        Dim strFileExtensions() As String
        Dim intLoop As Integer

        Try
            strFilter = SPSM.g_strDIALOG_CPR_FILTER & "|" _
                      & SPSM.g_strDIALOG_CPD_FILTER & "|" _
                      & SPSM.g_strDIALOG_CPI_FILTER & "|" _
                      & SPSM.g_strDIALOG_APR_FILTER & "|" _
                      & SPSM.g_strDIALOG_APD_FILTER & "|" _
                      & SPSM.g_strDIALOG_API_FILTER & "|" _
                      & SPSM.g_strDIALOG_MPR_FILTER & "|" _
                      & SPSM.g_strDIALOG_MPD_FILTER & "|" _
                      & SPSM.g_strDIALOG_MPI_FILTER
            strPath = ParameterFileName
            strFileName = strPath.Substring(strPath.LastIndexOf("\") + 1)
            strPath = strPath.Substring(0, strPath.LastIndexOf("\"))
            strFileExtension = strFileName.Substring(strFileName.Length - 4, 4)
            ' InStr finds the extension anywhere in the lower-cased filter text, descriptions
            ' included, so this only confirms that some filter mentions it.
            If InStr(strFilter.ToLower, strFileExtension.ToLower) > 0 Then
                ' good extension
            Else
                System.Windows.Forms.MessageBox.Show("Invalid file name", "Bad File Name")

                Exit Sub
            End If
            ' Splitting on "|" yields description and pattern entries. If each filter constant
            ' holds one description|pattern pair, entries 2k and 2k+1 belong to filter k+1, so
            ' intLoop \ 2 + 1 numbers the filters 1 to 9 in the order they were joined above.
            strFileExtensions = strFilter.Split(m_strDelimiter.ToCharArray())
            If strFileExtensions.Length > 0 Then
                For intLoop = 0 To strFileExtensions.Length - 1
                    ' The first matching entry wins; ".apd" first matching in entry 8 or 9, the
                    ' fifth filter, gives 8 \ 2 + 1 = 5, an adjustment difference. If the
                    ' extension also appears in an earlier entry's text, that earlier filter is
                    ' chosen.
                    If InStr(strFileExtensions(intLoop).ToLower, strFileExtension.ToLower) > 0 Then
                        intFileType = intLoop \ 2 + 1
                        Exit For
                    End If
                Next
            End If
            ' 1 is control, 2 and 3 control difference, 4 adjustment, 5 and 6 adjustment
            ' difference, 7 tax-transfer parameters, 8 and 9 tax-transfer differences. An
            ' intFileType of 0 matches no case and leaves enuCategory at its default value.
            Select Case intFileType
                Case 1
                    enuCategory = SPSMUPG.g_enuParameterCategory.ControlParameter
                Case 2, 3
                    '   Boolean type is an override for component function
                    enuCategory = SPSMUPG.g_enuParameterCategory.ControlParameterDifference
                Case 4
                    enuCategory = SPSMUPG.g_enuParameterCategory.AdjustmentParameter
                Case 5, 6
                    '   Boolean type is an override for component function
                    enuCategory = SPSMUPG.g_enuParameterCategory.AdjustmentParameterDifference
                Case 7
                    Dim frmSelectBaseVariantDifference As SelectBaseVariant
                    ' The dialog's optBase choice decides base or variant; unless base is checked,
                    ' the file is read as variant.
                    frmSelectBaseVariantDifference = New SelectBaseVariant(SPSM.g_strREAD_AS_BASE_VARIANT)
                    frmSelectBaseVariantDifference.ShowDialog()
                    'Explicitly allow the load of base and variant tax parameters.
                    If frmSelectBaseVariantDifference.optBase.Checked Then
                        enuCategory = SPSMUPG.g_enuParameterCategory.BaseTaxTransferParameter
                    Else
                        enuCategory = SPSMUPG.g_enuParameterCategory.VariantTaxTransferParameter
                    End If
                    frmSelectBaseVariantDifference.Close()
                Case 8, 9
                    Dim frmSelectBaseVariant As SelectBaseVariant
                    frmSelectBaseVariant = New SelectBaseVariant(SPSM.g_strREAD_AS_BASE_VARIANT)

                    frmSelectBaseVariant.ShowDialog()
                    'Explicitly allow the load of base and variant tax parameter differences.
                    If frmSelectBaseVariant.optBase.Checked Then
                        enuCategory = SPSMUPG.g_enuParameterCategory.BaseTaxTransferParameterDifference
                    Else
                        enuCategory = SPSMUPG.g_enuParameterCategory.VariantTaxTransferParameterDifference
                    End If

            End Select
            ' ReadParameterFile chooses the receiving set of m_SimToConvert from enuCategory.
            ReadParameterFile(strPath, strFileName, m_SimToConvert.ControlParameters, enuCategory)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        End Try
    End Sub
    ''' <summary>
    ''' Creates fresh shared simulations for m_SimToConvert and m_SimToConvertTO, replacing those of
    ''' any earlier Converter, and a new SPSMUPG for UPG.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Try
            SetSimulationDirectory(SPSM.g_strSimulationDirectory)
            m_SimToConvert = New SPSMUPG.Simulation("", "")
            m_SimToConvertTO = New SPSMUPG.Simulation("", "")
            SetCurrentSimulation("", m_SimToConvert)
            UPG = New SPSMUPG

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & System.Environment.NewLine & ex.StackTrace, SPSM.g_strRuntimeErrormsg)
        End Try
    End Sub
End Class
