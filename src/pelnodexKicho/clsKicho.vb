Namespace pelnodexKicho
    ''' <summary>약사(종업원) 등록 (the pharmacy screen calls it late-bound through DllReflection).</summary>
    Public Class clsKicho

        ''' <summary>사업자 bCode의 약사 목록을 보여 주고 한 명을 추가하거나 고친다.</summary>
        Public Sub employeeInsert(ByVal myCon As MySqlConnection, ByVal WSREC As SuRec, ByVal WKSREC() As KwaSuRec,
                                  ByVal bCode As String, ByVal HUsrR As userRecord, ByVal APPPATH As String)
            Dim saupName As String = ""
            ' Val("03") is 3, so WKSREC(3).SangHo is shown; a code above the array's upper bound,
            ' or no array, leaves the name blank.
            If WKSREC IsNot Nothing AndAlso Val(bCode) <= UBound(WKSREC) Then saupName = Trim(WKSREC(Val(bCode)).SangHo)
            ' A form shown with ShowDialog is not disposed when it closes, so the Using releases
            ' it once the dialog returns.
            Using frm As New frmEmployee(myCon, bCode, saupName)
                frm.ShowDialog()
            End Using
        End Sub

    End Class

    Friend Class frmEmployee
        Inherits OfficeForm

        ''' <summary>
        ''' Borrowed from the caller; Query opens it when it is closed, but the form never closes
        ''' it.
        ''' </summary>
        Private ReadOnly con As MySqlConnection
        Private ReadOnly bCode As String
        Private WithEvents lvwList As New ListView
        Friend txtCode As New Controls.TextBoxX
        Friend txtName As New Controls.TextBoxX
        Friend txtMeonheo As New Controls.TextBoxX
        Friend txtUserid As New Controls.TextBoxX
        Friend txtYmd As New Controls.TextBoxX
        Friend txtEymd As New Controls.TextBoxX
        Friend chkDc As New CheckBox
        Private WithEvents cmdNew As New ButtonX
        Private WithEvents cmdSave As New ButtonX
        Private WithEvents cmdExit As New ButtonX

        Public Sub New(ByVal myCon As MySqlConnection, ByVal Saup As String, ByVal saupName As String)
            con = myCon
            bCode = Saup
            Text = "약사등록 - " & Saup & " " & saupName
            StartPosition = FormStartPosition.CenterScreen
            FormBorderStyle = FormBorderStyle.FixedDialog
            MinimizeBox = False : MaximizeBox = False
            ClientSize = New Size(600, 330)

            With lvwList
                .Location = New Point(10, 10) : .Size = New Size(580, 180)
                .View = View.Details : .FullRowSelect = True : .MultiSelect = False : .HideSelection = False
                For Each c In New String() {"코드", "약사이름", "면허번호", "사용자ID", "시작일", "종료일", "중지"}
                    ' The name column is 110 wide and the rest 75; the order matches the columns
                    ' ListSearch fills and the SubItems indexes read on selection.
                    .Columns.Add(c, If(c = "약사이름", 110, 75))
                Next
            End With
            Controls.Add(lvwList)

            Dim boxes() As Controls.TextBoxX = {txtCode, txtName, txtMeonheo, txtUserid, txtYmd, txtEymd}
            Dim titles() As String = {"코드", "약사이름", "면허번호", "사용자ID", "시작일", "종료일"}
            For i = 0 To boxes.Length - 1
                ' Three boxes per row, 195 apart and 30 down: the fifth box (i = 4) sits at x 205,
                ' y 230.
                Dim x = 10 + (i Mod 3) * 195, y = 200 + (i \ 3) * 30
                Controls.Add(New LabelX With {.Text = titles(i), .Location = New Point(x, y), .Size = New Size(60, 21)})
                boxes(i).Location = New Point(x + 62, y) : boxes(i).Size = New Size(120, 21)
                Controls.Add(boxes(i))
            Next
            ' The code is filled only by selecting a row or by employeeSave, so a blank code means
            ' a new pharmacist.
            txtCode.ReadOnly = True
            txtName.ImeMode = ImeMode.Hangul
            txtYmd.MaxLength = 8 : txtEymd.MaxLength = 8
            chkDc.Text = "사용중지" : chkDc.Location = New Point(10, 262) : chkDc.Size = New Size(100, 21)
            cmdNew.Text = "신규" : cmdNew.Location = New Point(380, 292) : cmdNew.Size = New Size(65, 28)
            cmdSave.Text = "저장" : cmdSave.Location = New Point(450, 292) : cmdSave.Size = New Size(65, 28)
            cmdExit.Text = "닫기" : cmdExit.Location = New Point(525, 292) : cmdExit.Size = New Size(65, 28)
            CancelButton = cmdExit
            Controls.AddRange(New Control() {chkDc, cmdNew, cmdSave, cmdExit})

            ' The list is filled first, then Clear sets the defaults and drops any selection.
            ListSearch()
            Clear()
        End Sub

        Private Function Query(ByVal sql As String, ParamArray values() As Object) As MySqlCommand
            Dim cmd As New MySqlCommand(sql, con)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            If con.State <> ConnectionState.Open Then con.Open()
            Return cmd
        End Function

        ''' <summary>사업자의 약사 목록</summary>
        Friend Sub ListSearch()
            Dim dt As New DataTable
            ' One code can have several rows with different start dates, listed newest first.
            Using cmd = Query("SELECT * FROM employee WHERE emp_bcode = @p0 ORDER BY emp_code, emp_ymd DESC", bCode), da As New MySqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
            lvwList.Items.Clear()
            For Each row As DataRow In dt.Rows
                Dim cols() As String = {"emp_code", "emp_name", "emp_meonheo", "emp_userid", "emp_ymd", "emp_eymd", "emp_dc"}
                ' Each value goes through & "", so a NULL shows as blank, and is then trimmed.
                lvwList.Items.Add(New ListViewItem(Array.ConvertAll(cols, Function(c) Trim(row(c) & ""))))
            Next
        End Sub

        Private Sub Clear()
            For Each t In New Controls.TextBoxX() {txtCode, txtName, txtMeonheo, txtUserid}
                t.Text = ""
            Next
            ' A new entry starts today and ends 99991231.
            txtYmd.Text = Format(Today, "yyyyMMdd")
            txtEymd.Text = "99991231"
            chkDc.Checked = False
            lvwList.SelectedItems.Clear()
            txtName.Focus()
        End Sub

        Private Sub lvwList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwList.SelectedIndexChanged
            If lvwList.SelectedItems.Count = 0 Then Exit Sub
            Dim s = lvwList.SelectedItems(0).SubItems
            txtCode.Text = s(0).Text : txtName.Text = s(1).Text : txtMeonheo.Text = s(2).Text
            txtUserid.Text = s(3).Text : txtYmd.Text = s(4).Text : txtEymd.Text = s(5).Text
            ' Only "1" checks the box; employeeSave writes "1" or "0".
            chkDc.Checked = (s(6).Text = "1")
        End Sub

        Private Function IsYmd(ByVal Ymd As String) As Boolean
            ' TryParseExact accepts only eight digits that form a real date, read with the current
            ' culture's calendar.
            Return Ymd = "99991231" OrElse Date.TryParseExact(Ymd, "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, Nothing)
        End Function

        ''' <summary>
        ''' 저장: 코드가 비어 있으면 새 코드(사업자 안의 가장 큰 번호 + 1, 두 자리)로 추가하고,
        ''' 같은 코드와 시작일의 행이 있으면 고친다.
        ''' </summary>
        Friend Function employeeSave() As Boolean
            Dim Ymd = Trim(txtYmd.Text), Eymd = Trim(txtEymd.Text)
            If Trim(txtName.Text) = "" Then
                Msg("약사이름을 입력하세요.!!", MessageBoxButtons.OK, 1, "")
                txtName.Focus()
                Return False
            End If
            If Trim(txtMeonheo.Text) = "" Then
                Msg("약사면허번호를 입력하세요.!!", MessageBoxButtons.OK, 1, "")
                txtMeonheo.Focus()
                Return False
            End If
            ' Both dates are eight-digit yyyyMMdd, so comparing them as text orders them as dates,
            ' and a start after the end is refused.
            If Not IsYmd(Ymd) OrElse Not IsYmd(Eymd) OrElse Ymd > Eymd Then
                Msg("시작일과 종료일을 확인하세요.(yyyyMMdd)", MessageBoxButtons.OK, 1, "")
                txtYmd.Focus()
                Return False
            End If

            If Trim(txtCode.Text) = "" Then
                ' Codes are cast to numbers so 10 ranks above 9; no rows give 0 and so "01", a
                ' highest code of 9 gives "10", and "00" sets only a minimum, so past 99 three
                ' digits appear.
                Using cmd = Query("SELECT IFNULL(MAX(CAST(emp_code AS UNSIGNED)), 0) FROM employee WHERE emp_bcode = @p0", bCode)
                    txtCode.Text = Format(Val(cmd.ExecuteScalar() & "") + 1, "00")
                End Using
            End If

            ' The update clause never changes emp_bcode, emp_code or emp_ymd, so whether a row is
            ' updated rather than added depends on the table's unique keys.
            Using cmd = Query("INSERT INTO employee (emp_bcode, emp_code, emp_ymd, emp_eymd, emp_name, emp_meonheo, emp_userid, emp_dc)" &
                              " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)" &
                              " ON DUPLICATE KEY UPDATE emp_eymd = @p3, emp_name = @p4, emp_meonheo = @p5, emp_userid = @p6, emp_dc = @p7",
                              bCode, Trim(txtCode.Text), Ymd, Eymd, Trim(txtName.Text), Trim(txtMeonheo.Text), Trim(txtUserid.Text), If(chkDc.Checked, "1", "0"))
                cmd.ExecuteNonQuery()
            End Using
            Return True
        End Function

        Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
            ' The list is refreshed and the inputs cleared only after a successful save; a refused
            ' save leaves the entry for correction.
            If employeeSave() Then
                ListSearch()
                Clear()
            End If
        End Sub

        Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
            Clear()
        End Sub

        Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
            ' CancelButton is cmdExit, so Esc closes the form the same way.
            Close()
        End Sub

    End Class
End Namespace
