' Maintains a list of DUR reason codes. The form registers a base code row and offers recently
' used reasons from the DUR history as a pick list. It lets the user save or delete reason
' entries, which are stored in the br table under a fixed "51" code prefix. The caller must set
' Ymd before calling firstSetting, because the pick-list query reads Ymd. Save, delete and cancel
' share one click handler that clears the inputs and reloads the grid after a successful action,
' and clicking a grid row copies its code and text back into the inputs.
Option Explicit On

Imports pelnodexModCommon.modCommon
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports pelnodexModComSpread.modComSpread
Imports MySql.Data.MySqlClient

Public Class frmHiraDURReasonManage

    ''' <summary>
    ''' Expected to be an eight-digit yyyyMMdd string, and it is the upper bound of the six-month
    ''' window used for the reason pick list.
    ''' </summary>
    Public Ymd As String '조제년월일 셋팅

    '=============================================
    '초기설정
    '=============================================
    Public Sub firstSetting()
        '기본코드 셋팅 함수
        Call ktAdd()

        '화면셋팅
        Call reasonComboSet()

        '리스트로드
        Call listLoad()
    End Sub

    '=============================================
    '기본코드 셋팅 함수
    '=============================================
    Public Sub ktAdd()
        Dim SQL As String = ""


        ' REPLACE INTO lets this run on every opening: a row that clashes on a primary or unique
        ' key is removed and reinserted instead of raising a duplicate error.
        SQL = " REPLACE INTO kt "
        SQL = SQL & ControlChars.CrLf & " ( kt_code, kt_myung, kt_kita, kt_username ) "
        SQL = SQL & ControlChars.CrLf & " VALUES ( "
        SQL = SQL & ControlChars.CrLf & " '2051', 'DUR사유', '', '' ) "

        My_EXECUTE(myCon, SQL, "")
    End Sub

    '=============================================
    '콤보박스 셋팅
    '=============================================
    Private Sub reasonComboSet()
        Dim dt As DataTable = Nothing '콤보박스 셋팅값
        Dim sql As String = "" '쿼리 서치문
        Dim ymdS As String = "" '조회용 날짜

        'combo셋팅
        cmbReason.Items.Clear()

        ' Val turns the yyyyMMdd text into a number and the "0000-00-00" mask adds dashes so
        ' DateAdd can parse it. Six months are then subtracted and the result is formatted back to
        ' yyyyMMdd, so it compares as text with drl_ymd.
        ymdS = Format(DateAdd("m", -6, Format(Val(Ymd), "0000-00-00")), "yyyyMMdd")


        sql = " SELECT DISTINCT drl_reason FROM durreasonlist "
        sql = sql & ControlChars.CrLf & " WHERE drl_level = 'B' "
        sql = sql & ControlChars.CrLf & " AND drl_reasoncd IN ( 'T', '' ) "
        sql = sql & ControlChars.CrLf & " AND drl_reason <> '' "
        ' BETWEEN includes both ends, so the window runs from six months before Ymd through Ymd
        ' itself.
        sql = sql & ControlChars.CrLf & " AND drl_ymd BETWEEN '" & MySqlHelper.EscapeString(ymdS) & "' AND '" & MySqlHelper.EscapeString(Ymd) & "' "
        ' DISTINCT collapses a reason entered many times into one entry, and the list is sorted by
        ' the reason text.
        sql = sql & ControlChars.CrLf & " ORDER BY drl_reason"

        dt = My_SELECT(myCon, sql, "")

        ' With no matching history the combo stays empty, because its items were already cleared
        ' above.
        If dt.Rows.Count = 0 Then
            dt = Nothing
            Exit Sub
        End If

        cmbReason.DataSource = dt

        dt = Nothing
    End Sub

    '=============================================
    '콤보박스값 클릭시 사유로 셋팅
    '=============================================
    Private Sub cmbReason_Click(sender As Object, e As EventArgs) Handles cmbReason.Click
        '콤보박스값 클릭시 사유로 셋팅
        Dim str As String = Trim(cmbReason.Text)

        ' A blank selection leaves any reason already typed in txtReason untouched.
        If Trim(str) = "" Then
            Exit Sub
        End If

        txtReason.Text = str
    End Sub

    '=============================================
    '버튼클릭
    '=============================================
    Private Sub cmdButton_Click(sender As Object, e As EventArgs) Handles btnSave.Click, btnDel.Click, btnCancel.Click
        ' The button's Tag picks the action: 0 saves, 1 deletes, and 2 only resets the inputs and
        ' refreshes the grid.
        Dim index As Object = DirectCast(sender, DevComponents.DotNetBar.ButtonX).Tag

        If index = 0 Then
            ' The inputs are cleared and the grid reloaded only when the save passed validation,
            ' so on failure the user keeps the entered values to correct them.
            If reasonSave() = True Then
                '신규화면셋팅
                Call reasonClear()

                '리스트로드
                Call listLoad()
            End If
        ElseIf index = 1 Then
            If reasonDelete() = True Then
                '신규화면셋팅
                Call reasonClear()

                '리스트로드
                Call listLoad()
            End If
        ElseIf index = 2 Then
            '신규화면셋팅
            Call reasonClear()

            '리스트로드
            Call listLoad()
        End If

    End Sub

    '=============================================
    '사유등록
    '=============================================
    Private Function reasonSave() As Boolean
        Dim reasonCD As String = Trim(txtReasonCD.Text)
        Dim reason As String = Trim(txtReason.Text)
        Dim SQL As String = ""

        '타입체크
        If Trim(reasonCD) = "" Then
            ' Validation stops before any database call and returns False, which makes the caller
            ' skip the clear and reload.
            Call Msg("사유코드를 입력하세요.!!", MessageBoxButtons.OK, 1, "")

            Return False
        End If

        '타입체크
        If Trim(reason) = "" Then
            Call Msg("사유내용을 입력하세요.!!", MessageBoxButtons.OK, 1, "")

            Return False
        End If

        SQL = " REPLACE INTO br "
        SQL = SQL & ControlChars.CrLf & " ( br_code, br_myung, br_username, br_mcode, br_toyak, br_etc1, br_etc2, br_etc3 ) "
        SQL = SQL & ControlChars.CrLf & " VALUES ( "
        ' The stored key is "51" followed by the entered code, so code "7" becomes "517". listLoad
        ' filters on and strips this same prefix, so the two must change together.
        SQL = SQL & ControlChars.CrLf & " '51" & MySqlHelper.EscapeString(reasonCD) & "', '" & MySqlHelper.EscapeString(reason) & "', '" & USERNAME & "', '', '', '', '', '' ) "
        My_EXECUTE(myCon, SQL, "")

        Return True
    End Function

    '=============================================
    '사유삭제
    '=============================================
    Private Function reasonDelete() As Boolean
        Dim reasonCD As String = Trim(txtReasonCD.Text)
        Dim SQL As String = ""

        '타입체크
        If Trim(reasonCD) = "" Then
            Call Msg("사유코드를 입력하세요.!!", MessageBoxButtons.OK, 1, "")

            Return False
        End If

        SQL = " DELETE FROM br "
        ' The key is built with the same "51" prefix as in reasonSave, so it matches the row saved
        ' for that code.
        SQL = SQL & ControlChars.CrLf & " WHERE br_code = '51" & MySqlHelper.EscapeString(reasonCD) & "' "
        My_EXECUTE(myCon, SQL, "")

        Return True
    End Function

    '=============================================
    '사유코드, 사유내용 클리어
    '=============================================
    Private Sub reasonClear()
        txtReasonCD.Text = ""
        txtReason.Text = ""
    End Sub

    '=============================================
    '종료버튼
    '=============================================
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    '=============================================
    '종료버튼
    '=============================================
    Private Sub frmHiraDURReasonManage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    '=============================================
    '리스트로드
    '=============================================
    Private Sub listLoad()
        Dim dt As DataTable = Nothing '리스로드 값
        Dim SQL As String = "" '쿼리서치문
        Dim rowCount As Long = 0
        Dim code, myung As String

        With sprReason.Sheets(0)
            ' Existing rows are removed before reloading so deleted entries do not linger in the
            ' grid.
            If .RowCount > 0 Then .RemoveRows(0, .RowCount)

            .RowCount = 0
        End With

        SQL = " SELECT * FROM br "
        ' Only br rows whose code starts with "51" belong to this list.
        SQL = SQL & ControlChars.CrLf & " WHERE LEFT(br_code, 2) = '51' "
        SQL = SQL & ControlChars.CrLf & " ORDER BY br_code ASC "
        dt = My_SELECT(myCon, SQL, "")

        If dt.Rows.Count = 0 Then
            dt = Nothing
            Exit Sub
        End If

        '로우 순서
        rowCount = 0

        With sprReason.Sheets(0)
            ' The sheet is sized once to the result count, and rowCount walks from 0 as the row
            ' index.
            .RowCount = dt.Rows.Count

            For Each r As DataRow In dt.Rows
                ' DoEvents lets the window handle pending messages while the rows are filled.
                Application.DoEvents()

                ' Mid from position 3 drops the two-character "51" prefix, turning "517" back into
                ' "7".
                code = Trim(Mid(r("br_code") & "", 3))
                myung = GetStr(Trim(r("br_myung") & ""), 0)

                .Cells(rowCount, 0).Text = code
                .Cells(rowCount, 1).Text = myung

                rowCount += 1
            Next
        End With

        dt = Nothing
    End Sub

    '=============================================
    '스프레드 클릭 이벤트
    '=============================================
    Private Sub sprReason_CellClick(sender As Object, e As CellClickEventArgs) Handles sprReason.CellClick
        '화면셋팅
        Call reasonClear()

        '칼럼헤더는 빠져나간다.
        If e.ColumnHeader = True Then Exit Sub

        ' The inputs were already cleared above, so clicking a header or an empty row leaves the
        ' form ready for a new entry.
        Dim reasonCD, reason As String

        With sprReason.Sheets(0)
            reasonCD = Trim(.Cells(e.Row, 0).Text)

            If Trim(reasonCD) = "" Then
                Exit Sub
            End If

            reason = Trim(.Cells(e.Row, 1).Text)
        End With

        txtReasonCD.Text = reasonCD
        txtReason.Text = reason
    End Sub

    '=============================================
    '폼로드
    '=============================================
    Private Sub frmHiraDURReasonManage_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call SpreadSetCursor(Me)
    End Sub
End Class
