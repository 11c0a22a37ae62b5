Partial Class frmHiraDURPhamacy
    Inherits DevComponents.DotNetBar.OfficeForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim EnhancedRowHeaderRenderer5 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedRowHeaderRenderer2 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedRowHeaderRenderer4 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedRowHeaderRenderer1 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer3 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer4 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedRowHeaderRenderer8 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedRowHeaderRenderer7 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer1 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer2 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedRowHeaderRenderer3 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer5 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer6 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedRowHeaderRenderer9 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedRowHeaderRenderer6 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer7 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer8 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedRowHeaderRenderer10 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer9 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer10 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedRowHeaderRenderer12 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedRowHeaderRenderer11 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer11 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer12 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedRowHeaderRenderer13 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer13 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer14 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedRowHeaderRenderer15 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedRowHeaderRenderer14 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedScrollBarRenderer4 As FarPoint.Win.Spread.EnhancedScrollBarRenderer = New FarPoint.Win.Spread.EnhancedScrollBarRenderer()
        Dim ColHead As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ColumnHeaderEnhanced")
        Dim FirstColHead As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("FilterBarEnhanced")
        Dim FilterBarCellType1 As FarPoint.Win.Spread.CellType.FilterBarCellType = New FarPoint.Win.Spread.CellType.FilterBarCellType()
        Dim ColFooter As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ColumnFooterEnhanced")
        Dim rowHead As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RowHeaderEnhanced")
        Dim Corner As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("CornerEnhanced")
        Dim EnhancedCornerRenderer1 As FarPoint.Win.Spread.CellType.EnhancedCornerRenderer = New FarPoint.Win.Spread.CellType.EnhancedCornerRenderer()
        Dim Data As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DataAreaDefault")
        Dim GeneralCellType1 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim CustomSkin1 As FarPoint.Win.Spread.SpreadSkin = New FarPoint.Win.Spread.SpreadSkin()
        Dim EnhancedInterfaceRenderer1 As FarPoint.Win.Spread.EnhancedInterfaceRenderer = New FarPoint.Win.Spread.EnhancedInterfaceRenderer()
        Dim EnhancedScrollBarRenderer5 As FarPoint.Win.Spread.EnhancedScrollBarRenderer = New FarPoint.Win.Spread.EnhancedScrollBarRenderer()
        Dim StatusBarSkin11 As FarPoint.Win.Spread.StatusBarSkin = New FarPoint.Win.Spread.StatusBarSkin()
        Dim EnhancedScrollBarRenderer6 As FarPoint.Win.Spread.EnhancedScrollBarRenderer = New FarPoint.Win.Spread.EnhancedScrollBarRenderer()
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType25 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType26 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType27 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHiraDURPhamacy))
        Me.PanelEx2 = New DevComponents.DotNetBar.PanelEx()
        Me.chkNotCode = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optProcess_Done = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.optProcess_Not = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmdDurSend = New DevComponents.DotNetBar.ButtonX()
        Me.cmdSearch = New DevComponents.DotNetBar.ButtonX()
        Me.cmdCancel = New DevComponents.DotNetBar.ButtonX()
        Me.cmdExit = New DevComponents.DotNetBar.ButtonX()
        Me.cmdEmployee = New DevComponents.DotNetBar.ButtonX()
        Me.pnlJogun = New System.Windows.Forms.Panel()
        Me.cmbEmployee = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.dtpPmymd = New System.Windows.Forms.DateTimePicker()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.chkAll = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.dtpEymd = New System.Windows.Forms.DateTimePicker()
        Me.pnlSaup = New System.Windows.Forms.Panel()
        Me.cmbSaup = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.dtpSymd = New System.Windows.Forms.DateTimePicker()
        Me.pnlChart = New System.Windows.Forms.Panel()
        Me.lblSuname = New DevComponents.DotNetBar.LabelX()
        Me.txtChart = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.sprDURList = New FarPoint.Win.Spread.FpSpread()
        Me.sprDURList_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.MenuBar = New DevComponents.DotNetBar.ContextMenuBar()
        Me.mnuKicho = New DevComponents.DotNetBar.ButtonItem()
        Me.btnDurC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSelect = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSelectC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnAllSelect = New DevComponents.DotNetBar.ButtonItem()
        Me.btnAllC = New DevComponents.DotNetBar.ButtonItem()
        Me.chk전체 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chk입원 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chk외래 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PanelEx2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlJogun.SuspendLayout()
        Me.pnlSaup.SuspendLayout()
        Me.pnlChart.SuspendLayout()
        CType(Me.sprDURList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprDURList_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MenuBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'EnhancedRowHeaderRenderer5
        '
        EnhancedRowHeaderRenderer5.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer5.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedRowHeaderRenderer5.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer5.Name = "EnhancedRowHeaderRenderer5"
        EnhancedRowHeaderRenderer5.PictureZoomEffect = False
        EnhancedRowHeaderRenderer5.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer5.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer5.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer2
        '
        EnhancedRowHeaderRenderer2.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer2.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedRowHeaderRenderer2.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer2.Name = "EnhancedRowHeaderRenderer2"
        EnhancedRowHeaderRenderer2.PictureZoomEffect = False
        EnhancedRowHeaderRenderer2.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer2.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer2.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer4
        '
        EnhancedRowHeaderRenderer4.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer4.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedRowHeaderRenderer4.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer4.Name = "EnhancedRowHeaderRenderer4"
        EnhancedRowHeaderRenderer4.PictureZoomEffect = False
        EnhancedRowHeaderRenderer4.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer4.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer4.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer1
        '
        EnhancedRowHeaderRenderer1.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer1.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedRowHeaderRenderer1.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer1.Name = "EnhancedRowHeaderRenderer1"
        EnhancedRowHeaderRenderer1.PictureZoomEffect = False
        EnhancedRowHeaderRenderer1.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer1.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer1.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer3
        '
        EnhancedColumnHeaderRenderer3.Name = "EnhancedColumnHeaderRenderer3"
        EnhancedColumnHeaderRenderer3.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer3.TextRotationAngle = 0R
        EnhancedColumnHeaderRenderer3.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer4
        '
        EnhancedColumnHeaderRenderer4.Name = "EnhancedColumnHeaderRenderer4"
        EnhancedColumnHeaderRenderer4.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer4.TextRotationAngle = 0R
        EnhancedColumnHeaderRenderer4.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer8
        '
        EnhancedRowHeaderRenderer8.Name = "EnhancedRowHeaderRenderer8"
        EnhancedRowHeaderRenderer8.PictureZoomEffect = False
        EnhancedRowHeaderRenderer8.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer8.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer7
        '
        EnhancedRowHeaderRenderer7.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer7.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedRowHeaderRenderer7.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer7.Name = "EnhancedRowHeaderRenderer7"
        EnhancedRowHeaderRenderer7.PictureZoomEffect = False
        EnhancedRowHeaderRenderer7.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer7.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer7.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer1
        '
        EnhancedColumnHeaderRenderer1.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer1.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedColumnHeaderRenderer1.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer1.Name = "EnhancedColumnHeaderRenderer1"
        EnhancedColumnHeaderRenderer1.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer1.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer1.TextRotationAngle = 0R
        EnhancedColumnHeaderRenderer1.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer2
        '
        EnhancedColumnHeaderRenderer2.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer2.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedColumnHeaderRenderer2.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer2.Name = "EnhancedColumnHeaderRenderer2"
        EnhancedColumnHeaderRenderer2.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer2.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer2.TextRotationAngle = 0R
        EnhancedColumnHeaderRenderer2.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer3
        '
        EnhancedRowHeaderRenderer3.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer3.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedRowHeaderRenderer3.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer3.Name = "EnhancedRowHeaderRenderer3"
        EnhancedRowHeaderRenderer3.PictureZoomEffect = False
        EnhancedRowHeaderRenderer3.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer3.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer3.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer5
        '
        EnhancedColumnHeaderRenderer5.Name = "EnhancedColumnHeaderRenderer5"
        EnhancedColumnHeaderRenderer5.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer5.TextRotationAngle = 0R
        EnhancedColumnHeaderRenderer5.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer6
        '
        EnhancedColumnHeaderRenderer6.Name = "EnhancedColumnHeaderRenderer6"
        EnhancedColumnHeaderRenderer6.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer6.TextRotationAngle = 0R
        EnhancedColumnHeaderRenderer6.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer9
        '
        EnhancedRowHeaderRenderer9.Name = "EnhancedRowHeaderRenderer9"
        EnhancedRowHeaderRenderer9.PictureZoomEffect = False
        EnhancedRowHeaderRenderer9.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer9.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer6
        '
        EnhancedRowHeaderRenderer6.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer6.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedRowHeaderRenderer6.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer6.Name = "EnhancedRowHeaderRenderer6"
        EnhancedRowHeaderRenderer6.PictureZoomEffect = False
        EnhancedRowHeaderRenderer6.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer6.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer6.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer7
        '
        EnhancedColumnHeaderRenderer7.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer7.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedColumnHeaderRenderer7.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer7.Name = "EnhancedColumnHeaderRenderer7"
        EnhancedColumnHeaderRenderer7.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer7.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer7.TextRotationAngle = 0R
        EnhancedColumnHeaderRenderer7.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer8
        '
        EnhancedColumnHeaderRenderer8.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer8.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedColumnHeaderRenderer8.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer8.Name = "EnhancedColumnHeaderRenderer8"
        EnhancedColumnHeaderRenderer8.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer8.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer8.TextRotationAngle = 0R
        EnhancedColumnHeaderRenderer8.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer10
        '
        EnhancedRowHeaderRenderer10.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer10.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedRowHeaderRenderer10.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer10.Name = "EnhancedRowHeaderRenderer10"
        EnhancedRowHeaderRenderer10.PictureZoomEffect = False
        EnhancedRowHeaderRenderer10.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer10.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer10.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer9
        '
        EnhancedColumnHeaderRenderer9.Name = "EnhancedColumnHeaderRenderer9"
        EnhancedColumnHeaderRenderer9.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer9.TextRotationAngle = 0R
        EnhancedColumnHeaderRenderer9.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer10
        '
        EnhancedColumnHeaderRenderer10.Name = "EnhancedColumnHeaderRenderer10"
        EnhancedColumnHeaderRenderer10.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer10.TextRotationAngle = 0R
        EnhancedColumnHeaderRenderer10.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer12
        '
        EnhancedRowHeaderRenderer12.Name = "EnhancedRowHeaderRenderer12"
        EnhancedRowHeaderRenderer12.PictureZoomEffect = False
        EnhancedRowHeaderRenderer12.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer12.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer11
        '
        EnhancedRowHeaderRenderer11.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer11.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedRowHeaderRenderer11.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer11.Name = "EnhancedRowHeaderRenderer11"
        EnhancedRowHeaderRenderer11.PictureZoomEffect = False
        EnhancedRowHeaderRenderer11.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer11.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer11.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer11
        '
        EnhancedColumnHeaderRenderer11.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer11.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedColumnHeaderRenderer11.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer11.Name = "EnhancedColumnHeaderRenderer11"
        EnhancedColumnHeaderRenderer11.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer11.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer11.TextRotationAngle = 0R
        EnhancedColumnHeaderRenderer11.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer12
        '
        EnhancedColumnHeaderRenderer12.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer12.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedColumnHeaderRenderer12.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer12.Name = "EnhancedColumnHeaderRenderer12"
        EnhancedColumnHeaderRenderer12.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer12.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer12.TextRotationAngle = 0R
        EnhancedColumnHeaderRenderer12.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer13
        '
        EnhancedRowHeaderRenderer13.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer13.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedRowHeaderRenderer13.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer13.Name = "EnhancedRowHeaderRenderer13"
        EnhancedRowHeaderRenderer13.PictureZoomEffect = False
        EnhancedRowHeaderRenderer13.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer13.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer13.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer13
        '
        EnhancedColumnHeaderRenderer13.Name = "EnhancedColumnHeaderRenderer13"
        EnhancedColumnHeaderRenderer13.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer13.TextRotationAngle = 0R
        EnhancedColumnHeaderRenderer13.ZoomFactor = 1.0!
        '
        'EnhancedColumnHeaderRenderer14
        '
        EnhancedColumnHeaderRenderer14.Name = "EnhancedColumnHeaderRenderer14"
        EnhancedColumnHeaderRenderer14.PictureZoomEffect = False
        EnhancedColumnHeaderRenderer14.TextRotationAngle = 0R
        EnhancedColumnHeaderRenderer14.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer15
        '
        EnhancedRowHeaderRenderer15.Name = "EnhancedRowHeaderRenderer15"
        EnhancedRowHeaderRenderer15.PictureZoomEffect = False
        EnhancedRowHeaderRenderer15.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer15.ZoomFactor = 1.0!
        '
        'EnhancedRowHeaderRenderer14
        '
        EnhancedRowHeaderRenderer14.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer14.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        EnhancedRowHeaderRenderer14.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer14.Name = "EnhancedRowHeaderRenderer14"
        EnhancedRowHeaderRenderer14.PictureZoomEffect = False
        EnhancedRowHeaderRenderer14.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer14.TextRotationAngle = 0R
        EnhancedRowHeaderRenderer14.ZoomFactor = 1.0!
        '
        'PanelEx2
        '
        Me.PanelEx2.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelEx2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.PanelEx2.Controls.Add(Me.GroupBox2)
        Me.PanelEx2.Controls.Add(Me.chkNotCode)
        Me.PanelEx2.Controls.Add(Me.GroupBox1)
        Me.PanelEx2.Controls.Add(Me.cmdDurSend)
        Me.PanelEx2.Controls.Add(Me.cmdSearch)
        Me.PanelEx2.Controls.Add(Me.cmdCancel)
        Me.PanelEx2.Controls.Add(Me.cmdExit)
        Me.PanelEx2.Controls.Add(Me.cmdEmployee)
        Me.PanelEx2.DisabledBackColor = System.Drawing.Color.Empty
        Me.PanelEx2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEx2.Location = New System.Drawing.Point(0, 0)
        Me.PanelEx2.Name = "PanelEx2"
        Me.PanelEx2.Size = New System.Drawing.Size(1032, 43)
        Me.PanelEx2.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelEx2.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelEx2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx2.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelEx2.Style.Font = New System.Drawing.Font("맑은 고딕", 15.0!, System.Drawing.FontStyle.Bold)
        Me.PanelEx2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx2.Style.GradientAngle = 90
        Me.PanelEx2.TabIndex = 30
        Me.PanelEx2.Text = " HIRA DUR 조제점검"
        '
        'chkNotCode
        '
        Me.chkNotCode.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkNotCode.Location = New System.Drawing.Point(567, 23)
        Me.chkNotCode.Name = "chkNotCode"
        Me.chkNotCode.Size = New System.Drawing.Size(100, 13)
        Me.chkNotCode.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.chkNotCode.TabIndex = 225
        Me.chkNotCode.Text = "세부내역제외"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optProcess_Done)
        Me.GroupBox1.Controls.Add(Me.optProcess_Not)
        Me.GroupBox1.Location = New System.Drawing.Point(214, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(157, 35)
        Me.GroupBox1.TabIndex = 224
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "점검구분"
        '
        'optProcess_Done
        '
        Me.optProcess_Done.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.optProcess_Done.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.optProcess_Done.Location = New System.Drawing.Point(81, 18)
        Me.optProcess_Done.Name = "optProcess_Done"
        Me.optProcess_Done.Size = New System.Drawing.Size(75, 13)
        Me.optProcess_Done.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.optProcess_Done.TabIndex = 1
        Me.optProcess_Done.Text = "점검완료"
        '
        'optProcess_Not
        '
        Me.optProcess_Not.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.optProcess_Not.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.optProcess_Not.Checked = True
        Me.optProcess_Not.CheckState = System.Windows.Forms.CheckState.Checked
        Me.optProcess_Not.CheckValue = "Y"
        Me.optProcess_Not.Location = New System.Drawing.Point(16, 18)
        Me.optProcess_Not.Name = "optProcess_Not"
        Me.optProcess_Not.Size = New System.Drawing.Size(61, 13)
        Me.optProcess_Not.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.optProcess_Not.TabIndex = 0
        Me.optProcess_Not.Text = "미점검"
        '
        'cmdDurSend
        '
        Me.cmdDurSend.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdDurSend.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.cmdDurSend.Font = New System.Drawing.Font("돋움", 9.75!)
        Me.cmdDurSend.Location = New System.Drawing.Point(732, 6)
        Me.cmdDurSend.Name = "cmdDurSend"
        Me.cmdDurSend.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.cmdDurSend.Size = New System.Drawing.Size(87, 30)
        Me.cmdDurSend.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.cmdDurSend.Symbol = Global.Microsoft.VisualBasic.ChrW(61454)
        Me.cmdDurSend.SymbolSize = 12.0!
        Me.cmdDurSend.TabIndex = 223
        Me.cmdDurSend.Tag = "0"
        Me.cmdDurSend.Text = "조제점검"
        '
        'cmdSearch
        '
        Me.cmdSearch.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdSearch.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.cmdSearch.Font = New System.Drawing.Font("돋움", 9.75!)
        Me.cmdSearch.Location = New System.Drawing.Point(673, 6)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.cmdSearch.Size = New System.Drawing.Size(58, 30)
        Me.cmdSearch.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.cmdSearch.Symbol = Global.Microsoft.VisualBasic.ChrW(61442)
        Me.cmdSearch.SymbolSize = 12.0!
        Me.cmdSearch.TabIndex = 222
        Me.cmdSearch.Tag = "0"
        Me.cmdSearch.Text = "조회"
        '
        'cmdCancel
        '
        Me.cmdCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.cmdCancel.Font = New System.Drawing.Font("돋움", 9.75!)
        Me.cmdCancel.Location = New System.Drawing.Point(820, 6)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.cmdCancel.Size = New System.Drawing.Size(58, 30)
        Me.cmdCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.cmdCancel.Symbol = Global.Microsoft.VisualBasic.ChrW(61470)
        Me.cmdCancel.SymbolSize = 12.0!
        Me.cmdCancel.TabIndex = 221
        Me.cmdCancel.Tag = "0"
        Me.cmdCancel.Text = "취소"
        '
        'cmdExit
        '
        Me.cmdExit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdExit.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.cmdExit.Font = New System.Drawing.Font("돋움", 9.75!)
        Me.cmdExit.Location = New System.Drawing.Point(965, 6)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.cmdExit.Size = New System.Drawing.Size(62, 30)
        Me.cmdExit.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.cmdExit.Symbol = Global.Microsoft.VisualBasic.ChrW(61457)
        Me.cmdExit.SymbolColor = System.Drawing.Color.DarkRed
        Me.cmdExit.SymbolSize = 12.0!
        Me.cmdExit.TabIndex = 220
        Me.cmdExit.Text = "종료"
        '
        'cmdEmployee
        '
        Me.cmdEmployee.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdEmployee.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.cmdEmployee.Font = New System.Drawing.Font("돋움", 9.75!)
        Me.cmdEmployee.Location = New System.Drawing.Point(879, 6)
        Me.cmdEmployee.Name = "cmdEmployee"
        Me.cmdEmployee.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(4)
        Me.cmdEmployee.Size = New System.Drawing.Size(85, 30)
        Me.cmdEmployee.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.cmdEmployee.Symbol = Global.Microsoft.VisualBasic.ChrW(61447)
        Me.cmdEmployee.SymbolSize = 12.0!
        Me.cmdEmployee.TabIndex = 217
        Me.cmdEmployee.Tag = "1"
        Me.cmdEmployee.Text = "약사등록"
        '
        'pnlJogun
        '
        Me.pnlJogun.Controls.Add(Me.cmbEmployee)
        Me.pnlJogun.Controls.Add(Me.LabelX5)
        Me.pnlJogun.Controls.Add(Me.dtpPmymd)
        Me.pnlJogun.Controls.Add(Me.LabelX3)
        Me.pnlJogun.Controls.Add(Me.chkAll)
        Me.pnlJogun.Controls.Add(Me.dtpEymd)
        Me.pnlJogun.Controls.Add(Me.pnlSaup)
        Me.pnlJogun.Controls.Add(Me.dtpSymd)
        Me.pnlJogun.Controls.Add(Me.pnlChart)
        Me.pnlJogun.Controls.Add(Me.LabelX6)
        Me.pnlJogun.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlJogun.Location = New System.Drawing.Point(0, 43)
        Me.pnlJogun.Margin = New System.Windows.Forms.Padding(3, 3, 3, 300)
        Me.pnlJogun.Name = "pnlJogun"
        Me.pnlJogun.Size = New System.Drawing.Size(1032, 43)
        Me.pnlJogun.TabIndex = 92
        '
        'cmbEmployee
        '
        Me.cmbEmployee.DisplayMember = "약사코드"
        Me.cmbEmployee.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbEmployee.DropDownColumns = "약사이름, 약사코드"
        Me.cmbEmployee.DropDownColumnsHeaders = "약사이름" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " 약사코드"
        Me.cmbEmployee.DropDownWidth = 200
        Me.cmbEmployee.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.cmbEmployee.FormattingEnabled = True
        Me.cmbEmployee.ItemHeight = 17
        Me.cmbEmployee.Location = New System.Drawing.Point(934, 7)
        Me.cmbEmployee.Name = "cmbEmployee"
        Me.cmbEmployee.Size = New System.Drawing.Size(95, 23)
        Me.cmbEmployee.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.cmbEmployee.TabIndex = 92
        Me.cmbEmployee.ValueMember = "약사코드"
        '
        'LabelX5
        '
        Me.LabelX5.AutoSize = True
        Me.LabelX5.BackColor = System.Drawing.Color.Transparent
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelX5.Location = New System.Drawing.Point(888, 11)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(57, 19)
        Me.LabelX5.Symbol = Global.Microsoft.VisualBasic.ChrW(61658)
        Me.LabelX5.SymbolSize = 10.0!
        Me.LabelX5.TabIndex = 91
        Me.LabelX5.Text = "약사"
        '
        'dtpPmymd
        '
        Me.dtpPmymd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPmymd.Location = New System.Drawing.Point(801, 9)
        Me.dtpPmymd.Name = "dtpPmymd"
        Me.dtpPmymd.Size = New System.Drawing.Size(85, 21)
        Me.dtpPmymd.TabIndex = 90
        '
        'LabelX3
        '
        Me.LabelX3.AutoSize = True
        Me.LabelX3.BackColor = System.Drawing.Color.Transparent
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelX3.Location = New System.Drawing.Point(727, 11)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(84, 19)
        Me.LabelX3.Symbol = Global.Microsoft.VisualBasic.ChrW(61658)
        Me.LabelX3.SymbolSize = 10.0!
        Me.LabelX3.TabIndex = 89
        Me.LabelX3.Text = "조제일자"
        '
        'chkAll
        '
        Me.chkAll.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAll.Checked = True
        Me.chkAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAll.CheckValue = "Y"
        Me.chkAll.Location = New System.Drawing.Point(179, -1)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(50, 24)
        Me.chkAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.chkAll.TabIndex = 85
        Me.chkAll.Text = "전체"
        '
        'dtpEymd
        '
        Me.dtpEymd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEymd.Location = New System.Drawing.Point(635, 9)
        Me.dtpEymd.Name = "dtpEymd"
        Me.dtpEymd.Size = New System.Drawing.Size(87, 21)
        Me.dtpEymd.TabIndex = 88
        '
        'pnlSaup
        '
        Me.pnlSaup.Controls.Add(Me.cmbSaup)
        Me.pnlSaup.Controls.Add(Me.LabelX2)
        Me.pnlSaup.Location = New System.Drawing.Point(3, 4)
        Me.pnlSaup.Name = "pnlSaup"
        Me.pnlSaup.Size = New System.Drawing.Size(166, 32)
        Me.pnlSaup.TabIndex = 83
        '
        'cmbSaup
        '
        Me.cmbSaup.DisplayMember = "Text"
        Me.cmbSaup.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSaup.FormattingEnabled = True
        Me.cmbSaup.ItemHeight = 15
        Me.cmbSaup.Location = New System.Drawing.Point(71, 6)
        Me.cmbSaup.Name = "cmbSaup"
        Me.cmbSaup.Size = New System.Drawing.Size(92, 21)
        Me.cmbSaup.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.cmbSaup.TabIndex = 6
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
        Me.LabelX2.Symbol = Global.Microsoft.VisualBasic.ChrW(61658)
        Me.LabelX2.SymbolSize = 10.0!
        Me.LabelX2.TabIndex = 5
        Me.LabelX2.Text = "사업자"
        '
        'dtpSymd
        '
        Me.dtpSymd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpSymd.Location = New System.Drawing.Point(546, 9)
        Me.dtpSymd.Name = "dtpSymd"
        Me.dtpSymd.Size = New System.Drawing.Size(87, 21)
        Me.dtpSymd.TabIndex = 87
        '
        'pnlChart
        '
        Me.pnlChart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlChart.Controls.Add(Me.lblSuname)
        Me.pnlChart.Controls.Add(Me.txtChart)
        Me.pnlChart.Controls.Add(Me.LabelX4)
        Me.pnlChart.Location = New System.Drawing.Point(176, 8)
        Me.pnlChart.Name = "pnlChart"
        Me.pnlChart.Size = New System.Drawing.Size(320, 27)
        Me.pnlChart.TabIndex = 84
        '
        'lblSuname
        '
        Me.lblSuname.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSuname.Location = New System.Drawing.Point(211, 2)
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
        Me.txtChart.Location = New System.Drawing.Point(113, 1)
        Me.txtChart.MaxLength = 8
        Me.txtChart.Name = "txtChart"
        Me.txtChart.PreventEnterBeep = True
        Me.txtChart.Size = New System.Drawing.Size(94, 23)
        Me.txtChart.TabIndex = 83
        '
        'LabelX4
        '
        Me.LabelX4.AutoSize = True
        Me.LabelX4.BackColor = System.Drawing.Color.Transparent
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelX4.Location = New System.Drawing.Point(51, 5)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(61, 19)
        Me.LabelX4.SymbolSize = 10.0!
        Me.LabelX4.TabIndex = 82
        Me.LabelX4.Text = "차트번호"
        '
        'LabelX6
        '
        Me.LabelX6.AutoSize = True
        Me.LabelX6.BackColor = System.Drawing.Color.Transparent
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelX6.Location = New System.Drawing.Point(499, 11)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(57, 19)
        Me.LabelX6.Symbol = Global.Microsoft.VisualBasic.ChrW(61658)
        Me.LabelX6.SymbolSize = 10.0!
        Me.LabelX6.TabIndex = 86
        Me.LabelX6.Text = "기간"
        '
        'sprDURList
        '
        Me.sprDURList.AccessibleDescription = "sprDURList, Sheet1, Row 0, Column 0, "
        Me.sprDURList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sprDURList.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.sprDURList.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.sprDURList.HorizontalScrollBar.Name = ""
        Me.sprDURList.HorizontalScrollBar.Renderer = EnhancedScrollBarRenderer4
        Me.sprDURList.HorizontalScrollBar.TabIndex = 59
        Me.sprDURList.Location = New System.Drawing.Point(0, 86)
        Me.sprDURList.Name = "sprDURList"
        ColHead.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(233, Byte), Integer))
        ColHead.ForeColor = System.Drawing.SystemColors.ControlText
        ColHead.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        ColHead.NoteIndicatorColor = System.Drawing.Color.Red
        ColHead.Renderer = EnhancedColumnHeaderRenderer14
        ColHead.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ColHead.VisualStyles = FarPoint.Win.VisualStyles.Auto
        FirstColHead.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(233, Byte), Integer))
        FilterBarCellType1.FormatString = ""
        FirstColHead.CellType = FilterBarCellType1
        FirstColHead.ForeColor = System.Drawing.SystemColors.ControlText
        FirstColHead.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        FirstColHead.NoteIndicatorColor = System.Drawing.Color.Red
        FirstColHead.Renderer = FilterBarCellType1
        FirstColHead.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        FirstColHead.VisualStyles = FarPoint.Win.VisualStyles.Auto
        ColFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(233, Byte), Integer))
        ColFooter.ForeColor = System.Drawing.SystemColors.ControlText
        ColFooter.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        ColFooter.NoteIndicatorColor = System.Drawing.Color.Red
        ColFooter.Renderer = EnhancedColumnHeaderRenderer13
        ColFooter.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ColFooter.VisualStyles = FarPoint.Win.VisualStyles.Auto
        rowHead.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(247, Byte), Integer))
        rowHead.ForeColor = System.Drawing.SystemColors.ControlText
        rowHead.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        rowHead.NoteIndicatorColor = System.Drawing.Color.Red
        rowHead.Renderer = EnhancedRowHeaderRenderer15
        rowHead.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        rowHead.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Corner.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(233, Byte), Integer))
        Corner.ForeColor = System.Drawing.SystemColors.ControlText
        Corner.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Corner.NoteIndicatorColor = System.Drawing.Color.Red
        Corner.Renderer = EnhancedCornerRenderer1
        Corner.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Corner.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Data.BackColor = System.Drawing.SystemColors.Window
        Data.CellType = GeneralCellType1
        Data.ForeColor = System.Drawing.SystemColors.WindowText
        Data.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Data.NoteIndicatorColor = System.Drawing.Color.Red
        Data.Renderer = GeneralCellType1
        Data.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Data.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprDURList.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {ColHead, FirstColHead, ColFooter, rowHead, Corner, Data})
        Me.sprDURList.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprDURList_Sheet1})
        Me.sprDURList.Size = New System.Drawing.Size(1032, 586)
        CustomSkin1.ColumnFooterDefaultStyle = ColFooter
        CustomSkin1.ColumnHeaderDefaultStyle = ColHead
        CustomSkin1.CornerDefaultStyle = Corner
        CustomSkin1.DefaultStyle = Data
        CustomSkin1.FilterBarDefaultStyle = FirstColHead
        CustomSkin1.FilterBarHeaderDefaultStyle = rowHead
        CustomSkin1.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        EnhancedInterfaceRenderer1.ScrollBoxBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(221, Byte), Integer))
        EnhancedInterfaceRenderer1.SheetTabLowerActiveColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(244, Byte), Integer))
        EnhancedInterfaceRenderer1.SheetTabLowerNormalColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(249, Byte), Integer))
        EnhancedInterfaceRenderer1.SheetTabUpperActiveColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(244, Byte), Integer))
        EnhancedInterfaceRenderer1.SheetTabUpperNormalColor = System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(249, Byte), Integer))
        EnhancedInterfaceRenderer1.TabStripBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(221, Byte), Integer))
        CustomSkin1.InterfaceRenderer = EnhancedInterfaceRenderer1
        CustomSkin1.Name = "CustomSkin2"
        CustomSkin1.RowHeaderDefaultStyle = rowHead
        CustomSkin1.ScrollBarRenderer = EnhancedScrollBarRenderer5
        CustomSkin1.SelectionRenderer = New FarPoint.Win.Spread.DefaultSelectionRenderer()
        StatusBarSkin11.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(247, Byte), Integer))
        StatusBarSkin11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        StatusBarSkin11.ForeColor = System.Drawing.Color.Black
        StatusBarSkin11.Name = "Office2007"
        StatusBarSkin11.ZoomButtonHoverColor = System.Drawing.Color.Gray
        StatusBarSkin11.ZoomSliderColor = System.Drawing.Color.Black
        StatusBarSkin11.ZoomSliderHoverColor = System.Drawing.Color.Gray
        StatusBarSkin11.ZoomSliderTrackColor = System.Drawing.Color.Black
        CustomSkin1.StatusBarSkin = StatusBarSkin11
        Me.sprDURList.Skin = CustomSkin1
        Me.sprDURList.TabIndex = 93
        Me.sprDURList.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.sprDURList.VerticalScrollBar.Name = ""
        Me.sprDURList.VerticalScrollBar.Renderer = EnhancedScrollBarRenderer6
        Me.sprDURList.VerticalScrollBar.TabIndex = 60
        '
        'sprDURList_Sheet1
        '
        Me.sprDURList_Sheet1.Reset()
        Me.sprDURList_Sheet1.SheetName = "Sheet1"
        Me.sprDURList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprDURList_Sheet1.ColumnCount = 30
        Me.sprDURList_Sheet1.ColumnHeader.RowCount = 2
        Me.sprDURList_Sheet1.RowCount = 10
        Me.sprDURList_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprDURList_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnFooterEnhanced"
        Me.sprDURList_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 0).RowSpan = 2
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "진료일자"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 1).RowSpan = 2
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "C"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 2).RowSpan = 2
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "차트번호"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 3).RowSpan = 2
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "유형"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 4).RowSpan = 2
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "수진자명"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 5).RowSpan = 2
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "진료실"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 6).RowSpan = 2
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "처방유형"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 7).RowSpan = 2
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "임부"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 8).RowSpan = 2
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "DUR교부번호"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 9).RowSpan = 2
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 9).Value = "점검유형"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 10).RowSpan = 2
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 10).Value = "약품개수"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 11).ColumnSpan = 11
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 11).Value = "처방내역"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 16).Value = " "
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 17).Value = " "
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 18).Value = " "
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 19).Value = " "
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 20).Value = " "
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 21).Value = " "
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 22).RowSpan = 2
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 22).Value = "dlAuto"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 23).RowSpan = 2
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 23).Value = "drmAuto"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 24).ColumnSpan = 6
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(0, 24).Value = "조제점검정보"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 11).Value = "코드"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 12).Value = "전산코드"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 13).Value = "약품명"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 14).Value = "급여"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 15).Value = "원내"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 16).Value = "일회"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 17).Value = "D"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 18).Value = "일수"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 19).Value = "용법"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 20).Value = "성분코드"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 21).Value = "성분명"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 24).Value = "C"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 25).Value = "약사코드"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 26).Value = "약사이름"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 27).Value = "약사면허"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 28).Value = "점검일자"
        Me.sprDURList_Sheet1.ColumnHeader.Cells.Get(1, 29).Value = "시간"
        Me.sprDURList_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprDURList_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.sprDURList_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_Sheet1.ColumnHeader.Rows.Get(0).Height = 50.0!
        Me.sprDURList_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(0).Width = 66.0!
        Me.sprDURList_Sheet1.Columns.Get(1).CellType = CheckBoxCellType1
        Me.sprDURList_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprDURList_Sheet1.Columns.Get(1).Width = 24.0!
        TextCellType1.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(2).CellType = TextCellType1
        Me.sprDURList_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        TextCellType2.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(3).CellType = TextCellType2
        Me.sprDURList_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDURList_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(3).Width = 34.0!
        TextCellType3.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(4).CellType = TextCellType3
        Me.sprDURList_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(4).Width = 86.0!
        TextCellType4.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(5).CellType = TextCellType4
        Me.sprDURList_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(5).Width = 75.0!
        TextCellType5.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(6).CellType = TextCellType5
        Me.sprDURList_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDURList_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(6).Width = 55.0!
        TextCellType6.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(7).CellType = TextCellType6
        Me.sprDURList_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(7).Width = 35.0!
        TextCellType7.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(8).CellType = TextCellType7
        Me.sprDURList_Sheet1.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDURList_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(8).Width = 105.0!
        TextCellType8.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(9).CellType = TextCellType8
        Me.sprDURList_Sheet1.Columns.Get(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDURList_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        TextCellType9.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(10).CellType = TextCellType9
        Me.sprDURList_Sheet1.Columns.Get(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDURList_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(10).Width = 37.0!
        TextCellType10.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(11).CellType = TextCellType10
        Me.sprDURList_Sheet1.Columns.Get(11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(11).Label = "코드"
        Me.sprDURList_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(11).Width = 75.0!
        TextCellType11.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(12).CellType = TextCellType11
        Me.sprDURList_Sheet1.Columns.Get(12).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(12).Label = "전산코드"
        Me.sprDURList_Sheet1.Columns.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(12).Width = 77.0!
        TextCellType12.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(13).CellType = TextCellType12
        Me.sprDURList_Sheet1.Columns.Get(13).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(13).Label = "약품명"
        Me.sprDURList_Sheet1.Columns.Get(13).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(13).Width = 252.0!
        TextCellType13.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(14).CellType = TextCellType13
        Me.sprDURList_Sheet1.Columns.Get(14).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(14).Label = "급여"
        Me.sprDURList_Sheet1.Columns.Get(14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(14).Width = 37.0!
        TextCellType14.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(15).CellType = TextCellType14
        Me.sprDURList_Sheet1.Columns.Get(15).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(15).Label = "원내"
        Me.sprDURList_Sheet1.Columns.Get(15).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(15).Width = 37.0!
        TextCellType15.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(16).CellType = TextCellType15
        Me.sprDURList_Sheet1.Columns.Get(16).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprDURList_Sheet1.Columns.Get(16).Label = "일회"
        Me.sprDURList_Sheet1.Columns.Get(16).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        TextCellType16.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(17).CellType = TextCellType16
        Me.sprDURList_Sheet1.Columns.Get(17).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprDURList_Sheet1.Columns.Get(17).Label = "D"
        Me.sprDURList_Sheet1.Columns.Get(17).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(17).Width = 37.0!
        TextCellType17.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(18).CellType = TextCellType17
        Me.sprDURList_Sheet1.Columns.Get(18).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprDURList_Sheet1.Columns.Get(18).Label = "일수"
        Me.sprDURList_Sheet1.Columns.Get(18).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(18).Width = 42.0!
        TextCellType18.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(19).CellType = TextCellType18
        Me.sprDURList_Sheet1.Columns.Get(19).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(19).Label = "용법"
        Me.sprDURList_Sheet1.Columns.Get(19).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(19).Width = 103.0!
        TextCellType19.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(20).CellType = TextCellType19
        Me.sprDURList_Sheet1.Columns.Get(20).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(20).Label = "성분코드"
        Me.sprDURList_Sheet1.Columns.Get(20).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(20).Width = 70.0!
        TextCellType20.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(21).CellType = TextCellType20
        Me.sprDURList_Sheet1.Columns.Get(21).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(21).Label = "성분명"
        Me.sprDURList_Sheet1.Columns.Get(21).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(21).Width = 142.0!
        TextCellType21.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(22).CellType = TextCellType21
        Me.sprDURList_Sheet1.Columns.Get(22).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprDURList_Sheet1.Columns.Get(22).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        TextCellType22.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(23).CellType = TextCellType22
        Me.sprDURList_Sheet1.Columns.Get(23).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.sprDURList_Sheet1.Columns.Get(23).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(24).CellType = CheckBoxCellType2
        Me.sprDURList_Sheet1.Columns.Get(24).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDURList_Sheet1.Columns.Get(24).Label = "C"
        Me.sprDURList_Sheet1.Columns.Get(24).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprDURList_Sheet1.Columns.Get(24).Width = 30.0!
        TextCellType23.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(25).CellType = TextCellType23
        Me.sprDURList_Sheet1.Columns.Get(25).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(25).Label = "약사코드"
        Me.sprDURList_Sheet1.Columns.Get(25).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(25).Width = 70.0!
        TextCellType24.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(26).CellType = TextCellType24
        Me.sprDURList_Sheet1.Columns.Get(26).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(26).Label = "약사이름"
        Me.sprDURList_Sheet1.Columns.Get(26).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(26).Width = 70.0!
        TextCellType25.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(27).CellType = TextCellType25
        Me.sprDURList_Sheet1.Columns.Get(27).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(27).Label = "약사면허"
        Me.sprDURList_Sheet1.Columns.Get(27).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(27).Width = 70.0!
        TextCellType26.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(28).CellType = TextCellType26
        Me.sprDURList_Sheet1.Columns.Get(28).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDURList_Sheet1.Columns.Get(28).Label = "점검일자"
        Me.sprDURList_Sheet1.Columns.Get(28).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.Columns.Get(28).Width = 70.0!
        TextCellType27.ReadOnly = True
        Me.sprDURList_Sheet1.Columns.Get(29).CellType = TextCellType27
        Me.sprDURList_Sheet1.Columns.Get(29).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDURList_Sheet1.Columns.Get(29).Label = "시간"
        Me.sprDURList_Sheet1.Columns.Get(29).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprDURList_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprDURList_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarEnhanced"
        Me.sprDURList_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.sprDURList_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sprDURList_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDURList_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprDURList_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderEnhanced"
        Me.sprDURList_Sheet1.FilterBarHeaderStyle.Renderer = EnhancedRowHeaderRenderer14
        Me.sprDURList_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprDURList_Sheet1.FilterBarHeaderStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.sprDURList_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.sprDURList_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.ExtendedSelect
        Me.sprDURList_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprDURList_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprDURList_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.sprDURList_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.sprDURList_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprDURList_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprDURList_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprDURList_Sheet1.SheetCornerStyle.Parent = "CornerEnhanced"
        Me.sprDURList_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprDURList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'MenuBar
        '
        Me.MenuBar.AntiAlias = True
        Me.MenuBar.Font = New System.Drawing.Font("돋움", 9.0!)
        Me.MenuBar.IsMaximized = False
        Me.MenuBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnuKicho})
        Me.MenuBar.Location = New System.Drawing.Point(453, 269)
        Me.MenuBar.Name = "MenuBar"
        Me.MenuBar.Size = New System.Drawing.Size(126, 25)
        Me.MenuBar.Stretch = True
        Me.MenuBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.MenuBar.TabIndex = 112
        Me.MenuBar.TabStop = False
        Me.MenuBar.Text = "ContextMenuBar1"
        '
        'mnuKicho
        '
        Me.mnuKicho.AutoExpandOnClick = True
        Me.mnuKicho.Name = "mnuKicho"
        Me.mnuKicho.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnDurC, Me.btnSelect, Me.btnSelectC, Me.btnAllSelect, Me.btnAllC})
        Me.mnuKicho.Text = "DUR메뉴"
        '
        'btnDurC
        '
        Me.btnDurC.Name = "btnDurC"
        Me.btnDurC.Tag = "0"
        Me.btnDurC.Text = "점검취소"
        '
        'btnSelect
        '
        Me.btnSelect.BeginGroup = True
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Tag = "1"
        Me.btnSelect.Text = "선택"
        '
        'btnSelectC
        '
        Me.btnSelectC.Name = "btnSelectC"
        Me.btnSelectC.Tag = "2"
        Me.btnSelectC.Text = "선택취소"
        '
        'btnAllSelect
        '
        Me.btnAllSelect.BeginGroup = True
        Me.btnAllSelect.Name = "btnAllSelect"
        Me.btnAllSelect.Tag = "3"
        Me.btnAllSelect.Text = "전체선택"
        '
        'btnAllC
        '
        Me.btnAllC.Name = "btnAllC"
        Me.btnAllC.Tag = "4"
        Me.btnAllC.Text = "전체취소"
        '
        'chk전체
        '
        Me.chk전체.AutoSize = True
        Me.chk전체.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk전체.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chk전체.Checked = True
        Me.chk전체.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk전체.CheckValue = "Y"
        Me.chk전체.Location = New System.Drawing.Point(11, 17)
        Me.chk전체.Name = "chk전체"
        Me.chk전체.Size = New System.Drawing.Size(51, 18)
        Me.chk전체.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.chk전체.TabIndex = 1
        Me.chk전체.Text = "전체"
        '
        'chk입원
        '
        Me.chk입원.AutoSize = True
        Me.chk입원.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk입원.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chk입원.Location = New System.Drawing.Point(68, 16)
        Me.chk입원.Name = "chk입원"
        Me.chk입원.Size = New System.Drawing.Size(51, 18)
        Me.chk입원.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.chk입원.TabIndex = 2
        Me.chk입원.Text = "입원"
        '
        'chk외래
        '
        Me.chk외래.AutoSize = True
        Me.chk외래.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk외래.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chk외래.Location = New System.Drawing.Point(122, 17)
        Me.chk외래.Name = "chk외래"
        Me.chk외래.Size = New System.Drawing.Size(51, 18)
        Me.chk외래.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.chk외래.TabIndex = 3
        Me.chk외래.Text = "외래"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chk외래)
        Me.GroupBox2.Controls.Add(Me.chk입원)
        Me.GroupBox2.Controls.Add(Me.chk전체)
        Me.GroupBox2.Location = New System.Drawing.Point(377, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(179, 35)
        Me.GroupBox2.TabIndex = 226
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "외래/입원"
        '
        'frmHiraDURPhamacy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1032, 672)
        Me.Controls.Add(Me.MenuBar)
        Me.Controls.Add(Me.sprDURList)
        Me.Controls.Add(Me.pnlJogun)
        Me.Controls.Add(Me.PanelEx2)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHiraDURPhamacy"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "HIRA DUR 조제점검"
        Me.PanelEx2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlJogun.ResumeLayout(False)
        Me.pnlJogun.PerformLayout()
        Me.pnlSaup.ResumeLayout(False)
        Me.pnlSaup.PerformLayout()
        Me.pnlChart.ResumeLayout(False)
        Me.pnlChart.PerformLayout()
        CType(Me.sprDURList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprDURList_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MenuBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
