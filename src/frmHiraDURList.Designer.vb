<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmHiraDURList
    Inherits DevComponents.DotNetBar.OfficeForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim EnhancedFocusIndicatorRenderer1 As FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer()
        Dim EnhancedScrollBarRenderer1 As FarPoint.Win.Spread.EnhancedScrollBarRenderer = New FarPoint.Win.Spread.EnhancedScrollBarRenderer()
        Dim EnhancedRowHeaderRenderer1 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedRowHeaderRenderer2 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHiraDURList))
        Me.PanelEx2 = New DevComponents.DotNetBar.PanelEx()
        Me.chkNotSend = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmdSearch = New DevComponents.DotNetBar.ButtonX()
        Me.cmdExit = New DevComponents.DotNetBar.ButtonX()
        Me.cmdPrinter = New DevComponents.DotNetBar.ButtonX()
        Me.cmdPrint = New DevComponents.DotNetBar.ButtonX()
        Me.cmdExcel = New DevComponents.DotNetBar.ButtonX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.pnlSaup = New System.Windows.Forms.Panel()
        Me.cmbSaup = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optWe = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.optIb = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.pnlChart = New System.Windows.Forms.Panel()
        Me.lblSuname = New DevComponents.DotNetBar.LabelX()
        Me.txtChart = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.chkAll = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.dtpSymd = New System.Windows.Forms.DateTimePicker()
        Me.dtpEymd = New System.Windows.Forms.DateTimePicker()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TabDur = New DevComponents.DotNetBar.SuperTabStrip()
        Me.SuperTabItem1 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabItem2 = New DevComponents.DotNetBar.SuperTabItem()
        Me.sprDURList = New FarPoint.Win.Spread.FpSpread()
        Me.sprDURList_DUR2차 = New FarPoint.Win.Spread.SheetView()
        Me.sprDURList_DUR1차 = New FarPoint.Win.Spread.SheetView()
        Me.Bar = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.PanelEx2.SuspendLayout()
        Me.pnlSaup.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlChart.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.TabDur, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprDURList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprDURList_DUR2차, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprDURList_DUR1차, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelEx2
        '
        Me.PanelEx2.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelEx2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.PanelEx2.Controls.Add(Me.chkNotSend)
        Me.PanelEx2.Controls.Add(Me.cmdSearch)
        Me.PanelEx2.Controls.Add(Me.cmdExit)
        Me.PanelEx2.Controls.Add(Me.cmdPrinter)
        Me.PanelEx2.Controls.Add(Me.cmdPrint)
        Me.PanelEx2.Controls.Add(Me.cmdExcel)
        Me.PanelEx2.Controls.Add(Me.LabelX1)
        Me.PanelEx2.DisabledBackColor = System.Drawing.Color.Empty
        Me.PanelEx2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEx2.Location = New System.Drawing.Point(0, 0)
        Me.PanelEx2.Name = "PanelEx2"
        Me.PanelEx2.Size = New System.Drawing.Size(983, 43)
        Me.PanelEx2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx2.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelEx2.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelEx2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx2.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelEx2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx2.Style.GradientAngle = 90
        Me.PanelEx2.TabIndex = 26
        '
        'chkNotSend
        '
        Me.chkNotSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkNotSend.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkNotSend.Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.chkNotSend.Location = New System.Drawing.Point(558, 10)
        Me.chkNotSend.Name = "chkNotSend"
        Me.chkNotSend.Size = New System.Drawing.Size(100, 23)
        Me.chkNotSend.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkNotSend.TabIndex = 222
        Me.chkNotSend.Text = "미전송자료"
        Me.chkNotSend.TextColor = System.Drawing.Color.Blue
        '
        'cmdSearch
        '
        Me.cmdSearch.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmdSearch.Font = New System.Drawing.Font("돋움", 9.75!)
        Me.cmdSearch.Location = New System.Drawing.Point(664, 6)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.cmdSearch.Size = New System.Drawing.Size(58, 30)
        Me.cmdSearch.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmdSearch.Symbol = ChrW(&HF002)
        Me.cmdSearch.SymbolSize = 12.0!
        Me.cmdSearch.TabIndex = 221
        Me.cmdSearch.Tag = "0"
        Me.cmdSearch.Text = "조회"
        '
        'cmdExit
        '
        Me.cmdExit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmdExit.Font = New System.Drawing.Font("돋움", 9.75!)
        Me.cmdExit.Location = New System.Drawing.Point(912, 6)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.cmdExit.Size = New System.Drawing.Size(62, 30)
        Me.cmdExit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmdExit.Symbol = ChrW(&HF011)
        Me.cmdExit.SymbolColor = System.Drawing.Color.DarkRed
        Me.cmdExit.SymbolSize = 12.0!
        Me.cmdExit.TabIndex = 220
        Me.cmdExit.Text = "종료"
        '
        'cmdPrinter
        '
        Me.cmdPrinter.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrinter.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmdPrinter.Font = New System.Drawing.Font("돋움", 9.75!)
        Me.cmdPrinter.Location = New System.Drawing.Point(849, 6)
        Me.cmdPrinter.Name = "cmdPrinter"
        Me.cmdPrinter.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.cmdPrinter.Size = New System.Drawing.Size(62, 30)
        Me.cmdPrinter.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmdPrinter.Symbol = ChrW(&HF013)
        Me.cmdPrinter.SymbolSize = 12.0!
        Me.cmdPrinter.TabIndex = 219
        Me.cmdPrinter.Tag = "3"
        Me.cmdPrinter.Text = "설정"
        '
        'cmdPrint
        '
        Me.cmdPrint.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmdPrint.Font = New System.Drawing.Font("돋움", 9.75!)
        Me.cmdPrint.Location = New System.Drawing.Point(723, 6)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.cmdPrint.Size = New System.Drawing.Size(62, 30)
        Me.cmdPrint.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmdPrint.Symbol = ChrW(&HF02F)
        Me.cmdPrint.SymbolSize = 12.0!
        Me.cmdPrint.TabIndex = 217
        Me.cmdPrint.Tag = "1"
        Me.cmdPrint.Text = "출력"
        '
        'cmdExcel
        '
        Me.cmdExcel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExcel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmdExcel.Font = New System.Drawing.Font("돋움", 9.75!)
        Me.cmdExcel.Location = New System.Drawing.Point(786, 6)
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.cmdExcel.Size = New System.Drawing.Size(62, 30)
        Me.cmdExcel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmdExcel.Symbol = ChrW(&HF022)
        Me.cmdExcel.SymbolSize = 12.0!
        Me.cmdExcel.TabIndex = 218
        Me.cmdExcel.Tag = "2"
        Me.cmdExcel.Text = "엑셀"
        '
        'LabelX1
        '
        Me.LabelX1.AutoSize = True
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("맑은 고딕", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX1.ForeColor = System.Drawing.Color.Black
        Me.LabelX1.Location = New System.Drawing.Point(0, 3)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(329, 34)
        Me.LabelX1.TabIndex = 1
        Me.LabelX1.Text = "DUR 의약품 처방조제 사유 리스트"
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerColorTint = System.Drawing.Color.DarkSlateGray
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.VisualStudio2012Light
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.Turquoise, System.Drawing.Color.White)
        '
        'pnlSaup
        '
        Me.pnlSaup.Controls.Add(Me.cmbSaup)
        Me.pnlSaup.Controls.Add(Me.LabelX2)
        Me.pnlSaup.Location = New System.Drawing.Point(3, 4)
        Me.pnlSaup.Name = "pnlSaup"
        Me.pnlSaup.Size = New System.Drawing.Size(182, 32)
        Me.pnlSaup.TabIndex = 83
        '
        'cmbSaup
        '
        Me.cmbSaup.DisplayMember = "saup"
        Me.cmbSaup.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSaup.DropDownColumns = "saup"
        Me.cmbSaup.DropDownColumnsHeaders = "사업자"
        Me.cmbSaup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSaup.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.cmbSaup.FormattingEnabled = True
        Me.cmbSaup.ItemHeight = 17
        Me.cmbSaup.Location = New System.Drawing.Point(69, 3)
        Me.cmbSaup.Name = "cmbSaup"
        Me.cmbSaup.Size = New System.Drawing.Size(105, 23)
        Me.cmbSaup.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbSaup.TabIndex = 4
        Me.cmbSaup.ValueMember = "doctor_saup"
        '
        'LabelX2
        '
        Me.LabelX2.AutoSize = True
        Me.LabelX2.BackColor = System.Drawing.Color.Transparent
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelX2.Location = New System.Drawing.Point(6, 7)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(70, 19)
        Me.LabelX2.Symbol = ChrW(&HF0DA)
        Me.LabelX2.SymbolSize = 10.0!
        Me.LabelX2.TabIndex = 5
        Me.LabelX2.Text = "사업자"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.optWe)
        Me.Panel2.Controls.Add(Me.optIb)
        Me.Panel2.Location = New System.Drawing.Point(269, 9)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(109, 23)
        Me.Panel2.TabIndex = 82
        '
        'optWe
        '
        Me.optWe.AutoSize = True
        Me.optWe.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.optWe.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.optWe.Checked = True
        Me.optWe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.optWe.CheckValue = "Y"
        Me.optWe.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.optWe.Location = New System.Drawing.Point(54, 1)
        Me.optWe.Name = "optWe"
        Me.optWe.Size = New System.Drawing.Size(51, 18)
        Me.optWe.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.optWe.TabIndex = 12
        Me.optWe.Text = "외래"
        '
        'optIb
        '
        Me.optIb.AutoSize = True
        Me.optIb.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.optIb.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.optIb.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.optIb.Location = New System.Drawing.Point(3, 1)
        Me.optIb.Name = "optIb"
        Me.optIb.Size = New System.Drawing.Size(51, 18)
        Me.optIb.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.optIb.TabIndex = 11
        Me.optIb.Text = "입원"
        '
        'LabelX3
        '
        Me.LabelX3.AutoSize = True
        Me.LabelX3.BackColor = System.Drawing.Color.Transparent
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelX3.Location = New System.Drawing.Point(186, 12)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(90, 19)
        Me.LabelX3.Symbol = ChrW(&HF0DA)
        Me.LabelX3.SymbolSize = 10.0!
        Me.LabelX3.TabIndex = 81
        Me.LabelX3.Text = "외래/입원"
        '
        'pnlChart
        '
        Me.pnlChart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlChart.Controls.Add(Me.lblSuname)
        Me.pnlChart.Controls.Add(Me.txtChart)
        Me.pnlChart.Controls.Add(Me.LabelX4)
        Me.pnlChart.Location = New System.Drawing.Point(384, 7)
        Me.pnlChart.Name = "pnlChart"
        Me.pnlChart.Size = New System.Drawing.Size(359, 27)
        Me.pnlChart.TabIndex = 84
        '
        'lblSuname
        '
        Me.lblSuname.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSuname.Location = New System.Drawing.Point(251, 2)
        Me.lblSuname.Name = "lblSuname"
        Me.lblSuname.Size = New System.Drawing.Size(101, 21)
        Me.lblSuname.TabIndex = 84
        '
        'txtChart
        '
        Me.txtChart.Border.Class = "TextBoxBorder"
        Me.txtChart.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtChart.ButtonCustom.Text = "조회"
        Me.txtChart.ButtonCustom.Visible = True
        Me.txtChart.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtChart.Location = New System.Drawing.Point(116, 1)
        Me.txtChart.Name = "txtChart"
        Me.txtChart.PreventEnterBeep = True
        Me.txtChart.Size = New System.Drawing.Size(131, 23)
        Me.txtChart.TabIndex = 83
        '
        'LabelX4
        '
        Me.LabelX4.AutoSize = True
        Me.LabelX4.BackColor = System.Drawing.Color.Transparent
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelX4.Location = New System.Drawing.Point(52, 5)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(61, 19)
        Me.LabelX4.SymbolSize = 10.0!
        Me.LabelX4.TabIndex = 82
        Me.LabelX4.Text = "차트번호"
        '
        'chkAll
        '
        Me.chkAll.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAll.Checked = True
        Me.chkAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAll.CheckValue = "Y"
        Me.chkAll.Location = New System.Drawing.Point(389, -2)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(50, 24)
        Me.chkAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkAll.TabIndex = 85
        Me.chkAll.Text = "전체"
        '
        'LabelX6
        '
        Me.LabelX6.AutoSize = True
        Me.LabelX6.BackColor = System.Drawing.Color.Transparent
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelX6.Location = New System.Drawing.Point(749, 11)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(57, 19)
        Me.LabelX6.Symbol = ChrW(&HF0DA)
        Me.LabelX6.SymbolSize = 10.0!
        Me.LabelX6.TabIndex = 86
        Me.LabelX6.Text = "기간"
        '
        'dtpSymd
        '
        Me.dtpSymd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpSymd.Location = New System.Drawing.Point(799, 8)
        Me.dtpSymd.Name = "dtpSymd"
        Me.dtpSymd.Size = New System.Drawing.Size(85, 21)
        Me.dtpSymd.TabIndex = 87
        '
        'dtpEymd
        '
        Me.dtpEymd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEymd.Location = New System.Drawing.Point(890, 8)
        Me.dtpEymd.Name = "dtpEymd"
        Me.dtpEymd.Size = New System.Drawing.Size(85, 21)
        Me.dtpEymd.TabIndex = 88
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.chkAll)
        Me.Panel3.Controls.Add(Me.LabelX3)
        Me.Panel3.Controls.Add(Me.dtpEymd)
        Me.Panel3.Controls.Add(Me.pnlSaup)
        Me.Panel3.Controls.Add(Me.dtpSymd)
        Me.Panel3.Controls.Add(Me.pnlChart)
        Me.Panel3.Controls.Add(Me.LabelX6)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 43)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(983, 38)
        Me.Panel3.TabIndex = 90
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 81)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(983, 10)
        Me.Panel4.TabIndex = 91
        '
        'TabDur
        '
        Me.TabDur.AutoSelectAttachedControl = False
        Me.TabDur.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TabDur.ContainerControlProcessDialogKey = True
        Me.TabDur.ControlBox.CloseBox.Name = ""
        Me.TabDur.ControlBox.MenuBox.Name = ""
        Me.TabDur.ControlBox.Name = ""
        Me.TabDur.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.TabDur.ControlBox.MenuBox, Me.TabDur.ControlBox.CloseBox})
        Me.TabDur.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabDur.Location = New System.Drawing.Point(0, 91)
        Me.TabDur.Name = "TabDur"
        Me.TabDur.ReorderTabsEnabled = True
        Me.TabDur.SelectedTabFont = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TabDur.SelectedTabIndex = 0
        Me.TabDur.Size = New System.Drawing.Size(983, 28)
        Me.TabDur.TabCloseButtonHot = Nothing
        Me.TabDur.TabFont = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.TabDur.TabIndex = 92
        Me.TabDur.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SuperTabItem1, Me.SuperTabItem2})
        Me.TabDur.Text = "SuperTabStrip1"
        '
        'SuperTabItem1
        '
        Me.SuperTabItem1.GlobalItem = False
        Me.SuperTabItem1.Name = "SuperTabItem1"
        Me.SuperTabItem1.Text = "DUR2차"
        '
        'SuperTabItem2
        '
        Me.SuperTabItem2.GlobalItem = False
        Me.SuperTabItem2.Name = "SuperTabItem2"
        Me.SuperTabItem2.Text = "DUR1차"
        '
        'sprDURList
        '
        Me.sprDURList.AccessibleDescription = "FpSpread1, DUR2차, Row 0, Column 0, "
        Me.sprDURList.BackColor = System.Drawing.Color.Transparent
        Me.sprDURList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sprDURList.FocusRenderer = EnhancedFocusIndicatorRenderer1
        Me.sprDURList.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.sprDURList.HorizontalScrollBar.Name = ""
        Me.sprDURList.HorizontalScrollBar.Renderer = EnhancedScrollBarRenderer1
        Me.sprDURList.Location = New System.Drawing.Point(0, 119)
        Me.sprDURList.Name = "sprDURList"
        Me.sprDURList.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprDURList_DUR2차, Me.sprDURList_DUR1차})
        Me.sprDURList.Size = New System.Drawing.Size(983, 490)
        Me.sprDURList.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Office2007
        Me.sprDURList.TabIndex = 93
        Me.sprDURList.TabStripInsertTab = False
        Me.sprDURList.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        Me.sprDURList.SetViewportLeftColumn(1, 0, 11)
        '
        'sprDURList_DUR2차
        '
        Me.sprDURList_DUR2차.Reset()
        Me.sprDURList_DUR2차.SheetName = "DUR2차"
        Me.sprDURList_DUR2차.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'Formulas
        '
        Me.sprDURList_DUR2차.ColumnCount = 24
        Me.sprDURList_DUR2차.ColumnHeader.RowCount = 2
        Me.sprDURList_DUR2차.RowCount = 10
        Me.sprDURList_DUR2차.ActiveSkin = FarPoint.Win.Spread.DefaultSkins.Default
        Me.sprDURList_DUR2차.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR2차.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR2차.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_DUR2차.ColumnFooter.DefaultStyle.Locked = False
        Me.sprDURList_DUR2차.ColumnFooter.DefaultStyle.Parent = "ColumnFooterEnhanced"
        Me.sprDURList_DUR2차.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_DUR2차.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR2차.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR2차.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_DUR2차.ColumnFooterSheetCornerStyle.Locked = False
        Me.sprDURList_DUR2차.ColumnFooterSheetCornerStyle.Parent = "CornerEnhanced"
        Me.sprDURList_DUR2차.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 0).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 0).Value = "진료일자"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 1).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 1).Value = "차트번호"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 2).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 2).Value = "유형"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 3).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 3).Value = "수진자명"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 4).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 4).Value = "주민번호"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 5).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 5).Value = "진료실"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 6).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 6).Value = "임부" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "여부"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 7).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 7).Value = "처방유형"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 8).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 8).Value = "처방" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "일수"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 9).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 9).Value = "약품" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "개수"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 10).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 10).Value = "전송여부"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 11).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 11).Value = "전송" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "결과"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 12).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 12).Value = "점검종류"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 13).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 13).Value = "점검" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "유형"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 14).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 14).Value = "점검결과"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 15).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 15).Value = "결과등급"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 16).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 16).Value = "처방사유"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 17).RowSpan = 2
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 17).Value = "청구사유"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 18).ColumnSpan = 6
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(0, 18).Value = "처방내역"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(1, 18).Value = "약품코드"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(1, 19).Value = "약품명"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(1, 20).Value = "성분명"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(1, 21).Value = "일회"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(1, 22).Value = "D"
        Me.sprDURList_DUR2차.ColumnHeader.Cells.Get(1, 23).Value = "일수"
        Me.sprDURList_DUR2차.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR2차.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR2차.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_DUR2차.ColumnHeader.DefaultStyle.Locked = False
        Me.sprDURList_DUR2차.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.sprDURList_DUR2차.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_DUR2차.Columns.Get(2).Width = 41.0!
        Me.sprDURList_DUR2차.Columns.Get(3).Width = 90.0!
        Me.sprDURList_DUR2차.Columns.Get(4).Width = 100.0!
        Me.sprDURList_DUR2차.Columns.Get(6).Width = 37.0!
        Me.sprDURList_DUR2차.Columns.Get(7).Width = 120.0!
        Me.sprDURList_DUR2차.Columns.Get(8).Width = 37.0!
        Me.sprDURList_DUR2차.Columns.Get(9).Width = 37.0!
        Me.sprDURList_DUR2차.Columns.Get(10).Width = 70.0!
        Me.sprDURList_DUR2차.Columns.Get(11).Width = 37.0!
        Me.sprDURList_DUR2차.Columns.Get(12).Width = 130.0!
        Me.sprDURList_DUR2차.Columns.Get(13).Width = 37.0!
        Me.sprDURList_DUR2차.Columns.Get(14).Width = 80.0!
        Me.sprDURList_DUR2차.Columns.Get(16).Width = 100.0!
        Me.sprDURList_DUR2차.Columns.Get(17).Width = 100.0!
        Me.sprDURList_DUR2차.Columns.Get(18).Label = "약품코드"
        Me.sprDURList_DUR2차.Columns.Get(18).Width = 80.0!
        Me.sprDURList_DUR2차.Columns.Get(19).Label = "약품명"
        Me.sprDURList_DUR2차.Columns.Get(19).Width = 120.0!
        Me.sprDURList_DUR2차.Columns.Get(20).Label = "성분명"
        Me.sprDURList_DUR2차.Columns.Get(20).Width = 90.0!
        Me.sprDURList_DUR2차.Columns.Get(22).Label = "D"
        Me.sprDURList_DUR2차.Columns.Get(22).Width = 37.0!
        Me.sprDURList_DUR2차.Columns.Get(23).Label = "일수"
        Me.sprDURList_DUR2차.Columns.Get(23).Width = 37.0!
        Me.sprDURList_DUR2차.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR2차.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR2차.DefaultStyle.Locked = False
        Me.sprDURList_DUR2차.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprDURList_DUR2차.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR2차.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR2차.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_DUR2차.FilterBar.DefaultStyle.Locked = False
        Me.sprDURList_DUR2차.FilterBar.DefaultStyle.Parent = "FilterBarEnhanced"
        Me.sprDURList_DUR2차.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_DUR2차.FilterBarHeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.sprDURList_DUR2차.FilterBarHeaderStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprDURList_DUR2차.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDURList_DUR2차.FilterBarHeaderStyle.Locked = False
        Me.sprDURList_DUR2차.FilterBarHeaderStyle.Parent = "RowHeaderEnhanced"
        EnhancedRowHeaderRenderer1.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer1.BackColor2 = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer1.DarkColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer1.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedRowHeaderRenderer1.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer1.HorizontalAlignment = FarPoint.Win.HorizontalAlignment.Left
        EnhancedRowHeaderRenderer1.LightColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer1.Name = "EnhancedRowHeaderRenderer1"
        EnhancedRowHeaderRenderer1.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer1.VerticalAlignment = FarPoint.Win.VerticalAlignment.Top
        Me.sprDURList_DUR2차.FilterBarHeaderStyle.Renderer = EnhancedRowHeaderRenderer1
        Me.sprDURList_DUR2차.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprDURList_DUR2차.FilterBarHeaderStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprDURList_DUR2차.GrayAreaBackColor = System.Drawing.Color.White
        Me.sprDURList_DUR2차.RowHeader.Columns.Default.Resizable = False
        Me.sprDURList_DUR2차.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR2차.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR2차.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_DUR2차.RowHeader.DefaultStyle.Locked = False
        Me.sprDURList_DUR2차.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.sprDURList_DUR2차.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_DUR2차.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR2차.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR2차.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_DUR2차.SheetCornerStyle.Locked = False
        Me.sprDURList_DUR2차.SheetCornerStyle.Parent = "CornerEnhanced"
        Me.sprDURList_DUR2차.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_DUR2차.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'sprDURList_DUR1차
        '
        Me.sprDURList_DUR1차.Reset()
        Me.sprDURList_DUR1차.SheetName = "DUR1차"
        Me.sprDURList_DUR1차.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'Formulas
        '
        Me.sprDURList_DUR1차.ColumnCount = 22
        Me.sprDURList_DUR1차.ColumnHeader.RowCount = 2
        Me.sprDURList_DUR1차.RowCount = 10
        Me.sprDURList_DUR1차.ActiveColumnIndex = 15
        Me.sprDURList_DUR1차.ActiveRowIndex = 7
        Me.sprDURList_DUR1차.ActiveSkin = FarPoint.Win.Spread.DefaultSkins.Default
        Me.sprDURList_DUR1차.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR1차.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR1차.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_DUR1차.ColumnFooter.DefaultStyle.Locked = False
        Me.sprDURList_DUR1차.ColumnFooter.DefaultStyle.Parent = "ColumnFooterEnhanced"
        Me.sprDURList_DUR1차.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_DUR1차.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR1차.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR1차.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_DUR1차.ColumnFooterSheetCornerStyle.Locked = False
        Me.sprDURList_DUR1차.ColumnFooterSheetCornerStyle.Parent = "CornerEnhanced"
        Me.sprDURList_DUR1차.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 0).RowSpan = 2
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 0).Value = "진료일자"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 1).RowSpan = 2
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 1).Value = "차트번호"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 2).RowSpan = 2
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 2).Value = "유형"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 3).RowSpan = 2
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 3).Value = "수진자명"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 4).RowSpan = 2
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 4).Value = "주민번호"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 5).RowSpan = 2
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 5).Value = "진료실"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 6).RowSpan = 2
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 6).Value = "구분"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 7).RowSpan = 2
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 7).Value = "교부번호"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 8).RowSpan = 2
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 8).Value = "처리"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 9).RowSpan = 2
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 9).Value = "처방사유"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 10).RowSpan = 2
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 10).Value = "메세지"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 11).ColumnSpan = 6
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 11).Value = "처방내역"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 17).ColumnSpan = 5
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(0, 17).Value = "배합처방"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(1, 11).Value = "약품코드"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(1, 12).Value = "약품명"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(1, 13).Value = "성분명"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(1, 14).Value = "일회"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(1, 15).Value = "D"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(1, 16).Value = "일수"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(1, 17).Value = "약품명"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(1, 18).Value = "성분명"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(1, 19).Value = "일회투약"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(1, 20).Value = "D"
        Me.sprDURList_DUR1차.ColumnHeader.Cells.Get(1, 21).Value = "일수"
        Me.sprDURList_DUR1차.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR1차.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR1차.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_DUR1차.ColumnHeader.DefaultStyle.Locked = False
        Me.sprDURList_DUR1차.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.sprDURList_DUR1차.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_DUR1차.Columns.Get(2).Width = 41.0!
        Me.sprDURList_DUR1차.Columns.Get(3).Width = 90.0!
        Me.sprDURList_DUR1차.Columns.Get(4).Width = 100.0!
        Me.sprDURList_DUR1차.Columns.Get(6).Width = 37.0!
        Me.sprDURList_DUR1차.Columns.Get(7).Width = 120.0!
        Me.sprDURList_DUR1차.Columns.Get(8).Width = 37.0!
        Me.sprDURList_DUR1차.Columns.Get(9).Width = 130.0!
        Me.sprDURList_DUR1차.Columns.Get(10).Width = 130.0!
        Me.sprDURList_DUR1차.Columns.Get(11).Label = "약품코드"
        Me.sprDURList_DUR1차.Columns.Get(11).Width = 80.0!
        Me.sprDURList_DUR1차.Columns.Get(12).Label = "약품명"
        Me.sprDURList_DUR1차.Columns.Get(12).Width = 120.0!
        Me.sprDURList_DUR1차.Columns.Get(13).Label = "성분명"
        Me.sprDURList_DUR1차.Columns.Get(13).Width = 90.0!
        Me.sprDURList_DUR1차.Columns.Get(15).Label = "D"
        Me.sprDURList_DUR1차.Columns.Get(15).Width = 37.0!
        Me.sprDURList_DUR1차.Columns.Get(16).Label = "일수"
        Me.sprDURList_DUR1차.Columns.Get(16).Width = 37.0!
        Me.sprDURList_DUR1차.Columns.Get(17).Label = "약품명"
        Me.sprDURList_DUR1차.Columns.Get(17).Width = 80.0!
        Me.sprDURList_DUR1차.Columns.Get(18).Label = "성분명"
        Me.sprDURList_DUR1차.Columns.Get(18).Width = 120.0!
        Me.sprDURList_DUR1차.Columns.Get(20).Label = "D"
        Me.sprDURList_DUR1차.Columns.Get(20).Width = 37.0!
        Me.sprDURList_DUR1차.Columns.Get(21).Label = "일수"
        Me.sprDURList_DUR1차.Columns.Get(21).Width = 37.0!
        Me.sprDURList_DUR1차.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR1차.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR1차.DefaultStyle.Locked = False
        Me.sprDURList_DUR1차.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprDURList_DUR1차.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR1차.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR1차.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_DUR1차.FilterBar.DefaultStyle.Locked = False
        Me.sprDURList_DUR1차.FilterBar.DefaultStyle.Parent = "FilterBarEnhanced"
        Me.sprDURList_DUR1차.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_DUR1차.FilterBarHeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.sprDURList_DUR1차.FilterBarHeaderStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprDURList_DUR1차.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDURList_DUR1차.FilterBarHeaderStyle.Locked = False
        Me.sprDURList_DUR1차.FilterBarHeaderStyle.Parent = "RowHeaderEnhanced"
        EnhancedRowHeaderRenderer2.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer2.BackColor2 = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer2.DarkColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer2.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedRowHeaderRenderer2.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer2.HorizontalAlignment = FarPoint.Win.HorizontalAlignment.Left
        EnhancedRowHeaderRenderer2.LightColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer2.Name = "EnhancedRowHeaderRenderer2"
        EnhancedRowHeaderRenderer2.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer2.VerticalAlignment = FarPoint.Win.VerticalAlignment.Top
        Me.sprDURList_DUR1차.FilterBarHeaderStyle.Renderer = EnhancedRowHeaderRenderer2
        Me.sprDURList_DUR1차.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprDURList_DUR1차.FilterBarHeaderStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprDURList_DUR1차.GrayAreaBackColor = System.Drawing.Color.White
        Me.sprDURList_DUR1차.RowHeader.Columns.Default.Resizable = False
        Me.sprDURList_DUR1차.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR1차.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR1차.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_DUR1차.RowHeader.DefaultStyle.Locked = False
        Me.sprDURList_DUR1차.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.sprDURList_DUR1차.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_DUR1차.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR1차.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprDURList_DUR1차.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_DUR1차.SheetCornerStyle.Locked = False
        Me.sprDURList_DUR1차.SheetCornerStyle.Parent = "CornerEnhanced"
        Me.sprDURList_DUR1차.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_DUR1차.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Bar
        '
        Me.Bar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Bar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Bar.Location = New System.Drawing.Point(0, 590)
        Me.Bar.Name = "Bar"
        Me.Bar.Size = New System.Drawing.Size(983, 19)
        Me.Bar.TabIndex = 101
        Me.Bar.TextVisible = True
        Me.Bar.Visible = False
        '
        'frmHiraDURList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(983, 609)
        Me.Controls.Add(Me.Bar)
        Me.Controls.Add(Me.sprDURList)
        Me.Controls.Add(Me.TabDur)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.PanelEx2)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHiraDURList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DUR 리스트"
        Me.PanelEx2.ResumeLayout(False)
        Me.PanelEx2.PerformLayout()
        Me.pnlSaup.ResumeLayout(False)
        Me.pnlSaup.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlChart.ResumeLayout(False)
        Me.pnlChart.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.TabDur, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprDURList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprDURList_DUR2차, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprDURList_DUR1차, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelEx2 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents cmdExit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdPrinter As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdExcel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents pnlSaup As Panel
    Public WithEvents cmbSaup As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Panel2 As Panel
    Public WithEvents optWe As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents optIb As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents pnlChart As Panel
    Friend WithEvents txtChart As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkAll As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblSuname As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents dtpSymd As DateTimePicker
    Friend WithEvents dtpEymd As DateTimePicker
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents TabDur As DevComponents.DotNetBar.SuperTabStrip
    Friend WithEvents SuperTabItem1 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabItem2 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents sprDURList As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprDURList_DUR2차 As FarPoint.Win.Spread.SheetView
    Friend WithEvents sprDURList_DUR1차 As FarPoint.Win.Spread.SheetView
    Friend WithEvents cmdSearch As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdPrint As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Bar As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents chkNotSend As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
