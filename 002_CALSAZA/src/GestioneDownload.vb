Imports System.Data.OleDb
Imports System.Net
Module GestioneDownload


    ''' CheckUpdate : funzione che compara il numero di versione dell'applicazione in uso con il numero di versione più recente sul server Welrevio
    ''' In caso ci sia un numero di versione maggiore sul server, viene interpellato l'utente su se procedere con l'update o meno.
    Public Function CheckUpdate() As Integer
        'Codici di ritorno:
        '1 -> Nessun file di aggiornamento reperito 
        '-1 -> File di aggiornamento reperito con successo
        '0 -> Errore di rete durante il processo di aggiornamento
        CheckUpdate = 1
        ' Any exception in this block, including a version file that is too short or not numeric,
        ' ends in the network-error message and a return of 0.
        Try
            'Query al server
            Using objRead As New WebClient 'Classe per le chiamate Internet
            Dim objProxy As New System.Net.WebProxy()
            'Proxy Settings
            objProxy = System.Net.WebProxy.GetDefaultProxy()
            objProxy.UseDefaultCredentials = True
            objRead.Proxy = objProxy
            ' This sets the protocol for every later HTTPS call in the process, not only this one.
            Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
            'Lettura file di stato
            Dim strSource As String = objRead.DownloadString("https://www.updates.example/selupd/CALSAZA.txt")
            Dim ArrSource As String()
            ' The file is expected as CALSAZA.major.minor.revision. Fewer than four parts raise
            ' an exception, so the function returns 0.
            ArrSource = strSource.Split(".")
            'Codice di controllo
            If ArrSource(0) = "CALSAZA" Then
                'Analisi solo sulla major release
                If ArrSource(1) = My.Application.Info.Version.Major Then
                    'Analisi minor e build
                    If (ArrSource(2) > My.Application.Info.Version.Minor) OrElse ((ArrSource(2) = My.Application.Info.Version.Minor) AndAlso (ArrSource(3) > My.Application.Info.Version.Revision)) Then
                        'Update trovato
                        Dim ret As MsgBoxResult
                        ret = MsgBox(frmStartScreen.gbDizionario(20008) & vbCr & vbCr & frmStartScreen.gbDizionario(20009) & ArrSource(1) & "." & ArrSource(2) & "." & ArrSource(3) & frmStartScreen.gbDizionario(20010), vbYesNo, "Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)
                        ' Set before the answer is checked, so -1 means an update was offered,
                        ' whether or not the user accepted it.
                        CheckUpdate = -1
                        If ret = vbYes Then
                            'Richiesta conferma di update
                            'Hide main window
                            frmStartScreen.Hide()
                            ' A failure while hiding the main screen is ignored, so the update
                            ' screen still opens.
                            Try
                                frmMainScreen.Hide()
                            Catch ex As Exception
                            End Try
                            UpdateScreen.Show()
                        End If
                    End If
                ElseIf ArrSource(1) > My.Application.Info.Version.Major Then
                    'Major update available
                    Dim ret As MsgBoxResult
                    ret = MsgBox(frmStartScreen.gbDizionario(20008) & vbCr & vbCr & frmStartScreen.gbDizionario(20009) & ArrSource(1) & "." & ArrSource(2) & "." & ArrSource(3) & frmStartScreen.gbDizionario(20010), vbYesNo, "Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)

                    If ret = vbYes Then
                        'Richiesta conferma di update
                        'Hide main window
                        frmStartScreen.Hide()
                        Try
                            frmMainScreen.Hide()
                        Catch ex As Exception
                        End Try
                        UpdateScreen.Show()
                    End If
                    CheckUpdate = -1
                End If
            End If
            End Using
        Catch ex As Exception
            MsgBox(frmStartScreen.gbDizionario(20011) & Chr(13) & frmStartScreen.gbDizionario(20012) & Chr(13) & frmStartScreen.gbDizionario(20013), vbCritical, "Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)
            CheckUpdate = 0
        End Try
    End Function


End Module
