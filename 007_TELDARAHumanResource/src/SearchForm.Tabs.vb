' Fills the combo boxes of the search form's three tabs the first time each tab is selected, and
' on later selections restores each combo's selected value from its Tag. A tab's Tag marks it as
' loaded: any value other than 1, including Nothing (which CInt turns into 0), sends the handler
' down the loading path, which ends by setting the Tag to 1. Each combo's Tag holds the value to
' restore and is reset to 0 right after its list is loaded. The shared flag _isCopyFromOtherForm
' is held False while lists load and is set True only after a tab finishes loading.
Imports TELDARA.CoreLib

Partial Public Class SearchForm
    Inherits FormBase16

    ''' <summary>
    ''' Shared by all three tab branches: False while a tab's lists load, True once a tab has
    ''' finished loading.
    ''' </summary>
    Private _isCopyFromOtherForm As Boolean

    ''' <summary>
    ''' Finds the selected tab by comparing tab page Names, so a tab other than the three named ones
    ''' does nothing.
    ''' </summary>
    Private Sub tabSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Any exception ends the handler without a message. The tab's Tag is set to 1 only near
        ' the end of its branch, so a failed load leaves the tab unmarked, and the next selection
        ' retries the loading.
        Try
            Dim selectedTabName As String = tabSearch.SelectedTab.Name
            If selectedTabName = tpFirst.Name Then
                ' CInt of a Tag that was never set (Nothing) gives 0, so the first visit falls to
                ' the Else branch.
                If CInt(tpFirst.Tag) = 1 Then
                    ' Restores the value saved in each combo's Tag; right after the first load
                    ' that Tag is 0.
                    cboFirst01.SelectedValue = cboFirst01.Tag
                    cboFirst02.SelectedValue = cboFirst02.Tag
                    cboFirst03.SelectedValue = cboFirst03.Tag
                    cboFirst04.SelectedValue = cboFirst04.Tag
                    cboFirst05.SelectedValue = cboFirst05.Tag
                    cboFirst06.SelectedValue = cboFirst06.Tag
                    cboFirst07.SelectedValue = cboFirst07.Tag
                    cboFirst08.SelectedValue = cboFirst08.Tag
                    cboFirst09.SelectedValue = cboFirst09.Tag
                    cboFirst10.SelectedValue = cboFirst10.Tag
                    cboFirst11.SelectedValue = cboFirst11.Tag
                    cboFirst12.SelectedValue = cboFirst12.Tag
                    cboFirst13.SelectedValue = cboFirst13.Tag
                    cboFirst14.SelectedValue = cboFirst14.Tag
                Else
                    ' Held False while the lists load, so any code that reads the flag during the
                    ' loads sees False.
                    _isCopyFromOtherForm = False
                    LoadCbo(cboFirst01, "", "", "", "", "", -1)
                    ' Each Tag is reset to 0 after its list is loaded, which gives the restore
                    ' path a starting value.
                    cboFirst01.Tag = 0
                    LoadCbo(cboFirst02, "", "", "", "", "", -1)
                    cboFirst02.Tag = 0
                    LoadCbo(cboFirst03, "", "", "", "", "", -1)
                    cboFirst03.Tag = 0
                    LoadCbo(cboFirst04, "", "", "", "", "", -1)
                    cboFirst04.Tag = 0
                    LoadCbo(cboFirst05, "", "", "", "", "", -1)
                    cboFirst05.Tag = 0
                    LoadCbo(cboFirst06, "", "", "", "", "", -1)
                    cboFirst06.Tag = 0
                    LoadCbo(cboFirst07, "", "", "", "", "", -1)
                    cboFirst07.Tag = 0
                    LoadCbo(cboFirst08, "", "", "", "", "", -1)
                    cboFirst08.Tag = 0
                    LoadCbo(cboFirst09, "", "", "", "", "", -1)
                    cboFirst09.Tag = 0
                    LoadCbo(cboFirst10, "", "", "", "", "", -1)
                    cboFirst10.Tag = 0
                    LoadCbo(cboFirst11, "", "", "", "", "", -1)
                    cboFirst11.Tag = 0
                    LoadCbo(cboFirst12, "", "", "", "", "", -1)
                    cboFirst12.Tag = 0
                    LoadCbo(cboFirst13, "", "", "", "", "", -1)
                    cboFirst13.Tag = 0
                    LoadCbo(cboFirst14, "", "", "", "", "", -1)
                    cboFirst14.Tag = 0
                    ' Marks the tab as loaded only after all fourteen combos are filled, so a
                    ' later selection takes the restore path instead.
                    tpFirst.Tag = 1
                    _isCopyFromOtherForm = True
                End If
            ElseIf selectedTabName = tpSecond.Name Then
                If CInt(tpSecond.Tag) = 1 Then
                    ' Restores in a different order from the load order below; each combo reads
                    ' only its own Tag.
                    cboSecond09.SelectedValue = cboSecond09.Tag
                    cboSecond06.SelectedValue = cboSecond06.Tag
                    cboSecond04.SelectedValue = cboSecond04.Tag
                    cboSecond05.SelectedValue = cboSecond05.Tag
                    cboSecond01.SelectedValue = cboSecond01.Tag
                    cboSecond02.SelectedValue = cboSecond02.Tag
                    cboSecond03.SelectedValue = cboSecond03.Tag
                    cboSecond08.SelectedValue = cboSecond08.Tag
                    cboSecond07.SelectedValue = cboSecond07.Tag
                    cboSecond10.SelectedValue = cboSecond10.Tag
                Else
                    _isCopyFromOtherForm = False
                    LoadCbo(cboSecond01, "", "", "", "", "", -1)
                    cboSecond01.Tag = 0
                    LoadCbo(cboSecond02, "", "", "", "", "", -1)
                    cboSecond02.Tag = 0
                    LoadCbo(cboSecond03, "", "", "", "", "", -1)
                    cboSecond03.Tag = 0
                    LoadCbo(cboSecond04, "", "", "", "", "", -1)
                    cboSecond04.Tag = 0
                    LoadCbo(cboSecond05, "", "", "", "", "", -1)
                    cboSecond05.Tag = 0
                    LoadCbo(cboSecond06, "", "", "", "", "", -1)
                    cboSecond06.Tag = 0
                    LoadCbo(cboSecond07, "", "", "", "", "", -1)
                    cboSecond07.Tag = 0
                    LoadCbo(cboSecond08, "", "", "", "", "", -1)
                    cboSecond08.Tag = 0
                    ' The only LoadCbo call in this file that passes 1 rather than -1 as the last
                    ' argument.
                    LoadCbo(cboSecond09, "", "", "", "", "", 1)
                    cboSecond09.Tag = 0
                    LoadCbo(cboSecond10, "", "", "", "", "", -1)
                    cboSecond10.Tag = 0
                    tpSecond.Tag = 1
                    ' These two controls are enabled only on the first load of this tab; the
                    ' restore path leaves their state as it is.
                    ctrSecond01.Enabled = True
                    ctrSecond02.Enabled = True
                    _isCopyFromOtherForm = True
                End If
            ElseIf selectedTabName = tpThird.Name Then
                If CInt(tpThird.Tag) = 1 Then
                    cboThird01.SelectedValue = cboThird01.Tag
                    cboThird02.SelectedValue = cboThird02.Tag
                Else
                    _isCopyFromOtherForm = False
                    LoadCbo(cboThird01, "", "", "", "", "", -1)
                    cboThird01.Tag = 0
                    ' This combo is filled by LoadCbo1, which takes one string argument fewer than
                    ' LoadCbo.
                    LoadCbo1(cboThird02, "", "", "", "", -1)
                    cboThird02.Tag = 0
                    ' Runs after both combos are loaded and tagged, but before the tab is marked
                    ' loaded and the flag is set True.
                    LoadThirdTabData()
                    tpThird.Tag = 1
                    _isCopyFromOtherForm = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
