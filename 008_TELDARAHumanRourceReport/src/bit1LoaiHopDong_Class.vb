' Holds one record made of an integer key and two text fields, and passes these fields as
' parameters to Db calls that run the DM("...") statements. Load and ImportFromDR fill the three
' fields, Insert and Update send them, and Delete, Exist and ExistExID work from the key. Any
' method with an optional ID uses that ID when it is above zero and otherwise falls back to the
' current pID_HDONG, so set that property or pass an ID first. Every method logs and alerts on
' failure; Insert, Update and Delete also rethrow, while the others swallow the error.
Imports System.Drawing
Imports System.Windows.Forms
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Public Class bit1LoaiHopDong_Class
#Region "Structure"
    ''' <summary>
    ''' Backing fields for the three public properties; the constructor without arguments and
    ''' ResetValue both set them to 0, "" and "".
    ''' </summary>
    Private pprID_HDONG As Integer
    Private pprMA_HDONG As String
    Private pprTEN_HDONG As String
#End Region
#Region "Contructor"
    Public Sub New()
        pprID_HDONG=0
        pprMA_HDONG=""
        pprTEN_HDONG=""
    End Sub
    Public Sub New(ByVal ID_HDONG As Integer, ByVal MA_HDONG As String, ByVal TEN_HDONG As String)
        pprID_HDONG=ID_HDONG
        pprMA_HDONG=MA_HDONG
        pprTEN_HDONG=TEN_HDONG
    End Sub
#End Region
#Region "Properties"
    Public Property pID_HDONG() As Integer
        Get
            Return pprID_HDONG
        End Get
        Set(ByVal Value As Integer)
            pprID_HDONG=Value
        End Set
    End Property
    Public Property pMA_HDONG() As String
        Get
            Return pprMA_HDONG
        End Get
        Set(ByVal Value As String)
            pprMA_HDONG=Value
        End Set
    End Property
    Public Property pTEN_HDONG() As String
        Get
            Return pprTEN_HDONG
        End Get
        Set(ByVal Value As String)
            pprTEN_HDONG=Value
        End Set
    End Property
