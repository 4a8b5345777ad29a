' Computes a cold room's refrigeration load when the results tab is opened, and keeps the input
' controls consistent while the user edits them. The calculation reads room data from fields of
' frmMainScreen and product data from its ProdottiColdRoom catalogue. It works out nine separate
' loads: transmission, product cooling, respiration, infiltration, fans, defrost, lighting, people
' and other equipment. Each load is averaged over the daily operating hours, shown through the
' gbUM unit converters and added into a total. Negative contributions are set to zero only when
' carichipositivi is non-zero, and each such case adds a warning row to tblCRInfo.
' findconductivity and AirEnthalpy feed the calculation; the other handlers switch controls on or
' off, fill the product list and refresh the door factor and the maximum stock.
Imports System.ComponentModel
Imports System.Math

Partial Public Class frm_ColdRoomScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole load calculation each time the results tab is selected, and refreshes only
    ''' the maximum stock when the products tab is selected; any other tab does nothing. The output
    ''' boxes are overwritten and the warnings table is emptied and hidden first, so no warning from
    ''' an earlier run survives.
    ''' </summary>
    Private Sub tabColdRoom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabColdRoom.SelectedIndexChanged

        If tabColdRoom.SelectedIndex = tabCRresults.TabIndex Then

            Dim i As Integer

            ' Every dotted name inside this block is a field or control of frmMainScreen.
            ' salvavalori is called before any of those fields is read.
            With frmMainScreen

                'Salvataggio valori in variabili
                Call salvavalori()
                lbl_CRwarning.Visible = False
                tblCRInfo.Visible = False
                tblCRInfo.Rows.Clear()

                'Variabili interne
                Dim CRlateralsurface As Double = .CRlength * .CRheight * 2 + .CRwidth * .CRheight * 2
                ' Ceiling and floor share the plan area length × width. Dimensions 10, 5 and 3
                ' give 60 + 30 = 90 for the four walls above, 50 for each of these and 150 for the
                ' volume.
                Dim CRceilingsurface As Double = .CRlength * .CRwidth
                Dim CRfloorsurface As Double = .CRlength * .CRwidth
                Dim CRroomvolume As Double = .CRlength * .CRwidth * .CRheight

                'Variabili funzione di output
                Dim CRtransmissionload As Double = 0
                ' Accumulators for the nine averaged loads; each stays 0 when its section adds
                ' nothing, so the final sum never reads an unset value.
                Dim CRproductcooling As Double = 0
                Dim CRproductrespiration As Double = 0
                Dim CRinfiltrationload As Double = 0
                Dim CRcoolfanload As Double = 0
                Dim CRdefrostload As Double = 0
                Dim CRlightingload As Double = 0
                Dim CRotherload As Double = 0
                Dim CRtotload As Double = 0

                ' Every surface starts from the thresconcrete resistance, and the insulation and
                ' air-film resistances are added on top of it below.
                Dim Rwall As Double = thresconcrete, Rceil As Double = thresconcrete, Rfloor As Double = thresconcrete
                Dim hliqisotermint As Double, hliqisotermext As Double
                Dim CRwallflux As Double, CRceilflux As Double, CRfloorflux As Double
                Dim CRtotflux As Double, CRtot24flux As Double, CRoperflux As Double
                ' Set when a negative transmission term is forced to zero, so that the matching
                ' warning row can be added at the end.
                Dim flagzerofluxhot As Boolean = False, flagzerofluxcold As Boolean = False

                'Calcolo dei carichi

                '1. Carico di Trasmissione
                '1.a Calcolo dei coefficienti liquido isotermo derivanti da convezione ed irraggiamento
                If .boxCRventilation = 0 Then
                    ' boxCRventilation 0 selects the still-air coefficient for the inside film,
                    ' and any other value selects the ventilated one; the outside film always uses
                    ' the still-air coefficient.
                    hliqisotermint = convcoefstill
                Else
                    hliqisotermint = convcoefvent
                End If

                hliqisotermext = convcoefstill

                '1.b.1 Calcolo delle resistenze salvo finestramento (standard)
                If .optCRstandard = True Then

                    'Conducibilità da materiale selezionato
                    Dim CRconductivitywall As Double = findconductivity(box_CRmaterial.SelectedIndex)
                    ' In standard mode the conductivities come from the material combo boxes
                    ' through findconductivity, so an unselected box (index -1) falls through to
                    ' its last branch.
                    Dim CRconductivityceiling As Double = findconductivity(box_CRmaterial2.SelectedIndex)
                    Dim CRconductivityfloor As Double

                    'Calcolo delle resistenze termiche
                    Rwall = Rwall + .CRthickwall / CRconductivitywall
                    ' Each insulation layer adds thickness / conductivity to its surface's
                    ' resistance, in series with the base value.
                    Rceil = Rceil + .CRthickceil / CRconductivityceiling

                    ' An uninsulated floor keeps only thresconcrete, plus the outside film that is
                    ' added later.
                    If .ckCRfloorins = True Then
                        CRconductivityfloor = findconductivity(box_CRmaterial3.SelectedIndex)
                        Rfloor = Rfloor + .CRthickfloor / CRconductivityfloor
                    End If

                Else

                    'Conducibilità da utilizzatore
                    Rwall = Rwall + .CRthickwall / .CRcondwall
                    ' Custom mode uses the conductivities typed by the user in place of the
                    ' material table.
                    Rceil = Rceil + .CRthickceil / .CRcondceil

                    If .ckCRfloorins = True Then
                        Rfloor = Rfloor + .CRthickfloor / .CRcondfloor
                    End If

                End If

                ' Resistenza termica totale
                Rwall = Rwall + 1 / hliqisotermext + 1 / hliqisotermint
                ' Walls and ceiling add both air films (1/h outside and 1/h inside); the floor on
                ' the next line adds only the outside film.
                Rceil = Rceil + 1 / hliqisotermext + 1 / hliqisotermint
                Rfloor = Rfloor + 1 / hliqisotermext

                'Conversione in conduttanza della resistenza
                CRwallflux = 1 / Rwall * CRlateralsurface * (.CRsurrtemp - .CRroomtemp)
                ' Heat flow is area × temperature difference / resistance. For example R = 2.5, a
                ' wall area of 90, surroundings at 30 and a room at 2 give 90 × 28 / 2.5 = 1008.
                CRceilflux = 1 / Rceil * CRceilingsurface * (.CRsurrtemp - .CRroomtemp)
                ' Colder surroundings make both terms negative; when carichipositivi is non-zero,
                ' walls and ceiling are zeroed together and the warning flag is set.
                If .CRsurrtemp < .CRroomtemp Then
                    If carichipositivi <> 0 Then
                        CRwallflux = 0
                        CRceilflux = 0
                        flagzerofluxhot = True
                    End If
                End If
                ' The floor uses the temperature below the floor, not the surrounding temperature,
                ' and has its own zeroing flag.
                CRfloorflux = 1 / Rfloor * CRfloorsurface * (.CRbelowtemp - .CRroomtemp)
                If .CRbelowtemp < .CRroomtemp Then
                    If carichipositivi <> 0 Then
                        CRfloorflux = 0
                        flagzerofluxcold = True
                    End If
                End If

                'Calcolo flusso di calore totale
                CRtotflux = (CRwallflux + CRceilflux + CRfloorflux) / 1000

                'Calcolo flusso di calore medio giornaliero
                CRtot24flux = CRtotflux * 24

                'Calcolo flusso di calore durante le ore di funzionamento
                CRoperflux = CRtot24flux / .CRoperhours

                'Output su schermo
                txt_CRtrasmission.Text = .gbUM(0).CustomUM(CRoperflux)
                ' The shown value is the sum of the wall, ceiling and floor flux divided by 1000,
                ' multiplied by 24 for a day and divided by CRoperhours. A sum of 2000 becomes
                ' 2.0, then 48, then 3.0 over 16 hours. Every result box uses gbUM(0) for its
                ' value and unit, so all loads share one unit. A CRoperhours of 0 gives Infinity
                ' or NaN here and in every later average, because Double division does not throw.
                lbl_CRtransmission_UM.Text = .gbUM(0).Unità

                '2. Carico di Raffreddamento Prodotti e Respirazione
                Dim CRproductfreez As Boolean = False, flagzerofluxprod As Boolean = False
                Dim CRspeciheatabovefreez As Double, CRspeciheatbelowfreez As Double
                Dim Momash As Double, Moprot As Double, Mofat As Double, Mocarb As Double, Mofib As Double, Moash As Double
                Dim genkey As Integer, coefresg As Double, coefresf As Double
                ' productcooling holds one product's heat and is reset after each row; the *24
                ' variables collect the daily totals across all products.
                Dim productcooling As Double = 0, productcooling24 As Double = 0, productresp As Double = 0, productresp24 As Double = 0

                'Ciclo con i prodotti
                For i = 0 To tblproducts.RowCount - 1

                    ' Row i of tblproducts is matched with element i of the main-screen tblprodCR
                    ' arrays, which hold its inlet temperature, replacement quantity, cooling time
                    ' and stock.
                    Dim CRproductfreezini As Double
                    Dim CRproductin As Double = .tblprodCRtempin(i)
                    Dim CRproductrepl As Double = .tblprodCRqreplace(i)
                    Dim CRproductcoolingtime As Double = .tblprodCRcooltime(i)
                    Dim CRproductstock As Double = .tblprodCRqstock(i)

                    'Raffreddamento

                    'Prelievo proprietà del prodotto corrente
                    CRproductfreezini = .ProdottiColdRoom(.ProdottiColdRoom.productindex(.tblprodCRname(i))).t_freez_ini
                    ' Each property is looked up by product name through productindex, so the name
                    ' in the table must exist in ProdottiColdRoom.
                    CRspeciheatabovefreez = .ProdottiColdRoom(.ProdottiColdRoom.productindex(.tblprodCRname(i))).cp_above
                    CRspeciheatbelowfreez = .ProdottiColdRoom(.ProdottiColdRoom.productindex(.tblprodCRname(i))).cp_below
                    Momash = .ProdottiColdRoom(.ProdottiColdRoom.productindex(.tblprodCRname(i))).mois_perc
                    Moprot = .ProdottiColdRoom(.ProdottiColdRoom.productindex(.tblprodCRname(i))).prot_perc
                    Mofat = .ProdottiColdRoom(.ProdottiColdRoom.productindex(.tblprodCRname(i))).fat_perc
                    Mocarb = .ProdottiColdRoom(.ProdottiColdRoom.productindex(.tblprodCRname(i))).carb_perc
                    Mofib = .ProdottiColdRoom(.ProdottiColdRoom.productindex(.tblprodCRname(i))).fib_perc
                    Moash = .ProdottiColdRoom(.ProdottiColdRoom.productindex(.tblprodCRname(i))).ash_perc

                    'Identificazione dei differenti casi
                    '1° caso: la temperatura in ingresso del prodotto è superiore a quella della cella
                    If CRproductin >= .CRroomtemp Then

                        '1.a.1: la temperatura di conservazione è superiore a quella iniziale di congelamento
                        If .CRroomtemp > CRproductfreezini Then

                            ' Sensible cooling only. For example a replacement quantity of 1000,
                            ' cp_above 3.5, an inlet of 20 and a room at 2 give 1000 × 3.5 × 18 =
                            ' 63000.
                            productcooling = productcooling + CRproductrepl * CRspeciheatabovefreez * (CRproductin - .CRroomtemp)
                            '1.a.2: la temperatura di conservazione è inferiore a quella iniziale di congelamento
                        Else
                            '1.a.2.a: la temperatura in ingresso è superiore alla temperatura iniziale di congelamento (warning potrebbe esserci congelamento)
                            If CRproductin >= CRproductfreezini Then
                                ' The product is cooled to its freezing point, then frozen by
                                ' latent heat on its moisture percentage only, then subcooled to
                                ' the room temperature. An inlet of 5, a freezing point of -1 and
                                ' a room at -18 use temperature spans of 6 and 17.
                                CRproductfreez = True
                                productcooling = productcooling + CRproductrepl * CRspeciheatabovefreez * (CRproductin - CRproductfreezini)
                                productcooling = productcooling + CRproductrepl * latheatfusion * Momash / 100
                                productcooling = productcooling + CRproductrepl * CRspeciheatbelowfreez * (CRproductfreezini - .CRroomtemp)
                                '1.a.2.a: la temperatura è inferiore a quella iniziale di congelamento
                            Else
                                ' The product already enters below its freezing point, so only the
                                ' frozen specific heat applies.
                                productcooling = productcooling + CRproductrepl * CRspeciheatbelowfreez * (CRproductin - .CRroomtemp)
                            End If
                        End If

                        '2° caso: la temperatura iniziale è inferiore o uguale di quella della cella
                    Else
                        '2.a.1: la temp di conservazione è inferiore 
                        If .CRroomtemp < CRproductfreezini Then
                            ' A product entering colder than the room warms up, so these terms are
                            ' negative. Both branches mirror the cooling cases with the signs
                            ' reversed, including a negative latent term when the product thaws.
                            productcooling = productcooling + CRproductrepl * CRspeciheatbelowfreez * (CRproductin - .CRroomtemp)
                        Else
                            '2.a.2: la temp in entrata è inferiore a quella iniziale di congelamento
                            If CRproductin <= CRproductfreezini Then
                                productcooling = productcooling + CRproductrepl * CRspeciheatbelowfreez * (CRproductin - CRproductfreezini)
                                productcooling = productcooling + (-CRproductrepl) * latheatfusion * Momash / 100
                                productcooling = productcooling + CRproductrepl * CRspeciheatabovefreez * (CRproductfreezini - .CRroomtemp)
                                '2.a.3: la temp in entrata è superiore a quella iniziale di congelamento
                            Else
                                productcooling = productcooling + CRproductrepl * CRspeciheatabovefreez * (CRproductin - .CRroomtemp)
                            End If
                        End If

                        'Potrebbe esserci sottoraffreddamento, coinvolgendo il calore latente di fusione (warning)
                        If carichipositivi <> 0 Then
                            ' When carichipositivi is non-zero, the whole warming contribution of
                            ' this product is dropped and the warning flag is set.
                            productcooling = 0
                            flagzerofluxprod = True
                        End If
                    End If

                    'Calcolo flusso di calore
                    productcooling = productcooling / (3600 * CRproductcoolingtime)

                    'Carico di raffreddamento medio 24 h
                    productcooling24 = productcooling24 + productcooling * 24
                    ' The product's heat is divided by 3600 × its cooling time, then multiplied by
                    ' 24: 63000 over 10 hours gives 1.75, or 42 per day. The value is reset so
                    ' that the next product starts from zero.
                    productcooling = 0

                    'Respirazione
                    genkey = .ProdottiColdRoom(.ProdottiColdRoom.productindex(.tblprodCRname(i))).gen_key
                    coefresg = .ProdottiColdRoom(.ProdottiColdRoom.productindex(.tblprodCRname(i))).coef_res_g
                    coefresf = .ProdottiColdRoom(.ProdottiColdRoom.productindex(.tblprodCRname(i))).coef_res_f

                    'Generi alimentari freschi
                    productresp = 10.7 * coefresf / 3600 * ((9 * .CRroomtemp / 5) + 32) ^ coefresg * CRproductstock / 1000

                    ' The respiration term above raises the room temperature in Fahrenheit to
                    ' coef_res_g and scales the result by coef_res_f and the stock. A room below
                    ' about -17.8 °C makes the base negative and a fractional power then returns
                    ' NaN, so NaN and negative results both count as 0.
                    If Double.IsNaN(productresp) = True Or productresp < 0 Then productresp = 0
                    productresp24 = productresp24 + productresp * 24
                    productcooling = 0

                Next

                'Mediazione su ore di funzionamento
                CRproductcooling = productcooling24 / .CRoperhours
                CRproductrespiration = productresp24 / .CRoperhours

                'Output su schermo
                txt_CRprodcool.Text = .gbUM(0).CustomUM(CRproductcooling)
                lbl_CRprodcool_UM.Text = .gbUM(0).Unità
                txt_CRprodres.Text = .gbUM(0).CustomUM(CRproductrespiration)
                lbl_CRprodres_UM.Text = .gbUM(0).Unità

                '3. Carico di Infiltrazione
                Dim CRairroomtemp As Double = .CRroomtemp, CRairroomrelhum As Double = .CRroomrelhum, CRoradst As Double = 0, Rhograria As Double = 0
                Dim CRoutdoortemp As Double = .CRairtemp, CRoutdoorrelhum As Double = .CRairrelhum, CRoradet As Double = 0, Rhoaria As Double = 0
                Dim doorprotfactor As Double, qi As Double, qi24 As Double
                Dim flagcoolerror As Boolean = False

                'Entalpia Aria (Condizioni ambiente)
                AirEnthalpy(CRairroomtemp, CRairroomrelhum, CRoradst, Rhograria)

                'Entalpia Aria (Condizioni esterne)
                AirEnthalpy(CRoutdoortemp, CRoutdoorrelhum, CRoradet, Rhoaria)


                'Coefficiente di protezione della porta
                If .boxCRopenings = 0 Then
                    ' The first three opening types derive the air changes from a fixed factor
                    ' divided by the square root of the room volume; a volume of 100 divides the
                    ' factor by 10.
                    doorprotfactor = doorfactor1 / (CRroomvolume ^ 0.5)
                ElseIf .boxCRopenings = 1 Then
                    doorprotfactor = doorfactor2 / (CRroomvolume ^ 0.5)
                ElseIf .boxCRopenings = 2 Then
                    doorprotfactor = doorfactor3 / (CRroomvolume ^ 0.5)
                Else
                    ' Any other opening type uses the value typed into ud_CRnopenings, which the
                    ' box_CRopenings handler enables only for this case.
                    doorprotfactor = .CRnopenings
                End If

                'Calcolo portata di calore di Infiltrazione
                qi = CRroomvolume * (doorprotfactor / 86400) * Rhoaria * (CRoradet - CRoradst)
                ' Infiltration equals volume × air changes per day / 86400 seconds × outdoor
                ' density × the enthalpy difference. Outdoor air with a lower enthalpy makes it
                ' negative; it is zeroed and flagged only when carichipositivi is non-zero.
                If CRoradet < CRoradst Then
                    If carichipositivi <> 0 Then
                        flagcoolerror = True
                        qi = 0
                    End If
                End If

                'Infiltrazione media giornaliera
                qi24 = qi * 24

                'Mediazione su ore di funzionamento
                CRinfiltrationload = qi24 / .CRoperhours

                'Outuput su schermo
                txt_CRinfiltration.Text = .gbUM(0).CustomUM(CRinfiltrationload)
                ' The infiltration rate is multiplied by 24 and divided by CRoperhours, like the
                ' other loads.
                lbl_CRinfiltration_UM.Text = .gbUM(0).Unità

                '4. Carico ventilatori delle unità refrigeranti
                Dim Pcoolfans24 As Double = 0

                'Calcolo potenza media giornaliera dell'utilizzo
                Pcoolfans24 = .CRPcoolfans * .CRoperhours

                'Mediazione sulle ore di funzionamento
                CRcoolfanload = Pcoolfans24 / .CRoperhours

                'Outuput su schermo
                txt_CRcoolfans.Text = .gbUM(0).CustomUM(CRcoolfanload)
                ' The fan power is multiplied by the operating hours and then divided by them, so
                ' the load above equals CRPcoolfans whenever CRoperhours is non-zero.
                lbl_CRcoolfans_UM.Text = .gbUM(0).Unità

                '5. Definizione dei Cicli di Sbrinamento

                Dim Pdefrost24 As Double = 0, defrostduration24 As Double = 0

                'Numero di ore di sbrinamento al giorno
                defrostduration24 = .CRndefrost * .CRdefduration

                'Identificazione dei differenti tipi di sbrinamento
                '1° caso: sbrinamento naturale
                If .boxCRtypedef = 0 Then

                    'Numero di ore fuori servizio (ventilatori spenti)
                    If defrostduration24 + .CRoperhours > 24 Then
                        ' Natural defrost stops the fans, so defrost hours and operating hours
                        ' must fit in one day. With 4 defrosts of 2 h and 18 operating hours (26
                        ' in total), the duration becomes (24 - 18) / 4 = 1.5 h, or 6 h per day.
                        .CRdefduration = (24 - .CRoperhours) / .CRndefrost
                        defrostduration24 = .CRndefrost * .CRdefduration

                        'Avviso
                        MsgBox("Error: Operating hours + defrost time exceed 24 hours. Defrost duration will be set equal to " & .CRdefduration & " h.", MsgBoxStyle.Information, Nothing)

                        ' The corrected duration is written to the main-screen field and to the
                        ' spinner, so the next run starts from the clamped value.
                        ud_CRdefduration.Value = .CRdefduration

                    End If

                    'Calcolo della potenza media giornaliera
                    Pdefrost24 = .CRPcoolfans * defrostduration24

                    '2° caso: sbrinamento elettrico
                ElseIf .boxCRtypedef = 1 Then

                    ' Electric defrost only has to fit within 24 h: 6 defrosts of 5 h (30 h) are
                    ' cut to 24 / 6 = 4 h each.
                    If defrostduration24 > 24 Then
                        .CRdefduration = 24 / .CRndefrost
                        defrostduration24 = .CRndefrost * .CRdefduration

                        'Avviso
                        MsgBox("Error: Defrost time exceed 24 hours. Defrost duration will be set equal to " & .CRdefduration & " h.", MsgBoxStyle.Information, Nothing)

                        ud_CRdefduration.Value = .CRdefduration

                    End If

                    ' Electric defrost uses the heater power. Any other boxCRtypedef value leaves
                    ' Pdefrost24 at 0, so the defrost load is zero.
                    Pdefrost24 = .CRPdefrost * defrostduration24

                End If

                'Mediazione sulle ore di funzionamento
                CRdefrostload = Pdefrost24 / .CRoperhours

                'Outuput su schermo
                txt_CRdefrost.Text = .gbUM(0).CustomUM(CRdefrostload)
                ' Natural defrost charges the fan power for the defrost hours, which matches
                ' ud_CRPdefrost being tied to ud_CRPcoolfans in that mode.
                lbl_CRdefrost_UM.Text = .gbUM(0).Unità

                '6. Carico di illuminazione

                Dim Plight24 As Double = 0

                ' Lighting, people and other equipment each add a daily energy (power × hours of
                ' use) only when their check box is ticked, and otherwise contribute 0.
                If .ckCRlighting = True Then
                    'Calcolo della potenza media giornaliera
                    Plight24 = .CRPlight * .CRhlight
                End If

                'Mediazione sulle ore di funzionamento
                CRlightingload = Plight24 / .CRoperhours

                'Outuput su schermo
                txt_CRlighting.Text = .gbUM(0).CustomUM(CRlightingload)
                lbl_CRlighting_UM.Text = .gbUM(0).Unità

                '7. Carico dovuto alla presenza di persone

                Dim Qpeople As Double = 0, Wpeople As Double = 0, Qpeople24 As Double = 0, workfactor As Double = 1

                'Check presenza persone
                If .ckCRpeople = True Then

                    'Intesità di lavoro
                    If .boxCRintensity = 0 Then
                        ' Intensity index 0 or 2 scales the heat per person by a ratio to
                        ' workfactor2; index 1 or any other value keeps the factor at 1.
                        workfactor = workfactor1 / workfactor2
                    ElseIf .boxCRintensity = 2 Then
                        workfactor = workfactor3 / workfactor2
                    End If

                    'Calcolo della portata di calore sensibile
                    Qpeople = (272 - 6 * .CRroomtemp) * .CRnpeople * workfactor / 1000

                    ' Heat per person falls as 272 - 6 × room temperature: 3 people at 2 °C with
                    ' factor 1 give 260 × 3 / 1000 = 0.78. The value is clipped at zero for rooms
                    ' hot enough to make it negative.
                    If Qpeople < 0 Then Qpeople = 0

                    'Calcolo dell'energia spesa giornaliera
                    Qpeople24 = Qpeople * .CRhpeople

                End If

                'Mediazione sulle ore di funzionamento
                Wpeople = Qpeople24 / .CRoperhours

                'Outuput su schermo
                txt_CRpeople.Text = .gbUM(0).CustomUM(Wpeople)
                ' The people energy (heat × CRhpeople) is averaged over the operating hours, like
                ' every other load.
                lbl_CRpeople_UM.Text = .gbUM(0).Unità

                '8. Carico dovuto ad apparecchiature varie
                Dim Pother24 As Double = 0

                If .ckCRother = True Then
                    'Calcolo della potenza media giornaliera
                    Pother24 = .CRPother * .CRhother
                End If

                'Mediazione sulle ore di funzionamento
                CRotherload = Pother24 / .CRoperhours

                'Outuput su schermo
                txt_CRother.Text = .gbUM(0).CustomUM(CRotherload)
                ' With the result shown above, all nine loads have been averaged over the same
                ' operating hours.
                lbl_CRother_UM.Text = .gbUM(0).Unità

                'Carico di Picco (Peak Load)

                'Carico totale alla cella
                CRtotload = CRoperflux + CRproductcooling + CRproductrespiration + CRinfiltrationload + CRcoolfanload + CRdefrostload + CRlightingload + Wpeople + CRotherload

                'Output su schermo
                txt_CRtotload.Text = .gbUM(0).CustomUM(CRtotload)
                ' The total above is the plain sum of the nine averaged loads, with no diversity
                ' or safety factor applied.
                lbl_CRtotload_UM.Text = .gbUM(0).Unità

                'Controlli di sicurezza

                'Numero di prodotti inseriti
                If tblproducts.RowCount = 0 Then
                    ' The warning rows are added in a fixed order, one per raised flag; the table
                    ' is shown at the end only if at least one row exists.
                    tblCRInfo.Rows.Add("No product has been selected")
                End If

                'Temperatura di fondo inferiore alla cella
                If flagzerofluxhot = True Then
                    tblCRInfo.Rows.Add("The surrounding temp. is lower than that of the Cold Room (the contribution to the transmission load is considered null)")
                End If

                'Temperatura del terreno inferiore alla cella
                If flagzerofluxcold = True Then
                    tblCRInfo.Rows.Add("The temp. below floor is lower than that of the cold room (the contribution to the transmission load is considered null)")
                End If

                'Entalpia specifica del aria esterna troppo bassa
                If flagcoolerror = True Then
                    tblCRInfo.Rows.Add("The specific enthalpy of the outdoor air is lower than that of the Cold Room (the infiltration load is considered null)")
                End If

                'Congelamento possibile dei prodotti
                If CRproductfreez = True Then
                    tblCRInfo.Rows.Add("One or more products will be frozen, influencing the dimensioning load of the Cold Room")
                End If

                'Rischio inversione flusso di calore dovuto al prodotto
                If flagzerofluxprod = True Then
                    tblCRInfo.Rows.Add("One or more products have an inlet temp. lower than that of the Cold Room (their contribution is considered null)")
                End If

                'Defrost naturale impossibile
                If .boxCRtypedef = 0 Then
                    ' These checks compare values in base units: the room against 3, and the main
                    ' screen's evaporating temperature, converted back from its display unit,
                    ' against 0. The messages show those thresholds converted into the display
                    ' unit.
                    If .CRroomtemp < 3 Then
                        tblCRInfo.Rows.Add("Recommended Room temp. with Natural Defrost > " & .gbUM(5).CustomUM(3) & " " & .gbUM(5).Unità)
                    End If
                    If .gbUM(5).ReverseCustomUM(.ud_Te.Value) > 0 Then
                        tblCRInfo.Rows.Add("Evaporating temp. > " & .gbUM(5).CustomUM(0) & " " & .gbUM(5).Unità & ". Natural Defrost may not be necessary")
                    End If

                End If

                ' The warning label and table become visible only when a check above has added a
                ' row.
                If tblCRInfo.Rows.Count > 0 Then
                    lbl_CRwarning.Visible = True
                    tblCRInfo.Visible = True
                End If

            End With

        ElseIf tabColdRoom.SelectedIndex = tabCRproducts.TabIndex Then

            ' The products tab shows the maximum stock, so it is recomputed from the current
            ' dimensions and product.
            calcquantity()
        End If

    End Sub

    ''' <summary>
    ''' Maps the material combo index to a conductivity constant: indices 0 to 4 each have their own
    ''' constant, and every other index, including -1 for no selection, gives condWool.
    ''' </summary>
    Public Function findconductivity(ByVal matindex As Integer) As Double

        If matindex = 0 Then
            findconductivity = condPUR
        ElseIf matindex = 1 Then
            findconductivity = condPIR
        ElseIf matindex = 2 Then
            findconductivity = condEPS
        ElseIf matindex = 3 Then
            findconductivity = condXPS
        ElseIf matindex = 4 Then
            findconductivity = condGlass
        Else
            findconductivity = condWool
        End If

    End Function

    ''' <summary>
    ''' Estimates a food's density from its composition at tproduct. Every component has its own
    ''' density, each a linear or quadratic fit in temperature, and unfrozen water, ice, protein,
    ''' fat, carbohydrate, fibre and ash are combined as the reciprocal of the sum of mass fraction
    ''' / density.
    ''' </summary>
    Public Function calcdensity(ByVal tproduct As Double, ByVal tfreezini As Double, ByVal moisperc As Double, ByVal protperc As Double, ByVal fatperc As Double, ByVal carbperc As Double, ByVal fibperc As Double, ByVal ashperc As Double) As Double

        ' The carbohydrate percentage is split into a part taken as carbperc × fibperc / 100 and
        ' the remainder, and each part gets its own density.
        Dim carbsperc As Double = carbperc / 100 * fibperc
        Dim carbfperc As Double = carbperc - carbsperc

        Dim dhap As Double = 1329.9 - 5.1849 * tproduct * 0.1
        Dim dhaf As Double = 925.59 - 4.1757 * tproduct * 0.1
        Dim dhac As Double = 1599.1 - 3.1046 * tproduct * 0.1
        Dim dhaff As Double = 1311.5 - 3.6589 * tproduct * 0.1
        Dim dhaa As Double = 2423.8 - 2.8063 * tproduct * 0.1

        Dim dhacw As Double = 997.18 + 3.1439 * tproduct * 0.001 - 3.7574 * tproduct ^ 2 * 0.001
        Dim dhaci As Double = 916.89 - 1.3071 * tproduct * 0.1

        Dim wnf As Double = moisperc
        Dim wf As Double = 0

        ' Below the initial freezing point part of the water becomes ice. For example, 80 %
        ' moisture with a freezing point of -1 at -11 °C gives ln(11) = 2.398, so 1.105 × 0.8 / (1
        ' + 0.2977) = 68.1 % ice and 11.9 % liquid water.
        If tproduct < tfreezini Then
            wf = 1.105 * (wnf / 100) / (1 + 0.7138 / (Log(tfreezini - tproduct + 1))) * 100
            wnf = wnf - wf
        End If

        calcdensity = 1 / (wnf / 100 / dhacw + wf / 100 / dhaci + protperc / 100 / dhap + fatperc / 100 / dhaf + carbfperc / 100 / dhac + carbsperc / 100 / dhaff + ashperc / 100 / dhaa)

    End Function

    ''' <summary>
    ''' Estimates a food's specific heat at tproduct from the same composition. Each component's
    ''' specific heat is a quadratic fit in temperature, and the ice split is the same as in
    ''' calcdensity.
    ''' </summary>
    Public Function calcspecheat(ByVal tproduct As Double, ByVal tfreezini As Double, ByVal moisperc As Double, ByVal protperc As Double, ByVal fatperc As Double, ByVal carbperc As Double, ByVal fibperc As Double, ByVal ashperc As Double) As Double

        Dim carbsperc As Double = carbperc / 100 * fibperc
        Dim carbfperc As Double = carbperc - carbsperc

        Dim cphp As Double = 2.0082 + 1.2089 * tproduct * 0.001 - 1.3129 * 0.000001 * tproduct ^ 2
        Dim cphf As Double = 1.9842 + 1.4733 * tproduct * 0.001 - 4.8008 * 0.000001 * tproduct ^ 2
        Dim cphc As Double = 1.5488 + 1.9625 * tproduct * 0.001 - 5.9399 * 0.000001 * tproduct ^ 2
        Dim cphff As Double = 1.8459 + 1.8306 * tproduct * 0.001 - 4.6509 * 0.000001 * tproduct ^ 2
        Dim cphaa As Double = 1.0926 + 1.8896 * tproduct * 0.001 - 3.6817 * 0.000001 * tproduct ^ 2

        Dim cphaw As Double
        ' Liquid water uses separate fits above and below 0 °C.
        If tproduct >= 0 Then
            cphaw = 4.1289 - 9.0864 * tproduct * 0.00001 - 5.4731 * 0.000001 * tproduct ^ 2
        Else
            cphaw = 4.1289 - 5.3062 * tproduct * 0.001 - 9.9516 * 0.0001 * tproduct ^ 2
        End If

        Dim cphai As Double = 2.0623 + 6.0769 * tproduct * 0.001

        Dim wnf As Double = moisperc
        Dim wf As Double = 0

        If tproduct < tfreezini Then
            wf = 1.105 * (wnf / 100) / (1 + 0.7138 / (Log(tfreezini - tproduct + 1))) * 100
            wnf = wnf - wf
        End If

        ' Components are combined as a sum weighted by each component's mass fraction.
        calcspecheat = wnf / 100 * cphaw + wf / 100 * cphai + protperc / 100 * cphp + fatperc / 100 * cphf + carbfperc / 100 * cphc + carbsperc / 100 * cphff + ashperc / 100 * cphaa

    End Function

    ''' <summary>
    ''' Saves the inputs with salvavalori when the form is closing, and does nothing else.
    ''' </summary>
    Private Sub frm_ColdRoomScreen_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

        'Save parameters
        Call salvavalori()

        ' Values are saved before Dispose so the main screen keeps the last inputs. The caller
        ' disposes the form once ShowDialog has returned (Mono ends the modal loop on a disposed form).

    End Sub

    ''' <summary>
    ''' Refills the product list with the names whose gen_key equals the selected category index.
    ''' The list keeps the catalogue's order.
    ''' </summary>
    Private Sub box_CRprodtype_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_CRprodtype.SelectedIndexChanged

        Dim i As Object

        box_CRprod.Items.Clear()
        With frmMainScreen.ProdottiColdRoom
            For i = 0 To .Count - 1
                If .Item(i).gen_key = box_CRprodtype.SelectedIndex Then
                    box_CRprod.Items.Add(.Item(i).prod_name)
                End If
            Next
        End With
        ' Selecting the first entry raises box_CRprod.SelectedIndexChanged, so calc_quantity
        ' refreshes the stock and storage hints for it.
        box_CRprod.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Appends the selected product with its stock, replacement quantity, inlet temperature and
    ''' cooling time, in the column order the load loop reads back. Once limiteproducts rows exist,
    ''' it only shows a message.
    ''' </summary>
    Private Sub cmd_addproduct_Click(sender As Object, e As EventArgs) Handles cmd_addproduct.Click

        Dim numberprod As Integer = tblproducts.Rows.Count

        If numberprod < limiteproducts Then
            tblproducts.Rows.Add(box_CRprod.SelectedItem.ToString, ud_CRprodstock.Value, ud_CRprodreplace.Value, ud_CRprodtemp.Value, ud_CRcooltime.Value)
        Else
            MsgBox("Warning: No more products can be added.", MsgBoxStyle.Information, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Always removes the last row, never the selected one; an empty table only shows a message.
    ''' </summary>
    Private Sub cmd_delproduct_Click(sender As Object, e As EventArgs) Handles cmd_delproduct.Click

        Dim numberprod As Integer = tblproducts.Rows.Count

        If numberprod > 0 Then
            tblproducts.Rows.RemoveAt(tblproducts.Rows.Count - 1)
        Else
            MsgBox("Warning: No other products can be deleted.", MsgBoxStyle.Information, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' On a new product, refreshes the maximum stock (only while isColdRoom is True) and shows the
    ''' catalogue's storage range and humidity.
    ''' </summary>
    Private Sub calc_quantity(sender As Object, e As EventArgs) Handles box_CRprod.SelectedIndexChanged

        If isColdRoom = True Then
            Call calcquantity()
        End If

        With frmMainScreen.ProdottiColdRoom

            ' A storage limit stored as "-" is shown as it is; any other value is converted into
            ' the display temperature unit.
            If .item(.productindex(box_CRprod.Text)).t_storage_min = "-" Then
                txt_CRmintemp.Text = .item(.productindex(box_CRprod.Text)).t_storage_min
            Else
                txt_CRmintemp.Text = frmMainScreen.gbUM(5).CustomUM(.item(.productindex(box_CRprod.Text)).t_storage_min)
            End If

            If .item(.productindex(box_CRprod.Text)).t_storage_max = "-" Then
                txt_CRmaxtemp.Text = .item(.productindex(box_CRprod.Text)).t_storage_max
            Else
                txt_CRmaxtemp.Text = frmMainScreen.gbUM(5).CustomUM(.item(.productindex(box_CRprod.Text)).t_storage_max)
            End If

            txt_CRrelhum.Text = .item(.productindex(box_CRprod.Text)).phi_storage

        End With


    End Sub

    ''' <summary>
    ''' Computes the maximum stock for the selected product from the room dimensions on this form,
    ''' not from the main-screen fields.
    ''' </summary>
    Private Sub calcquantity()

        Dim CRlength As Double, CRwidth As Double, CRheight As Double, CRtemp As Double
        Dim CRusage As Double, CRvolume As Double, CRmaxstock As Double, bulkdensity As Double

        With frmMainScreen.ProdottiColdRoom

            'Prelievo e conversione dimensioni della cella, temperatura e grado di utilizzo
            CRlength = frmMainScreen.gbUM(13).ReverseCustomUM(ud_CRlength.Value)
            CRwidth = frmMainScreen.gbUM(13).ReverseCustomUM(ud_CRwidth.Value)
            CRheight = frmMainScreen.gbUM(13).ReverseCustomUM(ud_CRheight.Value)
            CRtemp = frmMainScreen.gbUM(5).ReverseCustomUM(ud_CRroomtemp.Value)
            CRvolume = CRlength * CRwidth * CRheight
            ' Usage is typed as a percentage. The stock is bulk density × volume × usage, rounded
            ' to the nearest 100 with Math.Round's round-half-to-even: 350 × 100 × 0.75 = 26250,
            ' and 262.5 rounds to 262, so the result is 26200.
            CRusage = ud_CRroomusage.Value / 100

            'Prelievo bulk density del prodotto corrente
            bulkdensity = frmMainScreen.ProdottiColdRoom.item(frmMainScreen.ProdottiColdRoom.productindex(box_CRprod.Text)).bulk_density

            'Calcolo della densità massima impilabile
            CRmaxstock = Round(bulkdensity * CRvolume * CRusage / 100) * 100

            'Output su schermo
            txt_CRmaxstock.Text = frmMainScreen.gbUM(11).CustomUM(CRmaxstock)

        End With

    End Sub

    ''' <summary>
    ''' Returns the moist-air enthalpy and density for a temperature and a relative humidity in
    ''' percent, through the hair and rhoair ByRef parameters; the altitude defaults to sea level.
    ''' </summary>
    Public Sub AirEnthalpy(Tair As Double, relhumidity As Double, ByRef hair As Double, ByRef rhoair As Double, Optional altitudine As Double = 0)

        ' Standard barometric formula, giving the pressure in bar (1.01325 at altitude 0).
        Dim pa As Double = 1.01325 * (1 - 2.25577 * altitudine * 0.00001) ^ 5.2559
        Dim pw As Double
        Dim pv As Double

        ' Saturation vapour pressure uses one exponential fit above 0 and another at or below 0.
        If Tair > 0 Then
            pw = E ^ (12.03 - (4025 / (235 + Tair)))
        Else
            pw = E ^ (17.391 - (6142.83 / (273.15 + Tair)))
        End If

        ' pv holds the humidity ratio: 0.621945 × vapour pressure / dry-air pressure.
        pv = 0.621945 * (relhumidity * pw / 100) / (pa - relhumidity * pw / 100)

        ' Enthalpy is the dry-air part (1.006 × T) plus the vapour part, which has a latent term
        ' of 2501 and a sensible term of 1.86 × T.
        hair = 1.006 * Tair + pv * (2501 + 1.86 * Tair)
        ' Density follows from the ideal-gas law with the dry-air constant 0.287042 and a vapour
        ' correction; pa × 100 turns bar into kPa.
        rhoair = 1 / ((0.287042 * (Tair + 273.15) * (1 + 1.607858 * pv)) / (pa * 100))

    End Sub

    'Evento selezione sul tipo di apertura

    Private Sub box_CRopenings_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ud_CRlength.ValueChanged, ud_CRheight.ValueChanged, ud_CRwidth.ValueChanged,
                                                                                              box_CRopenings.SelectedIndexChanged

        ' Runs when the opening type or any room dimension changes, so the displayed air-change
        ' value matches the one the load calculation derives for the same type.
        If isColdRoom = True Then

            Dim CRlength As Double = frmMainScreen.gbUM(13).ReverseCustomUM(ud_CRlength.Value)
            Dim CRwidth As Double = frmMainScreen.gbUM(13).ReverseCustomUM(ud_CRwidth.Value)
            Dim CRheight As Double = frmMainScreen.gbUM(13).ReverseCustomUM(ud_CRheight.Value)
            Dim CRvolume As Double = CRlength * CRwidth * CRheight

            If box_CRopenings.SelectedIndex = 0 Then

                ud_CRnopenings.Enabled = False
                ' For fixed types, the spinner is locked and shows factor / √volume, the same
                ' expression used for infiltration.
                ud_CRnopenings.Value = doorfactor1 / (CRvolume ^ 0.5)

            ElseIf box_CRopenings.SelectedIndex = 1 Then

                ud_CRnopenings.Enabled = False
                ud_CRnopenings.Value = doorfactor2 / (CRvolume ^ 0.5)

            ElseIf box_CRopenings.SelectedIndex = 2 Then

                ud_CRnopenings.Enabled = False
                ud_CRnopenings.Value = doorfactor3 / (CRvolume ^ 0.5)

            Else
                ' Only the custom type lets the user type the value, which is then read as
                ' CRnopenings.
                ud_CRnopenings.Enabled = True

            End If

        End If

    End Sub

    ''' <summary>
    ''' Sets up the defrost controls for the chosen type: natural (0), electric (1), or any other
    ''' index, which disables defrost.
    ''' </summary>
    Private Sub box_CRtypedef_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_CRtypedef.SelectedIndexChanged

        If isColdRoom = True Then

            With frmMainScreen

                If box_CRtypedef.SelectedIndex = 0 Then

                    ' Both sides are in the display unit, so 0 is converted before the comparison.
                    If ud_CRroomtemp.Value > .gbUM(5).CustomUM(0) Then

                        ud_CRPdefrost.Enabled = False
                        ud_CRndefrost.Enabled = True
                        ud_CRdefduration.Enabled = True
                        ud_CRPdefrost.Value = ud_CRPcoolfans.Value

                    Else
                        MsgBox("Warning: Natural Defrost requires Room temp. > " & .gbUM(5).CustomUM(0) & " " & .gbUM(5).Unità & ".", MsgBoxStyle.Information, Nothing)

                        ' Switching to electric raises this handler again, which then enables the
                        ' electric defrost controls.
                        box_CRtypedef.SelectedIndex = 1

                    End If


                ElseIf box_CRtypedef.SelectedIndex = 1 Then

                    ud_CRPdefrost.Enabled = True
                    ud_CRndefrost.Enabled = True
                    ud_CRdefduration.Enabled = True

                    ' Electric defrost starts from a power of 1 base unit, converted into the
                    ' display unit.
                    ud_CRPdefrost.Value = .gbUM(1).CustomUM(1)

                Else

                    ud_CRPdefrost.Enabled = False
                    ud_CRndefrost.Enabled = False
                    ud_CRdefduration.Enabled = False

                    ' Any other type zeroes the heater power, matching the zero defrost load the
                    ' calculation gives for it.
                    ud_CRPdefrost.Value = 0

                End If

            End With

        End If

    End Sub

    Private Sub ck_CRlighting_CheckedChanged(sender As Object, e As EventArgs) Handles ck_CRlighting.CheckedChanged

        ' The lighting, people and other-equipment check boxes enable their inputs; the
        ' calculation ignores those values while the box is unticked.
        If ck_CRlighting.Checked = True Then
            ud_CRPlight.Enabled = True
            ud_CRhlight.Enabled = True
        Else
            ud_CRPlight.Enabled = False
            ud_CRhlight.Enabled = False
        End If

    End Sub

    Private Sub ck_CRpeople_CheckedChanged(sender As Object, e As EventArgs) Handles ck_CRpeople.CheckedChanged

        If ck_CRpeople.Checked = True Then

            ud_CRnpeople.Enabled = True
            ud_CRhpeople.Enabled = True
            box_CRintensity.Enabled = True

        Else

            ud_CRnpeople.Enabled = False
            ud_CRhpeople.Enabled = False
            box_CRintensity.Enabled = False

        End If

    End Sub

    Private Sub ud_CRPcoolfans_ValueChanged(sender As Object, e As EventArgs) Handles ud_CRPcoolfans.ValueChanged

        If box_CRtypedef.SelectedIndex = 0 Then
            ' Under natural defrost the defrost power mirrors the fan power, since the fans are
            ' what run during that defrost.
            ud_CRPdefrost.Value = ud_CRPcoolfans.Value
        End If

    End Sub

    Private Sub ck_CRother_CheckedChanged(sender As Object, e As EventArgs) Handles ck_CRother.CheckedChanged

        If ck_CRother.Checked = True Then

            ud_CRPother.Enabled = True
            ud_CRhother.Enabled = True

        Else

            ud_CRPother.Enabled = False
            ud_CRhother.Enabled = False

        End If

    End Sub

    Private Sub ud_CRroomtemp_ValueChanged(sender As Object, e As EventArgs) Handles ud_CRroomtemp.ValueChanged
        ' Disable natural defrost for temperature lower than 0 °C

        If isColdRoom = True Then

            ' A room at or below 0 in the display unit cannot keep natural defrost; changing the
            ' selection to 1 runs the box_CRtypedef handler.
            If ud_CRroomtemp.Value <= frmMainScreen.gbUM(5).CustomUM(0) AndAlso box_CRtypedef.SelectedIndex = 0 Then box_CRtypedef.SelectedIndex = 1

        End If

    End Sub

    ''' <summary>
    ''' Shows either the material combos (standard) or the conductivity spinners (custom). The floor
    ''' controls appear only when floor insulation is ticked.
    ''' </summary>
    Private Sub opt_CRstandard_CheckedChanged(sender As Object, e As EventArgs) Handles opt_CRstandard.CheckedChanged

        If opt_CRstandard.Checked = True Then
            lbl_CRconductivity.Visible = False
            box_CRunit.Visible = False
            ud_CRcondwall.Visible = False
            lbl_CRcondwall_UM.Visible = False
            ud_CRcondceil.Visible = False
            lbl_CRcondceil_UM.Visible = False
            ud_CRcondfloor.Visible = False
            lbl_CRcondfloor_UM.Visible = False

            lbl_CRmaterial.Visible = True
            box_CRmaterial.Visible = True
            box_CRmaterial2.Visible = True

            If ck_CRfloorins.Checked = True Then
                lbl_CRfloor.Visible = True
                ud_CRthickfloor.Visible = True
                lbl_CRthickfloor_UM.Visible = True
                box_CRmaterial3.Visible = True
                pBox_CRinfofloorins.Visible = True
            End If
        Else
            lbl_CRmaterial.Visible = False
            box_CRmaterial.Visible = False
            box_CRmaterial2.Visible = False
            box_CRmaterial3.Visible = False
            pBox_CRinfofloorins.Visible = False

            lbl_CRconductivity.Visible = True
            box_CRunit.Visible = True
            ud_CRcondwall.Visible = True
            lbl_CRcondwall_UM.Visible = True
            ud_CRcondceil.Visible = True
            lbl_CRcondceil_UM.Visible = True

            If ck_CRfloorins.Checked = True Then
                lbl_CRfloor.Visible = True
                ud_CRthickfloor.Visible = True
                lbl_CRthickfloor_UM.Visible = True
                ud_CRcondfloor.Visible = True
                lbl_CRcondfloor_UM.Visible = True
            End If
        End If

    End Sub

    Private Sub ck_CRfloorins_CheckedChanged(sender As Object, e As EventArgs) Handles ck_CRfloorins.CheckedChanged

        ' Floor insulation shows the floor thickness, plus either the floor conductivity spinner
        ' or the floor material combo, depending on opt_CRcustom.
        If ck_CRfloorins.Checked = True Then
            lbl_CRfloor.Visible = True
            ud_CRthickfloor.Visible = True
            lbl_CRthickfloor_UM.Visible = True
            If opt_CRcustom.Checked = True Then
                ud_CRcondfloor.Visible = True
                lbl_CRcondfloor_UM.Visible = True
            Else
                box_CRmaterial3.Visible = True
                pBox_CRinfofloorins.Visible = True
            End If
        Else
            lbl_CRfloor.Visible = False
            ud_CRthickfloor.Visible = False
            lbl_CRthickfloor_UM.Visible = False
            If opt_CRcustom.Checked = True Then
                ud_CRcondfloor.Visible = False
                lbl_CRcondfloor_UM.Visible = False
            Else
                box_CRmaterial3.Visible = False
                pBox_CRinfofloorins.Visible = False
            End If
        End If


    End Sub

End Class
