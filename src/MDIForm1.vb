Imports System.Security.Cryptography
Imports System.Math

''' <summary>
''' Empty body; Dispose in the designer partial disposes components only when set.
''' </summary>
Public Class MDIForm1

End Class
