Option Explicit On
Imports System.Windows.Forms.DataVisualization.Charting

Public Class mychart
    Inherits Chart

    'Shallow Copy
    Public Function ShallowCopy() As mychart
        ' MemberwiseClone copies fields as they are, so reference-type fields of the copy point to
        ' the same objects as the original.
        Return DirectCast(Me.MemberwiseClone(), mychart)
    End Function

    Public Function DeepCopy() As mychart

        Return DirectCast(Me.MemberwiseClone(), mychart)

    End Function

End Class
