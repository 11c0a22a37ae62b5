' Stand-in for HIRA's DUR client and the DUR server behind it (HiraDur.Client): checks on its own rule file, keeps what it accepted in a file.

Namespace HiraDur

    <ComVisible(True), ProgId("HiraDur.Client")>
    Public Class Client
        Implements IHIRAClient

        Private Shared ReadOnly Help As New Dictionary(Of Integer, String) From {
            {0, "정상 처리되었습니다."},
            {11001, "요양기관기호가 올바르지 않습니다.(숫자 8자리)"},
            {11002, "주민등록번호가 올바르지 않습니다.(숫자 13자리)"},
            {11003, "처방전교부번호가 올바르지 않습니다.(처방일자 8자리 + 일련번호 5자리)"},
            {11004, "일자 또는 시각이 올바르지 않습니다.(yyyyMMdd, HHmmss)"},
            {11005, "기관구분(M/P) 또는 처방구분(N/M)이 올바르지 않습니다."},
            {11020, "사유가 입력되지 않은 점검결과가 있습니다."},
            {11021, "점검결과 순번이 올바르지 않습니다."},
            {11022, "절대금기 점검결과가 있어 전송할 수 없습니다."},
            {11030, "출생신고 정보가 올바르지 않습니다."},
            {11040, "DUR 점검기준 파일을 읽을 수 없습니다."},
            {16021, "약품구분이 올바르지 않습니다."},
            {16022, "투약량, 횟수 또는 일수가 올바르지 않습니다."},
            {16023, "유효하지 않은 약품코드입니다."},
            {53002, "취소할 처방내역이 없습니다."},
            {53004, "점검된 처방과 수진자가 달라 처방을 수정할 수 없습니다."},
            {53005, "이미 점검된 처방전교부번호입니다. 수정처방(M)으로 점검하세요."}}

        Private Shared Rules As List(Of String())

        Public Property AdminCode As String = "" Implements IHIRAClient.AdminCode
        Public Property LastErrorMsg As String = "" Implements IHIRAClient.LastErrorMsg

        Public ReadOnly Property SavedLocal As String Implements IHIRAClient.SavedLocal
            Get
                Return "0"
            End Get
        End Property

        Public Function GetHelpMessage(code As Integer) As String Implements IHIRAClient.GetHelpMessage
            Return If(Help.ContainsKey(code), Help(code), "알 수 없는 오류입니다.(" & code & ")")
        End Function

        Public Function Check(pres As IHIRAPrescription, results As IHIRAResultSet) As Integer Implements IHIRAClient.Check
            Return Run(pres, results, True)
        End Function

        Public Function CheckOnlyFirstStep(pres As IHIRAPrescription, results As IHIRAResultSet) As Integer Implements IHIRAClient.CheckOnlyFirstStep
            Return Run(pres, results, False)
        End Function

        ' Checks the prescription; with keep, also against the held ones, and holds it when accepted.
        Private Function Run(pres As IHIRAPrescription, results As IHIRAResultSet, keep As Boolean) As Integer
            Dim p As Prescription = pres, rs As ResultSet = results
            Dim st = Store.Load()
            Dim held = st.Held.FirstOrDefault(Function(h) h.Key() = p.Key())
            Dim code = Validate(p, True)
            If code = 0 AndAlso keep AndAlso held IsNot Nothing Then
                If UCase(p.PrscYN) = "N" Then
                    code = Fail(53005, p.MprscGrantNo)
                ElseIf held.JuminNo <> p.JuminNo Then
                    code = Fail(53004, p.MprscGrantNo)
                End If
            End If
            rs.Fill(New List(Of Rlt), 0, code)
            If code <> 0 Then Return code
            Dim mrg = If(Not keep, "", If(held IsNot Nothing, held.MrgNo, Now.ToString("yyyyMMddHHmmssfff")))
            Dim list = Find(p, st, keep, mrg)
            rs.Fill(list, p.Meds.Count, 0)
            If keep AndAlso Not list.Any(Function(r) r.Level = AscW("C"c)) Then
                st.Keep(p, held, mrg, Nothing)
                st.Save()
            End If
            Return Fail(0)
        End Function

        ' The DUR rules applied to the prescription's medicines (A = medicine checked, B = the one it meets).
        Private Function Find(p As Prescription, st As Store, history As Boolean, mrg As String) As List(Of Rlt)
            Dim list As New List(Of Rlt)
            Dim meds = p.Meds.Select(AddressOf Resolve).ToList()
            Dim day = ToDate(p.PrscPresDt), birth = BirthOf(p.JuminNo).Value
            Dim age = day.Year - birth.Year - If(day < birth.AddYears(day.Year - birth.Year), 1, 0)
            Dim between = If(UCase(p.AdminType) = "P", "P", "M")
            Dim make = Function(type As Integer, rule As String(), lv As Integer, exam As String, i As Integer, a As Medi, b As Medi) As Rlt
                           Dim r As New Rlt With {.Type = type, .Level = AscW(UCase(rule(lv))(0)), .ExamTypeCD = exam, .MedicineSerialNo = i + 1, .MrgNo = mrg, .Notice = NoticeOf(rule(lv))}
                           r.SetSide(True, a)
                           If b IsNot Nothing Then r.SetSide(False, b)
                           r.Message = "[" & If(a.IngrName <> "", a.IngrName, a.Name) & "]" & If(b Is Nothing, "", " - [" & If(b.IngrName <> "", b.IngrName, b.Name) & "]") & " " & rule(lv + 1)
                           Return r
                       End Function
            For n = 0 To meds.Count - 1
                Dim m = meds(n), i = n
                If m.Ingr = "" Then Continue For
                For j = 0 To i - 1
                    Dim o = meds(j)
                    For Each r In Rule("PAIR").Where(Function(x) (x(1) = m.Ingr AndAlso x(2) = o.Ingr) OrElse (x(1) = o.Ingr AndAlso x(2) = m.Ingr))
                        list.Add(make(0, r, 3, "L", i, m, o))
                    Next
                    If o.Ingr = m.Ingr Then list.AddRange(Rule("DUP").Where(Function(x) x(1) = "20").Select(Function(x) make(20, x, 2, "L", i, m, o)))
                Next
                list.AddRange(Rule("AGE").Where(Function(x) x(1) = m.Ingr AndAlso Val(x(2)) <= age AndAlso age <= Val(x(3))).Select(Function(x) make(1, x, 4, "L", i, m, Nothing)))
                If UCase(p.PregWmnYN) = "Y" Then list.AddRange(Rule("PREG").Where(Function(x) x(1) = m.Ingr).Select(Function(x) make(6, x, 2, "L", i, m, Nothing)))
                If Not history Then Continue For
                For Each x In Rule("DUP").Where(Function(k) k(1) = "8")
                    For Each h In st.Held.Where(Function(k) UCase(k.AdminType) = UCase(p.AdminType) AndAlso k.JuminNo = p.JuminNo AndAlso
                                                    Not (k.MprscIssueAdmin = p.MprscIssueAdmin AndAlso k.MprscGrantNo = p.MprscGrantNo))
                        Dim starts = h.RepeatDays.Concat({h.PrscPresDt}).Select(AddressOf ToDate)
                        For Each hm In h.Meds.Select(AddressOf Resolve).Where(Function(k) k.Ingr = m.Ingr)
                            If Not starts.Any(Function(s) s <= day.AddDays(m.Days - 1) AndAlso day <= s.AddDays(hm.Days - 1)) Then Continue For
                            Dim r = make(8, x, 2, between, i, m, hm)
                            r.DpPrscMake = h.AdminType : r.DpPrscYYMMDD = h.PrscPresDt : r.DpPrscHMMSS = h.PrscPresTm
                            r.DpPrscAdminCode = h.MprscIssueAdmin : r.DpPrscGrantNo = h.MprscGrantNo : r.DpPrscAdminName = h.PrscAdminName
                            r.DpPrscTel = h.PrscTel : r.DpPrscFax = h.PrscFax : r.DpPrscName = h.PrscName : r.DpPrscLic = h.DrLicNo
                            r.DpMakeYYMMDD = h.MakerDate : r.DpMakeHMMSS = h.MakerTime : r.DpMakeAdminCode = h.MakerIssueAdmin
                            r.DpMakeAdminName = h.MakerAdminName : r.DpMakeTel = h.MakerTel : r.DpMakeName = h.MakerName : r.DpMakeLic = h.MakerLic
                            list.Add(r)
                        Next
                    Next
                Next
            Next
            Dim ex = st.Ex.Where(Function(e) e(0) = Trim(AdminCode)).Select(Function(e) e(1)).ToList()
            list.RemoveAll(Function(r) r.Level = AscW("A"c) AndAlso ex.Contains(r.MedcCDA))
            Return list
        End Function

        Public Function Report(pres As IHIRAPrescription, results As IHIRAResultSet) As Integer Implements IHIRAClient.Report
            Dim p As Prescription = pres, rs As ResultSet = results
            Dim code = Validate(p, True)
            If code <> 0 Then Return code
            If rs.Items.Any(Function(r) r.Level = AscW("C"c)) Then Return Fail(11022)
            Dim miss = rs.Items.FindIndex(Function(r) r.Level = AscW("B"c) AndAlso r.Reason = "")
            If miss >= 0 Then Return Fail(11020, (miss + 1) & "번 " & rs.Items(miss).MedcNMA)
            Dim st = Store.Load()
            Dim held = st.Held.FirstOrDefault(Function(h) h.Key() = p.Key())
            If held IsNot Nothing AndAlso held.JuminNo <> p.JuminNo Then Return Fail(53004, p.MprscGrantNo)
            Dim reasons = rs.Items.Select(Function(r, i) {CStr(i + 1), CStr(r.Type), CStr(ChrW(r.Level)), r.MedcCDA, r.ReasonCD, r.Reason}).Where(Function(r) r(5) <> "" OrElse r(4) <> "").ToList()
            st.Keep(p, held, If(held IsNot Nothing, held.MrgNo, Now.ToString("yyyyMMddHHmmssfff")), reasons)
            st.Save()
            Return Fail(0)
        End Function

        Public Function CheckIoHspDaily(pres As IHIRAPrescription) As Integer Implements IHIRAClient.CheckIoHspDaily
            Dim p As Prescription = pres
            Dim code = Validate(p, False)
            If code <> 0 Then Return code
            Dim st = Store.Load()
            Dim key = UCase(Trim(p.AdminType)) & "|" & Trim(p.MprscIssueAdmin) & "|" & Trim(p.OrgMprscGrantNo)
            Dim h = st.Held.FirstOrDefault(Function(k) k.Key() = key AndAlso k.JuminNo = p.JuminNo AndAlso (Trim(p.OrgMrgNo) = "" OrElse k.MrgNo = Trim(p.OrgMrgNo)))
            If h Is Nothing Then Return Fail(53002, p.OrgMprscGrantNo)
            If h.PrscPresDt <> p.PrscPresDt AndAlso Not h.RepeatDays.Contains(p.PrscPresDt) Then h.RepeatDays.Add(p.PrscPresDt)
            st.Save()
            Return Fail(0)
        End Function

        Public Function MprscCancel(adminType As String, juminNo As String, prscPresDt As String, mprscIssueAdmin As String,
                                    mprscGrantNo As String, reasonCD As String, reason As String, makerIssueAdmin As String) As Integer Implements IHIRAClient.MprscCancel
            If Not Digits(mprscIssueAdmin, 8) Then Return Fail(11001, mprscIssueAdmin)
            Dim st = Store.Load()
            Dim key = UCase(Trim(adminType)) & "|" & Trim(mprscIssueAdmin) & "|" & Trim(mprscGrantNo)
            Dim h = st.Held.FirstOrDefault(Function(k) k.Key() = key AndAlso k.JuminNo = Trim(juminNo))
            If h Is Nothing Then Return Fail(53002, mprscGrantNo)
            st.Held.Remove(h)
            st.Save()
            Return Fail(0)
        End Function

        Public Function ParticularDiseaseCheck(pres As IHIRAPrescription, results As IHIRAResultSet) As Integer Implements IHIRAClient.ParticularDiseaseCheck
            Dim p As Prescription = pres, rs As ResultSet = results
            Dim code = Validate(p, False)
            rs.Fill(New List(Of Rlt), 0, code)
            If code <> 0 Then Return code
            rs.Fill(Rule("PATIENT").Where(Function(x) x(1) = Trim(p.JuminNo)).Select(Function(x) New Rlt With {.Type = 30, .Level = AscW(UCase(x(2))(0)),
                    .ExamTypeCD = "L", .Message = "[" & Trim(p.PatNm) & "] " & x(3), .Notice = NoticeOf(x(2))}).ToList(), p.Meds.Count, 0)
            Return Fail(0)
        End Function

        Public Function InsertExMedi(medcCD As String) As Integer Implements IHIRAClient.InsertExMedi
            If Trim(medcCD) = "" Then Return Fail(16023)
            Dim st = Store.Load()
            If Not st.Ex.Any(Function(e) e(0) = Trim(AdminCode) AndAlso e(1) = Trim(medcCD)) Then st.Ex.Add({Trim(AdminCode), Trim(medcCD)})
            st.Save()
            Return Fail(0)
        End Function

        Public Function SearchMediInfo(medcCD As String) As Integer Implements IHIRAClient.SearchMediInfo
            Dim m = Rule("MEDI").FirstOrDefault(Function(x) x(1) = Trim(medcCD))
            If m Is Nothing Then
                Fail(16023, medcCD)
                Return 0
            End If
            Dim ingrName = Function(c As String) If(Rule("MEDI").Where(Function(x) x(2) = c).Select(Function(x) x(3)).FirstOrDefault(), c)
            Dim t As New List(Of String) From {"약품코드 : " & m(1), "약품명 : " & m(4), "성분 : " & m(3) & " (" & m(2) & ")"}
            t.AddRange(Rule("PAIR").Where(Function(x) x(1) = m(2) OrElse x(2) = m(2)).Select(Function(x) "병용금기(" & x(3) & ") : " & ingrName(If(x(1) = m(2), x(2), x(1))) & " - " & x(4)))
            t.AddRange(Rule("AGE").Where(Function(x) x(1) = m(2)).Select(Function(x) "연령금기(" & x(4) & ") : " & x(2) & "~" & x(3) & "세 - " & x(5)))
            t.AddRange(Rule("PREG").Where(Function(x) x(1) = m(2)).Select(Function(x) "임부금기(" & x(2) & ") : " & x(3)))
            MessageBox.Show(String.Join(vbCrLf, t), "DUR 약품정보", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Fail(0)
            Return t.Count
        End Function

        Public Function SyncDB(adminCode As String) As Integer Implements IHIRAClient.SyncDB
            Rules = Nothing
            Dim code = If(Not Digits(adminCode, 8), Fail(11001, adminCode), If(Rule("MEDI").Any(), Fail(0), Fail(11040)))
            ' The client shows the outcome itself, as it does for SearchMediInfo.
            MessageBox.Show(If(code = 0, "DUR 점검기준을 동기화했습니다.", LastErrorMsg), "DUR 동기화", MessageBoxButtons.OK, If(code = 0, MessageBoxIcon.Information, MessageBoxIcon.Error))
            Return code
        End Function

        Public Function SendBirthInfo(adminCode As String, drLicNo As String, motherName As String, motherBirth As String,
                                      babyBirth As String, babyBirthTime As String, babySex As String, babyKind As String, babyOrder As String) As Integer Implements IHIRAClient.SendBirthInfo
            Dim f = {adminCode, drLicNo, motherName, motherBirth, babyBirth, babyBirthTime, babySex, babyKind, babyOrder}.Select(Function(s) Replace(Trim(s & ""), "-", "")).ToArray()
            Dim t As Date
            Dim checks = {(Not Digits(f(0), 8), "요양기관기호"), (f(1) = "", "의사면허번호"), (f(2) = "", "산모이름"),
                          (ToDate(f(3)) = Date.MinValue, "산모생년월일"), (ToDate(f(4)) <= ToDate(f(3)) OrElse ToDate(f(4)) > Today, "출생일자"),
                          (Not Date.TryParseExact(f(5), "HHmmss", CultureInfo.InvariantCulture, DateTimeStyles.None, t), "출생시각"),
                          (f(6) <> "1" AndAlso f(6) <> "2", "성별"), (Not Digits(f(7), 1) OrElse f(7) = "0", "다태구분"),
                          (Not Digits(f(8), 1) OrElse f(8) = "0" OrElse f(8) > f(7), "다태순서")}
            Dim bad = checks.Where(Function(c) c.Item1).Select(Function(c) c.Item2).FirstOrDefault()
            If bad IsNot Nothing Then Return Fail(11030, bad)
            Dim st = Store.Load()
            st.Births.Add(f.Concat({Now.ToString("yyyyMMddHHmmss")}).ToArray())
            st.Save()
            Return Fail(0)
        End Function

        ' What every check needs; full adds what a prescription to be held needs.
        Private Function Validate(p As Prescription, full As Boolean) As Integer
            If Not Digits(AdminCode, 8) Then Return Fail(11001, AdminCode)
            If Not Digits(p.MprscIssueAdmin, 8) Then Return Fail(11001, p.MprscIssueAdmin)
            If Not Digits(p.JuminNo, 13) OrElse BirthOf(p.JuminNo) Is Nothing Then Return Fail(11002, p.JuminNo)
            If ToDate(p.PrscPresDt) = Date.MinValue Then Return Fail(11004, "PrscPresDt " & p.PrscPresDt)
            If Not full Then Return 0
            If Not {"M", "P"}.Contains(UCase(Trim(p.AdminType))) OrElse Not {"N", "M"}.Contains(UCase(Trim(p.PrscYN))) Then Return Fail(11005, p.AdminType & "/" & p.PrscYN)
            If Not Digits(p.MprscGrantNo, 13) OrElse ToDate(Left(p.MprscGrantNo, 8)) = Date.MinValue Then Return Fail(11003, p.MprscGrantNo)
            Dim t As Date
            If Trim(p.PrscPresTm) <> "" AndAlso Not Date.TryParseExact(Trim(p.PrscPresTm), "HHmmss", CultureInfo.InvariantCulture, DateTimeStyles.None, t) Then Return Fail(11004, "PrscPresTm " & p.PrscPresTm)
            If UCase(Trim(p.AdminType)) = "P" AndAlso ToDate(p.MakerDate) = Date.MinValue Then Return Fail(11004, "MakerDate " & p.MakerDate)
            Return 0
        End Function

        Private Function Fail(code As Integer, Optional detail As String = "") As Integer
            LastErrorMsg = If(code = 0, "", GetHelpMessage(code) & If(Trim(detail) <> "", " [" & Trim(detail) & "]", ""))
            Return code
        End Function

        ' The medicine as the rule file knows it (ingredient and names), else as sent.
        Private Function Resolve(m As Medi) As Medi
            Dim r = Rule("MEDI").FirstOrDefault(Function(x) x(1) = m.Code)
            If r Is Nothing Then Return m
            Return New Medi With {.Type = m.Type, .Code = m.Code, .Name = If(m.Name <> "", m.Name, r(4)), .Ingr = r(2), .IngrName = r(3),
                                  .Dose = m.Dose, .Times = m.Times, .Days = m.Days, .Insu = m.Insu, .IoHsp = m.IoHsp, .Usage = m.Usage}
        End Function

        ' Rule lines of one kind from HiraDurRules.txt beside this assembly (fields split at "|").
        Private Shared Function Rule(kind As String) As IEnumerable(Of String())
            If Rules Is Nothing Then
                Dim fn = Path.Combine(Path.GetDirectoryName(GetType(Client).Assembly.Location), "HiraDurRules.txt")
                Rules = If(File.Exists(fn), File.ReadAllLines(fn, Text.Encoding.UTF8).Where(Function(l) Trim(l) <> "" AndAlso Not Trim(l).StartsWith("#")) _
                        .Select(Function(l) l.Split("|"c).Select(Function(s) Trim(s)).ToArray()).ToList(), New List(Of String()))
            End If
            Return Rules.Where(Function(r) r(0) = kind)
        End Function

        Private Shared Function NoticeOf(level As String) As String
            Select Case UCase(level)
                Case "A" : Return "정보제공"
                Case "B" : Return "처방사유를 입력해야 처방할 수 있습니다."
                Case "C" : Return "절대금기: 처방할 수 없습니다."
                Case Else : Return "정보제공, 사유입력 선택"
            End Select
        End Function

        Private Shared Function Digits(s As String, n As Integer) As Boolean
            s = Trim(s & "")
            Return s.Length = n AndAlso s.All(Function(c) c >= "0"c AndAlso c <= "9"c)
        End Function

        Friend Shared Function ToDate(s As String) As Date
            Dim d As Date
            If Date.TryParseExact(Trim(s & ""), "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
            Return Date.MinValue
        End Function

        ' Birth date from the JuminNo: yyMMdd and the century from the 7th digit.
        Private Shared Function BirthOf(jumin As String) As Date?
            If Not Digits(jumin, 13) Then Return Nothing
            Dim c = Trim(jumin)(6)
            Dim century = If("1256".Contains(c), "19", If("3478".Contains(c), "20", "18"))
            Dim d = ToDate(century & Left(Trim(jumin), 6))
            If d = Date.MinValue Then Return Nothing
            Return d
        End Function
    End Class

End Namespace
