Module goldenSection

    ''' <param name="minX">Minor valore di x che descrive una funzione</param>
    ''' <param name="maxX">Maggior valore di x che descrive una funzione</param>
    ''' <param name="f">Funzione con unica variabile x</param>
    ''' <returns>Estremante generico</returns>
    Public Function FindMinimum(ByVal f As Func(Of Double, Double), minX As Double, maxX As Double, Optional passo As Double = 1, Optional toll As Double = 1) As Double
        'Variabili per l'algoritmo https://en.wikipedia.org/wiki/Golden-section_search#Algorithm
        Dim f1 As Double 'valore di f con x1
        Dim f2 As Double 'valore di f con x2
        Dim x1 As Double
        Dim x2 As Double

        Do

            'Calcoli collaterali
            x1 = minX + passo
            x2 = maxX - passo
            f1 = f(x1)
            f2 = f(x2)

            'Ricerca dell'estremante
            If f1 >= f2 Then
                minX = x1
            Else
                maxX = x2
            End If

        Loop Until x2 - x1 <= toll

        'Valore effettivo dell'estremante
        Dim result As Double = (x1 + x2) / 2
        Return result
    End Function

End Module
