Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Partial Public Class QuanHeMoRong2Form
    Inherits FormBase16

#Region "Member"







#End Region

#Region "Designer"


#End Region

End Class
