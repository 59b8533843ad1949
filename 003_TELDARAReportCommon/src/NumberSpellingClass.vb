' Turns numbers into Vietnamese words: SpellMoney reads an amount as đồng and xu, SpellMoneyUSD as
' đô la Mỹ and sen, and SpellNumber as a plain number with a "phẩy" fraction. Each public method
' converts its input to text, strips and remembers a minus sign, splits at the currency decimal
' separator and removes group separators from the integer part. The integer part goes to
' NumberToWord, which reads it in three-digit groups. Fractions go to DigitToWord digit by digit,
' except USD cents, which NumberToWord reads as a two-digit number. The class has no fields, so
' calls share no state; every method catches its own exceptions, logs them, shows the message
' through ThongBao and returns an empty string.
Imports System.Drawing
Imports System.Windows.Forms
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.Dialogs

Public Class NumberSpellingClass

#Region "ĐỌC SỐ TIỀN THÀNH CHỮ"

    ''' <summary>
    ''' Returns an empty string for Nothing or non-numeric input. With "." as decimal and "," as
    ''' group separator, "1,234.5" becomes "Một nghìn hai trăm ba mươi bốn đồng và năm xu". The
    ''' integer part always ends in " đồng", and a zero or empty one reads "Không đồng".
    ''' </summary>
    Public Function SpellMoney(ByVal Amount) As String
        If Amount Is Nothing Then
            Return String.Empty
        ElseIf Not IsNumeric(Amount) Then
            Return String.Empty
        End If
        ' From here Amount is handled as text, so the split and checks below work on its string
        ' form, not its numeric value.
        Amount = Amount.ToString
        If Amount = "" Then Return String.Empty
        Dim groupSymBol = ""
        Dim decimalSymBol = ""
        Try
            If groupSymBol = "" Then
                ' Both separators come from the currency format of App.CultureInfo; Amount's text
                ' must use the same symbols for the split below to find the fraction.
                groupSymBol = App.CultureInfo.NumberFormat.CurrencyGroupSeparator
            End If
            If decimalSymBol = "" Then
                decimalSymBol = App.CultureInfo.NumberFormat.CurrencyDecimalSeparator
            End If

            Amount = Amount.Trim
            Dim strAmount As String
            Dim isNegativeNumb As Boolean
            ' A minus sign anywhere in the text marks the amount negative, and every minus is
            ' removed before splitting; "âm " is prefixed near the end.
            If InStr(Amount, "-") > 0 Then
                Amount = Amount.Replace("-", "")
                isNegativeNumb = True
            Else
                isNegativeNumb = False
            End If
            Dim wholeNumb As String = Amount
            Dim decimalNumb As String = ""
            ' Splits at the first decimal separator. decimalNumb keeps the separator itself, which
            ' is removed later. Without a separator the whole text is the integer part and the
            ' fraction stays empty.
            If Amount.IndexOf(decimalSymBol) >= 0 Then
                wholeNumb = Amount.Substring(0, Amount.IndexOf(decimalSymBol))
                decimalNumb = Amount.Substring(Amount.IndexOf(decimalSymBol))
            End If
            If wholeNumb Is Nothing Then
                wholeNumb = ""
            End If
            If decimalNumb Is Nothing Then
                decimalNumb = ""
            End If

            ' Dropping group separators lets "1,234" reach NumberToWord as "1234".
            wholeNumb = wholeNumb.Replace(groupSymBol, "")
            If wholeNumb <> "" Then
                If Not IsNumeric(wholeNumb) Then
                    wholeNumb = "số không hợp lệ"
                Else
                    wholeNumb = NumberToWord(wholeNumb)
                    ' NumberToWord skips all-zero groups and so returns an empty string for zero,
                    ' which is spelled out here instead.
                    If wholeNumb = "" Or wholeNumb = "0" Then
                        wholeNumb = "Không"
                    End If
                End If
            Else
                wholeNumb = "Không"
            End If
            If wholeNumb <> "" Then
                wholeNumb = wholeNumb & " đồng"
            End If

            decimalNumb = decimalNumb.Replace(decimalSymBol, "")
            If decimalNumb <> "" Then
                ' A fraction of zeros only, such as ".00", is dropped, so the text ends at "đồng"
                ' with no "và" part.
                If Decimal.Parse(decimalNumb) = 0 Then
                    decimalNumb = ""
                Else
                    wholeNumb = wholeNumb & " và "
                    If Not IsNumeric(decimalNumb) Then
                        decimalNumb = " (phần thập phân không hợp lệ)"
                    Else
                        ' Fraction digits are read one at a time, not as a number: ".05" gives
                        ' "không năm xu" and ".50" gives "năm không xu".
                        decimalNumb = DigitToWord(decimalNumb)
                        decimalNumb = decimalNumb & " xu"
                    End If
                End If
            End If

            If isNegativeNumb Then
                wholeNumb = "âm " & wholeNumb
            End If
            strAmount = wholeNumb & decimalNumb
            If strAmount = "0" Then
                strAmount = "không !"
            End If
            If strAmount <> "" Then
                ' Only the first character is uppercased; the rest keep the lower-case words built
                ' above.
                strAmount = UCase(Left(strAmount, 1)) & Right(strAmount, Len(strAmount) - 1)
            Else
                strAmount = ""
            End If
            Return strAmount
        Catch ex As Exception
            ' Any exception is logged under the method's name, its message is shown through
            ' ThongBao, and an empty string is returned, so callers always get text.
            LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Parses like SpellMoney, but the integer part takes " đô la Mỹ" and the fraction is read as
    ''' cents: "12.5" becomes "Mười hai đô la Mỹ và năm mươi sen". Unlike SpellMoney, a zero or
    ''' empty integer part adds no words, so "0.25" reads "Hai mươi lăm sen".
    ''' </summary>
    Public Function SpellMoneyUSD(ByVal Amount) As String
        If Amount Is Nothing Then
            Return String.Empty
        ElseIf Not IsNumeric(Amount) Then
            Return String.Empty
        End If
        Amount = Amount.ToString
        If Amount = "" Then Return String.Empty
        Dim groupSymBol = ""
        Dim decimalSymBol = ""
        Try
            If groupSymBol = "" Then
                groupSymBol = App.CultureInfo.NumberFormat.CurrencyGroupSeparator
            End If
            If decimalSymBol = "" Then
                decimalSymBol = App.CultureInfo.NumberFormat.CurrencyDecimalSeparator
            End If

            Amount = Amount.Trim
            Dim strAmount As String
            Dim isNegativeNumb As Boolean
            If InStr(Amount, "-") > 0 Then
                Amount = Amount.Replace("-", "")
                isNegativeNumb = True
            Else
                isNegativeNumb = False
            End If
            Dim wholeNumb As String = Amount
            Dim decimalNumb As String = ""
            If Amount.IndexOf(decimalSymBol) >= 0 Then
                wholeNumb = Amount.Substring(0, Amount.IndexOf(decimalSymBol))
                decimalNumb = Amount.Substring(Amount.IndexOf(decimalSymBol))
            End If
            If wholeNumb Is Nothing Then
                wholeNumb = ""
            End If
            If decimalNumb Is Nothing Then
                decimalNumb = ""
            End If

            wholeNumb = wholeNumb.Replace(groupSymBol, "")
            If wholeNumb <> "" Then
                If Not IsNumeric(wholeNumb) Then
                    wholeNumb = "số không hợp lệ"
                Else
                    wholeNumb = NumberToWord(wholeNumb)
                    ' A zero integer part comes back empty, so it gets no currency name and
                    ' wholeNumb stays empty.
                    If wholeNumb <> "" Then
                        wholeNumb = wholeNumb & " đô la Mỹ"
                    End If
                End If
            End If


            ' The fraction is padded with a zero and then cut to two characters: ".5" gives "50"
            ' and ".567" gives "56". No fraction gives "0", which the next check discards.
            decimalNumb = Left(decimalNumb.Replace(decimalSymBol, "") & "0", 2)
            If decimalNumb <> "" Then
                If Decimal.Parse(decimalNumb) <> 0 Then
                    ' " và " is inserted only when there is an integer part to join the cents to.
                    If wholeNumb <> "" Then
                        wholeNumb = wholeNumb & " và "
                    End If
                    If Not IsNumeric(decimalNumb) Then
                        decimalNumb = " (phần thập phân không hợp lệ)"
                    Else
                        Decimal.Parse(decimalNumb)
                        ' The fraction was padded or cut to two digits above, so cents are
                        ' read as a whole number: "05" reads "năm" and "5" "năm mươi".
                        decimalNumb = NumberToWord(decimalNumb)
                        decimalNumb = decimalNumb & " sen"
                    End If
                Else
                    decimalNumb = ""
                End If
            End If

            If isNegativeNumb Then
                wholeNumb = "âm " & wholeNumb
            End If
            strAmount = wholeNumb & decimalNumb
            If strAmount = "0" Then
                strAmount = "không !"
            End If
            If strAmount <> "" Then
                strAmount = UCase(Left(strAmount, 1)) & Right(strAmount, Len(strAmount) - 1)
            Else
                strAmount = ""
            End If
            Return strAmount
        Catch ex As Exception
            LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return String.Empty
        End Try
    End Function

