' Patient search from both screens and the reason manager opened from the DUR result dialog.
Public Class Dialogs
    Inherits TestBase

    <Fact> Public Sub FindsAPatientByNameFromBothScreens()
        ' The seek dialog is matched by its form name. Its only TextBoxX gets a partial name, and
        ' the search and confirm buttons then pick the patient that the asserts below expect on
        ' both screens.
        OnDialog("frmSeek", Sub(d)
                                All(Of DevComponents.DotNetBar.Controls.TextBoxX)(d).Single().Text = "감염"
                                Button(d, "조회").PerformClick()
                                Button(d, "확인").PerformClick()
                            End Sub)
        ' The engine call has to run first so that Open can find the list form. Raising OnClick on
        ' the chart box's first child control is what brings up the seek dialog handled above.
        Call New clsHiraDUREngine().HiraDURList(myCon, WSREC, WKSREC)
        Dim list = Open(Of frmHiraDURList)()
        Raise(list.txtChart.Controls(0), "OnClick", EventArgs.Empty)
        Assert.Equal({"00000003", "이감염"}, {list.txtChart.Text, list.lblSuname.Text})
        list.Close()
        Call New clsHiraDUREngine().PhamacyHiraDURSend2017(myCon, WSREC, WKSREC, HUsrR, APPPATH)
        Dim pharmacy = Open(Of frmHiraDURPhamacy)()
        ' On the pharmacy screen, a partial name followed by Enter has to resolve to the same
        ' chart and name.
        pharmacy.txtChart.Text = "이감"
        Enter(pharmacy.txtChart)
        Assert.Equal({"00000003", "이감염"}, {pharmacy.txtChart.Text, pharmacy.lblSuname.Text})
        Assert.Empty(Shown)
    End Sub

    <Fact> Public Sub ReasonManagerSavesDeletesListsAndOffersRecentReasons()
        ' Two reasons share level B and code T: one is dated today and one is dated 20000101. The
        ' combo must offer only the recent one, as checked against recent below.
        Exec("INSERT INTO durreasonlist (drl_dlauto, drl_auto, drl_ymd, drl_level, drl_reasoncd, drl_reason) VALUES (1, 1, '" & Ymd & "', 'B', 'T', '최근 사유'), (2, 1, '20000101', 'B', 'T', '오래된 사유')")
        ' The grid lists this br row as reason code 02. It is the row that Delete removes, so only
        ' the saved reason 5101 is left in the final cross join.
        Exec("INSERT INTO br (br_code, br_myung) VALUES ('5102', '지울 사유')")
        Dim recent As String() = Nothing, listed As String() = Nothing
        OnDialog(Of frmHiraDURReasonManage)(Sub(d)
                                                ' The combo is read before anything is changed, so
                                                ' recent records exactly what the dialog offered at
                                                ' first.
                                                recent = d.cmbReason.Items.Cast(Of Object)().Select(AddressOf d.cmbReason.GetItemText).ToArray()
                                                d.cmbReason.SelectedIndex = 0
                                                Raise(d.cmbReason, "OnClick", EventArgs.Empty)
                                                d.txtReasonCD.Text = "01"
                                                d.btnSave.PerformClick()
                                                Click(d.sprReason, 1, 0)
                                                Assert.Equal("02", d.txtReasonCD.Text)
                                                d.btnDel.PerformClick()
                                                listed = Cells(d.sprReason.Sheets(0), 0).Take(2).ToArray()
                                                d.btnExit.PerformClick()
                                            End Sub)
        ' The manager is opened from the reason dialog's button. Everything the handler captured
        ' is therefore checked only after that click returns.
        Dim reason As New frmHiraDurReason With {.Ymd = Ymd}
        reason.Show()
        reason.btnReasonManage.PerformClick()
        Assert.Empty(Shown)
        Assert.Equal({"최근 사유"}, recent)
        Assert.Equal({"01", "최근 사유"}, listed)
        ' A cross join of br and kt yields a single row only when each table holds one row. That
        ' row must show code 01 saved as 5101 with its text.
        Assert.Equal({"5101 최근 사유 2051"}, Rows("SELECT CONCAT(br_code, ' ', br_myung, ' ', kt_code) FROM br, kt").Cast(Of DataRow).Select(Function(r) r(0) & ""))
    End Sub
End Class
