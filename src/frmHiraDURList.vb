' Lists DUR check records in a two-tab FarPoint spread and prints or exports whichever tab is
' selected. The records are filtered by business unit, inpatient or outpatient visit type, date
' range and, optionally, one chart number. One click handler routes the search, print, printer and
' export buttons. A search validates the filters, clears the active sheet, shows the progress bar
' and calls the reader for that tab. Tab 0 is filled from durlist, with each record's
' durreasonlist rows stacked below it and merged cells on the left; tab 1 is filled from
' durreason, one row per record. Chart numbers are zero-padded and checked against wj before a
' search, and every string value put into SQL text goes through SqlText.
Imports pelnodexModCommon
Imports MySql.Data.MySqlClient

Public Class frmHiraDURList
    '폼로드여부

    Dim FormLoadChk As Boolean = False

    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        cmdSearch.Click,
        cmdPrinter.Click,
        cmdPrint.Click,
        cmdExcel.Click

        ' The sender's Name, upper-cased, picks the action, so a button whose Name matches none of
        ' these cases does nothing.
        Select Case CType(sender, DevComponents.DotNetBar.ButtonX).Name.ToUpper
            Case "CMDSEARCH"
                Call listLoad()

            Case "CMDPRINT"
                Call SpreadToPrint()

            Case "CMDEXCEL"
                Call SpreadToExcel()

            Case "CMDPRINTER"
                Call PrinterSet()

        End Select

    End Sub

    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' 스프레드 출력
    ''' </summary>
    Private Sub SpreadToPrint()

        Dim sPrintHead1 As String = ""
        Dim sPrintHead2 As String = ""

        ' FarPoint print header codes: font, size, bold, underline and related flags. The first
        ' string styles the title line and the second styles the info line, with /f1 and /f2
        ' selecting them below.
        sPrintHead1 = "/fn""돋움""/fz""16""/fb1/fi0/fu1/fk0/fs1"
        sPrintHead2 = "/fn""돋움""/fz""10""/fb1/fi0/fu0/fk0/fs2"

        Dim strHead1 As String = ""
        Dim strHead2 As String = ""
        Dim sSaup As String = ""
        Dim sDate1 As String = ""
        Dim strHead As String = ""
        Dim strRange As String = ""
        Dim sWeibgu As String = ""
        ' The selected tab index is used directly as the sheet index, the same mapping listLoad
        ' relies on.
        Dim ActSheet As Integer = TabDur.SelectedTabIndex
        Dim lastRow As Integer = sprDURList.Sheets(ActSheet).GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
        ' A negative last row means the sheet holds no data, so nothing is sent to the printer.
        If lastRow < 0 Then
            Exit Sub
        End If
        sSaup = Trim(cmbSaup.Text)
        If optIb.CheckState = CheckState.Checked Then
            sWeibgu = "입원"
        Else
            sWeibgu = "외래"
        End If
        ' The visit-type word comes from optIb, matching the "1"/"2" filter chosen in listLoad.
        strHead = "DUR사유리스트(" & sWeibgu & ")"

        sDate1 = Format(Today, "yyyy-MM-dd")
        ' The range is read from the pickers at print time, not from the values used by the last
        ' search.
        strRange = Format(dtpSymd.Value, "yyyy-MM-dd") & " ~ " & Format(dtpEymd.Value, "yyyy-MM-dd")

        With sprDURList.Sheets(ActSheet).PrintInfo
            .Orientation = FarPoint.Win.Spread.PrintOrientation.Landscape
            .ShowBorder = True
            .ShowShadows = False
            .UseMax = True
            .Margin.Left = 50
            .Margin.Right = 0
            .Margin.Top = 400
            .Margin.Bottom = 100

            Dim rules As FarPoint.Win.Spread.SmartPrintRulesCollection = New FarPoint.Win.Spread.SmartPrintRulesCollection()
            ' Smart printing tries scales from 1.0 down to 0.3 in 0.01 steps to make the sheet fit
            ' the page-width rule set below.
            rules.Add(New FarPoint.Win.Spread.ScaleRule(FarPoint.Win.Spread.ResetOption.All, 1.0F, 0.3F, 0.01F))
            .SmartPrintRules = rules
            ' One page wide with up to 1000 pages tall: columns are shrunk to fit the width while
            ' rows may run onto as many pages as needed.
            .SmartPrintPagesWide = 1
            .SmartPrintPagesTall = 1000
            .UseSmartPrint = True
            strHead1 = sPrintHead1 & "/f1" & "/c" & strHead & "/n /n"
            ' In the header, /l, /c and /r place text left, centre and right, /p and /pc give the
            ' page number and page count, and /n breaks the line.
            strHead2 = sPrintHead2 & "/f2" & "/l출력일자 : " & sDate1 & "/c사업자 : " & sSaup & "      기간 : " & strRange & "/r" & "Page: /p///pc" & "/n"
            .Header = strHead1 & strHead2
        End With

        sprDURList.SafePrint(sprDURList, ActSheet)

    End Sub

    ''' <summary>
    ''' 스프레드 엑셀
    ''' </summary>
    Private Sub SpreadToExcel()

        Dim Sp As New SaveFileDialog()
        Dim sFile As String = ""
        Dim Sheet As Integer = TabDur.SelectedTabIndex
        ' As with printing, an empty sheet ends the export before any dialog appears.
        Dim lastRow As Integer = sprDURList.Sheets(Sheet).GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
        If lastRow < 0 Then
            Exit Sub
        End If
        Dim DurListSheet As FarPoint.Win.Spread.SheetView
        sFile = "DUR리스트.xls"

        Try
            Sp.FileName = sFile
            Sp.Title = "DUR리스트 저장"
            Sp.Filter = "Microsoft Excel 통합문서 (*.csv)|*.csv|(*.xls)|*.xls"
            Sp.FilterIndex = 0

            With Sp
                ' Cancelling leaves through Exit Sub, and the Finally block still disposes the
                ' dialog.
                If .ShowDialog() <> DialogResult.OK Then
                    Exit Sub
                End If
                sFile = .FileName
            End With

            DurListSheet = sprDURList.Sheets(Sheet)
            ' Protection is lifted only for the save and is set back to True right after SaveExcel
            ' returns.
            DurListSheet.Protect = False
            ' BothCustomOnly writes the custom row and column header text along with the cells.
            sprDURList.SaveExcel(sFile, FarPoint.Win.Spread.Model.IncludeHeaders.BothCustomOnly)
            DurListSheet.Protect = True
        Catch ex As Exception
            ' Any failure in the dialog or the save is passed to modCommon.ErrLog2 with its
            ' message and is not rethrown.
            modCommon.ErrLog2(ex.Message, True)
        Finally
            Sp.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' 프린터셋업
    ''' </summary>
    Private Sub PrinterSet()

        Dim Pdialog As New PrintDialog()
        ' The printer chosen here prints the list.
        If Pdialog.ShowDialog() = DialogResult.OK Then
            ' The printer is set on every sheet, so both tabs print to the chosen device whichever
            ' tab is active later.
            For Each sheet As FarPoint.Win.Spread.SheetView In sprDURList.Sheets
                sheet.PrintInfo.Printer = Pdialog.PrinterSettings.PrinterName
            Next
        End If

    End Sub

    ''' <summary>
    ''' 차트번호직접조회
    ''' </summary>
    Private Sub txtChart_ButtonCustomClick(ByVal sender As Object, ByVal e As EventArgs) Handles txtChart.ButtonCustomClick

        Dim objFrm As Object = Nothing
        Dim sChart As String = ""

        ' clsSeek is created by name from pelnodexSeek.dll and called late-bound; the chosen chart
        ' number is read back from sChart.
        objFrm = DllReflection("pelnodexSeek.dll", "clsSeek")
        Call objFrm.InjukSearch(WSREC, myCon, "수진자명", sChart)

        ' A blank sChart after the search ends the handler with no lookup.
        If Trim(sChart) = "" Then
            Exit Sub
        End If
        ' Only the first 8 characters are looked up, the same width that txtChart_KeyDown pads
        ' numbers to.
        If wjSeek(Strings.Left(sChart, 8)) Then
            cmdSearch.Focus()
        End If

    End Sub

    ''' <summary>
    ''' SQL 문자열 값 이스케이프
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        ' Nothing becomes an empty string before MySqlHelper.EscapeString escapes quotes and
        ' backslashes, so the value stays inside the single-quoted literal it is placed in.
        Return MySqlHelper.EscapeString(If(value, ""))
    End Function

    ''' <summary>
    ''' 환자 조회
    ''' </summary>
    ''' <param name="Chart"></param>
    ''' <returns></returns>
    Private Function wjSeek(ByVal Chart As String) As Boolean

        Dim rs As DataTable
        Dim s As String = " SELECT wj_suname FROM wj "

        ' Exact match on wj_chart, so the number must already carry its leading zeros.
        s = s & vbCrLf & " WHERE wj_chart = '" & SqlText(Chart) & "' "
        rs = My_SELECT(myCon, s, "")

        ' On no match the caller decides what to do; txtChart_KeyDown clears the box, while the
        ' popup path leaves the text as it was.
        If rs.Rows.Count = 0 Then
            Return False
        End If

        Dim sRow() As DataRow = rs.Select()

        txtChart.Text = Trim(Chart)
        ' Appending "" turns a DBNull name into an empty string before Trim.
        lblSuname.Text = Trim(sRow(0)("wj_suname") & "")
        rs = Nothing
        Return True

    End Function

    ''' <summary>
    ''' 폼종료
    ''' </summary>
    Private Sub frmHiraDURList_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the form's controls as soon as it closes.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' 엔터시 전체블럭
    ''' </summary>
    Private Sub txtChart_Enter(sender As Object, e As EventArgs) Handles txtChart.Enter
        ' Selecting the first 8 characters lets a new chart number overwrite the old one when the
        ' box gets focus.
        Me.txtChart.SelectionStart = 0
        Me.txtChart.SelectionLength = 8
    End Sub

    ''' <summary>
    ''' 차트번호
    ''' </summary>
    Private Sub txtChart_KeyDown(sender As Object, e As KeyEventArgs) Handles txtChart.KeyDown

        Select Case e.KeyCode

            Case Keys.Return
                Dim tChart As String = Trim(txtChart.Text)

                If Trim(tChart) = "" Then
                    Exit Sub
                End If

                ' Numeric input is zero-padded to 8 digits, e.g. "123" becomes "00000123";
                ' non-numeric text is looked up unchanged.
                If IsNumeric(tChart) Then
                    tChart = Format(Val(tChart), "00000000")
                End If
                txtChart.Text = tChart

                ' A found patient moves focus to the search button; an unknown number empties the
                ' box so a stale chart is not searched.
                If Me.wjSeek(tChart) Then
                    cmdSearch.Focus()
                Else
                    txtChart.Text = ""
                End If
        End Select

    End Sub

    ''' <summary>
    ''' 폼로드
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmHiraDURList_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call pelnodexModComSpread.modComSpread.SpreadSetCursor(Me)
        '사업자
        Call ComboSaupSet(cmbSaup)
        ' Formatting and reparsing Today leaves both pickers at midnight of the current day.
        dtpSymd.Value = CDate(Format(Today, "yyyy-MM-dd"))
        dtpEymd.Value = CDate(Format(Today, "yyyy-MM-dd"))

        ' From here on, chkAll changes enable or disable the chart panel.
        FormLoadChk = True

    End Sub

    ''' <summary>
    ''' 리스트
    ''' </summary>
    Private Sub listLoad()

        Dim sSaup As String = ""
        Dim sWeibgu As String = ""
        Dim sSymd As String = ""
        Dim sEymd As String = ""
        ' When checked, tab 0 shows records with dl_send not equal to '1' instead of those equal
        ' to '1'; tab 1 does not use it.
        Dim notSend As Boolean = chkNotSend.Checked

        ' The bar shows while rows load; a search clicked again meanwhile (DoEvents) is ignored.
        If Bar.Visible Then Exit Sub

        ' The first two characters of the combo text are used as the business unit code.
        sSaup = Strings.Left(cmbSaup.Text, 2)
        If Trim(sSaup) = "" Then
            Call Msg("사업자를 선택하세요.!!", MessageBoxButtons.OK, 1, "")
            Exit Sub
        End If

        If optIb.CheckState = CheckState.Checked Then
            sWeibgu = "1"
        Else
            sWeibgu = "2"
        End If
        sSymd = Replace(dtpSymd.Text, "-", "")
        sEymd = Replace(dtpEymd.Text, "-", "")
        ' Both dates lose their dashes and are compared as text, which orders correctly only while
        ' both are fixed-width digit strings.
        If Trim(sSymd) > Trim(sEymd) Then
            Call Msg("시작일자가 종료일자 보다 큽니다.!!", MessageBoxButtons.OK, 1, "")
            dtpEymd.Focus()
            Exit Sub
        End If

        Dim sChart As String = ""
        ' When chkAll is unchecked a chart number is required; when it is checked sChart stays
        ' empty and the readers add no chart filter.
        If chkAll.CheckState = CheckState.Unchecked Then
            sChart = Trim(txtChart.Text)
            If Trim(sChart) = "" Then
                Call Msg("조회할 차트번호를 입력하세요.!!", MessageBoxButtons.OK, 1, "")
                txtChart.Focus()
                Exit Sub
            End If
        End If

        Dim ActSheet As Integer = TabDur.SelectedTabIndex

        With sprDURList.Sheets(ActSheet)
            ' The active sheet is emptied and shrunk to zero rows so that no rows from an earlier
            ' search remain.
            .ClearRange(0, 0, .RowCount, .ColumnCount, True)
            .RowCount = 0
        End With

        Bar.Text = ""
        Bar.Value = 0
        Bar.Visible = True

        ' Tab 0 is read by ListReadDur and tab 1 by ListRead. Their Boolean results are ignored,
        ' so an empty result simply leaves the sheet with no rows.
        Select Case ActSheet
            Case 0
                ListReadDur(sSaup, sWeibgu, sSymd, sEymd, sChart, notSend)

            Case 1
                ListRead(sSaup, sWeibgu, sSymd, sEymd, sChart)

        End Select

        ' Hiding the bar again is what allows the next search through the guard at the top.
        Bar.Visible = False
    End Sub

    ''' <summary>
    ''' DUR2차
    ''' </summary>
    ''' <param name="Saup"></param>
    ''' <param name="Weibgu"></param>
    ''' <param name="Symd"></param>
    ''' <param name="Eymd"></param>
    ''' <param name="sChart"></param>
    ''' <returns></returns>
    Private Function ListReadDur(ByVal Saup As String,
                                 ByVal Weibgu As String,
                                 ByVal Symd As String,
                                 ByVal Eymd As String,
                                 ByVal sChart As String,
                                 Optional notSended As Boolean = False) As Boolean

        Dim rs As DataTable
        Dim strSql As String

        Dim sql As String
        Dim Rrs As DataTable

        Dim RowPoint As Integer = 0
        Dim IndexPoint As Integer = 0

        Dim dlRecord As durListRecord
        Dim drlRecord As durReaonListRecord

        ' Each record is joined to its doctor. When doctor_jungji is blank, only doctor_ymd <=
        ' dl_ymd is required; otherwise dl_ymd must also be on or before doctor_jungji.
        strSql = " SELECT a.*, b.doctor_myung FROM durlist a, doctor b "
        strSql = strSql & vbCrLf & " WHERE a.dl_jinchal = b.doctor_code  "

        strSql = strSql & vbCrLf & " AND (( b.doctor_jungji = '' AND b.doctor_ymd <= a.dl_ymd ) "
        strSql = strSql & vbCrLf & " OR ( b.doctor_jungji <> '' AND b.doctor_ymd <= a.dl_ymd AND b.doctor_jungji >=a.dl_ymd )) "

        strSql = strSql & vbCrLf & " AND a.dl_saup = '" & SqlText(Saup) & "' "
        strSql = strSql & vbCrLf & " AND a.dl_weibgu = '" & SqlText(Weibgu) & "' "
        strSql = strSql & vbCrLf & " AND a.dl_ymd >= '" & SqlText(Symd) & "' "
        strSql = strSql & vbCrLf & " AND a.dl_ymd <= '" & SqlText(Eymd) & "' "

        If Trim(sChart) <> "" Then
            strSql = strSql & vbCrLf & " AND a.dl_chart = '" & SqlText(sChart) & "' "
        End If

        ' Exactly one of the two send filters is applied, so sent and unsent records never appear
        ' in the same list.
        If notSended Then
            strSql += " AND a.dl_send <> '1' "
        Else
            strSql += " AND a.dl_send = '1' "
        End If
        strSql += vbCrLf & " AND a.dl_dc <> '1' "
        ' Sorting by date, chart, yuhyung and doctor keeps each visit's records together in the
        ' list.
        strSql += vbCrLf & " ORDER BY a.dl_ymd ASC, a.dl_chart ASC, a.dl_yuhyung ASC, a.dl_jinchal ASC "

        rs = My_SELECT(myCon, strSql, "")

        If rs.Rows.Count = 0 Then
            rs = Nothing
            Return False
        End If

        Dim StartNo As Integer = 0

        Dim mySpd As FarPoint.Win.Spread.SheetView = sprDURList.Sheets(0)
        Dim lastRow As Integer
        Dim cntS As Integer = 0
        lastRow = rs.Rows.Count
        ' One row per record plus two spare rows; each extra reason row adds one more below, and
        ' the count is trimmed at the end.
        mySpd.RowCount = lastRow + 2

        For Each row As DataRow In rs.Rows
            ' DoEvents keeps the progress bar repainting during the loop; it is also why listLoad
            ' checks Bar.Visible before starting.
            Application.DoEvents()
            cntS += 1
            Call dlRecordClear(dlRecord)
            dlRecord = dlReadFromRs(row)

            ' StartNo and IndexPoint both mark the record's first row, so the merged cells can
            ' span from there to the record's last reason row.
            mySpd.Cells(RowPoint, 0).Text = Dtrim(dlRecord.Ymd)
            StartNo = RowPoint
            mySpd.Cells(RowPoint, 1).Text = dlRecord.Chart
            mySpd.Cells(RowPoint, 2).Text = dlRecord.Yuhyung
            mySpd.Cells(RowPoint, 3).Text = dlRecord.Suname
            ' Val drops non-digits before zero-padding to 13 digits with a dash after the sixth,
            ' e.g. "1234567" becomes "000000-1234567".
            mySpd.Cells(RowPoint, 4).Text = Format(Val(dlRecord.Jumin), "000000-0000000")
            mySpd.Cells(RowPoint, 5).Text = dlRecord.Jinchal & " " & Trim(row("doctor_myung") & "")

            If Trim(dlRecord.Pregnant) = "1" Then
                mySpd.Cells(RowPoint, 6).Text = "임부"
                mySpd.Cells(RowPoint, 6).ForeColor = Color.Red
            End If

            ' Only the listed type codes get a label; any other code leaves column 7 blank.
            Select Case Trim(dlRecord.Type)
                Case "01" : mySpd.Cells(RowPoint, 7).Text = "입원처방"
                Case "02" : mySpd.Cells(RowPoint, 7).Text = "외래원외처방"
                Case "05" : mySpd.Cells(RowPoint, 7).Text = "외래원내처방"
                Case "07" : mySpd.Cells(RowPoint, 7).Text = "외래성분명원외처방"
                Case "06" : mySpd.Cells(RowPoint, 7).Text = "퇴원처방"
                Case "08" : mySpd.Cells(RowPoint, 7).Text = "원내+원외"
                Case "22" : mySpd.Cells(RowPoint, 7).Text = "외래예약원외처방"
                Case "23" : mySpd.Cells(RowPoint, 7).Text = "외래예약원내처방"
                Case "31" : mySpd.Cells(RowPoint, 7).Text = "입원처방및직접조제"
                Case "35" : mySpd.Cells(RowPoint, 7).Text = "외래원내처방및직접조제"
                Case "36" : mySpd.Cells(RowPoint, 7).Text = "퇴원처방및직접조제"

            End Select

            mySpd.Cells(RowPoint, 8).Text = dlRecord.Ilsu
            mySpd.Cells(RowPoint, 9).Text = dlRecord.medCount

            ' Etc1 "1" gives one label; any other value gives the blue label.
            If Trim(dlRecord.Etc1) = "1" Then
                mySpd.Cells(RowPoint, 10).Text = "처방전내"
            Else
                mySpd.Cells(RowPoint, 10).Text = "처방전간"
                mySpd.Cells(RowPoint, 10).ForeColor = Color.Blue
            End If

            ' Column 11 is filled only in the unsent view.
            If notSended Then
                mySpd.Cells(RowPoint, 11).Text = "미전송"
                mySpd.Cells(RowPoint, 11).ForeColor = Color.Red
            End If
            IndexPoint = RowPoint

            sql = " SELECT * FROM durreasonlist "
            sql += " WHERE drl_dlauto = " & dlRecord.Auto & " "
            sql += " AND drl_dc <> '1' "
            sql += " ORDER BY drl_auto ASC "
            Rrs = My_SELECT(myCon, sql, "")

            ' A record without reasons keeps a single row, sized to its content.
            If Rrs.Rows.Count = 0 Then
                mySpd.SetRowHeight(RowPoint, CInt(mySpd.GetPreferredRowHeight(RowPoint)))
            Else
                For Each row1 As DataRow In Rrs.Rows
                    ' Each reason after the first takes the next row.
                    If row1 IsNot Rrs.Rows(0) Then
                        RowPoint = RowPoint + 1
                        mySpd.RowCount = mySpd.RowCount + 1
                    End If
                    Call drlRecordClear(drlRecord)
                    drlRecord = drlReadFromRs(row1)

                    mySpd.Cells(RowPoint, 12).Text = typeNameSeek(drlRecord.Type)
                    mySpd.Cells(RowPoint, 13).Text = examTypeNameSeek(drlRecord.examType)
                    mySpd.Cells(RowPoint, 14).Text = drlRecord.Message
                    mySpd.Cells(RowPoint, 15).Text = levelNameSeek(drlRecord.Level)
                    mySpd.Cells(RowPoint, 16).Text = drlRecord.Reason
                    mySpd.Cells(RowPoint, 17).Text = drlRecord.cReason

                    mySpd.Cells(RowPoint, 18).Text = drlRecord.ysCode
                    mySpd.Cells(RowPoint, 19).Text = drlRecord.ysMyung
                    mySpd.Cells(RowPoint, 20).Text = drlRecord.sungName
                    mySpd.Cells(RowPoint, 21).Text = drlRecord.hToyak
                    mySpd.Cells(RowPoint, 22).Text = drlRecord.Haesu

                    mySpd.Cells(RowPoint, 23).Text = drlRecord.Chongto

                    mySpd.SetRowHeight(RowPoint, CInt(mySpd.GetPreferredRowHeight(RowPoint)))

                Next

            End If

            Rrs = Nothing
            ' When a record has more than one reason, column 0 and columns 1 to 11 are merged down
            ' over all its reason rows. For example, 3 reasons starting at row 5 give spans of 3
            ' rows beginning at row 5.
            If RowPoint <> StartNo Then
                mySpd.AddSpanCell(StartNo, 0, (RowPoint - StartNo) + 1, 1)
            End If
            If RowPoint <> IndexPoint Then
                For ColumnPoint As Integer = 1 To 11
                    mySpd.AddSpanCell(IndexPoint, ColumnPoint, (RowPoint - IndexPoint) + 1, 1)
                Next
            End If

            ' Percent of records processed, truncated; e.g. 3 of 8 records gives Int(37.5) = 37.
            Bar.Value = Int((cntS / lastRow) * 100)
            Bar.Text = Bar.Value & "%"

            ' Moves to the row after this record's last reason row.
            RowPoint = RowPoint + 1

        Next
        ' Drops the spare rows left unused by the pre-allocation.
        mySpd.RowCount = mySpd.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) + 1
        mySpd = Nothing
        rs = Nothing

        Return True

    End Function

    ''' <summary>
    ''' DUR1차
    ''' </summary>
    ''' <param name="Saup"></param>
    ''' <param name="Weibgu"></param>
    ''' <param name="Symd"></param>
    ''' <param name="Eymd"></param>
    ''' <param name="sChart"></param>
    ''' <returns></returns>
    Private Function ListRead(ByVal Saup As String,
                              ByVal Weibgu As String,
                              ByVal Symd As String,
                              ByVal Eymd As String,
                              ByVal sChart As String) As Boolean

        Dim rs As DataTable
        Dim strSql As String

        Dim RowPoint As Integer = 0

        ' Each durreason row is joined to its patient in wj for the identity number and to its
        ' doctor with the same date-validity rule as tab 0.
        strSql = "SELECT b.doctor_myung, w.wj_jumin, w.wj_enctype, a.* FROM wj w, durreason a, doctor b"
        strSql = strSql & vbCrLf & " WHERE a.durr_chart = w.wj_chart "
        strSql = strSql & vbCrLf & " AND a.durr_jinchal = b.doctor_code "

        strSql = strSql & vbCrLf & " AND (( b.doctor_jungji = '' AND b.doctor_ymd <= a.durr_ymd )"
        strSql = strSql & vbCrLf & vbTab & vbTab & vbTab & "OR ( b.doctor_jungji <> '' AND b.doctor_ymd <= a.durr_ymd AND b.doctor_jungji >=a.durr_ymd ))"

        strSql = strSql & vbCrLf & "  AND a.durr_saup = '" & SqlText(Saup) & "' "
        strSql = strSql & vbCrLf & "  AND a.durr_weibgu = '" & SqlText(Weibgu) & "' "
        strSql = strSql & vbCrLf & "  AND a.durr_ymd >= '" & SqlText(Symd) & "' "
        strSql = strSql & vbCrLf & "  AND a.durr_ymd <= '" & SqlText(Eymd) & "' "

        If Trim(sChart) <> "" Then
            strSql = strSql & vbCrLf & "  AND a.durr_chart = '" & SqlText(sChart) & "' "
        End If

        strSql = strSql & vbCrLf & "  ORDER BY a.durr_ymd ASC, a.durr_chart ASC, a.durr_yuhyung ASC, a.durr_jinchal ASC "

        rs = My_SELECT(myCon, strSql, "")

        If rs.Rows.Count = 0 Then
            rs = Nothing
            Return False
        End If

        Dim ymd As String
        Dim chart As String
        Dim yuhyung As String
        Dim jinchalcode As String
        Dim checktype As String
        Dim fEnd As String
        Dim DurCnt As Integer

        Dim DurGrpKey As String = ""
        Dim PrevGrpKey As String = ""

        Dim mySpd As FarPoint.Win.Spread.SheetView = sprDURList.Sheets(1)
        Dim lastRow As Integer
        Dim cntS As Integer = 0
        lastRow = rs.Rows.Count
        ' Exactly one row per record, since tab 1 has no expansion rows.
        mySpd.RowCount = lastRow

        For Each row As DataRow In rs.Rows

            Application.DoEvents()
            cntS += 1

            ymd = Trim(row("durr_ymd") & "")
            chart = Trim(row("durr_chart") & "")
            yuhyung = Trim(row("durr_yuhyung") & "")
            jinchalcode = Trim(row("durr_jinchal") & "")
            checktype = Trim(row("durr_type") & "")
            fEnd = Trim(row("durr_end") & "")
            DurCnt = CInt(row("durr_durcnt"))

            ' The concatenated date, chart, yuhyung and doctor code identify a visit; the sort
            ' order keeps equal keys on consecutive rows.
            DurGrpKey = ymd & chart & yuhyung & jinchalcode

            mySpd.Cells(RowPoint, 0).Text = Dtrim(ymd)

            mySpd.Cells(RowPoint, 1).Text = chart
            mySpd.Cells(RowPoint, 2).Text = yuhyung
            mySpd.Cells(RowPoint, 3).Text = Trim(row("durr_suname") & "")
            ' wj_jumin is passed with wj_enctype to DecryptValue, and the result is formatted the
            ' same way as in tab 0.
            mySpd.Cells(RowPoint, 4).Text = Format(Val(DecryptValue(Trim(row("wj_jumin") & ""), Trim(row("wj_enctype") & ""))), "000000-0000000")
            mySpd.Cells(RowPoint, 5).Text = jinchalcode & " " & Trim(row("doctor_myung") & "")

            ' Codes "0" to "4" get a check-type label; any other code leaves column 6 blank.
            Select Case Trim(checktype)
                Case "0" : mySpd.Cells(RowPoint, 6).Text = "병용"
                Case "1" : mySpd.Cells(RowPoint, 6).Text = "연령"
                Case "2" : mySpd.Cells(RowPoint, 6).Text = "안전성"
                Case "3" : mySpd.Cells(RowPoint, 6).Text = "최대용량"
                Case "4" : mySpd.Cells(RowPoint, 6).Text = "최대기간"
            End Select

            ' Zero-pads to 13 digits with a dash after the eighth, e.g. Val "12345" becomes
            ' "00000000-12345".
            mySpd.Cells(RowPoint, 7).Text = Format(Val(Trim(row("durr_gyobu") & "")), "00000000-00000")

            ' A new check box type is built for each row. It shows a picture only when checked, so
            ' unchecked cells appear empty.
            Dim chkType As New FarPoint.Win.Spread.CellType.CheckBoxCellType
            chkType.FocusRectangle = FarPoint.Win.FocusRectangle.OuterDotted
            chkType.Picture(FarPoint.Win.CheckBoxPictureIndex.Checked) = My.Resources.okCheck
            chkType.Picture(FarPoint.Win.CheckBoxPictureIndex.Unchecked) = Nothing

            mySpd.Cells(RowPoint, 8).CellType = chkType

            ' The box is checked only when durr_end is "2".
            If Trim(fEnd) = "2" Then
                mySpd.Cells(RowPoint, 8).Value = True
            Else
                mySpd.Cells(RowPoint, 8).Value = False
            End If

            ' The reason is written only on the first row of each visit group; later rows with the
            ' same key leave column 9 empty.
            If Trim(PrevGrpKey) <> Trim(DurGrpKey) Then
                mySpd.Cells(RowPoint, 9).Text = Trim(row("durr_reason") & "")
                PrevGrpKey = Trim(DurGrpKey)
            End If

            mySpd.Cells(RowPoint, 10).Text = Trim(row("durr_message") & "")

            mySpd.Cells(RowPoint, 11).Text = Trim(row("durr_yname") & "")
            mySpd.Cells(RowPoint, 12).Text = Trim(row("durr_sungname") & "")
            ' Val then a thousands format, e.g. 1234.5 becomes "1,234.50"; the "#" placeholders
            ' print nothing for a zero integer part.
            mySpd.Cells(RowPoint, 13).Text = Format(Val(row("durr_htoyak")), "###,###,###.00")
            mySpd.Cells(RowPoint, 14).Text = Format(Val(row("durr_haesu")), "#,###.00")
            mySpd.Cells(RowPoint, 15).Text = Format(Val(row("durr_chongto")), "###,###,###")

            ' Columns 16 to 20 are filled only for check type "0".
            If Trim(checktype) = "0" Then
                mySpd.Cells(RowPoint, 16).Text = Trim(row("durr_dyname") & "")
                mySpd.Cells(RowPoint, 17).Text = Trim(row("durr_dsungname") & "")
                mySpd.Cells(RowPoint, 18).Text = Format(Val(row("durr_dhtoyak")), "###,###,###.00")
                mySpd.Cells(RowPoint, 19).Text = Format(Val(row("durr_dhaesu")), "#,###.00")
                mySpd.Cells(RowPoint, 20).Text = Format(Val(row("durr_dchongto")), "###,###,###")
            End If
            mySpd.SetRowHeight(RowPoint, CInt(mySpd.GetPreferredRowHeight(RowPoint)))

            Bar.Value = Int((cntS / lastRow) * 100)
            Bar.Text = Bar.Value & "%"

            RowPoint = RowPoint + 1

        Next
        ' Trims trailing rows that are still without data.
        mySpd.RowCount = mySpd.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) + 1
        mySpd = Nothing
        rs = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Checking "all" clears and locks the chart entry; unchecking unlocks it and puts the cursor
    ''' back in txtChart.
    ''' </summary>
    Private Sub chkAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkAll.CheckedChanged
        If FormLoadChk = False Then
            Exit Sub
        End If
        If chkAll.CheckState = CheckState.Checked Then
            txtChart.Text = ""
            lblSuname.Text = ""
            pnlChart.Enabled = False
        Else
            pnlChart.Enabled = True
            txtChart.Focus()
        End If
    End Sub

End Class
