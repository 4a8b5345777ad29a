' Fills the motor supply and connection fields of a compressor Performance record from the main
' screen's selections, then derives a UL connection suffix that is appended to the compressor
' name. AcquisizioneDatiMotore joins the selected power supply and a connection, for example
' "460/3/60" and "PWS UL" into "460/3/60/PWS UL". ULconnection matches MotorDescription against
' strings in that form, so it needs the description already filled. Both methods write shared
' state: power_supply, gbMotorConnectionID and gbNomeComp.
Imports System.Math
Imports CALSAZA.Translation
Imports MathNet.Numerics.Statistics
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.Win32

Partial Public Class TecData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' n picks the connection combo named "box_Conn_" &amp; n inside Panel2 of the main screen;
    ''' SingleComp is updated in place.
    ''' </summary>
    Private Sub AcquisizioneDatiMotore(ByVal n As Integer, ByRef SingleComp As Performance)
        Dim power_box As ComboBox
        With frmMainScreen
            power_box = .Panel2.Controls("box_Conn_" & n)
            ' A box with two or more entries means the user chooses the connection. Otherwise the
            ' connection is the fixed one stored for the compressor, looked up by its "index" key.
            If power_box.Items.Count > 1 Then
                ' power_supply is always assigned, but SingleComp is only changed when
                ' box_powerSup has items, so with an empty list the record keeps its previous
                ' values.
                power_supply = .box_pSupDisp.SelectedItem & "/" & power_box.SelectedItem
                If .box_powerSup.Items.Count > 0 Then
                    'Motor description nel file DB contiene solo l'alimentazione
                    SingleComp.MotorDescription = power_supply
                    SingleComp.MotorAlimentazione = .box_pSupDisp.SelectedItem.ToString
                    SingleComp.MotorConnessione = power_box.SelectedItem.ToString
                End If
            Else
                ' The fixed connection comes from the standard compressor catalogue, or from the
                ' air-cooled condensing unit catalogue when gbIsAirCondUnit is set.
                If Not .gbIsAirCondUnit Then
                    power_supply = .box_pSupDisp.SelectedItem & "/" & .Compressori(SingleComp.Compressor, "index").MotorConnessione
                    If .box_powerSup.Items.Count > 0 Then
                        'Motor description nel file DB contiene solo l'alimentazione
                        SingleComp.MotorDescription = power_supply
                        SingleComp.MotorAlimentazione = .box_pSupDisp.SelectedItem.ToString
                        SingleComp.MotorConnessione = .Compressori(SingleComp.Compressor, "index").MotorConnessione
                    End If
                Else
                    power_supply = .box_pSupDisp.SelectedItem & "/" & .gbUnitàCondensantiAria.Compressori(SingleComp.Compressor, "index").MotorConnessione
                    If .box_powerSup.Items.Count > 0 Then
                        'Motor description nel file DB contiene solo l'alimentazione
                        SingleComp.MotorDescription = power_supply
                        SingleComp.MotorAlimentazione = .box_pSupDisp.SelectedItem.ToString
                        SingleComp.MotorConnessione = .gbUnitàCondensantiAria.Compressori(SingleComp.Compressor, "index").MotorConnessione
                    End If

                End If
            End If
        End With
    End Sub


    Private Sub ULconnection(ByRef SingleComp As Performance)

        ' Cleared first so a suffix from an earlier call is never reused when no case below
        ' matches.
        SingleComp.UL_ID = ""

        ' With error code "10" or ModelDef 166 the name is left unchanged, and the globals below
        ' receive an empty UL_ID.
        If SingleComp.ErrorCode <> "10" And frmMainScreen.Compressori.ModelDef <> 166 Then
            ' First branch: ModelDef 101 to 150 or exactly 210 or 215. Model 120 at 60 Hz is
            ' excluded unless its description ends in " UL", which the Like pattern checks.
            If (frmMainScreen.Compressori.ModelDef > 99 And frmMainScreen.Compressori.ModelDef < 151 AndAlso
                Not (frmMainScreen.Compressori.ModelDef = 120 AndAlso frmMainScreen.gbUM(16).Unità = "60 Hz" AndAlso Not (SingleComp.MotorDescription Like "* UL"))) Or
        frmMainScreen.Compressori.ModelDef = 210 Or frmMainScreen.Compressori.ModelDef = 215 Then
                Select Case SingleComp.MotorDescription
                    Case "575/3/60/DOL UL"
                        ' The first letter of the name picks the variant: a name starting with "A"
                        ' and description "460/3/60/DOL UL" gets "-4SU", while other letters get
                        ' "-4PU".
                        Select Case SingleComp.CName(0)
                            Case "A"c, "B"c, "D"c, "F"c, "Q"c
                                SingleComp.UL_ID = "-5SU"
                            Case Else
                                SingleComp.UL_ID = "-5PU"
                        End Select
                    Case "575/3/60/PWS UL"
                        SingleComp.UL_ID = "-5PU"
                    Case "460/3/60/PWS UL"
                        SingleComp.UL_ID = "-4PU"
                    Case "208-230/3/60/DOL UL"
                        Select Case SingleComp.CName(0)
                            Case "A"c, "B"c, "D"c, "F"c, "Q"c
                                SingleComp.UL_ID = "-2DU"
                            Case Else
                                SingleComp.UL_ID = "-2NU"
                        End Select
                    Case "208-230/3/60/PWS UL"
                        SingleComp.UL_ID = "-2NU"
                    Case "460/3/60/DOL UL"
                        Select Case SingleComp.CName(0)
                            Case "A"c, "B"c, "D"c, "F"c, "Q"c
                                SingleComp.UL_ID = "-4SU"
                            Case Else
                                SingleComp.UL_ID = "-4PU"
                        End Select
                End Select
            ElseIf (frmMainScreen.Compressori.ModelDef > 158 AndAlso frmMainScreen.Compressori.ModelDef < 201 AndAlso SingleComp.CName <> "CXW51-100-428Y" AndAlso SingleComp.CName <> "CXW91-140-620Y" AndAlso
                    SingleComp.CName <> "CXWI51-100-428Y" AndAlso SingleComp.CName <> "CXWI91-140-620Y" AndAlso SingleComp.CName <> "CXWP51-100-428Y" AndAlso SingleComp.CName <> "CXWP91-140-620Y") And
                    frmMainScreen.gbUM(16).Unità = "60 Hz" AndAlso Not SingleComp.CName.Contains("AX") Then
                'idendifica tipo connessione
                Select Case SingleComp.MotorDescription
                    ' Reached for ModelDef 159 to 200 at 60 Hz, leaving out the six listed names
                    ' and any name containing "AX". Descriptions here carry no " UL" ending.
                    Case "575/3/60/SDS"
                        SingleComp.UL_ID = "SG"
                    Case "575/3/60/PWS"
                        SingleComp.UL_ID = "PG"
                    Case "460/3/60/SDS"
                        SingleComp.UL_ID = "SF"
                    Case "460/3/60/PWS"
                        SingleComp.UL_ID = "PF"
                End Select
            ElseIf frmMainScreen.Compressori.ModelDef = 120 And frmMainScreen.gbUM(16).Unità = "60 Hz" Then
                'idendifica tipo connessione
                Select Case SingleComp.MotorDescription
                    ' Reached for model 120 at 60 Hz when its description does not end in " UL",
                    ' which the first branch turned away.
                    Case "208-230/3/60/DOL-DELTA"
                        SingleComp.UL_ID = "-2NU"
                    Case "460/3/60/PWS"
                        SingleComp.UL_ID = "-4PU"
                    Case "575/3/60/PWS", "575/3/60/DOL"
                        SingleComp.UL_ID = "-5PU"
                End Select
            End If

            ' When no case matched, UL_ID is still empty and the name stays the same.
            SingleComp.CName = SingleComp.CName & SingleComp.UL_ID

        End If

        ' Set on every call, including the skipped case, so the globals always mirror the record's
        ' final state.
        gbMotorConnectionID = SingleComp.UL_ID
        gbNomeComp = SingleComp.CName

    End Sub

End Class
