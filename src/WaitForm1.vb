''' <summary>
''' A small "please wait" window shown while the grid is computed; the caller sets its Text.
''' </summary>
Public Class WaitForm1
End Class
