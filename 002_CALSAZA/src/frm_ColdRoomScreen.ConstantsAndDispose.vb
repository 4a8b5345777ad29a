' Holds fixed numeric settings for the cold-room form as instance fields, and builds and tears the
' form down. Field initializers run before the constructor body, so every value is set before
' InitializeComponent builds the controls. Dispose releases the designer component container
' first, then hands off to the base Form.
Imports MathNet.Numerics

Partial Public Class frm_ColdRoomScreen
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    'Modif. Maggio '17, Thermal conductivity
    Private condfactor As Double = 0.5781759824

    'Constants
    Private thresconcrete As Double = 0.259
    Private latheatfusion As Double = 334.0
    Private convcoefstill As Double = 9.1
    Private convcoefvent As Double = 34.0
    ''' <summary>
    ''' Insulation conductivities; a lower value lets less heat through a layer of equal thickness.
    ''' </summary>
    Private condPUR As Double = 0.025
    Private condPIR As Double = 0.027
    Private condEPS As Double = 0.035
    Private condXPS As Double = 0.037
    Private condGlass As Double = 0.04
    Private condWool As Double = 0.04
    Private doorfactor1 As Double = 90  'days/year
    Private doorfactor2 As Double = 70  '"
    Private doorfactor3 As Double = 50  '"
    Private workfactor1 As Double = 60  'hours/year
    Private workfactor2 As Double = 110 '"
    Private workfactor3 As Double = 300 '"
    Private carichipositivi As Double = -1


    'Controllo limiti coldrooms, add Aug. 2018
    Private aggiornalimiti As Boolean = True
    Private limitelayers As Integer = 5
    Private limiteproducts As Integer = 10

    'Procedo coldroom, add Aug. 2018
    Private CRprocedi As Boolean = False
    Private DTmin As Double = 5

    ''' <summary>
    ''' Public and mutable, so any code holding the form can set it.
    ''' </summary>
    Public isColdRoom As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures base disposal runs even if releasing components throws; a false
        ' disposing skips managed cleanup.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
