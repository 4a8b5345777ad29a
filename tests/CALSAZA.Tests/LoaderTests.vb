' Compressor loader (ListWelrevioCompressors.CreateList) on the shipped DB\frdata.fdb, driven the way
' the main screen does it: families from ListWelrevioModels, then the list for family and refrigerant.
Public Class LoaderTests

    Private Shared ReadOnly DB As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(LoaderTests).Assembly.Location), "DB") & IO.Path.DirectorySeparatorChar

    Private Shared Function Lista(famiglie As ListWelrevioModels, family As Integer, refrigerant As String) As ListWelrevioCompressors
        Dim compressori As New ListWelrevioCompressors
        compressori.percorso = DB
        compressori.CreateList(famiglie(family, "key"), refrigerant)
        Return compressori
    End Function

    <Fact>
    Public Sub FamilyAndRefrigerantFillTheCompressorList()
        Dim famiglie As New ListWelrevioModels
        famiglie.percorso = DB
        famiglie.CreateList()

        Dim hfc = Lista(famiglie, 100, "R404A")
        Assert.Equal(100, hfc.ModelDef)
        Assert.Equal({"B4-12.2Y", "D4-22.2Y", "S6-40.2Y"}, Enumerable.Range(0, hfc.Count).Select(Function(k) hfc(k, "index").CName))
        With hfc(0, "index")
            Assert.Equal("SK", .Type)
            Assert.Equal("400/3/50", .Motors(0).Alimentazione)
            Assert.InRange(.CoolingCapacityRef(-10, 45), 14000, 17000)
            Assert.Equal(50.0, .StepValue(1))
        End With
        ' Another refrigerant of the same family gives the same models with its own polynomials.
        Assert.True(Lista(famiglie, 100, "R134a")(0, "index").CoolingCapacityRef(-10, 45) < hfc(0, "index").CoolingCapacityRef(-10, 45))

        Dim tk = Lista(famiglie, 215, "R744")
        Assert.Equal(3, tk.Count)
        Assert.Equal("TK", tk(0, "index").Type)
        ' A refrigerant the family does not list leaves the list empty.
        Assert.Equal(0, Lista(famiglie, 210, "R404A").Count)
    End Sub

    <Fact>
    Public Sub OpenDriveCompressorsHaveCouplingsInsteadOfMotors()
        Dim famiglie As New ListWelrevioModels
        famiglie.percorso = DB
        famiglie.CreateList()
        With Lista(famiglie, 140, "R134a")(0, "index")
            Assert.Equal(0, .MotorCount)
            Assert.True(.MotoreGiuntoCoprigiuntoCount > 0)
            Assert.True(.SpeedEnable)
        End With
    End Sub

    ' Former types (ck_FormerTypes) come and go with ModifyList; in group 1 only four of the
    ' five former keys are there to add and to take away again.
    <Fact>
    Public Sub FormerTypesOfOneGroupComeAndGo()
        Dim famiglie As New ListWelrevioModels
        famiglie.percorso = DB
        famiglie.Group = 1
        Dim n As Integer = famiglie.CreateList()
        Assert.Equal(n + 4, famiglie.ModifyList(True))
        Assert.Equal(n, famiglie.ModifyList(False))
    End Sub

End Class
