' Runs a dialog that lists the results of a drug-utilisation check in a spread sheet and collects
' prescription and claim exception reasons for each result before they are reported. durResultList
' fills the sheet from durRltSet and the shared durRlt2 array, and each row records its sheet
' position back into its record. Clicking a row sets the shared nIndex, which the reason combo
' handlers and btnAdd_Click then use to edit that record and update its row. btnSend_Click reads
' the rows back, registers excluded drugs, adds reason reports, checks that claim reasons are
' complete and, when allowed, sends the report. reasonClear resets the input panel and nIndex, so
' a row must be clicked again before the next edit.
Imports pelnodexModCommon

Partial Public Class frmHiraDurReason
    Inherits DevComponents.DotNetBar.OfficeForm

    '<<<< Class/Handle Variable Declare Start >>>>>
    '<<<< Variable Declare Start >>>>>
    Private ReadOnly mySet As New My.MySettings()

    ''' <summary>
    ''' InitializeComponent must run first so the designer controls exist before SettingLoad runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        SettingLoad()
    End Sub

    ''' <summary>
    ''' Rebuilds the sheet from the start, so calling it again does not duplicate rows.
    ''' </summary>
    Public Sub durResultList()
        Dim sPt As FarPoint.Win.Spread.SheetView
        Dim i As Long
        sPt = sprDurResult.Sheets(0)
        ' Rows are cleared and RowCount is set to zero so that resultSpreadInsert, which appends
        ' after the last non-empty row, starts at row 0.
        sPt.ClearRange(0, 0, sPt.RowCount, sPt.ColumnCount, True)
        sPt.RowCount = 0
        sPt = Nothing
        'Main Loop
        With durRltSet
            ' After the rewind, one NextResult call moves to the first result, and Totalcnt calls
            ' are then made in the loop. durRltSet.Index selects the durRlt2 record to show.
            .RewindResult()
            .NextResult()
            For i = 1 To .Totalcnt
                ' Skips an index beyond the end of durRlt2 instead of raising an out-of-range
                ' error.
                If durRltSet.Index <= UBound(durRlt2) Then
                    Call resultSpreadInsert(durRlt2(durRltSet.Index))
                End If
                .NextResult()
            Next
        End With
        ' When patientInfo is set, the list is read-only: adding, sending and reason management
        ' are disabled.
        If patientInfo Then
            btnAdd.Enabled = False
            btnSend.Enabled = False
            btnReasonManage.Enabled = False
        Else
            btnAdd.Enabled = True
            btnSend.Enabled = True
            btnReasonManage.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Pulls out the first bracketed span of the message, brackets included, as the only element of
    ''' Msgs. For example, "abc [X] def" gives st=5 and ed=7, so Msgs(0) is "[X]". It returns False
    ''' when either bracket is missing or "[" comes after "]".
    ''' </summary>
    Private Function messageToArray(oMessage As String, ByRef Msgs() As String) As Boolean
        Dim st As Integer
        Dim ed As Integer

        st = 0
        ed = 0
        Erase Msgs
        ' Erase followed by ReDim leaves a one-element array, even when the function returns
        ' False.
        ReDim Preserve Msgs(0)
        st = InStr(1, oMessage, "[")
        ed = InStr(1, oMessage, "]")
        If st = 0 Or ed = 0 Or st > ed Then
            messageToArray = False
            Exit Function
        End If
        Msgs(0) = Mid(oMessage, st, ed - st + 1)
        messageToArray = True

    End Function

    ''' <summary>
    ''' Appends one record as a new row. durRlt2 is passed ByRef so that the row number written to
    ''' its Row field stays on the caller's array element.
    ''' </summary>
    Private Sub resultSpreadInsert(ByRef durRlt2 As durResultSet2)
        Dim iRow As Long
        Dim Msgs() As String
        Dim bMessageFlag As Boolean

        Dim oSheet = sprDurResult.Sheets(0)

        ' Finds a column by its header caption and returns -1 when no header matches. Cells are
        ' addressed by caption, not by fixed position.
        Dim colIdx = Function(colName As String) As Integer
                         For c As Integer = 0 To oSheet.ColumnCount - 1
                             If oSheet.ColumnHeader.Cells(0, c).Text = colName Then Return c
                         Next
                         Return -1
                     End Function
        ' '점검내용의 첫개]]로 구성되는 데이터 추출...
        iRow = oSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) + 1
        bMessageFlag = messageToArray(durRlt2.Message, Msgs)
        ' The row count is grown by one so the target row exists before cells are written.
        oSheet.RowCount = iRow + 1
        oSheet.Cells(iRow, colIdx("순번")).Text = durRlt2.Index
        oSheet.Cells(iRow, colIdx("구분")).Text = examTypeNameSeek(durRlt2.ExamTypeCD)
        ' When the message has a bracketed span, GetRTF_Text receives the trimmed message, that
        ' span and Color.Red. Otherwise the plain message is stored.
        oSheet.Cells(iRow, colIdx("DUR점검내용")).Value =
                If(bMessageFlag, clsSelectionTextColor.GetRTF_Text(RTrim(durRlt2.Message), Msgs, , Color.Red, True), durRlt2.Message)
        oSheet.Cells(iRow, colIdx("입력약품")).Text = durRlt2.MedcNMA
        oSheet.Cells(iRow, colIdx("복용약품")).Text = durRlt2.MedcNMB
        oSheet.Cells(iRow, colIdx("사유코드")).Text = durRlt2.reasonCD
        oSheet.Cells(iRow, colIdx("처방사유")).Text = durRlt2.Reason
        oSheet.Cells(iRow, colIdx("청구사유")).Text = durRlt2.creasonCD
        oSheet.Cells(iRow, colIdx("청구사유내용")).Text = durRlt2.cReason
        oSheet.Cells(iRow, colIdx("특정내역")).Text = durRlt2.pelnodexCode
        oSheet.Cells(iRow, colIdx("레벨")).Text = durRlt2.Level
        oSheet.Cells(iRow, colIdx("Type")).Text = durRlt2.Type
        oSheet.Cells(iRow, colIdx("약품코드")).Text = durRlt2.MedcCDA

        ' reasonSpreadInsert later relies on this stored row to update the reason cells.
        durRlt2.Row = iRow
        ' Only levels A to D get an icon, and any other level leaves the info cell empty.
        Select Case durRlt2.Level
            Case "A"
                oSheet.Cells(iRow, colIdx("정보")).Value = My.Resources.Level_A
            Case "B"
                oSheet.Cells(iRow, colIdx("정보")).Value = My.Resources.Level_B
            Case "C"
                oSheet.Cells(iRow, colIdx("정보")).Value = My.Resources.Level_C
            Case "D"
                oSheet.Cells(iRow, colIdx("정보")).Value = My.Resources.Level_D
        End Select
        oSheet.Cells(iRow, colIdx("정보")).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        oSheet.Cells(iRow, colIdx("정보")).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ' For types 0, 1, 5 and 6, a message with no bracketed span is shown entirely in red.
        Select Case Trim(durRlt2.Type)
            Case "0", "1", "5", "6"
                If Not bMessageFlag Then oSheet.Cells(iRow, colIdx("DUR점검내용")).ForeColor = Color.Red
        End Select
    End Sub

    ''' <summary>
    ''' Handles the claim-reason combo. Code "E" opens free text, unless the prescription code
    ''' starts with "T"; any other code copies its first letter into txtCReason.
    ''' </summary>
    Private Sub cmbCReasonCD_SelectedValueChanged(sender As Object,
                                                  e As EventArgs) _
                                                  Handles cmbCReasonCD.SelectedValueChanged
        Dim comboText As String
        comboText = Trim(cmbCReasonCD.Text)
        cmbCReasonCD.Width = 852
        lblCReasonName.Text = reasonNameSeekC(Strings.Left(comboText, 1))
        ''text입력선택 시 text입력필드 포커스잡아준다.
        Select Case UCase(Strings.Left(comboText, 1))
            Case "E"
                ' When the prescription reason is "T", the E branch leaves txtCReason unchanged,
                ' and btnAdd_Click then builds the claim text from the prescription text instead.
                If Strings.Left(cmbReasonCD.Text, 1) <> "T" Then
                    txtCReason.Enabled = True
                    txtCReason.Text = ""
                    txtCReason.Focus()
                End If
            Case Else
                txtCReason.Enabled = False
                ' For a non-E code, its letter becomes the claim text. This keeps txtCReason
                ' non-empty for the check in btnAdd_Click.
                txtCReason.Text = Strings.Left(comboText, 1)
        End Select
    End Sub

    Private Sub cmbCReasonCD_DropDown(sender As Object, e As EventArgs) Handles cmbCReasonCD.DropDown
    End Sub

    Private Sub cmbReasonCD_SelectedValueChanged(sender As Object,
                                                 e As EventArgs) _
                                                 Handles cmbReasonCD.SelectedValueChanged
        reasonCdClicked()
    End Sub

    ''' <summary>
    ''' Reacts to the prescription reason code, using the record selected by nIndex.
    ''' </summary>
    Private Sub reasonCdClicked()
        Dim comboText As String

        comboText = Trim(cmbReasonCD.Text)
        '''text입력선택 시 text입력필드 포커스잡아준다.
        If UCase(comboText) = "TEXT입력" Then
            cmbReason.Enabled = True
            cmbReason.Text = ""
            cmbReason.Focus()
            Exit Sub
        End If
        cmbReasonCD.Width = 852
        lblReasonName.Text = reasonNameSeek(Strings.Left(comboText, 1))
        Select Case UCase(Strings.Left(comboText, 1))
            Case "T"
                cmbReason.Enabled = True
                cmbReason.Text = ""
                cmbReason.Focus()
                Select Case Trim(durRlt2(nIndex).Type)
                    Case "5"
                        ' For type 5 with a "T" reason, the claim combo is set to its fourth item.
                        ' This raises cmbCReasonCD_SelectedValueChanged, and txtCReason is
                        ' disabled after that handler runs.
                        cmbCReasonCD.SelectedIndex = 3
                        txtCReason.Enabled = False
                End Select
            Case Else
                cmbReason.Enabled = False
                ' Takes the item text from the third character on, after a one-letter code and one
                ' separator. For example, "A 설명" gives "설명".
                cmbReason.Text = Trim(Strings.Mid(comboText, 3))
                Select Case Trim(durRlt2(nIndex).Type)
                    Case "5" ''병용금기
                        ' For type 5 with an "E" claim code, free claim text is opened again
                        ' because the prescription reason is now fixed.
                        If Trim(Strings.Left(cmbCReasonCD.Text, 1)) = "E" Then
                            txtCReason.Enabled = True
                            txtCReason.Focus()
                        End If
                End Select
        End Select

    End Sub

    Private Sub cmbReasonCD_DropDown(sender As Object, e As EventArgs) Handles cmbReasonCD.DropDown
    End Sub

    ''' <summary>
    ''' Validates the reason input and builds the claim fields by result type. It then copies them
    ''' to the selected record and to matching records that have no reason yet.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Dim reasonStr As String
        Dim reasonText As String
        Dim creasonStr As String
        Dim creasonText As String
        Dim pelnodexCode As String
        Dim bHiraTypeFlag As Boolean
        Dim i As Long

        reasonStr = Trim(cmbReasonCD.Text)
        reasonText = Trim(cmbReason.Text)
        ' The prescription reason text is required only while the code combo is enabled.
        If cmbReasonCD.Enabled = True And Trim(reasonText) = "" Then
            MsgBox("예외사유내용을 입력하세요.!!")
            cmbReason.Focus()
            Exit Sub

        End If
        creasonStr = Trim(cmbCReasonCD.Text)
        creasonText = Trim(txtCReason.Text)
        pelnodexCode = ""
        Select Case Trim(durRlt2(nIndex).Type)
            ' For types 0 and 1, the claim code is dropped and the claim text reuses the
            ' prescription reason.
            Case "0", "1"
                creasonStr = ""
                creasonText = reasonText
                pelnodexCode = "JT011"
            Case "5" ''병용금기
                Select Case UCase(Strings.Left(creasonStr, 1))
                    Case "E"
                        ' As for type 8, only the first letter of the code is tested.
                        If UCase(Strings.Left(reasonStr, 1)) = "T" Then
                            creasonText = Strings.Left(creasonStr, 1) & "/" & reasonText
                        Else
                            If Trim(creasonText) = "" Then
                                Msg("청구예외사유내용을 입력하세요.!!", MessageBoxButtons.OK, 1, "")
                                txtCReason.Focus()
                                Exit Sub
                            End If
                            ' An E claim is stored as "E/" followed by the text, for example "E/"
                            ' & "사유" gives "E/사유".
                            creasonText = Strings.Left(creasonStr, 1) & "/" & creasonText
                        End If
                    Case Else
                        If Trim(creasonText) = "" Then
                            Msg("청구예외사유내용을 입력하세요.!!", MessageBoxButtons.OK, 1, "")
                            txtCReason.Focus()
                            Exit Sub
                        End If
                        ' For a non-E code, the claim text is just the code letter.
                        creasonText = Strings.Left(creasonStr, 1)
                End Select
                pelnodexCode = "JT010"
            Case "6"
                creasonStr = ""
                ' Type 6 combines the drug code and the reason, for example "Y/" & MedcCDA & "/" &
                ' reasonText.
                creasonText = "Y/" & durRlt2(nIndex).MedcCDA & "/" & reasonText
                pelnodexCode = "MT024"
            Case "8" ''대체조제
                ' Type 8 rebuilds the claim text only for code "E". Other codes keep the typed
                ' text, and pelnodexCode stays empty.
                Select Case UCase(Strings.Left(creasonStr, 1))
                    Case "E"
                        If UCase(Strings.Left(reasonStr, 1)) = "T" Then
                            creasonText = Strings.Left(creasonStr, 1) & "/" & reasonText
                        Else
                            If Trim(creasonText) = "" Then
                                Msg("청구예외사유내용을 입력하세요.!!", MessageBoxButtons.OK, 1, "")
                                txtCReason.Focus()
                                Exit Sub
                            End If
                            creasonText = Strings.Left(creasonStr, 1) & "/" & creasonText
                        End If
                End Select
        End Select
        ' The stored reason code is the uppercase first letter, or empty for free text entry.
        Select Case UCase(reasonStr)
            Case "TEXT입력"
                reasonStr = ""
            Case Else
                reasonStr = UCase(Strings.Left(reasonStr, 1))
        End Select
        ' Starts at 1, so element 0 of durRlt2 is never written.
        For i = 1 To UBound(durRlt2)
            bHiraTypeFlag = False
            If i = nIndex Then
                bHiraTypeFlag = True
            ElseIf Trim(durRlt2(nIndex).Type) = Trim(durRlt2(i).Type) _
             And Trim(durRlt2(i).reasonCD) = "" Then
                bHiraTypeFlag = True
            End If
            If bHiraTypeFlag Then
                With durRlt2(i)
                    .reasonCD = reasonStr
                    .Reason = reasonText
                    .creasonCD = Strings.Left(creasonStr, 1)
                    .cReason = creasonText
                    .pelnodexCode = pelnodexCode
                    ' The updated record is written back to its own sheet row through the stored
                    ' Row field.
                    Call reasonSpreadInsert(durRlt2(i))
                End With
            End If
        Next
        ' Clears the panel and resets nIndex, so the next edit needs a fresh row click.
        Call reasonClear()
    End Sub

    ''' <summary>
    ''' Rewrites only the five reason columns of the record's existing row, using the Row field set
    ''' by resultSpreadInsert.
    ''' </summary>
    Private Sub reasonSpreadInsert(ByVal durRlt2 As durResultSet2)
        Dim oSheet = sprDurResult.Sheets(0)
        Dim iRow As Long
        Dim colIdx = Function(colName As String) As Integer
                         For c As Integer = 0 To oSheet.ColumnCount - 1
                             If oSheet.ColumnHeader.Cells(0, c).Text = colName Then Return c
                         Next
                         Return -1
                     End Function
        With durRlt2
            iRow = durRlt2.Row
            oSheet.Cells(iRow, colIdx("사유코드")).Text = durRlt2.reasonCD
            oSheet.Cells(iRow, colIdx("처방사유")).Text = durRlt2.Reason
            oSheet.Cells(iRow, colIdx("청구사유")).Text = durRlt2.creasonCD
            oSheet.Cells(iRow, colIdx("청구사유내용")).Text = durRlt2.cReason
            oSheet.Cells(iRow, colIdx("특정내역")).Text = durRlt2.pelnodexCode
        End With

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' durCancel tells the rest of the program that the reasons were not sent.
        durCancel = True
        Me.Close()
    End Sub

    Private Sub btnReasonManage_Click(sender As Object, e As EventArgs) Handles btnReasonManage.Click
        Call reasonManageShow()
    End Sub

    Private Sub reasonManageShow()

        ' Returns without opening a second window when FormActing reports the manager form as
        ' active.
        If FormActing("frmHiraDURReasonManage") Then Exit Sub

        Dim nfrmHiraDURReasonManage As frmHiraDURReasonManage
        nfrmHiraDURReasonManage = New frmHiraDURReasonManage

        ' Ymd and firstSetting are set before ShowDialog, so the manager opens already set up.
        ' ShowDialog blocks until the manager closes.
        nfrmHiraDURReasonManage.Ymd = Ymd
        nfrmHiraDURReasonManage.firstSetting()
        Call nfrmHiraDURReasonManage.ShowDialog()
    End Sub

    ''' <summary>
    ''' Processes every data row, then checks that claim reasons are complete, and then sends the
    ''' report. Any failure code from the client stops the whole operation at that point.
    ''' </summary>
    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        Dim i As Integer
        Dim nRow As Integer
        Dim reasonStr As String
        Dim reasonText As String
        Dim cReasonStr As String
        Dim cReasonText As String
        Dim Result As Long
        Dim level As String
        Dim exMediCode As String
        Dim cReasonCnt As Long
        Dim hiraExamCnt As Long

        If patientInfo Then
            Me.Close()
        End If
        cReasonCnt = 0
        hiraExamCnt = 0
        With sprDurResult.Sheets(0)
            Dim colIdx = Function(colName As String) As Integer
                             For c As Integer = 0 To .ColumnCount - 1
                                 If .ColumnHeader.Cells(0, c).Text = colName Then Return c
                             Next
                             Return -1
                         End Function
            For i = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                nRow = 0
                ' The 순번 cell is used as the durRlt2 index. Rows whose cell is empty or not
                ' numeric give 0 and are skipped.
                If IsNumeric(.Cells(i, colIdx("순번")).Text) Then nRow = CLng(.Cells(i, colIdx("순번")).Text)
                If nRow = 0 Then
                    GoTo Continue_i
                End If
                level = Trim(.Cells(i, colIdx("레벨")).Text)
                reasonStr = Trim(.Cells(i, colIdx("사유코드")).Text)
                reasonText = Trim(.Cells(i, colIdx("처방사유")).Text)
                cReasonStr = Trim(.Cells(i, colIdx("청구사유")).Text)
                cReasonText = Trim(.Cells(i, colIdx("청구사유내용")).Text)

                Select Case UCase(level)
                    Case Is = "A"
                        ' For a level A row whose 제외 cell is checked, the drug is registered as
                        ' excluded. A non-zero result aborts the send.
                        If .Cells(i, colIdx("제외")).Value Then
                            exMediCode = Trim(.Cells(i, colIdx("약품코드")).Text)
                            Result = durClient.InsertExMedi(exMediCode)
                            If (Result <> 0) Then
                                MsgBox("오류 : 제외약품 등록 실패:" & CStr(Result), MsgBoxStyle.Critical, "예 시 회 사 (주)")
                                Exit Sub
                            End If
                        End If
                    Case Else
                        ' For other levels, types 0, 1, 5 and 6 are counted, along with how many
                        ' of them have claim text. These two counts are compared after the loop.
                        Select Case Trim(durRlt2(nRow).Type)
                            Case "0", "1", "5", "6" ''성분중복, 용량주의, 병용금기, 임부금기
                                hiraExamCnt = hiraExamCnt + 1
                                If Trim(cReasonText) <> "" Then
                                    cReasonCnt = cReasonCnt + 1
                                End If
                        End Select
                End Select
                Select Case UCase(level)
                    Case Is = "B", "D" ''임부, 연령금기
                        ' Level B reasons are always added, but a level D row with no prescription
                        ' reason is skipped.
                        If UCase(level) = "D" And Trim(reasonText) = "" Then GoTo Continue_i
                        Result = durRltSet.AddReport(nRow, reasonStr, reasonText)
                        If (Result <> 0) Then
                            MsgBox("오류 : 사유전송 실패:" & CStr(Result), MsgBoxStyle.Critical, "예 시 회 사 (주)")
                            Exit Sub
                        End If

                End Select
Continue_i:

            Next
        End With
        ' This completeness check runs after the loop, so reports added above have already been
        ' made when it stops the send.
        If Not durPhamacy Then
            If hiraExamCnt > cReasonCnt Then
                MsgBox("청구예외사유를 입력하지 않은 점검결과가 있습니다.!!", MsgBoxStyle.Critical, "예 시 회 사 (주)")
                Exit Sub
            End If
        End If

        durCancel = False

        ' The report is sent only when durRltSet has results, Etc1 is not "1", and the Weibgu/Type
        ' pair is not "1"/"08".
        If Not (Trim(dlR.Weibgu) = "1" And Trim(dlR.Type) = "08") And Trim(dlR.Etc1) <> "1" AndAlso durRltSet.Totalcnt > 0 Then
            Call durReportSend(durClient, durPres, durRltSet)
        End If
        Me.Close()
        Exit Sub

    End Sub

    Private Sub frmHiraDurReason_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Close()

    End Sub

    ''' <summary>
    ''' Clicking a body cell with the left button selects that row's record. The panel is cleared
    ''' first, so nIndex stays 0 when the row has no numeric 순번.
    ''' </summary>
    Private Sub sprDurResult_CellClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprDurResult.CellClick
        If (Not e.ColumnHeader) Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Call reasonClear()
                With sprDurResult.Sheets(0)
                    Dim colIdx = Function(colName As String) As Integer
                                     For c As Integer = 0 To .ColumnCount - 1
                                         If .ColumnHeader.Cells(0, c).Text = colName Then Return c
                                     Next
                                     Return -1
                                 End Function
                    nIndex = 0
                    If IsNumeric(.Cells(e.Row, colIdx("순번")).Text) Then _
                        nIndex = CLng(.Cells(e.Row, colIdx("순번")).Text)
                    If nIndex <> 0 Then
                        ' The selected index is filled in by durReasonSetting and durResultDisplay
                        ' for the combo handlers and btnAdd_Click to use.
                        durReasonSetting(nIndex)
                        durResultDisplay(nIndex)
                    End If
                End With

            End If
        End If
    End Sub

    ''' <summary>
    ''' Empties the detail and reason controls and disables both reason groups. Setting nIndex to 0
    ''' clears the current selection.
    ''' </summary>
    Private Sub reasonClear()
        txtMessage.Text = ""
        txtNotice.Text = ""
        txtMedcNMB.Text = ""
        txtDDMqtyFreqB.Text = ""
        txtDDExecFreqB.Text = ""
        txtMdcnExecFreqB.Text = ""
        txtDpPrscAdminName.Text = ""
        txtDpPrscTel.Text = ""
        txtDpPrscName.Text = ""
        txtDpPrscYYMMDD.Text = ""
        txtDpPrscHMMSS.Text = ""

        txtDpMakeAdminName.Text = ""
        txtDpMakeTel.Text = ""
        txtDpMakeName.Text = ""
        txtDpMakeYYMMDD.Text = ""
        txtDpMakeHMMSS.Text = ""

        ' The code lists are cleared here, so they must be loaded again for each selected record.
        cmbReasonCD.Items.Clear()
        cmbReasonCD.Width = 852
        cmbReasonCD.Text = ""
        cmbReason.Text = ""
        cmbReason.Enabled = False
        cmbReason.Text = ""
        lblReasonName.Text = ""
        grpReason.Enabled = False

        cmbCReasonCD.Items.Clear()
        cmbCReasonCD.Width = 852
        cmbCReasonCD.Text = ""
        txtCReason.Text = ""
        lblCReasonName.Text = ""
        grpCReason.Enabled = False
        nIndex = 0
    End Sub

End Class
