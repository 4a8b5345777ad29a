Imports System.IO
Module GestioneUM


    ''' <summary>
    ''' Carica la configurazione personalizzata delle Unità
    ''' </summary>
    ''' <remarks>gbUM_Temperature, gbUM_Pressione accessibili globalmente</remarks>
    Public Sub InitUMCustom(ByRef gbUM As UMList, ByRef gbUnità() As String, Optional ByRef unit_system As Integer = 0)

        ' Only case 0 fills gbUnità; cases 1 and 2 change units and precisions but leave gbUnità
        ' as it was, and other values do nothing.
        Select Case unit_system
            Case 0
                'Personalizzazione Unità schermata principale
                'String contente i percorsi Drive
                Call RecuperaUMCustom(Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2", gbUM)

                ' 30 labels, indices 0 to 29 (one per row of the performance table), each taken from a UM by list position, so gbUM needs
                ' at least 16 entries. Each label is the unit current now and does not follow
                ' later Index changes.
                ReDim gbUnità(29)
                gbUnità(0) = gbUM(0).Unità                                       'Working pressure
                gbUnità(1) = gbUM(0).Unità                                       'Suction pressure
                gbUnità(2) = gbUM(0).Unità                                       'Condensing pressure
                gbUnità(3) = gbUM(1).Unità                                       'Temperature Difference
                gbUnità(4) = gbUM(0).Unità                                       'Discharge pressure
                gbUnità(5) = gbUM(10).Unità                                      'Max pressure
                gbUnità(6) = gbUM(15).Unità                                      'Min pressure
                gbUnità(7) = gbUM(2).Unità                                                   'Suction Temperature
                gbUnità(8) = gbUM(9).Unità                                               'Evaporator inlet Temperature
                ' Dimensionless quantities get a fixed label instead of a unit from the list.
                gbUnità(9) = "-"                                                 'Subcooling degree ('-' instead of UM)
                gbUnità(10) = "-"                                                'ΔTsh
                gbUnità(11) = "-"                                                'ΔTsc
                gbUnità(12) = gbUM(7).Unità                                      'Condensing Temperature
                gbUnità(13) = gbUM(6).Unità                                      'Oil Temperature
                gbUnità(14) = gbUM(5).Unità                                      'Approach Temperature
                gbUnità(15) = gbUM(5).Unità                                      'Condensing Temperature possible
                gbUnità(16) = gbUM(7).Unità                                      'Suction line temperature difference
                gbUnità(17) = gbUM(5).Unità                                      'Approach Temperature Possible
                gbUnità(18) = gbUM(5).Unità                                      'Temperature difference evap-ref temp
                gbUnità(19) = gbUM(7).Unità                                      'Suction line temperature
                gbUnità(20) = gbUM(2).Unità                                      'Discharge temp
                gbUnità(21) = gbUM(2).Unità                                      'Final Suction Temp
                gbUnità(22) = gbUM(0).Unità                                      'Dew point pressure Ref
                gbUnità(23) = "%"                                                'Percentage Dropout
                gbUnità(24) = "-"
                gbUnità(25) = ""                                               'iterazioni
                gbUnità(26) = gbUM(14).Unità                                     'minimum delta T
                gbUnità(27) = gbUM(0).Unità                                         ' Discharge Pressure
                gbUnità(28) = gbUM(5).Unità                                      ' Oil cooler outlet temp. (30 table rows)
                gbUnità(29) = ""                                                 ' Certified by

            Case 1 'SI
                Call RecuperaUMCustom_SI(gbUM)
            Case 2 'IP
                Call RecuperaUMCustom_IP(gbUM)
        End Select


    End Sub

    ''' <summary>
    ''' UM2.txt holds one line per UM in list order, written as index_precision.
    ''' </summary>
    Public Sub RecuperaUMCustom(ByVal PercorsoFile As String, ByRef UMLista As UMList)

        Dim UMReader As StreamReader
        Dim UMWriter As StreamWriter
        Dim UMRiga As String
        Dim i As Integer = 0
        Dim RiferimentoUM() As String
        Dim Contenuto_Riga() As String
        Try
            ' Any failure to open, not only a missing file, leads to writing the defaults;
            ' StreamWriter replaces a file that already exists.
            UMReader = New StreamReader(PercorsoFile & "\UM2.txt")
        Catch
            UMWriter = New StreamWriter(PercorsoFile & "\UM2.txt")
            ' 17 defaults, one per UM; "1_3" selects unit 1 rounded to 3 digits.
            Contenuto_Riga = New String() {"0_3", "1_0", "2_0", "0_2", "1_3", "0_2", "1_1", "0_2", "0_0", "0_0", "0_2", "0_2", "1_3", "2_0", "0_2", "0_2", "0_0"}
            For i = 0 To Contenuto_Riga.Count - 1
                UMWriter.WriteLine(Contenuto_Riga(i))
            Next
            UMWriter.Close()
            UMReader = New StreamReader(PercorsoFile & "\UM2.txt")
        End Try
        i = 0
        Try
        ' More lines than UMs throws on the list lookup, fewer leave the remaining UMs untouched,
        ' and a line without "_" throws on RiferimentoUM(1).
        Do Until UMReader.Peek() < 0

            UMRiga = UMReader.ReadLine
            RiferimentoUM = UMRiga.Split("_")

            ' The index is not checked against the UM's Count here, so a bad value only fails once
            ' the unit is converted.
            UMLista(i).Index = RiferimentoUM(0)
            UMLista(i).Precision = RiferimentoUM(1)
            i += 1

        Loop

        Finally
            UMReader.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Configurazione unità di misura sistema metrico SI ( ° - bar )
    ''' </summary>
    Public Sub RecuperaUMCustom_SI(ByRef UMLista As UMList)
        'Personalizzazione Unità schermata principale
        Dim i As Integer
        ' The two arrays pair by position: entry i sets the unit index and precision of UM i, so
        ' both need the same length and the list at least 17 entries.
        Dim Riferimento_Unita() = {1, 0, 2, 0, 1, 0, 1, 0, 0, 0, 0, 0, 1, 2, 0, 0, 0}
        Dim Criterio_Arrotondamento() = {0, 3, 0, 2, 3, 2, 1, 2, 0, 0, 2, 2, 3, 0, 0, 2, 0}


        For i = 0 To Riferimento_Unita.Count - 1
            UMLista(i).Index = CStr(Riferimento_Unita(i))
            UMLista(i).Precision = CStr(Criterio_Arrotondamento(i))
        Next

    End Sub

    ''' <summary>
    ''' Configurazione unità di misura Sistema Imperiale Britannico ( °F - psi )
    ''' </summary>
    Public Sub RecuperaUMCustom_IP(ByRef UMLista As UMList)
        'Personalizzazione Unità schermata principale

        Dim i As Integer
        ' Same pairing as the SI preset, one entry per UM in list order.
        Dim Riferimento_Unita() = {8, 0, 4, 6, 2, 2, 2, 11, 0, 0, 0, 2, 2, 3, 0, 1, 1}
        Dim Criterio_Arrotondamento() = {3, 3, 0, 1, 3, 2, 1, 0, 0, 0, 2, 1, 3, 2, 0, 2, 0}


        For i = 0 To Riferimento_Unita.Count - 1
            UMLista(i).Index = CStr(Riferimento_Unita(i))
            UMLista(i).Precision = CStr(Criterio_Arrotondamento(i))
        Next

    End Sub

End Module
