Namespace Common
    ''' <summary>
    ''' Names of the HR tables that forms read through TELDARA.HumanResource.Common (frmCTRI).
    ''' </summary>
    Public Module HrmCommon
        Public Const gc_table_hr_chinh_tri As String = "bit1TrDoChinhTri"
    End Module
End Namespace
