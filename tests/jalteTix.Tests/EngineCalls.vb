' The DUR engine calls as the start (modMain) makes them.
Public Class EngineCalls
    Inherits TestBase

    ''' <summary>
    ''' These are colon-separated medicine lines whose fourth field is the dose, as the line without
    ''' one shows. Simva with Itra gives a level B result, the combination that medinfo lists. Amoxi
    ''' alone is sent without any reason dialog handler.
    ''' </summary>
    Protected Const Simva = "900000011:심바스타틴정20mg:S00000001:1:1:7"
    Protected Const Itra = "900000021:이트라코나졸캡슐100mg:S00000002:1:1:7"
    Protected Const Amoxi = "900000091:아목시실린캡슐500mg:S00000009:1:3:5"

    ''' <summary>Gives every level B result of the DUR result dialog a typed reason, then sends.</summary>
    Protected Sub GiveReasons(d As frmHiraDurReason)
        ' Column 12 holds the level letter, and only rows marked B get a reason. The click in
        ' column 0 selects the row so that the typed reason and Add apply to it.
        Dim s = d.sprDurResult.Sheets(0)
        For r = 0 To s.RowCount - 1
            If s.Cells(r, 12).Text = "B" Then
                Click(d.sprDurResult, r, 0)
                d.cmbReason.Text = "주치의 판단"
                d.btnAdd.PerformClick()
            End If
        Next
        ' Send is pressed once, after the loop, so every level B row already carries its reason.
        d.btnSend.PerformClick()
    End Sub

    ''' <summary>
    ''' The four job names must all produce the same durlist row and reason row. Only the asserts
    ''' guarded by the job name differ.
    ''' </summary>
    <Theory, InlineData("send"), InlineData("send:2017"), InlineData("send:2"), InlineData("send:2017cls")>
    Public Sub ChecksAndSendsAPrescription(job As String)
        Licence()
        OnDialog(Of frmHiraDurReason)(AddressOf GiveReasons)
        ' Run takes the job, the chart, the date, two codes and then the medicine lines. It
        ' answers with the job name and the outcome.
        Assert.Equal("send: True", Run(job, "00000001", Ymd, "01", "02", Simva, Itra))
        Dim dl = Rows("SELECT dl_auto, dl_gyobu, dl_medcount, dl_admintype FROM durlist WHERE dl_chart = '00000001' AND dl_ymd = '" & Ymd & "'").Cast(Of DataRow).Single()
        ' Gyobu 50001 is the day's first number on an empty table, as MaxGyobuSeek shows. Medcount
        ' is 2 for the two medicines.
        Assert.Equal({"50001", "2", "M"}, {dl(1) & "", dl(2) & "", dl(3) & ""})
        Dim drl = Rows("SELECT drl_type, drl_level, drl_examtype, drl_ycode, drl_reason FROM durreasonlist WHERE drl_dlauto = " & dl(0)).Cast(Of DataRow).Single()
        ' There is one reason row, on the Itra line: type 0 (combination contraindication), level
        ' B, exam type L.
        Assert.Equal({"0", "B", "L", "900000021"}, {drl(0), drl(1), drl(2), drl(3)})
        If job <> "send:2017cls" Then Assert.Equal("주치의 판단", drl(4))
        ' Medicine rows go to a table per year, named by the first four characters of Ymd.
        If job <> "send:2" Then Assert.Equal(2, Rows("SELECT * FROM durmedi" & Left(Ymd, 4) & " WHERE drm_dlauto = " & dl(0)).Count)
        Assert.Empty(Shown)
    End Sub

    <Fact> Public Sub ReasonDialogSendsReasonsAndExcludesAnInfoMedicine()
        Licence()
        OnDialog(Of frmHiraDurReason)(Sub(d)
                                          Dim s = d.sprDurResult.Sheets(0)
                                          ' Exactly one row is level A. It is clicked in column 1
                                          ' before the level B rows get their reasons.
                                          Dim info = Enumerable.Range(0, s.RowCount).Single(Function(r) s.Cells(r, 12).Text = "A")
                                          Click(d.sprDurResult, info, 1)
                                          GiveReasons(d)
                                      End Sub)
        ' The two acetaminophen lines share ingredient S00000008, which adds a therapy duplication
        ' result to the combination result.
        Assert.Equal("send: True", Run("send", "00000001", Ymd, "01", "02", Simva, Itra,
                                       "900000081:아세트아미노펜정500mg:S00000008:1:3:3", "900000082:아세트아미노펜서방정650mg:S00000008:1:3:3"))
        ' The EX record carries the admin code and the medicine that was clicked in column 1.
        Assert.Equal({"EX" & vbTab & "12345678" & vbTab & "900000082"}, Store("EX"))
        Assert.Contains("주치의 판단", Store("RS").Single())
        ' Both results are stored in order: type 0 (combination) and type 20 (therapy
        ' duplication).
        Assert.Equal({"0", "20"}, Rows("SELECT drl_type FROM durreasonlist ORDER BY drl_auto").Cast(Of DataRow).Select(Function(r) r(0) & ""))
    End Sub

    <Fact> Public Sub CancelsThePatientsChecksOverAPeriod()
        Licence()
        ' Each plain send leaves one RX record, and the cancel has to remove it.
        Run("send", "00000001", Ymd, "01", "02", Amoxi)
        Assert.Single(Store("RX"))
        OnDialog(Of frmHiraDurCancelReason)(Sub(d)
                                                ' Reason index 5 is stored as cancel reason M8. The
                                                ' check is then marked discontinued with dl_dc 1.
                                                d.cmbReasonCD.SelectedIndex = 5
                                                d.cmdSend.PerformClick()
                                            End Sub)
        ' The cancel covers Ymd to Ymd, so the period holds exactly today's check.
        Assert.Equal("cancel: True", Run("cancel", "00000001", Ymd, Ymd))
        Assert.Equal("1 M8", Value("SELECT CONCAT(dl_dc, ' ', dl_dreasoncd) FROM durlist"))
        Assert.Empty(Store("RX"))
    End Sub

    <Fact> Public Sub ResendsUnsentRecords()
        Licence()
        ' A line without a dose, which the client does not take, before two medicines of one ingredient
        Assert.Equal("send: True", Run("send", "00000001", Ymd, "01", "01", "900000091:아목시실린캡슐500mg:S00000009:0:3:5",
                                       "900000081:아세트아미노펜정500mg:S00000008:1:3:3", "900000082:아세트아미노펜서방정650mg:S00000008:1:3:3", "weibgu=1", "repeat=1"))
        Assert.Equal("0", Value("SELECT dl_send FROM durlist"))
        Assert.Empty(Store("RX"))
        Assert.Equal("resend: True", Run("resend"))
        Assert.Equal("1", Value("SELECT dl_send FROM durlist"))
        ' The resent record carries the grant number, which is Ymd followed by gyobu 50001.
        Assert.Contains(vbTab & "MprscGrantNo=" & Ymd & "50001" & vbTab, Store("RX").Single())
        ' The reason belongs to the second medicine of the shared ingredient.
        Assert.Equal("900000082", Value("SELECT drl_yscode FROM durreasonlist"))
    End Sub

    <Fact> Public Sub ReportsANewbornsBirth()
        Licence()
        OnDialog(Of frmHiraDURBirthInfo)(Sub(d)
                                             ' The time typed and the two picks at index 1 come
                                             ' back as 143025, 2 and 2 in the BI record. wj_etc23
                                             ' joins them into 14302522, the value that
                                             ' BiRecordSetting later treats as already reported.
                                             d.txtBirthTime.Text = "143025"
                                             d.cmbGubun.SelectedIndex = 1
                                             d.cmbSeq.SelectedIndex = 1
                                             d.cmdSave.PerformClick()
                                         End Sub)
        Assert.Equal("birth: True", Run("birth", "00000004", Ymd, "01"))
        ' The expected date is three days back.
        Assert.StartsWith(String.Join(vbTab, "BI", "12345678", "12345", "최엄마", "19900101", Format(Today.AddDays(-3), "yyyyMMdd"), "143025", "2", "2", "2"), Store("BI").Single())
        Assert.Equal("14302522", Value("SELECT wj_etc23 FROM wj WHERE wj_chart = '00000004'"))
        Assert.Equal("DUR출생신고", Value("SELECT wjl_memo FROM wjlog WHERE wjl_chart = '00000004'"))
        Assert.Equal({"신생아 출생신고가 완료되었습니다.!!"}, Shown)
    End Sub

    <Fact> Public Sub ChecksAParticularDiseasePatient()
        Licence()
        Dim listed = ""
        OnDialog(Of frmHiraDurReason)(Sub(d)
                                          Dim s = d.sprDurResult.Sheets(0)
                                          ' The first result row shows type 30 in column 13 and
                                          ' level A in column 4... more precisely: column 13 holds
                                          ' type 30, column 12 holds level A, and column 4 holds
                                          ' an RTF message that is turned into plain text. Send is
                                          ' disabled for this result.
                                          listed = s.Cells(0, 13).Text & " " & s.Cells(0, 12).Text & " " & New RichTextBox With {.Rtf = CStr(s.Cells(0, 4).Value)}.Text & " " & d.btnSend.Enabled
                                          d.btnCancel.PerformClick()
                                      End Sub)
        Assert.Equal("patient: True", Run("patient", "00000003", Ymd))
        Assert.Equal("30 A [이감염] 특정질환(감염병) 관리대상자입니다. 격리 및 신고 대상 여부를 확인하세요. False", listed)
        ' A patient who is not flagged gets False and exactly one message.
        Assert.Equal("patient: False", Run("patient", "00000001", Ymd))
        Assert.Equal({"감염병 관련 대상자가 아닙니다.!!"}, Shown)
    End Sub

    <Fact> Public Sub ShowsMedicineInformation()
        ' No Licence call is made here; medicine information must work without it.
        Assert.Equal("medinfo: True", Run("medinfo", "900000011"))
        Dim info = Shown.Single()
        Assert.Contains("약품명 : 심바스타틴정20mg", info)
        Assert.Contains("병용금기(B) : 이트라코나졸", info)
    End Sub

    <Fact> Public Sub SyncReloadsTheClientsMasterData()
        Dim rules = Path.Combine(Bin, "HiraDurRules.txt"), kept = File.ReadAllText(rules)
        Try
            ' The first query makes the client load its rules before the file changes. The
            ' appended medicine then stays unknown (False) until sync reloads it.
            Run("medinfo", "900000011")
            File.AppendAllText(rules, vbLf & "MEDI|900000099|S00000099|테스트성분|테스트정10mg" & vbLf)
            Assert.StartsWith("medinfo: False", Run("medinfo", "900000099"))
            Assert.Equal("sync: True", Run("sync"))
            Assert.Equal("medinfo: True", Run("medinfo", "900000099"))
            Assert.Contains("약품명 : 테스트정10mg", Shown.Last())
        Finally
            ' The Finally block restores the file and syncs again, so later tests see the original
            ' rules.
            File.WriteAllText(rules, kept)
            Run("sync")
        End Try
    End Sub

    <Fact> Public Sub UpdatesTheMasterTablesFromTheClientsDatabase()
        ' The space in the folder name makes the update step handle a quoted path.
        Dim dur = Path.Combine(Path.GetTempPath(), "jaltetix dur-" & Guid.NewGuid().ToString("N")) ' a folder name with a space
        Directory.CreateDirectory(dur)
        File.Copy(Path.Combine(Bin, "sqlite3.exe"), Path.Combine(dur, "sqlite3.exe"))
        ' Only the path with the space is quoted. Both files are made executable so they can be
        ' started through PATH.
        Shell("chmod +x """ & Path.Combine(dur, "sqlite3.exe") & """ " & Path.Combine(Bin, "cmd.exe"))
        ' A client database is built with the eight other tables empty. tbjbd46 holds one
        ' six-column row, of which the first five values are expected in the master table.
        Shell("sqlite3 """ & Path.Combine(dur, "m.db") & """ ""CREATE TABLE tbjbd43 (a); CREATE TABLE tbjbd44 (a); CREATE TABLE tbjbd47 (a); CREATE TABLE tbjbd48 (a); CREATE TABLE tbjbd52 (a); CREATE TABLE tbjbd55 (a); CREATE TABLE tbjbd56 (a); CREATE TABLE tbjbd63 (a); CREATE TABLE tbjbd46 (a,b,c,d,e,f); INSERT INTO tbjbd46 VALUES ('S00000001','S00000002','900000011','20200101','99991231','x');""")
        ' Bin goes first on PATH, so its cmd.exe and sqlite3 are found ahead of any others.
        Environment.SetEnvironmentVariable("PATH", Bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Exec("INSERT INTO tbjbd46 (dur_cd_a) VALUES ('old')")
        Assert.Equal("update: True", Run("update", dur))
        Assert.Equal("S00000001 S00000002 900000011 20200101 99991231", Value("SELECT CONCAT_WS(' ', dur_cd_a, dur_cd_b, medc_cd, adpt_fr_dt, adpt_to_dt) FROM tbjbd46"))
        Directory.Delete(dur, True)
    End Sub

    Private Shared Sub Shell(line As String)
        ' The whole line is wrapped in single quotes. Each embedded quote becomes '\'' (close,
        ' escaped quote, reopen), so quotes inside the line reach sh intact. The exit code is not
        ' checked.
        Using p = Process.Start(New ProcessStartInfo("/bin/sh", "-c '" & line.Replace("'", "'\''") & "'") With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
    End Sub

    <Fact> Public Sub PrescriptionReasonDialogGivesTheTypedReason()
        OnDialog(Of frmHiraDUREngine)(Sub(d)
                                          d.txtReason.Text = "  환자 요청  "
                                          d.cmdOk.PerformClick()
                                      End Sub)
        ' The typed reason comes back trimmed of its surrounding spaces.
        Assert.Equal("reason: 환자 요청", Run("reason"))
    End Sub
End Class
