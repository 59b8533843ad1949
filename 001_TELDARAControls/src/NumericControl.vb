' Exposes the control's value as a Double, committing typed text first at run time.
Option Strict On
Option Explicit On

Imports C1.Win.C1Input

Public Class NumericControl

	<System.ComponentModel.Browsable(False)>
	Public Property Data() As Double
		Get
			If Not Me.DesignMode Then
				If Me.Text <> "" Then Me.UpdateValueWithCurrentText()
			End If

			If Me.ValueIsDbNull OrElse IsDBNull(Me.Value) Then
				' Reading Data writes zero back here, so a null value stays replaced.
				Me.Value = 0

			End If
			Return CDbl(Me.Value)

		End Get
		Set(ByVal Value As Double)
			Me.Value = Value
		End Set
	End Property

End Class
