Imports System.Math

Module goldenSection
    Function FindMinimum(ByVal f As Func(Of Double, Double),
                         ByVal minX As Double,
                         ByVal maxX As Double,
                         Optional ByVal passo As Double = 1.0,
                         Optional ByVal toll As Double = 1.0) As Double
        Dim fL As Double
        Dim fU As Double
        Dim Lower As Double
        Dim Upper As Double
        ' Each pass probes passo inside both ends and moves the end with the larger or equal value
        ' inward by passo. For example, 0 to 10 with passo 1 first probes 1 and 9. The loop stops
        ' once the probes are within toll and returns their midpoint.
        Do
            Lower = minX + passo
            Upper = maxX - passo
            fL = f.Invoke(Lower)
            fU = f.Invoke(Upper)
            If fL >= fU Then
                minX = Lower
            Else
                maxX = Upper
            End If
        Loop Until Upper - Lower <= toll

        Return (Upper + Lower) / 2
    End Function
End Module
