' Runs pharmacy DUR checks for the selected rows of the prescription grid and reloads the list
' afterwards. The send button first validates the pharmacist and the business number. It then
' creates one set of HiraDur COM objects and calls the engine once for each eligible grid row.
' Search and chart-lookup handlers build the filter values that listLoad passes to durPhamacyList.
' The shared myCon connection and WSREC settings feed every query and engine call.
Imports pelnodexCalculateStructure
Imports pelnodexVarSetup.clsVarSetup
Imports FarPoint.Win.Spread
Imports MySql.Data.MySqlClient
Imports pelnodexModCommon.modCommon
Imports pelnodexModCommon
Imports pelnodexModCommon.CsDUR
Imports pelnodexModCommon.CsHIRA.HiraDUR

Partial Public Class frmHiraDURPhamacy
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Finds the employee record that is valid on Ymd and returns its name and licence number
    ''' through the ByRef arguments. Ymd is a yyyyMMdd string, so the text comparisons against
    ''' emp_ymd and emp_eymd follow date order. Rows flagged emp_dc '1' are excluded, and the newest
    ''' start date wins when several rows match. Each failure shows its own message and returns
    ''' False.
    ''' </summary>
    Private Function employeeCheck(bCode As String, empCode As String, Ymd As String,
            Optional ByRef empName As String = "", Optional ByRef empMeonheo As String = "") As Boolean

        Dim SqlStr As String
        Dim dt As DataTable

        SqlStr = " SELECT * FROM employee "
        SqlStr += vbCrLf + " WHERE emp_bcode = '" & MySqlHelper.EscapeString(bCode) & "' "
        SqlStr += vbCrLf + " AND emp_code = '" & MySqlHelper.EscapeString(empCode) & "' "
        SqlStr += vbCrLf + " AND emp_ymd <= '" & MySqlHelper.EscapeString(Ymd) & "' "
        SqlStr += vbCrLf + " AND emp_eymd >= '" & MySqlHelper.EscapeString(Ymd) & "' "
        SqlStr += vbCrLf + " AND emp_dc <> '1' "
        SqlStr += vbCrLf + " ORDER BY emp_ymd DESC "


        dt = My_SELECT(myCon, SqlStr, "")

        If dt.Rows.Count = 0 Then
            ' Clears both outputs so the caller never keeps values left from an earlier
            ' pharmacist.
            empName = "" : empMeonheo = ""
            Msg("약사를 확인하세요.!!", MessageBoxButtons.OK, 1, "")
            Return False
        End If

        employeeCheck = True
        empName = Trim(dt.Rows(0).Item("emp_name") & "")
        If Trim(empName) = "" Then
            Msg("약사등록에서 약사이름을 입력하세요.!!", MessageBoxButtons.OK, 1, "")
            Return False
        End If

        empMeonheo = Trim(dt.Rows(0).Item("emp_meonheo") & "")
        If Trim(empMeonheo) = "" Then
            Msg("약사등록에서 약사면허번호을 입력하세요.!!", MessageBoxButtons.OK, 1, "")
            Return False
        End If

        dt = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Locks the search conditions and the grid while the row loop reads cell values.
    ''' </summary>
    Private Sub buttonEnabled(nEnabled As Boolean)
        pnlJogun.Enabled = nEnabled
        sprDURList.Enabled = nEnabled
    End Sub
    Private Sub cmdDurSend_Click(sender As Object, e As EventArgs) Handles cmdDurSend.Click
        ' The list is reloaded only when at least one row passed the engine call.
        If sendDurPhamacy() = True Then
            listLoad()
        End If
    End Sub
    ''' <summary>
    ''' Returns the business number of the latest doctor row whose doctor_kwamok is below '80'. It
    ''' returns an empty string when no row matches.
    ''' </summary>
    Private Function yangbangSaupSeek() As String

        Dim dt As DataTable
        Dim SqlStr As String

        SqlStr = " SELECT doctor_saup FROM doctor "
        SqlStr += " WHERE doctor_kwamok < '80' "
        SqlStr += " ORDER BY doctor_ymd DESC "

        dt = My_SELECT(myCon, SqlStr, WSREC.DBDir)

        If dt.Rows.Count = 0 Then
            yangbangSaupSeek = ""
        Else
            yangbangSaupSeek = Trim(dt.Rows(0).Item("doctor_saup") & "")
        End If

        dt.Dispose()
        dt = Nothing

    End Function
    Private Function sendDurPhamacy() As Boolean

        Dim sPmymd As String
        Dim sempCode As String
        Dim sempName As String = ""
        Dim sempMeonheo As String = ""

        Dim Row As Integer
        Dim dlAuto As Double
        Dim pmChk As String
        Dim MaxRow As Integer


        ' Returns early, before any pharmacist check or COM creation, when the grid holds no data.
        If sprDURList.Sheets(0).GetLastNonEmptyRow(NonEmptyItemFlag.Data) < 0 Then
            Msg("조제점검할 데이터가 없습니다.!!", MessageBoxButtons.OK, 1, "")
            Return False
        End If

        sPmymd = Format(dtpPmymd.Value, "yyyyMMdd")

        sempCode = Trim(cmbEmployee.SelectedValue)

        If sempCode = "" Then
            Msg("조제하는 약사를 선택하세요.!!", MessageBoxButtons.OK, 1, "")
            Return False
        End If

        ' Code "00" bypasses the employee lookup, so the pharmacist name and licence stay empty
        ' when they reach the engine.
        If Trim(sempCode) <> "00" Then
            If employeeCheck("01", sempCode, sPmymd, sempName, sempMeonheo) = False Then
                Return False
            End If
        End If


        ' The business number is saved through CsDUR before the engine objects are created below.
        Dim yangbangSaup = yangbangSaupSeek()

        Dim durCs = New pelnodexModCommon.CsDUR
        Call durCs.HIRADURCOMIniSave(yangbangSaup)

        ' DUR Engine Start
        Dim durClient As HiraDur.IHIRAClient = CreateObject("HiraDur.Client")
        ' The engine objects are created once and shared by every row; an unregistered ProgID
        ' throws here, before the screen is disabled.
        Dim durPres As HiraDur.IHIRAPrescription = CreateObject("HiraDur.Prescription")
        Dim durRltSet As HiraDur.IHIRAResultSet = CreateObject("HiraDur.ResultSet")

        buttonEnabled(False)

        BarShow(sprDURList, "DUR 점검중 입니다. ")

        ' durOk becomes True when any single row succeeds, even if other rows fail.
        Dim RowCount As Integer = 0
        Dim durOk As Boolean = False

        With sprDURList.Sheets(0)
            MaxRow = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

            For Row = 0 To MaxRow
                ' Only rows with a checkbox in column 1 are candidates. A row is sent when that
                ' box is checked and column 24 is not checked.
                If .Cells(Row, 1).CellType.ToString = "CheckBoxCellType" Then
                    pmChk = "0"

                    If .Cells(Row, 24).Value = True Then
                        pmChk = "2"
                    End If
                    If Not (.Cells(Row, 1).Value = False Or Trim(pmChk) = "2") Then
                        dlAuto = 0
                        ' Column 22 must parse as a nonzero number. Blank or non-numeric text
                        ' leaves dlAuto at 0, and the row is skipped.
                        If IsNumeric(.Cells(Row, 22).Text) Then
                            dlAuto = CDec(.Cells(Row, 22).Text)
                        End If

                        If dlAuto <> 0 Then
                            If durPhamacySend(durClient, durPres, durRltSet, dlAuto, sPmymd, sempCode, sempName, sempMeonheo) = True Then
                                durOk = True
                            End If
                        End If
                    End If

                End If
                ' Every row advances the bar, including skipped ones, so with MaxRow 4 the bar
                ' ends at 5 of 5.
                RowCount += 1
                BarValue(RowCount, MaxRow + 1, "")
            Next
        End With
        ' The bar is removed and the controls are re-enabled only on this normal path after the
        ' loop.
        BarDispose()

        buttonEnabled(True)

        Return durOk

    End Function
    ''' <summary>
    ''' Chooses the engine class from setup flag Setup178, compared case-insensitively, so "y" and
    ''' "Y" both select clsHiraDUREngine2017. Both classes receive the same shared COM objects and
    ''' row arguments, and their Boolean result is returned unchanged.
    ''' </summary>
    Private Function durPhamacySend(durClient As HiraDur.IHIRAClient, durPres As HiraDur.IHIRAPrescription, durRltSet As HiraDur.IHIRAResultSet,
                                    dlAuto As Double, Pmymd As String, empCode As String, empName As String, empMeonheo As String) As Boolean

        ' DUR 점검하기
        If UCase(WSREC.Setup178) = "Y" Then
            Dim hiraCS = New clsHiraDUREngine2017
            Return hiraCS.HIRADURPhamacySend2017(myCon, WSREC, WKSREC, durClient, durPres, durRltSet, dlAuto, Pmymd, empCode, empName, empMeonheo, APPPATH, HUsrR)
        Else
            Dim hiraCS = New clsHiraDUREngine
            Return hiraCS.HIRADURPhamacySend2017(myCon, WSREC, WKSREC, durClient, durPres, durRltSet, dlAuto, Pmymd, empCode, empName, empMeonheo, APPPATH, HUsrR)
        End If

    End Function
    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Opens the patient search by name. When a chart is returned and found in wj, it fills the
    ''' chart box and name label and moves focus to the cancel button.
    ''' </summary>
    Private Sub txtChart_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtChart.ButtonCustomClick

        Dim Chart As String
        Chart = injukSeekCall("수진자명", "")
        If Trim(Chart) <> "" Then
            If wjSeek(Chart) = True Then
                cmdCancel.Focus()
            End If
        End If
    End Sub
    Private Function injukSeekCall(Gubun As String, sCode As String) As String
        DllReflection("pelnodexSeek.dll", "clsSeek").InjukSearch(WSREC, myCon, Gubun, sCode)
        injukSeekCall = Strings.Left(sCode, 8)
    End Function

    ''' <summary>
    ''' Looks up the patient name for a chart number. On no match it returns False and leaves
    ''' txtChart and lblSuname untouched.
    ''' </summary>
    Private Function wjSeek(Chart As String) As Boolean

        Dim dt As DataTable
        Dim SqlStr As String

        SqlStr = " SELECT wj_suname FROM wj "
        SqlStr = SqlStr & vbCrLf & " WHERE wj_chart = '" & MySqlHelper.EscapeString(Chart) & "' "

        dt = My_SELECT(myCon, SqlStr, "")

        If dt.Rows.Count = 0 Then
            Return False
        End If

        txtChart.Text = Trim(Chart)
        lblSuname.Text = Trim(dt.Rows(0).Item("wj_suname") & "")

        dt = Nothing

        Return True

    End Function
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        ' CancelClick is reset before each manual search so the listing starts uncancelled.
        CancelClick = False
        listLoad()
    End Sub
    ''' <summary>
    ''' Collects and validates the filter values, then calls durPhamacyList. Any validation failure
    ''' shows a message and exits without loading.
    ''' </summary>
    Private Sub listLoad()
        Dim saup As String
        Dim sd As String
        Dim ed As String
        Dim pros As String
        Dim chart As String
        Dim notCode As Boolean

        ' The business code is the first two characters of the combo text. Text whose Val is below
        ' 1, such as "00" or a non-numeric prefix, is rejected.
        saup = Strings.Left(cmbSaup.Text, 2)
        If Val(saup) < 1 Then
            Msg("사업자를 선택하세요.!!", MessageBoxButtons.OK, 1, "")
            Exit Sub
        End If
        sd = Replace(CStr(dtpSymd.Value), "-", "")
        ed = Replace(CStr(dtpEymd.Value), "-", "")

        ' Process filter defaults to "2" when neither option is checked. It is "0" for the
        ' not-processed option and "1" for the done option.
        pros = "2"
        If optProcess_Not.CheckState = CheckState.Checked Then
            pros = "0"
        ElseIf optProcess_Done.CheckState = CheckState.Checked Then
            pros = "1"
        End If

        ' An empty chart means all patients. A chart is required only when chkAll is unchecked.
        chart = ""
        If chkAll.Checked = False Then
            chart = Trim(txtChart.Text)
            If Trim(chart) = "" Then
                Msg("차트번호를 입력하세요.!!", MessageBoxButtons.OK, 1, "")
                Exit Sub
            End If
        End If

        notCode = False
        If chkNotCode.CheckState = CheckState.Checked Then
            notCode = True
        End If

        Call durPhamacyList(saup, sd, ed, pros, chart, notCode)

    End Sub

End Class
