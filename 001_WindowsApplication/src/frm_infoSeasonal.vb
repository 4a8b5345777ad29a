Imports System.Windows.Forms

''' <summary>
''' Chart legend entries are custom items, so they show without any data series.
''' </summary>
Public Class frm_infoSeasonal
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

End Class
