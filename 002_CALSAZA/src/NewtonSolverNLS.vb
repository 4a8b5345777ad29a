''' <summary>
''' Solves two or three nonlinear equations by Newton's method, overwriting the caller's guess array
''' x. Each pass evaluates the caller's partial-derivative delegates into a Jacobian and the
''' equation delegates into a residual column, both at the current x, then subtracts
''' inverse(Jacobian) times residuals from x. Passes stop when every component moved by at most
''' tolerance or when iter passes maxIter. The result is then checked and may raise one of the two
''' exception types declared below.
''' </summary>
Module NewtonSolverNLS

    ''' <summary>
    ''' dfij is the partial derivative of equation i+1 with respect to x(j); x needs at least two
    ''' elements.
    ''' </summary>
    Public Sub FindRoots2(ByVal f1 As Func(Of Double(), Double), _
                           ByVal f2 As Func(Of Double(), Double), _
                           ByVal df10 As Func(Of Double(), Double), _
                           ByVal df11 As Func(Of Double(), Double), _
                           ByVal df20 As Func(Of Double(), Double), _
                           ByVal df21 As Func(Of Double(), Double), ByRef x As Double(), Optional tolerance As Double = 1E-13, Optional maxIter As Integer = 1000)

        Dim Jac As MathNet.Numerics.LinearAlgebra.Double.DenseMatrix
        Dim Jac_1 As MathNet.Numerics.LinearAlgebra.Double.DenseMatrix
        Dim F As MathNet.Numerics.LinearAlgebra.Double.DenseMatrix
        Dim Term As MathNet.Numerics.LinearAlgebra.Double.DenseMatrix
        Dim lpX As Double()

        Dim iter As Integer = 0
        ' ReDim with upper bound 2 gives three slots; only indexes 0 and 1 are used here, holding
        ' the previous iterate.
        ReDim lpX(2)

        Dim myErrorX1, myErrorX2 As Double

        Do
            Jac = MathNet.Numerics.LinearAlgebra.Matrix(Of Double).Build.DenseOfArray(New Double(,) {{df10.Invoke(x), df11.Invoke(x)}, {df20.Invoke(x), _
                                                                                                        df21.Invoke(x)}})
            F = MathNet.Numerics.LinearAlgebra.Matrix(Of Double).Build.DenseOfArray(New Double(,) {{f1.Invoke(x)}, {f2.Invoke(x)}})

            Jac_1 = Jac.Inverse

            lpX(0) = x(0)
            lpX(1) = x(1)

            ' Newton step example: with f1 = x0 - 0.3, f2 = x1 - 0.5 and an identity Jacobian,
            ' starting from (0, 0) Term is (-0.3, -0.5) and x becomes (0.3, 0.5); the next pass
            ' moves nothing, so the loop ends after two passes.
            Term = Jac_1 * F

            x(0) = lpX(0) - Term(0, 0)
            x(1) = lpX(1) - Term(1, 0)

            myErrorX1 = Math.Abs(lpX(0) - x(0))
            myErrorX2 = Math.Abs(lpX(1) - x(1))
            ' The exit test runs after the increment, so up to maxIter + 1 passes run; with the
            ' default 1000, reaching iter = 1001 counts as failure even if that last pass
            ' converged.
            iter = iter + 1
        Loop Until (iter > maxIter Or (myErrorX1 <= tolerance And myErrorX2 <= tolerance))


        ' A result with x(0) greater than x(1) is rejected in the same way as a non-converged one.
        If iter > maxIter Or x(0) > x(1) Then
            Throw New MyNonConvergeException("Parallelo troppo grosso")
        ElseIf Math.Round(x(1), 5) > 1 Or Math.Round(x(0), 5) > 1 Then
            Throw New MaxACExceededException("Troppa AC")
        End If
    End Sub


    Public Sub FindRoots3(ByVal f1 As Func(Of Double(), Double), _
                           ByVal f2 As Func(Of Double(), Double), _
                           ByVal f3 As Func(Of Double(), Double), _
                           ByVal df10 As Func(Of Double(), Double), _
                           ByVal df11 As Func(Of Double(), Double), _
                           ByVal df12 As Func(Of Double(), Double), _
                           ByVal df20 As Func(Of Double(), Double), _
                           ByVal df21 As Func(Of Double(), Double), _
                           ByVal df22 As Func(Of Double(), Double), _
                           ByVal df30 As Func(Of Double(), Double), _
                           ByVal df31 As Func(Of Double(), Double), _
                           ByVal df32 As Func(Of Double(), Double), ByRef x As Double(), Optional tolerance As Double = 1E-13, Optional maxIter As Integer = 1000)

        Dim Jac As MathNet.Numerics.LinearAlgebra.Double.DenseMatrix
        Dim Jac_1 As MathNet.Numerics.LinearAlgebra.Double.DenseMatrix
        Dim F As MathNet.Numerics.LinearAlgebra.Double.DenseMatrix
        Dim Term As MathNet.Numerics.LinearAlgebra.Double.DenseMatrix
        Dim lpX As Double()

        Dim iter As Integer = 0
        ReDim lpX(2)

        Dim myErrorX1, myErrorX2, myErrorX3 As Double

        Do
            ' Same scheme as FindRoots2 with a 3x3 Jacobian; here all three lpX slots are used.
            Jac = MathNet.Numerics.LinearAlgebra.Matrix(Of Double).Build.DenseOfArray(New Double(,) {{df10.Invoke(x), df11.Invoke(x), df12.Invoke(x)}, {df20.Invoke(x), _
                                                                                                        df21.Invoke(x), df22.Invoke(x)}, {df30.Invoke(x), df31.Invoke(x), df32.Invoke(x)}})
            F = MathNet.Numerics.LinearAlgebra.Matrix(Of Double).Build.DenseOfArray(New Double(,) {{f1.Invoke(x)}, {f2.Invoke(x)}, {f3.Invoke(x)}})

            Jac_1 = Jac.Inverse

            lpX(0) = x(0)
            lpX(1) = x(1)
            lpX(2) = x(2)

            Term = Jac_1 * F

            x(0) = lpX(0) - Term(0, 0)
            x(1) = lpX(1) - Term(1, 0)
            x(2) = lpX(2) - Term(2, 0)

            myErrorX1 = Math.Abs(lpX(0) - x(0))
            myErrorX2 = Math.Abs(lpX(1) - x(1))
            myErrorX3 = Math.Abs(lpX(2) - x(2))
            iter = iter + 1
        Loop Until (iter > maxIter Or (myErrorX1 <= tolerance And myErrorX2 <= tolerance And myErrorX3 <= tolerance))

        ' x(2) must not be below either of the other two components.
        If iter > maxIter Or x(0) > x(2) Or x(1) > x(2) Then
            Throw New MyNonConvergeException("Parallelo troppo grosso")
        ElseIf Math.Round(x(1), 5) > 1 Or Math.Round(x(0), 5) > 1 Or Math.Round(x(2), 5) > 1 Then ' le x devono essere minori di 1
            Throw New MaxACExceededException("Troppa AC")
        End If


    End Sub

    ''' <summary>
    ''' Thrown only after a solve, when the iteration cap is passed or the component ordering fails.
    ''' </summary>
    Public Class MyNonConvergeException
        Inherits Exception

        Sub New()
            MyBase.New()
        End Sub

        Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

    End Class

    Public Class MaxACExceededException
        Inherits Exception

        Sub New()
            MyBase.New()
        End Sub

        Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

    End Class

End Module
