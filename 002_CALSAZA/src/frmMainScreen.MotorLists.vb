' Fills the power-supply combo boxes and the per-compressor connection combo boxes on the main
' form, working in one of two modes chosen by gbIsAirCondUnit or gbConsensoPopola: an air-cooled
' condensing unit with a single compressor, or a family with contaCompName compressor boxes in
' Panel2. popolaMotoriDisp rebuilds box_powerSup with every supply the family lists, and
' box_pSupDisp with only those supplies that a compressor's motor list also offers. It records
' default positions for each frequency in gbMotStart and gbMotStart_UL, then restores the previous
' supply or picks a default. popolaConnessioni reads the supply selected in box_pSupDisp and fills
' each connection box with the matching motor connections. It then chooses one from the first
' character of the compressor name, the frequency unit and automaticConn. popolaMotoriDisp calls
' popolaConnessioni itself only for families whose WithMotor is false.
Partial Public Class frmMainScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds both supply lists from the family's motor table and selects an entry, preferring
    ''' the supply text that was selected before the rebuild.
    ''' </summary>
    Private Sub popolaMotoriDisp()
        'Popola la lista dei motori disponibili in base al motore selezionato come default
        'popola motor disp 

        Dim compTemp As ComboBox
        Dim compDef As Compressor

        Dim i As Integer
        Dim k As Integer
        Dim m As Integer
        Dim trovato As Boolean
        ' Starts True so the first matching supply is added while box_pSupDisp is still empty and
        ' the duplicate scan below runs no iterations.
        Dim addItem As Boolean = True
        ' Position in the rebuilt box_pSupDisp of the supply whose text equals the one selected
        ' before the rebuild; -1 while no such supply has been added.
        Dim indxAlimentCorrispModel As Integer = -1
        ' Both values are read before the Clear calls below, because clearing the box drops its
        ' selection and the previous choice could no longer be restored.
        Dim motorPowsup_lastIndex As Integer = box_powerSup.SelectedIndex
        Dim motorPowsup_lastText As String = box_powerSup.SelectedItem



        If gbIsAirCondUnit = True Then

            ' -1 marks that no default supply has been found yet; resetting on each call keeps a
            ' position from an earlier list from being reused.
            gbMotStart_UL = -1
            gbMotStart = -1

            box_powerSup.Items.Clear()
            box_pSupDisp.Items.Clear()
            ' i is a family key, so every family lookup in this branch uses "key"; k is the
            ' selected unit row, whose keyComp picks the compressor.
            i = gbUnitàCondensantiAria.Compressori.ModelDef
            m = box_FamilyUnits.SelectedIndex
            k = box_Unit.SelectedIndex
            ' Every family supply goes into box_powerSup, so its item count equals CountMotor;
            ' only supplies the unit's compressor also offers reach box_pSupDisp.
            For j = 0 To Famiglie(i, "key").CountMotor - 1
                box_powerSup.Items.Add(Famiglie(i, "key").ValueAlim(j))

                trovato = False
                ' The compressor depends only on the selected unit row, so each pass of j compares
                ' against the same motor list.
                compDef = gbUnitàCondensantiAria.Compressori(gbUnitàCondensantiAria(k).keyComp, "key")
                ' Motor lists are scanned from index 1, so entry 0 is never compared.
                For h = 1 To compDef.MotorCount - 1
                    ' A family motor whose last space-separated word is "UL" is skipped in this
                    ' mode, so its supply appears in box_powerSup but not in box_pSupDisp.
                    If Famiglie(i, "key").ValueMotor(j).Split(" ").Last.ToString = "UL" Then Exit For
                    If Famiglie(i, "key").ValueAlim(j) = compDef.Motors(h).Alimentazione Then

                        ' Linear scan that stops two family entries sharing a supply string from
                        ' adding that string twice.
                        For identMotInX = 0 To box_pSupDisp.Items.Count - 1
                            If box_pSupDisp.Items(identMotInX).ToString() = Famiglie(i, "key").ValueAlim(j) Then
                                addItem = False
                                Exit For
                            Else : addItem = True
                            End If

                        Next
                        If addItem = True Then
                            box_pSupDisp.Items.Add(Famiglie(i, "key").ValueAlim(j))
                            ' Matching the pre-rebuild text gives the position used to restore the
                            ' user's choice, which takes precedence over the defaults below.
                            If compDef.Motors(h).Alimentazione = motorPowsup_lastText Then
                                indxAlimentCorrispModel = box_pSupDisp.Items.Count - 1
                            End If
                            ' "400/3/50" always overwrites the 50 Hz default, while "230/1/50"
                            ' only fills it when still -1. With "230/1/50" added at 0 and
                            ' "400/3/50" at 2, gbMotStart ends at 2; in the reverse order it stays
                            ' at 0.
                            If compDef.Motors(h).Alimentazione = "400/3/50" Then
                                gbMotStart = box_pSupDisp.Items.Count - 1
                            ElseIf gbMotStart = -1 And compDef.Motors(h).Alimentazione = "230/1/50" Then
                                gbMotStart = box_pSupDisp.Items.Count - 1
                            End If
                            ' "460/3/60" always wins the 60 Hz default; the other two supplies
                            ' only fill an unset default, so between them the first one added
                            ' wins.
                            If compDef.Motors(h).Alimentazione = "460/3/60" Then
                                gbMotStart_UL = box_pSupDisp.Items.Count - 1
                            ElseIf gbMotStart_UL = -1 And compDef.Motors(h).Alimentazione = "440-480/3/60" Then
                                gbMotStart_UL = box_pSupDisp.Items.Count - 1
                            ElseIf gbMotStart_UL = -1 And compDef.Motors(h).Alimentazione = "208-230/1/60" Then
                                gbMotStart_UL = box_pSupDisp.Items.Count - 1
                            End If

                            trovato = True
                            Exit For
                        End If
                    End If
                Next

            Next

            ' A selection is made only for families with a motor; otherwise box_pSupDisp is left
            ' unselected after the Clear above.
            If Famiglie(i, "key").WithMotor = True Then

                If indxAlimentCorrispModel <> -1 Then
                    box_pSupDisp.SelectedIndex = indxAlimentCorrispModel
                Else
                    ' A previous index of -1, 0 or 1 falls back to the frequency default, using
                    ' the 60 Hz position when the frequency unit is "60 Hz". A default still at -1
                    ' leaves the box unselected.
                    If motorPowsup_lastIndex <= 1 Then
                        If gbUM(ump.frequenza).Unità = "60 Hz" Then
                            box_pSupDisp.SelectedIndex = gbMotStart_UL
                        Else : box_pSupDisp.SelectedIndex = gbMotStart
                        End If
                    Else
                        ' The restored index goes to box_powerSup and must be below CountMotor,
                        ' its item count. For example, index 3 with CountMotor 5 is reselected,
                        ' while with CountMotor 3 the frequency default is used.
                        If motorPowsup_lastIndex < Famiglie(i, "key").CountMotor Then
                            box_powerSup.SelectedIndex = motorPowsup_lastIndex
                        Else
                            If gbUM(ump.frequenza).Unità = "60 Hz" Then
                                box_pSupDisp.SelectedIndex = gbMotStart_UL
                            Else : box_pSupDisp.SelectedIndex = gbMotStart
                            End If
                        End If

                    End If
                End If

            End If 'UNIT
            '-----------------------------------------------------------------------------------------
        ElseIf gbConsensoPopola Then
            ' Same reset as the unit branch, so defaults are recomputed from this family's list
            ' only.
            gbMotStart_UL = -1
            gbMotStart = -1

            box_powerSup.Items.Clear()
            box_pSupDisp.Items.Clear()
            ' gbFamigliaSelezionata is a position, so lookups in this branch use "index" instead
            ' of "key".
            i = gbFamigliaSelezionata

            For j = 0 To Famiglie(i, "index").CountMotor - 1
                box_powerSup.Items.Add(Famiglie(i, "index").ValueAlim(j))

                trovato = False

                ' Compressor boxes named "box_Comp_1" to "box_Comp_" & contaCompName are checked
                ' in turn. The first one offering the supply adds it, and trovato stops the scan,
                ' so later compressors are not consulted for that supply.
                For c = 1 To contaCompName

                    compTemp = Panel2.Controls("box_Comp_" & c)

                    ' The compressor is taken by the combo's selected position, so the combo items
                    ' must be in the same order as Compressori's index.
                    compDef = Compressori(compTemp.SelectedIndex, "index")

                    ' k is reused here as the motor index; in this branch it no longer holds a
                    ' unit row.
                    For k = 1 To compDef.MotorCount - 1
                        If Famiglie(i, "index").ValueAlim(j) = compDef.Motors(k).Alimentazione Then

                            For identMotInX = 0 To box_pSupDisp.Items.Count - 1
                                If box_pSupDisp.Items(identMotInX).ToString() = Famiglie(i, "index").ValueAlim(j) Then
                                    addItem = False
                                    Exit For
                                Else : addItem = True
                                End If

                            Next
                            If addItem = True Then
                                box_pSupDisp.Items.Add(Famiglie(i, "index").ValueAlim(j))
                                If compDef.Motors(k).Alimentazione = motorPowsup_lastText Then
                                    indxAlimentCorrispModel = box_pSupDisp.Items.Count - 1
                                End If
                                If compDef.Motors(k).Alimentazione = "400/3/50" Then
                                    gbMotStart = box_pSupDisp.Items.Count - 1
                                ElseIf gbMotStart = -1 And compDef.Motors(k).Alimentazione = "230/1/50" Then
                                    gbMotStart = box_pSupDisp.Items.Count - 1
                                End If
                                If compDef.Motors(k).Alimentazione = "460/3/60" Then
                                    gbMotStart_UL = box_pSupDisp.Items.Count - 1
                                ElseIf gbMotStart_UL = -1 And compDef.Motors(k).Alimentazione = "440-480/3/60" Then
                                    gbMotStart_UL = box_pSupDisp.Items.Count - 1
                                ElseIf gbMotStart_UL = -1 And compDef.Motors(k).Alimentazione = "208-230/1/60" Then
                                    gbMotStart_UL = box_pSupDisp.Items.Count - 1
                                ElseIf gbMotStart_UL = -1 And compDef.Motors(k).Alimentazione = "400/3/60" Then
                                    gbMotStart_UL = box_pSupDisp.Items.Count - 1
                                End If

                                trovato = True
                                Exit For
                            End If
                        End If
                    Next

                    ' Leaves the compressor loop once the supply has been placed, so the next
                    ' family supply starts again from compressor 1.
                    If trovato Then Exit For


                Next

            Next

            ' Copying the 50 Hz position makes the 60 Hz selection below choose the same item as
            ' the 50 Hz one for these two families.
            If Famiglie(i, "index").key = 150 Or Famiglie(i, "index").key = 110 Then gbMotStart_UL = gbMotStart 'Se è la HP1000 (150) o la 1200 (110) non devono essere prese in considerazione 

            If Famiglie(i, "index").WithMotor = True Then

                If indxAlimentCorrispModel <> -1 Then
                    box_pSupDisp.SelectedIndex = indxAlimentCorrispModel
                Else
                    ' The threshold differs from the unit branch: only -1 or 0 falls back to a
                    ' default here, while index 1 goes on to the restore branch.
                    If motorPowsup_lastIndex < 1 Then
                        If gbUM(ump.frequenza).Unità = "60 Hz" Then
                            box_pSupDisp.SelectedIndex = gbMotStart_UL
                        Else : box_pSupDisp.SelectedIndex = gbMotStart
                        End If
                    Else
                        If motorPowsup_lastIndex < Famiglie(i, "index").CountMotor Then
                            box_powerSup.SelectedIndex = motorPowsup_lastIndex
                        Else
                            If gbUM(ump.frequenza).Unità = "60 Hz" Then
                                box_pSupDisp.SelectedIndex = gbMotStart_UL
                            Else : box_pSupDisp.SelectedIndex = gbMotStart
                            End If
                        End If

                    End If
                End If

            Else
                ' Only families without a motor fill the connections from here, with box_pSupDisp
                ' left unselected by this routine.
                popolaConnessioni()
            End If


        End If

    End Sub

    ''' <summary>
    ''' Rebuilds each connection combo box from the motors of its compressor whose supply equals the
    ''' item selected in box_pSupDisp, then selects one entry.
    ''' </summary>
    Private Sub popolaConnessioni()
        Dim currentMot As String = box_pSupDisp.SelectedItem
        Dim compTemp As ComboBox
        Dim compDef As Compressor
        Dim i As Integer
        ' Holds the previous selection of a connection box so it can be restored in manual mode; a
        ' box with no selection keeps the value from the previous compressor.
        Dim connCorrective As String = ""
        If gbIsAirCondUnit Then

            ' The unit row picks the compressor through keyComp, in the same way as
            ' popolaMotoriDisp.
            i = box_Unit.SelectedIndex
            compDef = gbUnitàCondensantiAria.Compressori(gbUnitàCondensantiAria(i).keyComp, "key")
            box_conn_1.Items.Clear()
            For h = 1 To compDef.MotorCount - 1
                ' Only motors with the selected supply qualify, and connections whose last
                ' space-separated word is "UL" are left out in this mode.
                If box_pSupDisp.SelectedItem = compDef.Motors(h).Alimentazione And compDef.Motors(h).Connessione.Split(" ").Last.ToString <> "UL" Then
                    box_conn_1.Items.Add(compDef.Motors(h).Connessione)
                End If
            Next

            ' A single candidate is selected directly; an empty list gets a blank placeholder item
            ' instead.
            If box_conn_1.Items.Count > 0 Then
                If box_conn_1.Items.Count > 1 Then
                    If automaticConn = True Then

                        'Indago sulla prima lettera della ComboBox del compressore
                        Select Case box_Comp_1.SelectedItem.ToString.First
                            ' After the Clear the box has no selection, and assigning a text that
                            ' is not in the list leaves SelectedIndex at -1, which triggers the
                            ' next fallback. For example, a name starting with "A" and the list
                            ' "PWS", "DOL-DELTA" ends on "DOL-DELTA".
                            Case "A"c, "B"c, "C"c, "D"c, "Q"c
                                box_conn_1.SelectedItem = "DOL-STAR"
                                If box_conn_1.SelectedIndex = -1 Then box_conn_1.SelectedItem = "DOL-DELTA"
                            Case "S"c, "V"c, "W"c, "Z"c 'E tutti i 2 poli
                                box_conn_1.SelectedItem = "PWS"
                                If box_conn_1.SelectedIndex = -1 Then box_conn_1.SelectedItem = "DOL-DELTA"
                                If box_conn_1.SelectedIndex = -1 Then box_conn_1.SelectedItem = "PWS UL"
                            Case "2"c 'D2060CPP - D2064CPP - D2080CPP - D2108CPP
                                box_conn_1.SelectedItem = "PWS"
                                If box_conn_1.SelectedIndex = -1 Then box_conn_1.SelectedItem = "DOL-DELTA"
                            ' Names beginning with "(" are classified by their second character
                            ' instead.
                            Case "("c
                                Select Case box_Comp_1.SelectedItem.ToString()(1)
                                    Case "A"c, "B"c, "C"c, "D"c, "F"c, "Q"c
                                        box_conn_1.SelectedItem = "DOL-STAR"
                                        If box_conn_1.SelectedIndex = -1 Then box_conn_1.SelectedItem = "DOL-DELTA"
                                    Case "S"c, "V"c, "W"c, "Z"c 'E tutti i 2 poli
                                        box_conn_1.SelectedItem = "PWS"
                                        If box_conn_1.SelectedIndex = -1 Then box_conn_1.SelectedItem = "DOL-DELTA"
                                        If box_conn_1.SelectedIndex = -1 Then box_conn_1.SelectedItem = "PWS UL"
                                    ' These four characters make no choice, so the box keeps no
                                    ' selection.
                                    Case "E"c
                                    Case "R"c
                                    Case "T"c
                                    Case "U"c

                                End Select
                            ' Any other first character takes the last candidate.
                            Case Else
                                box_conn_1.SelectedIndex = box_conn_1.Items.Count - 1

                        End Select

                    Else
                        ' Manual mode in the unit branch takes the last candidate and does not
                        ' restore the previous connection.
                        box_conn_1.SelectedIndex = box_conn_1.Items.Count - 1
                    End If

                Else
                    box_conn_1.SelectedIndex = box_conn_1.Items.Count - 1
                End If
            Else 'items.count = 0
                ' The blank item keeps the box selectable when the compressor has no motor for
                ' this supply.
                box_conn_1.Items.Add(" ")
                box_conn_1.SelectedIndex = box_conn_1.Items.Count - 1
            End If
            '--------------------------------------------------------------------
        ElseIf gbConsensoPopola Then
            ' Each compressor box box_Comp_f is paired by number with the connection box
            ' box_conn_f.
            For f = 1 To contaCompName

                compTemp = Panel2.Controls("box_Comp_" & f)

                compDef = Compressori(compTemp.SelectedIndex, "index")
                Dim conn As ComboBox = Panel2.Controls("box_conn_" & f)
                ' Saved before Clear, since clearing drops the selection.
                If conn.SelectedIndex > -1 Then connCorrective = conn.SelectedItem
                conn.Items.Clear()
                'Inserisco le possibili conn dall'array del Motors necessarie a partire da currentMot

                For k = 1 To compDef.MotorCount - 1
                    ' Unlike the unit branch, connections ending in "UL" are included here.
                    If box_pSupDisp.SelectedItem = compDef.Motors(k).Alimentazione Then
                        conn.Items.Add(compDef.Motors(k).Connessione)
                    End If
                Next

                If conn.Items.Count > 0 Then
                    If conn.Items.Count > 1 Then
                        If automaticConn = True Then

                            'Indago sulla prima lettera della ComboBox del compressore
                            Select Case compTemp.SelectedItem.ToString.First
                                Case "A"c, "B"c, "C"c, "D"c, "Q"c
                                    ' At 60 Hz the "DOL UL" connection is tried first, except when
                                    ' ModelDef is 120.
                                    If gbUM(ump.frequenza).Unità = "60 Hz" AndAlso Compressori.ModelDef <> 120 Then
                                        conn.SelectedItem = "DOL UL"
                                        If conn.SelectedIndex = -1 Then conn.SelectedItem = "DOL-STAR"
                                        If conn.SelectedIndex = -1 Then conn.SelectedItem = "DOL-DELTA"
                                    Else
                                        conn.SelectedItem = "DOL-STAR"
                                        If conn.SelectedIndex = -1 Then conn.SelectedItem = "DOL-DELTA"
                                    End If

                                Case "S"c, "V"c, "W"c, "Z"c 'E tutti i 2 poli
                                    If gbUM(ump.frequenza).Unità = "60 Hz" Then
                                        ' AndAlso binds tighter than OrElse, so the ModelDef test
                                        ' only applies with "460/3/60". For example, ModelDef 215
                                        ' with "460/3/60" tries "PWS UL", while any other ModelDef
                                        ' with "460/3/60" tries "DOL UL".
                                        If (box_pSupDisp.SelectedItem = "575/3/60" OrElse box_pSupDisp.SelectedItem = "208-230/3/60") OrElse (Compressori.ModelDef = 215 OrElse Compressori.ModelDef = 210) AndAlso box_pSupDisp.SelectedItem = "460/3/60" Then
                                            conn.SelectedItem = "PWS UL"

                                        Else
                                            conn.SelectedItem = "DOL UL"

                                        End If

                                        ' If the first choice is missing, "DOL UL" and then "PWS"
                                        ' are tried.
                                        If conn.SelectedIndex = -1 Then conn.SelectedItem = "DOL UL"
                                        If conn.SelectedIndex = -1 Then conn.SelectedItem = "PWS"
                                    Else
                                        conn.SelectedItem = "PWS"
                                        If conn.SelectedIndex = -1 Then conn.SelectedItem = "DOL-DELTA"
                                        If conn.SelectedIndex = -1 Then conn.SelectedItem = "PWS UL"
                                    End If

                                Case "2"c 'D2060CPP - D2064CPP - D2080CPP - D2108CPP
                                    If gbUM(ump.frequenza).Unità = "60 Hz" Then
                                        ' Same choice as the "S" group, but without the ModelDef
                                        ' test for "460/3/60".
                                        If (box_pSupDisp.SelectedItem = "575/3/60" OrElse box_pSupDisp.SelectedItem = "208-230/3/60") Then
                                            conn.SelectedItem = "PWS UL"
                                        Else

                                            conn.SelectedItem = "DOL UL"

                                        End If
                                        If conn.SelectedIndex = -1 Then conn.SelectedItem = "DOL UL"
                                        If conn.SelectedIndex = -1 Then conn.SelectedItem = "PWS"

                                    Else ' "50 Hz"
                                        conn.SelectedItem = "PWS"

                                        If conn.SelectedIndex = -1 Then conn.SelectedItem = "DOL-DELTA"

                                    End If
                                Case "("c
                                    ' Second character of a name beginning with "(", mirroring the
                                    ' first-character rules above.
                                    Select Case compTemp.SelectedItem.ToString()(1)
                                        Case "A"c, "B"c, "C"c, "D"c, "F"c, "Q"c
                                            If gbUM(ump.frequenza).Unità = "60 Hz" AndAlso Compressori.ModelDef <> 120 Then
                                                conn.SelectedItem = "DOL UL"
                                                If conn.SelectedIndex = -1 Then conn.SelectedItem = "DOL-STAR"
                                                If conn.SelectedIndex = -1 Then conn.SelectedItem = "DOL-DELTA"
                                            Else
                                                conn.SelectedItem = "DOL-STAR"
                                                If conn.SelectedIndex = -1 Then conn.SelectedItem = "DOL-DELTA"
                                            End If

                                        Case "S"c, "V"c, "W"c, "Z"c 'E tutti i 2 poli
                                            If gbUM(ump.frequenza).Unità = "60 Hz" Then
                                                If (box_pSupDisp.SelectedItem = "575/3/60" OrElse box_pSupDisp.SelectedItem = "208-230/3/60") Then
                                                    conn.SelectedItem = "PWS UL"
                                                Else

                                                    conn.SelectedItem = "DOL UL"

                                                End If
                                                If conn.SelectedIndex = -1 Then conn.SelectedItem = "DOL UL"
                                                If conn.SelectedIndex = -1 Then conn.SelectedItem = "PWS"

                                            Else
                                                conn.SelectedItem = "PWS"
                                                If conn.SelectedIndex = -1 Then conn.SelectedItem = "DOL-DELTA"
                                                If conn.SelectedIndex = -1 Then conn.SelectedItem = "PWS UL"
                                            End If
                                        Case "E"c
                                        Case "R"c
                                        Case "T"c
                                        Case "U"c

                                    End Select
                                Case "T"c
                                    ' Names starting with "T" are classified by their second
                                    ' space-separated word, so such a name needs at least one
                                    ' space.
                                    Select Case compTemp.SelectedItem.ToString.Split(" ")(1)
                                        Case "A", "B", "C", "D", "F", "Q"
                                            conn.SelectedItem = "DOL-STAR"
                                            If conn.SelectedIndex = -1 Then conn.SelectedItem = "DOL-DELTA"
                                        Case "S", "V", "Z", "W" 'E tutti i 2 poli
                                            conn.SelectedItem = "PWS"
                                            If conn.SelectedIndex = -1 Then conn.SelectedItem = "DOL-DELTA"
                                    End Select

                                    ' Any "T" case that leaves no selection, including a second
                                    ' word outside both lists, takes the last candidate.
                                    If conn.SelectedIndex = -1 Then conn.SelectedIndex = conn.Items.Count - 1

                                Case Else
                                    conn.SelectedIndex = conn.Items.Count - 1

                            End Select

                        Else
                            ' Manual mode restores the previous connection text if this list has
                            ' it; otherwise it takes the first item at 60 Hz or the last at 50 Hz.
                            If conn.Items.Contains(connCorrective) Then
                                conn.SelectedItem = connCorrective
                            ElseIf gbUM(ump.frequenza).Unità = "60 Hz" Then
                                conn.SelectedIndex = 0
                            Else : conn.SelectedIndex = conn.Items.Count - 1
                            End If

                        End If
                    Else
                        ' A single candidate is selected directly.
                        conn.SelectedIndex = conn.Items.Count - 1
                    End If
                Else 'items.count = 0
                    ' Same blank placeholder as the unit branch, so the box stays selectable.
                    conn.Items.Add(" ")
                    conn.SelectedIndex = conn.Items.Count - 1
                End If
            Next

        End If
    End Sub

End Class
