' Adds two integer properties to this form class, which derives from FormBase16.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Extensions
Imports TELDARA.Dictionary
Imports System.ComponentModel
Imports TELDARA.CoreSystem

Partial Public Class QuaTrinhKyLuatForm
	Inherits FormBase16

	Public Property ID_DV As Integer
	''' <summary>
	''' Read-only auto-property, so only this class's constructors can assign it.
	''' </summary>
	Public ReadOnly Property ID_BP As Integer

End Class
