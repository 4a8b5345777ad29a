''' <summary>
''' Builds small databases as SQL text in temporary folders and checks how the program reads them.
''' createCompressorData joins the compressor, performance, limit, capacity-control and motor tables
''' into Compressor objects, and UMList.CreateList groups unit rows. WriteDb gives each test its own
''' folder with its own frdata.fdb, so no test reads another's data. Series produces the numbered
''' column lists that the CREATE TABLE statements need.
''' </summary>
Public Class DatabaseTests

    ''' <summary>
    ''' Series("MRA_", 3) gives "MRA_1, MRA_2, MRA_3"; with n at 0 it gives an empty string.
    ''' </summary>
    Private Shared Function Series(ByVal prefix As String, ByVal n As Integer) As String
        Return String.Join(", ", Enumerable.Range(1, n).Select(Function(i) prefix & i))
    End Function

    ' Writes frdata.fdb (SQL text) into a new temporary folder and returns the folder with a trailing separator.
    Private Shared Function WriteDb(ByVal sql As String) As String
        ' The random name gives a fresh folder on each call. The trailing separator lets callers
        ' append "frdata.fdb" directly, and it is the form CreateList receives.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName()) & IO.Path.DirectorySeparatorChar
        IO.Directory.CreateDirectory(dir)
        IO.File.WriteAllText(dir & "frdata.fdb", sql)
        Return dir
    End Function

    Private Const UMTable As String = "CREATE TABLE tblUM ([key], Ordine, [Unità Base], Descrizione, [Unità], Fx, Fp);" &
        "INSERT INTO tblUM VALUES (2, 1, '°C', 'Temperature', 'K', 273.15, 1), (1, 2, 'bar', 'Pressure', 'psi', 0, 14.5038), (1, 1, 'bar', 'Pressure', 'bar', 0, 1);"

    <Fact>
    Public Sub CreateCompressorData_ReadsTKRowsWithTheirMotors()
        ' TK 10 has two motor slots (MRA 18 and 22, motors 1 and 2). TK 20 has no motors and uses
        ' capacity list 2, whose ccrc_key_1 is NULL.
        Dim dir = WriteDb(
            "CREATE TABLE tblSRClist ([key], Name, mdd_key, disp, clist_key, " & Series("MRA_", 7) & ", " & Series("mot_key_", 7) & ");" &
            "CREATE TABLE tblCapLists ([key], per_key_1, lim_key_1, ccrc_key_1);" &
            "CREATE TABLE tblPerformance ([key], " & Series("refCap_C", 10) & ", " & Series("powads_C", 10) & ", " & Series("Qmass_C", 10) & ");" &
            "CREATE TABLE tblLimits ([key], a1_x, a1_y, b1_x, b1_y, c1_x, c1_y, d1_x, d1_y, e1_x, e1_y, f1_x, f1_y, g1_x, g1_y, h1_x, h1_y);" &
            "CREATE TABLE tblCapControl ([key], min_frequency, max_frequency, frequency_coef_key);" &
            "CREATE TABLE tblCapCoef ([key], " & Series("refcap_C", 10) & ", " & Series("powads_C", 10) & ", " & Series("currcon_C", 10) & ");" &
            "CREATE TABLE tblMotors ([key], volt, phase, freq, " & Series("KWIN", 6) & ", " & Series("AMPERE", 6) & ");" &
            "INSERT INTO tblSRClist ([key], Name, mdd_key, disp, clist_key, MRA_1, MRA_2, mot_key_1, mot_key_2) VALUES (1, 'TK 10', 215, 9.5, 1, 18, 22, 1, 2);" &
            "INSERT INTO tblSRClist ([key], Name, mdd_key, disp, clist_key) VALUES (2, 'TK 20', 215, 19, 2), (3, '(TK 5)', 215, 5, 1), (4, 'SK 30', 210, 30, 1);" &
            "INSERT INTO tblCapLists VALUES (1, 1, 1, 1), (2, 2, 1, NULL);" &
            "INSERT INTO tblPerformance ([key], refCap_C1, powads_C1, Qmass_C1) VALUES (1, 30, 8, 500), (2, 60, 15, 900);" &
            "INSERT INTO tblLimits ([key], a1_x, a1_y) VALUES (1, -40, 20);" &
            "INSERT INTO tblCapControl VALUES (1, 30, 60, 1);" &
            "INSERT INTO tblCapCoef ([key], refcap_C1, powads_C1, currcon_C1) VALUES (1, 0.02, 0.03, 0.04);" &
            "INSERT INTO tblMotors ([key], volt, phase, freq, KWIN1, AMPERE1) VALUES (1, 400, 3, 50, 1.1, 2.1), (2, 460, 3, 60, 1.3, 2.3);")
        ' The connection is used only for the read and is closed before the assertions.
        Dim Cn = createDataBaseConnection(dir & "frdata.fdb", "x")
        Dim comps As New List(Of Compressor)

        Assert.True(createCompressorData(Cn, comps, "TK"))
        Cn.Close()

        ' "(TK 5)" is a former type and SK 30 another model, so only two rows stay, in key order.
        Assert.Equal({"TK 10", "TK 20"}, comps.Select(Function(c) c.CName))
        Dim tk = comps(0)
        ' refCap_C1 stands in two tables: the qualified names keep performance and frequency coefficients apart.
        Assert.Equal(30.0, tk.PolyQ(0))
        Assert.Equal(0.02, tk.PolyfQ(0))
        Assert.Equal(500.0, tk.PolyM(0))
        Assert.Equal(0.04, tk.PolyfCurr(0))
        Assert.Equal(9.5, tk.Displacement)
        Assert.Equal(30.0, tk.MinFrequency)
        ' Index 1 is the second motor slot, filled from motor key 2: MRA_2 is 22, freq 60, volt
        ' 460, AMPERE1 2.3 and KWIN1 1.3.
        Assert.Equal({22.0, 60, 460, 2.3, 1.3}, {tk.MRA(1), tk.NomF(1), tk.NomV(1), tk.I_Coef(1, 0), tk.W_Coef(1, 0)})
        ' TK 20 has no capacity control and no motors: the left-joined nulls read as 0.
        Assert.Equal({0.0, 0, 0, 70}, {comps(1).PolyfQ(0), comps(1).MinFrequency, comps(1).MRA(0), comps(1).MaxFrequency})
    End Sub

    <Fact>
    Public Sub UMListCreateList_GroupsUnitsByKeyInOrder()
        Dim list As New UMList

        list.CreateList(WriteDb(UMTable))

        Assert.Equal(2, CInt(list.Count))
        ' Units are grouped by key and sorted by Ordine. Key 1 comes first although the key 2 row
        ' is inserted first, and bar (Ordine 1) comes before psi (Ordine 2) although it is
        ' inserted last.
        Assert.Equal({"Pressure", "bar", "psi"}, {list(0).Description, list(0).Unità(0), list(0).Unità(1)})
        Assert.Equal(14.5038, list(0).Fp(1))
        Assert.Equal(273.15, list(1).Fx(0))
    End Sub

    <Fact>
    Public Sub UMListCreateList_MissingDatabaseThrowsAndKeepsTheList()
        Dim list As New UMList
        list.CreateList(WriteDb(UMTable))

        ' A new random folder holds no frdata.fdb, so CreateList throws. The two groups read
        ' before are still there, so a failed read leaves the list as it was.
        Assert.ThrowsAny(Of Exception)(Sub() list.CreateList(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName()) & IO.Path.DirectorySeparatorChar))

        Assert.Equal(2, CInt(list.Count))
    End Sub

End Class
