Imports System.Net

''' <summary>
''' Offers a download of a setup program and reports its progress; every outcome ends either by
''' exiting the application or by returning to frmStartScreen, chosen by frmStartScreen.DBisRight.
''' </summary>
Public Class UpdateScreen

    ''' <summary>
    ''' One WebClient serves the whole form, so its events drive both the progress bar and the
    ''' completion handler.
    ''' </summary>
    Private WithEvents W As New WebClient

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        pbar_Download.Visible = False
        pbar_Download.Value = 0
        pbar_Download.Maximum = 100
        cmd_cancel.Text = frmStartScreen.gbDizionario.Item(20014)
        cmd_DwnAdmin.Text = "Download"
        cmd_DwnNoAdmin.Text = "Download"
        lbl_DwnAdmin.Text = frmStartScreen.gbDizionario.Item(20015)
        lbl_DwnNoAdmin.Text = frmStartScreen.gbDizionario.Item(20016)
        lbl_progress.Text = ""

        ' When DBisRight is False, only the cmd_DwnAdmin choice is offered.
        If frmStartScreen.DBisRight = False Then
            cmd_DwnNoAdmin.Visible = False
            lbl_DwnNoAdmin.Visible = False
        Else
            cmd_DwnNoAdmin.Visible = True
            lbl_DwnNoAdmin.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Both download buttons share this handler and are told apart by the sender's Name, read
    ''' late-bound.
    ''' </summary>
    Private Sub cmd_DwnNoAdmin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_DwnNoAdmin.Click, cmd_DwnAdmin.Click
        ' A second click while a download runs is ignored, since the WebClient handles one
        ' operation at a time.
        If W.IsBusy Then Exit Sub
        pbar_Download.Visible = True

        ' Both variants are saved to the same Desktop path, which the completion handler later
        ' launches.
        Dim sDestFileLocation As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\CALSAZA-Setup.exe"

        Dim sSourceFile_noAdmin As String = "https://downloads.example/public/files/CALSAZA-Setup_-_NoAdmin.exe"
        Dim sSourceFile As String = "https://downloads.example/public/files/CALSAZA-Setup.exe"
        If sender.name = "cmd_DwnNoAdmin" Then
            W.DownloadFileAsync(New Uri(sSourceFile_noAdmin), sDestFileLocation)
        Else
            W.DownloadFileAsync(New Uri(sSourceFile), sDestFileLocation)
        End If


    End Sub

    Private Sub W_DownloadProgressChanged(ByVal sender As Object, _
                        ByVal e As DownloadProgressChangedEventArgs) Handles W.DownloadProgressChanged
        pbar_Download.Value = e.ProgressPercentage
        ' Sizes are shown in kilobytes of 1024 bytes, rounded to whole numbers: 1,536,000 bytes
        ' shows as 1500 kB.
        lbl_progress.Text = Math.Round(e.BytesReceived / 1024) & " kB / " & Math.Round(e.TotalBytesToReceive / 1024) & " kB"
    End Sub

    Private Sub W_DownloadFileCompleted(ByVal sender As Object, _
                    ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles W.DownloadFileCompleted

        ' Cancelled is checked before Error, so a cancel from cmd_cancel gets the cancel message
        ' rather than an error one.
        If e.Cancelled = True Then
            MessageBox.Show(frmStartScreen.gbDizionario.Item(20017), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            If frmStartScreen.DBisRight = False Then
                Application.Exit()
            Else
                frmStartScreen.Show()
                Me.Close()
            End If
        ElseIf e.Error IsNot Nothing Then
            MessageBox.Show(frmStartScreen.gbDizionario.Item(20018) & " " & e.Error.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            If frmStartScreen.DBisRight = False Then
                Application.Exit()
            Else
                frmStartScreen.Show()
                Me.Close()
            End If
        Else
            Dim myResult As MsgBoxResult = MessageBox.Show(frmStartScreen.gbDizionario.Item(20019), Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            ' Yes launches the downloaded file and quits; No leaves the same way as the other
            ' branches do.
            If myResult = MsgBoxResult.Yes Then
                'start CALSAZA-Setup.exe
                System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\CALSAZA-Setup.exe")
                Application.Exit()
            ElseIf myResult = MsgBoxResult.No Then
                If frmStartScreen.DBisRight = False Then
                    Application.Exit()
                Else
                    frmStartScreen.Show()
                    Me.Close()
                End If
            End If
        End If
    End Sub
    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        W.CancelAsync()
        ' With progress still at 0 the form leaves at once; otherwise leaving happens in
        ' W_DownloadFileCompleted when the cancelled download reports back.
        If pbar_Download.Value = 0 Then
            If frmStartScreen.DBisRight = False Then
                Application.Exit()
            Else
                frmStartScreen.Show()
                Me.Close()
            End If
        End If
    End Sub
End Class
