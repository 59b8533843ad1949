' A drop-down list of reporting periods (KyBaoCao) that shows each period's name, start date and
' end date. The read-only properties return fields of the selected row through GetValue, falling
' back to 0 or an empty string. LoadDataSource binds the list and formats the two date columns. It
' then calls ActionSelectedValueChanged, which copies the selected row's linked field into any
' attached link controls.
Imports TELDARA.Controls.ControlExtentions
Imports System.Reflection
Imports System.ComponentModel
Imports TELDARA.LogManager
Imports TELDARA.CoreSystem
Imports TELDARA.CoreLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class KyBaoCaoComboList
    Inherits Controls.ComboListControl

    Public Sub New()
        ' ActionSelectedValueChanged reads LinkField, so by default the linked control receives
        ' the period name.
        LinkField = "TEN_KBC"
    End Sub
    <Browsable(False)>
    Public ReadOnly Property ID_KBC As Integer
        Get
            Return GetValue("ID_KBC", 0)
        End Get
    End Property
    <Browsable(False)>
    Public ReadOnly Property MA_KBC As String
        Get
            Return GetValue("MA_KBC", "")
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property TEN_KBC As String
        Get
            Return GetValue("TEN_KBC", "")
        End Get
    End Property
    Private m_TU_NGAY As Date = Nothing
    <Browsable(False)>
    Public Property TU_NGAY As Date
        Get
            Return m_TU_NGAY
        End Get
        Set(value As Date)
            m_TU_NGAY = value
        End Set
    End Property
    Private m_DisplayColumns As String
    <Browsable(False)>
    Public Property DisplayColumns As String
        Get
            If (String.IsNullOrEmpty(m_DisplayColumns)) Then
                ' The spec is filled in lazily as "column:caption" pairs separated by semicolons,
                ' so assigning Nothing or "" brings back this default.
                m_DisplayColumns = "TEN_KBC:Kỳ báo cáo;TU_NGAY:Từ ngày;DEN_NGAY:Đến ngày"
            End If
            Return m_DisplayColumns
        End Get
        Set(value As String)
            m_DisplayColumns = value
        End Set
    End Property
    Public Sub LoadDataSource()
        Try
            IsBusy = True
            Me.Cursor = Cursors.WaitCursor
            Global.TELDARA.Controls.ControlExtentions.SetupDataSource(Me, KyBaoCao.DataSource, "TEN_KBC:Kỳ báo cáo;TU_NGAY: Từ ngày; DEN_NGAY: Đến ngày", "ID_KBC")
            Me.Columns("TU_NGAY").NumberFormat = "d"
            Me.Columns("DEN_NGAY").NumberFormat = "d"
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        Finally
            Me.Cursor = Cursors.Default
            IsBusy = False
        End Try
        ' This call sits outside the Try, so linked controls are refreshed even if loading failed.
        ActionSelectedValueChanged()
    End Sub
    Public Overrides Sub ActionSelectedValueChanged()
        MyBase.ActionSelectedValueChanged()

        If LinkControl IsNot Nothing Then
            ' This falls back to an empty string when the selected row has no value for LinkField.
            LinkControlValue = GetValue(LinkField, "")
        End If
        If LinkControl2 IsNot Nothing Then
            LinkControl2Value = GetValue(LinkField2, "")
        End If
    End Sub
End Class
