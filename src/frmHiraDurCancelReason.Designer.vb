<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHiraDurCancelReason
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

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHiraDurCancelReason))
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblReasonName = New DevComponents.DotNetBar.LabelX()
        Me.txtReason = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cmbReasonCD = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdSend = New DevComponents.DotNetBar.ButtonX()
        Me.cmdCancel = New DevComponents.DotNetBar.ButtonX()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font("굴림", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMsg.Location = New System.Drawing.Point(12, 9)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(412, 15)
        Me.lblMsg.TabIndex = 0
        Me.lblMsg.Text = "DUR 점검 완료내역이 있습니다. 취소사유를 입력하세요"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblReasonName)
        Me.GroupBox1.Controls.Add(Me.txtReason)
        Me.GroupBox1.Controls.Add(Me.cmbReasonCD)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 39)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(507, 114)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "취소사유입력"
        '
        'lblReasonName
        '
        Me.lblReasonName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblReasonName.Location = New System.Drawing.Point(224, 11)
        Me.lblReasonName.Name = "lblReasonName"
        Me.lblReasonName.Size = New System.Drawing.Size(277, 33)
        Me.lblReasonName.TabIndex = 4
        Me.lblReasonName.WordWrap = True
        '
        'txtReason
        '
        Me.txtReason.Border.Class = "TextBoxBorder"
        Me.txtReason.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtReason.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtReason.Location = New System.Drawing.Point(102, 50)
        Me.txtReason.Multiline = True
        Me.txtReason.Name = "txtReason"
        Me.txtReason.PreventEnterBeep = True
        Me.txtReason.Size = New System.Drawing.Size(399, 58)
        Me.txtReason.TabIndex = 3
        '
        'cmbReasonCD
        '
        Me.cmbReasonCD.DisplayMember = "Text"
        Me.cmbReasonCD.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbReasonCD.FormattingEnabled = True
        Me.cmbReasonCD.ItemHeight = 15
        Me.cmbReasonCD.Location = New System.Drawing.Point(102, 23)
        Me.cmbReasonCD.Name = "cmbReasonCD"
        Me.cmbReasonCD.Size = New System.Drawing.Size(116, 21)
        Me.cmbReasonCD.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cmbReasonCD.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "취소사유내용"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "취소사유코드"
        '
        'cmdSend
        '
        Me.cmdSend.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdSend.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.cmdSend.Location = New System.Drawing.Point(128, 159)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(67, 32)
        Me.cmdSend.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cmdSend.Symbol = ChrW(&HF01D)
        Me.cmdSend.TabIndex = 2
        Me.cmdSend.Text = "사유전송"
        '
        'cmdCancel
        '
        Me.cmdCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.cmdCancel.Location = New System.Drawing.Point(201, 159)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(67, 32)
        Me.cmdCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cmdCancel.Symbol = ChrW(&HF01E)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "취소"
        '
        'frmHiraDurCancelReason
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(528, 198)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSend)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblMsg)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHiraDurCancelReason"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "취소사유입력"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMsg As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cmbReasonCD As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtReason As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmdSend As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblReasonName As DevComponents.DotNetBar.LabelX
End Class
