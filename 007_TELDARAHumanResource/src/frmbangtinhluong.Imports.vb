#Region "imports"
Imports System.ComponentModel.Design
Imports TELDARA.CoreLib
Imports TELDARA.ExcelHelper
Imports TELDARA.Controls
Imports TELDARA.Extensions
#End Region

Partial Public Class frmbangtinhluong
End Class
