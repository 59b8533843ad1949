' Runs the lifecycle, keyboard shortcuts and validation of a partial form for one record keyed by
' m_ID_PS, using Um5BEfanr7 for the existence check and deletion and K7RBQf1vYf to load rows the
' user can pick from. Load first passes the form and its buttons to alHg9P60EmLE6wjWFCR5. Only
' when that returns True are the two grids prepared, the detail shown and filtered, and the button
' layout applied from FormState. The add and edit handlers use state codes 21 and 31, which Escape
' and FormClosing treat as work in progress. ValidForm collects every failed check into one
' message, and ChonNhanVien appends rows chosen in a checked-list dialog to HfWBCeIEF4.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.HumanResource.LibConstants
Imports TELDARA.Dictionary
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem
Imports TELDARA.Dictionary.Constants
Imports TELDARA.LogManager

Partial Public Class frmChitietphieuSPNhanvien
    Inherits FormBase16

#Region "--------------  Private Members --------------"
    ''' <summary>
    ''' Source of the candidate table that ChonNhanVien offers for selection, queried with the
    ''' caller's ID.
    ''' </summary>
    Private K7RBQf1vYf As bit2NhanSuHoSo
    ''' <summary>
    ''' Used by ValidForm for the existence check against m_ID_PS and by btnXoa_Click to delete the
    ''' current record.
    ''' </summary>
    Private Um5BEfanr7 As bit2PSSanXuat_Class

    ''' <summary>
    ''' Destination table for the rows chosen in ChonNhanVien; each selection appends rows and never
    ''' replaces the existing ones.
    ''' </summary>
    Private HfWBCeIEF4 As DataTable

    ''' <summary>
    ''' Gate for ChonNhanVien: while False, the method does nothing.
    ''' </summary>
    Private p29BXslol9 As Boolean
    ''' <summary>
    ''' Accumulates the messages from the current ValidForm run; it is reset at the start of each
    ''' call, so messages do not carry over between calls.
    ''' </summary>
    Private itpBJaRIBC As String

#End Region

    ''' <summary>
    ''' Runs every check rather than stopping at the first one, so one dialog lists all problems.
    ''' Each failing check marks its control through K229tu60Rcm6d6QbneNm and appends a line. The
    ''' last failing control that was recorded is then invoked by name. If both checks fail, that is
    ''' the second control, fHVO2u68uLvJANGhIaaD.
    ''' </summary>
    Public Function ValidForm() As Boolean
        Dim ctrlControlError As Object = Nothing

        itpBJaRIBC = ""
        ' The existence check runs only when the field is not empty. An empty field reports only
        ' the first message. The duplicate branch flags the error but does not record the control,
        ' so focus handling skips it unless the second check also fails.
        If T4jJi76ueiox460qiVwr(C8cmrF6RKtrnkCUydCpD(Me)) = "" Then
            K229tu60Rcm6d6QbneNm(C8cmrF6RKtrnkCUydCpD(Me), AQiFjZ6869XHhepHLwmO(Me), sl5Moi68qJ0KTqebfIbU(257116), System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
            itpBJaRIBC &= sl5Moi68qJ0KTqebfIbU(257162)
            ctrlControlError = C8cmrF6RKtrnkCUydCpD(Me)
        ElseIf Um5BEfanr7.ExistExSo_CT(Yp2UUo6udZgPIso92WNH(xcKNpb6uEM8mBixbfPRU(C8cmrF6RKtrnkCUydCpD(Me))), m_ID_PS) Then
            K229tu60Rcm6d6QbneNm(C8cmrF6RKtrnkCUydCpD(Me), AQiFjZ6869XHhepHLwmO(Me), sl5Moi68qJ0KTqebfIbU(257218), System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
            itpBJaRIBC &= sl5Moi68qJ0KTqebfIbU(257274)
        End If

        ' A result of -1 from iRVlmo60PiWyh4HaJxJ4 counts as no selection on this control.
        If iRVlmo60PiWyh4HaJxJ4(fHVO2u68uLvJANGhIaaD(Me)) = -1 Then
            K229tu60Rcm6d6QbneNm(fHVO2u68uLvJANGhIaaD(Me), AQiFjZ6869XHhepHLwmO(Me), sl5Moi68qJ0KTqebfIbU(257340), System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
            itpBJaRIBC &= sl5Moi68qJ0KTqebfIbU(257378)
            ctrlControlError = fHVO2u68uLvJANGhIaaD(Me)
        End If

        If itpBJaRIBC <> "" Then
            WunMSH60umtvgArbrpqO(sl5Moi68qJ0KTqebfIbU(257416) & itpBJaRIBC, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            If ctrlControlError IsNot Nothing Then
                CallByName(ctrlControlError, sl5Moi68qJ0KTqebfIbU(257498), CallType.Method)
            End If
            Return False
        Else
            Return True
        End If
    End Function

    'Ve cho grid
    Private Sub GridTotalsCT()
        ' Rebuilds the grid subtotals from scratch. Clearing first keeps repeated calls from
        ' stacking duplicate Sum rows. Any exception is swallowed, so a missing column name leaves
        ' the grid without totals instead of failing.
        Try
            ''''''''''''''''add AggregateEnum for field 

            SnXxkA60Gayv3AESJiWG(hn8Lyn68bi9VeFoJMQ4o(Me), AggregateEnum.Clear)

            tEl0rv60hagqih98t9Lm(hn8Lyn68bi9VeFoJMQ4o(Me), SubtotalPositionEnum.AboveData)

            ' Each of the three calls adds a level-0 Sum, shown above the data, on a column looked
            ' up by name in the grid's column collection.
            ffGtDx60qeS2NtUxV5uP(hn8Lyn68bi9VeFoJMQ4o(Me), AggregateEnum.Sum, 0, 0, 0, IOJ75Q60TB7DkJoBy5mb(afdprg60sj6VV0o2yh87(q5rXu36ugwES6mSKpap0(hn8Lyn68bi9VeFoJMQ4o(Me)), sl5Moi68qJ0KTqebfIbU(87174))), "")

            ffGtDx60qeS2NtUxV5uP(hn8Lyn68bi9VeFoJMQ4o(Me), AggregateEnum.Sum, 0, 0, 0, IOJ75Q60TB7DkJoBy5mb(afdprg60sj6VV0o2yh87(q5rXu36ugwES6mSKpap0(hn8Lyn68bi9VeFoJMQ4o(Me)), sl5Moi68qJ0KTqebfIbU(83912))), "")

            ffGtDx60qeS2NtUxV5uP(hn8Lyn68bi9VeFoJMQ4o(Me), AggregateEnum.Sum, 0, 0, 0, IOJ75Q60TB7DkJoBy5mb(afdprg60sj6VV0o2yh87(q5rXu36ugwES6mSKpap0(hn8Lyn68bi9VeFoJMQ4o(Me)), sl5Moi68qJ0KTqebfIbU(87228))), "")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ChonNhanVien(ByVal ID As Integer)
        Dim row As DataRow
        Dim rowView As DataRowView

        If p29BXslol9 = True Then
            Try
                If BvjxMh60Qru9fTvXHZWb(TceUby68AtdThnIO5Mtp(Me)) IsNot Nothing Then
                    HBxVmY60IYw6QKvbNrhw(HfWBCeIEF4, sl5Moi68qJ0KTqebfIbU(6688), "")
                End If
                ' Rows come from K7RBQf1vYf for the given ID and are shown in a checked-list
                ' dialog. Rows are added only when the dialog returns OK and a selection exists.
                Dim dtTemp As DataTable = UChxcV60rsoILKcCt5PA(K7RBQf1vYf, sgqyZZ60f3HJG89okETK(), ID)

                Dim CheckedListNV As New SelectCheckedListClass
                CheckedListNV.SelectCheckedList(V20Uv560bFBvf8ak4Sje(dtTemp), sl5Moi68qJ0KTqebfIbU(257512), sl5Moi68qJ0KTqebfIbU(257634))

                If pSVBdf60VHDqxeBmVxKw(CheckedListNV) = System.Windows.Forms.DialogResult.OK Then
                    If ue1XiP60OKjrp4LY1Kkg(CheckedListNV) IsNot Nothing Then
                        For Each rowView In ue1XiP60OKjrp4LY1Kkg(CheckedListNV)
                            row = HfWBCeIEF4.NewRow()
                            row(sl5Moi68qJ0KTqebfIbU(6688)) = rowView(sl5Moi68qJ0KTqebfIbU(6688))
                            ' Each selected row copies three columns from the picked entry and
                            ' sets a fourth to 1.
                            row(sl5Moi68qJ0KTqebfIbU(83890)) = 1
                            row(sl5Moi68qJ0KTqebfIbU(46684)) = rowView(sl5Moi68qJ0KTqebfIbU(46684))
                            row(sl5Moi68qJ0KTqebfIbU(46698)) = rowView(sl5Moi68qJ0KTqebfIbU(46698))
                            HfWBCeIEF4.Rows.Add(row)
                        Next
                    End If
                End If

                j47ws76uiqmAKny2iNI7(TceUby68AtdThnIO5Mtp(Me), UG95Dx6uJeZNDkDDKZra(cE0eEc6PeQrmDvgNaoER(TceUby68AtdThnIO5Mtp(Me))), OdUb706uWpOxyRvjPB6l(q5rXu36ugwES6mSKpap0(TceUby68AtdThnIO5Mtp(Me))))

            Catch ex As Exception
                ' Failures are passed to two handlers, one fed from the exception itself and one
                ' fed from a value derived from it, and the method then returns normally.
                mq2AW860UktuenogP9Qv(dY5e7460Y8TC99CLN1fC(ex))
                DsVtsx60mEIYcx5xJgDW(Owqsl960ZKg3TN6Z8DAa(ex))
            End Try
        End If

    End Sub


