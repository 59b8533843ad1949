Option Strict Off
Option Explicit On

Imports TELDARA.CoreLib

Partial Public Class QuaTrinhKhamSucKhoeForm
	Inherits FormBase16

End Class
