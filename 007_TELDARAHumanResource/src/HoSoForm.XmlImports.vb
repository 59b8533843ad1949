Imports TELDARA.Common
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports C1.Win.C1FlexGrid
Imports TELDARA.LogManager
Imports <xmlns:ns="http://www.vendor.example/schemas/DictionarySchema.xsd">
Imports C1.C1Excel
Imports C1.Win.C1Report
Partial Public Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

End Class
