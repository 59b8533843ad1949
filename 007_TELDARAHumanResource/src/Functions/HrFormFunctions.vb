''' <summary>
''' Helpers that several of the part's forms call unqualified and that no library holds under
''' these names. Kept in the part's own namespace, so they are found before the libraries'
''' helpers of the same name.
''' </summary>
Friend Module HrFormFunctions
    ''' <summary>The value, or defaultValue when it is Nothing or DBNull.</summary>
    Friend Function IsNull(ByVal value As Object, ByVal defaultValue As Object) As Object
        If value Is Nothing OrElse IsDBNull(value) Then Return defaultValue
        Return value
    End Function

    ''' <summary>The signed-in user's department, the one the history forms open on.</summary>
    Friend Function GetDefaultID_BP() As Integer
        Return SessionHelper.ID_BP
    End Function

    ''' <summary>The value as text; "" for Nothing or DBNull.</summary>
    Friend Function CStrSafe(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value)
    End Function

    ''' <summary>The value as a whole number, or defaultValue when it is empty or not a number.</summary>
    Friend Function CIntDef(ByVal value As Object, ByVal defaultValue As Integer) As Integer
        If value Is Nothing OrElse IsDBNull(value) OrElse Not IsNumeric(value) Then Return defaultValue
        Return CInt(value)
    End Function

    ''' <summary>The signed-in user's unit.</summary>
    Friend Function GetID_DonViMacDinh() As Integer
        Return SessionHelper.ID_DV
    End Function

    ''' <summary>The user's kind as the history forms test it: 64 for an administrator, else 0.</summary>
    Friend Function GetLoaiNguoiDung() As Integer
        Return If(SessionHelper.IsAdmin, 64, 0)
    End Function

    ''' <summary>The user's rights as the history forms test them: 64 for an administrator, else 0.</summary>
    Friend Function GetQuyenNguoiDung() As Integer
        Return If(SessionHelper.IsAdmin, 64, 0)
    End Function

    ''' <summary>Sizes a list's columns to their contents the first time it is shown (marked in its Tag).</summary>
    Friend Sub InitGrid(ByVal grid As TELDARA.Controls.GridControl, ByVal columns As String)
        grid.AutoSizeColumns(If(columns = "", Nothing, columns), AutoSizeModeEnum.AllCells)
        grid.Tag = columns
    End Sub
End Module
