' The pharmacy screen (frmHiraDURPhamacy) as the start opens it: list, send, cancel and pharmacist.
Public Class PharmacyScreen
    Inherits TestBase

    ''' <summary>An inpatient prescription checked and sent today (durlist and its medicine), not yet dispensed.</summary>
    Private Shared Sub Sent(chart As String, gyobu As Integer, medicine As String)
        ' The year's medicine table is created from durmedi when it is absent.
        Exec("CREATE TABLE IF NOT EXISTS durmedi" & Left(Ymd, 4) & " LIKE durmedi")
        ' Weibgu 1 makes this an inpatient record, shown as 입원. dl_pmchk is left unset, so the
        ' record counts as not yet dispensed.
        Exec("INSERT INTO durlist (dl_saup, dl_weibgu, dl_chart, dl_yuhyung, dl_jinchal, dl_ymd, dl_send, dl_gyobu, dl_admintype, dl_suname, dl_type, dl_docname, dl_meonheo, dl_medcount, dl_ilsu) " &
             "VALUES ('01','1','" & chart & "','04','01','" & Ymd & "','1'," & gyobu & ",'M','환자" & chart & "','01','김의사','12345',1,5)")
        Exec("INSERT INTO durmedi" & Left(Ymd, 4) & " (drm_dlauto, drm_auto, drm_chart, drm_ymd, drm_yscode, drm_ycode, drm_ysmyung, drm_yakgu, drm_htoyak, drm_haesu, drm_chongto) " &
             "VALUES (LAST_INSERT_ID(), 1, '" & chart & "', '" & Ymd & "', '" & medicine & "', '" & medicine & "', '약" & medicine & "', '1', 1, 3, 5)")
    End Sub

    ''' <summary>
    ''' The engine call must come before Open. List then fills the grid for the chosen state.
    ''' </summary>
    Private Shared Function Screen(Optional done As Boolean = False) As frmHiraDURPhamacy
        Call New clsHiraDUREngine().PhamacyHiraDURSend2017(myCon, WSREC, WKSREC, HUsrR, APPPATH)
        Dim f = Open(Of frmHiraDURPhamacy)()
        List(f, done)
        Return f
    End Function

    Private Shared Sub List(f As frmHiraDURPhamacy, done As Boolean)
        ' The two radio buttons select not-yet-dispensed or dispensed records. All ticked drops
        ' the chart filter.
        f.optProcess_Not.Checked = Not done
        f.optProcess_Done.Checked = done
        f.chkAll.Checked = True
        f.cmdSearch.PerformClick()
    End Sub

    ''' <summary>A right click on the row, then the context menu's item of that text.</summary>
    Private Shared Sub Menu(f As frmHiraDURPhamacy, row As Integer, item As String)
        ' The right click lands on column 2 of the row. Single fails unless exactly one menu item
        ' has the text.
        Click(f.sprDURList, row, 2, MouseButtons.Right)
        f.sprDURList.ContextMenuStrip.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = item).PerformClick()
    End Sub

    <Fact> Public Sub ListsByStateAndTicksByClickAndMenu()
        Sent("00000001", 50001, "600000001")
        Sent("00000003", 50002, "600000002")
        ' dl_pmchk '2' marks 50002 as dispensed, so only 50001 is in the first list.
        Exec("UPDATE durlist SET dl_pmchk = '2' WHERE dl_gyobu = 50002")
        ' A dispensed record whose medicines are all discontinued
        Exec("INSERT INTO durlist (dl_saup, dl_weibgu, dl_chart, dl_ymd, dl_send, dl_gyobu, dl_type, dl_pmchk) VALUES ('01','1','00000004','" & Ymd & "','1',50004,'01','2')")
        Dim f = Screen()
        Dim s = f.sprDURList.Sheets(0)
        Assert.Equal(1, s.RowCount)
        ' Column 8 joins the date and the gyobu as Ymd-50001. Column 12 shows the medicine code.
        Assert.Equal({"00000001", "환자00000001", "입원", Ymd & "-50001", "600000001"}, {s.Cells(0, 2).Text, s.Cells(0, 4).Text, s.Cells(0, 6).Text, s.Cells(0, 8).Text, s.Cells(0, 12).Text})
        Click(f.sprDURList, 0, 1)
        Assert.True(CBool(s.Cells(0, 1).Value))
        Menu(f, 0, "선택취소")
        Assert.False(CBool(s.Cells(0, 1).Value))
        Menu(f, 0, "선택")
        Assert.True(CBool(s.Cells(0, 1).Value))
        List(f, True)
        ' Dispensed rows show an image in column 1 instead of a tick box. The record without
        ' medicines lists an empty column 12.
        Assert.Equal({"00000003", "ImageCellType"}, {s.Cells(0, 2).Text, s.Cells(0, 1).CellType.ToString()})
        Assert.Equal({"00000004", ""}, {s.Cells(1, 2).Text, s.Cells(1, 12).Text})
        ' Every record here is an inpatient one, so the 외래 filter leaves the list empty.
        f.chk외래.Checked = True
        List(f, True)
        Assert.Equal(0, s.RowCount)
    End Sub

    <Theory, InlineData(""), InlineData("Y")>
    Public Sub SendsTheDispensingCheckOfTickedRows(setup178 As String)
        Licence()
        ' Setup 178 is either empty or Y. Startup rereads the setup, and APPPATH is set to Bin
        ' again afterwards.
        Exec("INSERT INTO setup VALUES ('00','178','" & setup178 & "')")
        modMain.Startup()
        APPPATH = Bin
        Sent("00000001", 50001, "600000001")
        Sent("00000002", 50002, "900000051") ' codeine for a child of five: an age limit (level B)
        ' The child's earlier dispensing reason for it, which the check takes up again
        Exec("INSERT INTO durmedi" & Left(Ymd, 4) & " (drm_chart, drm_ymd, drm_yscode, drm_type, drm_level, drm_preasoncd, drm_preason) " &
             "VALUES ('00000002', '" & Format(Today.AddDays(-1), "yyyyMMdd") & "', '900000051', '1', 'B', 'T', '보호자 동의')")
        Dim f = Screen()
        ' Only row 1 (gyobu 50002) is ticked, so 50001 keeps dl_pmchk 0.
        Click(f.sprDURList, 1, 1)
        f.cmbEmployee.SelectedValue = "00"
        f.cmdDurSend.PerformClick()
        Assert.Empty(Shown)
        Dim r = Rows("SELECT dl_pmchk, dl_pmno, dl_pmname, dl_pmymd FROM durlist ORDER BY dl_gyobu")
        Assert.Equal({"0", "2"}, {r(0)(0), r(1)(0)})
        Assert.Equal({"01", "김의사", Ymd}, {r(1)(1), r(1)(2), r(1)(3)})
        Dim held = Store("RX").Single()
        ' Dispensing checks go out with AdminType P and the prescription's grant number.
        Assert.Contains(vbTab & "AdminType=P" & vbTab, held)
        Assert.Contains(vbTab & "MprscGrantNo=" & Ymd & "50002" & vbTab, held)
        ' The sent row leaves the not-dispensed list.
        Assert.Equal(1, f.sprDURList.Sheets(0).RowCount)
        If setup178 = "" Then Assert.Contains("보호자 동의", Store("RS").Single())
    End Sub

    <Fact> Public Sub CancelsOneRowAndABlockWithAReason()
        Licence()
        Sent("00000001", 50001, "600000001")
        Sent("00000003", 50002, "600000002")
        Sent("00000001", 50003, "600000003")
        Dim f = Screen()
        ' Row 0 is ticked before the pharmacist is chosen. All three rows then go in one send,
        ' giving three RX records.
        Menu(f, 0, "선택")
        f.cmbEmployee.SelectedValue = "00"
        Menu(f, 1, "선택")
        Menu(f, 2, "선택")
        f.cmdDurSend.PerformClick()
        Assert.Equal(3, Store("RX").Length)
        OnDialog(Of frmHiraDurCancelReason)(Sub(d)
                                                ' Reason index 0 is stored as pharmacy cancel reason
                                                ' M1.
                                                d.cmbReasonCD.SelectedIndex = 0
                                                d.cmdSend.PerformClick()
                                            End Sub)
        List(f, True)
        Menu(f, 0, "점검취소")
        Assert.Equal(2, f.sprDURList.Sheets(0).RowCount)
        ' DoEvents lets the grid settle before its DataGridView rows are selected, so that both
        ' can be cancelled with a single menu click.
        Application.DoEvents()
        Dim grid = f.sprDURList.Controls.OfType(Of DataGridView)().Single()
        grid.Rows(0).Selected = True
        grid.Rows(1).Selected = True
        Menu(f, 0, "점검취소")
        Assert.Equal(0, f.sprDURList.Sheets(0).RowCount)
        ' All three records are back at dl_pmchk 0, with reason M1 and a cancel date, and RX is
        ' empty.
        Assert.Equal(3, Rows("SELECT * FROM durlist WHERE dl_pmchk = '0' AND dl_pmreasoncd = 'M1' AND dl_cadate <> ''").Count)
        Assert.Empty(Store("RX"))
        Assert.Empty(Shown)
    End Sub

    <Fact> Public Sub RegistersAPharmacistAndPicksHimForTheSend()
        Licence()
        Sent("00000001", 50001, "600000001")
        Dim f = Screen()
        OnDialog("frmEmployee", Sub(d)
                                    Dim boxes = All(Of DevComponents.DotNetBar.Controls.TextBoxX)(d)
                                    ' The second and third TextBoxX take the name and licence
                                    ' number. Saving stores them as employee code 02.
                                    boxes(1).Text = "정약사"
                                    boxes(2).Text = "77777"
                                    Button(d, "저장").PerformClick()
                                    Button(d, "닫기").PerformClick()
                                End Sub)
        f.cmdEmployee.PerformClick()
        Assert.Equal("정약사", Value("SELECT emp_name FROM employee WHERE emp_code = '02' AND emp_meonheo = '77777'"))
        ' The end date is set to today. With the picker holding a time of day as well, the
        ' pharmacist still has to be offered after the dropdown reloads.
        Exec("UPDATE employee SET emp_eymd = '" & Ymd & "' WHERE emp_code = '02'") ' registered until today
        f.dtpPmymd.Value = Now ' the picker's own value, with the time of day
        Raise(f.cmbEmployee, "OnDropDown", EventArgs.Empty)
        f.cmbEmployee.SelectedValue = "02"
        Menu(f, 0, "선택")
        f.cmdDurSend.PerformClick()
        Dim r = Rows("SELECT dl_pmchk, dl_pmno, dl_pmname, dl_pmmeonheo FROM durlist")(0)
        Assert.Equal({"2", "02", "정약사", "77777"}, {r(0), r(1), r(2), r(3)})
        ' The RX record carries the chosen pharmacist's name.
        Assert.Contains(vbTab & "MakerName=정약사" & vbTab, Store("RX").Single())
    End Sub
End Class
