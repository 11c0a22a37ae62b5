' The DUR history screen (frmHiraDURList) as the start opens it: search, print, workbook and its refusals.
Public Class ListScreen
    Inherits TestBase

    ''' <summary>A sent check with one reason (DUR2 tab) and a first-DUR reason (DUR1 tab) for patient 00000001 today.</summary>
    Private Function OpenWithRows() As frmHiraDURList
        ' This is an outpatient check (weibgu 2), already sent, with dl_etc1 '1'.
        Exec("INSERT INTO durlist (dl_saup, dl_weibgu, dl_chart, dl_yuhyung, dl_jinchal, dl_ymd, dl_send, dl_suname, dl_jumin, dl_type, dl_ilsu, dl_medcount, dl_etc1) " &
             "VALUES ('01','2','00000001','04','01','" & Ymd & "','1','김성인','','02',3,2,'1')")
        ' LAST_INSERT_ID ties the reason to the durlist row just inserted. This works only because
        ' no other insert comes in between.
        Exec("INSERT INTO durreasonlist (drl_dlauto, drl_auto, drl_chart, drl_ymd, drl_type, drl_examtype, drl_level, drl_message, drl_reason, drl_yscode, drl_ysmyung) " &
             "VALUES (LAST_INSERT_ID(), 1, '00000001', '" & Ymd & "', '0', 'L', 'B', '병용금기 메시지', '주치의 판단', '900000021', '이트라코나졸캡슐100mg')")
        ' There are two first-step rows. The second belongs to patient 00000003 and has empty
        ' texts, which the DUR1 tab must still list.
        Exec("INSERT INTO durreason (durr_saup, durr_weibgu, durr_chart, durr_yuhyung, durr_jinchal, durr_ymd, durr_ycode, durr_type, durr_suname, durr_reason, durr_message, durr_yname, durr_end) " &
             "VALUES ('01','2','00000001','04','01','" & Ymd & "','900000021','0','김성인','1차 사유','1차 메시지','이트라코나졸캡슐100mg','2'), " &
             "('01','2','00000003','04','01','" & Ymd & "','900000061','6','이감염','','','','')")
        ' The engine call must precede Open, as on every screen opened from the start.
        Call New clsHiraDUREngine().HiraDURList(myCon, WSREC, WKSREC)
        Return Open(Of frmHiraDURList)()
    End Function

    ''' <summary>The one patient listed on the DUR2 tab (a list of one row is printed and saved too).</summary>
    Private Function Listed() As frmHiraDURList
        Dim f = OpenWithRows()
        ' With All ticked, the search needs no chart number.
        f.chkAll.Checked = True
        f.cmdSearch.PerformClick()
        Assert.Equal(1, f.sprDURList.Sheets(0).RowCount)
        Return f
    End Function

    <Fact> Public Sub ListsBothTabsByChartAndForAll()
        Dim f = OpenWithRows()
        ' Each existing reason is copied as auto 2, type 6, so the DUR2 tab shows a second row for
        ' the same check.
        Exec("INSERT INTO durreasonlist (drl_dlauto, drl_auto, drl_chart, drl_ymd, drl_type, drl_examtype, drl_level, drl_message, drl_reason) " &
             "SELECT drl_dlauto, 2, drl_chart, drl_ymd, '6', 'L', 'B', '임부금기 메시지', '임신 아님' FROM durreasonlist")
        f.txtChart.Text = "1"
        ' Enter pads the chart "1" to "00000001" and fills in the name.
        Enter(f.txtChart)
        Assert.Equal("00000001", f.txtChart.Text)
        Assert.Equal("김성인", f.lblSuname.Text)
        f.cmdSearch.PerformClick()
        Dim dur2 = Cells(f.sprDURList.Sheets(0), 0)
        Assert.Equal({"00000001", "김성인", "처방전내 병용금기", "처방전내", "병용금기 메시지", "사유전송", "주치의 판단", "900000021"},
                     {dur2(1), dur2(3), dur2(12), dur2(13), dur2(14), dur2(15), dur2(16), dur2(18)})
        Assert.Equal("외래원외처방", dur2(7))
        Dim second = Cells(f.sprDURList.Sheets(0), 1)
        Assert.Equal({"처방전내 임부금기", "임부금기 메시지", "임신 아님"}, {second(12), second(14), second(16)})
        ' Tab index 1 is DUR1, and its results land on sheet 1 rather than sheet 0.
        f.TabDur.SelectedTabIndex = 1
        f.chkAll.Checked = True
        f.cmdSearch.PerformClick()
        Dim dur1 = Cells(f.sprDURList.Sheets(1), 0)
        Assert.Equal({"00000001", "김성인", "병용", "1차 사유", "1차 메시지", "이트라코나졸캡슐100mg"}, {dur1(1), dur1(3), dur1(6), dur1(9), dur1(10), dur1(11)})
        Assert.Equal("00000003", f.sprDURList.Sheets(1).Cells(1, 1).Text)
        Assert.Empty(Shown)
    End Sub

    <Fact> Public Sub PrintsToThePdfPrinterAndOpensPrinterSetup()
        Dim f = Listed()
        Dim printer = ""
        OnDialog("DialogForm", Sub(d)
                                   ' The printer setup dialog is matched by form name. Its first
                                   ' combo must show the PDF printer.
                                   printer = All(Of ComboBox)(d).First().Text
                                   Button(d, "OK").PerformClick()
                               End Sub)
        f.cmdPrinter.PerformClick()
        Assert.Equal("PDF", printer)
        Dim pdfDir = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Dim since = Date.Now.AddSeconds(-1)
        f.cmdPrint.PerformClick()
        Dim pdf As FileInfo = Nothing
        ' The test polls up to 120 times at 250 ms, about 30 s. It takes only a non-empty PDF
        ' written from one second before the click onwards.
        For i = 1 To 120
            pdf = If(Directory.Exists(pdfDir), New DirectoryInfo(pdfDir).GetFiles("*.pdf").Where(Function(x) x.LastWriteTime >= since AndAlso x.Length > 0).FirstOrDefault(), Nothing)
            If pdf IsNot Nothing Then Exit For
            Threading.Thread.Sleep(250)
        Next
        Assert.NotNull(pdf)
        ' The extra wait gives the file time to be completed before its header is read.
        Threading.Thread.Sleep(500)
        Assert.StartsWith("%PDF", File.ReadAllText(pdf.FullName).Substring(0, 4))
    End Sub

    <Fact> Public Sub SavesTheListAsAWorkbook()
        Dim f = Listed()
        Dim target = Path.Combine(Path.GetTempPath(), "jaltetix-" & Guid.NewGuid().ToString("N") & ".xls")
        OnDialog("DialogForm", Sub(d)
                                   ' The combo holding the default file name is replaced with a
                                   ' unique temporary path.
                                   All(Of ComboBox)(d).First(Function(c) c.Text = "DUR리스트.xls").Text = target
                                   Button(d, "Save").PerformClick()
                               End Sub)
        f.cmdExcel.PerformClick()
        Assert.Empty(Shown)
        Using fs = File.OpenRead(target)
            Dim sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheetAt(0)
            ' The ?. operators skip missing rows and cells, so blank lines in the sheet do not
            ' throw.
            Dim charts = Enumerable.Range(0, sheet.LastRowNum + 1).Select(Function(r) sheet.GetRow(r)?.GetCell(1)?.StringCellValue).ToList()
            Assert.Contains("00000001", charts)
        End Using
        File.Delete(target)
    End Sub
End Class
