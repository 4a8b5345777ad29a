''' <summary>
''' Fits the ten coefficients of a cubic surface in x and y to scattered z values by one
''' least-squares step. Jacobiano builds J and its transpose, HessianoS multiplies Jt by J,
''' Inversione inverts that 10x10 product, GradienteS forms -Jt·f from the current residuals, and
''' CalcolaSk multiplies the inverse by the gradient to get the step. Because the model is linear in
''' its coefficients, coefficients plus step equal (JtJ)^-1·Jt·z from any starting values.
''' </summary>
Module LibreriaInterpolazione
    Public Sub InitCoef(ByRef gbCoef() As Double)

        Dim i As Integer

        For i = 0 To gbCoef.Count - 1
            gbCoef(i) = 1
        Next

    End Sub

    Public Sub Jacobiano(ByRef gbJ(,) As Double, ByRef gbJt(,) As Double, ByRef gbx As List(Of Double), ByVal gby As List(Of Double))

        Dim i As Integer, j As Integer

        ' Row i holds the partial derivatives of the model at point i, in the same term order that
        ' GradienteS uses for f.
        For i = 0 To gbx.Count - 1

            gbJ(i, 0) = 1
            gbJ(i, 1) = gbx(i)
            gbJ(i, 2) = gby(i)
            gbJ(i, 3) = gbx(i) ^ 2
            gbJ(i, 4) = gbx(i) * gby(i)
            gbJ(i, 5) = gby(i) ^ 2
            gbJ(i, 6) = gbx(i) ^ 3
            gbJ(i, 7) = gby(i) * gbx(i) ^ 2
            gbJ(i, 8) = gbx(i) * gby(i) ^ 2
            gbJ(i, 9) = gby(i) ^ 3

        Next

        ' gbJt must be sized 10 by the point count.
        For i = 0 To gbx.Count - 1
            For j = 0 To 9
                gbJt(j, i) = gbJ(i, j)
            Next
        Next

    End Sub

    Public Sub HessianoS(ByRef B(,) As Double, ByRef A(,) As Double, ByRef gbHs(,) As Double, ByVal r As Integer)

        Dim i As Integer, j As Integer, k As Integer

        For i = 0 To 9
            For j = 0 To 9
                gbHs(i, j) = 0
                ' k runs from 0 to r inclusive, so for Jt times J, r is the point count minus one.
                For k = 0 To r
                    gbHs(i, j) += A(i, k) * B(k, j)
                Next
            Next
        Next

    End Sub

    Public Sub Inversione(ByVal gbHs(,) As Double, ByRef gbHsInv(,) As Double)

        Dim temp As Double
        ' The left half holds the matrix and the right half the identity; the same row operations
        ' turn them into the identity and the inverse.
        Dim A(9, 19) As Double
        'crea la matrice [hessiano(10x10), i(10x10)] da manipolare
        Dim n As Integer, i As Integer, j As Integer

        For i = 0 To 9
            For j = 0 To 19
                If j < 10 Then
                    A(i, j) = gbHs(i, j)
                Else
                    If (j - 10) = i Then
                        A(i, j) = 1
                    Else
                        A(i, j) = 0
                    End If
                End If
            Next
        Next

        'triangolarizzazione superiore
        For n = 0 To 9
            ' Pivots are used in place without row swaps, so a zero A(n,n) gives Infinity or NaN.
            temp = A(n, n)
            For j = 0 To 19
                A(n, j) = A(n, j) / temp
            Next
            For i = 0 To 9
                If i > n Then
                    temp = A(i, n) / A(n, n)
                    For j = 0 To 19
                        A(i, j) = A(i, j) - temp * A(n, j)
                    Next
                End If
            Next
        Next

        'triagolarizzazione inferiore
        For n = 9 To 0 Step -1
            ' After the forward pass each diagonal entry is 1, so this division leaves row n
            ' unchanged.
            temp = A(n, n)
            For j = 0 To 19
                A(n, j) = A(n, j) / temp
            Next
            For i = 9 To 0 Step -1
                If i < n Then
                    temp = A(i, n) / A(n, n)
                    For j = 0 To 19
                        A(i, j) = A(i, j) - temp * A(n, j)
                    Next
                End If
            Next
        Next

        'copia l'inversa nella variabile gbHsInv
        For i = 0 To 9
            For j = 0 To 9
                gbHsInv(i, j) = A(i, j + 10)
            Next
        Next

    End Sub

    Public Sub GradienteS(ByVal gbx As List(Of Double), ByVal gby As List(Of Double), ByVal gbz As List(Of Double), ByVal gbJt(,) As Double, ByRef gbGradS() As Double, ByVal aC() As Double)


        Dim j As Integer, i As Integer
        Dim f(gbz.Count - 1) As Double

        'calcola il vettore f = (a + b1x + b2y + b3x^2 + b4xy + b5y^2+ b6x^3 + b7yx^2 + b8xy^2 + b9y^3) - z
        For j = 0 To gbx.Count - 1
            ' This is the residual of point j, the model value minus the measured z. For example,
            ' all aC = 1 at x=1, y=2, z=30 gives 1+1+2+1+2+4+1+2+4+8-30 = -4.
            f(j) = aC(0) + aC(1) * gbx(j) + aC(2) * gby(j) + aC(3) * gbx(j) ^ 2 + aC(4) * gbx(j) * gby(j) + aC(5) * gby(j) ^ 2 + aC(6) * gbx(j) ^ 3 + aC(7) * gby(j) * gbx(j) ^ 2 + aC(8) * gbx(j) * gby(j) ^ 2 + aC(9) * gby(j) ^ 3 - gbz(j)
        Next

        'calcola il vettore gradiente = -Jt*f
        For i = 0 To 9
            gbGradS(i) = 0
            For j = 0 To gbx.Count - 1
                gbGradS(i) += gbJt(i, j) * f(j)
            Next
            ' Negating gives Jt·(z - model).
            gbGradS(i) = -gbGradS(i)
        Next

    End Sub

    Public Sub CalcolaSk(ByVal gbGradS() As Double, ByVal gbHsInv(,) As Double, ByRef gbSk() As Double)

        Dim i As Integer, j As Integer

        For i = 0 To 9
            gbSk(i) = 0
            For j = 0 To 9
                gbSk(i) += gbHsInv(i, j) * gbGradS(j)
            Next
        Next

    End Sub

End Module
