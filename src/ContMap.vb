Imports System.IO.Path
Imports System.Math
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Partial Public Class ContMap
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

#Region "Deklaracije :Deklaracije spremenljivk, ki se uporabljajo pri risanju mape"  'tukaj so deklaracije širših spremenljivk
    ''' <summary>
    ''' VB bounds are upper indices, so K_Z holds 21 values (0 to 20), while K_Lower, K_Upper and
    ''' K_ZLabel hold 20 each.
    ''' </summary>
    Private K_Z(20) As Single
    Private K_Nr(25) As Integer
    Private K_ZLabel(19) As String
    Private K1_Z(21) As String
    Private K_Lower(19) As Single
    Private K_Upper(19) As Single
    Private InfoText(4) As String
    ''' <summary>
    ''' Each grid array is 1001 by 5001 Singles (about 20 MB), allocated with every form instance.
    ''' </summary>
    Private GridX(1000, 5000) As Single
    Private GridY(1000, 5000) As Single
    Private GridZ(1000, 5000) As Single
    Private GridW(1000, 5000) As Single
    Private ColorR(20) As Single
    Private ColorG(20) As Single
    Private ColorB(20) As Single
    Private ColorA(20) As Single
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose and only when the container exists;
        ' base cleanup always runs afterwards.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
