' Looks up the text of a reason code, fills the reason combo from the database, animates level
' icons in the result grid and saves or restores the form's control layout. The reason text
' depends on the Type of durRlt2 at index nIndex. The combo list is rebuilt each time it opens. A
' one-second timer started on load swaps each B or C row's icon on every tick. Layout is stored in
' mySet.Reason_화면저장, which the save and reset buttons write and SettingLoad reads.
Imports pelnodexCalculateStructure
Imports pelnodexModCommon.modCommon
Imports pelnodexModComSpread.modComSpread
Imports FarPoint.Win.Spread

Partial Public Class frmHiraDurReason
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Picks a table from the trimmed Type, then matches the upper-cased code. For example, Type
    ''' "20" with code "f" yields "복용기간이 중복되지 않는 경우", while Type "5" with code "F" finds no case.
    ''' </summary>
    Private Function reasonNameSeekC(reasonCD As String) As String
        Select Case Trim(durRlt2(nIndex).Type)
            Case "5"
                Select Case UCase(reasonCD)
                    Case "A"
                        Return "용량 조절(titration)중인 의약품"
                    Case "B"
                        Return "환자의 자가 조절이 필요한 의약품"
                    Case "C"
                        Return "투여시기 마다 1회 투약량을 달리하는 경우"
                    Case "E"
                        Return "기타 환자상태 등 고려, 배수처방이 불가피한 경우" & vbCrLf & "구체적인 사유를 함께기재"
                End Select
            Case "8"
                Select Case UCase(reasonCD)
                    Case "A"
                        Return "환자가 장기 출장이나 여행등으로 기존 의약품이 소진되기 전 처방을 받아야 하는 경우"
                    Case "B"
                        Return "부작용, 용량조절등으로 약제변경불가" & vbCrLf & "Powder 형태의 조제 등으로 기존 처방의약품 중 특정 성분만을 구분하여 별도 처방할수 없는 경우"
                    Case "C"
                        Return "환자의 귀책 사유 없이 약 복용 중 구토 등으로 인하여 소실,변질된 경우"
                    Case "E"
                        Return "A~C에 해당하지 않는 사유로 환자가 기존에 처방한 의약품의 소진전 새로운 처방을 원하여 약값의 전액을 본인이 부담하는 경우" & vbCrLf & "구체적인 사유를 함께기재"
                End Select
            ' Types "20" and "40" share one code table, which has more codes than types "5" and
            ' "8".
            Case "20", "40"
                Select Case UCase(reasonCD)
                    Case "A"
                        Return "환자가 미리 내원한 경우"
                    Case "B"
                        Return "특정성분만 별도 처방할 수 없는 경우(Powder 등)"
                    Case "C"
                        Return "약제가 소실.변질된 경우(항암제 투여, 소아환자의 구토에 한함)"
                    Case "F"
                        Return "복용기간이 중복되지 않는 경우"
                    Case "G"
                        Return "주 단위 또는 월 단위로 복용하는 약제"
                    Case "H"
                        Return "용법.용량을 변경했음에도 팝업이 다시 발생한 경우"
                    Case "I"
                        Return "투여일수를 변경했음에도 팝업이 다시 발생한 경우"
                    Case "L"
                        Return "기존 처방약을 복용하지 않고 있거나, 복용을 중단시킨 경우"
                    Case "K"
                        Return "처방의사 또는 조제약사와 전화통화 안 되는 경우"
                    Case "P"
                        Return "필요시 투약하는 약제 (PRN)"
                    Case "R"
                        Return "입원환자의 기존 외래 처방.조제된 약과 처방전간 점검이 발생하는 경우"
                    Case "W"
                        Return "용량조절이 필요한 경우"
                    Case "X"
                        Return "기존 처방전을 조제하지 않은 경우"
                    Case "T"
                        Return "처방.조제 사유코드 이외에 부득이하게 처방조제하는 경우 의.약학적 적정사유를 기재"
                End Select
        End Select
        ' Reached when either the Type or the code matches no case, so callers get an empty string
        ' rather than Nothing.
        Return ""
    End Function
    Private Sub txtCReason_Enter(sender As Object, e As EventArgs) Handles txtCReason.Enter

        ' Switches the input method to Hangul each time the field gains focus, so typing starts in
        ' Korean.
        txtCReason.ImeMode = ImeMode.Hangul

    End Sub
    Private Sub cmbReason_DropDown(sender As Object, e As EventArgs) Handles cmbReason.DropDown

        ' Rebuilding on every dropdown makes the list reflect the table's current rows.
        reasonComboSet()

    End Sub

    Private Sub cmbReason_Enter(sender As Object, e As EventArgs) Handles cmbReason.Enter

        HanOn(cmbReason)

    End Sub
    Private Sub reasonComboSet()

        ' Clearing first keeps repeated dropdowns from adding duplicate items. It also leaves the
        ' list empty when the query returns no rows.
        cmbReason.Items.Clear()
        Dim dt As DataTable
        Dim strSQL As String

        strSQL = " SELECT br_myung FROM br "
        ' Only rows whose code begins with "51" are listed, sorted by name.
        strSQL = strSQL & vbCrLf & " WHERE Left(br_code, 2) = '51' "
        strSQL = strSQL & vbCrLf & " ORDER BY br_myung "

        dt = My_SELECT(myCon, strSQL, "")
        If dt.Rows.Count = 0 Then
            dt = Nothing
            Exit Sub
        End If
        For Each row As DataRow In dt.Rows
            ' Concatenating with "" turns a DBNull name into an empty string before Trim.
            cmbReason.Items.Add(Trim(row("br_myung") & ""))
        Next
        dt = Nothing
    End Sub

    Private Sub frmHiraDurReason_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call SpreadSetCursor(Me)

        lblReasonName.Text = ""
        lblCReasonName.Text = ""

        sprDurResult.Sheets(0).GrayAreaBackColor = Color.White

        ' Each tick runs flickeringSign, so icons toggle once per second for as long as the form
        ' stays open.
        tmrDur.Interval = 1000
        tmrDur.Enabled = True

    End Sub

    Private Sub tmrDur_Tick(sender As Object, e As EventArgs) Handles tmrDur.Tick

        Call flickeringSign()

    End Sub
    ''' <summary>
    ''' The 정보 cell's Tag serves as a toggle flag. On a B row an empty Tag gets the animated image
    ''' and Tag "B", and the next tick restores the static image and clears the Tag.
    ''' </summary>
    Private Sub flickeringSign()

        Dim i As Integer
        Dim columnIndex As Integer = 0

        With sprDurResult.ActiveSheet
            ' Resolves a column's index from its key, so the code does not depend on column order.
            Dim getColumnIndex = Function(TagStr As String) .Columns(TagStr).Index
            For i = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                Dim level As String = Trim(.Cells(i, getColumnIndex("레벨")).Value)
                columnIndex = getColumnIndex("정보")
                Select Case UCase(level)
                    Case "B"
                        If UCase(.Cells(i, columnIndex).Tag) = "B" Then
                            .Cells(i, columnIndex).Value = My.Resources.Level_B
                            .Cells(i, columnIndex).Tag = ""
                        Else
                            .Cells(i, columnIndex).Value = My.Resources.Level_B_ani
                            .Cells(i, columnIndex).Tag = "B"
                        End If
                    Case "C"
                        If UCase(.Cells(i, columnIndex).Tag) = "C" Then
                            .Cells(i, columnIndex).Value = My.Resources.Level_C
                            .Cells(i, columnIndex).Tag = ""
                        Else
                            .Cells(i, columnIndex).Value = My.Resources.Level_C_ani
                            .Cells(i, columnIndex).Tag = "C"
                        End If
                End Select
                ' Alignment is reapplied to every row on every tick, including rows whose level is
                ' neither B nor C.
                .Cells(i, columnIndex).HorizontalAlignment = CellHorizontalAlignment.Center
                .Cells(i, columnIndex).VerticalAlignment = CellVerticalAlignment.Center
            Next
        End With

    End Sub

    '설정 저장
    Private Sub btn화면저장_Click(sender As Object, e As EventArgs) Handles btn화면저장.Click

        ' Captures the current control sizes into the setting, then persists them.
        Call ControlsSize_MakeCollection(Me, mySet.Reason_화면저장)
        mySet.Save()
        Msg("화면 저장되었습니다.", MessageBoxButtons.OK, 1, "")

    End Sub

    Private Sub btn초기화_Click(sender As Object, e As EventArgs) Handles btn초기화.Click

        ' Clears the stored layout and saves at once; the controls now on screen are not resized
        ' here.
        mySet.Reason_화면저장 = Nothing
        mySet.Save()
        Msg("초기화되었습니다.", MessageBoxButtons.OK, 1, "")

    End Sub

    Private Sub SettingLoad()

        ' Applies the layout that the save button stored.
        Call ControlsSize_Load(Me, mySet.Reason_화면저장)

    End Sub
End Class
