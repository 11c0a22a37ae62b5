' Shows one DUR check result from the durRlt2 array and prepares the reason inputs that go with
' it. durResultDisplay copies the chosen result's message, quantities and prescribing and
' dispensing details into text boxes. durReasonSetting reads the same entry's Type and Level to
' decide which reason group to enable and which list builder to run. Each builder clears and
' refills a combo box with entries made of a code, a space and the text from reasonNameSeek or
' reasonNameSeekC, then preselects a default. Both methods index durRlt2 with the caller's nIndex
' and do not check its range.
Imports pelnodexModCommon.modCommon
Imports pelnodexModComSpread.modComSpread

Partial Public Class frmHiraDurReason
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Fields are assigned in place, so the three numeric boxes below are written only when their
    ''' value is positive; otherwise they keep whatever text they already had.
    ''' </summary>
    Private Sub durResultDisplay(nIndex As Long)

        With durRlt2(nIndex)
            txtMessage.Text = .Message
            txtNotice.Text = .Notice
            txtMedcNMB.Text = .MedcNMB
            If .DDMqtyFreqB > 0 Then
                ' Shown with thousands separators and two decimals, for example 1234.5 becomes
                ' "1,234.50".
                txtDDMqtyFreqB.Text = Format(Val(.DDMqtyFreqB), "#,##0.00")
            End If

            If .DDExecFreqB > 0 Then
                txtDDExecFreqB.Text = .DDExecFreqB
            End If
            If .MdcnExecFreqB > 0 Then
                txtMdcnExecFreqB.Text = .MdcnExecFreqB
            End If

            txtDpPrscAdminName.Text = .DpPrscAdminName
            txtDpPrscTel.Text = .DpPrscTel
            txtDpPrscName.Text = .DpPrscName
            txtDpPrscYYMMDD.Text = Dtrim(.DpPrscYYMMDD)
            ' The stored time is turned into a number and masked as hours, minutes and seconds, so
            ' "093015" gives 93015 and displays "09:30:15"; an empty value gives 0 and "00:00:00".
            txtDpPrscHMMSS.Text = Format(Val(.DpPrscHMMSS), "00:00:00")

            txtDpMakeAdminName.Text = .DpMakeAdminName
            txtDpMakeTel.Text = .DpMakeTel
            txtDpMakeName.Text = .DpMakeName
            txtDpMakeYYMMDD.Text = Dtrim(.DpMakeYYMMDD)
            txtDpMakeHMMSS.Text = Format(Val(.DpMakeHMMSS), "00:00:00")
        End With


    End Sub

    ''' <summary>
    ''' Groups that a case does not touch keep their previous Enabled state, since nothing here
    ''' resets them first.
    ''' </summary>
    Private Sub durReasonSetting(nIndex As Long)


        ' The trimmed Type text is compared numerically with the integer cases, so "07" and "7"
        ' both select case 7.
        Select Case Trim(durRlt2(nIndex).Type)
            Case 0
                grpReason.Enabled = True
                reasonComboText()
                grpCReason.Enabled = False
            Case 21
                grpReason.Enabled = True
                reasonComboText()
                grpCReason.Enabled = False
            Case 22
                grpReason.Enabled = True
                reasonComboText()
                grpCReason.Enabled = False
            Case 23
                grpReason.Enabled = True
                reasonComboText()
                grpCReason.Enabled = False
            Case 1
                grpReason.Enabled = True
                reasonComboText()
                grpCReason.Enabled = False
            ' Types 2, 20, 24, 25 and 26 change neither group nor any list.
            Case 2

            Case 3
                ' Level is upper-cased so "b" and "B" match alike; any level other than B or D
                ' leaves both groups and the list as they were.
                Select Case UCase(durRlt2(nIndex).Level)
                    Case "B", "D"
                        grpReason.Enabled = True
                        reasonComboToyeo()
                        grpCReason.Enabled = False
                End Select
            Case 4
                Select Case UCase(durRlt2(nIndex).Level)
                    Case "B", "D"
                        grpReason.Enabled = True
                        reasonComboToyeo()
                        grpCReason.Enabled = False
                End Select
            ' Only the second group is switched on here, and its own combo is filled; grpReason
            ' keeps its prior state.
            Case 5
                grpCReason.Enabled = True
                reasonComboDouble()
            Case 6
                Select Case UCase(durRlt2(nIndex).Level)
                    Case "B", "D"
                        grpReason.Enabled = True
                        reasonComboPregnant()
                        grpCReason.Enabled = False
                End Select
            Case 20
            Case 24
            Case 25
            Case 26
            ' Types 7, 41, 42 and 43 enable grpReason but leave grpCReason unchanged.
            Case 7
                grpReason.Enabled = True
                reasonComboDUR()
            Case 41
                grpReason.Enabled = True
                reasonComboDUR()
            Case 42
                grpReason.Enabled = True
                reasonComboDUR()
            Case 43
                grpReason.Enabled = True
                reasonComboDUR()
            ' Unlike type 40 below, type 8 does not disable grpCReason.
            Case 8
                grpReason.Enabled = True
                reasonComboDUR2()

            Case 40
                grpReason.Enabled = True
                reasonComboDUR2()
                grpCReason.Enabled = False

        End Select
    End Sub

    ''' <summary>
    ''' Offers a single free-text entry, for types whose reason is typed rather than chosen from
    ''' codes.
    ''' </summary>
    Private Sub reasonComboText()

        With cmbReasonCD
            .Items.Clear()
            .Items.Add("Text입력")
            .SelectedIndex = 0
        End With

    End Sub

    ''' <summary>
    ''' The code letter is the first character of each entry, followed by a space and its
    ''' description.
    ''' </summary>
    Private Sub reasonComboDUR()
        With cmbReasonCD
            .Items.Clear()
            .Items.Add("F " & reasonNameSeek("F"))
            .Items.Add("G " & reasonNameSeek("G"))
            .Items.Add("H " & reasonNameSeek("H"))
            .Items.Add("I " & reasonNameSeek("I"))
            .Items.Add("L " & reasonNameSeek("L"))
            .Items.Add("K " & reasonNameSeek("K"))
            .Items.Add("P " & reasonNameSeek("P"))

            ' R is inserted after P only when the trimmed Weibgu is "1", which shifts every later
            ' entry down by one.
            If Trim(dlR.Weibgu) = "1" Then
                .Items.Add("R " & reasonNameSeek("R"))
            End If

            .Items.Add("W " & reasonNameSeek("W"))
            .Items.Add("X " & reasonNameSeek("X"))
            .Items.Add("D " & reasonNameSeek("D"))
            .Items.Add("V " & reasonNameSeek("V"))
            .Items.Add("T " & reasonNameSeek("T"))

            ' Both indexes land on the last entry, T: twelve entries without R put T at 11,
            ' thirteen with R put it at 12, so the two Weibgu tests must stay in step for the
            ' default to remain T.
            If Trim(dlR.Weibgu) = "1" Then
                .SelectedIndex = 12
            Else
                .SelectedIndex = 11
            End If

        End With

    End Sub

    Private Sub reasonComboDUR2()

        With cmbReasonCD
            .Items.Clear()
            .Items.Add("A " & reasonNameSeek("A"))
            .Items.Add("B " & reasonNameSeek("B"))
            .Items.Add("C " & reasonNameSeek("C"))
            .Items.Add("F " & reasonNameSeek("F"))
            .Items.Add("G " & reasonNameSeek("G"))
            .Items.Add("H " & reasonNameSeek("H"))
            .Items.Add("I " & reasonNameSeek("I"))
            .Items.Add("L " & reasonNameSeek("L"))
            .Items.Add("K " & reasonNameSeek("K"))
            .Items.Add("P " & reasonNameSeek("P"))

            ' Weibgu is compared here without Trim, so a padded value does not add R, unlike in
            ' reasonComboDUR.
            If dlR.Weibgu = "1" Then
                .Items.Add("R " & reasonNameSeek("R"))
            End If
            .Items.Add("W " & reasonNameSeek("W"))
            .Items.Add("X " & reasonNameSeek("X"))
            .Items.Add("T " & reasonNameSeek("T"))

            ' Ten codes A to P fill indexes 0 to 9 and W, X and T follow, so T sits at 12, or at
            ' 13 when R is present.
            If dlR.Weibgu = "1" Then
                .SelectedIndex = 13
            Else
                .SelectedIndex = 12
            End If
        End With

    End Sub
    Private Sub reasonComboPregnant()

        With cmbReasonCD
            .Items.Clear()
            .Items.Add("M " & reasonNameSeek("M"))
            .Items.Add("N " & reasonNameSeek("N"))
            .Items.Add("O " & reasonNameSeek("O"))
            .Items.Add("Q " & reasonNameSeek("Q"))
            .Items.Add("S " & reasonNameSeek("S"))
            .Items.Add("V " & reasonNameSeek("V"))
            .Items.Add("TEXT 입력")
            ' Index 6 is the seventh entry, the free-text item after the six codes.
            .SelectedIndex = 6
        End With

    End Sub
    Private Sub reasonComboToyeo()

        With cmbReasonCD
            .Items.Clear()
            .Items.Add("1 " & reasonNameSeek("1"))
            .Items.Add("2 " & reasonNameSeek("2"))
            .Items.Add("3 " & reasonNameSeek("3"))
            .Items.Add("4 " & reasonNameSeek("4"))
            .Items.Add("TEXT 입력")
            ' Index 4 selects the free-text item after the four numbered codes.
            .SelectedIndex = 4
        End With

    End Sub
    ''' <summary>
    ''' Maps a reason code to its fixed description; the code is upper-cased first so lowercase
    ''' input matches, and an unknown code returns an empty string, which leaves a list entry
    ''' holding just the code and a space.
    ''' </summary>
    Private Function reasonNameSeek(reasonCD As String) As String

        Select Case UCase(reasonCD)
            Case "A"
                reasonNameSeek = "환자가 미리 내원한 경우"
            Case "B"
                reasonNameSeek = "특정성분만 별도 처방할 수 없는 경우(Powder 등)"
            Case "C"
                reasonNameSeek = "약제가 소실.변질된 경우(항암제 투여, 소아환자의 구토에 한함)"
            Case "F"
                reasonNameSeek = "복용기간이 중복되지 않는 경우"
            Case "G"
                reasonNameSeek = "주 단위 또는 월 단위로 복용하는 약제"
            Case "H"
                reasonNameSeek = "용법.용량을 변경했음에도 팝업이 다시 발생한 경우"
            Case "I"
                reasonNameSeek = "투여일수를 변경했음에도 팝업이 다시 발생한 경우"
            Case "L"
                reasonNameSeek = "기존 처방약을 복용하지 않고 있거나, 복용을 중단시킨 경우"
            Case "K"
                reasonNameSeek = "처방의사 또는 조제약사와 전화통화 안 되는 경우"
            Case "P"
                reasonNameSeek = "필요시 투약하는 약제 (PRN)"
            Case "R"
                reasonNameSeek = "입원환자의 기존 외래 처방.조제된 약과 처방전간 점검이 발생하는 경우"
            Case "W"
                reasonNameSeek = "용량조절이 필요한 경우"
            Case "X"
                reasonNameSeek = "기존 처방전을 조제하지 않은 경우"
            Case "D"
                reasonNameSeek = "신경차단술 등 국소치료에 조영제 투여"
            Case "Y"
                reasonNameSeek = "조영제 투여 48 시간 전 Metformin 투약 중지 조치"
            Case "M"
                reasonNameSeek = "절박 유.조산 또는 습관성 유.조산 치료 시 투여"
            Case "N"
                reasonNameSeek = "분만 시(분만유도, 분만촉진, 출혈방지 등)에 투여"
            Case "O"
                reasonNameSeek = "유산유도(불가피한 사유로 인한 합법적 인공임신중절 시)"
            Case "Q"
                reasonNameSeek = "임신중 검사(융모막채취검사(CVS), 양수검사, 수축자극검사(CST) 등)"
            Case "S"
                reasonNameSeek = "보조생식술에 투여하는 경우"
            Case "V"
                reasonNameSeek = "임부에 해당하지 않는 경우(출산 후 투여, 폐경 등)"
            Case "T"
                reasonNameSeek = "처방.조제 사유코드 이외에 부득이하게 처방.조제하는 경우의.약학적 적정사유를 기재"
            Case "1"
                reasonNameSeek = "환자의 개인사정(선원, 장기출장, 여행 등)으로 인하여 장기 처방이 불가피한 경우"
            Case "2"
                reasonNameSeek = "말기환자, 중증 신체장애를 가진 환자, 중증 신경학적 질환자, 중증 정신질환자"
            Case "3"
                reasonNameSeek = "비마약성 진통제의 환자별 최대 용량에도 반응하지 않는 심한 통증"
            Case "4"
                reasonNameSeek = "수술 후 급성기 통증"
            Case Else
                reasonNameSeek = ""
        End Select
    End Function


    ''' <summary>
    ''' Fills the second group's combo, not cmbReasonCD, with descriptions from reasonNameSeekC;
    ''' index 3 preselects E.
    ''' </summary>
    Private Sub reasonComboDouble()

        With cmbCReasonCD
            .Items.Clear()
            .Items.Add("A " & reasonNameSeekC("A"))
            .Items.Add("B " & reasonNameSeekC("B"))
            .Items.Add("C " & reasonNameSeekC("C"))
            .Items.Add("E " & reasonNameSeekC("E"))
            .SelectedIndex = 3
        End With

    End Sub

    ''' <summary>
    ''' Builds the code list from reasonNameSeekC and always includes R regardless of Weibgu, so the
    ''' thirteen codes take indexes 0 to 12 and index 13 selects the free-text entry.
    ''' </summary>
    Private Sub reasonComboEffect()

        With cmbReasonCD
            .Items.Clear()
            .Items.Add("A " & reasonNameSeekC("A"))
            .Items.Add("B " & reasonNameSeekC("B"))
            .Items.Add("C " & reasonNameSeekC("C"))
            .Items.Add("F " & reasonNameSeekC("F"))
            .Items.Add("G " & reasonNameSeekC("G"))
            .Items.Add("H " & reasonNameSeekC("H"))
            .Items.Add("I " & reasonNameSeekC("I"))
            .Items.Add("L " & reasonNameSeekC("L"))
            .Items.Add("K " & reasonNameSeekC("K"))
            .Items.Add("P " & reasonNameSeekC("P"))
            .Items.Add("R " & reasonNameSeekC("R"))
            .Items.Add("W " & reasonNameSeekC("W"))
            .Items.Add("X " & reasonNameSeekC("X"))
            .Items.Add("TEXT입력")
            .SelectedIndex = 13
        End With

    End Sub


End Class
