''' <summary>
''' Symbol legend window. DisplayPatterns and DisplaySymbols write the legend into
''' RichTextBoxPrintCtrl1.
''' </summary>
Public Class SymbLeg1
End Class
