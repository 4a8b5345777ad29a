''' <summary>
''' Every array field uses index 0 for the single-pass and 1 for the two-pass configuration,
''' matching the ConfigPassi argument of the methods. Any other ConfigPassi raises
''' IndexOutOfRangeException.
''' </summary>
Public Class OilCooler_Water
    'Questa classe contiene i dati necessari per ciascun modello di Olive Cooler ad acqua

#Region "Private Variable"
    Private xName As String                                 'Identificativo del refrigeratore (Es.: KB 20M)
    Private xMin_OilFlow As Double                          '[m3/h]
    Private xMax_OilFlow As Double                          '[m3/h]
    ''' <summary>
    ''' Min_WaterFlow and Max_WaterFlow bound the search in WaterFlow. They also set the fixed water
    ''' flow used by MinHeatExchange and MaxHeatExchange.
    ''' </summary>
    Private xMin_WaterFlow(0 To 1) As Double                '[m3/h]
    Private xMax_WaterFlow(0 To 1) As Double                '[m3/h]
    Private xM_WaterFlow(0 To 1) As Double                  '[kg/h]
    Private xQ_WaterFlow(0 To 1) As Double                  '[l/min]
    Private xNpassi(0 To 1) As Integer
    Private xCoeff_DP(0 To 1, 0 To 2) As Double             'Coefficienti della legge che lega le perdite di carico alla portata d'acqua
    Private xCoeff_mQoil(0 To 1) As Double                  'Coefficiente che lega l'incremento di temperatura di olio e acqua con la portata d'olio. m(Qoil)=Qoil(m3/h)*mOil/Q
    Private xCoeff_hH2O(0 To 1, 0 To 5) As Double           'Coeff. legge Nux2=C1+C2x0+C3*x1+C4*x0^2+C5*x1^2+C6*x0*x1 dove x = portata d'olio o acqua(l/min)
    Private xCoeff_hOil(0 To 1, 0 To 5) As Double           'Coeff. legge Nux2=C1+C2x0+C3*x1+C4*x0^2+C5*x1^2+C6*x0*x1 dove x = portata d'olio o acqua(l/min)
    ''' <summary>
    ''' WaterFlow, MaxHeatExchange, HeatExchange, DecreaseTinWater and MinHeatExchange overwrite
    ''' this entry on every iteration. After any of them it holds the last evaluated water outlet
    ''' temperature for that configuration, until a later call replaces it.
    ''' </summary>
    Private xToutWater(0 To 1) As Double                    'Temperatura acqua di uscita
#End Region

