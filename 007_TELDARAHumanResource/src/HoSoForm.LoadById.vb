' Loads a record's tax code and ID photo by integer ID into the form's text box and picture box,
' keeping the loaded tax code in a field, and compares a given code against the text box.
Partial Public Class HoSoForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Holds the tax code as last loaded; set to empty when the ID has no row.
    ''' </summary>
    Private MaSoThueTmp As String
#Region "C1"
    Private Sub LoadID(ID As Integer)

        Try


            bit2NhanSuAnhThe = New bit2NhanSuAnhThe()
            Dim dtTmp = bit2NhanSuAnhThe.LoadID_DT(ID)
            If dtTmp.Rows.Count > 0 Then
                ' A DBNull photo makes this cast throw; the Catch reports it after the tax code
                ' has been loaded.
                TxtMaSoThue.Text = dtTmp.Rows(0).Item("MaSoThue").ToString
                MaSoThueTmp = dtTmp.Rows(0).Item("MaSoThue").ToString
                Dim DataMemoryCard As Byte() = CType(dtTmp.Rows(0).Item("AnhThe"), Byte())
                Dim ms As New IO.MemoryStream(DataMemoryCard)
                Using img As Image = Image.FromStream(ms)
                    ' The copy lets the picture box keep a bitmap after img is disposed at End
                    ' Using.
                    PicImage2.Image = New Bitmap(img)
                End Using
                PicImage2.SizeMode = PictureBoxSizeMode.CenterImage
                PicImage2.BorderStyle = BorderStyle.Fixed3D
                ms.Dispose()
            Else
                ' Clearing all three stops a previous record's values from remaining.
                TxtMaSoThue.Text = ""
                MaSoThueTmp = ""
                PicImage2.Image = Nothing
            End If


        Catch ex As Exception
            ShowMessage(ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Returns False when trimmed text box text equals trimmed code, e.g. " 123 " and "123";
    ''' otherwise True.
    ''' </summary>
    Private Function ValidateMaSoThue(code As String) As Boolean
        ValidateMaSoThue = False
        If Trim(TxtMaSoThue.Text) = Trim(code) Then Exit Function
        ValidateMaSoThue = True
    End Function
End Class
