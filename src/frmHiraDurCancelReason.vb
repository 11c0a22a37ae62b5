' Lets the user pick a cancellation reason code from a fixed list, with typed text allowed only
' for MT. durCancelReason must run before the form is shown so the list is filled. Send publishes
' the two-character code and remark through reasonCD and Reason and sets reasonCancel False;
' Cancel sets reasonCancel True.
Imports pelnodexModCommon
Public Class frmHiraDurCancelReason
    Public reasonCancel As Boolean
    Public reasonCD As String
    Public Reason As String

    ''' <summary>
    ''' Items are appended on every call, so calling it twice lists each code twice.
    ''' </summary>
    Sub durCancelReason()
        reasonComboSet()
    End Sub

    Private Sub cmbReasonCD_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbReasonCD.SelectedIndexChanged
        Dim selectedCode As String
        ' The code is the first two characters of the item, so the V item yields "V " with a
        ' trailing space; reasonNameSeek trims before matching.
        selectedCode = Microsoft.VisualBasic.Left(cmbReasonCD.Text, 2)
        cmbReasonCD.Width = 110
        lblReasonName.Text = reasonNameSeek(selectedCode)
        Select Case UCase(selectedCode)
            Case "MT"
                txtReason.Enabled = True
                ' The code another item left in the box is no reason.
                txtReason.Text = ""
            Case Else
                txtReason.Enabled = False
                ' For codes other than MT the box shows the code itself, read-only; cmdSend
                ' discards this text.
                txtReason.Text = Microsoft.VisualBasic.Left(selectedCode, 2)
        End Select
    End Sub

    Private Sub cmbReasonCD_DropDown(sender As Object, e As EventArgs) Handles cmbReasonCD.DropDown
        cmbReasonCD.DropDownWidth = 500
        lblReasonName.Text = ""
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        reasonCancel = True
        Me.Close()
    End Sub

    Private Sub cmdSend_Click(sender As Object, e As EventArgs) Handles cmdSend.Click
        Dim selectedCode As String
        Dim reasonRemark As String
        selectedCode = Microsoft.VisualBasic.Left(cmbReasonCD.Text, 2)
        reasonRemark = Trim(txtReason.Text)
        Select Case UCase(selectedCode)
            Case "MT"
                ' Only MT needs text; an empty or blank remark keeps the form open with focus on
                ' the box.
                If Trim(reasonRemark) = "" Then
                    Msg("사유를 입력하세요.!!", MessageBoxButtons.OK, 1, "")
                    txtReason.Focus()
                    Exit Sub
                End If
            Case Else
                ' Any text left in the box is dropped, so other codes always send an empty Reason.
                reasonRemark = ""
        End Select
        reasonCD = selectedCode
        Reason = reasonRemark
        reasonCancel = False
        Me.Close()
    End Sub

    Private Sub reasonComboSet()
        With cmbReasonCD
            .Items.Add("M1 주민번호 착오 입력")
            .Items.Add("M2 처방전 발행기관 기호 착오입력")
            .Items.Add("M3 처방전 교부번호 착오입력")
            .Items.Add("M4 의사면허번호 착오입력")
            .Items.Add("M5 처방 또는 조제일자 착오 입력")
            .Items.Add("M8 약품 착오입력")
            .Items.Add("MT 기타 착오입력 또는 사유가 2가지 이상인 경우 Text로 입력")
            .Items.Add("V  DUR 팝업 내용 참고 처방전을 취소하는 경우")
            ' Index 6 is the MT item (M1 is 0, M8 is 5); setting it raises SelectedIndexChanged,
            ' which enables the text box.
            .SelectedIndex = 6
        End With
    End Sub

    Private Function reasonNameSeek(reasonCD As String) As String
        ' Trimming and uppercasing let "V " and "m1" match; unknown codes give an empty name.
        Select Case UCase(Trim(reasonCD))
            Case "M1"
                reasonNameSeek = "주민번호 착오 입력"
            Case "M2"
                reasonNameSeek = "처방전 발행기관 기호 착오입력"
            Case "M3"
                reasonNameSeek = "처방전 교부번호 착오입력"
            Case "M4"
                reasonNameSeek = "의사면허번호 착오입력"
            Case "M5"
                reasonNameSeek = "처방 또는 조제일자 착오 입력"
            Case "M8"
                reasonNameSeek = "약품 착오입력"
            Case "MT"
                reasonNameSeek = "기타 착오입력 또는 사유가 2가지 이상인 경우 Text로 입력"
            Case "V"
                reasonNameSeek = "DUR 팝업 내용 참고 처방전을 취소하는 경우"
            Case Else
                reasonNameSeek = ""
        End Select
    End Function

    Private Sub frmHiraDurCancelReason_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Close()
    End Sub

    Private Sub txtReason_Enter(sender As Object, e As EventArgs) Handles txtReason.Enter
        txtReason.ImeMode = Windows.Forms.ImeMode.Hangul
    End Sub
End Class
