Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary
Imports TELDARA.Extensions
Imports TELDARA.ReportEngine
Imports TELDARA.Controls
Imports TELDARA.ExcelHelper
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Button
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid

Partial Public Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16


End Class
