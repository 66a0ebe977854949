Imports System.Globalization
Imports System.Resources
Imports Xunit

' The French interface: the program's resource managers read French from the satellite
' fr/VisualSPSM.resources.dll, for the global strings and for a form, and English otherwise.
Public Class FrenchInterfaceTests

    <Fact>
    Public Sub ResourcesReadInFrenchForGlobalStringsAndForms()
        TestEnvironment.Prepare()
        Dim objFrench As New CultureInfo("fr")
        Dim objEnglish As New CultureInfo("en")

        ' Global strings: every key has its French value, and the log regexes stay as the model writes them.
        Dim objFrenchSet As ResourceSet = SPSM.g_objResources.GetResourceSet(objFrench, True, False)
        Dim objNeutralSet As ResourceSet = SPSM.g_objResources.GetResourceSet(CultureInfo.InvariantCulture, True, False)
        For Each objEntry As DictionaryEntry In objNeutralSet
            Assert.NotNull(objFrenchSet.GetString(CStr(objEntry.Key)))
        Next
        Assert.Equal("Quantités", SPSM.g_objResources.GetString("MDI_QUANTITIES", objFrench))
        Assert.Equal("Quantities", SPSM.g_objResources.GetString("MDI_QUANTITIES", objEnglish))
        Assert.Equal("error\(", SPSM.g_objResources.GetString("MDI_LOG_ERROR_REGEXP", objFrench))
        Assert.Equal("forrtl: severe", SPSM.g_objResources.GetString("MDI_UNEXPECTED_ERROR_REGEXP", objFrench))

        ' Forms: the text keys are French, the layout keys fall back to the neutral resources.
        Dim objMDI As New System.ComponentModel.ComponentResourceManager(GetType(MDI))
        Assert.Equal("&Fichier", objMDI.GetString("mnuFile.Text", objFrench))
        Assert.Equal("&File", objMDI.GetString("mnuFile.Text", objEnglish))
        Assert.Equal(objMDI.GetObject("btnAllEdit.Size", objEnglish), objMDI.GetObject("btnAllEdit.Size", objFrench))
        Dim objSelect As New System.ComponentModel.ComponentResourceManager(GetType(VisualZALBEZO.SelectBaseVariant))
        Assert.Equal("Variante", objSelect.GetString("optVariant.Text", objFrench))
    End Sub

End Class
