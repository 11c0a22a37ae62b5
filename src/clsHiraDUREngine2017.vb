' Runs drug-utilization checks through the HiraDur client for two kinds of record: a dispensing
' record (AdminType "P") and a prescription (AdminType "M"). It can also cancel a dispensing check
' and show a dialog that collects the reason for that cancel. Each check follows the same steps.
' It fills the shared dlR record, copies dlR's fields onto the IHIRAPrescription, and adds each
' medicine with AddMedicine. It then calls Check and turns the return code into a branch number j,
' which decides whether to store results, ask the user, or report a failure. The public methods
' first set shared variables that are not declared here (APPPATH, HUsrR, USERNAME, dlR, durRlt2),
' and the helpers they call afterwards read these. HIRADURCancelReasonSelect returns reasonCD and
' Reason by reference, in the same form that HIRADURPhamacyCancel2017 takes them.
Imports pelnodexModCommon.modCommon

Public Class clsHiraDUREngine2017
    ''' <summary>
    ''' Checks a dispensing record that is already stored. It loads the durlist row for dlAuto into
    ''' the shared dlR and reads that row's medicines from the year table. It sends them with
    ''' AdminType "P" and updates the stored rows from the results. It returns True on success codes
    ''' and on accepted results. It returns False when dlReadFromAuto or licenseSeek fails, when the
    ''' user declines, when a result has level "C", or on other failure codes.
    ''' </summary>
    Public Function HIRADURPhamacySend2017(tCon As MySql.Data.MySqlClient.MySqlConnection, sRec As pelnodexVarSetup.clsVarSetup.SuRec, ksRec() As pelnodexVarSetup.clsVarSetup.KwaSuRec, durClient As HiraDur.IHIRAClient, durPres As HiraDur.IHIRAPrescription, durRltSet As HiraDur.IHIRAResultSet, ByRef dlAuto As Double, ByRef Pmymd As String, ByRef empCode As String, ByRef empName As String, ByRef empMeonheo As String, Optional tappPath As String = "", Optional UsrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing) As Boolean
        Dim Result As Boolean
        Dim Yoyangno As String
        Dim WKS4 As String
        Dim R As Integer
        Dim durMediIdx As Integer
        Dim durMediR() As durMediRecord
        Dim durMedi2() As durMediRecord

        Dim durMediTb As String

        Dim i, j As Integer
        Dim lic01 As String = ""
        Dim errMsg As String = ""

        Result = False
        ' APPPATH is shared, so this also changes the path the helpers use; a blank or missing
        ' tappPath falls back to the executable's startup folder.
        APPPATH = tappPath
        If Trim(APPPATH) = "" Then APPPATH = System.Windows.Forms.Application.StartupPath

        HUsrR = UsrR

        ' On False nothing has been sent to the client yet, so returning here leaves the server
        ' side untouched.
        If dlReadFromAuto(dlAuto, dlR) = False Then Return False

        Yoyangno = WKSREC(dlR.Saup).Yoyangno

        WKS4 = Trim(WKSREC(dlR.Saup).kSetup10)
        ' Any kSetup10 other than "M" (in either case) is treated as "L", so licenseSeek only ever
        ' receives M or L.
        If UCase(WKS4) <> "M" Then WKS4 = "L"
        If licenseSeek("0", WKS4, "B", Trim(WSREC.EdiDir), lic01) = False Then Return False

        ' The medicines table is chosen by the record's year; for example Ymd "20170315" gives
        ' "durmedi2017".
        durMediTb = "durmedi" & Left(dlR.Ymd, 4)

        With dlR
            ' The code "00", after trimming, means the dispenser is the record's own doctor
            ' (Jinchal, docName, Meonheo); any other code uses the caller's employee values.
            If Trim(empCode) = "00" Then
                .pmNO = .Jinchal '의사코드
                .pmName = .docName
                .pmMeonheo = .Meonheo
            Else
                .pmNO = empCode '실행한 사용자의 의사코드
                .pmName = empName
                .pmMeonheo = empMeonheo
            End If

        End With
        ' Reset so drmReadFromDlAuto starts from an empty array; the loop below reads the
        ' medicines from index 1.
        ReDim durMediR(0)
        If drmReadFromDlAuto(dlAuto, durMediTb, durMediR) = False Then Return False
        ' A stored pmChk of "1" or "2" sends PrscYN "M"; anything else, including the "0" written
        ' by the cancel method, sends "N".
        Select Case Trim(dlR.pmChk)
            Case "1", "2"
                dlR.prscYn = "M"
            Case Else
                dlR.prscYn = "N"
        End Select
        With dlR
            .swCode = "YOUR_SW_CODE"
            .swLicense = lic01
            ' The fifth character of server setting 00/081 switches the license; for example a
            ' value of "NNNNY" selects the test license.
            If UCase(Mid(serverSetupRead("00", "081"), 5, 1)) = "Y" Then .swLicense = "YOUR_SW_TEST_LICENSE"

            .Pmymd = Pmymd
            .pmTime = Format(Date.Now, "HHmmss")
            .Yoyangkiho = Yoyangno
            .Hospital = Trim(WKSREC(.Saup).SangHo)
            ' Type is rewritten only for Weibgu "2" with Type "23", which becomes "05"; every
            ' other combination is sent as stored.
            If Trim(.Weibgu) = "2" Then
                Select Case Trim(.Type)
                    Case "23"
                        .Type = "05"
                End Select
            End If
        End With

        durClient.AdminCode = Trim(dlR.Yoyangkiho)
        durPres.ClearMedicine()

        With durPres
            .AdminType = "P"        '투약의뢰처방 P, 처방의약품 M
            .JuminNo = dlR.Jumin
            .PatNm = dlR.Suname
            .PatTelNo = dlR.Tel
            .InsurerType = durYuhyungSeek(dlR.Yuhyung, dlR.Gongsang)
            .PregWmnYN = "N"
            If Trim(dlR.Pregnant) = "1" Then .PregWmnYN = "Y"
            .MprscIssueAdmin = Trim(dlR.Yoyangkiho)
            ' Grant number = date + five-digit serial; Ymd "20170315" with Gyobu 42 gives
            ' "2017031500042". The cancel method builds GyobuN the same way, so both calls refer
            ' to the same number.
            .mprscGrantNo = dlR.Ymd & Format(dlR.Gyobu, "00000")
            .PrscAdminName = dlR.Hospital
            .PrscTel = WKSREC(dlR.Saup).TelNo
            .PrscFax = WKSREC(dlR.Saup).FaxNo
            .PrscPresDt = dlR.Ymd
            .PrscPresTm = dlR.inTime
            .PrscLicType = "AA"
            .DrLicNo = dlR.Meonheo
            .PrscName = dlR.docName
            .PrscMdFee = dlR.VCode
            .Dsbjt = dlR.Kwamok '진료과목
            .MainSick = dlR.skCode '주상병
            .PrscClCode = dlR.Type '처방전구분
            .PrscRef = dlR.jojeChamgo '비고
            .PrscIjCtm = "" '전문의의뢰초진
            .PrscPeriod = dlR.Ilsu '투약일수 ->※Warefarin계열(와파린정5mg)은 최대30일치 처방가능
            .PrscUsage = "" '용법
            .MakerIssueAdmin = dlR.Yoyangkiho '조제기관명
            .MakerAdminName = dlR.Hospital
            .MakerTel = WKSREC(dlR.Saup).TelNo
            .MakerDate = dlR.Pmymd
            .MakerTime = dlR.pmTime
            .MakerLic = dlR.pmMeonheo
            .MakerName = dlR.pmName
            .MakerUsage = ""
            .AppIssueAdmin = dlR.swCode
            .AppIssueCode = dlR.swLicense
            .PrscYN = dlR.prscYn
        End With

        durMediIdx = 0
        ReDim durMedi2(0)
        ' durMediR holds records from index 1. durMedi2 keeps only the accepted medicines,
        ' starting at index 0, and prevIndex points back to the source index.
        For i = 1 To UBound(durMediR)
            ' A nonzero return rejects only this medicine: the user is told, and the loop goes on
            ' with the next one.
            R = durPres.AddMedicine(CType(durMediR(i).Yakgu, HiraDur.PrscType), durMediR(i).yCode, durMediR(i).ysMyung, durMediR(i).Sungbun, "", CType(durMediR(i).hToyak, Single), durMediR(i).Haesu, durMediR(i).Chongto, durMediR(i).Bigup, durMediR(i).inOut, durMediR(i).Yongbup)

            If (R <> 0) Then
                MsgBox("수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(Val(dlR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "오류 : AddMedicine 실패 => " & durMediR(i).ysMyung & "[" & durMediR(i).ysCode & "]" & vbCrLf & HIRADURErrorMessage(durClient, R), MsgBoxStyle.Critical, "예 시 시 스 템 (주)")
            Else
                ReDim Preserve durMedi2(durMediIdx)
                durMedi2(durMediIdx) = durMediR(i)
                durMedi2(durMediIdx).prevIndex = i
                durMediIdx = durMediIdx + 1
            End If
        Next
        ' Both collections are cleared so results left from an earlier Check on the same result
        ' set are not read again.
        durRltSet.ClearReport()
        durRltSet.ClearResult()
        R = durClient.Check(durPres, durRltSet)

        j = 0
        ' Code 0 and the listed codes go to j 0, where results are processed; 53008, 53011, 53012
        ' and 53014 go to j 1, which asks the user; 16025 and every unlisted code go to j 2.
        Select Case R
            Case 0
                j = 0
            ' These codes set Result True before results are read, but a level "C" result still
            ' turns it back to False.
            Case 12001, 12011, 16004, 16005, 16006, 16011, 16012, 16023, 32003, 32006, 32007, 33001, 33002, 33003, 33004, 33005, 33006, 39999, 50001, 53004, 53005, 53007, 59001, 59002, 59003, 59004, 59997, 59998, 59999
                j = 0
                Result = True
            Case 16025
                j = 2
                Result = False
            Case 53008, 53011, 53012, 53014
                j = 1
                errMsg = "수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(Val(dlR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "[" & R & "] " & durClient.LastErrorMsg & _
                                    vbCrLf & "처방을 수정할 수 없습니다.!!"
            Case Else
                j = 2
                errMsg = "수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(Val(dlR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "점검실패 : [" & R & "] " & durClient.LastErrorMsg
        End Select
        Select Case j
            Case 0
                If durRltSet.Resultcnt > 0 Then

                    ' durRlt2 is shared, so it is cut back to one element before this check's
                    ' results are appended.
                    ReDim durRlt2(0)

                    ' Rewind and then one NextResult put the cursor on the first result; each pass
                    ' ends with NextResult, so Resultcnt passes visit each result once.
                    durRltSet.RewindResult()
                    durRltSet.NextResult()
                    For i = 1 To durRltSet.Resultcnt
                        ' Level is a character code, so Chr turns it into a letter; "C" stops the
                        ' method before durMediUpdate, while "B" and "D" are recorded.
                        Select Case UCase(Chr(durRltSet.Level))
                            Case "C"
                                MsgBox("수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(Val(dlR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & durRltSet.MedcNMA & "[" & durRltSet.MedcCDA & "]는 절대금기 의약품입니다.!!" & vbCrLf & "처방할 수 없습니다.!!", MsgBoxStyle.Critical, "예 시 시 스 템 (주)")
                                Result = False
                                GoTo L0
                            Case "B"
                            Case "D"
                        End Select
                        rltArrayAdd(durRltSet, durRlt2, "", "", "")
                        durRltSet.NextResult()
                    Next
                    ' durMedi2 holds only the medicines that AddMedicine accepted, and prevIndex
                    ' maps each one back to its place in durMediR.
                    Call durMediUpdate(dlR, durRltSet, durRlt2, durMedi2, durMediTb)
                    Call durListPhamacyUpdate(dlR)
                    Result = True
                Else
                    ' With no results only the durlist pharmacy columns are updated, and
                    ' durMediUpdate is skipped.
                    Call durListPhamacyUpdate(dlR)
                    Result = True
                    GoTo L0
                End If

            Case 1
                ' DefaultButton2 makes "No" the default choice; "No" returns False and "Yes"
                ' returns True, and neither answer writes anything here.
                If MsgBox(errMsg & vbCrLf & vbCrLf & _
                       "그래도, 계속하시겠습니까?" & vbCrLf & _
                       "계속하시면 심평원에 전송된 데이터와 달라질수 있습니다.!!", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "DUR 고객센터 (☎1644-2000)") = MsgBoxResult.No Then
                    Result = False
                    GoTo L0
                Else
                    Result = True
                    GoTo L0
                End If
            Case 2
                Result = False
                MsgBox("수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(Val(dlR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "표준결과창에서 사유전송을 취소 하였습니다.!!", MsgBoxStyle.Critical, "예 시 시 스 템 (주)")
                GoTo L0
            Case Else
                Call MsgBox(errMsg, MsgBoxStyle.Critical, "DUR 고객센터 (☎1644-2000)")
                Result = False
                GoTo L0
        End Select
L0:
        Return Result
    End Function

    ''' <summary>
    ''' Turns a client return code into the client's own help text for the AddMedicine failure
    ''' message.
    ''' </summary>
    Private Function HIRADURErrorMessage(durClient As HiraDur.IHIRAClient, errCode As Integer) As String
        Return durClient.GetHelpMessage(errCode)
    End Function

    ''' <summary>
    ''' Cancels a dispensing check on the server and then resets the durlist row. Codes 53002,
    ''' 53011, 53012 and 53014 are treated like 0 and still run the UPDATE. For 16004 and 53004 the
    ''' user is asked whether to continue: "No" returns False, and "Yes" returns True but skips the
    ''' UPDATE. Any other code returns False without changing the row.
    ''' </summary>
    Public Function HIRADURPhamacyCancel2017(tCon As MySql.Data.MySqlClient.MySqlConnection, sRec As pelnodexVarSetup.clsVarSetup.SuRec, ksRec() As pelnodexVarSetup.clsVarSetup.KwaSuRec, durClient As HiraDur.IHIRAClient, ByVal dlAuto As Double, reasonCD As String, Reason As String, Optional tappPath As String = "", Optional UsrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing) As Boolean
        Dim Yoyangno As String
        Dim R As Integer
        Dim cancelOk As Boolean

        Dim sqlStr As String
        Dim GyobuN As String

        ' This local dlR hides the shared one, so a cancel leaves the record loaded by the check
        ' methods untouched.
        Dim dlR As durListRecord = New durListRecord
        APPPATH = tappPath
        If Trim(APPPATH) = "" Then APPPATH = System.Windows.Forms.Application.StartupPath
        HUsrR = UsrR
        If dlReadFromAuto(dlAuto, dlR) = False Then Return False

        Yoyangno = WKSREC(dlR.Saup).Yoyangno

        cancelOk = True
        durClient.AdminCode = Trim(Yoyangno)
        GyobuN = dlR.Ymd & Format(dlR.Gyobu, "00000")

        ' The institution code goes in both the issuer and the last argument, and GyobuN uses the
        ' same date-and-serial form as the pharmacy check's mprscGrantNo.
        R = durClient.MprscCancel("P", dlR.Jumin, dlR.Ymd, Yoyangno, GyobuN, reasonCD, Reason, Yoyangno)
        If R <> 0 Then
            Select Case R
                ' Empty Case bodies let these codes fall out of the Select with cancelOk still
                ' True, so the durlist UPDATE below runs.
                Case 53002
                Case 53011, 53012
                Case 53014
                Case 16004, 53004
                    ' Both answers jump to L0 and skip the UPDATE; only "No" changes the return
                    ' value, to False.
                    If MsgBox("수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(Val(dlR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "점검취소실패 : [" & R & "] " & durClient.LastErrorMsg & vbCrLf & vbCrLf & "그래도, 삭제하시겠습니까?" & vbCrLf & "삭제하시면 심평원에 전송된 데이터와 달라질수 있습니다.!!", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "DUR 고객센터 (☎1644-2000)") = MsgBoxResult.No Then
                        cancelOk = False
                    End If
                    GoTo L0
                Case Else
                    Call MsgBox("수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(Val(dlR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "점검취소실패 : [" & R & "] " & durClient.LastErrorMsg, MsgBoxStyle.Critical, "예 시 시 스 템 (주)")
                    cancelOk = False
                    GoTo L0
            End Select
        End If

        ''취소 타 점검프로그램 다른점검일 경우 방송 안되는 문제점 방지 추가 
        sqlStr = " UPDATE durlist SET "
        ' Setting dl_pmchk to '0' means a later pharmacy check of this row sends PrscYN "N" again.
        sqlStr = sqlStr & vbCrLf & " dl_pmchk = '0', "
        ' The reason text is passed through MySqlHelper.EscapeString before being placed in
        ' quotes; dl_auto is placed in the SQL as a number.
        sqlStr = sqlStr & vbCrLf & " dl_pmreasoncd = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(reasonCD) & "', "
        sqlStr = sqlStr & vbCrLf & " dl_pmreason = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(Reason) & "', "
        ' The cancel time comes from the database server's clock as fourteen digits, for example
        ' 20170315142530.
        sqlStr = sqlStr & vbCrLf & " dl_cadate = DATE_FORMAT(now(),'%Y%m%d%H%i%s'), "
        sqlStr = sqlStr & vbCrLf & " dl_causer = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(USERNAME) & "' "
        sqlStr = sqlStr & vbCrLf & " WHERE dl_auto = " & dlR.Auto & " "
        ' The UPDATE runs on the shared myCon connection.
        My_EXECUTE(myCon, sqlStr, "")
L0:
        Return cancelOk
    End Function
    ''' <summary>
    ''' Shows the cancel-reason dialog for one patient. It returns True and the chosen code and text
    ''' only when the dialog clears its reasonCancel flag. Otherwise it returns False with both
    ''' outputs empty.
    ''' </summary>
    Public Function HIRADURCancelReasonSelect(Chart As String, Suname As String, ByRef reasonCD As String, ByRef Reason As String) As Boolean
        HIRADURCancelReasonSelect = False

        reasonCD = ""
        Reason = ""
        Dim frmHiraDurCancelReason As New frmHiraDurCancelReason

        ' The flag starts as True, so closing the dialog without confirming counts as a cancel.
        frmHiraDurCancelReason.reasonCancel = True
        frmHiraDurCancelReason.reasonCD = ""
        frmHiraDurCancelReason.Reason = ""
        frmHiraDurCancelReason.lblMsg.Text = "  DUR 조제점검 완료내역이 있습니다. 취소사유를 입력하세요"
        frmHiraDurCancelReason.cmbReasonCD.Items.Clear()

        frmHiraDurCancelReason.durCancelReason()

        ' The title with chart number and name is set only when a chart number is given; otherwise
        ' the form keeps its own title.
        If Trim(Chart) <> "" Then frmHiraDurCancelReason.Text = "취소사유입력 ( 차트번호 : " & Chart & Space(10) & " 수진자명 : " & Suname & " )"

        frmHiraDurCancelReason.ShowDialog()
        If frmHiraDurCancelReason.reasonCancel = True Then
            HIRADURCancelReasonSelect = False
        Else
            HIRADURCancelReasonSelect = True
            reasonCD = frmHiraDurCancelReason.reasonCD
            Reason = frmHiraDurCancelReason.Reason
        End If

        ' Forms shown with ShowDialog are hidden rather than disposed when they close, so they are
        ' disposed here after their values are read.
        frmHiraDurCancelReason.Dispose()
        frmHiraDurCancelReason = Nothing

    End Function


    ''' <summary>
    ''' Checks a prescription with AdminType "M" from the caller's receipt (ojrR) and medicine list
    ''' (ojyR). If no durlist row exists, a new record with a fresh serial (Gyobu) is prepared. An
    ''' existing row that is unchanged and has the same medicine count returns True without a check.
    ''' On success or an accepted warning, the list, medicines and reasons are written. If a check
    ''' fails with 53015 or 53037, Type is switched to its paired code and the check is sent again.
    ''' </summary>
    Public Function HIRADURSend2017(tCon As MySql.Data.MySqlClient.MySqlConnection, sRec As pelnodexVarSetup.clsVarSetup.SuRec, ksRec() As pelnodexVarSetup.clsVarSetup.KwaSuRec, durClient As HiraDur.IHIRAClient, durPres As HiraDur.IHIRAPrescription, durRltSet As HiraDur.IHIRAResultSet, Yoyangkiho As String, WJ As pelnodexCalculateStructure.clsCalculateStructure.wjtRecord, ojrR As pelnodexCalculateStructure.clsCalculateStructure.jrRecord, ByRef ojyR() As pelnodexCalculateStructure.clsCalculateStructure.jyRecord, Baby As String, Ymd As String, ByRef Gyobu As String, ByRef tewonDay As String, ByRef pIlsu As Integer, ByRef jojeChamgo As String, ByRef inChanged As Boolean, tappPath As String, tUser As pelnodexVarSetup.clsVarSetup.userRecord, Optional ByRef notSend As Boolean = False, Optional ByRef Symd As String = "", Optional ByRef Eymd As String = "", Optional ByRef inOut As String = "", Optional ByRef repeatDay As Boolean = False, Optional ByRef orgPrscPresDt As String = "", Optional ByRef orgMprscGrantNo As String = "", Optional ByRef orgMrgNo As String = "", Optional ByRef notResult As String = "") As Boolean

        Dim Result As Boolean
        Dim jyCount As Integer
        Dim R As Integer
        Dim sqlStr As String
        Dim i, j As Integer
        Dim durJyIdx As Integer
        Dim durJy() As pelnodexCalculateStructure.clsCalculateStructure.jyRecord
        Dim zChanged As Boolean

        Dim lic01 As String = ""
        Dim WKS4 As String
        Dim newMedi As Boolean
        Dim durMediTb As String
        Dim cntRetry As Integer

        Dim reasonCD, Reason, reasonDetail, reasonCode, reasonMessage As String

        reasonCD = "" : Reason = "" : reasonDetail = "" : reasonCode = "" : reasonMessage = ""

        Dim errMsg As String = ""
        APPPATH = tappPath
        If Trim(APPPATH) = "" Then APPPATH = System.Windows.Forms.Application.StartupPath
        ' USERNAME is shared and is later written as inUser and as dl_causer in the cancel UPDATE.
        USERNAME = tUser.ID


        WKS4 = Trim(WKSREC(ojrR.Saup).kSetup10)
        If UCase(WKS4) <> "M" Then WKS4 = "L"
        If licenseSeek("0", WKS4, "B", Trim(WSREC.EdiDir), lic01) = False Then Return False

        durMediTb = "durmedi" & Left(Ymd, 4)
        ' The year table is created, if needed, before any write that durTableInsert may make to
        ' it.
        Call TableCreate(myCon, "dur", WSREC.DBDir, durMediTb)
        zChanged = False
        ' ojyR holds its medicines from index 1, so UBound is the medicine count.
        jyCount = UBound(ojyR)

        ' An Auto of 0 is taken to mean no durlist row exists yet for this receipt.
        dlR = durListRead(ojrR, tewonDay, inOut)
        If dlR.Auto = 0 Then
            '오류추가 2011-02-23
            Gyobu = maxGyobuSeek(ojrR)

            With dlR
                .Auto = 0
                .jrAuto = ojrR.Auto
                .Saup = ojrR.Saup
                .Weibgu = ojrR.Weibgu
                .Chart = ojrR.Chart
                .Yuhyung = ojrR.Yuhyung

                .Ymd = ojrR.Ymd
                .inOut = inOut

                .tewonDay = tewonDay
                ' The serial is the five characters after the eight-digit date; for example
                ' "2017031500042" gives "00042", which Val turns into 42.
                .Gyobu = Val(Mid(Gyobu, 9, 5))
                .adminType = "M"
                .Yoyangkiho = Yoyangkiho
                .Hospital = Trim(WKSREC(ojrR.Saup).SangHo)
                ' "01" is appended as the seconds of the receipt time, giving a six-character
                ' time.
                .inTime = ojrR.Time & "01" '초건으로 점검

                .Dc = 0
                .inUser = USERNAME
                .prscYn = "N"

                .Type = ojrR.Jr20
            End With

        Else
            ' This early return is made before Gyobu is assigned, so the caller's Gyobu is left as
            ' it was passed in.
            If inChanged = False And jyCount = dlR.medCount Then
                Result = True
                GoTo L0
            End If

            With dlR
                ' A stored serial of 0 means none was ever given, so a new one is found in the
                ' same way as for a new record.
                Gyobu = .Ymd & Format(.Gyobu, "00000")
                If .Gyobu = 0 Then
                    Gyobu = maxGyobuSeek(ojrR)
                    .Gyobu = Val(Mid(Gyobu, 9, 5))
                End If
                ' Existing rows are sent with PrscYN "M" and new ones with "N"; prscYn "M" also
                ' forces a full Check on a repeatDay call.
                .prscYn = "M"
            End With
        End If
        With dlR
            .Jinchal = ojrR.Jinchal
            .Jumin = ojrR.Jumin
            ' The patient name is cut to its first ten characters before it is stored and sent.
            .Suname = Left(ojrR.Suname, 10)

            .Tel = WJ.Tel
            .Pregnant = ojrR.Gongje
            .Gongsang = ojrR.Gongsang
            .docName = ojrR.Jr16
            .docType = "AA"
            .Meonheo = ojrR.Jr15
            .VCode = ojrR.Vcode
            .Kwamok = ojrR.Kwamok
            .skCode = ojrR.skCode
            .jojeChamgo = jojeChamgo

            .Ilsu = pIlsu
            .Yoyangkiho = Yoyangkiho
            .Hospital = Trim(WKSREC(ojrR.Saup).SangHo)

            .swCode = "YOUR_SW_CODE"
            .swLicense = lic01
            If UCase(Mid(serverSetupRead("00", "081"), 5, 1)) = "Y" Then .swLicense = "YOUR_SW_TEST_LICENSE"

        End With

        cntRetry = 0
' Each retry rebuilds the request from scratch. The medicine list, newMedi, durJy and durJyIdx
' are all reset, so nothing from the failed attempt carries over.
Retry:
        ' cntRetry counts Check attempts; a Type swap is only tried while cntRetry < 2, so there
        ' are at most two attempts.
        cntRetry = cntRetry + 1
        durClient.AdminCode = Trim(Yoyangkiho)
        durPres.ClearMedicine()
        ' entryAuto records whether the durlist row existed on entry. The failure paths below run
        ' their DELETE only when it was 0, so an earlier row is never removed there.
        Dim entryAuto As Double = dlR.Auto
        With durPres
            .AdminType = "M"        '투약의뢰처방 P, 처방의약품 M
            .JuminNo = dlR.Jumin
            .PatNm = dlR.Suname
            .PatTelNo = dlR.Tel
            .InsurerType = durYuhyungSeek(ojrR.Yuhyung, ojrR.Gongsang)
            .PregWmnYN = "N"
            If Trim(dlR.Pregnant) = "1" Then .PregWmnYN = "Y"
            .MprscIssueAdmin = Trim(dlR.Yoyangkiho)
            .mprscGrantNo = Gyobu
            .PrscAdminName = dlR.Hospital
            .PrscTel = WKSREC(ojrR.Saup).TelNo
            .PrscFax = WKSREC(ojrR.Saup).FaxNo
            .PrscPresDt = Ymd
            .PrscPresTm = dlR.inTime
            .PrscLicType = dlR.docType
            .DrLicNo = dlR.Meonheo
            .PrscName = dlR.docName
            .MainSick = dlR.skCode '주상병
            .PrscMdFee = dlR.VCode
            .Dsbjt = dlR.Kwamok '진료과목
            .PrscClCode = dlR.Type '처방전구분
            .PrscRef = dlR.jojeChamgo '비고
            .PrscIjCtm = "" '전문의의뢰초진
            .PrscPeriod = dlR.Ilsu '투약일수 ->※Warefarin계열(와파린정5mg)은 최대30일치 처방가능
            .PrscUsage = "" '복약중단 0/지속 1
            .AppIssueAdmin = dlR.swCode
            .AppIssueCode = dlR.swLicense
            .PrscYN = dlR.prscYn
            ' The original-prescription fields are only filled for repeatDay calls, and are left
            ' as they are otherwise.
            If repeatDay = True Then
                .OrgPrscPresDt = Trim(orgPrscPresDt)
                .OrgMprscGrantNo = Trim(orgMprscGrantNo)
                .OrgMrgNo = Trim(orgMrgNo)
            End If
        End With
        newMedi = False
        Dim addYn As Boolean = False
        ReDim durJy(0)
        durJyIdx = 0
        '총 투약량만큼 반복
        For i = 1 To jyCount
            If dlR.Auto <> 0 And ojyR(i).OldJy = 0 And Not addYn Then
                addYn = True
            End If
            If zChanged = True And ojyR(i).OldJy <> 0 Then

            Else
                ' Chongto is overwritten in the caller's own array from jyEtc6; Val gives 0 for
                ' text that is not numeric, and "12.5" gives 12.5.
                ojyR(i).Chongto = Val(ojyR(i).jyEtc6)

                R = durPres.AddMedicine(CType(ojyR(i).Yakgu, HiraDur.PrscType), ojyR(i).yCode, ojyR(i).Myung, ojyR(i).Sungbun, "", CType(ojyR(i).Htoyak, Single), ojyR(i).Haesu, ojyR(i).Chongto, ojyR(i).Jy31, ojyR(i).Jy32, ojyR(i).Jy33)

                If (R <> 0) Then
                    MsgBox("수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "오류 : AddMedicine 실패 => " & ojyR(i).Myung & "[" & ojyR(i).ysCode & "]" & vbCrLf & HIRADURErrorMessage(durClient, R), MsgBoxStyle.Critical, "예 시 시 스 템 (주)")
                Else
                    ' An accepted medicine whose jyEtc9 is "1" or "2" marks the set as new, and
                    ' that flag is passed to durTableInsert.
                    Select Case Trim(ojyR(i).jyEtc9)
                        Case "1", "2"
                            newMedi = True
                    End Select

                    durJyIdx = durJyIdx + 1
                    ReDim Preserve durJy(durJyIdx)
                    durJy(durJyIdx) = ojyR(i)
                    ' OldJy in the copy holds the item's index in ojyR. durJy is filled from
                    ' index 1, and index 0 stays empty.
                    durJy(durJyIdx).OldJy = i
                End If
            End If

        Next

        ' An existing row whose accepted count changed is also treated as new medicines; for
        ' example 3 stored and 4 accepted sets newMedi.
        If (dlR.Auto <> 0) And (dlR.medCount <> durJyIdx) Then newMedi = True

        dlR.medCount = durJyIdx

        ' If AddMedicine accepted no medicine, the method returns True without a Check and without
        ' writing anything.
        If UBound(durJy) = 0 Then
            Result = True
            GoTo L0
        End If

        durRltSet.ClearReport()
        durRltSet.ClearResult()


        ' A first-day call runs a full Check, copies the sent date and grant number into ojrR, and
        ' sets notResult "Y" when the total result count is 0.
        If repeatDay = False Then
            R = durClient.Check(durPres, durRltSet)
            With durPres
                ojrR.jrEtc3 = Trim(.PrscPresDt)
                ojrR.jrEtc4 = Trim(.mprscGrantNo)
            End With
            notResult = ""
            If durRltSet.Totalcnt = 0 Then notResult = "Y"
        Else
            ' A repeatDay call runs a full Check only when the earlier call had no results or the
            ' row is sent as "M"; otherwise it calls CheckIoHspDaily.
            If Trim(notResult) = "Y" Or UCase(dlR.prscYn) = "M" Then
                R = durClient.Check(durPres, durRltSet)
            Else
                R = durClient.CheckIoHspDaily(durPres)
            End If
        End If

        dlR.Etc1 = "0" '0일때 심평원전송이 안된자료
        ' Any SavedLocal value other than "0" is stored as "1", so Etc2 is always "0" or "1".
        dlR.Etc2 = durClient.SavedLocal
        If Trim(dlR.Etc2) <> "0" Then dlR.Etc2 = "1"

        j = 0
        ' Codes 0 and 16023 go on to L2 and store results; the listed codes return True right away
        ' without storing; 53015 and 53037 may retry; unlisted codes become j 3.
        Select Case R
            Case 0
                j = 0
                GoTo L2
            Case 16023
                j = 0
                Result = True
                GoTo L2
            Case 16025
                j = 2
                Result = False
                GoTo L2
            Case 12001, 12011, 16004, 16005, 16006, 16011, 16012, 32003, 32006, 32007, 33001, 33002, 33003, 33004, 33005, 33006, 39999, 50001, 59001, 59002, 59003, 59004, 59997, 59998, 59999
                j = 0
                Result = True
                GoTo L0
            Case 53008, 53011, 53012, 53014
                j = 1
                errMsg = "수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "[" & R & "] " & durClient.LastErrorMsg & _
                        vbCrLf & "처방을 수정할 수 없습니다.!!"
            Case 53015, 53037

                Select Case R '조제일자 때문에 발생하는 오류
                    Case 53015, 53037
                        ' Types are swapped in pairs: 31 and 01, 36 and 06, 35 and 05. For example
                        ' Type "01" failing with 53015 becomes "31" and is retried once; if that
                        ' fails too, cntRetry is 2 and j becomes 3. Other types go straight to j
                        ' 3.
                        If cntRetry < 2 Then
                            Select Case Trim(dlR.Type)
                                Case "31"
                                    dlR.Type = "01"
                                    GoTo Retry
                                Case "01"
                                    dlR.Type = "31"
                                    GoTo Retry
                                Case "36"
                                    dlR.Type = "06"
                                    GoTo Retry
                                Case "06"
                                    dlR.Type = "36"
                                    GoTo Retry
                                Case "35"
                                    dlR.Type = "05"
                                    GoTo Retry
                                Case "05"
                                    dlR.Type = "35"
                                    GoTo Retry

                            End Select

                            j = 3
                            errMsg = "수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "점검실패 : [" & R & "] " & durClient.LastErrorMsg
                        Else
                            j = 3
                            errMsg = "수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "점검실패 : [" & R & "] " & durClient.LastErrorMsg
                        End If
                End Select
            Case Else
                j = 3
                errMsg = "수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "점검실패 : [" & R & "] " & durClient.LastErrorMsg
        End Select
L2:
        Select Case j
            Case 0
                ' The record is written before the results are read, so a level "C" result returns
                ' False after the list and medicines are already stored.
                Call durTableInsert(dlR, durJy, durMediTb, newMedi, False)

                If durRltSet.Resultcnt > 0 Then

                    ' The count of reasons is reset before this check's results are matched.
                    dlR.reasonCnt = 0 '저장된 사유젼송 포맷이 없음
                    ReDim durRlt2(0)

                    durRltSet.RewindResult()
                    durRltSet.NextResult()
                    For i = 1 To durRltSet.Resultcnt
                        Select Case UCase(Chr(durRltSet.Level))
                            Case "C"
                                MsgBox("수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & durRltSet.MedcNMA & "[" & durRltSet.MedcCDA & "]는 절대금기 의약품입니다.!!" & vbCrLf & "처방할 수 없습니다.!!", MsgBoxStyle.Critical, "예 시 시 스 템 (주)")
                                Result = False
                                GoTo L0
                            Case "B"
                            Case "D"
                        End Select

                        ' MedicineSerialNo is used as an index into durJy. Results past its upper
                        ' bound are not recorded, but the cursor still advances.
                        If (durRltSet.MedicineSerialNo <= UBound(durJy)) Then
                            ' A reason saved earlier for the same chart, date, code, order number,
                            ' result type and level is reused and added to the report; otherwise
                            ' cReasonSeek supplies the detail, code and message.
                            If sameReasonSeek(dlR.Chart, dlR.Ymd, durJy(durRltSet.MedicineSerialNo).ysCode, durJy(durRltSet.MedicineSerialNo).orderNumber, durRltSet.Type, Chr(durRltSet.Level), reasonCD, Reason, reasonDetail, reasonCode, reasonMessage, False) = True Then
                                If rltReportAdd(durRltSet, i, reasonCD, Reason, Chr(durRltSet.Level), False) = True Then

                                End If
                            Else
                                cReasonSeek(durRltSet, reasonDetail, reasonCode, reasonMessage)

                            End If
                            rltArrayAdd(durRltSet, durRlt2, reasonDetail, reasonCode, reasonMessage)
                            If repeatDay = False Then
                                ' jrEtc5 is overwritten for each recorded result, so it ends up
                                ' holding the last result's MrgNo.
                                ojrR.jrEtc5 = Trim(durRltSet.MrgNo)
                            End If
                        End If
                        durRltSet.NextResult()
                    Next
                    ' Old reason rows for this record are removed, except those with dc '1',
                    ' before durRltInsert writes the new ones.
                    If dlR.Auto > 0 Then
                        sqlStr = " DELETE FROM durreasonlist "
                        sqlStr = sqlStr & vbCrLf & " WHERE drl_dlauto = " & dlR.Auto & " "
                        sqlStr = sqlStr + vbCrLf & " AND drl_dc <> '1' "
                        My_EXECUTE(myCon, sqlStr, "")
                    End If
                    Call durRltInsert(dlR, durRltSet, durRlt2, durJy, ojyR, durMediTb)
                Else
                    ' When there are no results, the old reason rows (except dc '1') are removed,
                    ' so none are kept from a previous check.
                    If dlR.Auto > 0 Then
                        sqlStr = " DELETE FROM durreasonlist "
                        sqlStr = sqlStr & vbCrLf & " WHERE drl_dlauto = " & dlR.Auto & " "
                        sqlStr = sqlStr + vbCrLf & " AND drl_dc <> '1' "
                        My_EXECUTE(myCon, sqlStr, "")
                    End If

                End If
                Result = True

                GoTo L0
            Case 1
                If MsgBox(errMsg & vbCrLf & vbCrLf & _
                       "그래도, 계속하시겠습니까?" & vbCrLf & _
                       "계속하시면 심평원에 전송된 데이터와 달라질수 있습니다.!!", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "DUR 고객센터 (☎1644-2000)") = MsgBoxResult.No Then
                    Result = False
                    If entryAuto = 0 Then

                        sqlStr = " DELETE FROM durlist "
                        sqlStr = sqlStr & vbCrLf & " WHERE dl_auto = " & dlR.Auto & " "
                        sqlStr = sqlStr + vbCrLf & " AND dl_dc <> '1' "
                        My_EXECUTE(myCon, sqlStr, "")
                    End If
                    GoTo L0
                Else
                    ' "Yes" stores the list and medicines as they are, without reading or storing
                    ' any results.
                    Call durTableInsert(dlR, durJy, durMediTb, newMedi, False)
                    Result = True
                    GoTo L0
                End If
            Case 2
                Result = False
                MsgBox("수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "표준결과창에서 사유전송을 취소 하였습니다.!!", MsgBoxStyle.Critical, "예 시 시 스 템 (주)")
                If entryAuto = 0 Then

                    sqlStr = " DELETE FROM durlist "
                    sqlStr = sqlStr & vbCrLf & " WHERE dl_auto = " & dlR.Auto & " "
                    sqlStr = sqlStr + vbCrLf & " AND dl_dc <> '1' "
                    My_EXECUTE(myCon, sqlStr, "")
                End If
                GoTo L0
            Case Else
                ' Branch 3 shows the error text built for the code and returns False, removing the
                ' row only under the same entryAuto rule as branches 1 and 2.
                Call MsgBox(errMsg, MsgBoxStyle.Critical, "DUR 고객센터 (☎1644-2000)")
                If entryAuto = 0 Then
                    sqlStr = " DELETE FROM durlist "
                    sqlStr = sqlStr & vbCrLf & " WHERE dl_auto = " & dlR.Auto & " "
                    sqlStr = sqlStr + vbCrLf & " AND dl_dc <> '1' "
                    My_EXECUTE(myCon, sqlStr, "")

                End If
                Result = False

                GoTo L0
        End Select

L0:
        Return Result

    End Function

End Class
