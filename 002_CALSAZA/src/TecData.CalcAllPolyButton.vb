' Wires the cmd_calcAllPoly button on the TecData form so that each click calls CalcAllPoly once,
' with no arguments.
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Imports CALSAZA.SharedClass
Imports CALSAZA.ConfigClass
Imports CALSAZA.frmAttesa

Imports MathNet.Numerics

Partial Public Class TecData
	Inherits Form

	'##########################
	'### Chiamata CalcAllPoly
	'##########################
	Private Sub cmd_calcAllPoly_Click(sender As Object, e As EventArgs) Handles cmd_calcAllPoly.Click

		' Sender and event arguments are not passed on, so the call does the same thing whatever
		' raised the click.
		CalcAllPoly()

	End Sub




End Class
