Imports System.Math
Imports MathNet.Numerics.LinearAlgebra
Imports MathNet.Numerics.LinearAlgebra.Double

Module NewtonSolverNLS
    ''' <summary>
    ''' Thrown by the solvers when the iteration limit is hit or the result breaks the required
    ''' ordering of components.
    ''' </summary>
    Class MyNonConvergeException
        Inherits Exception

        Public Sub New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub

    End Class
    ''' <summary>
    ''' Thrown by the solvers when any solution component, rounded to five decimals, exceeds 1.
    ''' </summary>
    Class MaxACExceededException
        Inherits Exception

        Public Sub New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub

    End Class
    ''' <summary>
    ''' Newton's method for two equations. Each pass builds the Jacobian from the df callbacks and
    ''' sets x to x minus J inverse times f. It stops when both step sizes are within tolerance, or
    ''' after maxIter+1 passes. x is both the starting guess and the result, is updated in place,
    ''' and needs at least two elements.
    ''' </summary>
    Sub FindRoots2(ByVal f1 As Func(Of Double(), Double), f2 As Func(Of Double(), Double),
                    df10 As Func(Of Double(), Double), df11 As Func(Of Double(), Double),
                    df20 As Func(Of Double(), Double), df21 As Func(Of Double(), Double),
                    ByRef x() As Double, Optional ByVal tolerance As Double = 0.0000000000001,
                                         Optional ByVal maxIter As Integer = 1000)
        Dim matrix_left_1 As DenseMatrix
        Dim matrix_left_1_inv As DenseMatrix
        Dim matrix_right_1 As DenseMatrix
        Dim matrix_right_2 As DenseMatrix
        Dim iter As Integer = 0
        Dim xcopy(2) As Double
        Dim err1, err2 As Double
        Do
            'calcola la matrice del jacobiano e invertila
            matrix_left_1 = Matrix(Of Double).Build.DenseOfArray(New Double(,) _
            {
                {df10(x), df11(x)},
                {df20(x), df21(x)}
            })
            matrix_right_1 = Matrix(Of Double).Build.DenseOfArray(New Double(,) {{f1(x)}, {f2(x)}})
            matrix_left_1_inv = matrix_left_1.Inverse

            xcopy(0) = x(0)
            xcopy(1) = x(1)

            ' Example with f1 = x0^2 - 0.25 and f2 = x1 - 0.8, starting from x = (1, 0): f =
            ' (0.75, -0.8) and J = diag(2, 1), so the step is (0.375, -0.8). x becomes (0.625,
            ' 0.8), with errors 0.375 and 0.8.
            matrix_right_2 = matrix_left_1_inv * matrix_right_1

            x(0) = xcopy(0) - matrix_right_2(0, 0)
            x(1) = xcopy(1) - matrix_right_2(1, 0)

            err1 = Abs(xcopy(0) - x(0))
            err2 = Abs(xcopy(1) - x(1))
            ' In the loop condition And binds tighter than Or, so it reads iter > maxIter Or (err1
            ' <= tolerance And err2 <= tolerance). Neither operator short-circuits.
            iter += 1

            frm_Main.pbar.Refresh()

        Loop Until iter > maxIter Or err1 <= tolerance And err2 <= tolerance

        ' A run that reached the iteration limit, or ended with x(0) above x(1), is reported as
        ' non-convergence.
        If iter > maxIter Or x(0) > x(1) Then
            Throw New MyNonConvergeException("Parallelo troppo grosso")
        End If

        ' Components are rounded to five decimals first, so 1.000004 passes but 1.00001 does not.
        If Round(x(1), 5) > 1 Or Round(x(0), 5) > 1 Then
            Throw New MaxACExceededException("Troppa AC")
        End If
    End Sub
    ''' <summary>
    ''' Same scheme for three unknowns with a 3x3 Jacobian. x needs three elements, and all three
    ''' steps must be within tolerance. The final check requires x(2) to be at least both x(0) and
    ''' x(1).
    ''' </summary>
    Sub FindRoots3(ByVal f1 As Func(Of Double(), Double), f2 As Func(Of Double(), Double), f3 As Func(Of Double(), Double),
                    df10 As Func(Of Double(), Double), df11 As Func(Of Double(), Double), df12 As Func(Of Double(), Double),
                    df20 As Func(Of Double(), Double), df21 As Func(Of Double(), Double), df22 As Func(Of Double(), Double),
                    df30 As Func(Of Double(), Double), df31 As Func(Of Double(), Double), df32 As Func(Of Double(), Double),
                    ByRef x() As Double, Optional ByVal tolerance As Double = 0.0000000000001,
                                         Optional ByVal maxIter As Integer = 1000)
        Dim matrix_left_1 As DenseMatrix
        Dim matrix_left_1_inv As DenseMatrix
        Dim matrix_right_1 As DenseMatrix
        Dim matrix_right_2 As DenseMatrix
        Dim iter As Integer = 0
        Dim xcopy(2) As Double
        Dim err1, err2, err3 As Double
        Do
            'calcola la matrice del jacobiano e invertila
            matrix_left_1 = Matrix(Of Double).Build.DenseOfArray(New Double(,) _
            {
                {df10(x), df11(x), df12(x)},
                {df20(x), df21(x), df22(x)},
                {df30(x), df31(x), df32(x)}
            })
            matrix_right_1 = Matrix(Of Double).Build.DenseOfArray(New Double(,) {{f1(x)}, {f2(x)}, {f3(x)}})
            matrix_left_1_inv = matrix_left_1.Inverse

            xcopy(0) = x(0)
            xcopy(1) = x(1)
            xcopy(2) = x(2)

            matrix_right_2 = matrix_left_1_inv * matrix_right_1

            x(0) = xcopy(0) - matrix_right_2(0, 0)
            x(1) = xcopy(1) - matrix_right_2(1, 0)
            x(2) = xcopy(2) - matrix_right_2(2, 0)

            err1 = Abs(xcopy(0) - x(0))
            err2 = Abs(xcopy(1) - x(1))
            err3 = Abs(xcopy(2) - x(2))

            iter += 1

            frm_Main.pbar.Refresh()
        Loop Until iter > maxIter Or err1 <= tolerance And err2 <= tolerance And err3 <= tolerance

        If iter > maxIter Or x(0) > x(2) Or x(1) > x(2) Then
            Throw New MyNonConvergeException("Parallelo troppo grosso")
        End If

        If Round(x(1), 5) > 1 Or Round(x(0), 5) > 1 Or Round(x(2), 5) > 1 Then
            Throw New MaxACExceededException("Troppa AC")
        End If
    End Sub
End Module
