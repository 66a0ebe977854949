Option Explicit On

''' <summary>
''' A ComboBox whose drop-down list widens to fit its longest item when it opens.
''' </summary>
Public Class ComboBoxWidth
    Inherits System.Windows.Forms.ComboBox

    Protected Overrides Sub OnDropDown(ByVal e As System.EventArgs)
        Dim intWidth As Integer = Me.Width
        Using grfx As Graphics = Me.CreateGraphics()
            For Each objItem As Object In Me.Items
                intWidth = Math.Max(intWidth, CInt(grfx.MeasureString(Me.GetItemText(objItem), Me.Font).Width) + SystemInformation.VerticalScrollBarWidth)
            Next
        End Using
        Me.DropDownWidth = intWidth
        MyBase.OnDropDown(e)
    End Sub

End Class
