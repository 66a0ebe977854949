' Adds one toolbar button field to the partial MDI form class, and the imports supply aliases and
' namespaces for this part of it.
Imports RTB = RTBEX
Imports VB = Microsoft.VisualBasic
Imports VisualSPSM.StartUp
Imports VisualSPSM.clsHelp
Imports VisualSPSM.Base
Imports VisualSPSM.BaseCase
Imports VisualSPSM.[Variant]
Imports VisualSPSM.General.GeneralFunctions
Imports Microsoft.Win32
Imports VisualSPSM.General


Partial Public Class MDI
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Because it is declared WithEvents, any Handles-bound handlers attach whenever this field is
    ''' assigned, and nothing fires while it is Nothing.
    ''' </summary>
    Private WithEvents tbrContextSensitiveHelp As System.Windows.Forms.ToolBarButton
#End Region

End Class
