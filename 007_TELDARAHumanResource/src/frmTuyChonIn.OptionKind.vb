Partial Public Class frmTuyChonIn
   Inherits TELDARA.CoreLib.FormBase16

#Region "In Báo Cáo Mẫu"
   Public Enum TUY_CHON
       ''' <summary>
       ''' First member is zero, so an unset variable of this type reads NONE.
       ''' </summary>
       NONE
       ID_DV
       ID_BP
       ID_DT
       THONG_TIN_KHAC
   End Enum

#End Region

End Class
