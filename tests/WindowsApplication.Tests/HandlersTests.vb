Imports System.IO
Imports System.Reflection

' Mono's DataVisualization throws in Chart.BeginInit, so frm_Main's InitializeComponent cannot run here.
' These tests take a frm_Main without its constructor and give it plain controls: assigning a WithEvents
' control joins it to the form's own Handles clauses, as InitializeComponent does.
Public Class HandlersTests

    Private Shared ReadOnly Codici As String() = {"MT", "LT", "AC", "HR1", "HR2", "MT2"}

    Private Shared Function Scheletro() As frm_Main
        Dim f = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frm_Main)), frm_Main)
        f.gbUM = New UMList
        f.gbUM.CreateList(Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\")
        GestioneUM.impostaUMStandard(f.gbUM)
        f.gbOptionSelect = {True, False}
        For Each p In GetType(frm_Main).GetProperties(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If p.CanWrite AndAlso GetType(Control).IsAssignableFrom(p.PropertyType) AndAlso Not p.PropertyType.FullName.Contains("DataVisualization") Then
                Dim c As Control = Activator.CreateInstance(p.PropertyType)
                c.Name = p.Name
                If TypeOf c Is NumericUpDown Then CType(c, NumericUpDown).Minimum = -1000 : CType(c, NumericUpDown).Maximum = 100000 : CType(c, NumericUpDown).DecimalPlaces = 3
                If TypeOf c Is ComboBox Then CType(c, ComboBox).Items.AddRange({"0", "1", "2"})
                p.SetValue(f, c)
            End If
        Next
        ' Like the buttons of a form not shown: the Calculate that Open performs at its end does not run.
        f.cmd_Calc.Visible = False
        ' Each load profile and its inputs share a tab page, as in the designer.
        For Each cod In Codici
            Dim tp As New TabPage
            For Each n In {"box_LoadProfile", "ud_NomLoadAmbTemp", "ud_minLoadAmbTemp", "ud_minLoadFraction"}
                tp.Controls.Add(CType(GetType(frm_Main).GetProperty(n & cod, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase).GetValue(f), Control))
            Next
        Next
        Return f
    End Function

    <Fact>
    Public Sub LoadProfile_LinearEnablesItsInputs_ConstantDisablesThem()
        Dim f = Scheletro()
        Dim campi = {f.ud_NomLoadAmbTempMT2, f.ud_minLoadAmbTempMT2, f.Ud_minLoadFractionMT2}
        f.ck_2MT.Checked = True
        f.box_LoadProfileMT2.SelectedIndex = 1
        Assert.All(campi, Sub(c) Assert.True(c.Enabled))
        f.box_LoadProfileMT2.SelectedIndex = 0
        Assert.All(campi, Sub(c) Assert.False(c.Enabled))
        ' Linear on a level that is off leaves the profile locked
        f.box_LoadProfileMT2.SelectedIndex = 1
        f.ck_2MT.Checked = False
        Assert.All(campi, Sub(c) Assert.False(c.Enabled))
    End Sub

    <Fact>
    Public Sub SaveThenOpen_GivesTheSameInputsBack()
        Dim file As String = Path.GetTempFileName()
        Dim a = Scheletro()
        a.opt_TK.Checked = True
        a.ud_pHD.Value = 95.5D
        a.ud_THD.Value = 35.2D
        a.ud_1MT_t0.Value = -8D
        a.ck_B.Checked = True
        a.ud_B_t0.Value = -32D
        a.ud_B_FS1.Value = 2
        a.ud_NomLoadAmbTempMT.Value = 31.5D
        a.ud_T1.Value = 6D
        a.minDPint = 6
        a.SalvaProgetto(file)
        ' one line per value of the .ftcs layout
        Assert.Equal(163, IO.File.ReadAllLines(file).Length)

        Dim b = Scheletro()
        b.ApriProgetto(file)
        IO.File.Delete(file)
        Dim valori = Function(f As frm_Main) New Object() {f.opt_TK.Checked, f.ud_pHD.Value, f.ud_THD.Value, f.ud_1MT_t0.Value, f.ck_B.Checked, f.ud_B_t0.Value, f.ud_B_FS1.Value,
                                                            f.ud_NomLoadAmbTempMT.Value, f.ud_T1.Value, f.minDPint, f.gbOptionSelect(0)}
        Assert.Equal(valori(a), valori(b))
    End Sub

End Class
