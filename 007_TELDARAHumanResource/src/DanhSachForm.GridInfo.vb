' Copies the values a user has entered in the grdChung grid into the fields of mobjInfo, ready for
' whatever later reads that object. Each grid row carries a tag in its UserData, and that tag
' picks the mobjInfo field the row fills. Number rows read the NUMBER column, while date and text
' rows read the VALUE column. The method relies on mstrID, mobjInfo and grdChung, which belong to
' the rest of the partial class, and it changes only mobjInfo.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.ExcelHelper
Imports TELDARA.LogManager

Partial Public Class DanhSachForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Makes one pass over the data rows and fills mobjInfo's ID and tagged fields from them. A
    ''' field whose tag appears on no row keeps the value it had before the call.
    ''' </summary>
    Private Sub GetInfoFromGrid()
        Dim strCoot As String = ""
        Dim intRow As Integer

        ' ID is set before the loop, so it is assigned even when the grid has no data rows. CInt
        ' throws if mstrID is not a numeric string.
        mobjInfo.ID = CInt(mstrID)
        ' Starting at Rows.Fixed skips the header rows. If the grid has only fixed rows, the loop
        ' body never runs.
        For intRow = grdChung.Rows.Fixed To grdChung.Rows.Count - 1

            ' A row whose UserData is Nothing becomes "" and matches no Case, so it is skipped. If
            ' two rows carry the same tag, the later row overwrites the earlier one.
            strCoot = CStr(NVL(grdChung.Rows(intRow).UserData, ""))
            Select Case strCoot
                Case "NUM_01"
                    ' The test uses the VALUE column's display text, but the number comes from
                    ' NUMBER. If VALUE shows nothing, the field becomes 0 whatever NUMBER holds.
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        ' CInt rounds halves to the nearest even number, so 2.5 becomes 2 and 3.5
                        ' becomes 4. A NUMBER outside the Integer range throws.
                        mobjInfo.Num01 = CInt(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        mobjInfo.Num01 = 0
                    End If
                Case "NUM_02"
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        mobjInfo.Num02 = CInt(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        mobjInfo.Num02 = 0
                    End If
                Case "NUM_03"
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        mobjInfo.Num03 = CInt(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        mobjInfo.Num03 = 0
                    End If
                Case "NUM_04"
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        mobjInfo.Num04 = CInt(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        mobjInfo.Num04 = 0
                    End If
                Case "NUM_05"
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        mobjInfo.Num05 = CInt(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        mobjInfo.Num05 = 0
                    End If
                Case "NUM_06"
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        mobjInfo.Num06 = CInt(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        mobjInfo.Num06 = 0
                    End If
                Case "NUM_07"
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        mobjInfo.Num07 = CInt(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        mobjInfo.Num07 = 0
                    End If
                Case "NUM_08"
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        mobjInfo.Num08 = CInt(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        mobjInfo.Num08 = 0
                    End If
                Case "NUM_09"
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        mobjInfo.Num09 = CInt(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        mobjInfo.Num09 = 0
                    End If
                Case "NUM_10"
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        mobjInfo.Num10 = CInt(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        mobjInfo.Num10 = 0
                    End If
                Case "NUM_11"
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        mobjInfo.Num11 = CInt(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        mobjInfo.Num11 = 0
                    End If
                Case "NUM_12"
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        mobjInfo.Num12 = CInt(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        mobjInfo.Num12 = 0
                    End If
                Case "NUM_13"
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        mobjInfo.Num13 = CInt(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        mobjInfo.Num13 = 0
                    End If
                Case "CODE_01"
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        ' This row follows the numeric rule, but the result is stored as a string,
                        ' so a NUMBER of 15 is stored as "15".
                        mobjInfo.Code01 = CStr(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        ' An empty display gives the string "0", not "".
                        mobjInfo.Code01 = CStr(0)
                    End If
                Case "DATE_01"
                    ' An empty cell falls back to Date.MinValue, which is then formatted as a date
                    ' rather than left blank. ToShortDateString uses the current culture's format,
                    ' so the same date gives different text on differently configured machines.
                    mobjInfo.Date01 = CDate(NVL(grdChung.Rows(intRow)("VALUE"), Date.MinValue)).ToShortDateString()
                Case "TEXT_01"
                    ' Text rows have no display check, so the raw VALUE content is stored, or ""
                    ' when the cell is empty.
                    mobjInfo.Text01 = CStr(NVL(grdChung.Rows(intRow)("VALUE"), ""))
                Case "DATE_02"
                    mobjInfo.Date02 = CDate(NVL(grdChung.Rows(intRow)("VALUE"), Date.MinValue)).ToShortDateString()
                Case "DATE_03"
                    mobjInfo.Date03 = CDate(NVL(grdChung.Rows(intRow)("VALUE"), Date.MinValue)).ToShortDateString()
                Case "TEXT_02"
                    mobjInfo.Text02 = CStr(NVL(grdChung.Rows(intRow)("VALUE"), ""))
                Case "TEXT_03"
                    mobjInfo.Text03 = CStr(NVL(grdChung.Rows(intRow)("VALUE"), ""))
                Case "DATE_04"
                    mobjInfo.Date04 = CDate(NVL(grdChung.Rows(intRow)("VALUE"), Date.MinValue)).ToShortDateString()
                Case "DATE_05"
                    mobjInfo.Date05 = CDate(NVL(grdChung.Rows(intRow)("VALUE"), Date.MinValue)).ToShortDateString()
                Case "TEXT_04"
                    mobjInfo.Text04 = CStr(NVL(grdChung.Rows(intRow)("VALUE"), ""))
                ' NUM_14 to NUM_16 follow the same rule as NUM_01. Each row is matched by its tag
                ' string, so the order of the Case branches does not affect the result.
                Case "NUM_14"
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        mobjInfo.Num14 = CInt(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        mobjInfo.Num14 = 0
                    End If
                Case "NUM_15"
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        mobjInfo.Num15 = CInt(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        mobjInfo.Num15 = 0
                    End If
                Case "NUM_16"
                    If grdChung.GetDataDisplay(intRow, "VALUE") <> "" Then
                        mobjInfo.Num16 = CInt(NVL(grdChung.Rows(intRow)("NUMBER"), 0))
                    Else
                        mobjInfo.Num16 = 0
                    End If
                ' TEXT_05 and TEXT_06 are the last tags handled. Any other tag is ignored.
                Case "TEXT_05"
                    mobjInfo.Text05 = CStr(NVL(grdChung.Rows(intRow)("VALUE"), ""))
                Case "TEXT_06"
                    mobjInfo.Text06 = CStr(NVL(grdChung.Rows(intRow)("VALUE"), ""))
            End Select

        Next
    End Sub

End Class
