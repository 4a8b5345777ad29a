Imports System.Reflection

Public Class FrmMainCalcTests

    Private Const Priv As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>A unit list whose 21 slots are the base units (factor 1, offset 0).</summary>
    Private Shared Function UnitaBase() As UMList
        Dim lista As New UMList
        Dim xUM = CType(GetType(UMList).GetField("xUM", Priv).GetValue(lista), List(Of UM))
        For k As Integer = 0 To 20
            Dim u As New UM With {.Index = 0, .Precision = 3}
            u.Add()
            u.Fx(0) = 1
            u.Unità(0) = "-"
            xUM.Add(u)
        Next
        Return lista
    End Function

    Private Shared Function Ctrl(Of T As Control)(f As frm_Main, nome As String) As T
        Return CType(f.Controls.Find(nome, True)(0), T)
    End Function

    <Fact>
    Public Sub InitLoad_FollowsLinearProfile()
        Using f As New frm_Main()
            f.gbUM = UnitaBase()
            Ctrl(Of ComboBox)(f, "box_LoadProfileMT").SelectedIndex = 1
            Ctrl(Of NumericUpDown)(f, "ud_RefMT").Value = 100
            Ctrl(Of NumericUpDown)(f, "ud_minLoadAmbTempMT").Value = 10
            Ctrl(Of NumericUpDown)(f, "ud_NomLoadAmbTempMT").Value = 30
            Ctrl(Of NumericUpDown)(f, "Ud_minLoadFractionMT").Value = 40
            Dim initLoad As MethodInfo = GetType(frm_Main).GetMethod("InitLoad", Priv)
            Dim ciclo As New Cycle
            For Each caso In {New Double() {0, 40}, New Double() {20, 70}, New Double() {30, 100}}
                initLoad.Invoke(f, New Object() {caso(0), ciclo})
                Assert.Equal(caso(1), ciclo.MT(0).Qtarget, 6)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub HeatRecovery_SplitPointAddedAndRemoved()
        Dim dati As String = IO.Path.GetDirectoryName(GetType(frm_Main).Assembly.Location)
        GetType(frm_Main).Assembly.GetType("WindowsApplication.LibreriaRefrigerante").GetMethod("Set_Fluids").Invoke(Nothing, New Object() {IO.Path.Combine(dati, "FluidsA") & IO.Path.DirectorySeparatorChar})
        Using f As New frm_Main()
            f.gbUM = UnitaBase()
            Dim wps = CType(GetType(frm_Main).GetField("Wps_HR", Priv).GetValue(f), List(Of WorkingPoint))
            wps.Add(New WorkingPoint("2", "R744", "Tp", 110, 100))
            wps.Add(New WorkingPoint("3", "R744", "Tp", 35, 100))
            wps(0).m = 3600
            f.CalcHeatRecovery(False)
            Dim tbl = Ctrl(Of DataGridView)(f, "tblHeatRecovery")
            Assert.Equal(1, tbl.Rows.Count)
            Assert.Equal("Gas Cooler", tbl(0, 0).Value)
            Dim qTot As Double = CDbl(tbl(3, 0).Value)

            Ctrl(Of ComboBox)(f, "box_HR").SelectedIndex = 1
            Ctrl(Of TextBox)(f, "txt_Temp").Text = "60"
            GetType(frm_Main).GetMethod("cmd_addTemp_Click", Priv).Invoke(f, New Object() {Nothing, EventArgs.Empty})
            Assert.Equal(2, tbl.Rows.Count)
            Assert.Equal("x1", wps(1).OP)
            Assert.Equal(60, CDbl(tbl(2, 0).Value), 1)
            Assert.Equal(qTot, CDbl(tbl(3, 0).Value) + CDbl(tbl(3, 1).Value), 1)

            GetType(frm_Main).GetMethod("cmd_delTemp_Click", Priv).Invoke(f, New Object() {Nothing, EventArgs.Empty})
            Assert.Equal(1, tbl.Rows.Count)
            Assert.Equal(qTot, CDbl(tbl(3, 0).Value), 1)
        End Using
    End Sub

End Class
