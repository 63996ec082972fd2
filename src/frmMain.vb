Option Strict On
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

#Region "windows"

#End Region

#Region " Windows Form Designer generated code "

#End Region

	Private Const BUTTONSNUM As Integer = 8
	'private control defined arrays and variables:
	''' <summary>
	''' Index of a ListView column; its starting value 0 is the first column.
	''' </summary>
	Private sortColumn As Integer
End Class
