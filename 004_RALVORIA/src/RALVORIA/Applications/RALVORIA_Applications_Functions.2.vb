' Builds a query-string URL that describes one log event and requests it through a hidden
' WebBrowser control. The event covers product, version, serial number, log type and severity,
' company names, OS version, machine name, user name, title and remarks. The request is made only
' when web logging is enabled in the shared application state and the upper-cased company ID
' differs from a configured string. Every failure is swallowed, so logging never interrupts the
' caller.
Namespace RALVORIA.Applications
Partial Public Class RALVORIA_Applications_Functions

    Public Overridable Sub LogToWebsiteDatabase(ByVal Product As String, ByVal Version As String, ByVal SerialNumber As String, ByVal Company As String, ByVal RALVORIACompanyID As String, ByVal Title As String, ByVal Remarks As String, ByVal LogType As Integer, ByVal LogSeverity As Integer)
        Dim CID As String
        Dim URL As String
        Dim Info As String
        Dim WB As System.Windows.Forms.WebBrowser

        If Not Activation.AppState.EnableWebLogging Then Exit Sub

        ' CID keeps this default when RALVORIACompanyID is Nothing, because ToUpper then throws and
        ' the exception is ignored.
        CID = ConfigStrings.StringTable.GetString(898)
        Try
            CID = RALVORIACompanyID.ToUpper
        Catch ex As Exception

        End Try
        ' Upper-casing first makes IDs that differ only in case compare the same against this
        ' configured value.
        If CID = ConfigStrings.StringTable.GetString(928) Then Exit Sub

        Try

            URL = ConfigStrings.StringTable.GetString(958)
            URL = URL & ConfigStrings.StringTable.GetString(1040) & Product & ConfigStrings.StringTable.GetString(1068)
            URL = URL & ConfigStrings.StringTable.GetString(1074) & Version & ConfigStrings.StringTable.GetString(1102)
            Info = ""
            ' Each environment value is read in its own Try, so an unavailable one leaves Info
            ' empty instead of abandoning the whole URL.
            Try
                Info = Environment.OSVersion.ToString.Trim
            Catch ex As Exception

            End Try
            ' The OS pair is left out when its value is empty, but the machine and user name pairs
            ' are always appended, even with an empty value.
            If Info <> "" Then URL = URL & ConfigStrings.StringTable.GetString(1108) & Info & ConfigStrings.StringTable.GetString(1140)
            URL = URL & ConfigStrings.StringTable.GetString(1146) & SerialNumber & ConfigStrings.StringTable.GetString(1172)
            URL = URL & ConfigStrings.StringTable.GetString(1178) & LogType.ToString & ConfigStrings.StringTable.GetString(1200)
            URL = URL & ConfigStrings.StringTable.GetString(1206) & LogSeverity.ToString & ConfigStrings.StringTable.GetString(1236)
            URL = URL & ConfigStrings.StringTable.GetString(1242) & Activation.AppState.RALVORIACompanyName(Company) & ConfigStrings.StringTable.GetString(1270)
            URL = URL & ConfigStrings.StringTable.GetString(1276) & Activation.AppState.RALVORIACompanyName(RALVORIACompanyID) & ConfigStrings.StringTable.GetString(1302)
            Info = ""
            Try
                Info = Environment.MachineName.ToString.Trim
            Catch ex As Exception

            End Try
            URL = URL & ConfigStrings.StringTable.GetString(1308) & Info & ConfigStrings.StringTable.GetString(1338)
            Info = ""
            Try
                Info = Environment.UserName.ToString.Trim
            Catch ex As Exception

            End Try
            URL = URL & ConfigStrings.StringTable.GetString(1344) & Info & ConfigStrings.StringTable.GetString(1366)
            ' Only Title and Remarks are escaped. A Nothing Title becomes empty, while a Nothing
            ' Remarks makes Replace throw, and the outer Catch then drops the entry.
            URL = URL & ConfigStrings.StringTable.GetString(1372) & Uri.EscapeDataString(If(Title, "")) & ConfigStrings.StringTable.GetString(1396)
            URL = URL & ConfigStrings.StringTable.GetString(1402) & Uri.EscapeDataString(Remarks.Replace(ConfigStrings.StringTable.GetString(1430), ConfigStrings.StringTable.GetString(1442)))

            ' Navigate returns before the request finishes, so the loop waits 10 × 50 ms = 500 ms
            ' before the control is disposed.
            WB = New System.Windows.Forms.WebBrowser
            Try
                WB.Navigate(URL)
                For A As Integer = 1 To 10
                    System.Threading.Thread.Sleep(50)
                Next
            Catch ex As Exception

            End Try
            Try
                WB.Dispose()
                WB = Nothing
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

End Class
End Namespace
