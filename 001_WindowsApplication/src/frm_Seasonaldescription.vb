Imports System.Windows.Forms

Public Class frm_Seasonaldescription
    ''' <summary>
    ''' InitializeComponent loads the label text from the form's resource file.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

End Class
