Option Explicit On

''' <summary>
''' The goal seeker's table, row and column lists. The form sets the drop-down width of the table
''' list to its longest item when it fills the list (intcboTablesMaxLen).
''' </summary>
Public Class ComboBoxWidth
    Inherits System.Windows.Forms.ComboBox

End Class
