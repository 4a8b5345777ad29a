Imports System.IO

''' <summary>
''' Start form that checks for the database, reads the unlock flags and the saved language, lists
''' the families and opens frmMainScreen.
''' </summary>
Public Class frmStartScreen

    Public gbDizionario As New GestioneLingua
    Public DBisRight As Boolean
    ''' <summary>
    ''' These flags stay False unless Init_CALSAZA.txt holds a line naming them.
    ''' </summary>
    Public gbSbloccaAD, Show_compJC, Show_compMAGWK, Show_compFVR_ALU_, Show_compCXHI_HT_ND As Boolean
    Public gbSelectionMdef As Integer
    Private Famiglie As New ListWelrevioModels

    Private Sub frmStartScreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim DBpath As String = Application.StartupPath + "\DB\"
        Dim my_salvataggi_path As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) + "\PRIBEVIO-CO2\"

        lbl_title.Text = "Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
        DBisRight = File.Exists(DBpath & "frdata.fdb") And File.Exists(DBpath & "frlang.fdb")

        ' A line of Init_CALSAZA.txt that reads exactly a flag's name unlocks that family.
        Try
            ' If the file is missing or unreadable, the exception is ignored and every flag keeps
            ' False. Lines are trimmed but matched case-sensitively.
            For Each riga As String In File.ReadAllLines(my_salvataggi_path & "Init_CALSAZA.txt")
                Select Case riga.Trim
                    Case "gbSbloccaAD" : gbSbloccaAD = True
                    Case "Show_compJC" : Show_compJC = True
                    Case "Show_compMAGWK" : Show_compMAGWK = True
                    Case "Show_compFVR_ALU_" : Show_compFVR_ALU_ = True
                    Case "Show_compCXHI_HT_ND" : Show_compCXHI_HT_ND = True
                End Select
            Next
        Catch ex As Exception
        End Try

        ' The flags are read before this check, so they are set even when the database is missing.
        ' In that case the family list stays empty and Start does nothing.
        If Not DBisRight Then
            MsgBox("Database not found: " & DBpath, MsgBoxStyle.Critical)
            Exit Sub
        End If
        gbDizionario.GetListaLingue(DBpath)
        ' The language saved in CALSAZA.ini ("Language_N"), English (2) when there is none.
        Dim lingua As Integer = 2
        Try
            ' Only the first line is read, so "Language_3" gives 3. A value that is not a number
            ' leaves the default.
            lingua = CInt(File.ReadAllLines(my_salvataggi_path & "CALSAZA.ini")(0).Replace("Language_", ""))
        Catch ex As Exception
        End Try
        gbDizionario.GetListe(DBpath, lingua)

        Famiglie.percorso = DBpath
        Famiglie.CreateList(False)
        For i As Integer = 0 To Famiglie.ModelsCount - 1
            ' Items are added in model index order, so the list's SelectedIndex matches the model
            ' index.
            box_Family.Items.Add(Famiglie(i, "index").description)
        Next
        If box_Family.Items.Count > 0 Then box_Family.SelectedIndex = 0
    End Sub

    Private Sub frmStartScreen_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' A start by file skips family selection, and gbSelectionMdef keeps its default of 0.
        If My.Application.openedByFile And DBisRight Then frmMainScreen.Show() : Me.Hide()
    End Sub

    Private Sub cmd_Start_Click(sender As Object, e As EventArgs) Handles cmd_Start.Click, box_Family.DoubleClick
        If box_Family.SelectedIndex < 0 Then Exit Sub
        gbSelectionMdef = box_Family.SelectedIndex
        frmMainScreen.Show()
    End Sub

    Private Sub cmd_Exit_Click(sender As Object, e As EventArgs) Handles cmd_Exit.Click
        Me.Close()
    End Sub

    Private Sub frmStartScreen_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Dim mypen As New Pen(Drawing.Brushes.SteelBlue)
        ' Draws a border inset 5 pixels from each edge of the form.
        e.Graphics.DrawRectangle(mypen, 5, 5, Me.Width - 10, Me.Height - 10)
        mypen.Dispose()
    End Sub

End Class
