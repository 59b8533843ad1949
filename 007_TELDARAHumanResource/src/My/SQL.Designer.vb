Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  Strongly typed access to SQL.resx. Images are not shipped: their properties return Nothing.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module SQL

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TELDARA.HumanResource.SQL", GetType(SQL).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Col_ID_BANG_CONG() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Col_ID_BANG_CONG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Col_MA_BANG_CONG() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Col_MA_BANG_CONG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Col_TEN_BANG_CONG() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Col_TEN_BANG_CONG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Col_DIEN_GIAI() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Col_DIEN_GIAI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Col_ID_DV() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Col_ID_DV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Col_ID_BP() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Col_ID_BP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Col_NAM() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Col_NAM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Col_THANG() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Col_THANG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Col_TU_NGAY() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Col_TU_NGAY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Col_DEN_NGAY() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Col_DEN_NGAY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Col_ID_LOAI_CONG() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Col_ID_LOAI_CONG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Col_CONG_CHUAN() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Col_CONG_CHUAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Col_NGAY_TAO() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Col_NGAY_TAO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Col_NGAY_SUA() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Col_NGAY_SUA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Col_UserId() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Col_UserId", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Load() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Load", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_LoadTable() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_LoadTable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Insert() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Insert", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Update() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Update", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Delete() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Delete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Exist() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Exist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_ExistExID() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_ExistExID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Log_Insert() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Log_Insert", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Log_Update() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Log_Update", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bit2NhanSuBangCong_Log_Delete() As String
            Get
                Return ResourceManager.GetString("bit2NhanSuBangCong_Log_Delete", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
