' Stand-in for the LogicNP licensing library that Module1.GetLicenseInfo calls, written from that
' caller. No licence key exists for this program, so every code is refused, always.
Namespace LogicNP
    Public Class LicenseCheck
        Public Function Validate(ByVal licenseCode As String) As Boolean
            Return False
        End Function
    End Class
End Namespace
