' Sets up the pharmacy DUR search form and fills the employee combo box according to a "K" flag in
' foodstaff for the chosen business as of the billing date. firstSetting resets the grid and dates
' and picks a business, then calls employeeSetting. employeeSetting asks hospInfoSeek for the flag
' and then either locks the combo to a fixed "00" entry or fills it through employeeExist and
' employeeComboSet. The combo is rebuilt from the employee table each time it drops down. All
' queries run through My_SELECT on myCon with escaped string literals.
Imports pelnodexCalculateStructure.mdlStructure
Imports pelnodexModCommon.modCommon
Imports pelnodexModComSpread.modComSpread
Imports MySql.Data.MySqlClient

Partial Public Class frmHiraDURPhamacy
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Declared WithEvents so that cmbEmployee_DropDown can attach to it through its Handles
    ''' clause.
    ''' </summary>
    Public WithEvents cmbEmployee As DevComponents.DotNetBar.Controls.ComboBoxEx

    Public Function firstSetting() As Boolean

        sprDURList.Sheets(0).RowCount = 0

        dtpSymd.Value = Format(Today, "yyyy-MM-dd")
        dtpEymd.Value = Format(Today, "yyyy-MM-dd")

        ' If no business is loaded, the fallback text still starts with "01", so employeeSetting's
        ' Left(…, 2) yields "01", Val gives 1, and its business check passes.
        ComboSet_Saup(cmbSaup, "", False, False, False)
        If cmbSaup.Items.Count > 0 Then
            cmbSaup.SelectedIndex = 0
        Else
            cmbSaup.Text = "01 사업자"
        End If

        dtpPmymd.Value = Format(Today, "yyyy-MM-dd")
        SpreadSetCursor(Me)

        ' Must run after cmbSaup and dtpPmymd are set, because employeeSetting reads both.
        Call employeeSetting()

        ' There is no failure path, so the result is True whenever the method returns.
        firstSetting = True

    End Function

    '   ***************************************************************************
    '       약국 유무 확인
    '   ***************************************************************************

    Public Function hospInfoSeek(ByVal fsGubun As String, ByVal Saup As String, ByVal Ymd As String) As String

        Dim tSql As String
        Dim tDt As DataTable

        ' Takes the most recent foodstaff row dated on or before Ymd. The date test compares
        ' strings, which orders correctly only when both sides use the same fixed-width yyyyMMdd
        ' form.
        tSql = " SELECT fs_yes FROM foodstaff "
        tSql = tSql & vbCrLf & " WHERE fs_saup = '" & MySqlHelper.EscapeString(Saup & "") & "' "
        tSql = tSql & vbCrLf & " AND fs_gubun = '" & MySqlHelper.EscapeString(fsGubun & "") & "' "
        tSql = tSql & vbCrLf & " AND fs_ymd <= '" & MySqlHelper.EscapeString(Ymd & "") & "' "
        tSql = tSql & vbCrLf & " ORDER BY fs_ymd DESC "
        tSql = tSql & vbCrLf & " LIMIT 1 "

        tDt = My_SELECT(myCon, tSql, "")

        ' A missing row is reported as "0", so callers treat it the same as a flag that is not
        ' set.
        If tDt.Rows.Count = 0 Then
            hospInfoSeek = "0"
        Else
            hospInfoSeek = Trim(tDt.Rows(0).Item("fs_yes") & "")
        End If

        tDt = Nothing

    End Function
    '   ***************************************************************************
    '   Action   : 종업원 코드 및 약사이름 설정
    '   ***************************************************************************
    '
    Private Sub employeeSetting()

        Dim tYmd As String
        Dim tSaup As String
        Dim tName As String
        Dim tEmployee As String


        tName = ""

        ' The business code is the first two characters of the combo text, for example "01 사업자"
        ' gives "01". A non-numeric prefix gives a Val below 1, which shows the message and leaves
        ' the employee combo unchanged.
        tSaup = Microsoft.VisualBasic.Left(cmbSaup.Text, 2)

        If Val(tSaup) < 1 Then
            Msg("사업자를 선택하세요.!!", MessageBoxButtons.OK, 1, "")
            Exit Sub

        End If

        tYmd = Format(dtpPmymd.Value, "yyyyMMdd")

        ' Any result other than "1", including the "0" returned when no row exists, empties and
        ' disables the combo and shows the fixed "진료의사 00" text.
        If hospInfoSeek("K", tSaup, tYmd) <> "1" Then
            tName = "진료의사"

            With cmbEmployee
                .Items.Clear()
                .Text = tName & " " & "00"
                .Enabled = False
            End With

            Exit Sub

        End If

        cmbEmployee.Text = ""

        '   등록된 종업원 점검
        '
        '   ***************************************************************************

        If employeeExist(tYmd, "01", HUsrR.ID, tEmployee, tName) = True Then

            ' The list is rebuilt before the selection is made, so the user's own entry is present
            ' when it is chosen. The combo is then disabled to keep that choice.
            employeeComboSet(tYmd, "01")
            cmbEmployee.SelectedValue = tEmployee
            cmbEmployee.Enabled = False

            Exit Sub

        End If

        ' When the user is not a registered employee, the combo stays enabled with the full list.
        employeeComboSet(tYmd, "01")

    End Sub
    '
    '   ***************************************************************************
    '   Action   : 등록된 종업원(약사) 점검
    '   Param    : in  Ymd   ; 청구년월
    '              in  bCode ; 사업자 번호
    '   Return   : True      ; 사용자 아이디와 같은 약사 존재
    '   ***************************************************************************
    '
    Private Function employeeExist(ByVal Ymd As String, ByVal bCode As String, ByVal tUser As String, _
                           Optional ByRef empCode As String = "", _
                           Optional ByRef empName As String = "") As Boolean

        Dim tSql As String
        Dim tDt As DataTable

        ' A row counts as active when emp_ymd ≤ Ymd ≤ emp_eymd and emp_dc is not '1'. With no
        ' ORDER BY, the first matching row is used if several match.
        tSql = " SELECT * FROM employee "
        tSql = tSql & vbCrLf & " WHERE emp_bcode = '" & MySqlHelper.EscapeString(bCode & "") & "' "
        tSql = tSql & vbCrLf & " AND emp_userid = '" & MySqlHelper.EscapeString(tUser & "") & "' "
        tSql = tSql & vbCrLf & " AND emp_ymd <= '" & MySqlHelper.EscapeString(Ymd & "") & "' "
        tSql = tSql & vbCrLf & " AND emp_eymd >= '" & MySqlHelper.EscapeString(Ymd & "") & "' "
        tSql = tSql & vbCrLf & " AND emp_dc <> '1' "

        tDt = My_SELECT(myCon, tSql, "")

        ' Both ByRef outputs are cleared when nothing matches, so callers never see stale values.
        If tDt.Rows.Count = 0 Then
            empCode = ""
            empName = ""
            employeeExist = False
        Else
            empCode = Trim(tDt.Rows(0).Item("emp_code") & "")
            empName = Trim(tDt.Rows(0).Item("emp_name") & "")
            employeeExist = True
        End If

        tDt = Nothing

    End Function

    '   ***************************************************************************
    '   Action   : 약사콤보 보강
    '   ***************************************************************************
    '
    Private Sub cmbEmployee_DropDown() Handles cmbEmployee.DropDown

        Dim Ymd As String

        ' Rebuilding on each drop-down means a changed billing date is reflected in the list.
        Ymd = Format(dtpPmymd.Value, "yyyyMMdd")

        employeeComboSet(Ymd, "01")

    End Sub

    Private Sub employeeComboSet(ByVal Ymd As String, ByVal bCode As String)


        Dim tSql As String
        Dim tDt As DataTable
        Dim ItemRow As DataRow

        Dim EmpTable As New DataTable

        '---------------------------------------------------------------------------------------------------
        cmbEmployee.DataSource = Nothing
        cmbEmployee.DisplayMember = "약사이름"

        ' The "진료의사"/"00" row is added before the query, so it is always the first item, even when
        ' no employee matches.
        EmpTable.Columns.Add("약사이름", GetType(String))
        EmpTable.Columns.Add("약사코드", GetType(String))
        ItemRow = EmpTable.NewRow
        ItemRow(0) = "진료의사"
        ItemRow(1) = "00"
        EmpTable.Rows.Add(ItemRow)

        tSql = " SELECT emp_name, emp_code  FROM employee "
        tSql = tSql & vbCrLf & " WHERE emp_bcode = '" & MySqlHelper.EscapeString(bCode & "") & "' "
        tSql = tSql & vbCrLf & " AND emp_ymd <= '" & MySqlHelper.EscapeString(Ymd & "") & "' "
        tSql = tSql & vbCrLf & " AND emp_eymd >= '" & MySqlHelper.EscapeString(Ymd & "") & "' "
        tSql = tSql & vbCrLf & " AND emp_dc <> '1' "
        ' Results are sorted by code and then by newest start date. An employee with several
        ' active rows appears once per row.
        tSql = tSql & vbCrLf & " ORDER BY emp_code ASC, emp_ymd DESC "

        tDt = My_SELECT(myCon, tSql, "")

        If tDt.Rows.Count > 0 Then

            For Each tRow As DataRow In tDt.Rows
                ItemRow = EmpTable.NewRow
                ItemRow(0) = Trim(tRow("emp_name") & "")
                ItemRow(1) = Trim(tRow("emp_code") & "")
                EmpTable.Rows.Add(ItemRow)
            Next
        End If

        ' The table is bound only after every row has been added.
        cmbEmployee.DataSource = EmpTable
        tDt = Nothing
    End Sub

    '
    '   ***************************************************************************
    '   Action   : 취소 버튼
    '   Remark   :
    '   ***************************************************************************
    '
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        CancelClick = True
        Clear()

    End Sub
    ''' <summary>
    ''' Only the DUR grid is emptied; the dates, business and employee selections keep their values.
    ''' </summary>
    Private Sub Clear()

        sprDURList.Sheets(0).RowCount = 0

    End Sub

End Class
