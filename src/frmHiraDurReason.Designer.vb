Partial Class frmHiraDurReason
    Inherits DevComponents.DotNetBar.OfficeForm

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim EnhancedFocusIndicatorRenderer2 As FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer()
        Dim EnhancedScrollBarRenderer2 As FarPoint.Win.Spread.EnhancedScrollBarRenderer = New FarPoint.Win.Spread.EnhancedScrollBarRenderer()
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim ImageCellType1 As FarPoint.Win.Spread.CellType.ImageCellType = New FarPoint.Win.Spread.CellType.ImageCellType()
        Dim RichTextCellType1 As FarPoint.Win.Spread.CellType.RichTextCellType = New FarPoint.Win.Spread.CellType.RichTextCellType()
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim EnhancedRowHeaderRenderer11 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHiraDurReason))
        Me.grpDur1 = New System.Windows.Forms.GroupBox()
        Me.pnlSetting = New pelnodexControls.UserFlyOutPanel()
        Me.btn초기화 = New DevComponents.DotNetBar.ButtonX()
        Me.btn화면저장 = New DevComponents.DotNetBar.ButtonX()
        Me.btnSetting = New DevComponents.DotNetBar.ButtonX()
        Me.sprDurResult = New FarPoint.Win.Spread.FpSpread()
        Me.sprDurResult_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.grpDur2 = New System.Windows.Forms.GroupBox()
        Me.txtDpMakeHMMSS = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDpPrscHMMSS = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDpMakeYYMMDD = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDpPrscYYMMDD = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtMdcnExecFreqB = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDpMakeName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDpPrscName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDDExecFreqB = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDpMakeTel = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDpPrscTel = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDDMqtyFreqB = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDpMakeAdminName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtDpPrscAdminName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtMedcNMB = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX19 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX20 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX16 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX17 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX18 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX13 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX14 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX15 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX10 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX11 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX12 = New DevComponents.DotNetBar.LabelX()
        Me.txtNotice = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtMessage = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.grpReason = New System.Windows.Forms.GroupBox()
        Me.cmbReasonCD = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblReasonName = New DevComponents.DotNetBar.LabelX()
        Me.cmbReason = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelX21 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX22 = New DevComponents.DotNetBar.LabelX()
        Me.grpCReason = New System.Windows.Forms.GroupBox()
        Me.cmbCReasonCD = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblCReasonName = New DevComponents.DotNetBar.LabelX()
        Me.txtCReason = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX23 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX24 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.btnReasonManage = New DevComponents.DotNetBar.ButtonX()
        Me.btnSend = New DevComponents.DotNetBar.ButtonX()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnAdd = New DevComponents.DotNetBar.ButtonX()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblInfo = New DevComponents.DotNetBar.LabelX()
        Me.tmrDur = New System.Windows.Forms.Timer(Me.components)
        Me.grpDur1.SuspendLayout()
        Me.pnlSetting.SuspendLayout()
        CType(Me.sprDurResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprDurResult_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDur2.SuspendLayout()
        Me.grpReason.SuspendLayout()
        Me.grpCReason.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpDur1
        '
        Me.grpDur1.Controls.Add(Me.pnlSetting)
        Me.grpDur1.Controls.Add(Me.sprDurResult)
        Me.grpDur1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpDur1.Font = New System.Drawing.Font("돋움", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.grpDur1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpDur1.Location = New System.Drawing.Point(0, 44)
        Me.grpDur1.Name = "grpDur1"
        Me.grpDur1.Size = New System.Drawing.Size(1119, 225)
        Me.grpDur1.TabIndex = 0
        Me.grpDur1.TabStop = False
        Me.grpDur1.Text = "점검결과"
        '
        'pnlSetting
        '
        Me.pnlSetting.BackColor = System.Drawing.Color.White
        Me.pnlSetting.Controls.Add(Me.btn초기화)
        Me.pnlSetting.Controls.Add(Me.btn화면저장)
        Me.pnlSetting.Location = New System.Drawing.Point(983, 37)
        Me.pnlSetting.Name = "pnlSetting"
        Me.pnlSetting.Size = New System.Drawing.Size(111, 69)
        Me.pnlSetting.TabIndex = 1
        Me.pnlSetting.TargetControl = Me.btnSetting
        Me.pnlSetting.Visible = False
        '
        'btn초기화
        '
        Me.btn초기화.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn초기화.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btn초기화.Location = New System.Drawing.Point(3, 36)
        Me.btn초기화.Name = "btn초기화"
        Me.btn초기화.Size = New System.Drawing.Size(105, 30)
        Me.btn초기화.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btn초기화.SymbolColor = System.Drawing.Color.RoyalBlue
        Me.btn초기화.SymbolSize = 15.0!
        Me.btn초기화.TabIndex = 11
        Me.btn초기화.Text = "초기화"
        '
        'btn화면저장
        '
        Me.btn화면저장.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn화면저장.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btn화면저장.Location = New System.Drawing.Point(3, 3)
        Me.btn화면저장.Name = "btn화면저장"
        Me.btn화면저장.Size = New System.Drawing.Size(105, 30)
        Me.btn화면저장.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btn화면저장.SymbolColor = System.Drawing.Color.RoyalBlue
        Me.btn화면저장.SymbolSize = 15.0!
        Me.btn화면저장.TabIndex = 10
        Me.btn화면저장.Text = "화면저장"
        '
        'btnSetting
        '
        Me.btnSetting.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSetting.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnSetting.Location = New System.Drawing.Point(1087, 6)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.Size = New System.Drawing.Size(29, 30)
        Me.btnSetting.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnSetting.Symbol = Global.Microsoft.VisualBasic.ChrW(&HF013)
        Me.btnSetting.SymbolColor = System.Drawing.Color.Purple
        Me.btnSetting.SymbolSize = 15.0!
        Me.btnSetting.TabIndex = 11
        '
        'sprDurResult
        '
        Me.sprDurResult.AccessibleDescription = "sprDurResult, Sheet1, Row 0, Column 0, "
        Me.sprDurResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sprDurResult.FocusRenderer = EnhancedFocusIndicatorRenderer2
        Me.sprDurResult.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.sprDurResult.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.sprDurResult.HorizontalScrollBar.Name = ""
        Me.sprDurResult.HorizontalScrollBar.Renderer = EnhancedScrollBarRenderer2
        Me.sprDurResult.Location = New System.Drawing.Point(3, 21)
        Me.sprDurResult.Name = "sprDurResult"
        Me.sprDurResult.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprDurResult_Sheet1})
        Me.sprDurResult.Size = New System.Drawing.Size(1113, 201)
        Me.sprDurResult.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Office2007
        Me.sprDurResult.TabIndex = 0
        Me.sprDurResult.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        '
        'sprDurResult_Sheet1
        '
        Me.sprDurResult_Sheet1.Reset()
        Me.sprDurResult_Sheet1.SheetName = "Sheet1"
        Me.sprDurResult_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprDurResult_Sheet1.ColumnCount = 15
        Me.sprDurResult_Sheet1.RowCount = 10
        Me.sprDurResult_Sheet1.ActiveSkin = FarPoint.Win.Spread.DefaultSkins.Default
        Me.sprDurResult_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDurResult_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDurResult_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDurResult_Sheet1.ColumnFooter.DefaultStyle.Locked = False
        Me.sprDurResult_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnFooterEnhanced"
        Me.sprDurResult_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDurResult_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDurResult_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDurResult_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDurResult_Sheet1.ColumnFooterSheetCornerStyle.Locked = False
        Me.sprDurResult_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerEnhanced"
        Me.sprDurResult_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDurResult_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "순번"
        Me.sprDurResult_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "제외"
        Me.sprDurResult_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "정보"
        Me.sprDurResult_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "구분"
        Me.sprDurResult_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "DUR점검내용"
        Me.sprDurResult_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "입력약품"
        Me.sprDurResult_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "복용약품"
        Me.sprDurResult_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "사유코드"
        Me.sprDurResult_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "처방사유"
        Me.sprDurResult_Sheet1.ColumnHeader.Cells.Get(0, 9).Value = "청구사유"
        Me.sprDurResult_Sheet1.ColumnHeader.Cells.Get(0, 10).Value = "청구사유내용"
        Me.sprDurResult_Sheet1.ColumnHeader.Cells.Get(0, 11).Value = "특정내역"
        Me.sprDurResult_Sheet1.ColumnHeader.Cells.Get(0, 12).Value = "레벨"
        Me.sprDurResult_Sheet1.ColumnHeader.Cells.Get(0, 13).Value = "Type"
        Me.sprDurResult_Sheet1.ColumnHeader.Cells.Get(0, 14).Value = "약품코드"
        Me.sprDurResult_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDurResult_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDurResult_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDurResult_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.sprDurResult_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.sprDurResult_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDurResult_Sheet1.Columns.Get(0).Label = "순번"
        Me.sprDurResult_Sheet1.Columns.Get(0).Locked = True
        Me.sprDurResult_Sheet1.Columns.Get(0).Tag = "순번"
        Me.sprDurResult_Sheet1.Columns.Get(0).Width = 34.0!
        Me.sprDurResult_Sheet1.Columns.Get(1).CellType = CheckBoxCellType1
        Me.sprDurResult_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDurResult_Sheet1.Columns.Get(1).Label = "제외"
        Me.sprDurResult_Sheet1.Columns.Get(1).Tag = "제외"
        Me.sprDurResult_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprDurResult_Sheet1.Columns.Get(1).Visible = False
        Me.sprDurResult_Sheet1.Columns.Get(1).Width = 35.0!
        ImageCellType1.Style = FarPoint.Win.RenderStyle.Normal
        ImageCellType1.TransparencyColor = System.Drawing.Color.Empty
        ImageCellType1.TransparencyTolerance = 0
        Me.sprDurResult_Sheet1.Columns.Get(2).CellType = ImageCellType1
        Me.sprDurResult_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDurResult_Sheet1.Columns.Get(2).Label = "정보"
        Me.sprDurResult_Sheet1.Columns.Get(2).Tag = "정보"
        Me.sprDurResult_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDurResult_Sheet1.Columns.Get(2).Width = 34.0!
        Me.sprDurResult_Sheet1.Columns.Get(3).Label = "구분"
        Me.sprDurResult_Sheet1.Columns.Get(3).Locked = True
        Me.sprDurResult_Sheet1.Columns.Get(3).Tag = "구분"
        Me.sprDurResult_Sheet1.Columns.Get(3).Width = 80.0!
        RichTextCellType1.MaxLength = 2000
        RichTextCellType1.ReadOnly = True
        Me.sprDurResult_Sheet1.Columns.Get(4).CellType = RichTextCellType1
        Me.sprDurResult_Sheet1.Columns.Get(4).Label = "DUR점검내용"
        Me.sprDurResult_Sheet1.Columns.Get(4).Locked = True
        Me.sprDurResult_Sheet1.Columns.Get(4).Tag = "DUR점검내용"
        Me.sprDurResult_Sheet1.Columns.Get(4).Width = 277.0!
        Me.sprDurResult_Sheet1.Columns.Get(5).Label = "입력약품"
        Me.sprDurResult_Sheet1.Columns.Get(5).Locked = True
        Me.sprDurResult_Sheet1.Columns.Get(5).Tag = "입력약품"
        Me.sprDurResult_Sheet1.Columns.Get(5).Width = 200.0!
        Me.sprDurResult_Sheet1.Columns.Get(6).Label = "복용약품"
        Me.sprDurResult_Sheet1.Columns.Get(6).Locked = True
        Me.sprDurResult_Sheet1.Columns.Get(6).Tag = "복용약품"
        Me.sprDurResult_Sheet1.Columns.Get(6).Width = 200.0!
        Me.sprDurResult_Sheet1.Columns.Get(7).Label = "사유코드"
        Me.sprDurResult_Sheet1.Columns.Get(7).Locked = True
        Me.sprDurResult_Sheet1.Columns.Get(7).Tag = "사유코드"
        Me.sprDurResult_Sheet1.Columns.Get(7).Width = 80.0!
        Me.sprDurResult_Sheet1.Columns.Get(8).Label = "처방사유"
        Me.sprDurResult_Sheet1.Columns.Get(8).Locked = True
        Me.sprDurResult_Sheet1.Columns.Get(8).Tag = "처방사유"
        Me.sprDurResult_Sheet1.Columns.Get(8).Width = 150.0!
        Me.sprDurResult_Sheet1.Columns.Get(9).Label = "청구사유"
        Me.sprDurResult_Sheet1.Columns.Get(9).Locked = True
        Me.sprDurResult_Sheet1.Columns.Get(9).Tag = "청구사유"
        Me.sprDurResult_Sheet1.Columns.Get(9).Width = 80.0!
        Me.sprDurResult_Sheet1.Columns.Get(10).Label = "청구사유내용"
        Me.sprDurResult_Sheet1.Columns.Get(10).Locked = True
        Me.sprDurResult_Sheet1.Columns.Get(10).Tag = "청구사유내용"
        Me.sprDurResult_Sheet1.Columns.Get(10).Width = 200.0!
        Me.sprDurResult_Sheet1.Columns.Get(11).Label = "특정내역"
        Me.sprDurResult_Sheet1.Columns.Get(11).Locked = True
        Me.sprDurResult_Sheet1.Columns.Get(11).Tag = "특정내역"
        Me.sprDurResult_Sheet1.Columns.Get(11).Width = 100.0!
        Me.sprDurResult_Sheet1.Columns.Get(12).Label = "레벨"
        Me.sprDurResult_Sheet1.Columns.Get(12).Locked = True
        Me.sprDurResult_Sheet1.Columns.Get(12).Tag = "레벨"
        Me.sprDurResult_Sheet1.Columns.Get(12).Width = 37.0!
        Me.sprDurResult_Sheet1.Columns.Get(13).CellType = TextCellType1
        Me.sprDurResult_Sheet1.Columns.Get(13).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDurResult_Sheet1.Columns.Get(13).Label = "Type"
        Me.sprDurResult_Sheet1.Columns.Get(13).Locked = True
        Me.sprDurResult_Sheet1.Columns.Get(13).Tag = "Type"
        Me.sprDurResult_Sheet1.Columns.Get(13).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDurResult_Sheet1.Columns.Get(13).Width = 35.0!
        Me.sprDurResult_Sheet1.Columns.Get(14).CellType = TextCellType2
        Me.sprDurResult_Sheet1.Columns.Get(14).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDurResult_Sheet1.Columns.Get(14).Label = "약품코드"
        Me.sprDurResult_Sheet1.Columns.Get(14).Locked = True
        Me.sprDurResult_Sheet1.Columns.Get(14).Tag = "약품코드"
        Me.sprDurResult_Sheet1.Columns.Get(14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprDurResult_Sheet1.Columns.Get(14).Width = 83.0!
        Me.sprDurResult_Sheet1.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDurResult_Sheet1.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDurResult_Sheet1.DefaultStyle.Locked = False
        Me.sprDurResult_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprDurResult_Sheet1.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDurResult_Sheet1.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDurResult_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDurResult_Sheet1.FilterBar.DefaultStyle.Locked = False
        Me.sprDurResult_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarEnhanced"
        Me.sprDurResult_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDurResult_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.sprDurResult_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprDurResult_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDurResult_Sheet1.FilterBarHeaderStyle.Locked = False
        Me.sprDurResult_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderEnhanced"
        EnhancedRowHeaderRenderer11.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer11.BackColor2 = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer11.DarkColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer11.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedRowHeaderRenderer11.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer11.HorizontalAlignment = FarPoint.Win.HorizontalAlignment.Left
        EnhancedRowHeaderRenderer11.LightColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer11.Name = "EnhancedRowHeaderRenderer11"
        EnhancedRowHeaderRenderer11.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer11.VerticalAlignment = FarPoint.Win.VerticalAlignment.Top
        Me.sprDurResult_Sheet1.FilterBarHeaderStyle.Renderer = EnhancedRowHeaderRenderer11
        Me.sprDurResult_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprDurResult_Sheet1.FilterBarHeaderStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprDurResult_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.sprDurResult_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprDurResult_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDurResult_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDurResult_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDurResult_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.sprDurResult_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.sprDurResult_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDurResult_Sheet1.RowHeader.Visible = False
        Me.sprDurResult_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDurResult_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDurResult_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDurResult_Sheet1.SheetCornerStyle.Locked = False
        Me.sprDurResult_Sheet1.SheetCornerStyle.Parent = "CornerEnhanced"
        Me.sprDurResult_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDurResult_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'grpDur2
        '
        Me.grpDur2.Controls.Add(Me.txtDpMakeHMMSS)
        Me.grpDur2.Controls.Add(Me.txtDpPrscHMMSS)
        Me.grpDur2.Controls.Add(Me.txtDpMakeYYMMDD)
        Me.grpDur2.Controls.Add(Me.txtDpPrscYYMMDD)
        Me.grpDur2.Controls.Add(Me.txtMdcnExecFreqB)
        Me.grpDur2.Controls.Add(Me.txtDpMakeName)
        Me.grpDur2.Controls.Add(Me.txtDpPrscName)
        Me.grpDur2.Controls.Add(Me.txtDDExecFreqB)
        Me.grpDur2.Controls.Add(Me.txtDpMakeTel)
        Me.grpDur2.Controls.Add(Me.txtDpPrscTel)
        Me.grpDur2.Controls.Add(Me.txtDDMqtyFreqB)
        Me.grpDur2.Controls.Add(Me.txtDpMakeAdminName)
        Me.grpDur2.Controls.Add(Me.txtDpPrscAdminName)
        Me.grpDur2.Controls.Add(Me.txtMedcNMB)
        Me.grpDur2.Controls.Add(Me.LabelX19)
        Me.grpDur2.Controls.Add(Me.LabelX20)
        Me.grpDur2.Controls.Add(Me.LabelX16)
        Me.grpDur2.Controls.Add(Me.LabelX17)
        Me.grpDur2.Controls.Add(Me.LabelX18)
        Me.grpDur2.Controls.Add(Me.LabelX13)
        Me.grpDur2.Controls.Add(Me.LabelX14)
        Me.grpDur2.Controls.Add(Me.LabelX15)
        Me.grpDur2.Controls.Add(Me.LabelX10)
        Me.grpDur2.Controls.Add(Me.LabelX11)
        Me.grpDur2.Controls.Add(Me.LabelX12)
        Me.grpDur2.Controls.Add(Me.txtNotice)
        Me.grpDur2.Controls.Add(Me.txtMessage)
        Me.grpDur2.Controls.Add(Me.LabelX9)
        Me.grpDur2.Controls.Add(Me.LabelX8)
        Me.grpDur2.Controls.Add(Me.LabelX7)
        Me.grpDur2.Controls.Add(Me.LabelX6)
        Me.grpDur2.Controls.Add(Me.LabelX5)
        Me.grpDur2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpDur2.Font = New System.Drawing.Font("돋움", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.grpDur2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpDur2.Location = New System.Drawing.Point(0, 296)
        Me.grpDur2.Name = "grpDur2"
        Me.grpDur2.Size = New System.Drawing.Size(1119, 184)
        Me.grpDur2.TabIndex = 1
        Me.grpDur2.TabStop = False
        Me.grpDur2.Text = "점검결과정보"
        '
        'txtDpMakeHMMSS
        '
        '
        '
        '
        Me.txtDpMakeHMMSS.Border.Class = "TextBoxBorder"
        Me.txtDpMakeHMMSS.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDpMakeHMMSS.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtDpMakeHMMSS.Location = New System.Drawing.Point(1043, 151)
        Me.txtDpMakeHMMSS.Name = "txtDpMakeHMMSS"
        Me.txtDpMakeHMMSS.PreventEnterBeep = True
        Me.txtDpMakeHMMSS.Size = New System.Drawing.Size(60, 22)
        Me.txtDpMakeHMMSS.TabIndex = 32
        '
        'txtDpPrscHMMSS
        '
        '
        '
        '
        Me.txtDpPrscHMMSS.Border.Class = "TextBoxBorder"
        Me.txtDpPrscHMMSS.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDpPrscHMMSS.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtDpPrscHMMSS.Location = New System.Drawing.Point(1043, 127)
        Me.txtDpPrscHMMSS.Name = "txtDpPrscHMMSS"
        Me.txtDpPrscHMMSS.PreventEnterBeep = True
        Me.txtDpPrscHMMSS.Size = New System.Drawing.Size(60, 22)
        Me.txtDpPrscHMMSS.TabIndex = 31
        '
        'txtDpMakeYYMMDD
        '
        '
        '
        '
        Me.txtDpMakeYYMMDD.Border.Class = "TextBoxBorder"
        Me.txtDpMakeYYMMDD.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDpMakeYYMMDD.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtDpMakeYYMMDD.Location = New System.Drawing.Point(877, 151)
        Me.txtDpMakeYYMMDD.Name = "txtDpMakeYYMMDD"
        Me.txtDpMakeYYMMDD.PreventEnterBeep = True
        Me.txtDpMakeYYMMDD.Size = New System.Drawing.Size(75, 22)
        Me.txtDpMakeYYMMDD.TabIndex = 29
        '
        'txtDpPrscYYMMDD
        '
        '
        '
        '
        Me.txtDpPrscYYMMDD.Border.Class = "TextBoxBorder"
        Me.txtDpPrscYYMMDD.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDpPrscYYMMDD.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtDpPrscYYMMDD.Location = New System.Drawing.Point(877, 127)
        Me.txtDpPrscYYMMDD.Name = "txtDpPrscYYMMDD"
        Me.txtDpPrscYYMMDD.PreventEnterBeep = True
        Me.txtDpPrscYYMMDD.Size = New System.Drawing.Size(75, 22)
        Me.txtDpPrscYYMMDD.TabIndex = 28
        '
        'txtMdcnExecFreqB
        '
        '
        '
        '
        Me.txtMdcnExecFreqB.Border.Class = "TextBoxBorder"
        Me.txtMdcnExecFreqB.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMdcnExecFreqB.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtMdcnExecFreqB.Location = New System.Drawing.Point(877, 102)
        Me.txtMdcnExecFreqB.Name = "txtMdcnExecFreqB"
        Me.txtMdcnExecFreqB.PreventEnterBeep = True
        Me.txtMdcnExecFreqB.Size = New System.Drawing.Size(34, 22)
        Me.txtMdcnExecFreqB.TabIndex = 27
        '
        'txtDpMakeName
        '
        '
        '
        '
        Me.txtDpMakeName.Border.Class = "TextBoxBorder"
        Me.txtDpMakeName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDpMakeName.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtDpMakeName.Location = New System.Drawing.Point(685, 151)
        Me.txtDpMakeName.Name = "txtDpMakeName"
        Me.txtDpMakeName.PreventEnterBeep = True
        Me.txtDpMakeName.Size = New System.Drawing.Size(89, 22)
        Me.txtDpMakeName.TabIndex = 26
        '
        'txtDpPrscName
        '
        '
        '
        '
        Me.txtDpPrscName.Border.Class = "TextBoxBorder"
        Me.txtDpPrscName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDpPrscName.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtDpPrscName.Location = New System.Drawing.Point(685, 127)
        Me.txtDpPrscName.Name = "txtDpPrscName"
        Me.txtDpPrscName.PreventEnterBeep = True
        Me.txtDpPrscName.Size = New System.Drawing.Size(89, 22)
        Me.txtDpPrscName.TabIndex = 25
        '
        'txtDDExecFreqB
        '
        '
        '
        '
        Me.txtDDExecFreqB.Border.Class = "TextBoxBorder"
        Me.txtDDExecFreqB.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDDExecFreqB.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtDDExecFreqB.Location = New System.Drawing.Point(685, 102)
        Me.txtDDExecFreqB.Name = "txtDDExecFreqB"
        Me.txtDDExecFreqB.PreventEnterBeep = True
        Me.txtDDExecFreqB.Size = New System.Drawing.Size(34, 22)
        Me.txtDDExecFreqB.TabIndex = 24
        '
        'txtDpMakeTel
        '
        '
        '
        '
        Me.txtDpMakeTel.Border.Class = "TextBoxBorder"
        Me.txtDpMakeTel.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDpMakeTel.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtDpMakeTel.Location = New System.Drawing.Point(477, 151)
        Me.txtDpMakeTel.Name = "txtDpMakeTel"
        Me.txtDpMakeTel.PreventEnterBeep = True
        Me.txtDpMakeTel.Size = New System.Drawing.Size(89, 22)
        Me.txtDpMakeTel.TabIndex = 23
        '
        'txtDpPrscTel
        '
        '
        '
        '
        Me.txtDpPrscTel.Border.Class = "TextBoxBorder"
        Me.txtDpPrscTel.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDpPrscTel.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtDpPrscTel.Location = New System.Drawing.Point(477, 127)
        Me.txtDpPrscTel.Name = "txtDpPrscTel"
        Me.txtDpPrscTel.PreventEnterBeep = True
        Me.txtDpPrscTel.Size = New System.Drawing.Size(89, 22)
        Me.txtDpPrscTel.TabIndex = 22
        '
        'txtDDMqtyFreqB
        '
        '
        '
        '
        Me.txtDDMqtyFreqB.Border.Class = "TextBoxBorder"
        Me.txtDDMqtyFreqB.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDDMqtyFreqB.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtDDMqtyFreqB.Location = New System.Drawing.Point(477, 103)
        Me.txtDDMqtyFreqB.Name = "txtDDMqtyFreqB"
        Me.txtDDMqtyFreqB.PreventEnterBeep = True
        Me.txtDDMqtyFreqB.Size = New System.Drawing.Size(69, 22)
        Me.txtDDMqtyFreqB.TabIndex = 21
        '
        'txtDpMakeAdminName
        '
        '
        '
        '
        Me.txtDpMakeAdminName.Border.Class = "TextBoxBorder"
        Me.txtDpMakeAdminName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDpMakeAdminName.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtDpMakeAdminName.Location = New System.Drawing.Point(122, 151)
        Me.txtDpMakeAdminName.Name = "txtDpMakeAdminName"
        Me.txtDpMakeAdminName.PreventEnterBeep = True
        Me.txtDpMakeAdminName.Size = New System.Drawing.Size(231, 22)
        Me.txtDpMakeAdminName.TabIndex = 20
        '
        'txtDpPrscAdminName
        '
        '
        '
        '
        Me.txtDpPrscAdminName.Border.Class = "TextBoxBorder"
        Me.txtDpPrscAdminName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDpPrscAdminName.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtDpPrscAdminName.Location = New System.Drawing.Point(122, 127)
        Me.txtDpPrscAdminName.Name = "txtDpPrscAdminName"
        Me.txtDpPrscAdminName.PreventEnterBeep = True
        Me.txtDpPrscAdminName.Size = New System.Drawing.Size(231, 22)
        Me.txtDpPrscAdminName.TabIndex = 19
        '
        'txtMedcNMB
        '
        '
        '
        '
        Me.txtMedcNMB.Border.Class = "TextBoxBorder"
        Me.txtMedcNMB.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMedcNMB.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtMedcNMB.Location = New System.Drawing.Point(122, 103)
        Me.txtMedcNMB.Name = "txtMedcNMB"
        Me.txtMedcNMB.PreventEnterBeep = True
        Me.txtMedcNMB.Size = New System.Drawing.Size(231, 22)
        Me.txtMedcNMB.TabIndex = 18
        '
        'LabelX19
        '
        Me.LabelX19.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX19.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX19.ForeColor = System.Drawing.Color.Black
        Me.LabelX19.Location = New System.Drawing.Point(974, 151)
        Me.LabelX19.Name = "LabelX19"
        Me.LabelX19.Size = New System.Drawing.Size(65, 18)
        Me.LabelX19.TabIndex = 17
        Me.LabelX19.Text = "조제시간"
        Me.LabelX19.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX20
        '
        Me.LabelX20.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX20.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX20.ForeColor = System.Drawing.Color.Black
        Me.LabelX20.Location = New System.Drawing.Point(974, 127)
        Me.LabelX20.Name = "LabelX20"
        Me.LabelX20.Size = New System.Drawing.Size(65, 18)
        Me.LabelX20.TabIndex = 16
        Me.LabelX20.Text = "처방시간"
        Me.LabelX20.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX16
        '
        Me.LabelX16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX16.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX16.ForeColor = System.Drawing.Color.Black
        Me.LabelX16.Location = New System.Drawing.Point(785, 151)
        Me.LabelX16.Name = "LabelX16"
        Me.LabelX16.Size = New System.Drawing.Size(91, 18)
        Me.LabelX16.TabIndex = 15
        Me.LabelX16.Text = "조제일자"
        Me.LabelX16.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX17
        '
        Me.LabelX17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX17.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX17.ForeColor = System.Drawing.Color.Black
        Me.LabelX17.Location = New System.Drawing.Point(785, 127)
        Me.LabelX17.Name = "LabelX17"
        Me.LabelX17.Size = New System.Drawing.Size(91, 18)
        Me.LabelX17.TabIndex = 14
        Me.LabelX17.Text = "처방일자"
        Me.LabelX17.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX18
        '
        Me.LabelX18.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX18.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX18.ForeColor = System.Drawing.Color.Black
        Me.LabelX18.Location = New System.Drawing.Point(785, 103)
        Me.LabelX18.Name = "LabelX18"
        Me.LabelX18.Size = New System.Drawing.Size(91, 18)
        Me.LabelX18.TabIndex = 13
        Me.LabelX18.Text = "총투여일수"
        Me.LabelX18.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX13
        '
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX13.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX13.ForeColor = System.Drawing.Color.Black
        Me.LabelX13.Location = New System.Drawing.Point(594, 151)
        Me.LabelX13.Name = "LabelX13"
        Me.LabelX13.Size = New System.Drawing.Size(91, 18)
        Me.LabelX13.TabIndex = 12
        Me.LabelX13.Text = "중복처방약사"
        Me.LabelX13.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX14
        '
        Me.LabelX14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX14.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX14.ForeColor = System.Drawing.Color.Black
        Me.LabelX14.Location = New System.Drawing.Point(594, 127)
        Me.LabelX14.Name = "LabelX14"
        Me.LabelX14.Size = New System.Drawing.Size(91, 18)
        Me.LabelX14.TabIndex = 11
        Me.LabelX14.Text = "중복처방의사"
        Me.LabelX14.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX15
        '
        Me.LabelX15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX15.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX15.ForeColor = System.Drawing.Color.Black
        Me.LabelX15.Location = New System.Drawing.Point(594, 103)
        Me.LabelX15.Name = "LabelX15"
        Me.LabelX15.Size = New System.Drawing.Size(91, 18)
        Me.LabelX15.TabIndex = 10
        Me.LabelX15.Text = "1일투여횟수"
        Me.LabelX15.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX10
        '
        Me.LabelX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX10.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX10.ForeColor = System.Drawing.Color.Black
        Me.LabelX10.Location = New System.Drawing.Point(387, 151)
        Me.LabelX10.Name = "LabelX10"
        Me.LabelX10.Size = New System.Drawing.Size(91, 18)
        Me.LabelX10.TabIndex = 9
        Me.LabelX10.Text = "조제기관전화"
        Me.LabelX10.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX11
        '
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX11.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX11.ForeColor = System.Drawing.Color.Black
        Me.LabelX11.Location = New System.Drawing.Point(387, 127)
        Me.LabelX11.Name = "LabelX11"
        Me.LabelX11.Size = New System.Drawing.Size(91, 18)
        Me.LabelX11.TabIndex = 8
        Me.LabelX11.Text = "처방기관전화"
        Me.LabelX11.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX12
        '
        Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX12.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX12.ForeColor = System.Drawing.Color.Black
        Me.LabelX12.Location = New System.Drawing.Point(387, 103)
        Me.LabelX12.Name = "LabelX12"
        Me.LabelX12.Size = New System.Drawing.Size(91, 18)
        Me.LabelX12.TabIndex = 7
        Me.LabelX12.Text = "1회투약량"
        Me.LabelX12.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtNotice
        '
        '
        '
        '
        Me.txtNotice.Border.Class = "TextBoxBorder"
        Me.txtNotice.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNotice.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtNotice.Location = New System.Drawing.Point(122, 45)
        Me.txtNotice.Multiline = True
        Me.txtNotice.Name = "txtNotice"
        Me.txtNotice.PreventEnterBeep = True
        Me.txtNotice.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotice.Size = New System.Drawing.Size(986, 52)
        Me.txtNotice.TabIndex = 6
        '
        'txtMessage
        '
        '
        '
        '
        Me.txtMessage.Border.Class = "TextBoxBorder"
        Me.txtMessage.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMessage.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtMessage.Location = New System.Drawing.Point(122, 19)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.PreventEnterBeep = True
        Me.txtMessage.Size = New System.Drawing.Size(989, 22)
        Me.txtMessage.TabIndex = 5
        '
        'LabelX9
        '
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX9.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX9.ForeColor = System.Drawing.Color.Black
        Me.LabelX9.Location = New System.Drawing.Point(24, 151)
        Me.LabelX9.Name = "LabelX9"
        Me.LabelX9.Size = New System.Drawing.Size(91, 18)
        Me.LabelX9.TabIndex = 4
        Me.LabelX9.Text = "중복조제기관"
        Me.LabelX9.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX8
        '
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX8.ForeColor = System.Drawing.Color.Black
        Me.LabelX8.Location = New System.Drawing.Point(24, 127)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(91, 18)
        Me.LabelX8.TabIndex = 3
        Me.LabelX8.Text = "중복처방기관"
        Me.LabelX8.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX7
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX7.ForeColor = System.Drawing.Color.Black
        Me.LabelX7.Location = New System.Drawing.Point(24, 103)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(91, 18)
        Me.LabelX7.TabIndex = 2
        Me.LabelX7.Text = "중복약품명"
        Me.LabelX7.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX6
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX6.ForeColor = System.Drawing.Color.Black
        Me.LabelX6.Location = New System.Drawing.Point(29, 47)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(91, 18)
        Me.LabelX6.TabIndex = 1
        Me.LabelX6.Text = "약품상세정보"
        Me.LabelX6.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX5
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX5.ForeColor = System.Drawing.Color.Black
        Me.LabelX5.Location = New System.Drawing.Point(29, 23)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(91, 18)
        Me.LabelX5.TabIndex = 0
        Me.LabelX5.Text = "DUR점검내용"
        Me.LabelX5.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'grpReason
        '
        Me.grpReason.Controls.Add(Me.cmbReasonCD)
        Me.grpReason.Controls.Add(Me.lblReasonName)
        Me.grpReason.Controls.Add(Me.cmbReason)
        Me.grpReason.Controls.Add(Me.LabelX21)
        Me.grpReason.Controls.Add(Me.LabelX22)
        Me.grpReason.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpReason.Font = New System.Drawing.Font("돋움", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.grpReason.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpReason.Location = New System.Drawing.Point(0, 511)
        Me.grpReason.Name = "grpReason"
        Me.grpReason.Size = New System.Drawing.Size(1119, 80)
        Me.grpReason.TabIndex = 2
        Me.grpReason.TabStop = False
        Me.grpReason.Text = "예외사유입력"
        '
        'cmbReasonCD
        '
        Me.cmbReasonCD.DisplayMember = "Text"
        Me.cmbReasonCD.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbReasonCD.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.cmbReasonCD.FormattingEnabled = True
        Me.cmbReasonCD.ItemHeight = 17
        Me.cmbReasonCD.Location = New System.Drawing.Point(122, 21)
        Me.cmbReasonCD.Name = "cmbReasonCD"
        Me.cmbReasonCD.Size = New System.Drawing.Size(121, 23)
        Me.cmbReasonCD.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbReasonCD.TabIndex = 9
        '
        'lblReasonName
        '
        Me.lblReasonName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblReasonName.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblReasonName.Location = New System.Drawing.Point(252, 13)
        Me.lblReasonName.Name = "lblReasonName"
        Me.lblReasonName.Size = New System.Drawing.Size(720, 31)
        Me.lblReasonName.TabIndex = 11
        Me.lblReasonName.Text = "LabelX25"
        '
        'cmbReason
        '
        Me.cmbReason.DisplayMember = "Text"
        Me.cmbReason.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbReason.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.cmbReason.FormattingEnabled = True
        Me.cmbReason.ItemHeight = 17
        Me.cmbReason.Location = New System.Drawing.Point(122, 48)
        Me.cmbReason.Name = "cmbReason"
        Me.cmbReason.Size = New System.Drawing.Size(852, 23)
        Me.cmbReason.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbReason.TabIndex = 10
        '
        'LabelX21
        '
        Me.LabelX21.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX21.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX21.ForeColor = System.Drawing.Color.Black
        Me.LabelX21.Location = New System.Drawing.Point(17, 49)
        Me.LabelX21.Name = "LabelX21"
        Me.LabelX21.Size = New System.Drawing.Size(91, 18)
        Me.LabelX21.TabIndex = 7
        Me.LabelX21.Text = "예외사유내용"
        Me.LabelX21.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX22
        '
        Me.LabelX22.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX22.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX22.ForeColor = System.Drawing.Color.Black
        Me.LabelX22.Location = New System.Drawing.Point(17, 25)
        Me.LabelX22.Name = "LabelX22"
        Me.LabelX22.Size = New System.Drawing.Size(91, 18)
        Me.LabelX22.TabIndex = 6
        Me.LabelX22.Text = "예외사유코드"
        Me.LabelX22.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'grpCReason
        '
        Me.grpCReason.Controls.Add(Me.cmbCReasonCD)
        Me.grpCReason.Controls.Add(Me.lblCReasonName)
        Me.grpCReason.Controls.Add(Me.txtCReason)
        Me.grpCReason.Controls.Add(Me.LabelX23)
        Me.grpCReason.Controls.Add(Me.LabelX24)
        Me.grpCReason.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpCReason.Font = New System.Drawing.Font("돋움", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.grpCReason.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpCReason.Location = New System.Drawing.Point(0, 600)
        Me.grpCReason.Name = "grpCReason"
        Me.grpCReason.Size = New System.Drawing.Size(1119, 75)
        Me.grpCReason.TabIndex = 3
        Me.grpCReason.TabStop = False
        Me.grpCReason.Text = "청구예외사유입력"
        '
        'cmbCReasonCD
        '
        Me.cmbCReasonCD.DisplayMember = "Text"
        Me.cmbCReasonCD.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCReasonCD.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.cmbCReasonCD.FormattingEnabled = True
        Me.cmbCReasonCD.ItemHeight = 17
        Me.cmbCReasonCD.Location = New System.Drawing.Point(122, 21)
        Me.cmbCReasonCD.Name = "cmbCReasonCD"
        Me.cmbCReasonCD.Size = New System.Drawing.Size(122, 23)
        Me.cmbCReasonCD.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmbCReasonCD.TabIndex = 13
        '
        'lblCReasonName
        '
        Me.lblCReasonName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCReasonName.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblCReasonName.Location = New System.Drawing.Point(252, 13)
        Me.lblCReasonName.Name = "lblCReasonName"
        Me.lblCReasonName.Size = New System.Drawing.Size(719, 31)
        Me.lblCReasonName.TabIndex = 14
        Me.lblCReasonName.Text = "LabelX25"
        '
        'txtCReason
        '
        '
        '
        '
        Me.txtCReason.Border.Class = "TextBoxBorder"
        Me.txtCReason.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCReason.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtCReason.Location = New System.Drawing.Point(122, 47)
        Me.txtCReason.Name = "txtCReason"
        Me.txtCReason.PreventEnterBeep = True
        Me.txtCReason.Size = New System.Drawing.Size(851, 22)
        Me.txtCReason.TabIndex = 12
        '
        'LabelX23
        '
        Me.LabelX23.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX23.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX23.ForeColor = System.Drawing.Color.Black
        Me.LabelX23.Location = New System.Drawing.Point(17, 49)
        Me.LabelX23.Name = "LabelX23"
        Me.LabelX23.Size = New System.Drawing.Size(91, 18)
        Me.LabelX23.TabIndex = 11
        Me.LabelX23.Text = "예외사유내용"
        Me.LabelX23.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX24
        '
        Me.LabelX24.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX24.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX24.ForeColor = System.Drawing.Color.Black
        Me.LabelX24.Location = New System.Drawing.Point(17, 25)
        Me.LabelX24.Name = "LabelX24"
        Me.LabelX24.Size = New System.Drawing.Size(91, 18)
        Me.LabelX24.TabIndex = 10
        Me.LabelX24.Text = "예외사유코드"
        Me.LabelX24.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX1
        '
        Me.LabelX1.AutoSize = True
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Image = Global.jalteTix.My.Resources.Resources.Level_A
        Me.LabelX1.Location = New System.Drawing.Point(347, 6)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(209, 32)
        Me.LabelX1.TabIndex = 4
        Me.LabelX1.Text = "주의의약품" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(정보확인, 임부금기 2등급 포함)"
        '
        'LabelX2
        '
        Me.LabelX2.AutoSize = True
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Image = Global.jalteTix.My.Resources.Resources.Level_B
        Me.LabelX2.Location = New System.Drawing.Point(188, 6)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(122, 32)
        Me.LabelX2.TabIndex = 5
        Me.LabelX2.Text = "금기, 중복의약품" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(사유기재)"
        '
        'LabelX3
        '
        Me.LabelX3.AutoSize = True
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Image = Global.jalteTix.My.Resources.Resources.Level_C
        Me.LabelX3.Location = New System.Drawing.Point(40, 6)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(115, 32)
        Me.LabelX3.TabIndex = 6
        Me.LabelX3.Text = "사용중지" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(처방,조제불가)"
        '
        'LabelX4
        '
        Me.LabelX4.AutoSize = True
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Image = Global.jalteTix.My.Resources.Resources.Level_D
        Me.LabelX4.Location = New System.Drawing.Point(588, 6)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(136, 32)
        Me.LabelX4.TabIndex = 7
        Me.LabelX4.Text = "약품상세정보(상병)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "확인필요"
        '
        'btnReasonManage
        '
        Me.btnReasonManage.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnReasonManage.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnReasonManage.Location = New System.Drawing.Point(837, 6)
        Me.btnReasonManage.Name = "btnReasonManage"
        Me.btnReasonManage.Size = New System.Drawing.Size(91, 30)
        Me.btnReasonManage.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnReasonManage.Symbol = Global.Microsoft.VisualBasic.ChrW(&HF03A)
        Me.btnReasonManage.SymbolColor = System.Drawing.Color.DodgerBlue
        Me.btnReasonManage.SymbolSize = 15.0!
        Me.btnReasonManage.TabIndex = 8
        Me.btnReasonManage.Text = "사유관리"
        '
        'btnSend
        '
        Me.btnSend.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSend.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnSend.Location = New System.Drawing.Point(931, 6)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(87, 30)
        Me.btnSend.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnSend.Symbol = Global.Microsoft.VisualBasic.ChrW(&HF058)
        Me.btnSend.SymbolColor = System.Drawing.Color.RoyalBlue
        Me.btnSend.SymbolSize = 15.0!
        Me.btnSend.TabIndex = 9
        Me.btnSend.Text = "사유전송"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnCancel.Location = New System.Drawing.Point(1021, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(63, 30)
        Me.btnCancel.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnCancel.Symbol = Global.Microsoft.VisualBasic.ChrW(&HF01E)
        Me.btnCancel.SymbolColor = System.Drawing.Color.Purple
        Me.btnCancel.SymbolSize = 15.0!
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "취소"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnSetting)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnSend)
        Me.Panel1.Controls.Add(Me.btnReasonManage)
        Me.Panel1.Controls.Add(Me.LabelX4)
        Me.Panel1.Controls.Add(Me.LabelX3)
        Me.Panel1.Controls.Add(Me.LabelX2)
        Me.Panel1.Controls.Add(Me.LabelX1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1119, 44)
        Me.Panel1.TabIndex = 11
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnAdd)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 480)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1119, 31)
        Me.Panel2.TabIndex = 12
        '
        'btnAdd
        '
        Me.btnAdd.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAdd.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnAdd.Location = New System.Drawing.Point(122, 3)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(61, 24)
        Me.btnAdd.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnAdd.Symbol = Global.Microsoft.VisualBasic.ChrW(&HF062)
        Me.btnAdd.SymbolColor = System.Drawing.Color.MediumVioletRed
        Me.btnAdd.SymbolSize = 15.0!
        Me.btnAdd.TabIndex = 9
        Me.btnAdd.Text = "추가"
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 591)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1119, 9)
        Me.Panel3.TabIndex = 13
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblInfo)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 269)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1119, 27)
        Me.Panel4.TabIndex = 14
        Me.Panel4.Visible = False
        '
        'lblInfo
        '
        Me.lblInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblInfo.ForeColor = System.Drawing.Color.DarkRed
        Me.lblInfo.Location = New System.Drawing.Point(37, 6)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(883, 16)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "(제외) 체크시 안전성서한 관련 의약품은 오늘 하루 정보를 제공하지 않습니다."
        '
        'frmHiraDurReason
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1119, 675)
        Me.Controls.Add(Me.grpDur1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.grpDur2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.grpReason)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.grpCReason)
        Me.Controls.Add(Me.Panel1)
        Me.EnableGlass = False
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHiraDurReason"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "DUR 점검 결과"
        Me.TopMost = True
        Me.grpDur1.ResumeLayout(False)
        Me.pnlSetting.ResumeLayout(False)
        CType(Me.sprDurResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprDurResult_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDur2.ResumeLayout(False)
        Me.grpReason.ResumeLayout(False)
        Me.grpCReason.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