#End Region
#Region "Methods"
    Public Sub Load(Optional ByVal ID_HDONG As Integer=0)
        Dim oDT As DataTable
        Dim strSQL As String=DM("SELECT")
        Try
            Dim arrParam(0) As DbParameter
            ' The ID is chosen here: Load(5) sends 5, while Load() or Load(-3) with pID_HDONG = 7
            ' sends 7, because only a value above zero overrides the property.
            arrParam(0)=New DbParameter(c_P_ID_HDONG,IIf(ID_HDONG>0,ID_HDONG, pID_HDONG), False)
            oDT=Db.LoadTable(strSQL, arrParam, False)
            ' Only the first row is read; with no rows the fields are cleared, so an unknown ID
            ' leaves no values from an earlier record.
            If oDT.Rows.Count>0 Then
                ImportFromDR(oDT.Rows(0))
            Else
                ResetValue()
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    Public Function LoadTable() As DataTable
        Dim strSQL As String
        Dim oDT As DataTable=Nothing
        strSQL=DM("SELECT")
        Try
            ' If this throws, oDT stays Nothing and that is what the caller receives, so check for
            ' Nothing before using the table.
            oDT=Db.LoadTable(strSQL, False)
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return oDT
    End Function
    Public Function Insert() As Integer
        Dim ret As Integer
        Dim strSQL As String
        ret=0
        strSQL=DM("INSERT")
        Try
            Dim arrParam(1) As DbParameter
            arrParam(0)=New DbParameter(c_P_MA_HDONG, pMA_HDONG, False)
            arrParam(1)=New DbParameter(c_P_TEN_HDONG, pTEN_HDONG, False)
            ' Only the two text fields are sent; ret holds whatever Db.Execute returns and is the
            ' value returned to the caller.
            ret=Db.Execute(strSQL, arrParam, False)
            ' This must run after Execute, because it replaces pID_HDONG with the scalar from
            ' DM("RETURN_IDENT"); a Nothing result becomes 0 through CInt.
            pID_HDONG=CInt(Db.ExecuteScalar(DM("RETURN_IDENT"), False))
            LogHelper.SaveToDB(21, "ID_HDONG:" & pID_HDONG.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            ' Callers receive a plain Exception that carries only the message text, after the
            ' alert has already been shown.
            Throw New Exception(ex.Message)
        End Try
        Return ret
    End Function
    Public Function Update() As Integer
        Dim ret As Integer
        Dim strSQL As String
        ret=0
        strSQL=DM("UPDATE")
        Try
            Dim arrParam(2) As DbParameter
            ' Update takes no ID argument, so pID_HDONG must already hold the target key, for
            ' example from Load or Insert.
            arrParam(0)=New DbParameter(c_P_ID_HDONG, pID_HDONG, False)
            arrParam(1)=New DbParameter(c_P_MA_HDONG, pMA_HDONG, False)
            arrParam(2)=New DbParameter(c_P_TEN_HDONG, pTEN_HDONG, False)
            ret=Db.Execute(strSQL, arrParam, False)
            LogHelper.SaveToDB(31, "ID_HDONG:" & pID_HDONG.ToString(), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return ret
    End Function
    Public Function Delete(Optional ByVal ID_HDONG As Integer=0) As Integer
        Dim ret As Integer=0
        Dim strSQL As String
        strSQL=DM("DELETE")
        Try
            Dim arrParam(0) As DbParameter
            arrParam(0)=New DbParameter(c_P_ID_HDONG,IIf(ID_HDONG>0,ID_HDONG, pID_HDONG), False)
            ret=Db.Execute(strSQL, arrParam, False)
            ' The log entry repeats the same ID choice as the parameter, so it records the key
            ' that was actually sent.
            LogHelper.SaveToDB(40, "ID_HDONG:" & CStr(IIf(ID_HDONG>0,ID_HDONG, pID_HDONG)), "", "", "", "")
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            Throw New Exception(ex.Message)
        End Try
        Return ret
    End Function
    Public Function Exist(Optional ByVal ID_HDONG As Integer=0) As Boolean
        Dim strSQL As String=DM("SELECT_BY_PK")
        Try
            Dim arrParam(0) As DbParameter
            arrParam(0)=New DbParameter(c_P_ID_HDONG,IIf(ID_HDONG>0,ID_HDONG, pID_HDONG), False)
            ' The method returns True only when the scalar is above zero; a Nothing result gives
            ' CInt 0 and so False, and any exception also ends in False. A False result cannot
            ' tell an error apart from a missing record.
            If CInt(Db.ExecuteScalar(strSQL, arrParam, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    Public Function ExistExID(Optional ByVal ID_HDONG As Integer=0 ,Optional ByVal ExID_HDONG As Integer=0) As Boolean
        Dim strSQL As String=DM("SELECT_EXIST")
        Try
            Dim arrParam(1) As DbParameter
            arrParam(0)=New DbParameter(c_P_ID_HDONG,IIf(ID_HDONG>0,ID_HDONG, pID_HDONG), False)
            ' Both parameters fall back to pID_HDONG; with no arguments and pID_HDONG = 4, the
            ' values 4 and 4 are sent.
            arrParam(1)=New DbParameter("@ExID_HDONG",IIf(ExID_HDONG>0,ExID_HDONG, pID_HDONG), False)
            If CInt(Db.ExecuteScalar(strSQL, arrParam, False)) > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Each DBNull column becomes 0 or "". If reading a column throws, the fields assigned before
    ''' it keep their new values and the rest keep their old ones.
    ''' </summary>
    Public Sub ImportFromDR(ByVal drbit1LoaiHopDong As DataRow)
        Try
            If Not IsDBNull(drbit1LoaiHopDong(c_ID_HDONG)) Then
                pID_HDONG=CInt(drbit1LoaiHopDong(c_ID_HDONG))
            Else
                pID_HDONG=0
            End If
            If Not IsDBNull(drbit1LoaiHopDong(c_MA_HDONG)) Then
                pMA_HDONG=CStr(drbit1LoaiHopDong(c_MA_HDONG))
            Else
                pMA_HDONG=""
            End If
            If Not IsDBNull(drbit1LoaiHopDong(c_TEN_HDONG)) Then
                pTEN_HDONG=CStr(drbit1LoaiHopDong(c_TEN_HDONG))
            Else
                pTEN_HDONG=""
            End If
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
    Public Sub ResetValue()
        Try
            pID_HDONG=0
            pMA_HDONG=""
            pTEN_HDONG=""
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
#End Region
End Class
