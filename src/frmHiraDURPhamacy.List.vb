' Lists records from the durlist table for one site and date range in the sprDURList grid, lets
' the user tick, untick or cancel them, and takes a chart number for lookup. durPhamacyList builds
' the filtered query and reads the rows in date and chart order. It writes one header row per
' record, then fills that record's drug lines from a per-year durmedi table on the rows below it.
' It then merges the date column across each day's rows and the record columns across each
' record's rows. The check helpers and durPhamacyCancel depend on this layout: the column-1 cell
' type, dl_auto in column 22, and the spans over column 2. Cancelling asks for a reason, saves
' site settings, creates the HiraDur.Client COM object and passes everything to
' clsHiraDUREngine2017.
Option Explicit On

Imports pelnodexModCommon
Imports pelnodexModCommon.modCommon
Imports MySql.Data.MySqlClient

Partial Public Class frmHiraDURPhamacy
    Inherits DevComponents.DotNetBar.OfficeForm

#Region "전역변수 선언 Part.........................."

#End Region

#Region "약국 자료 읽어오기............................"

    ''' <summary>
    ''' Returns False when no rows match or the user cancels, and True once the grid is filled.
    ''' nProcess "0" shows rows whose dl_pmchk is not '2' with check boxes, and "1" shows rows whose
    ''' dl_pmchk is '2' with an image. Any other value adds no dl_pmchk filter and also takes the
    ''' image branch. With notCode True no drug lines are read and no spans are added, so each
    ''' record stays on one row.
    ''' </summary>
    Private Function durPhamacyList(ByVal Saup As String, ByVal Symd As String, ByVal Eymd As String, ByVal nProcess As String, Optional ByVal sChart As String = "", Optional ByVal notCode As Boolean = False) As Boolean

        Dim durList As durListRecord
        Dim sw_Row As Integer
        ' sw_Auto is the dl_auto of the last header row written, sw_Kogk1 is the first row of the
        ' current date group, and sw_Kogk2 is the header row of the current record.
        Dim sw_Auto As Double
        Dim sw_Kogk1, sw_Kogk2 As Integer

        Dim Query As String = ""
        Dim Rs As DataTable
        Dim iRow As Integer

        Dim dC As Integer
        Dim iCol As Integer
        Dim oRow As DataRow

        Dim Rs2 As DataTable
        Dim oRow2 As DataRow

        Dim dateYear As String = ""
        Dim dateYmd As String = ""

        Dim tableName As String = ""

        ' Clearing both the contents and RowCount stops rows and spans from a previous search from
        ' mixing with the new one.
        With sprDURList.Sheets(0)
            .ClearRange(0, 0, .RowCount, .ColumnCount, True)
            .RowCount = 0
        End With

        BarShow(sprDURList, "조회중 입니다.")

        Query = " SELECT dl_auto, dl_chart, dl_suname, dl_yuhyung, dl_jinchal, " & _
                " dl_ymd, dl_gyobu, dl_pregnant, dl_type, dl_medcount, " & _
                " dl_pmchk, dl_pmno, dl_pmname, dl_pmmeonheo, dl_pmymd, " & _
                " dl_pmtime, dl_etc1 FROM durlist "
        ' Appending "" turns Nothing into an empty string before escaping. dl_ymd is compared as a
        ' string, so Symd and Eymd must use the same fixed-width, year-first form for the range to
        ' hold.
        Query = Query & vbCrLf & " WHERE dl_saup = '" & MySqlHelper.EscapeString(Saup & "") & "' "
        Query = Query & vbCrLf & " AND dl_ymd >= '" & MySqlHelper.EscapeString(Symd & "") & "' "
        Query = Query & vbCrLf & " AND dl_ymd <= '" & MySqlHelper.EscapeString(Eymd & "") & "' "
        ' Type '23' is fetched, but the label Select below covers only 01, 02, 05 and 06, so
        ' column 6 stays empty for it.
        Query = Query & vbCrLf & " AND dl_type IN ( '01', '05', '06', '23' ) "

        ' Select Case True applies only the first checked option, so inpatient wins if both are
        ' checked, and neither adds no dl_weibgu filter.
        Select Case True

            Case chk입원.Checked = True

                Query = Query & " AND dl_weibgu = '1' "

            Case chk외래.Checked = True

                Query = Query & " AND dl_weibgu = '2' "

        End Select

        If Trim(sChart) <> "" Then

            Query = Query & vbCrLf & " AND dl_chart  = '" & MySqlHelper.EscapeString(sChart) & "' "

        End If

        Select Case Trim(nProcess)

            Case "0"

                Query = Query & vbCrLf & " AND dl_pmchk <> '2' "

            Case "1"

                Query = Query & vbCrLf & " AND dl_pmchk = '2' "

        End Select

        ' Only rows with dl_send '1' and dl_dc other than '1' are listed.
        Query = Query & vbCrLf & " AND dl_send = '1' "
        Query = Query & vbCrLf & " AND dl_dc <> '1' "

        ' Sorting by date first is what lets the loop spot a new day by comparing with the
        ' previous row, and it keeps each year's rows together for the table switch below.
        Query = Query & vbCrLf & " ORDER BY dl_ymd ASC, dl_chart ASC, dl_yuhyung ASC, dl_jinchal ASC "

        Rs = My_SELECT(myCon, Query, "")

        ' The grid is already empty at this point, so only the progress bar needs closing.
        If Rs.Rows.Count = 0 Then

            Rs = Nothing
            BarDispose()

            Return False

        End If

        iRow = 0

        With sprDURList.Sheets(0)

            dC = Rs.Rows.Count

            For Each oRow In Rs.Rows

                ' DoEvents keeps the form responsive and lets a cancel action set CancelClick. On
                ' cancel, the rows written so far stay in the grid.
                Application.DoEvents()

                If CancelClick = True Then

                    Rs = Nothing
                    BarDispose()

                    Return False

                End If

                durList.Auto = oRow.Item("dl_auto")
                ' Appending "" before Trim turns DBNull into an empty string for the text fields.
                durList.Chart = Trim(oRow.Item("dl_chart") & "")
                durList.Yuhyung = Trim(oRow.Item("dl_yuhyung") & "")
                durList.Jinchal = Trim(oRow.Item("dl_jinchal") & "")
                durList.Ymd = Trim(oRow.Item("dl_ymd") & "")
                durList.Gyobu = oRow.Item("dl_gyobu")
                durList.Suname = Trim(oRow.Item("dl_suname") & "")
                durList.Pregnant = Trim(oRow.Item("dl_pregnant") & "")
                durList.Type = Trim(oRow.Item("dl_type") & "")
                durList.medCount = oRow.Item("dl_medcount")

                durList.pmChk = Trim(oRow.Item("dl_pmchk") & "")
                durList.pmNO = Trim(oRow.Item("dl_pmno") & "")
                durList.pmName = Trim(oRow.Item("dl_pmname") & "")
                durList.pmMeonheo = Trim(oRow.Item("dl_pmmeonheo") & "")
                durList.Pmymd = Trim(oRow.Item("dl_pmymd") & "")
                durList.pmTime = Trim(oRow.Item("dl_pmtime") & "")
                durList.Etc1 = Trim(oRow.Item("dl_etc1") & "")

                ' Anything other than "1" becomes "0", so column 9 below shows only two labels.
                If Trim(durList.Etc1) <> "1" Then

                    durList.Etc1 = "0"

                End If

                ' Drug lines are stored in a table named after the year, e.g. a dl_ymd starting
                ' with 2019 gives durmedi2019. TableCreate runs only when the year changes, and
                ' tableName must be set before the drug query below uses it.
                If Trim(dateYear) <> Strings.Left(durList.Ymd, 4) Then

                    tableName = "durmedi" & Strings.Left(durList.Ymd, 4)

                    TableCreate(myCon, "dur", WSREC.DBDir, tableName)

                    dateYear = Strings.Left(durList.Ymd, 4)

                End If

                ' A new date writes its text at the current row and marks sw_Kogk1 as the start of
                ' that day's span. Resetting sw_Auto forces the next check to open a fresh header
                ' row.
                If Trim(dateYmd) <> Trim(durList.Ymd) Then

                    ' Rows are added in blocks of 100, and the surplus is trimmed to sw_Row after
                    ' the loop.
                    If .RowCount <= sw_Row Then .RowCount += 100

                    .Cells(sw_Row, 0).Text = Dtrim(durList.Ymd)

                    sw_Kogk1 = sw_Row

                    sw_Auto = 0
                    dateYmd = Trim(durList.Ymd)

                End If

                ' A new header row starts only when dl_auto differs from the previous one, so
                ' consecutive rows with the same dl_auto on the same date share one header row.
                If sw_Auto <> durList.Auto Then

                    If .RowCount <= sw_Row Then .RowCount += 100

                    ' Only the nProcess "0" view gets an editable check box. The check helpers act
                    ' only on CheckBoxCellType cells, so image rows can never be ticked.
                    If nProcess = "0" Then

                        Dim checkCell As New FarPoint.Win.Spread.CellType.CheckBoxCellType

                        .Cells(sw_Row, 1).CellType = checkCell
                        .Cells(sw_Row, 1).Value = False

                    Else

                        Dim imageCell As New FarPoint.Win.Spread.CellType.ImageCellType

                        .Cells(sw_Row, 1).CellType = imageCell
                        .Cells(sw_Row, 1).Value = My.Resources.okCheck

                    End If

                    .Cells(sw_Row, 2).Text = durList.Chart
                    .Cells(sw_Row, 3).Text = durList.Yuhyung
                    .Cells(sw_Row, 4).Text = durList.Suname
                    .Cells(sw_Row, 5).Text = durList.Jinchal & " " & JinchalNameSeek(durList.Jinchal, durList.Ymd)

                    Select Case Trim(durList.Type)

                        Case "01" : .Cells(sw_Row, 6).Text = "입원"
                        Case "02" : .Cells(sw_Row, 6).Text = "외래원외"
                        Case "05" : .Cells(sw_Row, 6).Text = "외래원내"
                        Case "06" : .Cells(sw_Row, 6).Text = "퇴원약"

                    End Select

                    If Trim(durList.Pregnant) = "1" Then

                        .Cells(sw_Row, 7).Text = "임부"
                        .Cells(sw_Row, 7).ForeColor = Color.Red

                    End If

                    ' For example, a Ymd of D with a Gyobu of 12 shows as "D-00012".
                    .Cells(sw_Row, 8).Text = durList.Ymd & "-" & Format(Val(durList.Gyobu), "00000")

                    If Trim(durList.Etc1) = "1" Then

                        .Cells(sw_Row, 9).Text = "처방전내"

                    Else

                        .Cells(sw_Row, 9).Text = "처방전간"
                        .Cells(sw_Row, 9).ForeColor = Color.Blue

                    End If

                    .Cells(sw_Row, 10).Text = durList.medCount

                    ' Column 22 holds dl_auto on the header row, and durPhamacyCancel reads it
                    ' back from there.
                    .Cells(sw_Row, 22).Text = durList.Auto

                    ' The Tag keeps the raw dl_pmchk value, while Value is set to True only when
                    ' it is "2".
                    .Cells(sw_Row, 24).Tag = durList.pmChk

                    If Trim(durList.pmChk) = "2" Then

                        .Cells(sw_Row, 24).Value = True

                    End If

                    .Cells(sw_Row, 25).Text = durList.pmNO
                    .Cells(sw_Row, 26).Text = durList.pmName
                    .Cells(sw_Row, 27).Text = durList.pmMeonheo
                    .Cells(sw_Row, 28).Text = Dtrim(durList.Pmymd)
                    ' A numeric time such as "93015" becomes 93015 and then "09:30:15", because
                    ' the colons are literal in the number format. A non-numeric time gives an
                    ' empty cell.
                    .Cells(sw_Row, 29).Text = IIf(IsNumeric(durList.pmTime), Format(Val(durList.pmTime), "00:00:00"), "")

                    sw_Kogk2 = sw_Row
                    sw_Auto = durList.Auto

                    sw_Row = sw_Row + 1

                End If

                If notCode = False Then

                    ' Drug lines are read separately for each record from that year's table. The
                    ' dl_auto value is inserted as a number, without quotes.
                    Query = " SELECT drm_auto, drm_dlauto, drm_yscode, drm_ycode, drm_ysmyung, " & _
                            " drm_bigup, drm_inout, drm_htoyak, drm_haesu, drm_chongto, " & _
                            " drm_yongbup, drm_sungbun, drm_sungname FROM " & tableName & " "

                    Query = Query & " WHERE drm_dlauto = " & durList.Auto & " "
                    Query = Query & " AND drm_dc <> '1' "

                    Query = Query & " ORDER BY drm_auto ASC "

                    Rs2 = My_SELECT(myCon, Query, "")

                    ' Stepping back one row makes the first drug line land on the header row
                    ' itself, and later lines go on the rows below.
                    sw_Row = sw_Row - 1

                    ' When there are no drug lines, only the header row's height is fitted.
                    If Rs2.Rows.Count = 0 Then

                        .SetRowHeight(sw_Row, .GetPreferredRowHeight(sw_Row))
                        ' With no drug lines the record keeps its own row.
                        sw_Row = sw_Row + 1

                    Else

                        For Each oRow2 In Rs2.Rows

                            If .RowCount <= sw_Row Then .RowCount += 100

                            ' Rows after the first one get plain text cells in columns 1 and 24,
                            ' so the check helpers skip them and only the header row can be
                            ' ticked.
                            If sw_Kogk2 <> sw_Row Then

                                Dim txtAuto As New FarPoint.Win.Spread.CellType.TextCellType

                                .Cells(sw_Row, 1).CellType = txtAuto
                                .Cells(sw_Row, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                                .Cells(sw_Row, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center

                                Dim txtSend As New FarPoint.Win.Spread.CellType.TextCellType

                                .Cells(sw_Row, 24).CellType = txtSend
                                .Cells(sw_Row, 24).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                                .Cells(sw_Row, 24).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center

                            End If

                            .Cells(sw_Row, 11).Text = Trim(oRow2.Item("drm_yscode") & "")
                            .Cells(sw_Row, 12).Text = Trim(oRow2.Item("drm_ycode") & "")
                            .Cells(sw_Row, 13).Text = Trim(oRow2.Item("drm_ysmyung") & "")
                            .Cells(sw_Row, 14).Text = Trim(oRow2.Item("drm_bigup") & "")

                            .Cells(sw_Row, 15).Text = Trim(oRow2.Item("drm_inout") & "")
                            .Cells(sw_Row, 16).Text = oRow2.Item("drm_htoyak")
                            .Cells(sw_Row, 17).Text = oRow2.Item("drm_haesu")
                            .Cells(sw_Row, 18).Text = oRow2.Item("drm_chongto")

                            .Cells(sw_Row, 19).Text = Trim(oRow2.Item("drm_yongbup") & "")
                            .Cells(sw_Row, 20).Text = Trim(oRow2.Item("drm_sungbun") & "")
                            .Cells(sw_Row, 21).Text = Trim(oRow2.Item("drm_sungname") & "")

                            .Cells(sw_Row, 22).Text = oRow2.Item("drm_dlauto")
                            .Cells(sw_Row, 23).Text = oRow2.Item("drm_auto")

                            ' drm_inout "1" colours columns 11 to 21 blue and "3" magenta. Other
                            ' values keep the default colour.
                            Select Case Trim(oRow2.Item("drm_inout") & "")

                                Case "1" : .Cells(sw_Row, 11, sw_Row, 21).ForeColor = Color.Blue
                                Case "3" : .Cells(sw_Row, 11, sw_Row, 21).ForeColor = Color.Magenta

                            End Select

                            .SetRowHeight(sw_Row, .GetPreferredRowHeight(sw_Row))

                            sw_Row = sw_Row + 1

                        Next

                    End If

                    Rs2 = Nothing

                    ' This runs after every record, so the date span grows as records of the same
                    ' day are added. For example, if the day starts at row 4 and sw_Row is now 9,
                    ' column 0 spans rows 4 to 8.
                    If sw_Row <> sw_Kogk1 Then

                        .AddSpanCell(sw_Kogk1, 0, sw_Row - sw_Kogk1, 1)

                    End If

                    ' Columns 1 to 10 and 24 to 29 are merged over the header and its drug rows,
                    ' while columns 11 to 23 stay per line. With one drug line the span is a
                    ' single row.
                    If sw_Row <> sw_Kogk2 Then

                        For iCol = 1 To 29

                            Select Case iCol

                                Case 1 To 10, 24 To 29
                                    .AddSpanCell(sw_Kogk2, iCol, sw_Row - sw_Kogk2, 1)

                            End Select

                        Next

                    End If

                End If

                iRow = iRow + 1

                ' Progress counts rows from the main query processed so far out of dC, not grid
                ' rows.
                BarValue(iRow, dC, durList.Suname & "(" & durList.Chart & ") 조회중 입니다.")

            Next

            ' Cuts off the blank rows left over from the blocks of 100.
            .RowCount = sw_Row

        End With

        Rs = Nothing

        BarDispose()

        Return True

    End Function

#End Region

    Private Sub dtpPmymd_ValueChanged(sender As Object, e As EventArgs) Handles dtpPmymd.ValueChanged

        employeeSetting()

    End Sub

    Private Sub frmHiraDURPhamacy_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        MyBase.Dispose()

    End Sub

#Region "전송취소......................................"

    ''' <summary>
    ''' Row may be any row of a record. The span over column 2 leads back to the header row holding
    ''' chart, name and dl_auto. Returns False when dl_auto is missing or the reason dialog is
    ''' declined, and otherwise returns the engine's result.
    ''' </summary>
    Private Function durPhamacyCancel(ByVal Row As Integer) As Boolean

        Dim Chart As String : Chart = ""
        Dim Suname As String : Suname = ""
        Dim dlAuto As Double : dlAuto = 0

        Dim reasonCD As String : reasonCD = ""
        Dim Reason As String : Reason = ""

        Dim saup As String

        With sprDURList.Sheets(0)

            Dim rngData As FarPoint.Win.Spread.Model.CellRange

            rngData = .GetSpanCell(Row, 2)

            ' A record without a span is already on its header row.
            If rngData Is Nothing = False Then

                Row = rngData.Row()

            End If

            Chart = Trim(.Cells(Row, 2).Text)
            Suname = Trim(.Cells(Row, 4).Text)

            ' A missing or non-numeric column-22 value leaves dlAuto at 0, which stops the cancel
            ' below.
            If IsNumeric(.Cells(Row, 22).Text) = True Then

                dlAuto = CDec(.Cells(Row, 22).Text)

            End If

        End With

        If dlAuto = 0 Then

            Return False

        End If

        ' The dialog fills reasonCD and Reason through ByRef.
        If durCancelReasonSelect(Chart, Suname, reasonCD, Reason) = False Then

            Msg("사유전송을 취소하였습니다.!!", MessageBoxButtons.OK, 1, "")

            Return False

        End If

        ' The site's settings are written before the client object is created and passed to the
        ' engine.
        saup = yangbangSaupSeek()

        Dim dur As New CsDUR
        Dim result As Boolean

        dur.HIRADURCOMIniSave(saup)

        Const progID As String = "HiraDur.Client"
        ' CreateObject throws if no class has that ProgID, instead of returning Nothing.
        Dim durClient As HiraDur.IHIRAClient = CreateObject(progID)

        result = oneDurPhamacyCancel(durClient, dlAuto, reasonCD, Reason)

        If durClient Is Nothing = False Then durClient = Nothing

        Return result

    End Function

    ''' <summary>
    ''' Shows the cancel-reason dialog through a new clsHiraDUREngine2017. True means a reason was
    ''' chosen.
    ''' </summary>
    Private Function durCancelReasonSelect(ByVal Chart As String, ByVal Suname As String, ByRef reasonCD As String, ByRef Reason As String) As Boolean

        Dim hiraDUR As New clsHiraDUREngine2017

        Return hiraDUR.HIRADURCancelReasonSelect(Chart, Suname, reasonCD, Reason)

    End Function

    ''' <summary>
    ''' Sends the cancel for one dl_auto through the given client, together with the connection and
    ''' the shared records.
    ''' </summary>
    Private Function oneDurPhamacyCancel(ByVal durClient As HiraDur.IHIRAClient, ByVal dlAuto As Double, ByVal reasonCD As String, ByVal Reason As String) As Boolean

        Dim hiraDUR As New clsHiraDUREngine2017

        Return hiraDUR.HIRADURPhamacyCancel2017(myCon, WSREC, WKSREC, durClient, dlAuto, reasonCD, Reason, APPPATH, HUsrR)

    End Function

