Public Class frmHiraDURBirthInfo
    ''' <summary>
    ''' Set by 저장 only; closing otherwise leaves inInserted False and the three fields as they were.
    ''' </summary>
    Public inInserted As Boolean
    Public babyBirthTime As String
    Public babyGubun As String
    Public babySeq As String

    ''' <summary>Shows the newborn and the mother, and the birth details already reported.</summary>
    Public Function firstSetting(Chart As String, Suname As String, birthDay As String, Sex As String,
                                 motherName As String, motherBirth As String, tBirthTime As String,
                                 tGubun As String, tSeq As String, Etc As String) As Boolean
        lblBaby.Text = Suname & "(" & Chart & ")  " & Dtrim(birthDay) & "  " & If(UCase(Sex) = "F", "여", "남")
        lblMother.Text = motherName & "  " & Dtrim(motherBirth)
        txtBirthTime.Text = tBirthTime
        cmbGubun.SelectedIndex = Math.Max(0, Val(tGubun) - 1)
        cmbSeq.SelectedIndex = Math.Max(0, Val(tSeq) - 1)
        Return True
    End Function

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        babyBirthTime = Trim(txtBirthTime.Text)
        babyGubun = Microsoft.VisualBasic.Left(cmbGubun.Text, 1)
        babySeq = Microsoft.VisualBasic.Left(cmbSeq.Text, 1)
        inInserted = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
