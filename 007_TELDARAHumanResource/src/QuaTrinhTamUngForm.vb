' Declares the fields of a partial form class and its constructor, which sets edit mode to 0,
' clears the string field, resets the flag and numeric value, and creates the ThongTinNhanSuClass
' object before InitializeComponent builds the controls.
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Report.Common
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports TELDARA.ExcelHelper
Imports TELDARA.Extensions

Imports TELDARA.CoreSystem.SystemVariables
Imports TELDARA.CoreSystem.SystemFunctions

'----------------------------------------------------------------------
' PartialClass
'------------------
Partial Public Class QuaTrinhTamUngForm
    'Field List:
    Private m_ThongTinNhanSu As ThongTinNhanSuClass
    Public lstTU As bit2QTrTamUng
    Public bit2NhanSuDanhSach As bit2NhanSuHoSo

    'Number List:
    Public m_ID_BP, m_ID_DT, fLAN, fEDIT_MODE As Integer
    Public flag As Boolean = False
    Public fstr As String
    'String List:
    Private m_strTemp As String
    Private m_dtTable As DataTable

    'Variant List:
    Private m_blnFlag As Boolean = False
    Private m_blnUnused As Boolean = False 'ko dung bien nay

    Private m_dblValue As Double = 0

    'Form Procedure
    Public Sub New()
        ' These assignments run before InitializeComponent, so any code it triggers already sees
        ' the fields set.
        fEDIT_MODE = 0

        fstr = ""

        m_ThongTinNhanSu = New ThongTinNhanSuClass()

        m_blnUnused = False
        m_dblValue = 0.0

        InitializeComponent()
    End Sub

End Class
'----------------------------------------------------------------------
