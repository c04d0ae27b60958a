''' <summary>
''' Symbol legend window. DisplayPatterns and DisplaySymbols write the legend into
''' RichTextBoxPrintCtrl1.
''' </summary>
Public Class SymbLeg1
End Class

''' <summary>
''' The legend's rich text box. DisplayPatterns and DisplaySymbols end each line by inserting vbCr,
''' which the Windows rich edit control takes as a new line; Mono's RichTextBox breaks lines only at
''' vbLf, so an inserted vbCr is turned into vbLf here.
''' </summary>
Public Class RichTextBoxPrintCtrl
    Inherits System.Windows.Forms.RichTextBox

    Public Overrides Property SelectedText As String
        Get
            Return MyBase.SelectedText
        End Get
        Set(ByVal value As String)
            MyBase.SelectedText = Replace(value, vbCr, vbLf)
        End Set
    End Property
End Class