#End Region

#Region "ĐỌC SỐ THÀNH CHỮ"
    ''' <summary>
    ''' Reads a plain number without a currency. The integer part becomes words, followed by " phẩy
    ''' " and the fraction digit by digit. With "." as decimal separator, "-3.14" gives "Âm ba phẩy
    ''' một bốn".
    ''' </summary>
    Public Function SpellNumber(ByVal InputNumber) As String
        If InputNumber Is Nothing Then
            Return String.Empty
        ElseIf Not IsNumeric(InputNumber) Then
            Return String.Empty
        End If
        InputNumber = InputNumber.ToString
        If InputNumber = "" Then Return String.Empty

        Dim groupSymBol = ""
        Dim decimalSymBol = ""

        Try
            If groupSymBol = "" Then
                groupSymBol = App.CultureInfo.NumberFormat.CurrencyGroupSeparator
            End If
            If decimalSymBol = "" Then
                decimalSymBol = App.CultureInfo.NumberFormat.CurrencyDecimalSeparator
            End If

            InputNumber = InputNumber.Trim
            Dim strAmount As String
            Dim isNegativeNumb As Boolean
            If InStr(InputNumber, "-") > 0 Then
                InputNumber = InputNumber.Replace("-", "")
                isNegativeNumb = True
            Else
                isNegativeNumb = False
            End If
            Dim wholeNumb As String = InputNumber
            Dim decimalNumb As String = ""
            If InputNumber.IndexOf(decimalSymBol) >= 0 Then
                wholeNumb = InputNumber.Substring(0, InputNumber.IndexOf(decimalSymBol))
                decimalNumb = InputNumber.Substring(InputNumber.IndexOf(decimalSymBol))
            End If
            If wholeNumb Is Nothing Then
                wholeNumb = ""
            End If
            If decimalNumb Is Nothing Then
                decimalNumb = ""
            End If

            wholeNumb = wholeNumb.Replace(groupSymBol, "")
            If wholeNumb <> "" Then
                If Not IsNumeric(wholeNumb) Then
                    wholeNumb = "số không hợp lệ"
                Else
                    ' A zero or empty integer part reads "không".
                    wholeNumb = NumberToWord(wholeNumb)
                End If
            End If
            ' An empty integer part ends up here too: ".5" reads "Không phẩy năm".
            If wholeNumb = "" Then
                wholeNumb = "không"
            End If

            decimalNumb = decimalNumb.Replace(decimalSymBol, "")
            If decimalNumb <> "" Then
                ' A fraction of zeros only drops the "phẩy" part, so "2.00" reads "Hai".
                If Decimal.Parse(decimalNumb) = 0 Then
                    decimalNumb = ""
                Else
                    wholeNumb = wholeNumb & " phẩy "
                    If Not IsNumeric(decimalNumb) Then
                        decimalNumb = " (phần thập phân không hợp lệ)"
                    Else
                        decimalNumb = DigitToWord(decimalNumb)
                    End If
                End If
            End If

            If isNegativeNumb Then
                wholeNumb = "âm " & wholeNumb
            End If
            strAmount = wholeNumb & decimalNumb
            If strAmount = "0" Then
                strAmount = "không !"
            End If
            If strAmount <> "" Then
                strAmount = UCase(Left(strAmount, 1)) & Right(strAmount, Len(strAmount) - 1)
            Else
                strAmount = ""
            End If
            Return strAmount
        Catch ex As Exception
            LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return String.Empty
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Reads a whole number in four three-digit groups, from tỷ down to units. Each group name
    ''' follows its three digits. All-zero groups add nothing, so 0 returns an empty string and
    ''' 1000000 reads "một triệu". The result is trimmed, with no leading space.
    ''' </summary>
    Private Function NumberToWord(ByVal InputNumber) As String
        If InputNumber Is Nothing Then
            Return String.Empty
        ElseIf Not IsNumeric(InputNumber) Then
            Return String.Empty
        End If
        InputNumber = InputNumber.ToString
        If InputNumber = "" Then Return String.Empty

        Try
            Dim strNumberName As String
            ' Index 0 is empty, so a zero hundreds or units digit adds no word of its own.
            Dim arrNumbers() As String = {"", " một", " hai", " ba", " bốn", " năm", " sáu", " bảy", " tám", " chín", " không"}
            ' Group names in loop order: Chuc 0 is tỷ, 1 is triệu, 2 is nghìn, and 3 is the units
            ' group, which has no name.
            Dim arrMagnitudo() As String = {" tỷ", " triệu", " nghìn", ""}
            Dim Magnitudo As Long = 1000000000
            Dim Num As Long
            Dim Hun As Byte, Ten As Byte, SNum As Byte
            Dim Chuc As Byte
            strNumberName = ""
            For Chuc = 0 To 3
                ' VB's \ binds tighter than Mod, so this takes the quotient by Magnitudo and keeps
                ' its last three digits. For 1234 it gives 1 when Magnitudo is 1000 and 234 when
                ' Magnitudo is 1.
                Num = CLng(InputNumber) \ Magnitudo Mod 1000
                Hun = Num \ 100
                Ten = Num \ 10 Mod 10
                SNum = Num Mod 10
                If Not (Hun = 0 And Ten = 0 And SNum = 0) Then

                    ' After an earlier group, a group below 100 still names its hundreds as "không
                    ' trăm": 1005 gives "một nghìn không trăm linh năm".
                    If Hun = 0 And strNumberName <> "" Then
                        strNumberName = strNumberName & " không"
                    End If

                    strNumberName = strNumberName & arrNumbers(Hun)
                    ' "trăm" is added only once something has been written, so a leading group
                    ' below 100, such as 42, has no hundreds word.
                    If strNumberName <> "" Then
                        strNumberName = strNumberName & " trăm"
                    End If


                    If Ten <> 0 Then
                        ' Teens use "mười", and a units 5 after any tens digit becomes "lăm": 15
                        ' reads "mười lăm" and 25 reads "hai mươi lăm".
                        If Ten = 1 Then
                            strNumberName = strNumberName & " mười"
                            If SNum <> 5 Then
                                strNumberName = strNumberName & arrNumbers(SNum)
                            End If
                            If SNum = 5 Then strNumberName = strNumberName & " lăm"
                        Else
                            strNumberName = strNumberName & arrNumbers(Ten) & " mươi"
                            If SNum <> 1 And SNum <> 5 Then strNumberName = strNumberName & arrNumbers(SNum)
                            ' A units 1 after a tens digit of 2 to 9 reads "mốt", as in 21, "hai
                            ' mươi mốt".
                            If SNum = 1 And Ten > 1 Then strNumberName = strNumberName & " mốt"
                            If SNum = 5 Then strNumberName = strNumberName & " lăm"
                        End If
                    Else
                        ' With no tens digit, a units digit after a hundreds word or an earlier
                        ' group takes "linh": 105 reads "một trăm linh năm", while a bare 5 reads
                        ' "năm".
                        If SNum <> 0 And strNumberName <> "" Then
                            strNumberName = strNumberName & " linh"
                        End If
                        strNumberName = strNumberName & arrNumbers(SNum)
                    End If
                    ' Appends the group's magnitude name, such as " nghìn" after the thousands
                    ' group; the units group adds an empty name.
                    If strNumberName <> "" Then
                        strNumberName = strNumberName & arrMagnitudo(Chuc)
                    End If

                End If
                ' Steps down one group for the next pass; after the fourth pass Magnitudo is 0 and
                ' the loop ends.
                Magnitudo = Magnitudo \ 1000
            Next
            strNumberName = Trim(strNumberName)
            If strNumberName = "0" Then
                strNumberName = " không"
            End If
            Return strNumberName
        Catch ex As Exception
            LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Reads each character of the text on its own. A digit maps to its word, with "không" for 0,
    ''' and any other character to "#", so "07" gives "không bảy". Leading zeros are kept, unlike in
    ''' NumberToWord.
    ''' </summary>
    Private Function DigitToWord(ByVal InputNumber) As String
        If InputNumber Is Nothing Then
            Return String.Empty
        ElseIf Not IsNumeric(InputNumber) Then
            Return String.Empty
        End If
        InputNumber = InputNumber.ToString
        If InputNumber = "" Then Return String.Empty
        Try
            If InputNumber = "" Then
                Return String.Empty
            End If

            Dim arrNumbers() As String = _
                {" không", " một", " hai", " ba", " bốn", _
                 " năm", " sáu", " bảy", " tám", " chín"}

            Dim aDigit As Char
            Dim Idx As Byte
            Dim strNumberName As String = ""

            For Idx = 0 To CByte(InputNumber.Length - 1)
                aDigit = InputNumber.Substring(Idx, 1)
                If Char.IsNumber(aDigit) Then
                    strNumberName = strNumberName & arrNumbers(CInt(aDigit.ToString))
                Else
                    strNumberName = strNumberName & " #"
                End If
            Next

            ' Every word is stored with a leading space, so trimming removes the one in front of
            ' the first word.
            Return strNumberName.Trim

        Catch ex As Exception
            LogManager.LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ThongBao(ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Return String.Empty
        End Try
    End Function

End Class
