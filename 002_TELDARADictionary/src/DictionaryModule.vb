' Loads a group subtree from a database function, packs ten checkbox flags into one integer, and
' opens a preconfigured import dialog modally.
Imports TELDARA.CoreLib
Imports TELDARA.Importer

Public Module DictionaryModule
#Region "Common methods"
    Public Function LoadNhomNguonLucTree(ID_NHOM_NL As Integer) As DataTable
        ' Rows are sorted by TREE_LEVEL first, so every shallower row precedes any deeper one;
        ' TREE_PATH orders rows within a level.
        Return Db.LoadTable("SELECT TREE_PATH,TREE_LEVEL,ID_NHOM_NL,ID_NHOM_ME,MA_NHOM_NL,TEN_NHOM_NL FROM dbo.fnNhomNguonLucTreeFull(@ID_NHOM_NL) ORDER BY TREE_LEVEL,TREE_PATH", New DbParameter() {New DbParameter("@ID_NHOM_NL", ID_NHOM_NL, False)}, False)
    End Function

    Public Function CalculateBIT_LOAI_NL(chkLA_VT As Boolean, chkLA_VTP As Boolean, chkLA_BTP As Boolean, chkLA_CTR As Boolean, chkLA_SP As Boolean, chkLA_HH As Boolean, chkLA_DV As Boolean, chkLA_TS As Boolean, chkLA_CC As Boolean, chkLA_HMCT As Boolean) As Integer
        ' Each flag adds a distinct power of two, so results span 0 to 1023 without collisions;
        ' chkLA_VT plus chkLA_SP gives 1 + 16 = 17.
        Dim bit As Integer = 0
        If chkLA_VT Then bit += 1 ' bit 0
        If chkLA_VTP Then bit += 2 ' bit 1
        If chkLA_BTP Then bit += 4 ' bit 2
        If chkLA_CTR Then bit += 8 ' bit 3
        If chkLA_SP Then bit += 16 ' bit 4
        If chkLA_HH Then bit += 32 ' bit 5
        If chkLA_DV Then bit += 64 ' bit 6
        If chkLA_TS Then bit += 128 ' bit 7
        If chkLA_CC Then bit += 256 ' bit 8
        If chkLA_HMCT Then bit += 512 ' bit 9
        Return bit
    End Function
#End Region

    Public Sub importFromExcel(TypeName As String, TableName As String, idColumn As String, uniqueColumn As String, GroupID As Integer, Optional owner As IWin32Window = Nothing)
        Dim frm As New ImportDataForm()
        frm.m_TypeName = TypeName
        frm.m_TableName = TableName
        frm.m_IdColumnName = idColumn
        frm.m_UniqueColumnName = uniqueColumn
        frm.m_TableComboLocked = True
        ' A blank or Nothing uniqueColumn (VB compares Nothing equal to "") leaves m_AddNewOption
        ' unchanged.
        If uniqueColumn <> "" Then
            frm.m_AddNewOption = True
        End If
        frm.m_DefaultValue = GroupID
        ' ShowDialog blocks until the form closes.
        frm.ShowDialog(owner)
    End Sub

End Module
