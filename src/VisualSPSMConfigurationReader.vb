Option Strict Off
Option Explicit On 

Imports System.Configuration
Imports System.Configuration.ConfigurationSettings
Imports System.Collections
Imports System.Collections.Specialized
Imports System.IO
Imports System.IO.Path
Imports System.Text
Imports System.Data.SqlClient
Imports System.Management

''' <summary>
''' Holds per-parameter editability flags from the "hiddenParams" configuration section. Nothing
''' is loaded until LoadHiddenParameters runs, so every query reports "not hidden" before that.
''' </summary>
Public Class VisualSPSMConfigurationReader

#Region "  Inner Class  "

Private Class HiddenParam
Public strParamName As String   'The name of the parameter
Public blnIsHidden As Boolean   'True = The parameter is not editable  /   -------------------- (T- not editable, F - editable)
End Class

#End Region
#Region "  Class Level Declarations  "
#Region "  Private Members  "
''' <summary>
''' Nothing before the first load and after ClearHiddenParameters. Every reader treats
''' Nothing and an empty list the same way.
''' </summary>
Private alHiddenParameters As ArrayList         'The arraylist which will contain all hidden parameters obtained from the config file
#End Region
#End Region
#Region "  Constructor(s)  "
#End Region
#Region "  Private Methods  "
''' <summary>
''' This method Clears the hiddenparameters
''' </summary>
''' <returns>True if Successful, False otherwise</returns>
''' <remarks>Private to the class</remarks>
Private Function ClearHiddenParameters() As Boolean
'AX000182 - function renamed from clearhiddenparams
'AX004050 - modified the return type to boolean
If Not alHiddenParameters Is Nothing Then           'if the collection is initialized
' Returns False when nothing was loaded. Afterwards the readers behave as if no
' load had happened.
alHiddenParameters.Clear()                      'clear all hidden params from the collection
alHiddenParameters = Nothing                    'set the collection object = nothing
Return True
End If
Return False
End Function
#End Region
#Region "  Public Methods  "
''' <summary>
''' This method Loads all hidden parameters from the config file into the arraylist
''' </summary>
''' <returns>True if Successful, False otherwise</returns>
''' <remarks>Public scope - Public and can be called by outside classes</remarks>
Public Function LoadHiddenParameters() As Boolean
Try
LoadHiddenParameters = False                               'initialize the return value to false
' A reload replaces the list, so no entries from an earlier load remain.
alHiddenParameters = Nothing                                'clear the arraylist if it has any elements --> clear the hiddenparameters
alHiddenParameters = New ArrayList                          'initialize the arraylist object
Dim objHiddenParams As NameValueCollection                 'object of type NameValueColleciton
objHiddenParams = GetConfig("hiddenParams")     'read the hidden params from the configuration file
Dim objHiddenParam As HiddenParam                           'declare an object of type hiddenParam
Dim objName As String
'loop through the collection of the parameters
For Each objName In objHiddenParams
	objHiddenParam = New HiddenParam                        'create a new instance
	' The match ignores case, so "true" and "TRUE" both lock the parameter. Any
	' other value, blank included, leaves it editable.
	If (objHiddenParams(objName).ToUpper() = "TRUE") Then     'read the value from the name value collection
		objHiddenParam.blnIsHidden = True                   'if True - set the blnIsHidden = True
	Else
		objHiddenParam.blnIsHidden = False
	End If
	objHiddenParam.strParamName = objName                   'save the parameter name
	alHiddenParameters.Add(objHiddenParam)                  'add the hidden parameter object into the collection
Next
objHiddenParams = Nothing       'After loading the object release its reference
Return True                     'set the return value = True
Catch ex As Exception
' On failure the function returns False, the value set at the start, and the list
' keeps whatever entries were added before the error.
MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg", MessageBoxButtons.OK)
End Try
End Function

''' <summary>
''' This method will say if the parameter is hidden or not
''' </summary>
''' <param name="ParamName">The name of the parameter to be checked</param>
''' <returns>True if the parameter is hidden, False otherwise</returns>
Public Function IsParameterHidden(ByVal ParamName As String) As Boolean
Try
If alHiddenParameters Is Nothing Then          'if the collection is not created
	Return False                                'return False
End If
' In VB, Nothing = "" is True, so a Nothing name also returns False.
If ParamName = "" Then                         'if the parameter name is empty
	Return False                                'return false
End If
If alHiddenParameters.Count = 0 Then           'if there are are not items present in the arraylist
	Return False                                'return False
End If
Dim objHiddenParam As HiddenParam
For Each objHiddenParam In alHiddenParameters    'loop thru the hidden params
	' This comparison is case-sensitive, and the first entry with that name
	' decides the result.
	If (objHiddenParam.strParamName = ParamName) Then
		Return objHiddenParam.blnIsHidden        'if the parameter matches then return its blnisHidden value
	End If
Next
Return False                                    'otherwise return False
Catch ex As Exception
' After the message the result is False, so a failed check reads as editable.
MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg", MessageBoxButtons.OK)
End Try
End Function
''' <summary>
''' Only locked names are joined, in the order they were loaded, with no trailing comma. For
''' a=true, b=false, c=TRUE the result is "a,c".
''' </summary>
Public ReadOnly Property HiddenParameterString() As String
Get
Try
	If alHiddenParameters Is Nothing Then				   'if the collection is not created
		Return ""									'return blank string
	End If
	If alHiddenParameters.Count = 0 Then				 'if there are are not items present in the arraylist
		Return ""									'return blank string
	End If
	Dim strResult As New StringBuilder
	Dim objHiddenParam As HiddenParam
	For Each objHiddenParam In alHiddenParameters	'loop thru the hidden params
		If objHiddenParam.blnIsHidden Then
			If strResult.Length = 0 Then
				strResult.Append(objHiddenParam.strParamName)
			Else
				strResult.Append(",")
				strResult.Append(objHiddenParam.strParamName)
			End If
		End If
	Next
	Return strResult.ToString
Catch ex As Exception
	MessageBox.Show(ex.TargetSite.Name & ": " & ex.Message & Environment.NewLine & ex.StackTrace, "g_strruntimeerrormsg", MessageBoxButtons.OK)
End Try
End Get
End Property
Public Function DisplayAllHiddenParams() As String
If alHiddenParameters Is Nothing Then				   'if the collection is not created
' Option Strict Off turns this Boolean into the text "False".
Return False									'return False
End If
If alHiddenParameters.Count = 0 Then				 'if there are are not items present in the arraylist
Return False									'return False
End If
Dim strResult As String
Dim objHiddenParam As HiddenParam
For Each objHiddenParam In alHiddenParameters	'loop thru the hidden params
' Each entry becomes one line, for example ParamName='a' = 'True'.
strResult &= "ParamName='" & objHiddenParam.strParamName & "' = '" & objHiddenParam.blnIsHidden.ToString & "'" & vbCrLf
Next
Return strResult
End Function
#End Region
End Class
