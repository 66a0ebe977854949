Option Strict On
Option Explicit On

Imports System.Management
Imports VisualSPSM.Exporter

Partial Public Class MDI
	Inherits System.Windows.Forms.Form

#Region "Components"
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'The editor and viewer collections and the hidden tab pages are used before any simulation is opened.
		m_colCtlParameterEditors = New Collection
		m_colAdjParameterEditors = New Collection
		m_colBTTParameterEditors = New Collection
		m_colVTTParameterEditors = New Collection
		m_colShowTable = New Collection
		m_colShowText = New Collection
		DeletedTabPages = New ArrayList
		' Mono's toolbar takes the focus when clicked (.NET's never does), so Help on Item lost the active editor.
		GetType(Control).GetMethod("SetStyle", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tbrToolBar, New Object() {ControlStyles.Selectable, False})
	End Sub

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
#End Region

End Class