#End Region

    Private Sub optProcess_Click(Index As Integer)

    End Sub

#Region "그리드 Event 처리부분.........................."

    ''' <summary>
    ''' Left-clicking the column-1 header flips every check box. Left-clicking a single check box
    ''' flips that row. Right-clicking a data cell shows a context menu whose items depend on the
    ''' processed view.
    ''' </summary>
    Private Sub sprDURList_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprDURList.CellClick

        Dim allChk As Boolean
        Dim checkValue As Boolean

        Select Case e.Button

            Case Windows.Forms.MouseButtons.Left

                Select Case e.Column

                    Case 1

                        With sprDURList.Sheets(0)

                            If e.ColumnHeader = True Then

                                ' When the header shows "C", allChk is False, so every box is set
                                ' True and the header becomes "U". Any other header value sets
                                ' every box False and the header becomes "C".
                                If .ColumnHeader.Cells(0, 1).Value = "C" Then

                                    allChk = False

                                Else

                                    allChk = True

                                End If

                                allChecked(allChk)

                                .ColumnHeader.Cells(0, 1).Value = IIf(allChk = True, "C", "U")

                            Else

                                If e.Column = 1 Then

                                    If TypeOf .Cells(e.Row, 1).CellType Is FarPoint.Win.Spread.CellType.CheckBoxCellType Then

                                        ' The current value is passed as notChecked, so True
                                        ' becomes False and False becomes True.
                                        checkValue = .Cells(e.Row, 1).Value

                                        oneChecked(e.Row, checkValue)

                                    End If

                                End If

                            End If

                        End With

                End Select

            Case Windows.Forms.MouseButtons.Right

                If e.ColumnHeader = True Then

                    Exit Sub

                Else

                    ' The menu is detached while the active cell moves to the clicked cell and its
                    ' items are switched, then attached again.
                    MenuBar.SetContextMenuEx(sprDURList, Nothing)

                    SetActiveCell_Rclick(sprDURList, e)

                    ' The processed view offers only the cancel item; the other view offers only
                    ' the selection items.
                    If optProcess_Done.CheckState = CheckState.Checked Then

                        btnDurC.Visible = True
                        btnSelect.Visible = False
                        btnSelectC.Visible = False
                        btnAllSelect.Visible = False
                        btnAllC.Visible = False

                    Else

                        btnDurC.Visible = False
                        btnSelect.Visible = True
                        btnSelectC.Visible = True
                        btnAllSelect.Visible = True
                        btnAllC.Visible = True

                    End If

                    MenuBar.SetContextMenuEx(sprDURList, mnuKicho)

                End If

        End Select

    End Sub

    ''' <summary>
    ''' notChecked False ticks and True unticks. Only rows selected in column 0 with a check box in
    ''' column 1 are changed, up to the last row holding data.
    ''' </summary>
    Private Sub blockChecked(Optional ByVal notChecked As Boolean = False)

        Dim iRow As Integer

        With sprDURList.Sheets(0)

            For iRow = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

                If .IsSelected(iRow, 0) = True Then

                    If .Cells(iRow, 1).CellType.ToString = "CheckBoxCellType" Then

                        oneChecked(iRow, notChecked)

                    End If

                End If

            Next

        End With

    End Sub

    ''' <summary>
    ''' Same as blockChecked, but every row with a check box is changed, whatever the selection.
    ''' </summary>
    Private Sub allChecked(Optional ByVal notChecked As Boolean = False)

        Dim iRow As Integer

        With sprDURList.Sheets(0)

            For iRow = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

                If .Cells(iRow, 1).CellType.ToString = "CheckBoxCellType" Then

                    oneChecked(iRow, notChecked)

                End If


            Next

        End With

    End Sub

    ''' <summary>
    ''' notChecked False sets the box True. Any other value sets it False.
    ''' </summary>
    Private Sub oneChecked(ByVal Row As Integer, Optional ByVal notChecked As Boolean = False)

        With sprDURList.Sheets(0)

            If notChecked = False Then

                .Cells(Row, 1).Value = True

                Return

            End If

            .Cells(Row, 1).Value = False

        End With

    End Sub

    ''' <summary>
    ''' Returns the top row of the span containing the cell, or the row itself. The active cell
    ''' moves there unless that row is 0.
    ''' </summary>
    Private Function spanTopRowSeek(ByVal Row As Integer, ByVal Col As Integer) As Integer

        Dim chRows As Object
        Dim rngData As FarPoint.Win.Spread.Model.CellRange

        With sprDURList.Sheets(0)

            ' The span's top row; a cell outside any span is its own top row.
            rngData = .GetSpanCell(Row, Col)
            chRows = If(rngData Is Nothing, Row, rngData.Row)

            If chRows > 0 Then

                .SetActiveCell(chRows, Col)

            End If

        End With

        spanTopRowSeek = chRows

    End Function

#End Region

    Private Sub txtChart_Enter(sender As Object, e As EventArgs) Handles txtChart.Enter

    End Sub

    ''' <summary>
    ''' On Enter, a numeric entry is padded to eight digits, e.g. "123" gives "00000123". Any other
    ''' entry is looked up as a name through injukSeekCall and must return a numeric chart;
    ''' otherwise nothing is searched.
    ''' </summary>
    Private Sub txtChart_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtChart.KeyDown

        Dim Chart As String

        Select Case e.KeyCode

            Case Keys.Enter

                Chart = Trim(txtChart.Text)

                If Trim(Chart) <> "" Then

                    If IsNumeric(Chart) = True Then
                        Chart = Format(Val(Chart), "00000000")

                    Else

                        Chart = injukSeekCall("수진자명", Chart)

                        If Trim(Chart) = "" Then Exit Sub

                        If IsNumeric(Chart) = False Then Exit Sub

                        Chart = Format(Val(Chart), "00000000")

                    End If

                    wjSeek(Chart)

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Both states clear the chart and name. Checking disables the chart panel, and unchecking
    ''' enables it and moves focus to the chart box.
    ''' </summary>
    Private Sub chkAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkAll.CheckedChanged


        Select Case chkAll.CheckState

            Case CheckState.Checked

                txtChart.Text = ""
                lblSuname.Text = ""
                pnlChart.Enabled = False

            Case Else

                txtChart.Text = ""
                lblSuname.Text = ""
                pnlChart.Enabled = True

                txtChart.Focus()

        End Select

    End Sub

End Class
