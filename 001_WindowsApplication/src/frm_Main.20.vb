Option Explicit On

Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting
Imports MathNet.Numerics.Interpolation
Imports System.Management

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

End Class
