Imports System.Data.SqlClient
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Dictionary
Imports TELDARA.CoreSystem.CommonHelper
Imports TELDARA.Extensions
Imports TELDARA.CoreLib.SessionHelper
Imports TELDARA.CoreSystem

Partial Public Class QuaTrinhDaoTaoForm
    Inherits FormBase16
#Region "   Bit"

#End Region

End Class
