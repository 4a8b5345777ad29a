' Downloads a version file of the form "CO2.major.minor" through the system default proxy,
' compares it with the running application's version, and tells the user about a newer release or
' a failed check.
Imports System.Net
Imports System.Management
Module GestioneDownload
    ''' <summary>
    ''' Returns -1 when a newer release was announced, 0 when the check failed, and 1 otherwise,
    ''' including when the file does not start with "CO2".
    ''' </summary>
    Public Function CheckUpdate() As Integer
        Dim ris As Integer = 1

        Try
            Using client As New WebClient
            Dim proxyURL As New WebProxy()

            ' The empty proxy is replaced by the system default, which sends the logged-on user's
            ' credentials.
            proxyURL = WebProxy.GetDefaultProxy()
            proxyURL.UseDefaultCredentials = True
            client.Proxy = proxyURL

            Dim fl As String = client.DownloadString("http://www.updates.example/CO2/CO2_UpdateVersion.txt")

            Dim fileLett() As String
            ' An answer with fewer than three dot-separated parts throws here or below and ends in
            ' the catch, giving 0.
            fileLett = fl.Split(".")

            If fileLett(0) = "CO2" Then
                If fileLett(1) = My.Application.Info.Version.Major Then
                    ' Example: "CO2.3.5" against a running version 3.2 gives 5 > 2, so the user is
                    ' told about v3.5 and the result is -1.
                    If fileLett(2) > My.Application.Info.Version.Minor Then
                        MsgBox("New Version of this Software is now available!" & vbCr & vbCr & "You can download Welrevio - Carbon Dioxide v" & fileLett(1) & "." & fileLett(2) & " on our web site", vbInformation, "Welrevio Selection Software - CO2")
                        ris = -1
                    End If
                ElseIf fileLett(1) > My.Application.Info.Version.Major Then
                    MsgBox("New Version of this Software is now available!" & vbCr & vbCr & "You can download Welrevio - Carbon Dioxide v" & fileLett(1) & "." & fileLett(2) & " on our web site", vbInformation, "Welrevio Selection Software - CO2")
                    ris = -1
                End If
            End If
            End Using
        Catch ex As Exception
            ' Every exception in the download, split or comparison ends here.
            MsgBox("Warning: Silent Check Update can't work." & vbCr & "Check your connection and then restart this program" & vbCr & "Some Firewall and Proxy Server could create problem to this function", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
            ris = 0
        End Try

        Return ris
    End Function
End Module
