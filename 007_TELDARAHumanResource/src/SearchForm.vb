' Holds the state of a partial Windows Forms search form deriving from FormBase16: a designer
' component container, a button image list and private search fields.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem

Partial Public Class SearchForm
    Inherits FormBase16

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods handle this list's events through Handles clauses.
    ''' </summary>
    Friend WithEvents imlButtonFace1 As System.Windows.Forms.ImageList

#Region "Khai Báo Biến"

    ''' <summary>
    ''' Starts False until assigned, since Boolean fields default to False.
    ''' </summary>
    Private m_is_Pause_Search As Boolean
    Public fTen_DT As String
    'datable chứa trường nhập để tìm kiếm
    Private dtSearchOption As System.Data.DataTable
    Private m_Operators As bit9Operators
    Private strCNCM_Name As String
    Private strCTM_Name As String
    Private _StrSbQuery As String
    Private _Sort_Search_Col As String
    Private _strDieuKien As String
    Private dtColumns As System.Data.DataTable

#End Region

End Class
