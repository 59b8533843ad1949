' Turns a raw salary-history DataTable into a display table with a fixed set of captioned columns.
' GetSalChangeSchema copies each source row in order, turning IsActive into an Active or Inactive
' label. Empty strings and zero numbers become DBNull, so they appear blank like missing values.
' The source table must contain every column that is read below, IsActive included, or the column
' lookup throws.
Partial Public Class QuaTrinhLuongForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Returns Nothing, not an empty table, when the input is null or has no rows, so callers must
    ''' check for Nothing before binding the result.
    ''' </summary>
    Private Function GetSalChangeSchema(ByVal dt As DataTable) As DataTable
        If dt Is Nothing Then
            Return Nothing
        End If
        If dt.Rows.Count <= 0 Then
            Return Nothing
        End If

        Dim valueTable As New DataTable("GetSalChangeSchemaTableValue")

        With valueTable
            ' The order of this array is the column order of the result, and the captions give
            ' readable labels to consumers that show them.
            .Columns.AddRange(New DataColumn() _
                              {
                                  New DataColumn("FromDate", GetType(System.DateTime)) With {.Caption = "From date"},
                                  New DataColumn("StatusName", GetType(System.String)) With {.Caption = "Status"},
                                  New DataColumn("DecisionNo", GetType(System.String)) With {.Caption = "Decision no."},
                                  New DataColumn("SalaryGradeNo", GetType(System.String)) With {.Caption = "Salary grade"},
                                  New DataColumn("SalaryLevel", GetType(System.Int32)) With {.Caption = "Level"},
                                  New DataColumn("SalaryScaleNo", GetType(System.String)) With {.Caption = "Salary scale"},
                                  New DataColumn("Note", GetType(System.String)) With {.Caption = "Note"},
                                  New DataColumn("ToDate", GetType(System.DateTime)) With {.Caption = "To date"},
                                  New DataColumn("ID", GetType(System.Int32)) With {.Caption = "ID"},
                                  New DataColumn("EmployeeID", GetType(System.Int32)) With {.Caption = "Employee"},
                                  New DataColumn("SalaryID", GetType(System.Int32)) With {.Caption = "Salary"},
                                  New DataColumn("Coefficient", GetType(System.Decimal)) With {.Caption = "Coefficient"},
                                  New DataColumn("Amount", GetType(System.Decimal)) With {.Caption = "Amount"},
                                  New DataColumn("CurrencyNo", GetType(System.String)) With {.Caption = "Currency"}
                              })

            For Each item As DataRow In dt.Rows
                Dim newrow As DataRow

                newrow = .NewRow

                newrow("FromDate") = IIf(Not IsDBNull(item("FromDate")), item("FromDate"), DBNull.Value)
                ' IsActive True gives "Active" and False gives "Inactive"; unlike the other fields
                ' it has no DBNull check.
                newrow("StatusName") = IIf(Not CBool(item("IsActive")), "Inactive", "Active")
                ' AndAlso keeps the text comparison from running on DBNull, so a null or empty
                ' decision number both end up as DBNull.
                newrow("DecisionNo") = IIf(Not IsDBNull(item("DecisionNo")) AndAlso item("DecisionNo") <> "", item("DecisionNo"), DBNull.Value)
                newrow("SalaryGradeNo") = IIf(Not IsDBNull(item("SalaryGradeNo")) AndAlso item("SalaryGradeNo") <> "", item("SalaryGradeNo"), DBNull.Value)
                ' A level of 0 is stored as DBNull like a missing one, while a level of 3 is
                ' copied as 3.
                newrow("SalaryLevel") = IIf(Not IsDBNull(item("SalaryLevel")) AndAlso item("SalaryLevel") <> 0, item("SalaryLevel"), DBNull.Value)
                newrow("SalaryScaleNo") = IIf(Not IsDBNull(item("SalaryScaleNo")) AndAlso item("SalaryScaleNo") <> "", item("SalaryScaleNo"), DBNull.Value)
                newrow("Note") = IIf(Not IsDBNull(item("Note")) AndAlso item("Note") <> "", item("Note"), DBNull.Value)
                newrow("ToDate") = IIf(Not IsDBNull(item("ToDate")), item("ToDate"), DBNull.Value)
                ' Zero identifiers are treated as absent, so a source ID of 0 yields DBNull here
                ' and in the two ID columns below.
                newrow("ID") = IIf(Not IsDBNull(item("ID")) AndAlso item("ID") <> 0, item("ID"), DBNull.Value)
                newrow("EmployeeID") = IIf(Not IsDBNull(item("EmployeeID")) AndAlso item("EmployeeID") <> 0, item("EmployeeID"), DBNull.Value)
                newrow("SalaryID") = IIf(Not IsDBNull(item("SalaryID")) AndAlso item("SalaryID") <> 0, item("SalaryID"), DBNull.Value)
                ' Zero coefficients and amounts become blank, so an amount of 0 shows empty while
                ' 2.34 is kept.
                newrow("Coefficient") = IIf(Not IsDBNull(item("Coefficient")) AndAlso item("Coefficient") <> 0, item("Coefficient"), DBNull.Value)
                newrow("Amount") = IIf(Not IsDBNull(item("Amount")) AndAlso item("Amount") <> 0, item("Amount"), DBNull.Value)
                newrow("CurrencyNo") = IIf(Not IsDBNull(item("CurrencyNo")) AndAlso item("CurrencyNo") <> "", item("CurrencyNo"), DBNull.Value)

                ' Exactly one output row is added per source row, in the source order.
                valueTable.Rows.Add(newrow)
            Next

        End With

        ' Assigning to the function name sets the return value to the filled table.
        GetSalChangeSchema = valueTable

    End Function

End Class