#Region " IV. EVENT FORM "
    Private Sub frmChitietphieuSPNhanvien_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        YNCsjT609gHIrAVonQR9(Me)
    End Sub

    Private Sub frmChitietphieuSPNhanvien_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' If alHg9P60EmLE6wjWFCR5 returns False, nothing is loaded. The user sees a message and
        ' the form is handed to PwlNHG60cWRgplfyALaT.
        If alHg9P60EmLE6wjWFCR5(Me, Me, QMBHZr6PRSd2SvZGU68A(Me), q4trtr6PBKQ4WlxsghZA(Me), ripPGv6PXUOyP1DWnSQ2(Me), lZJZF96P60MuABpM5JAT(Me), Nothing, Nothing, Nothing, Nothing, Nothing) Then
            MJ23Tm0P7A()
            F0V21Q60auooM8Si7oYB(TceUby68AtdThnIO5Mtp(Me))
            F0V21Q60auooM8Si7oYB(hn8Lyn68bi9VeFoJMQ4o(Me))
            ChitietphieuSP_show()
            ' Filtering comes after ChitietphieuSP_show so it acts on the loaded data. Applying
            ' FormState last sets the buttons to match the final state.
            doFilter()
            h933oc3Z89(Me.FormState)
        Else
            WunMSH60umtvgArbrpqO(uOpFdB60dSh0qnxN03JU(), System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            PwlNHG60cWRgplfyALaT(Me)
        End If

    End Sub

    Private Sub frmChitietphieuSPNhanvien_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then

        ElseIf e.KeyCode = Keys.F2 AndAlso Not Unrof660euRSanmOGTa5(e) Then
            ' Every shortcut fires only when both p8VJye60HQc7fJ2Edf3A and msZSBC60ok0lZN12nNle
            ' pass for the target button, so keys cannot bypass the button state set by
            ' h933oc3Z89.
            If p8VJye60HQc7fJ2Edf3A(lZJZF96P60MuABpM5JAT(Me)) AndAlso msZSBC60ok0lZN12nNle(lZJZF96P60MuABpM5JAT(Me)) Then
                Rcd35AhbJs(lZJZF96P60MuABpM5JAT(Me), e)
            End If

        ElseIf e.KeyCode = Keys.F3 Then
            If p8VJye60HQc7fJ2Edf3A(q4trtr6PBKQ4WlxsghZA(Me)) AndAlso msZSBC60ok0lZN12nNle(q4trtr6PBKQ4WlxsghZA(Me)) Then
                btnSua_Click(q4trtr6PBKQ4WlxsghZA(Me), e)
            End If

        ElseIf e.KeyCode = Keys.F4 Then
            If p8VJye60HQc7fJ2Edf3A(QMBHZr6PRSd2SvZGU68A(Me)) AndAlso msZSBC60ok0lZN12nNle(QMBHZr6PRSd2SvZGU68A(Me)) Then
                btnThem_Click(QMBHZr6PRSd2SvZGU68A(Me), e)
            End If

        ElseIf e.KeyCode = Keys.F5 Then

        ElseIf e.KeyCode = Keys.F6 Then
            hTIoHd602iQ06LbOXkjT(sl5Moi68qJ0KTqebfIbU(257666) & uOpFdB60dSh0qnxN03JU(), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        ElseIf e.KeyCode = Keys.F7 Then

        ElseIf Unrof660euRSanmOGTa5(e) And e.KeyCode = Keys.F8 Then
            If p8VJye60HQc7fJ2Edf3A(ripPGv6PXUOyP1DWnSQ2(Me)) AndAlso msZSBC60ok0lZN12nNle(ripPGv6PXUOyP1DWnSQ2(Me)) Then
                btnXoa_Click(ripPGv6PXUOyP1DWnSQ2(Me), e)
            End If

        ElseIf e.KeyCode = Keys.F9 Then

        ElseIf e.KeyCode = Keys.F10 Then
            hTIoHd602iQ06LbOXkjT(sl5Moi68qJ0KTqebfIbU(257698) & uOpFdB60dSh0qnxN03JU(), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)

        ElseIf e.KeyCode = Keys.F11 Then
            If sDoiZQ6036ipinVdWmUT(Me) <> FormWindowState.Normal Then
                AFVB2b60DKS7ctQJ2CaZ(Me, FormWindowState.Normal)
            Else
                AFVB2b60DKS7ctQJ2CaZ(Me, FormWindowState.Maximized)
            End If

        ElseIf e.KeyCode = Keys.F12 Then
            If p8VJye60HQc7fJ2Edf3A(NGuxyo6PjhpdwcFDNsiG(Me)) AndAlso msZSBC60ok0lZN12nNle(NGuxyo6PjhpdwcFDNsiG(Me)) Then
                dNg3NZFwG4(NGuxyo6PjhpdwcFDNsiG(Me), e)
            End If

        ElseIf e.KeyCode = Keys.Escape Then
            ' In states 21 and 31 Escape goes to one button; in all other states it goes to
            ' another.
            If Me.FormState = 21 Or Me.FormState = 31 Then
                If p8VJye60HQc7fJ2Edf3A(JwuBSv6PbFajIDey29aT(Me)) AndAlso msZSBC60ok0lZN12nNle(JwuBSv6PbFajIDey29aT(Me)) Then
                    lCl3WoA687(JwuBSv6PbFajIDey29aT(Me), e)
                End If
            Else
                If p8VJye60HQc7fJ2Edf3A(Nh3tls6PF77eXmRdfCIQ(Me)) AndAlso msZSBC60ok0lZN12nNle(Nh3tls6PF77eXmRdfCIQ(Me)) Then
                    w7I31KZWqm(Nh3tls6PF77eXmRdfCIQ(Me), e)
                End If
            End If

        ElseIf Unrof660euRSanmOGTa5(e) AndAlso e.KeyCode = Keys.F2 Then
            If p8VJye60HQc7fJ2Edf3A(XiOIF56PA25Ik05uq9OP(Me)) AndAlso msZSBC60ok0lZN12nNle(XiOIF56PA25Ik05uq9OP(Me)) Then
                INy3HawF7C(XiOIF56PA25Ik05uq9OP(Me), e)
            End If

        Else
            ' Keys that no branch above handles, including F1, F5, F7 and F9, are passed to
            ' gmmkBq60wmiNo9vUF9kC.
            gmmkBq60wmiNo9vUF9kC(CType(sender, Form), e)
        End If
    End Sub


    Private Sub frmChitietphieuSPNhanvien_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing asks for confirmation only in states 21 and 31; answering No cancels the close.
        If (Me.FormState = 21 Or Me.FormState = 31) Then
            If WunMSH60umtvgArbrpqO(h0vQKk60loSKqY8tZXj6(), System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub btnThem_Click(ByVal sender As Object, ByVal e As EventArgs)
        DLntPH6uwhNFYFfx7uPp(Me, 21)
        h933oc3Z89(Me.FormState)
    End Sub


    Private Sub btnSua_Click(ByVal sender As Object, ByVal e As EventArgs)

        ' Edit and delete both require m_ID_PS > 0, so with no current record (ID 0 or below) they
        ' do nothing.
        If m_ID_PS > 0 Then
            DLntPH6uwhNFYFfx7uPp(Me, 31)
            h933oc3Z89(Me.FormState)
        End If

    End Sub

    Private Sub btnXoa_Click(ByVal sender As Object, ByVal e As EventArgs)

        If m_ID_PS > 0 Then
            ' The delete goes ahead only after the user answers Yes, and the notice afterwards
            ' closes on its own after 5.
            If WunMSH60umtvgArbrpqO(sl5Moi68qJ0KTqebfIbU(257732), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, sl5Moi68qJ0KTqebfIbU(257786), eDefaultButton.Button1) = DialogResult.Yes Then
                Um5BEfanr7.Delete(m_ID_PS)
                hTIoHd602iQ06LbOXkjT(sl5Moi68qJ0KTqebfIbU(257808), 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            End If
        End If

    End Sub


#End Region

End Class
