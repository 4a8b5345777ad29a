''' <summary>
''' Loads the catalogue of air-cooled and water-cooled oil coolers from a password-protected Jet
''' database into two in-memory lists and exposes them by index. CreateList must run first: it opens
''' the database in the folder passed in, reads table tblAOC into the air list and tblWOC into the
''' water list, each ordered by model name, and closes the connection. The default Item property and
''' Count_Air read the air list, while OilCooler_Water and Count_Water read the water list; until
''' CreateList has run, both counts are zero. For water coolers, the stored maximum water flow of
''' each pass option is also capped by the pressure drop limit held on the cooler screen form.
''' </summary>
Public Class OilCoolerList

    Dim xLista_Air As New List(Of OilCooler_Air)
    Dim xLista_Water As New List(Of OilCooler_Water)

    Dim xPercorsoDB As String

    ''' <summary>
    ''' Indexes the air list only; an index outside 0 to Count_Air - 1 makes the List throw
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Item(i As Integer) As OilCooler_Air
        Get
            Return xLista_Air(i)
        End Get
    End Property
    Public ReadOnly Property Count_Air As Integer
        Get
            Return xLista_Air.Count
        End Get
    End Property
    ''' <summary>
    ''' Indexes the water list; valid indexes run from 0 to Count_Water - 1, and any other index
    ''' makes the List throw.
    ''' </summary>
    Public ReadOnly Property OilCooler_Water(i As Integer) As OilCooler_Water
        Get
            Return xLista_Water(i)
        End Get
    End Property
    Public ReadOnly Property Count_Water As Integer
        Get
            Return xLista_Water.Count
        End Get
    End Property

    Sub CreateList(PercorsoDB As String)
        ' The folder is kept in xPercorsoDB and joined straight onto the file name with no
        ' separator, so it must already end with a path separator.
        xPercorsoDB = PercorsoDB
        Dim DB As String = xPercorsoDB & "w_o_c.avdb"
        Dim password As String = "YOUR_DB_PASSWORD"
        Dim connectString As String
        connectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB & ";Jet OLEDB:Database Password=" & password & ";Persist Security Info=False"
        Dim objConnection As New System.Data.OleDb.OleDbConnection(connectString)
        ' One connection serves both queries; the air reader is closed before the water command
        ' runs on the same connection.
        objConnection.Open()


        Dim sSql As String

        'Air
        xLista_Air.Clear()
        ' Clearing first means a repeated call rebuilds the list instead of appending duplicates;
        ' rows come sorted by modello, so list indexes follow model name order.
        sSql = "Select * FROM tblAOC ORDER BY tblAOC.modello"
        Dim objCommand As New System.Data.OleDb.OleDbCommand(sSql, objConnection)
        Dim objDataReader As System.Data.OleDb.OleDbDataReader = objCommand.ExecuteReader()
        Dim airCooler As OilCooler_Air
        While objDataReader.Read() = True
            xLista_Air.Add(New OilCooler_Air)
            ' The new cooler is fetched back with Last so its fields can be filled in place.
            airCooler = xLista_Air.Last

            airCooler.Name = objDataReader.Item("modello").ToString
            airCooler.Max_OilFlow = DtN(objDataReader.Item("Voil_max"))
            airCooler.AirFlow = DtN(objDataReader.Item("Air_flow"))

            ' The ten columns Q_C1 to Q_C10 fill indexes 0 to 9 of the cooler's default indexer,
            ' in column order.
            airCooler(0) = DtN(objDataReader.Item("Q_C1"))
            airCooler(1) = DtN(objDataReader.Item("Q_C2"))
            airCooler(2) = DtN(objDataReader.Item("Q_C3"))
            airCooler(3) = DtN(objDataReader.Item("Q_C4"))
            airCooler(4) = DtN(objDataReader.Item("Q_C5"))
            airCooler(5) = DtN(objDataReader.Item("Q_C6"))
            airCooler(6) = DtN(objDataReader.Item("Q_C7"))
            airCooler(7) = DtN(objDataReader.Item("Q_C8"))
            airCooler(8) = DtN(objDataReader.Item("Q_C9"))
            airCooler(9) = DtN(objDataReader.Item("Q_C10"))

            ' The four FvOil columns, C1 to C4, go to Coef_FvOil indexes 0 to 3.
            airCooler.Coef_FvOil(0) = DtN(objDataReader.Item("FvOil_C1"))
            airCooler.Coef_FvOil(1) = DtN(objDataReader.Item("FvOil_C2"))
            airCooler.Coef_FvOil(2) = DtN(objDataReader.Item("FvOil_C3"))
            airCooler.Coef_FvOil(3) = DtN(objDataReader.Item("FvOil_C4"))
        End While
        objDataReader.Close()


        'Water
        xLista_Water.Clear()
        sSql = "Select * FROM tblWOC ORDER BY tblWOC.Model"
        objCommand = New System.Data.OleDb.OleDbCommand(sSql, objConnection)
        objDataReader = objCommand.ExecuteReader()
        Dim waterCooler As OilCooler_Water
        While objDataReader.Read() = True
            xLista_Water.Add(New OilCooler_Water)
            waterCooler = xLista_Water.Last

            waterCooler.Name = objDataReader.Item("Model").ToString
            waterCooler.Min_OilFlow = DtN(objDataReader.Item("OilFlow_Min"))
            waterCooler.Max_OilFlow = DtN(objDataReader.Item("OilFlow_Max"))
            ' Index 0 of each array belongs to the first pass option (columns ending in 1) and
            ' index 1 to the second (ending in 2); the second index of Coeff_DP holds a, b and c
            ' in that order.
            waterCooler.Npassi(0) = DtN(objDataReader.Item("nPassi1"))
            waterCooler.Npassi(1) = DtN(objDataReader.Item("nPassi2"))
            waterCooler.Coeff_DP(0, 0) = DtN(objDataReader.Item("DPw_a1"))
            waterCooler.Coeff_DP(0, 1) = DtN(objDataReader.Item("DPw_b1"))
            waterCooler.Coeff_DP(0, 2) = DtN(objDataReader.Item("DPw_c1"))
            waterCooler.Coeff_DP(1, 0) = DtN(objDataReader.Item("DPw_a2"))
            waterCooler.Coeff_DP(1, 1) = DtN(objDataReader.Item("DPw_b2"))
            waterCooler.Coeff_DP(1, 2) = DtN(objDataReader.Item("DPw_c2"))

            waterCooler.Min_WaterFlow(0) = DtN(objDataReader.Item("WaterFlow_Min1"))
            waterCooler.Max_WaterFlow(0) = DtN(objDataReader.Item("WaterFlow_Max1"))

            waterCooler.Min_WaterFlow(1) = DtN(objDataReader.Item("WaterFlow_Min2"))
            waterCooler.Max_WaterFlow(1) = DtN(objDataReader.Item("WaterFlow_Max2"))

            ' The form's gbMaxPDropWater limit is multiplied by 100 before it is used as the
            ' target pressure drop DP below.
            Dim DPworkingCoolig As Double = frm_OilCoolerScreen.gbMaxPDropWater * 100
            ' Solves a*Q^2 + b*Q + c = DP with the quadratic formula, taking the +sqrt root, and
            ' keeps the lower of that flow and the table maximum; e.g. a=1, b=2, c=3, DP=18 gives
            ' sqrt(4+60)=8 and Q=(-2+8)/2=3. This must come after the loads of Coeff_DP and
            ' Max_WaterFlow above, because it reads both.
            waterCooler.Max_WaterFlow(0) = Math.Min(waterCooler.Max_WaterFlow(0), (-waterCooler.Coeff_DP(0, 1) + Math.Sqrt(waterCooler.Coeff_DP(0, 1) ^ 2 - (4 * waterCooler.Coeff_DP(0, 0) * (waterCooler.Coeff_DP(0, 2) - DPworkingCoolig)))) / (2 * waterCooler.Coeff_DP(0, 0)))
            ' Same cap for the second pass option, using row 1 of Coeff_DP and Max_WaterFlow(1).
            waterCooler.Max_WaterFlow(1) = Math.Min(waterCooler.Max_WaterFlow(1), (-waterCooler.Coeff_DP(1, 1) + Math.Sqrt(waterCooler.Coeff_DP(1, 1) ^ 2 - (4 * waterCooler.Coeff_DP(1, 0) * (waterCooler.Coeff_DP(1, 2) - DPworkingCoolig)))) / (2 * waterCooler.Coeff_DP(1, 0)))

            waterCooler.Coeff_mQoil(0) = DtN(objDataReader.Item("m_Qoil_1"))
            waterCooler.Coeff_mQoil(1) = DtN(objDataReader.Item("m_Qoil_2"))

            ' Each heat-transfer curve stores six coefficients, columns a to f, at indexes 0 to 5;
            ' row 0 is filled for water and oil before row 1.
            waterCooler.Coeff_hH2O(0, 0) = DtN(objDataReader.Item("h_H2O_a1"))
            waterCooler.Coeff_hH2O(0, 1) = DtN(objDataReader.Item("h_H2O_b1"))
            waterCooler.Coeff_hH2O(0, 2) = DtN(objDataReader.Item("h_H2O_c1"))
            waterCooler.Coeff_hH2O(0, 3) = DtN(objDataReader.Item("h_H2O_d1"))
            waterCooler.Coeff_hH2O(0, 4) = DtN(objDataReader.Item("h_H2O_e1"))
            waterCooler.Coeff_hH2O(0, 5) = DtN(objDataReader.Item("h_H2O_f1"))

            waterCooler.Coeff_hOil(0, 0) = DtN(objDataReader.Item("h_OIL_a1"))
            waterCooler.Coeff_hOil(0, 1) = DtN(objDataReader.Item("h_OIL_b1"))
            waterCooler.Coeff_hOil(0, 2) = DtN(objDataReader.Item("h_OIL_c1"))
            waterCooler.Coeff_hOil(0, 3) = DtN(objDataReader.Item("h_OIL_d1"))
            waterCooler.Coeff_hOil(0, 4) = DtN(objDataReader.Item("h_OIL_e1"))
            waterCooler.Coeff_hOil(0, 5) = DtN(objDataReader.Item("h_OIL_f1"))

            waterCooler.Coeff_hH2O(1, 0) = DtN(objDataReader.Item("h_H2O_a2"))
            waterCooler.Coeff_hH2O(1, 1) = DtN(objDataReader.Item("h_H2O_b2"))
            waterCooler.Coeff_hH2O(1, 2) = DtN(objDataReader.Item("h_H2O_c2"))
            waterCooler.Coeff_hH2O(1, 3) = DtN(objDataReader.Item("h_H2O_d2"))
            waterCooler.Coeff_hH2O(1, 4) = DtN(objDataReader.Item("h_H2O_e2"))
            waterCooler.Coeff_hH2O(1, 5) = DtN(objDataReader.Item("h_H2O_f2"))

            waterCooler.Coeff_hOil(1, 0) = DtN(objDataReader.Item("h_OIL_a2"))
            waterCooler.Coeff_hOil(1, 1) = DtN(objDataReader.Item("h_OIL_b2"))
            waterCooler.Coeff_hOil(1, 2) = DtN(objDataReader.Item("h_OIL_c2"))
            waterCooler.Coeff_hOil(1, 3) = DtN(objDataReader.Item("h_OIL_d2"))
            waterCooler.Coeff_hOil(1, 4) = DtN(objDataReader.Item("h_OIL_e2"))
            waterCooler.Coeff_hOil(1, 5) = DtN(objDataReader.Item("h_OIL_f2"))
        End While
        objDataReader.Close()
        objCommand.Dispose()
        ' Both lists are complete before the connection is closed, so the properties can be read
        ' afterwards without touching the database.
        objConnection.Close()
    End Sub

End Class
