Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TecData
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents box_DrawingsOption As ComboBox
    Friend WithEvents lbl_opzioneDisegno As Label
    Friend WithEvents panel_modifica_poly As Panel
    Friend WithEvents lbl_F_UM_poly As Label
    Friend WithEvents lbl_EvOH_UM_poly As Label
    Friend WithEvents lbl_OH_UM_poly As Label
    Friend WithEvents lbl_SC_UM_poly As Label
    Friend WithEvents ud_F_poly As NumericUpDown
    Friend WithEvents ck_freq_poly As CheckBox
    Friend WithEvents lbl_gasCoolOT_poly As Label
    Friend WithEvents box_EvOH_poly As ComboBox
    Friend WithEvents ud_EvOH_poly As NumericUpDown
    Friend WithEvents ud_OH_poly As NumericUpDown
    Friend WithEvents box_OH_poly As ComboBox
    Friend WithEvents ud_SC_poly As NumericUpDown
    Friend WithEvents box_SC_poly As ComboBox
    Friend WithEvents cmd_calc_poly_poly As Button
    Friend WithEvents lbl_formula_poly As Label
    Friend WithEvents lbl_legendSD As Label
    Friend WithEvents lbl_title_condizioni_poly As Label
    Friend WithEvents Tab_PIdiagram As TabPage
    Friend WithEvents pBox_PI As PictureBox
    Friend WithEvents tabLegendPI As DataGridView

    'Variabili per la gestione del Ciclo e per il Calcolo delle prestazioni
    Private gbGriglia As List(Of Drawing2D.GraphicsPath) 'Griglia di supporto per l'operatore
    ''' <summary>
    ''' Each GraphicsPath owns an unmanaged GDI+ resource that only Dispose releases; clearing one
    ''' of these lists or replacing it with a new list does not free the paths it held.
    ''' </summary>
    Private gbCampo As List(Of Drawing2D.GraphicsPath) 'Array delle frequenze (ogni oggetto ha una lista di punti che corrispondono ad una singola curva)
    Private gbCampoCooling As List(Of Drawing2D.GraphicsPath)
    Private gbCampoOnlyCooling As List(Of Drawing2D.GraphicsPath)
    Private gbLineeParzializzazione As List(Of Drawing2D.GraphicsPath) 'Linee di parzializzazione dei grafici
    Private gbStringhe As List(Of Drawing2D.GraphicsPath) 'Stringhe del grafico
    Private gbPuntoSelezionato As New Drawing2D.GraphicsPath 'Punto Selezionato sul grafico
    Private gbStringheLegenda As List(Of Drawing2D.GraphicsPath)
    Private gbLineeLegenda As List(Of Drawing2D.GraphicsPath)
    Private gbRettangoliLegenda As List(Of Drawing2D.GraphicsPath)
    ''' <summary>
    ''' Public fields are not initialised here: the Integer ones start at 0 and the strings, images
    ''' and TechnicalData at Nothing until a caller assigns them.
    ''' </summary>
    Public gbComp As Integer
    Private gbConsenso As Boolean ' in passato i grafici venivano stampati con lo sfondo colorato, ora sono tutti bianchi
    Public gbNomeComp As String
    Public gbMotorConnectionID As String
    Private gbInv As Boolean
    ''' <summary>
    ''' Starts at 0.0 like gbZoom below; a Double division by either before assignment yields
    ''' Infinity or NaN rather than an exception, so the bad value spreads silently.
    ''' </summary>
    Private gbStep As Double
    Public bs As TechnicalData
    Public ImgHigh As Image
    Public ImgHigh2 As Image
    Private gbZoom As Double
    Public gbConn As Image
    Private power_supply As String
    Private gbIndexPage As Integer
    Private gbTotPage As Integer
    Private gbIndexGroup As Integer
    ''' <summary>
    ''' Private row and column counters start at 0, and the flags below start at False, each time a
    ''' new form instance is created.
    ''' </summary>
    Private gbP1_r As Integer
    Private gbP1_c As Integer
    Private gbP2_r As Integer
    Private gbP2_c As Integer
    Private gbP3_r As Integer
    Private gbP3_c As Integer
    Private gbP4_r As Integer
    Private gbP4_c As Integer
    Private gbMax_r As Integer
    Private gbMax_c As Integer
    Private gbRigheParametro As Integer
    Private gbStampaPerformance As Boolean
    Private gbBoxUnitIndex As Integer
    Private gbIsCatalogCompleto As Boolean
    ''' <summary>
    ''' Declared without an As clause, so this field is typed Object and every member access on it
    ''' is late bound; it compiles only while Option Strict is Off.
    ''' </summary>
    Public aggiungiPag
    ''' <summary>
    ''' Unlike the designer controls this grid is not WithEvents, so no Handles clause can target it
    ''' and any event wiring needs AddHandler; it stays Nothing until something assigns it.
    ''' </summary>
    Public tblEcodesign As DataGridView
    Public is2stageECO As Integer
    Private calcpolystep As Boolean

End Class
