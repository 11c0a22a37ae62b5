''' <summary>
''' Collects a free-text prescription reason and hands it to the caller through durReason after the
''' form closes. Exit clears it; OK keeps the trimmed text and, if it is empty, asks for
''' confirmation first.
''' </summary>
Public Class frmHiraDUREngine
    Public durReason As String
    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        durReason = ""
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        durReason = Trim(txtReason.Text)
        If Trim(durReason) = "" Then
            ' No is the default button, so pressing Enter on this prompt leaves the form open for
            ' typing.
            Dim result As Integer = MsgBox("처방사유가 없습니다.!!" & vbNewLine & "그래도 계속하시겠습니까?", vbDefaultButton2 + vbYesNo, "예시 회사 (주)")
            If result = vbNo Then Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub frmHiraDUREngine_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Close()
    End Sub
    Private Sub txtReason_Enter(sender As Object, e As EventArgs) Handles txtReason.Enter
        ' Hangul input is set on each focus so reasons can be typed in Korean without toggling.
        txtReason.ImeMode = Windows.Forms.ImeMode.Hangul
    End Sub
End Class
