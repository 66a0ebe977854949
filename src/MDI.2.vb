Option Strict On
Option Explicit On

Imports System.Management
Imports VisualSPSM.Exporter

Partial Public Class MDI
	Inherits System.Windows.Forms.Form

#Region "Components"
#End Region

End Class
