Imports System.Windows.Forms

Public Class frm_infoLoad
    ''' <summary>
    ''' The chart is added first, so it covers text_infoLoad's identical bounds.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

End Class
