' Declares the designer half of a DotNetBar OfficeForm: search panels, date pickers, check boxes,
' buttons, a Spread grid with its sheet and a context menu bar. Every control field is declared
' WithEvents, so handlers can attach to it with Handles clauses. The constructor builds the
' controls, and Dispose releases the component container before the base form cleans itself up.
Imports System.Windows.Forms
Imports pelnodexVarsetup
Imports DevComponents.DotNetBar
Imports MySql.Data.MySqlClient
Imports pelnodexModCommon.ComCombo

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHiraDURPhamacy
    Inherits DevComponents.DotNetBar.OfficeForm

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PanelEx2 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents cmdCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdExit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdEmployee As DevComponents.DotNetBar.ButtonX
    Friend WithEvents pnlJogun As System.Windows.Forms.Panel
    Friend WithEvents chkAll As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents dtpEymd As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlSaup As System.Windows.Forms.Panel
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents dtpSymd As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlChart As System.Windows.Forms.Panel
    Friend WithEvents lblSuname As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtChart As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optProcess_Done As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents optProcess_Not As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmdDurSend As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdSearch As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents dtpPmymd As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    ''' <summary>
    ''' The Spread control and its sheet are held as separate fields; rows and cells are reached
    ''' through the SheetView, not the FpSpread itself.
    ''' </summary>
    Friend WithEvents sprDURList As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprDURList_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents chkNotCode As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' The ButtonItem fields that follow are the entries shown by this context menu bar.
    ''' </summary>
    Friend WithEvents MenuBar As ContextMenuBar
    Friend WithEvents mnuKicho As ButtonItem
    Friend WithEvents btnDurC As ButtonItem
    Friend WithEvents btnSelect As ButtonItem
    Friend WithEvents btnSelectC As ButtonItem
    Friend WithEvents btnAllSelect As ButtonItem
    Friend WithEvents btnAllC As ButtonItem
    Friend WithEvents cmbSaup As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents chk외래 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk입원 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk전체 As DevComponents.DotNetBar.Controls.CheckBoxX

    '/// <summary>취소버튼이 클릭되었을 경우</summary>
    Private CancelClick As System.Boolean

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field stays Nothing
    ''' until it has created and wired the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' A disposing value of False means the call came from finalization, where managed
            ' objects must not be touched. The container can be Nothing if no component needed it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
