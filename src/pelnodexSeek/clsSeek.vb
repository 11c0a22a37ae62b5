Namespace pelnodexSeek
    ''' <summary>수진자 조회 (the screens call it late-bound through DllReflection).</summary>
    Public Class clsSeek

        ''' <summary>
        ''' 수진자명으로 환자를 찾아 sCode에 차트번호를 돌려준다. 취소하면 sCode는 "".
        ''' sCode comes in as the typed text; a non-numeric one fills the name box.
        ''' </summary>
        Public Sub InjukSearch(ByVal WSREC As SuRec, ByVal myCon As MySqlConnection, ByVal Gubun As String, ByRef sCode As String)
            Using frm As New frmSeek(myCon, Gubun)
                ' Only non-numeric text goes into the name box. A typed chart number such as
                ' "1234" opens an empty dialog, while "홍길" prefills the box, and the Shown handler
                ' then searches for it at once.
                If Trim(sCode) <> "" AndAlso Not IsNumeric(sCode) Then frm.txtName.Text = Trim(sCode)
                ' ChartSelect is the only place that sets OK. Closing with 닫기, with Escape or from
                ' the title bar leaves another result, so the caller gets "" back.
                If frm.ShowDialog() = DialogResult.OK Then
                    sCode = frm.Chart
                Else
                    sCode = ""
                End If
            End Using
        End Sub

    End Class

    ''' <summary>
    ''' Modal picker: Chart stays "" until ChartSelect copies the chosen row's chart number into it
    ''' and sets DialogResult OK, which closes the dialog.
    ''' </summary>
    Friend Class frmSeek
        Inherits OfficeForm

        Private ReadOnly con As MySqlConnection
        Friend WithEvents txtName As New Controls.TextBoxX
        Private WithEvents cmdFind As New ButtonX
        Private WithEvents cmdOK As New ButtonX
        Private WithEvents cmdExit As New ButtonX
        Private WithEvents lvwList As New ListView
        Friend Chart As String = ""

        Public Sub New(ByVal myCon As MySqlConnection, ByVal Gubun As String)
            con = myCon
            Text = "수진자 조회"
            StartPosition = FormStartPosition.CenterScreen
            FormBorderStyle = FormBorderStyle.FixedDialog
            MinimizeBox = False : MaximizeBox = False
            ClientSize = New Size(420, 330)

            ' Gubun only supplies the caption of the label beside the name box.
            Dim lbl As New LabelX With {.Text = Gubun, .Location = New Point(10, 12), .Size = New Size(70, 21)}
            txtName.Location = New Point(85, 12) : txtName.Size = New Size(200, 21)
            txtName.ImeMode = ImeMode.Hangul
            cmdFind.Text = "조회" : cmdFind.Location = New Point(295, 10) : cmdFind.Size = New Size(60, 25)
            With lvwList
                .Location = New Point(10, 42) : .Size = New Size(400, 240)
                .View = View.Details : .FullRowSelect = True : .MultiSelect = False : .HideSelection = False
                .Columns.Add("차트번호", 100)
                .Columns.Add("수진자명", 150)
                .Columns.Add("생년월일", 120)
            End With
            cmdOK.Text = "확인" : cmdOK.Location = New Point(270, 292) : cmdOK.Size = New Size(65, 28)
            cmdExit.Text = "닫기" : cmdExit.Location = New Point(345, 292) : cmdExit.Size = New Size(65, 28)
            ' With this setting Escape clicks cmdExit, and its handler sets Cancel.
            CancelButton = cmdExit
            Controls.AddRange(New Control() {lbl, txtName, cmdFind, lvwList, cmdOK, cmdExit})
        End Sub

        ''' <summary>
        ''' The search runs here and not in the constructor because InjukSearch fills txtName only
        ''' after construction. A blank box waits for Enter or 조회.
        ''' </summary>
        Private Sub frmSeek_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            If Trim(txtName.Text) <> "" Then ListSearch()
            txtName.Focus()
        End Sub

        ''' <summary>이름이 포함된 환자 목록</summary>
        Friend Sub ListSearch()
            Dim dt As New DataTable
            Using cmd As New MySqlCommand("SELECT wj_chart, wj_suname, wj_birthday FROM wj WHERE wj_suname LIKE @name ORDER BY wj_suname, wj_chart", con)
                ' The trimmed text is wrapped in % so it matches anywhere in wj_suname. An empty
                ' box becomes "%%" and lists every row of wj.
                cmd.Parameters.AddWithValue("@name", "%" & Trim(txtName.Text) & "%")
                ' The caller's connection is opened only when needed and is left open afterwards.
                If con.State <> ConnectionState.Open Then con.Open()
                Using da As New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
            lvwList.Items.Clear()
            For Each row As DataRow In dt.Rows
                ' Appending "" turns a DBNull field into "" before Trim, so a missing birthday
                ' shows as blank instead of failing.
                lvwList.Items.Add(New ListViewItem(New String() {Trim(row("wj_chart") & ""), Trim(row("wj_suname") & ""), Trim(row("wj_birthday") & "")}))
            Next
            ' With no match, the focus goes back to the name box for another try. Otherwise the
            ' first row is preselected and focused, so a single Enter picks it.
            If lvwList.Items.Count = 0 Then
                Msg("해당 수진자가 없습니다.!!", MessageBoxButtons.OK, 1, "")
                txtName.Focus()
            Else
                lvwList.Items(0).Selected = True
                lvwList.Focus()
            End If
        End Sub

        Private Sub ChartSelect()
            ' With no row selected the dialog simply stays open.
            If lvwList.SelectedItems.Count = 0 Then Exit Sub
            ' The first column holds the trimmed wj_chart, and that value becomes the result.
            Chart = lvwList.SelectedItems(0).Text
            DialogResult = DialogResult.OK
        End Sub

        Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
            ' SuppressKeyPress keeps Enter from also being processed as a character by the text
            ' box.
            If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True : ListSearch()
        End Sub

        Private Sub lvwList_KeyDown(sender As Object, e As KeyEventArgs) Handles lvwList.KeyDown
            ' Enter in the list picks the selected row, just as a double-click or 확인 does.
            If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True : ChartSelect()
        End Sub

        Private Sub cmdFind_Click(sender As Object, e As EventArgs) Handles cmdFind.Click
            ListSearch()
        End Sub

        Private Sub lvwList_DoubleClick(sender As Object, e As EventArgs) Handles lvwList.DoubleClick
            ChartSelect()
        End Sub

        Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
            ChartSelect()
        End Sub

        Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
            DialogResult = DialogResult.Cancel
        End Sub

    End Class
End Namespace
