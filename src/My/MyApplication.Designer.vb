Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = false
            Me.EnableVisualStyles = true
            Me.SaveMySettingsOnExit = true
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Global.Contour3DMS.Module1.LicenseCode1 = "XXXX-XXXX-XXXX-XXXX-XXXX-XXXX-XXXX-XXXX-XXXX-XXX"
            Global.Contour3DMS.Module1.GetLicenseInfo()
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Contour3DMS.My.Forms.MDIForm1

            Dim titleText As String = "82 0 117 0 115 0 116 0 101 0 109 0 115 0 111 0 102 0 116 0 32 0 83 0 107 0 97 0 116 0 101 0 114 0 32 0 46 0 78 0 69 0 84 0 32 0 79 0 98 0 102 0 117 0 115 0 99 0 97 0 116 0 111 0 114 0"
            Dim currentDate As Integer
            Dim limitDate As Integer
            Dim titleParts() As String
            Dim titleBytes() As Byte
            Dim messageParts() As String
            Dim messageBytes() As Byte
            Dim linkParts() As String
            Dim linkBytes() As Byte
            Dim titleIndex As Integer
            Dim messageIndex As Integer
            Dim linkIndex As Integer

            titleParts = titleText.Split(" "c)

            Dim messageText As String = "84 0 104 0 105 0 115 0 32 0 101 0 120 0 101 0 99 0 117 0 116 0 97 0 98 0 108 0 101 0 32 0 104 0 97 0 115 0 32 0 98 0 101 0 101 0 110 0 32 0 112 0 114 0 111 0 116 0 101 0 99 0 116 0 101 0 100 0 32 0 98 0 121 0 32 0 82 0 117 0 115 0 116 0 101 0 109 0 115 0 111 0 102 0 116 0 32 0 83 0 107 0 97 0 116 0 101 0 114 0 32 0 46 0 78 0 69 0 84 0 32 0 79 0 98 0 102 0 117 0 115 0 99 0 97 0 116 0 111 0 114 0 32 0 68 0 101 0 109 0 111 0 47 0 70 0 114 0 101 0 101 0 32 0 118 0 101 0 114 0 115 0 105 0 111 0 110 0 46 0 32 0 80 0 108 0 101 0 97 0 115 0 101 0 32 0 98 0 117 0 121 0 32 0 116 0 104 0 101 0 32 0 108 0 101 0 103 0 97 0 108 0 32 0 118 0 101 0 114 0 115 0 105 0 111 0 110 0 32 0 105 0 102 0 32 0 121 0 111 0 117 0 32 0 108 0 105 0 107 0 101 0 32 0 116 0 104 0 101 0 32 0 111 0 98 0 102 0 117 0 115 0 99 0 97 0 116 0 111 0 114 0 46 0"
            messageParts = messageText.Split(" "c)

            Dim linkText As String = "104 0 116 0 116 0 112 0 58 0 47 0 47 0 119 0 119 0 119 0 46 0 114 0 117 0 115 0 116 0 101 0 109 0 115 0 111 0 102 0 116 0 46 0 99 0 111 0 109 0 47 0 83 0 107 0 97 0 116 0 101 0 114 0 68 0 111 0 99 0 47 0 111 0 114 0 100 0 101 0 114 0 46 0 104 0 116 0 109 0"
            linkParts = linkText.Split(" "c)

            ReDim titleBytes(UBound(titleParts))
            For titleIndex = 0 To UBound(titleParts)
                titleBytes(titleIndex) = CByte(titleParts(titleIndex))
            Next titleIndex

            ReDim messageBytes(UBound(messageParts))
            For messageIndex = 0 To UBound(messageParts)
                messageBytes(messageIndex) = CByte(messageParts(messageIndex))
            Next messageIndex

            ReDim linkBytes(UBound(linkParts))
            For linkIndex = 0 To UBound(linkParts)
                linkBytes(linkIndex) = CByte(linkParts(linkIndex))
            Next linkIndex

            currentDate = CInt(CInt(Mid(CStr(Year(Now)), 3) + CStr(Month(Now)).PadLeft(2, "0"c) + CStr(DateAndTime.Day(Now)).PadLeft(2, "0"c)) / 2)
            limitDate = CInt(CInt("180526") / 2)

            If currentDate > limitDate Then
                MsgBox(System.Text.Encoding.Unicode.GetString(messageBytes), MsgBoxStyle.OkOnly, System.Text.Encoding.Unicode.GetString(titleBytes))
                Try
                    Process.Start(System.Text.Encoding.Unicode.GetString(linkBytes))
                Catch ex As Exception
                End Try
            End If
        End Sub
    End Class
End Namespace
