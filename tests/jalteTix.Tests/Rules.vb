' The rules and error paths the screens and engine calls rest on.

Public Class Rules
    Inherits TestBase

    ''' <summary>The DUR result dialog (shown, not modal) over a real check of two medicines, its one result of the given Type.</summary>
    Private Shared Function ReasonDialog(type As String) As frmHiraDurReason
        ' The client, prescription and result set are created by their registered names. A real
        ' two-medicine check yields the combination result.
        Dim client As IHIRAClient = CreateObject("HiraDur.Client"), pres As IHIRAPrescription = CreateObject("HiraDur.Prescription"), rs As IHIRAResultSet = CreateObject("HiraDur.ResultSet")
        client.AdminCode = "12345678"
        pres.AdminType = "M" : pres.PrscYN = "N" : pres.JuminNo = "8505051234567" : pres.MprscIssueAdmin = "12345678" : pres.MprscGrantNo = Ymd & "50001" : pres.PrscPresDt = Ymd
        pres.AddMedicine(PrscType.Type1, "900000011", "", "", "", 1, 1, 7, "", "", "")
        pres.AddMedicine(PrscType.Type1, "900000021", "", "", "", 1, 1, 7, "", "", "")
        Assert.Equal(0, client.CheckOnlyFirstStep(pres, rs))
        ' durRlt2 starts with the single slot 0. rltArrayAdd puts the result at index 1, whose
        ' Type is then overwritten so that each reason rule can be driven.
        ReDim durRlt2(0)
        rs.RewindResult()
        rs.NextResult()
        rltArrayAdd(rs, durRlt2, "", "", "")
        durRlt2(1).Type = type
        Dim f As New frmHiraDurReason With {.durClient = client, .durPres = pres, .durRltSet = rs}
        ' The grid is filled from durRlt2, and the form is shown without being modal.
        f.durResultList()
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' The columns are: type; claim code index (-1 leaves it unset); claim text; expected columns
    ''' 9, 10 and 11; and the refusal message, if any. For example, type 5 with index 3 and no text
    ''' is refused and stores nothing. The same index with text stores E/배수처방. Type 6 stores
    ''' Y/medicine/reason with MT024, and type 8 stores nothing without a message.
    ''' </summary>
    <Theory>
    <InlineData("1", -1, "", "", "사유", "JT011", "")>
    <InlineData("5", 3, "배수처방", "E", "E/배수처방", "JT010", "")>
    <InlineData("5", 3, "", "", "", "", "청구예외사유내용을 입력하세요.!!")>
    <InlineData("5", 0, "", "A", "A", "JT010", "")>
    <InlineData("6", -1, "", "", "Y/900000021/사유", "MT024", "")>
    <InlineData("8", -1, "", "", "", "", "")>
    Public Sub ReasonRulesByType(type As String, claimCode As Integer, claimText As String, code As String, text As String, special As String, refusal As String)
        Dim f = ReasonDialog(type)
        Click(f.sprDurResult, 0, 0)
        ' The reason combo is disabled for some types, so text is typed only when it is enabled.
        If f.cmbReason.Enabled Then f.cmbReason.Text = "사유"
        If claimCode >= 0 Then f.cmbCReasonCD.SelectedIndex = claimCode
        If claimText <> "" Then f.txtCReason.Text = claimText
        f.btnAdd.PerformClick()
        Dim row = Cells(f.sprDurResult.Sheets(0), 0)
        Assert.Equal({code, text, special}, {row(9), row(10), row(11)})
        Assert.Equal(If(refusal = "", {}, {refusal}), Shown.ToArray())
    End Sub

    <Fact> Public Sub ReasonCodesOfAnInpatientDefaultToT()
        ' The trailing space is part of the value under test. dlR is shared, so it is reset right
        ' after the click.
        dlR.Weibgu = "1 "
        Dim f = ReasonDialog("7")
        Click(f.sprDurResult, 0, 0)
        dlR.Weibgu = ""
        Assert.StartsWith("T ", f.cmbReasonCD.Text)
    End Sub

    <Fact> Public Sub NamesWithAnApostropheAreSavedAsWritten()
        Licence()
        ' The doubled quotes in SQL store a single apostrophe. Send, resend and send again must
        ' each keep it.
        Exec("UPDATE wj SET wj_suname = 'O''Brien' WHERE wj_chart = '00000001'")
        Exec("UPDATE doctor SET doctor_myung = 'D''Souza'")
        Dim wort = "900000091:St. John's Wort:S00000009:1:3:5"
        Assert.Equal("send: True", Run("send", "00000001", Ymd, "01", "01", wort, "weibgu=1", "repeat=1"))
        Assert.Equal("resend: True", Run("resend"))
        Assert.Equal("send: True", Run("send", "00000001", Ymd, "01", "01", wort, "weibgu=1"))
        Assert.Equal("O'Brien D'Souza 1", Value("SELECT CONCAT_WS(' ', dl_suname, dl_docname, dl_send) FROM durlist"))
        Assert.Equal("St. John's Wort", Value("SELECT drm_ysmyung FROM durmedi" & Left(Ymd, 4)))
    End Sub

    <Fact> Public Sub LevelCIsRefused()
        Licence()
        ' A level C result stops the send before anything is stored.
        Assert.Equal("send: False", Run("send", "00000001", Ymd, "01", "02", "900000031:케토롤락정:S00000003:1:3:3", "900000041:아스피린정500mg:S00000004:1:3:3"))
        Assert.Contains("[900000041]는 절대금기 의약품입니다.!!", Shown.Single())
        Assert.Empty(Store("RX"))
        Assert.Empty(Rows("SELECT * FROM durreasonlist"))
    End Sub

    <Fact> Public Sub AlreadyCheckedNumberIsResentAsAModification()
        Licence()
        Dim amoxi = "900000091:아목시실린캡슐500mg:S00000009:1:3:5"
        Run("send", "00000001", Ymd, "01", "02", amoxi)
        Assert.Equal("N", Value("SELECT dl_prscyn FROM durlist"))
        ' After the local record is deleted, the same gyobu 50001 is issued again. The check is
        ' then sent as a modification (M) and RX still holds one record.
        Exec("DELETE FROM durlist")
        Assert.Equal("send: True", Run("send", "00000001", Ymd, "01", "02", amoxi))
        Assert.Equal("M 50001", Value("SELECT CONCAT(dl_prscyn, ' ', dl_gyobu) FROM durlist"))
        Assert.Single(Store("RX"))
    End Sub

    <Fact> Public Sub CancelIsRefusedWhileDispensingIsDone()
        ' A dispensed record (dl_pmchk '2') blocks the cancel, and dl_dc stays empty.
        Exec("INSERT INTO durlist (dl_saup, dl_weibgu, dl_chart, dl_ymd, dl_pmchk) VALUES ('01','1','00000001','" & Ymd & "','2')")
        Assert.Equal("cancel: False", Run("cancel", "00000001", Ymd, Ymd, "weibgu=1"))
        Assert.StartsWith("DUR 조제점검이 완료된 내역이 존재합니다.!!", Shown.Single())
        Assert.Equal("", Value("SELECT dl_dc FROM durlist"))
    End Sub

    <Fact> Public Sub SendIsRefusedWithoutTheApprovalNumber()
        ' Without Licence(), no approval number exists, and neither durlist nor RX gets anything.
        Assert.Equal("send: False", Run("send", "00000001", Ymd, "01", "02", "900000091:아목시실린캡슐500mg:S00000009:1:3:5"))
        Assert.Equal({"2017버전은 승인번호가 없습니다.!!" & vbCrLf & "A/S담당자와 상의하세요.!!"}, Shown)
        Assert.Empty(Rows("SELECT * FROM durlist"))
        Assert.Empty(Store("RX"))
    End Sub

    <Fact> Public Sub ScreensRefuseAnEmptyChartAndReversedDates()
        Exec("INSERT INTO durlist (dl_saup, dl_weibgu, dl_chart, dl_ymd, dl_send, dl_jinchal) VALUES ('01','2','00000001','" & Ymd & "','1','01')")
        Call New clsHiraDUREngine().HiraDURList(myCon, WSREC, WKSREC)
        Dim list = Open(Of frmHiraDURList)()
        ' Three refusals come in order: the empty chart on the list screen, a start date after the
        ' end date, and the empty chart on the pharmacy screen.
        list.chkAll.Checked = False
        list.cmdSearch.PerformClick()
        list.txtChart.Text = "00000001"
        list.dtpSymd.Value = Today.AddDays(1)
        list.cmdSearch.PerformClick()
        ' A last non-empty row of -1 means the search filled nothing.
        Assert.Equal(-1, list.sprDURList.Sheets(0).GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data))
        list.Close()
        Call New clsHiraDUREngine().PhamacyHiraDURSend2017(myCon, WSREC, WKSREC, HUsrR, APPPATH)
        Dim pharmacy = Open(Of frmHiraDURPhamacy)()
        pharmacy.chkAll.Checked = False
        pharmacy.cmdSearch.PerformClick()
        Assert.Equal({"조회할 차트번호를 입력하세요.!!", "시작일자가 종료일자 보다 큽니다.!!", "차트번호를 입력하세요.!!"}, Shown)
    End Sub

    ''' <summary>
    ''' In these cases Etc1 reads as "1" only for a stored "1". Etc2 reads "0" for "" and "0", and
    ''' "1" for "2". Jumin is filled even though the insert gave none.
    ''' </summary>
    <Theory, InlineData("1", "", "1", "0"), InlineData("", "0", "0", "0"), InlineData("x", "2", "0", "1")>
    Public Sub DlReadFromRsNormalisesEtc1AndEtc2(etc1 As String, etc2 As String, read1 As String, read2 As String)
        Exec("INSERT INTO durlist (dl_chart, dl_etc1, dl_etc2) VALUES ('00000001', '" & etc1 & "', '" & etc2 & "')")
        Dim r = dlReadFromRs(My_SELECT(myCon, "SELECT * FROM durlist", "").Rows(0))
        Assert.Equal({read1, read2, "8505051234567"}, {r.Etc1, r.Etc2, r.Jumin})
    End Sub

    <Fact> Public Sub MaxGyobuSeekNumbersFrom50001PerUnitAndDay()
        Dim jr As New pelnodexCalculateStructure.clsCalculateStructure.jrRecord With {.Saup = "01", .Ymd = Ymd}
        Assert.Equal(Ymd & "50001", maxGyobuSeek(jr))
        ' Only rows of unit 01 on the same day count. 50007 gives 50008; 60000 on unit 02 and
        ' 70000 on another day are ignored.
        Exec("INSERT INTO durlist (dl_saup, dl_ymd, dl_gyobu) VALUES ('01','" & Ymd & "',50007), ('02','" & Ymd & "',60000), ('01','20000101',70000)")
        Assert.Equal(Ymd & "50008", maxGyobuSeek(jr))
    End Sub

    <Fact> Public Sub DurYuhyungSeekMapsInsuranceKinds()
        ' "/7" passes "7" as the second argument. It turns 04 and 05 into 07, while 07, 08 and 01
        ' map to 11, 10 and 09.
        Dim kinds = {"04", "04/7", "05", "05/7", "07", "08", "01"}.Select(Function(k) durYuhyungSeek(k.Split("/"c)(0), If(k.Contains("/"), "7", "")))
        Assert.Equal({"04", "07", "05", "07", "11", "10", "09"}, kinds)
    End Sub

    <Fact> Public Sub TypeAndLevelNames()
        ' Unknown type 99 and level E give empty names.
        Assert.Equal({"처방전내 병용금기", "처방전내 임부금기", "처방전간 성분별 중복처방", "처방전내 치료중복", ""}, {"0", "6", "8", "20", "99"}.Select(Function(t) CStr(typeNameSeek(t))))
        Assert.Equal({"정보제공", "사유전송", "절대금기", "정보제공,사유입력 선택", ""}, {"A", "B", "C", "D", "E"}.Select(Function(t) CStr(levelNameSeek(t))))
    End Sub

    <Theory>
    <InlineData("wj_etc6 = ''", "산모이름을 입력하세요.!!")>
    <InlineData("wj_etc3 = '900101-223456'", "산모주민번호를 확인하세요.!!")>
    <InlineData("wj_sex = ''", "신생아 성별을 확인하세요.!!")>
    <InlineData("wj_etc23 = '14302511'", "해당 환자는 이미 DUR에 출생신고한 기록이 있습니다.!!" & vbCrLf & "그래도, 계속하시겠습니까?")>
    Public Sub BiRecordSettingRefusesIncompleteBirthRecords(change As String, refusal As String)
        ' Each change breaks one check of the newborn's record. The already-reported case is
        ' 14302511, an earlier time and picks.
        Exec("UPDATE wj SET " & change & " WHERE wj_chart = '00000004'")
        ' No declines the question about continuing, so that case fails as well.
        Answer = DialogResult.No
        Dim rec As modHiraDURBirth.birthInfoRecord
        Assert.False(biRecordSetting(rec, "01", "00000004", "01", Ymd))
        Assert.Equal({refusal}, Shown)
    End Sub

    <Fact> Public Sub MessageToArrayTakesTheFirstBracketedPart()
        ' The method is private and is reached through reflection. Its second parameter is ByRef,
        ' so the array is read back from args(1).
        Dim m = GetType(frmHiraDurReason).GetMethod("messageToArray", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim results = {"[심바스타틴] - [이트라코나졸] 병용금기", "괄호 없음", "] 거꾸로 ["}.Select(Function(text)
                                                                                     Dim args As Object() = {text, Nothing}
                                                                                     Return m.Invoke(New frmHiraDurReason, args) & " " & DirectCast(args(1), String())(0)
                                                                                 End Function)
        ' Only text with a bracketed part returns True with that part first. No brackets, or
        ' brackets in reverse order, give False and an empty first element.
        Assert.Equal({"True [심바스타틴]", "False ", "False "}, results)
    End Sub
End Class
