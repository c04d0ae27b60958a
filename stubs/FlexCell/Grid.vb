' Stand-in for the FlexCell grid control, written from Contour3DMS's callers: only the
' row/column change event arguments that src/ContMap.ChartEvents.vb names.
Namespace FlexCell
Public Class Grid
    Public Class RowColChangeEventArgs
        Inherits EventArgs
        Public Sub New(row As Integer)
            Me.Row = row
        End Sub
        Public ReadOnly Property Row As Integer
    End Class
End Class
End Namespace
