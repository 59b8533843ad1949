' Exposes the form's current unit and department IDs and copies the selected grid row's ID, code
' and name into nhanSuHoSo, so other code can read the current record.
Imports TELDARA.Report.Common
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls.FlexGrid
Imports System.ComponentModel
Imports TELDARA.Report
Imports System.Data.SqlClient

Partial Public Class DanhSachForm : Inherits CoreLib.FormBase16
#Region " Windows Form Designer generated code "

#End Region

    Public ReadOnly Property ID_DV As Int32
        Get
            Return ID_Don_Vi
        End Get
    End Property

    Public ReadOnly Property ID_BP As Int32
        Get
            Dim _ID As Int32
            ' Falls back to the current row's department only when the stored department is 0 and
            ' cDr is set; for example, ID_Bo_Phan 0 with cDr holding 5 gives 5.
            If ID_Bo_Phan = 0 AndAlso cDr IsNot Nothing Then
                _ID = ToInt32(cDr(MyNames.ID_BP))
            Else
                _ID = ID_Bo_Phan
            End If
            Return _ID
        End Get
    End Property
    Public Sub GetCurrentID_DT()
        ' Any row index below Rows.Fixed (a header row, or -1 for no selection) is treated as no
        ' selection, which clears the ID to 0 and the code and name to empty strings.
        If dgList.Row < dgList.Rows.Fixed Then
            nhanSuHoSo.ID_DT = 0
            nhanSuHoSo.MA_DT = ""
            nhanSuHoSo.TEN_DT = ""
            Return
        End If
        nhanSuHoSo.ID_DT = CInt(dgList(dgList.Row, MyNames.ID))
        nhanSuHoSo.MA_DT = CStr(dgList(dgList.Row, MyNames.Ma_NV))
        nhanSuHoSo.TEN_DT = CStr(dgList(dgList.Row, MyNames.Ho_Ten))
    End Sub

    Private Sub ResetView()
    End Sub

    Public Sub CloseTabForm()
    End Sub
End Class
