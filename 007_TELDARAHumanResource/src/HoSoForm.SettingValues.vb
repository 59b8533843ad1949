' Copies the current values of twenty-seven setting input controls on the form back into a
' settings table held in memory. Setting_Get works on the first table of the shared _DataSet, and
' calls Setting_Load(False) first when that data set is missing or has no tables. Each row is
' matched to a control by comparing its SettingName text with the control's Name. The matching
' control's Value is then written into that row's SettingValue column.
Imports System.Runtime.CompilerServices

Imports TELDARA.CoreLib

Partial Public Class HoSoForm
    Inherits FormBase16
    ''' <summary>
    ''' Settings store shared across this partial class; Setting_Get only edits its first table in
    ''' memory and saves nothing itself.
    ''' </summary>
    Private _DataSet As DataSet
    ''' <summary>
    ''' The NoInlining attribute keeps the JIT from inlining this method. Rows whose SettingName
    ''' matches no control are left untouched, and a control with no matching row is never written.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)> Public Sub Setting_Get()
        Dim _LastRecord As Integer
        Dim i As Integer
        Dim _Value As String
        ' Loading is tried only when there is no data set or it holds no tables; an existing
        ' table, even one with zero rows, is reused as it is.
        If _DataSet Is Nothing OrElse Not _DataSet.Tables.Count > 0 Then
            Setting_Load(False)
        End If
        ' Table 0 must exist at this point. An empty table gives -1, so the loop runs zero times;
        ' with 3 rows the value is 2 and i visits 0, 1 and 2.
        _LastRecord = _DataSet.Tables(0).Rows.Count - 1
        For i = 0 To _LastRecord
            ' ToString turns the cell into text so it can be compared with the control names
            ' below.
            _Value = _DataSet.Tables(0).Rows(i).Item("SettingName").ToString
            ' Select Case stops at the first Case whose control Name equals the text, so at most
            ' one control's value is written to each row.
            Select Case _Value
                Case SettingInput01.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput01.Value
                Case SettingInput02.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput02.Value
                Case SettingInput03.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput03.Value
                Case SettingInput04.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput04.Value
                Case SettingInput05.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput05.Value
                Case SettingInput06.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput06.Value
                Case SettingInput07.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput07.Value
                Case SettingInput08.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput08.Value
                Case SettingInput09.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput09.Value
                Case SettingInput10.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput10.Value
                Case SettingInput11.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput11.Value
                Case SettingInput12.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput12.Value
                Case SettingInput13.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput13.Value
                Case SettingInput14.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput14.Value
                Case SettingInput15.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput15.Value
                Case SettingInput16.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput16.Value
                Case SettingInput17.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput17.Value
                Case SettingInput18.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput18.Value
                Case SettingInput19.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput19.Value
                Case SettingInput20.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput20.Value
                Case SettingInput21.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput21.Value
                Case SettingInput22.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput22.Value
                Case SettingInput23.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput23.Value
                Case SettingInput24.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput24.Value
                Case SettingInput25.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput25.Value
                Case SettingInput26.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput26.Value
                ' This is the last control handled; a new setting control needs its own Case here,
                ' or its value is never copied into the table.
                Case SettingInput27.Name
                    _DataSet.Tables(0).Rows(i).Item("SettingValue") = SettingInput27.Value
            End Select
        Next
    End Sub
End Class
