Option Strict Off

Imports System
Imports System.Data.Odbc
''' <summary>
''' Libreria di utility varie
''' </summary>
Module LibreriaUtility

    ''' <summary>
    ''' Ottiene una immagine come Bitmap da un controllo PictureBox
    ''' </summary>
    Public Sub RecuperaImmagine(ByRef p As PictureBox, ByRef Grafico As Bitmap)
        ' Grafico is replaced by a new bitmap sized to the control, and DrawToBitmap paints the
        ' control as it is drawn on screen, borders included.
        Grafico = New Bitmap(p.Width, p.Height)
        Dim r As New Rectangle(0, 0, p.Width, p.Height)
        p.DrawToBitmap(Grafico, p.ClientRectangle)
    End Sub

    ''' <summary>
    ''' Ottiene una immagine da un controllo PictureBox
    ''' </summary>
    Public Sub RecuperaImmagineDiQualità(ByRef p As PictureBox, ByRef Grafico As Image)
        Grafico = New Bitmap(p.Width, p.Height)
        Dim r As New Rectangle(0, 0, p.Width, p.Height)
        Grafico.Dispose()
        ' Grafico ends up as the control's own Image object, not a copy, and is Nothing when the
        ' box shows no image.
        Grafico = p.Image
    End Sub

    ''' <summary>
    ''' Oggetto appunti
    ''' </summary>
    Public Class Appunti
        ''' <summary>
        ''' Starts as Nothing until SetText, Stringa or Clear runs; AddText on Nothing yields just
        ''' the added text.
        ''' </summary>
        Private xStringa As String

        Public Property Stringa() As String
            Get
                Return xStringa
            End Get
            Set(value As String)
                xStringa = value
            End Set
        End Property

        Public Sub SetText(ByVal Value As String)
            xStringa = Value
        End Sub

        Public ReadOnly Property GetText()
            Get
                Return xStringa
            End Get
        End Property

        Public Sub AddText(ByVal Value As String)
            xStringa += Value
        End Sub

        Public Sub Clear()
            xStringa = ""
        End Sub
    End Class

    Public Sub GetVideoResolution()
    End Sub

End Module
