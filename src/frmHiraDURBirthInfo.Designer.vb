<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHiraDURBirthInfo
    Inherits DevComponents.DotNetBar.OfficeForm

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHiraDURBirthInfo))
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.lblBaby = New DevComponents.DotNetBar.LabelX()
        Me.lblMother = New DevComponents.DotNetBar.LabelX()
        Me.txtBirthTime = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbGubun = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbSeq = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmdSave = New DevComponents.DotNetBar.ButtonX()
        Me.cmdCancel = New DevComponents.DotNetBar.ButtonX()
        Me.SuspendLayout()
        '
        'LabelX1 ~ LabelX5
        '
        Me.LabelX1.Location = New System.Drawing.Point(12, 12)
        Me.LabelX1.Size = New System.Drawing.Size(90, 23)
        Me.LabelX1.Text = "신생아"
        Me.LabelX2.Location = New System.Drawing.Point(12, 41)
        Me.LabelX2.Size = New System.Drawing.Size(90, 23)
        Me.LabelX2.Text = "산모"
        Me.LabelX3.Location = New System.Drawing.Point(12, 70)
        Me.LabelX3.Size = New System.Drawing.Size(90, 23)
        Me.LabelX3.Text = "출생시간"
        Me.LabelX4.Location = New System.Drawing.Point(12, 99)
        Me.LabelX4.Size = New System.Drawing.Size(90, 23)
        Me.LabelX4.Text = "다태아구분"
        Me.LabelX5.Location = New System.Drawing.Point(12, 128)
        Me.LabelX5.Size = New System.Drawing.Size(90, 23)
        Me.LabelX5.Text = "다태아순서"
        '
        'lblBaby
        '
        Me.lblBaby.Location = New System.Drawing.Point(108, 12)
        Me.lblBaby.Name = "lblBaby"
        Me.lblBaby.Size = New System.Drawing.Size(260, 23)
        '
        'lblMother
        '
        Me.lblMother.Location = New System.Drawing.Point(108, 41)
        Me.lblMother.Name = "lblMother"
        Me.lblMother.Size = New System.Drawing.Size(260, 23)
        '
        'txtBirthTime
        '
        Me.txtBirthTime.Location = New System.Drawing.Point(108, 70)
        Me.txtBirthTime.MaxLength = 6
        Me.txtBirthTime.Name = "txtBirthTime"
        Me.txtBirthTime.Size = New System.Drawing.Size(100, 21)
        Me.txtBirthTime.TabIndex = 0
        '
        'cmbGubun
        '
        Me.cmbGubun.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGubun.Items.AddRange(New Object() {"1 단태아", "2 쌍태아", "3 삼태아 이상"})
        Me.cmbGubun.Location = New System.Drawing.Point(108, 99)
        Me.cmbGubun.Name = "cmbGubun"
        Me.cmbGubun.Size = New System.Drawing.Size(140, 21)
        Me.cmbGubun.TabIndex = 1
        '
        'cmbSeq
        '
        Me.cmbSeq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSeq.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.cmbSeq.Location = New System.Drawing.Point(108, 128)
        Me.cmbSeq.Name = "cmbSeq"
        Me.cmbSeq.Size = New System.Drawing.Size(60, 21)
        Me.cmbSeq.TabIndex = 2
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(188, 165)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(85, 30)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "저장"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(283, 165)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(85, 30)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "닫기"
        '
        'frmHiraDURBirthInfo
        '
        Me.ClientSize = New System.Drawing.Size(380, 207)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.LabelX1, Me.LabelX2, Me.LabelX3, Me.LabelX4, Me.LabelX5, Me.lblBaby, Me.lblMother, Me.txtBirthTime, Me.cmbGubun, Me.cmbSeq, Me.cmdSave, Me.cmdCancel})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHiraDURBirthInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DUR 출생신고"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblBaby As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblMother As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtBirthTime As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmbGubun As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbSeq As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmdSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdCancel As DevComponents.DotNetBar.ButtonX
End Class
