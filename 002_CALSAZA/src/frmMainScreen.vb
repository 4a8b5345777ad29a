Imports System.Drawing.Printing
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.ComponentModel

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMainScreen
    Inherits System.Windows.Forms.Form

#Region "Variabili di progetto"

    ''' <summary>
    ''' Variabile temporanea per spostamento form
    ''' </summary>
    ''' <remarks></remarks>
    Dim diff As Point

    ''' <summary>
    ''' numero Compressore
    ''' </summary>
    ''' <remarks></remarks>
    Public gNumeroCompressore As Integer


#End Region

    ''' <summary>
    ''' Integer fields start at 0, so 0 is what gets read before any selection is assigned.
    ''' </summary>
    Public gbFamigliaSelezionata As Integer

    ''' <summary>
    ''' This starts as Nothing, not an empty string. The VB = operator treats Nothing and "" as
    ''' equal, but String.Equals and Is Nothing do not, so the two kinds of check can disagree.
    ''' </summary>
    Public gbMotoreSelezionato As String
    Public gbFS_VS As Boolean
    Public gbMotStart_UL As Integer
    Public gbMotStart As Integer

    ''' <summary>
    ''' Funzione licensingCheck
    ''' </summary>
    ''' <remarks></remarks>
    Public gbAppTrue As Boolean
    ''' <summary>
    ''' NUOVO
    ''' </summary>
    Public NotaMRA As String


    Public gbUnità() As String

    Dim gbConsenso As Boolean

    ''' <summary>
    ''' Variabile per il Sel Mode
    ''' </summary>
    ''' <remarks></remarks>
    Dim gbSelectionMode As Boolean
    Dim gbSelectionMode_temp As Boolean

    ''' <summary>
    ''' These page and section counters are form fields, so their values carry over between
    ''' PrintPage calls and from one print job to the next. They start at 0 and are not cleared
    ''' automatically.
    ''' </summary>
    Dim gbTotPage As Integer
    Dim gbIndexPage As Integer
    Dim gbIndexSection As Integer
    Dim gbLastSection As Integer
    Dim gbfirstSection As Integer

    ''' <summary>
    ''' campo di sezione o pagina da andare a capo nella scrittura sulla stampante
    ''' </summary>
    ''' <remarks></remarks>
    Dim testoAcapo As BitArray

    ''' <summary>
    ''' rappresenta anche la variabile per la stampa della parte grafica
    ''' </summary>
    ''' <remarks></remarks>
    Public ImgSystem As System.Drawing.Imaging.Metafile

    ''' <summary>
    ''' variabile immagine per la stampa dell'envelope
    ''' </summary>
    ''' <remarks></remarks>
    Public gb_b As Bitmap
    ''' <summary>
    ''' Image and Bitmap are IDisposable. Putting a new image in one of these fields does not
    ''' release the GDI+ resources of the old one unless Dispose is called on it.
    ''' </summary>
    Public gbLogo_1 As Image
    Public gbLogo_2 As Image
    Public gbLogo_3 As Image

    ''' <summary>
    ''' The elements of an Object array hold boxed values. Reading one back as a number needs a
    ''' conversion, and that conversion fails at run time if the stored value cannot be converted.
    ''' </summary>
    Public scelta_stepValue As Object()

    ''' <summary>
    ''' This field has no WithEvents and is not among the designer fields, so no Handles clause can
    ''' bind to it. Its events need AddHandler, and it stays Nothing until code creates it.
    ''' </summary>
    Private tblEcodesign As DataGridView


    'Selection Mode

    'Variabili Cold Room


    'Parametri ambiente cella

    'Parametri prodotto


    'tabella multi-prodotto
    ''' <summary>
    ''' These tblprodCR arrays are declared next to tblprodCRcount and start as Nothing. To grow
    ''' them, use ReDim Preserve on each one, because a plain ReDim throws away the values already
    ''' stored.
    ''' </summary>
    Public tblprodCRname() As String
    Public tblprodCRqstock() As Double
    Public tblprodCRqreplace() As Double
    Public tblprodCRtempin() As Double
    Public tblprodCRcooltime() As Double


    'Parametri aerazione


    'Parametri evaporatore

    'parametri addizionali

    'Parametri cella set

    ''' <summary>
    ''' In the Windows Forms designer pattern, this container collects the form's non-visual
    ''' components.
    ''' </summary>
    Private components As ComponentModel.IContainer

#Region "Condensing Unit"

#End Region


End Class
