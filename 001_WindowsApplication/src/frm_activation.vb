''' <summary>
''' Licence activation, opened by the seasonal calculation while the software is locked. The key is
''' checked with LibreriaCrittografia.SecurityClass against this computer's machine code; only a
''' matching key is written to PRIBEVIO-CO2.ini, where attiva_opzioni_nascoste reads it at start.
''' </summary>
Public Class frm_activation

    Private Sub frm_activation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The machine code to send with name, company and e-mail to obtain a key.
        Try
            txt_MachineCode.Text = New LibreriaCrittografia.SecurityClass("", "", "", "").CPUID
        Catch ex As Exception
            txt_MachineCode.Text = ""
        End Try
        If txt_MachineCode.Text = "" Then
            lbl_info.Text = "The machine code of this computer cannot be read: the software cannot be activated here."
        End If
    End Sub

    Private Sub cmd_Activate_Click(sender As Object, e As EventArgs) Handles cmd_Activate.Click
        If Attiva(txt_Name.Text, txt_Company.Text, txt_Email.Text, txt_Key.Text) Then
            MsgBox("Activation completed.", MsgBoxStyle.Information, "Welrevio Selection Software - CO2")
            Me.Close()
        Else
            MsgBox("Your key is invalid!", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
        End If
    End Sub

    ''' <summary>
    ''' Checks the key for name, company and e-mail on this computer. Only when it matches are the
    ''' licence file written (lines "label: value" for name, company, e-mail, then the key) and the
    ''' software unlocked. An unreadable machine code counts as no match.
    ''' </summary>
    Public Function Attiva(name As String, company As String, email As String, key As String) As Boolean
        name = Trim(name) : company = Trim(company) : email = Trim(email) : key = Trim(key)
        Dim valida As Boolean
        Try
            valida = New LibreriaCrittografia.SecurityClass(name, email, company, key).CompareKeys
        Catch ex As Exception
            valida = False
        End Try
        If Not valida Then Return False

        System.IO.File.WriteAllLines(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\PRIBEVIO-CO2.ini",
                                     {"Name: " & name, "Company: " & company, "E-mail: " & email, key})
        frm_Main.sbloccato = True
        Return True
    End Function
End Class
