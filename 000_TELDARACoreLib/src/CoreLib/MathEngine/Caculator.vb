Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace CoreLib.MathEngine

    Public Enum ParaType As Integer
        ParaVariable = 0
    End Enum

    ''' <summary>One variable of a formula and the value it takes.</summary>
    Public Class ParaSymbol
        Public m_name As String
        Public m_value As Double
        Public m_type As ParaType = ParaType.ParaVariable
    End Class

    ''' <summary>
    ''' Evaluates a formula (StrEquation) such as "LUONG_CB * HE_SO / 26 + [PC]": Parse finds its
    ''' variables (names, or names in brackets; names followed by "(" are functions), GetPara lists
    ''' them, the caller gives their values in Listparams, Caculate computes the result with
    ''' + - * / %, comparisons, AND/OR/NOT and IIF.
    ''' </summary>
    Public Class Caculator

        Private Shared ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {"AND", "OR", "NOT", "IIF", "TRUE", "FALSE", "LIKE", "IN", "IS", "NULL"}
        Private Shared ReadOnly Names As New Regex("\[([^\]]+)\]|(?<![\w.])([A-Za-z_\p{L}][\w]*)(?!\s*\()")

        Public Property StrEquation As String = ""
        Public Property Listparams As ArrayList = New ArrayList()
        Private m_Params As New ArrayList()

        Public Sub Parse()
            m_Params = New ArrayList()
            Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For Each m As Match In Names.Matches(If(StrEquation, ""))
                Dim name As String = If(m.Groups(1).Success, m.Groups(1).Value, m.Groups(2).Value)
                If Keywords.Contains(name) OrElse Not seen.Add(name) Then Continue For
                m_Params.Add(New ParaSymbol With {.m_name = name})
            Next
        End Sub

        Public Function GetPara() As ArrayList
            Return m_Params
        End Function

        ''' <summary>Makes the values given in Listparams the ones used by Caculate.</summary>
        Public Sub Init()
            If Listparams IsNot Nothing AndAlso Listparams.Count > 0 Then m_Params = Listparams
        End Sub

        Public Function Caculate() As Object
            Dim values As New Dictionary(Of String, Double)(StringComparer.OrdinalIgnoreCase)
            For Each p As ParaSymbol In m_Params
                values(p.m_name) = p.m_value
            Next
            Dim expr As String = Names.Replace(If(StrEquation, ""),
                Function(m As Match)
                    Dim name As String = If(m.Groups(1).Success, m.Groups(1).Value, m.Groups(2).Value)
                    Dim v As Double
                    If Not values.TryGetValue(name, v) Then Return m.Value
                    Return "(" & v.ToString("R", CultureInfo.InvariantCulture) & ")"
                End Function)
            Using t As New DataTable()
                Return t.Compute(expr, "")
            End Using
        End Function

    End Class

End Namespace