#Region " Public "

    ''' <summary>Identificativo del refrigeratore (Es.: KB 20M)</summary>
    Public Property Name() As String
        Get
            Name = Me.xName
        End Get
        Set(ByVal value As String)
            Me.xName = value
        End Set
    End Property

    ''' <summary>Portata di olio minima ammissibile (m3/h)</summary>
    Public Property Min_OilFlow() As Double
        Get
            Min_OilFlow = Me.xMin_OilFlow
        End Get
        Set(ByVal value As Double)
            Me.xMin_OilFlow = value
        End Set
    End Property

    ''' <summary>Portata di olio massima ammissibile (m3/h)</summary>
    Public Property Max_OilFlow() As Double
        Get
            Max_OilFlow = Me.xMax_OilFlow
        End Get
        Set(ByVal value As Double)
            Me.xMax_OilFlow = value
        End Set
    End Property

    ''' <summary>Portata di acqua minima ammissibile (m3/h)</summary>
    Default Public Property Min_WaterFlow(ByVal i As Integer) As Double
        Get
            Min_WaterFlow = Me.xMin_WaterFlow(i)
        End Get
        Set(ByVal value As Double)
            Me.xMin_WaterFlow(i) = value
        End Set
    End Property

    ''' <summary>Portata di acqua massima ammissibile (m3/h)</summary>
    Public Property Max_WaterFlow(ByVal i As Integer) As Double
        Get
            Max_WaterFlow = Me.xMax_WaterFlow(i)
        End Get
        Set(ByVal value As Double)
            Me.xMax_WaterFlow(i) = value
        End Set
    End Property

    ''' <summary>Portata d'acqua in kg/h</summary>
    Public Property m_wf(ByVal i As Integer) As Double
        Get
            m_wf = Me.xM_WaterFlow(i)
        End Get
        Set(ByVal value As Double)
            Me.xM_WaterFlow(i) = value
        End Set
    End Property

    ''' <summary>Portata d'acqua in l/min</summary>
    Public Property q_wf(ByVal i As Integer) As Double
        Get
            q_wf = Me.xQ_WaterFlow(i)
        End Get
        Set(ByVal value As Double)
            Me.xQ_WaterFlow(i) = value
        End Set
    End Property

    Public Property Npassi(ByVal i As Integer) As Integer
        Get
            Npassi = Me.xNpassi(i)
        End Get
        Set(ByVal value As Integer)
            Me.xNpassi(i) = value
        End Set
    End Property

    ''' <summary>
    ''' The field is Double but this property is Integer, so a read converts the value to a whole
    ''' number and a write stores a whole number.
    ''' </summary>
    Public Property ToutWater(ByVal i As Integer) As Integer
        Get
            ToutWater = Me.xToutWater(i)
        End Get
        Set(ByVal value As Integer)
            Me.xToutWater(i) = value
        End Set
    End Property

    Sub New()
    End Sub

    ''' <summary>Coeff. legge Nux²=C1+C2x0+C3*x1+C4*x0²+C5*x1²+C6*x0*x1 dove x = portata d'olio o acqua(l/min)</summary>
    Public Property Coeff_hH2O(ByVal i As Integer, ByVal j As Integer) As Double
        Get
            Coeff_hH2O = Me.xCoeff_hH2O(i, j)
        End Get
        Set(ByVal value As Double)
            Me.xCoeff_hH2O(i, j) = value
        End Set
    End Property

    ''' <summary>Coeff. legge Nux²=C1+C2x0+C3*x1+C4*x0²+C5*x1²+C6*x0*x1 dove x = portata d'olio o acqua(l/min)</summary>
    Public Property Coeff_hOil(ByVal i As Integer, ByVal j As Integer) As Double
        Get
            Coeff_hOil = Me.xCoeff_hOil(i, j)
        End Get
        Set(ByVal value As Double)
            Me.xCoeff_hOil(i, j) = value
        End Set
    End Property

    ''' <summary>Coefficiente che lega l'incremento di temperatura di olio e acqua con la portata d'olio. m(Qoil)=Qoil(m3/h)*mOil/Q</summary>
    Public Property Coeff_mQoil(ByVal i As Integer) As Double
        Get
            Coeff_mQoil = Me.xCoeff_mQoil(i)
        End Get
        Set(ByVal value As Double)
            Me.xCoeff_mQoil(i) = value
        End Set
    End Property

    ''' <summary>Coefficienti della legge che lega le perdite di carico alla portata d'acqua</summary>
    Public Property Coeff_DP(ByVal i As Integer, ByVal j As Integer) As Double
        Get
            Coeff_DP = Me.xCoeff_DP(i, j)
        End Get
        Set(ByVal value As Double)
            Me.xCoeff_DP(i, j) = value
        End Set
    End Property

    ''' <summary>Portata d'acqua nel caso in cui esista un margine di temparatura positivo tra la temp. massima di olio e la temp. di ingresso dell'acqua</summary>
    Public Function WaterFlow(ByVal Q As Double, ByVal TinWater As Double, ByVal TinOil As Double, ByVal TOutOil As Double, ByVal vOil As Double, Optional ByVal ConfigPassi As Integer = 0) As Double
        'Q  : Potenza totale su cui dimensionare il cooler ad acqua [W]
        'TinP   : temperatura dell'acqua in ingresso [°C]
        'TinOil:  temperatura in ingresso dell'olio che consente il funzionamento del motore [°C]
        'TOutOil:  temperatura in uscita dell'olio che consente il funzionamento del motore [°C]
        'vOil : portata di olio necessaria secondo il catalogo [m3/h]
        '      : Coefficiente globale di scambio [W/m2/K]
        'ConfigPassi    : 0 = 1 passo; 1= 2 passi

        Dim S As Double         'Superficie di scambio
        Dim NTU As Double       'Numero di trasferimento termico
        Dim LMTD As Double      'Logaritmo medio della differenza di temperatura
        Dim Efficienza As Double
        Dim Parametro As Double

        Dim Precisione As Double = 0.0000001
        Dim Avanzamento As Double = 0.0000001
        Dim Criteri_Arresto_Portata As Double = 0.0000001

        Dim mdot As Double      'portata in massa dell'acqua in kg/s
        Dim Qoil As Double      'Portata in massa dell'olio [kg/s]
        Dim minOldValue As Double       'Prima rispetto a minValue
        Dim maxOldValue As Double       'Prima rispetto a maxValue
        Dim actualValue As Double       'Valore corrente della portata di acqua da verificare

        Dim maxValue As Double = Me.Max_WaterFlow(ConfigPassi)  'Estremo superiore dell'intervallo di ricerca della portata di acqua
        Dim minValue As Double = Me.Min_WaterFlow(ConfigPassi)  'Estremo inferiore dell'intervallo di ricerca della portata di acqua
        ' Cfin = 1/(1/hH2O + 1/hOil)/1000. For example, hH2O 2000 and hOil 500 give 1/0.0025 =
        ' 400, stored as 0.4.
        Dim hH2O As Double, hOil As Double, Cfin As Double

        ' Both calls run before the search and also rewrite xToutWater(ConfigPassi); the loop
        ' below then overwrites it again. Qmax is the duty reachable at Max_WaterFlow, Qmin the
        ' duty reached at Min_WaterFlow.
        Dim Qmax As Double = MaxHeatExchange(TinWater, TinOil, TOutOil, vOil, ConfigPassi)  'Scambio termico massimo con acqua fredda
        Dim Qmin As Double = MinHeatExchange(TinWater, TinOil, TOutOil, vOil, ConfigPassi)  'Scambio termico minimo con acqua fredda

        ' Callers must check the sentinels: 0 means Q exceeds what the maximum water flow can
        ' exchange, and -1 means Q is below what the minimum water flow already exchanges. A flow
        ' is searched only between the two.
        If Q > Qmax Then
            actualValue = 0
        ElseIf Q < Qmin Then    'La potenza totale da trasferire possono essere trasferiti senza un eccesso di temperatura positivo
            actualValue = -1
        Else    'Il ciclo di calcolo verrà eseguito soltanto se la temperatura di uscita dell'acqua non supera quella di uscita dell'olio

            ' The pass is recognised by comparing actualValue with maxValue and minValue. The
            ' first pass checks the upper bound, the second the lower bound, and only then does
            ' bisection start.
            actualValue = maxValue

            ' Each pass derives the water outlet temperature from Q = 4186 · flow/3600 · ΔT, with
            ' flow in the unit of Max_WaterFlow. For example, Q 10000 and flow 3600 give a rise of
            ' 10000/4186 ≈ 2.39.
            Do
                'Valutazione del coefficiente di scambio lato acqua
                hH2O = xCoeff_hH2O(ConfigPassi, 0) + xCoeff_hH2O(ConfigPassi, 1) * actualValue + xCoeff_hH2O(ConfigPassi, 2) * TinWater + xCoeff_hH2O(ConfigPassi, 3) * actualValue ^ 2 + xCoeff_hH2O(ConfigPassi, 4) * TinWater ^ 2 + xCoeff_hH2O(ConfigPassi, 5) * actualValue * TinWater
                'Valutazione del calore specifico lato olio
                hOil = xCoeff_hOil(ConfigPassi, 0) + xCoeff_hOil(ConfigPassi, 1) * vOil + xCoeff_hOil(ConfigPassi, 2) * TinOil + xCoeff_hOil(ConfigPassi, 3) * vOil ^ 2 + xCoeff_hOil(ConfigPassi, 4) * TinOil ^ 2 + xCoeff_hOil(ConfigPassi, 5) * vOil * TinOil
                'Coefficiente di scambio complessivo calcolato secondo la regola della conduttanza in parallelo[kW/m²K]
                Cfin = 1 / (1 / hH2O + 1 / hOil) / 1000

                'Superficie di scambio
                S = Me.xCoeff_mQoil(ConfigPassi) * Q / Cfin

                'Equazione EPSILON.m di Scilab
                Me.xToutWater(ConfigPassi) = TinWater + Q / (4186 * actualValue / 3600)
                ' Example: TinWater 20, TinOil 50 and a water outlet of 26 give Efficienza 6/30 =
                ' 0.2. TinOil - TOutOil = 10 then gives Parametro 10/6 ≈ 1.67.
                Efficienza = (Me.xToutWater(ConfigPassi) - TinWater) / (TinOil - TinWater)
                Parametro = (TinOil - TOutOil) / (Me.xToutWater(ConfigPassi) - TinWater)
                ' Parametro = 1 divides by zero here, Efficienza = 1 does so on the next line, and
                ' a non-positive log argument makes NTU NaN. Such values go straight into the
                ' comparisons below.
                Dim theta As Double = Math.Sqrt(Parametro ^ 2 + 1) / (Parametro - 1)
                Dim n As Double = (1 - Parametro * Efficienza) / (1 - Efficienza)
                NTU = theta * Math.Log(n) / Math.Log((1 + n - theta + theta * n) / (1 + n + theta - theta * n))

                'Calcolo dell'LMTD
                LMTD = (TOutOil - TinWater - (TinOil - Me.xToutWater(ConfigPassi))) / Math.Log((TOutOil - TinWater) / (TinOil - Me.xToutWater(ConfigPassi))) * NTU

                ' A NaN difference compares false in every test. A NaN on the first pass therefore
                ' returns 0, on the second pass returns -1, and during bisection ends the loop
                ' after one more halving, and the result is then 0.
                If actualValue = maxValue Then  'Prima verifica
                    If (S - LMTD) < 0 Then
                        actualValue = minValue      'Inizializzazione dell'algoritmo di bisezione
                    Else
                        ' Setting S equal to LMTD makes the loop condition false, so the function
                        ' leaves with 0 when even the maximum flow leaves S at or above LMTD.
                        S = LMTD
                        actualValue = 0
                    End If
                Else
                    If actualValue = minValue Then      'Seconda verifica
                        If (S - LMTD) > 0 Then
                            actualValue = (maxValue + minValue) / 2
                        Else
                            ' Same exit as above: when the minimum flow already gives S at or
                            ' below LMTD, the result is -1.
                            S = LMTD
                            actualValue = -1
                        End If
                    Else        'Fase dell'algoritmo di bisezione
                        ' S below LMTD makes the current flow the new upper bound; otherwise it
                        ' becomes the lower bound. There is no iteration limit, so the loop ends
                        ' only when S and LMTD agree within Precisione or the difference is NaN.
                        If (S - LMTD) < 0 Then
                            maxValue = actualValue
                        Else
                            minValue = actualValue
                        End If
                        actualValue = (maxValue + minValue) / 2
                    End If
                End If
            Loop While Math.Abs(S - LMTD) > Precisione
            If Double.IsNaN(S - LMTD) And actualValue > 0 Then
                actualValue = 0
            End If
        End If

        WaterFlow = actualValue

    End Function

    ''' <summary>Portata d'acqua quando la potenza è inferiore a quella già scambiata con la portata minima (WaterFlow = -1): la portata minima ammissibile (m3/h)</summary>
    Public Function WaterFlow(ByVal ConfigPassi As Integer) As Double
        WaterFlow = Me.Min_WaterFlow(ConfigPassi)
    End Function

    ''' <summary>
    ''' Runs the full WaterFlow search first. Its -1 (duty below what the minimum flow exchanges) is
    ''' taken at the minimum flow, as frm_OilCoolerScreen does, and its 0 (duty out of reach) gives 0.
    ''' </summary>
    Public Function PressureDrop(ByVal Q As Double, ByVal TinWater As Double, ByVal TinOil As Double, ByVal TOutOil As Double, ByVal vOil As Double, ByVal ConfigPassi As Integer)
        'Calcola la perdita di carico sia nel caso monopasso che bipasso
        Dim wf = WaterFlow(Q, TinWater, TinOil, TOutOil, vOil, ConfigPassi)
        If wf = -1 Then wf = WaterFlow(ConfigPassi)
        If wf = 0 Then Return 0.0
        PressureDrop = Me.xCoeff_DP(ConfigPassi, 0) * wf ^ 2 + Me.xCoeff_DP(ConfigPassi, 1) * wf + Me.xCoeff_DP(ConfigPassi, 2)
        PressureDrop = Math.Max(PressureDrop / 100, 0)
    End Function

    ''' <summary>
    ''' Quadratic in the given flow, divided by 100 and floored at 0. For example, coefficients
    ''' 0.01, 0.5, 2 and WF 10 give 1 + 5 + 2 = 8, returned as 0.08.
    ''' </summary>
    Public Function PressureDrop(ByVal WF As Double, ByVal configPassi As Integer)
        PressureDrop = Me.xCoeff_DP(configPassi, 0) * WF ^ 2 + Me.xCoeff_DP(configPassi, 1) * WF + Me.xCoeff_DP(configPassi, 2)
        PressureDrop = Math.Max(PressureDrop / 100, 0)    'Convert the differential pressure in bar
    End Function

    ''' <summary>Calcola lo scambio termico massimo a portata d'acqua massima</summary>
    Public Function MaxHeatExchange(ByVal TinWater As Double, ByVal TinOil As Double, ByVal TOutOil As Double, ByVal vOil As Double, Optional ByVal ConfigPassi As Integer = 0) As Double     'Restituisce la massima potenza trasferibilie a portata d'acqua massima
        'TinP   : temperatura dell'acqua in ingresso [°C]
        'TinOil:  temperatura in ingresso dell'olio che consente il funzionamento del motore [°C]
        'TOutOil:  temperatura in uscita dell'olio che consente il funzionamento del motore [°C]
        'vOil : portata di olio necessaria secondo il catalogo [m3/h]
        'ConfigPassi    : 0 = 1 passo; 1= 2 passi

        Dim xnew As Double
        Dim oldValue As Double = 0
        Dim xold As Double
        Dim Cfin As Double
        Dim condition As Boolean        'Condizione che determina la terminazione del ciclo
        Dim dx As Double
        Dim Precisione As Double = 0.0000001
        Dim Avanzamento As Double = 0.0000001
        Dim mdot As Double      'portata in massa dell'acqua - l max
        Dim Qoil As Double      'portata in massa dell'olio in kg/s
        Dim Kmax, Kmin As Double        'Limite inferiore e superiore dell'intervallo di ricerca
        Dim K As Double
        Dim MaxValue As Double      'valore massimo del modello di olive cooler che soddisferebbe le caratteristiche del motore
        Dim minOldMaxValue As Double = Me.Max_WaterFlow(ConfigPassi)     'Valori provvisori dei modelli corrispondenti dopo il cambiamento della potenza
        Dim minOldMinValue As Double = Me.Min_WaterFlow(ConfigPassi)
        Dim hH2O As Double          'coefficiente di scambio lato acqua
        Dim hOil As Double          'coefficiente di scambio lato olio
        Dim NTU As Double
        Dim Tolleranza As Double = 100     'Stabilisce quando il ciclo di calcolo sarà terminato
        Dim S As Double         'Superficie di scambio termico
        Dim LMTD As Double      'Logaritmo medio delle differenze di temperatura
        Dim Efficienza As Double
        Dim Parametro As Double

        ' Searches the duty xnew at which Qoil equals LMTD with the water at Max_WaterFlow. While
        ' the difference is negative, xnew grows from 1 in steps of K = 5. The first non-negative
        ' point becomes Kmax and K drops to 0, then bisection runs between the last negative point
        ' oldValue and Kmax.
        MaxHeatExchange = 0
        hH2O = xCoeff_hH2O(ConfigPassi, 0) + xCoeff_hH2O(ConfigPassi, 1) * Me.Max_WaterFlow(ConfigPassi) + xCoeff_hH2O(ConfigPassi, 2) * TinWater + xCoeff_hH2O(ConfigPassi, 3) * Me.Max_WaterFlow(ConfigPassi) ^ 2 + xCoeff_hH2O(ConfigPassi, 4) * TinWater ^ 2 + xCoeff_hH2O(ConfigPassi, 5) * Me.Max_WaterFlow(ConfigPassi) * TinWater
        hOil = xCoeff_hOil(ConfigPassi, 0) + xCoeff_hOil(ConfigPassi, 1) * vOil + xCoeff_hOil(ConfigPassi, 2) * TinOil + xCoeff_hOil(ConfigPassi, 3) * vOil ^ 2 + xCoeff_hOil(ConfigPassi, 4) * TinOil ^ 2 + xCoeff_hOil(ConfigPassi, 5) * vOil * TinOil
        Cfin = 1 / (1 / hH2O + 1 / hOil) / 1000 'Coefficiente di scambio complessivo calcolato secondo la regola della conduttanza in parallelo[kW/m²K]

        'Inizializzazione del ciclo di calcolo
        K = 5     'Intervallo di ricerca per la ricerca della portata/temperatura massima di acqua
        xnew = 1

        Do
            'Equazione EPSILON.m di Scilab
            Qoil = Me.xCoeff_mQoil(ConfigPassi) * xnew / Cfin
            ' The TOutOil argument is replaced here before any use, so the oil outlet follows from
            ' the trial duty. For example, vOil 60 and xnew 100 give a drop of 100/1.9231 ≈ 52.0.
            TOutOil = TinOil - xnew / (vOil / 60 * 1.9231)
            Me.xToutWater(ConfigPassi) = TinWater + xnew / (4186 * Me.Max_WaterFlow(ConfigPassi) / 3600)
            Efficienza = (Me.xToutWater(ConfigPassi) - TinWater) / (TinOil - TinWater)
            Parametro = (TinOil - TOutOil) / (Me.xToutWater(ConfigPassi) - TinWater)
            Dim theta As Double = Math.Sqrt(Parametro ^ 2 + 1) / (Parametro - 1)
            Dim n As Double = (1 - Parametro * Efficienza) / (1 - Efficienza)
            NTU = theta * Math.Log(n) / Math.Log((1 + n - theta + theta * n) / (1 + n + theta - theta * n))
            'Equazione LMTD della scienza e tecnica del freddo
            LMTD = (TOutOil - TinWater - (TinOil - Me.xToutWater(ConfigPassi))) / Math.Log((TOutOil - TinWater) / (TinOil - Me.xToutWater(ConfigPassi))) * NTU

            ' A NaN difference is not below 0, so during stepping it is taken as the crossing and
            ' fixes Kmax.
            If Qoil - LMTD < 0 And K > 0 Then
                oldValue = xnew
                xnew = xnew + K
            Else
                If K > 0 Then
                    K = 0
                    Kmax = xnew
                Else
                    If Qoil - LMTD < 0 Then
                        oldValue = xnew
                    Else
                        Kmax = xnew
                    End If
                End If
                xnew = (oldValue + Kmax) / 2
            End If
        Loop While (Math.Abs(Qoil - LMTD) > Precisione Or Double.IsNaN(Qoil - LMTD)) And (K > 0 Or (xnew <> oldValue And xnew <> Kmax))

        ' The result is a duty in the unit of Q, not a flow. The loop keeps running while the
        ' difference is NaN, until the bisection interval can no longer shrink, and has no
        ' iteration limit.
        MaxHeatExchange = xnew

    End Function

    ''' <summary>Potrà essere utilizzata per calcoli successivi per conoscere esattamente lo scambio termico utile</summary>
    Public Function HeatExchange(ByVal TinWater As Double, ByVal TinOil As Double, ByVal TOutOil As Double, ByVal vOil As Double, ByVal vH2O As Double, Optional ByVal ConfigPassi As Integer = 0) As Double
        'TinP   : temperatura dell'acqua in ingresso [°C]
        'TinOil:  temperatura in ingresso dell'olio che consente il funzionamento del motore [°C]
        'TOutOil:  temperatura in uscita dell'olio che consente il funzionamento del motore [°C]
        'vOil : portata di olio necessaria secondo il catalogo [m3/h]
        'vH2O : portata d'acqua calcolata da WaterFlow
        'ConfigPassi    : 0 = 1 passo; 1= 2 passi

        Dim xnew As Double      'Valore corrente della variabile
        Dim oldValue As Double      'Valore precedente rispetto a xnew
        Dim xold As Double      'Limite inferiore o superiore dell'intervallo di ricerca
        Dim Cfin As Double
        Dim condition As Boolean        'Condizione che determina la terminazione del ciclo
        Dim dx As Double        'Avanzamento dell'algoritmo
        Dim Precisione As Double = 0.0000001        'Precisione con cui viene verificata la condizione
        Dim Avanzamento As Double = 0.0000001       'Avanzamento durante l'esecuzione del ciclo di calcolo
        Dim mdot As Double      'portata in massa dell'acqua
        Dim Qoil As Double      'Portata in massa d'olio [kg/s]
        Dim Kmax, Kmin As Double
        Dim K As Double      'Intervallo di ricerca
        Dim MaxValue As Double      'Valore massimo del modello di olive cooler che soddisferebbe le caratteristiche del motore
        Dim hH2O As Double          'coefficiente di scambio lato acqua
        Dim hOil As Double          'coefficiente di scambio lato olio
        Dim NTU As Double
        Dim Tolleranza As Double = 100     'Stabilisce quando il ciclo di calcolo sarà terminato
        Dim S As Double         'Superficie di scambio del modello esaminato
        Dim LMTD As Double
        Dim Efficienza As Double
        Dim Parametro As Double

        ' Same search as MaxHeatExchange, but the caller's water flow vH2O is used in both hH2O
        ' and the outlet temperature.
        hH2O = xCoeff_hH2O(ConfigPassi, 0) + xCoeff_hH2O(ConfigPassi, 1) * vH2O + xCoeff_hH2O(ConfigPassi, 2) * TinWater + xCoeff_hH2O(ConfigPassi, 3) * vH2O ^ 2 + xCoeff_hH2O(ConfigPassi, 4) * TinWater ^ 2 + xCoeff_hH2O(ConfigPassi, 5) * vH2O * TinWater
        hOil = xCoeff_hOil(ConfigPassi, 0) + xCoeff_hOil(ConfigPassi, 1) * vOil + xCoeff_hOil(ConfigPassi, 2) * TinOil + xCoeff_hOil(ConfigPassi, 3) * vOil ^ 2 + xCoeff_hOil(ConfigPassi, 4) * TinOil ^ 2 + xCoeff_hOil(ConfigPassi, 5) * vOil * TinOil
        Cfin = 1 / (1 / hH2O + 1 / hOil) / 1000 'Coefficiente di scambio complessivo calcolato secondo la regola della conduttanza in parallelo[kW/m²K]

        'Inizializzazione del ciclo di calcolo
        K = 5     'Intervallo di ricerca per la ricerca della portata/temperatura massima di acqua
        xnew = 1

        Do
            'Equazione EPSILON.m di Scilab
            Qoil = Me.xCoeff_mQoil(ConfigPassi) * xnew / Cfin
            TOutOil = TinOil - xnew / (vOil / 60 * 1.9231)
            Me.xToutWater(ConfigPassi) = TinWater + xnew / (4186 * vH2O / 3600)
            Efficienza = (Me.xToutWater(ConfigPassi) - TinWater) / (TinOil - TinWater)
            Parametro = (TinOil - TOutOil) / (Me.xToutWater(ConfigPassi) - TinWater)
            Dim theta As Double = Math.Sqrt(Parametro ^ 2 + 1) / (Parametro - 1)
            Dim n As Double = (1 - Parametro * Efficienza) / (1 - Efficienza)
            NTU = theta * Math.Log(n) / Math.Log((1 + n - theta + theta * n) / (1 + n + theta - theta * n))

            'Equazione LMTD della scienza e tecnica del freddo
            LMTD = (TOutOil - TinWater - (TinOil - Me.xToutWater(ConfigPassi))) / Math.Log((TOutOil - TinWater) / (TinOil - Me.xToutWater(ConfigPassi))) * NTU

            If Qoil - LMTD < 0 And K > 0 Then
                oldValue = xnew
                xnew = xnew + K
            Else
                If K > 0 Then
                    K = 0
                    Kmax = xnew
                Else
                    If Qoil - LMTD < 0 Then
                        oldValue = xnew
                    Else
                        Kmax = xnew
                    End If
                End If
                xnew = (oldValue + Kmax) / 2
            End If
        Loop While (Math.Abs(Qoil - LMTD) > Avanzamento OrElse Double.IsNaN(Qoil - LMTD)) And (K > 0 Or (xnew <> oldValue And xnew <> Kmax))

        HeatExchange = xnew
    End Function        'Restituisce lo scambio temico ottenibile con vH2O e TinWater

    ''' <summary>Calcola la temperatura di ingresso dell'acqua, nota la portata, assicurando un valore mino di potenza scambiata.</summary>
    Public Function IncreaseTinWater(ByVal Q As Double, ByVal TinWater As Double, ByVal TinOil As Double, ByVal TOutOil As Double, ByVal vOil As Double, ByVal vH2O As Double, Optional ByVal ConfigPassi As Integer = 0) As Double
        'Q: Potenza totale su cui dimensionare il cooler ad acqua [W]
        'TinP   : temperatura dell'acqua in ingresso [°C]
        'TinOil:  temperatura in ingresso dell'olio che consente il funzionamento del motore [°C]
        'TOutOil:  temperatura in uscita dell'olio che consente il funzionamento del motore [°C]
        'vOil : portata di olio necessaria secondo il catalogo [l/min]
        'vH2O : portata d'acqua calcolata con WaterFlow
        'ConfigPassi    : 0 = 1 passo; 1 = 2 passi

        Dim vMin As Double      'temperatura dell'acqua minore, maggiore, nuova - limite inferiore
        Dim vMax As Double      'limite superiore
        Dim vNew As Double
        Dim Precisione As Double = 0.0000001        'Precisione per verificare il ciclo di calcolo
        Dim mdot As Double      'portata in massa dell'acqua in kg/s
        Dim Qoil As Double      'Portata in massa dell'olio [kg/s]
        Dim condizionale As Integer = 0
        Dim hH2O As Double          'coefficiente di scambio lato acqua
        Dim hOil As Double          'coefficiente di scambio lato olio
        Dim NTU As Double
        Dim Tolleranza As Double = 100     'Stabilisce quando il ciclo di calcolo sarà terminato
        Dim S As Double         'Superficie di scambio
        Dim LMTD As Double      'Logaritmo medio della differenza di temperatura
        Dim Efficienza As Double
        Dim Parametro As Double
        Dim Cfin As Double      'Coefficiente di scambio complessivao [W/m²K]

        'Inizializzazione dell'algoritmo di bisezione
        vMin = TinWater         'Temperatura minima di ingresso dell'acqua
        ' The upper bound is the inlet temperature at which the water outlet would reach TinOil.
        ' For example, TinOil 50, Q 10000 and vH2O 3600 give 50 - 2.39 = 47.61. Bisection starts
        ' at the midpoint between the given TinWater and this value.
        vMax = TinOil - Q / (4186 * vH2O / 3600)    'Temperatura massima di ingresso dell'acqua
        TinWater = (vMin + vMax) / 2    'primo valore della variabile da verificare

        ' hOil does not depend on the water temperature, so it is computed once. hH2O and Cfin
        ' change with TinWater and are recomputed inside the loop.
        hOil = xCoeff_hOil(ConfigPassi, 0) + xCoeff_hOil(ConfigPassi, 1) * vOil + xCoeff_hOil(ConfigPassi, 2) * TinOil + xCoeff_hOil(ConfigPassi, 3) * vOil ^ 2 + xCoeff_hOil(ConfigPassi, 4) * TinOil ^ 2 + xCoeff_hOil(ConfigPassi, 5) * vOil * TinOil

        Do
            hH2O = xCoeff_hH2O(ConfigPassi, 0) + xCoeff_hH2O(ConfigPassi, 1) * vH2O + xCoeff_hH2O(ConfigPassi, 2) * TinWater + xCoeff_hH2O(ConfigPassi, 3) * vH2O ^ 2 + xCoeff_hH2O(ConfigPassi, 4) * TinWater ^ 2 + xCoeff_hH2O(ConfigPassi, 5) * vH2O * TinWater
            Cfin = 1 / (1 / hH2O + 1 / hOil) / 1000 'Coefficiente di scambio complessivo calcolato secondo la regola della conduttanza in parallelo[kW/m²K]

            Qoil = Me.xCoeff_mQoil(ConfigPassi) * Q / Cfin      'Portata in massa dell'olio

            'Elementi del calcolo dell'ivestimento termico dello scambiatore
            vNew = TinWater + Q / (4186 * vH2O / 3600)
            Efficienza = (vNew - TinWater) / (TinOil - TinWater)        'Temperatura cedibile dall'olio - Temp. icinga acqua - diviso la diff. di temp. massi.
            Parametro = (TinOil - TOutOil) / (vNew - TinWater)      'temp. cedibile olio - temp. uscita olio diviso la diff. di temp. olio
            Dim Theta As Double = Math.Sqrt(Parametro ^ 2 + 1) / (Parametro - 1)
            Dim Neta As Double = (1 - Parametro * Efficienza) / (1 - Efficienza)
            NTU = Theta * Math.Log(Neta) / Math.Log((1 + Neta - Theta + Theta * Neta) / (1 + Neta + Theta - Theta * Neta))
            'Equazione LMTD della scienza e tecnica del freddo
            LMTD = (TOutOil - TinWater - (TinOil - vNew)) / Math.Log((TOutOil - TinWater) / (TinOil - vNew)) * NTU
            'Algoritmo di bisezione
            If Qoil - LMTD < 0 Then
                ' A negative difference moves the lower bound up to the tested temperature;
                ' otherwise the upper bound comes down to it.
                vMin = TinWater
            Else
                vMax = TinWater
            End If
            ' The midpoint is taken after the test, so the returned temperature is the next
            ' midpoint rather than the one just checked.
            TinWater = (vMin + vMax) / 2
            ' At most 100 passes. The check after the loop turns a difference still above
            ' Precisione into -1.
            condizionale = condizionale + 1
        Loop While (Math.Abs(Qoil - LMTD) > Precisione Or Double.IsNaN(Math.Abs(Qoil - LMTD))) And condizionale < 100

        'Verifica della soluzione
        If Math.Abs(Qoil - LMTD) > Precisione Or Double.IsNaN(Qoil - LMTD) Then
            TinWater = -1        'Nessuna soluzione possibile
        End If
        IncreaseTinWater = TinWater

    End Function

    ''' <summary>Calcola la temperatura di ingresso dell'acqua che consente di ottenere lo scambio termico necessario.</summary>
    Public Function DecreaseTinWater(ByVal Q As Double, ByVal TinWater As Double, ByVal TinOil As Double, ByVal TOutOil As Double, ByVal vOil As Double, Optional ByVal ConfigPassi As Integer = 0) As Double
        'Q  : Potenza totale su cui dimensionare il cooler ad acqua [W]
        'TinP   : temperatura dell'acqua in ingresso [°C]
        'TinOil:  temperatura in ingresso dell'olio che consente il funzionamento del motore [°C]
        'TOutOil:  temperatura in uscita dell'olio che consente il funzionamento del motore [°C]
        'vOil : portata di olio necessaria secondo il catalogo [m3/h]
        'Coefficiente globale di scambio [W/m2/K]
        'ConfigPassi    : 0 = 1 passo; 1= 2 passi

        Dim vmax, vmin, vnew As Double
        Dim Precisione As Double = 0.0000001        'Precisione con cui verificare la soluzione
        Dim condition As Boolean
        Dim mdot As Double      'portata in massa dell'acqua - l max
        Dim Qoil As Double      'Portata dell'olio [kg/s]
        Dim condizionale As Integer = 0 'Ciclo di sicurezza nel caso in cui l'algoritmo di bisezione dovesse avere lunghi tempi di esecuzione
        Dim minOldMaxValue As Double = Me.Max_WaterFlow(ConfigPassi)     'Valori provvisori dei modelli corrispondenti dopo il cambiamento della potenza
        Dim hH2O As Double          'coefficiente di scambio lato acqua
        Dim hOil As Double          'coefficiente di scambio lato olio
        Dim NTU As Double
        Dim Tolleranza As Double = 100     'Stabilisce quando il ciclo di calcolo sarà terminato
        Dim S As Double         'Superficie di scambio termico
        Dim LMTD As Double      'Logaritmo medio delle differenze di temperatura
        Dim Efficienza As Double
        Dim Parametro As Double
        Dim Cfin As Double      'Coefficiente di scambio complessivo lato acqua

        vmin = 0        'Temperatura minima dell'acqua in ingresso di 0°C
        ' Bisection here runs between 0 and the given TinWater. The water flow stays fixed at
        ' Max_WaterFlow (minOldMaxValue) for both hH2O and the outlet temperature.
        vmax = TinWater     'Temperatura massima dell'acqua in ingresso calcolata 
        vnew = TinWater     'Temperatura dell'acqua in ingresso per verificare la soluzione 
        vnew = TinOil - Q / (4186 * minOldMaxValue / 3600)      'Prima soluzione soddisfa il transitorio detto  

        Dim MaxValue As Double      'valore massimo del modello di olive cooler che soddisferebbe le caratteristiche del motore
        Dim minValue As Double = 0      'Valore minimo svantaggioso della portata di acqua
        Dim maxTempValue As Double
        Dim minMaxValue As Double = vmax 'Valore intermedio per l'algoritmo di bisezione
        Dim minMinValue As Double = vmin 'Valore intermedio per l'algoritmo di bisezione

        hOil = xCoeff_hOil(ConfigPassi, 0) + xCoeff_hOil(ConfigPassi, 1) * vOil + xCoeff_hOil(ConfigPassi, 2) * TinOil + xCoeff_hOil(ConfigPassi, 3) * vOil ^ 2 + xCoeff_hOil(ConfigPassi, 4) * TinOil ^ 2 + xCoeff_hOil(ConfigPassi, 5) * vOil * TinOil

        'Limitti per la patenza scambiata
        Dim Qmax As Double = MaxHeatExchange(vmin, TinOil, TOutOil, vOil, ConfigPassi)
        ' Both calls rewrite xToutWater(ConfigPassi) before the loop, which then overwrites it
        ' again.
        Dim Qmin As Double = MaxHeatExchange(vnew, TinOil, TOutOil, vOil, ConfigPassi)

        Do
            ' Recomputed on every pass because hH2O depends on TinWater, the variable being
            ' searched.
            hH2O = xCoeff_hH2O(ConfigPassi, 0) + xCoeff_hH2O(ConfigPassi, 1) * minOldMaxValue + xCoeff_hH2O(ConfigPassi, 2) * TinWater + xCoeff_hH2O(ConfigPassi, 3) * minOldMaxValue ^ 2 + xCoeff_hH2O(ConfigPassi, 4) * TinWater ^ 2 + xCoeff_hH2O(ConfigPassi, 5) * minOldMaxValue * TinWater
            Cfin = 1 / (1 / hH2O + 1 / hOil) / 1000 'Coefficiente di scambio complessivo calcolato secondo la regola della conduttanza in parallelo[kW/m²K]

            Qoil = Me.xCoeff_mQoil(ConfigPassi) * Q / Cfin      'Portata in massa dell'olio
            Me.xToutWater(ConfigPassi) = TinWater + Q / (4186 * minOldMaxValue / 3600)
            Efficienza = (Me.xToutWater(ConfigPassi) - TinWater) / (TinOil - TinWater)
            Parametro = (TinOil - TOutOil) / (Me.xToutWater(ConfigPassi) - TinWater)
            Dim theta As Double = Math.Sqrt(Parametro ^ 2 + 1) / (Parametro - 1)
            Dim n As Double = (1 - Parametro * Efficienza) / (1 - Efficienza)
            NTU = theta * Math.Log(n) / Math.Log((1 + n - theta + theta * n) / (1 + n + theta - theta * n))
            'Equazione LMTD della scienza e tecnica del freddo
            LMTD = (TOutOil - TinWater - (TinOil - Me.xToutWater(ConfigPassi))) / Math.Log((TOutOil - TinWater) / (TinOil - Me.xToutWater(ConfigPassi))) * NTU

            'Algoritmmo di bisezione
            If Qoil - LMTD < 0 Then
                ' A negative difference raises vmin to the tested temperature; otherwise vmax
                ' comes down. The 100-pass cap and the -1 result work as in IncreaseTinWater.
                vmin = TinWater
            Else
                vmax = TinWater
            End If

            TinWater = (vmin + vmax) / 2
            condizionale = condizionale + 1

        Loop While (Math.Abs(Qoil - LMTD) > Precisione Or Double.IsNaN(Math.Abs(Qoil - LMTD))) And condizionale < 100

        'Verifica della soluzione
        If Math.Abs(Qoil - LMTD) > Precisione Or Double.IsNaN(Qoil - LMTD) Then
            TinWater = -1        'Nessuna soluzione possibile
        End If

        DecreaseTinWater = TinWater

    End Function

    ''' <summary>Calcola lo scambio termico minimo trasferibile con la portata specificata</summary>
    Public Function MinHeatExchange(ByVal TinWater As Double, ByVal TinOil As Double, ByVal TOutOil As Double, ByVal vOil As Double, Optional ByVal ConfigPassi As Integer = 0) As Double     'Restituisce lo scambio termico minimo
        'TinP   : temperatura dell'acqua in ingresso [°C]
        'TinOil:  temperatura in ingresso dell'olio che consente il funzionamento del motore [°C]
        'TOutOil:  temperatura in uscita dell'olio che consente il funzionamento del motore [°C]
        'vOil : portata di olio necessaria secondo il catalogo [m3/h]
        'ConfigPassi    : 0 = 1 passo; 1= 2 passi

        Dim xnew As Double
        Dim oldValue As Double = 0
        Dim xold As Double
        Dim Cfin As Double
        Dim condition As Boolean
        Dim dx As Double
        Dim Precisione As Double = 0.0000001
        Dim Avanzamento As Double = 0.0000001
        Dim mdot As Double      'portata in massa dell'acqua l min
        Dim Qoil As Double      'portata in massa dell'olio in kg/s
        Dim Kmax, Kmin As Double
        Dim K As Double
        Dim MaxValue As Double      'valore massimo del modello di olive cooler che soddisferebbe le caratteristiche del motore
        Dim minOldMaxValue As Double = Me.Min_WaterFlow(ConfigPassi)     'Valori provvisori dei modelli corrispondenti dopo il cambiamento della potenza
        Dim minOldMinValue As Double = Me.Min_WaterFlow(ConfigPassi)
        Dim hH2O As Double          'coefficiente di scambio lato acqua
        Dim hOil As Double          'coefficiente di scambio lato olio
        Dim NTU As Double
        Dim Tolleranza As Double = 100     'Stabilisce quando il ciclo di calcolo sarà terminato
        Dim S As Double         'Superficie di scambio termico
        Dim LMTD As Double      'Logaritmo medio delle differenze di temperatura
        Dim Efficienza As Double
        Dim Parametro As Double

        ' Same stepping and bisection as MaxHeatExchange, but both hH2O and the water outlet use
        ' Min_WaterFlow.
        hH2O = xCoeff_hH2O(ConfigPassi, 0) + xCoeff_hH2O(ConfigPassi, 1) * minOldMaxValue + xCoeff_hH2O(ConfigPassi, 2) * TinWater + xCoeff_hH2O(ConfigPassi, 3) * minOldMaxValue ^ 2 + xCoeff_hH2O(ConfigPassi, 4) * TinWater ^ 2 + xCoeff_hH2O(ConfigPassi, 5) * minOldMaxValue * TinWater
        hOil = xCoeff_hOil(ConfigPassi, 0) + xCoeff_hOil(ConfigPassi, 1) * vOil + xCoeff_hOil(ConfigPassi, 2) * TinOil + xCoeff_hOil(ConfigPassi, 3) * vOil ^ 2 + xCoeff_hOil(ConfigPassi, 4) * TinOil ^ 2 + xCoeff_hOil(ConfigPassi, 5) * vOil * TinOil
        Cfin = 1 / (1 / hH2O + 1 / hOil) / 1000 'Coefficiente di scambio complessivo calcolato secondo la regola della conduttanza in parallelo[kW/m²K]

        'Inizializzazione del ciclo di calcolo
        K = 5     'Intervallo di ricerca per la ricerca della portata/temperatura massima di acqua
        xnew = 1

        Do
            'Equazione EPSILON.m di Scilab
            Qoil = Me.xCoeff_mQoil(ConfigPassi) * xnew / Cfin
            TOutOil = TinOil - xnew / (vOil / 60 * 1.9231)
            Me.xToutWater(ConfigPassi) = TinWater + xnew / (4186 * Me.Min_WaterFlow(ConfigPassi) / 3600)
            Efficienza = (Me.xToutWater(ConfigPassi) - TinWater) / (TinOil - TinWater)
            Parametro = (TinOil - TOutOil) / (Me.xToutWater(ConfigPassi) - TinWater)
            Dim theta As Double = Math.Sqrt(Parametro ^ 2 + 1) / (Parametro - 1)
            Dim n As Double = (1 - Parametro * Efficienza) / (1 - Efficienza)
            NTU = theta * Math.Log(n) / Math.Log((1 + n - theta + theta * n) / (1 + n + theta - theta * n))
            'Equazione LMTD della scienza e tecnica del freddo
            LMTD = (TOutOil - TinWater - (TinOil - Me.xToutWater(ConfigPassi))) / Math.Log((TOutOil - TinWater) / (TinOil - Me.xToutWater(ConfigPassi))) * NTU

            If Qoil - LMTD < 0 And K > 0 Then
                oldValue = xnew
                xnew = xnew + K
            Else
                If K > 0 Then
                    K = 0
                    Kmax = xnew
                Else
                    If Qoil - LMTD < 0 Then
                        oldValue = xnew
                    Else
                        Kmax = xnew
                    End If
                End If
                xnew = (oldValue + Kmax) / 2
            End If
        Loop While (Math.Abs(Qoil - LMTD) > Precisione Or Double.IsNaN(Qoil - LMTD)) And (K > 0 Or (xnew <> oldValue And xnew <> Kmax))

        MinHeatExchange = xnew
    End Function

#End Region

End Class
