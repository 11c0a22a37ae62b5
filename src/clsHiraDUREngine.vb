Imports System.Windows.Forms
Imports HiraDur
Imports MySql.Data.MySqlClient
Imports pelnodexModels
Imports pelnodexModCommon
Imports pelnodexModCommon.modCommon
Imports pelnodexCalculateStructure.clsCalculateStructure
Imports pelnodexModComSpread.modComSpread
Imports pelnodexVarSetup.clsVarSetup
Imports jalteTix.modHiraDUREngine

Public Class clsHiraDUREngine

    ''' <summary>
    ''' Wraps MySqlHelper.EscapeString for values embedded inside the single-quoted SQL literals
    ''' built in this class. Concatenating with "" first turns a Nothing argument into an empty
    ''' string, so unset fields can be passed without a null check.
    ''' </summary>
    Private Function EscapeSql(value As String) As String
        Return MySqlHelper.EscapeString(value & "")
    End Function

    Private Function wecodeSeek(wJy() As jyRecord, yCode As String) As String
        Dim idx As Long
        Dim wecode As String

        wecode = ""
        For idx = 1 To UBound(wJy, 1)
            With wJy(idx)
                If Trim(.yCode) = Trim(yCode) Then
                    wecode = .Wecode
                    Exit For
                End If
            End With
        Next
        wecodeSeek = wecode
    End Function

    ''' <summary>
    ''' Returns the trimmed reason text of the first durreason row that matches the visit keys from
    ''' wJr and the given date, or "" when no row matches. The keys mirror those used by
    ''' durReasonExist, so the two functions see the same set of rows for a visit.
    ''' </summary>
    Private Function DURReasonSeek(dbCon As MySqlConnection, wJr As jrRecord, Ymd As String, Optional SaveGubun As Integer = 0) As String
        Dim Rs As DataTable
        Dim sqlStr As String

        sqlStr = " SELECT durr_reason FROM durreason "
        sqlStr = sqlStr & vbCrLf & " WHERE durr_saup = '" & wJr.Saup & "' "
        ' SaveGubun 3 forces the weibgu key to '2' whatever wJr.Weibgu holds; any other value uses
        ' the visit's own Weibgu.
        If SaveGubun = 3 Then
            sqlStr = sqlStr & vbCrLf & " AND durr_weibgu = '2' "
        Else
            sqlStr = sqlStr & vbCrLf & " AND durr_weibgu = '" & wJr.Weibgu & "' "
        End If
        sqlStr = sqlStr & vbCrLf & " AND durr_chart = '" & wJr.Chart & "' "
        sqlStr = sqlStr & vbCrLf & " AND durr_yuhyung = '" & wJr.Yuhyung & "' "
        ' The jinchal key joins the filter only when the site's kSetup10 is "M" or its trimmed
        ' kSetup28 is "Y", both compared case-insensitively; otherwise rows from different jinchal
        ' values for the same chart and date all match.
        If UCase(WKSREC(wJr.Saup).kSetup10) = "M" Or UCase(Trim(WKSREC(wJr.Saup).kSetup28)) = "Y" Then
            sqlStr = sqlStr & vbCrLf & " AND durr_jinchal = '" & wJr.Jinchal & "' "
        End If
        sqlStr = sqlStr & vbCrLf & " AND durr_ymd = '" & Ymd & "' "

        Rs = My_SELECT(myCon, sqlStr, "")
        If Rs.Rows.Count = 0 Then
            DURReasonSeek = ""
        Else
            ' Select() with no filter returns all rows, so (0) is the first row in table order;
            ' appending "" makes a null column come out as an empty string before Trim.
            DURReasonSeek = Trim(Rs.Select()(0).Item("durr_reason") & "")
        End If
        Rs = Nothing
    End Function

    ''' <summary>
    ''' Reports whether a durreason row exists for the visit keys plus a specific medicine pair
    ''' (yCode, dyCode), date and result type, applying the same weibgu and jinchal rules as
    ''' DURReasonSeek. durType is placed inside quotes, so an Integer 3 is compared as the text '3'.
    ''' </summary>
    Private Function durReasonExist(dbCon As MySqlConnection, wJr As jrRecord, Ymd As String, durType As Integer,
                                    yCode As String, dyCode As String, Optional SaveGubun As Integer = 0) As Boolean
        Dim sqlStr As String

        sqlStr = " SELECT durr_ycode FROM durreason "
        sqlStr = sqlStr & vbCrLf & " WHERE durr_saup = '" & wJr.Saup & "' "
        If SaveGubun = 3 Then
            sqlStr = sqlStr & vbCrLf & " AND durr_weibgu = '2' "
        Else
            sqlStr = sqlStr & vbCrLf & " AND durr_weibgu = '" & wJr.Weibgu & "' "
        End If
        sqlStr = sqlStr & vbCrLf & " AND durr_chart = '" & wJr.Chart & "' "
        sqlStr = sqlStr & vbCrLf & " AND durr_yuhyung = '" & wJr.Yuhyung & "' "
        If UCase(WKSREC(wJr.Saup).kSetup10) = "M" Or UCase(Trim(WKSREC(wJr.Saup).kSetup28)) = "Y" Then
            sqlStr = sqlStr & vbCrLf & " AND durr_jinchal = '" & wJr.Jinchal & "' "
        End If
        sqlStr = sqlStr & vbCrLf & " AND durr_ymd = '" & Ymd & "' "
        sqlStr = sqlStr & vbCrLf & " AND durr_ycode = '" & yCode & "' "
        sqlStr = sqlStr & vbCrLf & " AND durr_dycode = '" & dyCode & "' "
        sqlStr = sqlStr & vbCrLf & " AND durr_type = '" & durType & "' "

        ' Existence only: one matching row or several both give True.
        If My_SELECT(myCon, sqlStr, "").Rows.Count = 0 Then
            durReasonExist = False
        Else
            durReasonExist = True
        End If
    End Function

    ''' <summary>
    ''' Writes one durreason row from a single DUR result: visit keys from wJr, the medicine pair
    ''' codes, names, ingredient and dose figures from durResult, and the reason, patient and
    ''' prescription data supplied by the caller. REPLACE INTO deletes any row sharing a unique key
    ''' with the new one before inserting, so saving the same result twice leaves one row. Free-text
    ''' values (patient name, phone, message, reason, medicine and ingredient names) go through
    ''' EscapeSql. durr_ymd is taken from wJr.Ymd, not from the Ymd argument. Returns True once the
    ''' statement has been issued.
    ''' </summary>
    Private Function DURReasonSave(dbCon As MySqlConnection, wJr As jrRecord, Ymd As String, durResult As durResultSet, _
                                  durReason As String, Yoyangkiho As String, Suname As String, Jumin As String, Symd As String, _
                                  Gyobu As String, Telephone As String, Wecode As String, dWecode As String, durCnt As Long, durEnd As String, _
                                  tYuhyung As String) As Boolean
        Dim saveSql As String

        durReason = GetStr(durReason, 0)

        saveSql = " REPLACE INTO durreason "
        saveSql = saveSql & vbCrLf & " ( durr_saup, durr_weibgu, durr_chart, durr_yuhyung, durr_jinchal, durr_ymd, durr_ycode, durr_dycode, durr_type, durr_durcnt, durr_end, durr_isurerType, durr_yoyangkiho, durr_suname, durr_jumin, "
        saveSql = saveSql & vbCrLf & " durr_symd, durr_gyobukiho, durr_gyobu, durr_telephone, durr_message, durr_reason, durr_usetogether, durr_agelimit, durr_agelimival, durr_agelimiunit, durr_safetype, durr_doubleycode, durr_yakgu, "
        saveSql = saveSql & vbCrLf & " durr_wecode, durr_yname, durr_sungbun, durr_sungname, durr_htoyak, durr_haesu, durr_chongto, durr_dyakgu, durr_dwecode, durr_dyname, durr_dsungbun, durr_dsungname, durr_dhtoyak, durr_dhaesu, "
        saveSql = saveSql & vbCrLf & " durr_dchongto, durr_file, durr_etc1, durr_etc2, durr_etc3, durr_etc4, durr_etc5 ) "
        saveSql = saveSql & vbCrLf & " VALUES ( "
        saveSql = saveSql & vbCrLf & " '" & wJr.Saup & "', '" & wJr.Weibgu & "', '" & wJr.Chart & "', '" & wJr.Yuhyung & "', '" & wJr.Jinchal & "', "
        ' MedicineCodeA and MedicineCodeB become durr_ycode and durr_dycode, the same pair that
        ' durReasonExist looks up; durCnt is written unquoted as a number.
        saveSql = saveSql & vbCrLf & " '" & wJr.Ymd & "', '" & durResult.MedicineCodeA & "', '" & durResult.MedicineCodeB & "', '" & durResult.Type & "', " & durCnt & ", "
        saveSql = saveSql & vbCrLf & " '" & durEnd & "', '" & tYuhyung & "', '" & Yoyangkiho & "', '" & EscapeSql(Suname) & "', '', '" & Symd & "', "
        saveSql = saveSql & vbCrLf & " '" & Yoyangkiho & "', '" & Gyobu & "', '" & EscapeSql(Telephone) & "', '" & EscapeSql(durResult.Message) & "', '" & EscapeSql(durReason) & "', "
        ' UseTogether and the frequency fields further on are written unquoted, so they take VB's
        ' string form of the numeric value.
        saveSql = saveSql & vbCrLf & " " & durResult.UseTogether & ", '" & durResult.ageLimit & "', '" & durResult.AgeLimitVal & "', '" & durResult.AgeLimitUnit & "', '" & durResult.SafeType & "', "
        saveSql = saveSql & vbCrLf & " '" & durResult.HighQuantityMedicineCode & "', '" & durResult.PrscTypeCodeA & "', '" & Wecode & "', '" & EscapeSql(durResult.MedicineNameA) & "', "
        saveSql = saveSql & vbCrLf & " '" & durResult.IngrCodeA & "', '" & EscapeSql(durResult.IngrNameA) & "', " & durResult.MqtyFreqA & ", " & durResult.ExecFreqA & ", " & durResult.MdcnExecFreqA & ", "
        saveSql = saveSql & vbCrLf & " '" & durResult.PrscTypeCodeB & "', '" & dWecode & "', '" & EscapeSql(durResult.MedicineNameB) & "', '" & durResult.IngrCodeB & "', '" & EscapeSql(durResult.IngrNameB) & "', "
        ' The six trailing literals fill durr_file and durr_etc1 to durr_etc5 with a single space
        ' each.
        saveSql = saveSql & vbCrLf & " " & durResult.MqtyFreqB & ", " & durResult.ExecFreqB & ", " & durResult.MdcnExecFreqB & ", ' ', ' ', ' ', ' ', ' ', ' ' ) "
        My_EXECUTE(myCon, saveSql, "")
        DURReasonSave = True
    End Function

    ''' <summary>
    ''' Shows a Korean description for a DUR module result code in an information box. Codes
    ''' 2000-2005 concern reading the DUR path, DB file and server settings, 3000 covers DB work,
    ''' 4000-4008 cover socket setup, server access, download, result transfer and certificate
    ''' state, and 5000-5019 cover invalid prescription fields and failed check categories. Any code
    ''' not listed, including 0, leaves Msg empty and nothing is shown.
    ''' </summary>
    Private Sub durErrorMessage(sendResult As Integer)
        Dim Msg As String

        Msg = ""
        Select Case sendResult
            Case 1 : Msg = "알 수 없는 오류가 발생했습니다."
            Case 2000 : Msg = "DUR 경로 정보를 읽어올 수 없습니다."
            Case 2001 : Msg = "DUR 경로가 존재하지 않습니다."
            Case 2002 : Msg = "DB 파일 이름 정보를 읽어올 수 없습니다."
            Case 2003 : Msg = "해당 경로에 DB 파일이 존재하지 않습니다."
            Case 2004 : Msg = "DB 버전을 읽어올 수 없습니다."
            Case 2005 : Msg = "서버 정보를 읽어올 수 없습니다."
            Case 3000 : Msg = "DB 작업 처리 중 오류가 발생했습니다."
            Case 4000 : Msg = "Winsock 초기화 실패"
            Case 4001 : Msg = "서버에 접속할 수 없습니다."
            Case 4002 : Msg = "서버로부터 DB 파일 정보를 읽어올 수 없습니다."
            Case 4003 : Msg = "서버로부터 DB 파일을 다운로드할 수 없습니다."
            Case 4004 : Msg = "점검 결과를 서버로 전송하지 못했습니다."
            Case 4005 : Msg = "전송할 점검 결과가 없습니다."
            Case 4006 : Msg = "DB 업데이트 구분이 올바르지 않습니다."
            Case 4007 : Msg = "미전송건 재전송이 실패하였습니다."
            Case 4008 : Msg = "인증서가 취소되었습니다."
            Case 5000 : Msg = "처방전 발행기관 기호가 올바르지 않습니다."
            Case 5001 : Msg = "요양개시일이 올바르지 않습니다."
            Case 5002 : Msg = "처방전 발행기관 기호가 올바르지 않습니다."
            Case 5003 : Msg = "처방전 교부번호가 올바르지 않습니다."
            Case 5004 : Msg = "수진자의 주민번호가 올바르지 않습니다."
            Case 5005 : Msg = "수진자의 성명이 올바르지 않습니다."
            Case 5006 : Msg = "보험자 구분이 올바르지 않습니다."
            Case 5007 : Msg = "입원외래 구분이 올바르지 않습니다."
            Case 5008 : Msg = "처방전 발행일자가 올바르지 않습니다."
            Case 5009 : Msg = "병용금기 점검 실패"
            Case 5010 : Msg = "연령금기 점검 실패"
            Case 5011 : Msg = "안전성 점검 실패"
            Case 5012 : Msg = "저함량 점검 실패"
            Case 5013 : Msg = "최대용량 점검 실패"
            Case 5014 : Msg = "최대기간 점검 실패"
            Case 5015 : Msg = "약품코드 오류"
            Case 5016 : Msg = "성분코드 오류"
            Case 5017 : Msg = "분류유형코드 오류(1,3,5,8 이외의 값)"
            Case 5018 : Msg = "분류유형코드 오류(1,8은 현재 해당사항 없음)"
            Case 5019 : Msg = "점검결과구분 코드 오류"
        End Select
        ' Only a recognised code produces a dialog, so callers may pass any value safely without
        ' filtering first.
        If Trim(Msg) <> "" Then
            MsgBox(Msg, MsgBoxStyle.Information, "샘플메디 (주)")
        End If
    End Sub

    ''' <summary>
    ''' Thin wrapper returning DURUpdate's result; the connection, path and notWindowsXp value are
    ''' forwarded unchanged.
    ''' </summary>
    Public Function HiraDURUpdate(dbCon As MySqlConnection, DURPath As String, Optional notWindowsXp As String = "") As Boolean
        HiraDURUpdate = DURUpdate(dbCon, DURPath, notWindowsXp)
    End Function

    Public Function HiraDURList(tCon As MySqlConnection, sRec As SuRec, ksRec() As KwaSuRec) As Boolean
        ' If the DUR list window is already open it is restored from minimized and False is
        ' returned, so at most one instance is opened through this method; otherwise a new window
        ' is placed at the top-left corner and True returned. The connection and record arguments
        ' are not passed to the form.
        If FormActing("frmHiraDURList") Then
            With Application.OpenForms("frmHiraDURList")
                .WindowState = FormWindowState.Normal
            End With
            HiraDURList = False
            Exit Function
        End If

        With New frmHiraDURList
            .Left = 0
            .Top = 0
            .Show()
            HiraDURList = True
        End With
    End Function

    Public Sub HIRADUR2Sync(Yoyangkiho As String)
        Dim durClient As IHIRAClient

        ' The client is created late-bound by its COM class name; a missing or failing
        ' registration surfaces as an exception to the caller.
        durClient = CType(CreateObject("HiraDur.Client"), IHIRAClient)
        durClient.AdminCode = Trim(Yoyangkiho)
        durClient.SyncDB(Yoyangkiho)
    End Sub

    ''' <summary>
    ''' Turns a client error code into its help text; CInt raises an OverflowException for a code
    ''' outside the Integer range.
    ''' </summary>
    Private Function HIRADURErrorMessage(durClient As IHIRAClient, errCode As Long) As String
        Return durClient.GetHelpMessage(CInt(errCode))
    End Function

    ''' <summary>
    ''' Older prescribing check for one visit: loads or creates the durlist record in dlR, fills
    ''' durPres, adds each eligible line of wJy and runs Check or only its first step, retrying
    ''' inside the loop for some server codes. An absolute contraindication aborts with False; other
    ''' results go to frmHiraDurReason, and confirmed reasons are saved per result and copied into
    ''' the caller's wJy lines as Etc6/Etc7. Returns True when the check passed, was skipped or the
    ''' user accepted a warning, and False on license failure, contraindication, cancel or error.
    ''' </summary>
    Public Function HIRADUR2Send(tCon As MySqlConnection, sRec As SuRec, ksRec() As KwaSuRec, durClient As IHIRAClient, durPres As IHIRAPrescription, durRltSet As IHIRAResultSet, _
                           Yoyangkiho As String, WJ As wjtRecord, wJr As jrRecord, wJy() As jyRecord, Ymd As String, Gyobu As String, _
                           durSymd As String, durHot As String, pIlsu As Integer, jojeChamgo As String, _
                           inChanged As Boolean, tappPath As String, tUser As String, Optional notSend As Boolean = False) As Boolean

        Dim ierr As Long
        Dim licSw As String = ""
        Dim msgC As String = ""
        Dim durAdminType As String
        Dim idx1 As Long
        Dim idx2 As Integer
        Dim durSqlStr As String

        Dim i As Long
        Dim durJyIdx As Long
        Dim durJy() As jyRecord
        Dim autoChange As Boolean
        Dim ntJuminChange As Boolean
        Dim maxChk As Boolean
        Dim dAuto As Double

        Dim Hmaxgb As String

        ' USERNAME is not a local, so the value set here stays in effect after the call; a new
        ' durlist record takes it as inUser.
        USERNAME = tUser

        ' Any kSetup10 other than "M" (compared case-insensitively) is replaced by "L" before the
        ' license lookup.
        Hmaxgb = Trim(WKSREC(wJr.Saup).kSetup10)
        If UCase(Hmaxgb) <> "M" Then Hmaxgb = "L"

        ' licenseSeek supplies licSw, the value later sent as AppIssueCode; when it returns False
        ' nothing is checked and the method returns False.
        If licenseSeek("0", Hmaxgb, "B", Trim(WSREC.EdiDir), licSw) = False Then
            HIRADUR2Send = False
            Exit Function
        End If

        ' Maps the visit's insurance type to the DUR insurer type: "04" and "05" pass through
        ' unless Gongsang is "7", which gives "07"; "07" becomes "11", "08" becomes "10", and
        ' anything else "09". Example: Yuhyung "05" with Gongsang "7" sends "07", while Yuhyung
        ' "01" sends "09".
        Select Case Trim(wJr.Yuhyung)
            Case "04"
                If Trim(wJr.Gongsang) = "7" Then
                    durAdminType = "07"
                Else
                    durAdminType = "04"
                End If
            Case "05"
                If Trim(wJr.Gongsang) = "7" Then
                    durAdminType = "07"
                Else
                    durAdminType = "05"
                End If
            Case "07"
                durAdminType = "11"
            Case "08"
                durAdminType = "10"
            Case Else
                durAdminType = "09"
        End Select

        ' autoChange flips to True at most once, when a 53004 reply makes the loop resend as a
        ' brand-new prescription; being True also blocks a second such resend.
        autoChange = False

        ' Lines are 1-based with slot 0 unused, so the upper bound is also the number of lines.
        idx1 = UBound(wJy, 1)   '2023.08.22  보험구분 =='전체'인 경우 자보일 있을수 있음

        ' durListRead returns the stored record for this visit, with Auto 0 meaning none exists
        ' yet; the result lives in the shared dlR, which is later passed to durListSave.
        dlR = durListRead(wJr, "0", "")
        If dlR.Auto = 0 Then
            ' maxGyobuSeek gives a full grant-number string; characters 9-13 hold the five-digit
            ' serial kept in .Gyobu. Example: a string of eight date digits followed by "00012"
            ' stores 12.
            Gyobu = maxGyobuSeek(wJr)

            With dlR
                .Auto = 0
                .jrAuto = wJr.Auto
                .Saup = wJr.Saup
                .Weibgu = wJr.Weibgu
                .Chart = wJr.Chart
                .Yuhyung = wJr.Yuhyung
                .Jinchal = wJr.Jinchal
                .Ymd = wJr.Ymd

                .Gyobu = Val(Mid(Gyobu, 9, 5))
                .adminType = "M"
                .Jumin = wJr.Jumin
                ' A new record keeps at most the first 10 characters of the patient name; the
                ' stored-record branch below copies the name unshortened.
                .Suname = Strings.Left(wJr.Suname, 10)
                .Tel = WJ.Tel
                .Pregnant = wJr.Gongje
                .Yoyangkiho = Yoyangkiho
                .Hospital = Trim(WKSREC(wJr.Saup).SangHo)
                .inTime = wJr.Time & "01"
                .docName = wJr.Jr16
                .docType = "AA"
                .Meonheo = wJr.Jr15
                .VCode = wJr.Jr18
                .Kwamok = wJr.Jr19
                ' When Jr19 is blank the visit's own Kwamok is used as the department code.
                If Trim(.Kwamok) = "" Then
                    .Kwamok = Trim(wJr.Kwamok)
                End If
                .skCode = wJr.Jr17
                .Type = wJr.Jr20
                .jojeChamgo = jojeChamgo
                .Ilsu = pIlsu
                .swCode = "<SW_VENDOR_CODE>"
                .swLicense = licSw '서버에서 lic 값이 없는 경우도 있음
                ' When the 5th character of server setup "00"/"081" is "Y" (any case), a fixed
                ' license string replaces the value from licenseSeek.
                If (UCase(Mid(serverSetupRead("00", "081"), 5, 1)) = "Y") Then
                    .swLicense = "<SW_LICENSE_CODE>"
                End If

                ' A new record is sent with PrscYN "N"; a stored one is resent as "M", and the
                ' retry branches below switch between the two.
                .prscYn = "N"

                ' medCount stores the full line count so a later call can tell whether lines were
                ' added or removed.
                .medCount = idx1
                .Dc = 0
                .inUser = USERNAME
            End With
        Else
            ' Stored record, caller reports no change and the line count equals the stored
            ' medCount: the earlier result stands and nothing is sent.
            If inChanged = False And idx1 = dlR.medCount Then
                HIRADUR2Send = True
                Exit Function
            End If

            With dlR
                .Jinchal = wJr.Jinchal
                .Jumin = wJr.Jumin
                .Suname = wJr.Suname
                .Tel = WJ.Tel
                .Pregnant = wJr.Gongje
                .docName = wJr.Jr16
                .docType = "AA"
                .Meonheo = wJr.Jr15
                .VCode = wJr.Jr18
                .Kwamok = wJr.Jr19
                If Trim(.Kwamok) = "" Then
                    .Kwamok = Trim(wJr.Kwamok)
                End If
                .skCode = wJr.Jr17
                .Type = wJr.Jr20
                .jojeChamgo = jojeChamgo
                .Ilsu = pIlsu
                .swCode = "<SW_VENDOR_CODE>"
                .swLicense = licSw
                If (UCase(Mid(serverSetupRead("00", "081"), 5, 1)) = "Y") Then
                    .swLicense = "<SW_LICENSE_CODE>"
                End If

                .prscYn = "M"
                .medCount = idx1

                ' Rebuilds the grant number from the stored date and serial, zero-padded to five
                ' digits, so serial 12 gives Ymd & "00012"; a stored serial of 0 means none was
                ' assigned, so a fresh one is taken.
                Gyobu = .Ymd & Format(.Gyobu, "00000")
                If .Gyobu = 0 Then
                    Gyobu = maxGyobuSeek(wJr)
                    .Gyobu = Val(Mid(Gyobu, 9, 5))
                End If
            End With
        End If

        ' Each pass rebuilds the prescription from scratch; Continue Do in the error handling
        ' re-enters here with changed dlR fields, and the Exit Do at the bottom ends the loop
        ' after any pass that did not retry.
        Do
            durClient.AdminCode = Trim(Yoyangkiho)

            durPres.ClearMedicine()

            ' dAuto keeps the record key as it stood when the pass began; the cancel and error
            ' paths delete the durlist row only when it was 0, so a record that existed before
            ' this call is never removed by them.
            dAuto = dlR.Auto

            With durPres
                .AdminType = "M"
                .JuminNo = dlR.Jumin
                .PatNm = dlR.Suname
                .PatTelNo = dlR.Tel
                .InsurerType = durAdminType
                .PregWmnYN = "N"
                ' The pregnancy flag is "Y" only when Gongje is "1"; every other value sends "N".
                If Trim(dlR.Pregnant) = "1" Then .PregWmnYN = "Y"
                .MprscIssueAdmin = Trim(dlR.Yoyangkiho)
                ' mprscGrantNo carries the full grant string (date plus five-digit serial) built
                ' above, not just the serial.
                .mprscGrantNo = Gyobu
                .PrscAdminName = dlR.Hospital
                .PrscTel = WKSREC(wJr.Saup).TelNo
                .PrscFax = WKSREC(wJr.Saup).FaxNo
                .PrscPresDt = Ymd
                .PrscPresTm = dlR.inTime
                .PrscLicType = dlR.docType
                .DrLicNo = dlR.Meonheo
                .PrscName = dlR.docName
                .MainSick = dlR.skCode
                .PrscMdFee = dlR.VCode
                .Dsbjt = dlR.Kwamok
                .PrscClCode = dlR.Type
                .PrscRef = dlR.jojeChamgo
                .PrscIjCtm = ""
                .PrscPeriod = dlR.Ilsu
                .PrscUsage = ""
                .AppIssueAdmin = dlR.swCode
                .AppIssueCode = dlR.swLicense
                .PrscYN = dlR.prscYn
            End With

            maxChk = False
            ntJuminChange = False
            ReDim durJy(0)
            durJyIdx = 0
            For i = 1 To idx1
                With wJy(i)
                    ' For PrscClCode "06" only lines with TewonYak "1" are checked; every other
                    ' code checks all lines.
                    If Not (Trim(durPres.PrscClCode) = "06" And Trim(.TewonYak) <> "1") Then
                        ' ntJuminChange becomes True when a stored record exists and an included
                        ' line has OldJy 0; it is the precondition for the 53004 resend as a new
                        ' prescription.
                        If dlR.Auto <> 0 And .OldJy = 0 And ntJuminChange = False Then
                            ntJuminChange = True
                        End If
                        ' Once that resend has started, lines with a nonzero OldJy are left out,
                        ' so the new prescription carries only the OldJy 0 lines.
                        If Not (autoChange And .OldJy <> 0) Then
                            ierr = durPres.AddMedicine(.Yakgu, .yCode, .Myung, .Sungbun, "", .Htoyak, .Haesu, .Chongto, .Jy31, .Jy32, .Jy33)
                            ' A rejected line is reported and skipped; the check still runs for
                            ' the lines that were accepted.
                            If ierr <> 0 Then
                                MsgBox("오류 : AddMedicine 실패" & .Myung & "[" & .ysCode & "]" & vbCrLf & HIRADURErrorMessage(durClient, ierr), MsgBoxStyle.Critical, "샘플메디 (주)")
                            Else
                                ' Any accepted line with hCode "03" enables the full Check below;
                                ' without one only the first step runs.
                                If Trim(.hCode) = "03" Then
                                    maxChk = True
                                End If
                                durJyIdx = durJyIdx + 1
                                ReDim Preserve durJy(durJyIdx)
                                durJy(durJyIdx) = wJy(i)
                                durJy(durJyIdx).OldJy = i
                            End If
                        End If
                    End If
                End With
            Next

            ' No line was accepted, because none was eligible or all were rejected, so there is
            ' nothing to check and the call counts as success.
            If UBound(durJy, 1) = 0 Then   '점검할 약품이 없다면
                HIRADUR2Send = True
                Exit Function
            End If

            ' Both report and result lists are cleared before every check, so a retry pass never
            ' mixes in results from the previous pass.
            durRltSet.ClearReport()
            durRltSet.ClearResult()
            ' The first-step check is used for Weibgu "1" with Jr20 "08", when no line had hCode
            ' "03", or when the caller set notSend; Etc1 records the path ("1" first step, "0"
            ' full). Only the full-check branch normalises Etc2 to "0" or "1"; the first-step
            ' branch stores SavedLocal as returned.
            If (Trim(wJr.Weibgu) = "1" And Trim(wJr.Jr20) = "08") Or (maxChk = False) Or (notSend = True) Then
                ierr = durClient.CheckOnlyFirstStep(durPres, durRltSet)
                dlR.Etc1 = "1"
                dlR.Etc2 = durClient.SavedLocal
            Else
                ierr = durClient.Check(durPres, durRltSet)
                dlR.Etc1 = "0"
                dlR.Etc2 = durClient.SavedLocal
                If Trim(dlR.Etc2) <> "0" Then dlR.Etc2 = "1"
            End If

            ' The record is saved before the return code is judged, so even failed attempts leave
            ' a durlist row; the cleanup paths below remove it only when this call created it.
            durListSave(dlR, False)

            idx2 = 0
            ' Return codes fall into groups: 0 goes on to the results; 16023/16025 and the listed
            ' module and network codes end with True without reviewing results; 53004, 53005 and
            ' 53007 may retry; 53008-53014 ask the user; anything else is an error.
            Select Case ierr     '(accurrency) 참조 :  에러코드 정의
                Case 0      '성공
                    idx2 = 0
                Case 16023, 16025 '유효하지않은 약품코드는 삭제후 다시 점검(16023)
                    idx2 = 0
                    HIRADUR2Send = True
                    Exit Function
                Case 12001, 12011, 16004, 16005, 16006, 16011, 16012, _
                    32003, 32006, 32007, 33001, 33002, 33003, 33004, 33005, 33006, _
                    39999, 50001, 59001, 59002, 59003, 59004, 59997, 59998, 59999
                    idx2 = 0
                    HIRADUR2Send = True
                    Exit Function
                ' 53004 on a stored record that has OldJy 0 lines: the stored key is dropped, a
                ' new grant serial taken, the prescription sent as new ("N") and the loop retried
                ' with only those lines. On a second 53004, or without such lines, the user is
                ' warned instead.
                Case 53004
                    If ntJuminChange And Not autoChange Then
                        With dlR
                            .Auto = 0
                            Gyobu = maxGyobuSeek(wJr)
                            .Gyobu = Val(Mid(Gyobu, 9, 5))
                            .prscYn = "N"
                        End With
                        autoChange = True
                        Continue Do
                    End If
                    idx2 = 1
                    msgC = "[" & ierr & "] " & durClient.LastErrorMsg _
                            & vbCrLf & "처방을 수정할 수 없습니다.!!"
                ' 53005/53007: the same prescription is sent again flagged as modified ("M").
                Case 53005, 53007
                    dlR.prscYn = "M"
                    Continue Do
                Case 53008, 53011, 53012, 53014  '존속기간 경고
                    idx2 = 1
                    msgC = "[" & ierr & "] " & durClient.LastErrorMsg _
                            & vbCrLf & "처방을 수정할 수 없습니다.!!"
                Case Else   '제외
                    ' idx2 2 marks an error the user cannot override: it is shown and the method
                    ' returns False.
                    idx2 = 2
                    msgC = "점검실패 : " & "[" & ierr & "]" & " " & durClient.LastErrorMsg
            End Select

            Exit Do
        Loop

        ' idx2 0 reviews the results, 1 is a warning the user may override, and any other value is
        ' a fatal error.
        Select Case idx2
            Case 0
                ' Results are read with RewindResult followed by NextResult before the first read,
                ' and the cursor advances at the end of each of the Totalcnt iterations.
                If durRltSet.Totalcnt > 0 Then
                    dlR.reasonCnt = 0
                    ReDim durRlt2(0)
                    durRltSet.RewindResult()
                    durRltSet.NextResult()
                    For i = 1 To durRltSet.Totalcnt
                        ' Level holds a character code that Chr turns into a letter; "C" is
                        ' treated as an absolute contraindication, so the method stops with False
                        ' before saving any reason or showing the reason form.
                        If UCase(Chr(durRltSet.Level)) = "C" Then '절대금기인 경우
                            MsgBox(durRltSet.MedcNMA & "[" & durRltSet.MedcCDA & "]는 절대금기 의약품입니다.!!" & vbCrLf & _
                                    "처방할 수 없습니다.!!", MsgBoxStyle.Critical, "샘플메디 (주)")
                            HIRADUR2Send = False
                            Exit Function
                        End If

                        ' durRlt2 is rebuilt for this check and is later indexed by the result
                        ' set's Index.
                        rltArrayAdd(durRltSet, durRlt2, "", "", "")

                        durRltSet.NextResult()
                    Next

                    ' For a stored record, the previous reason rows that are not cancelled are
                    ' cleared before the new results are saved.
                    If dlR.Auto > 0 Then                        '기존 전송건이 있는 경우
                        durSqlStr = " DELETE FROM durreasonlist "
                        durSqlStr = durSqlStr & vbCrLf & " WHERE drl_dlauto = " & dlR.Auto & " "
                        durSqlStr = durSqlStr & vbCrLf & " AND drl_dc <> '1' "
                        My_EXECUTE(myCon, durSqlStr, "")
                    End If

                    ' durCancel starts True, so closing the form without confirming counts as a
                    ' cancel; durResultList fills the form from the result set before it is shown.
                    With New frmHiraDurReason
                        .durCancel = True
                        .durClient = durClient
                        .durPres = durPres
                        .durRltSet = durRltSet
                        .durResultList()
                        .ShowDialog()
                        If .durCancel Then
                            HIRADUR2Send = False
                            MsgBox("사유전송을 취소 하였습니다.!!", MsgBoxStyle.Critical, "샘플메디 (주)")
                            ' Only a durlist row created by this call is removed; a record that
                            ' existed before keeps the state durListSave gave it above.
                            If dAuto = 0 Then
                                durSqlStr = " DELETE FROM durlist "
                                durSqlStr = durSqlStr & vbCrLf & " WHERE dl_auto = " & dlR.Auto & " "
                                durSqlStr = durSqlStr & vbCrLf & " AND dl_dc <> '1' "
                                My_EXECUTE(myCon, durSqlStr, "")
                            End If

                        Else

                            HIRADUR2Send = True
                            With durRltSet
                                .RewindResult()
                                .NextResult()
                                ' Second pass over the results after confirmation: each result's
                                ' reason row is saved with its running number i, and the matching
                                ' durJy line, found by MedicineSerialNo, supplies the order number
                                ' and line codes.
                                For i = 1 To durRltSet.Totalcnt
                                    durReasonListSave(CInt(i), dlR, durRlt2(durRltSet.Index), durJy(durRltSet.MedicineSerialNo).ysCode, durJy(durRltSet.MedicineSerialNo).orderNumber, durJy(durRltSet.MedicineSerialNo).Jy31, durJy(durRltSet.MedicineSerialNo).Jy32, "")

                                    ' Result types "0", "1", "2" and "6" are written back to the
                                    ' caller's line through OldJy: Etc6 receives the type and Etc7
                                    ' the message, with type "0" also appending drug B's name in
                                    ' parentheses. Arrays are references even when passed ByVal,
                                    ' so the caller sees these changes.
                                    Select Case (durRlt2(durRltSet.Index).Type)
                                        Case "0", "1", "2", "6"
                                            wJy(durJy(durRltSet.MedicineSerialNo).OldJy).Etc6 = durRlt2(durRltSet.Index).Type
                                            Select Case (durRlt2(durRltSet.Index).Type)
                                                Case "0"
                                                    wJy(durJy(durRltSet.MedicineSerialNo).OldJy).Etc7 = durRlt2(durRltSet.Index).Message & "(" & durRlt2(durRltSet.Index).MedcNMB & ")"
                                                Case Else
                                                    wJy(durJy(durRltSet.MedicineSerialNo).OldJy).Etc7 = durRlt2(durRltSet.Index).Message
                                            End Select
                                    End Select
                                    .NextResult()
                                Next
                            End With
                        End If
                    End With
                Else
                    ' No results: stale reason rows of a stored record are cleared and the call
                    ' succeeds.
                    If dlR.Auto > 0 Then
                        durSqlStr = " DELETE FROM durreasonlist "
                        durSqlStr = durSqlStr & vbCrLf & " WHERE drl_dlauto = " & dlR.Auto & " "
                        durSqlStr = durSqlStr & vbCrLf & " AND drl_dc <> '1' "
                        My_EXECUTE(myCon, durSqlStr, "")
                    End If
                    HIRADUR2Send = True
                End If

                Exit Function

            Case 1     '제외
                ' Overridable warning, with No as the default button: Yes keeps everything and
                ' returns True, while No returns False and removes a durlist row created by this
                ' call.
                If MsgBox(msgC & vbCrLf & vbCrLf _
                         & "그래도, 계속하시겠습니까?" & vbCrLf _
                         & "계속하시면 심평원에 전송된 데이터와 달라질수 있습니다.!!", _
                                 MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "DUR 고객센터 (☎1644-2000)") = vbNo Then
                    HIRADUR2Send = False
                    If dAuto = 0 Then
                        durSqlStr = " DELETE FROM durlist "
                        durSqlStr = durSqlStr & vbCrLf & " WHERE dl_auto = " & dlR.Auto & " "
                        durSqlStr = durSqlStr & vbCrLf & " AND dl_dc <> '1' "
                        My_EXECUTE(myCon, durSqlStr, "")

                    End If
                Else
                    HIRADUR2Send = True
                End If
                Exit Function
            Case Else
                ' Fatal error: the message is shown, a durlist row created by this call is
                ' removed, and the result is False.
                MsgBox(msgC, MsgBoxStyle.Critical, "DUR 고객센터 (☎1644-2000)")
                If dAuto = 0 Then
                    durSqlStr = " DELETE FROM durlist "
                    durSqlStr = durSqlStr & vbCrLf & " WHERE dl_auto = " & dlR.Auto & " "
                    durSqlStr = durSqlStr & vbCrLf & " AND dl_dc <> '1' "
                    My_EXECUTE(myCon, durSqlStr, "")
                End If
                HIRADUR2Send = False
                Exit Function
        End Select
    End Function

    ''' <summary>
    ''' Cancels DUR reports for a patient's visits in a date range or a list of days. It selects
    ''' active durlist rows, obtains one cancel reason, calls MprscCancel for each row, then marks
    ''' the row and its reason rows cancelled and deletes its durmedi rows. It returns False when
    ''' the prescriptions were already dispensed (Weibgu "1"), when the user dismisses the reason
    ''' dialog, or when a row fails and the user stops, and True when nothing matched or every row
    ''' was handled.
    ''' </summary>
    Public Function HIRADUR2Cancel(tCon As MySqlConnection, sRec As SuRec, ksRec() As KwaSuRec, _
                            durClient As IHIRAClient, Yoyangkiho As String, _
                            Saup As String, Weibgu As String, Chart As String, Yuhyung As String, Jinchal As String, _
                            Symd As String, Eymd As String, tappPath As String, tUser As String, _
                            Optional notJinchal As Boolean = False, Optional daysStr As String = "", _
                            Optional ByRef oreasonCD As String = "", Optional ByRef oReason As String = "") As Boolean
        Dim ierr As Long
        Dim sqlHira As String
        Dim rs As DataTable
        Dim RsRd As DataRow
        Dim runYmd As String
        Dim cancelOk As Boolean
        Dim drmTbl As String

        Dim notExit As Boolean
        Dim reasonCD As String
        Dim reason As String
        Dim retryCnt As Integer

        Dim dlR As durListRecord

        ' USERNAME is written into dl_dcuser and drl_dcuser below and stays set after the call.
        USERNAME = tUser

        ' When durReasonNotExist returns True, no reason is asked for and MprscCancel is not sent;
        ' matching rows are only marked cancelled locally.
        notExit = durReasonNotExist(Saup, Weibgu, Chart, Yuhyung, Jinchal, Symd, Eymd, notJinchal, daysStr)

        ' For Weibgu "1", durPhamacyEnded returning True stops the cancel before any change is
        ' made.
        If Trim(Weibgu) = "1" Then
            If durPhamacyEnded(Saup, Weibgu, Chart, Yuhyung, Jinchal, Symd, Eymd, notJinchal, daysStr) = True Then
                HIRADUR2Cancel = False
                Exit Function
            End If
        End If

        sqlHira = " SELECT * FROM durlist "
        sqlHira = sqlHira & vbCrLf & " WHERE dl_saup = '" & Saup & "' "
        sqlHira = sqlHira & vbCrLf & " AND dl_weibgu = '" & Weibgu & "' "
        sqlHira = sqlHira & vbCrLf & " AND dl_chart = '" & Chart & "' "
        ' Yuhyung and Jinchal narrow the search only when nonblank, and notJinchal drops the
        ' Jinchal filter altogether.
        If Trim(Yuhyung) <> "" Then sqlHira = sqlHira & vbCrLf & " AND dl_yuhyung = '" & Yuhyung & "' "
        If notJinchal = False Then
            If Trim(Jinchal) <> "" Then sqlHira = sqlHira & vbCrLf & " AND dl_jinchal = '" & Jinchal & "' "
        End If
        ' daysStr is placed inside IN ( ) exactly as given, so it must already be a
        ' comma-separated list of quoted dates; when present it replaces the Symd-Eymd range.
        If Trim(daysStr) <> "" Then
            sqlHira = sqlHira & " AND dl_ymd IN ( " & daysStr & " ) "
        Else
            sqlHira = sqlHira & vbCrLf & " AND dl_ymd >= '" & Symd & "' "
            sqlHira = sqlHira & vbCrLf & " AND dl_ymd <= '" & Eymd & "' "
        End If
        ' Rows already cancelled (dl_dc '1') are excluded, so repeating a cancel finds nothing and
        ' returns True.
        sqlHira = sqlHira & vbCrLf & " AND dl_dc <> '1' "

        rs = My_SELECT(myCon, sqlHira, "")

        If rs.Rows.Count = 0 Then
            rs = Nothing
            HIRADUR2Cancel = True
            Exit Function
        End If

        retryCnt = 0
        reasonCD = ""
        reason = ""

        If notExit = False Then
            ' A reason passed in by the caller skips the dialog entirely.
            If Trim(oreasonCD) <> "" Then
                reasonCD = oreasonCD   '2022.02.27
                reason = oReason

            Else
                Dim fDurCancel As frmHiraDurCancelReason
                fDurCancel = New frmHiraDurCancelReason
                fDurCancel.reasonCancel = True
                fDurCancel.reasonCD = ""
                fDurCancel.Reason = ""
                fDurCancel.cmbReasonCD.Items.Clear()
                fDurCancel.durCancelReason()
                ' The title shows the chart and Symd rendered through Val and the "0000년 00월 00일"
                ' pattern, turning eight date digits into year, month and day groups.
                fDurCancel.Text = "취소사유입력 ( 차트번호 : " & Chart & " 진료일자 : " & Format(Val(Symd), "0000년 00월 00일") & " )"
                fDurCancel.ShowDialog()
                ' reasonCancel stays True unless the user confirms a reason, so closing the dialog
                ' aborts the whole cancel with False before any row is touched.
                If fDurCancel.reasonCancel Then
                    HIRADUR2Cancel = False
                    MsgBox("사유전송을 취소 하였습니다.!!", MsgBoxStyle.Critical, "샘플메디 (주)")
                    fDurCancel.Dispose()
                    fDurCancel = Nothing
                    Exit Function
                Else
                    reasonCD = fDurCancel.reasonCD
                    reason = fDurCancel.Reason
                End If
                fDurCancel.Dispose()
                fDurCancel = Nothing

                ' The chosen reason is handed back so the caller can pass it in on the next call
                ' without another prompt.
                oreasonCD = reasonCD
                oReason = reason
            End If
        End If

        cancelOk = True

        durClient.AdminCode = Trim(Yoyangkiho)

        ' Rows are handled one at a time; a stop (Exit For) leaves earlier rows already cancelled
        ' and later ones untouched.
        For Each RsRd In rs.Rows
            dlRecordClear(dlR)
            dlR = dlReadFromRs(RsRd)
            If notExit = False Then
                retryCnt = 0
                ' runYmd is the grant number: the record date followed by the five-digit serial,
                ' so serial 7 gives Ymd & "00007".
                runYmd = dlR.Ymd & Format(dlR.Gyobu, "00000")
' Target of the 16006 retry, which repeats the identical request.
nextDurCancel:
                ierr = durClient.MprscCancel(dlR.adminType, dlR.Jumin, dlR.Ymd, Yoyangkiho, runYmd, reasonCD, reason, "")
                Select Case ierr
                    ' These codes count as cancelled on the server side and fall through to the
                    ' local updates.
                    Case 0, 53002, 53011, 53012, 53014      '성공
                    ' 16004/53004: the server refuses the cancel; the user may still cancel
                    ' locally with Yes, or stop with No, the default, which makes the method
                    ' return False.
                    Case 16004, 53004                    '마지막 점검건을 취소할 수 없습니다. #16004
                        If MsgBox("수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(Val(dlR.Ymd), "0000년 00월 00일") & vbCrLf &
                                  vbCrLf & "점검취소실패 : [" & ierr & "] " & durClient.LastErrorMsg & vbCrLf & vbCrLf _
                        & "그래도, 삭제하시겠습니까?" & vbCrLf _
                        & "삭제하시면 심평원에 전송된 데이터와 달라질수 있습니다.!!", _
                            MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "DUR 고객센터 (☎1644-2000)") = vbNo Then
                            cancelOk = False
                            Exit For
                        End If
                    ' 16006 is retried: at retryCnt 1 and 2 the call repeats, and the third
                    ' failure (retryCnt 3) is reported and stops the loop, so each row gets at
                    ' most three calls.
                    Case 16006
                        retryCnt = retryCnt + 1
                        If retryCnt <= 2 Then   '3회 재시도
                            GoTo nextDurCancel
                        Else
                            MsgBox("수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(Val(dlR.Ymd), "0000년 00월 00일") & vbCrLf &
                                   vbCrLf & "점검취소실패 : [" & ierr & "] " & durClient.LastErrorMsg, MsgBoxStyle.Critical, "샘플메디 (주)")
                            cancelOk = False
                            Exit For
                        End If
                    Case Else
                        MsgBox("수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(Val(dlR.Ymd), "0000년 00월 00일") & vbCrLf &
                               vbCrLf & "점검취소실패 : [" & ierr & "] " & durClient.LastErrorMsg, MsgBoxStyle.Critical, "샘플메디 (주)")
                        cancelOk = False
                        Exit For
                End Select
            End If

            ' durmedi tables are split by year and named from the first four characters of the
            ' record date.
            drmTbl = "durmedi" & Strings.Left(dlR.Ymd, 4)
            ' Marks the row cancelled with the reason, the server time formatted as
            ' yyyyMMddHHmmss, and the user; reason text and user name are escaped.
            sqlHira = " UPDATE durlist SET "
            sqlHira = sqlHira & vbCrLf & " dl_dc = '1', "
            sqlHira = sqlHira & vbCrLf & " dl_dreasoncd = '" & EscapeSql(reasonCD) & "', "
            sqlHira = sqlHira & vbCrLf & " dl_dreason = '" & EscapeSql(reason) & "', "
            sqlHira = sqlHira & vbCrLf & " dl_dcdate = DATE_FORMAT(now(),'%Y%m%d%H%i%s'), "
            sqlHira = sqlHira & vbCrLf & " dl_dcuser = '" & EscapeSql(USERNAME) & "' "
            sqlHira = sqlHira & vbCrLf & " WHERE dl_auto = " & dlR.Auto & " "

            My_EXECUTE(myCon, sqlHira, "")

            ' Reason rows linked through drl_dlauto are marked cancelled with the same time and
            ' user.
            sqlHira = " UPDATE durreasonlist SET "
            sqlHira = sqlHira & vbCrLf & " drl_dc = '1', "
            sqlHira = sqlHira & vbCrLf & " drl_dcdate = DATE_FORMAT(now(),'%Y%m%d%H%i%s'), "
            sqlHira = sqlHira & vbCrLf & " drl_dcuser = '" & EscapeSql(USERNAME) & "' "
            sqlHira = sqlHira & vbCrLf & " WHERE drl_dlauto = " & dlR.Auto & " "

            My_EXECUTE(myCon, sqlHira, "")

            ' An exception from the durmedi delete is only logged through ErrLog2, and the loop
            ' continues with the next row.
            Try
                sqlHira = " DELETE FROM " & drmTbl & " "
                sqlHira = sqlHira & vbCrLf & " WHERE drm_dlauto = " & dlR.Auto & " "

                My_EXECUTE(myCon, sqlHira, "")
            Catch ex As Exception
                ErrLog2(sqlHira, True)
            End Try
        Next

        rs = Nothing
        ' False only when the loop was left through a stop; rows handled before that point stay
        ' cancelled.
        HIRADUR2Cancel = cancelOk

    End Function

    ''' <summary>
    ''' Asks the client to show medicine information for yCode and returns True when SearchMediInfo
    ''' gives a nonzero value. A late-bound failure jumps to L0, whose message states that the
    ''' installed DUR program does not support this lookup, and the result stays False.
    ''' </summary>
    Public Function HIRADURMediInfo(durClient As IHIRAClient, yCode As String) As Boolean
        On Error GoTo L0
        HIRADURMediInfo = (durClient.SearchMediInfo(yCode) <> 0)
        On Error GoTo 0
        Exit Function
L0:
        MsgBox("`" & Err.Number & " " & Err.Description & "`" & vbCrLf & "HIRA DUR 프로그램이 약품정보조회를 지원하지않는 버전입니다.!!", _
            MsgBoxStyle.Information, "샘플메디 (주)")
        On Error GoTo 0
    End Function

    ''' <summary>
    ''' Particular-disease lookup for a patient by resident number: validates the number, checks the
    ''' license, fills a prescription header without medicines, and calls ParticularDiseaseCheck.
    ''' When results exist and Setup178 is not "Y" they are shown in frmHiraDurReason in
    ''' patient-info mode; the method returns True whenever results exist. With no results it
    ''' returns False, telling the user the patient is not a target unless nonPassive is set. Any
    ''' exception from the call or the display returns False without a message.
    ''' </summary>
    Public Function HIRADURPaitentInfo(tCon As MySqlConnection, sRec As SuRec, ksRec() As KwaSuRec, durClient As IHIRAClient, durPres As IHIRAPrescription, durRltSet As IHIRAResultSet, _
                                       Saup As String, Jumin As String, Suname As String, Ymd As String, Optional UsrR As userRecord = Nothing, _
                                       Optional tappPath As String = "", Optional nonPassive As Boolean = False) As Boolean
        Dim Hmaxgb As String
        Dim ierr As Long
        Dim idx1 As Long
        Dim licSw As String = ""
        Dim msgC As String = ""
        Dim rltIdx As Integer

        ' The number must be exactly 13 characters long and numeric before anything else runs.
        If IsNumeric(Jumin) = False Or Len(Jumin) <> 13 Then
            Msg("주민번호를 확인하세요.!!", MessageBoxButtons.OK, 1, "")
            HIRADURPaitentInfo = False
            Exit Function
        End If

        ' HUsrR is shared and keeps the caller's user record after return.
        HUsrR = UsrR

        Hmaxgb = Trim(WKSREC(Saup).kSetup10)
        If UCase(Hmaxgb) <> "M" Then Hmaxgb = "L"

        If licenseSeek("0", Hmaxgb, "B", Trim(WSREC.EdiDir), licSw) = False Then
            HIRADURPaitentInfo = False
            Exit Function
        End If

        durPres.ClearMedicine()
        ' When the 5th character of server setup "00"/"081" is "Y", a fixed license string
        ' replaces the one from licenseSeek.
        If (UCase(Mid(serverSetupRead("00", "081"), 5, 1)) = "Y") Then
            licSw = "<SW_LICENSE_CODE>"
        End If

        With durPres
            .JuminNo = Jumin
            .PatNm = Suname
            .MprscIssueAdmin = WKSREC(Saup).Yoyangno
            .PrscAdminName = WKSREC(Saup).SangHo
            .PrscTel = WKSREC(Saup).TelNo
            .PrscFax = WKSREC(Saup).FaxNo
            .PrscPresDt = Ymd
            .AppIssueAdmin = "<SW_VENDOR_CODE>"
            .AppIssueCode = licSw
        End With

        durRltSet.ClearReport()
        durRltSet.ClearResult()
        Try
            durClient.AdminCode = WKSREC(Saup).Yoyangno

            ierr = durClient.ParticularDiseaseCheck(durPres, durRltSet)

            ' 16023/16025 and the listed module and network codes are treated like a normal reply;
            ' only other codes are reported as errors.
            Select Case ierr
                Case 0      '성공
                    idx1 = 0
                Case 16023, 16025 '유효하지않은 약품코드는 삭제후 다시 점검(16023)
                    idx1 = 0
                Case 12001, 12011, 16004, 16005, 16006, 16011, 16012, _
                    32003, 32006, 32007, 33001, 33002, 33003, 33004, 33005, 33006, _
                    39999, 50001, 59001, 59002, 59003, 59004, 59997, 59998, 59999
                    idx1 = 0
                Case Else
                    idx1 = 1
                    msgC = "[" & ierr & "] " & durClient.LastErrorMsg
            End Select

            Select Case idx1
                Case 0
                    If durRltSet.Totalcnt > 0 Then
                        ' Setup178 "Y" suppresses the result window, but the method still returns
                        ' True because results exist.
                        If UCase(WSREC.Setup178) <> "Y" Then
                            dlR.reasonCnt = 0
                            ReDim durRlt2(0)
                            durRltSet.RewindResult()
                            durRltSet.NextResult()
                            For rltIdx = 1 To durRltSet.Totalcnt
                                rltArrayAdd(durRltSet, durRlt2, "", "", "")     '점검대상 정보

                                durRltSet.NextResult()
                            Next
                            With New frmHiraDurReason
                                .durCancel = True
                                .patientInfo = True
                                .durClient = durClient
                                .durPres = durPres
                                .durRltSet = durRltSet
                                .durResultList()
                                .ShowDialog()
                            End With
                        End If

                        HIRADURPaitentInfo = True
                    Else
                        ' nonPassive callers get False quietly, without the "not a target" notice.
                        If nonPassive = False Then
                            Msg("감염병 관련 대상자가 아닙니다.!!", MessageBoxButtons.OK, 1, "")
                        End If
                        HIRADURPaitentInfo = False
                    End If
                    Exit Function

                Case Else
                    MsgBox(msgC, MsgBoxStyle.Critical, "DUR 고객센터 (☎1644-2000)")
                    HIRADURPaitentInfo = False
                    Exit Function
            End Select

        Catch ex As Exception
            HIRADURPaitentInfo = False
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Newer prescribing check: creates the year's durmedi table if needed, loads or creates dlR,
    ''' always runs the full Check, and stores the lines with durTableInsert. Compared with
    ''' HIRADUR2Send it tracks medChanged, retries 53015/53037 once with a swapped prescription
    ''' type, reuses reasons stored for the same chart and medicine, and may send the report without
    ''' showing any form. Gyobu is the only ByRef argument assigned directly here; it returns the
    ''' grant number used.
    ''' </summary>
    Public Function HIRADURSend2017(tCon As MySqlConnection, sRec As SuRec, ksRec() As KwaSuRec, durClient As IHIRAClient, durPres As IHIRAPrescription, durRltSet As IHIRAResultSet, _
                           Yoyangkiho As String, WJ As wjtRecord, ojrR As jrRecord, ByRef ojyR() As jyRecord, Ymd As String, ByRef Gyobu As String, _
                           ByRef tewonDay As String, ByRef pIlsu As Integer, ByRef jojeChamgo As String, _
                           ByRef inChanged As Boolean, tappPath As String, UsrR As userRecord, Optional ByRef notSend As Boolean = False, _
                           Optional ByRef Symd As String = "", Optional ByRef Eymd As String = "", Optional ByRef inOut As String = "", _
                           Optional ByRef repeatDay As Boolean = False) As Boolean
        Dim ierr As Long
        Dim licSw As String = ""
        Dim msgC As String = ""
        Dim idx1 As Long
        Dim idx2 As Integer
        Dim idx3 As Integer
        Dim durSqlStr As String
        Dim drmTbl As String

        Dim idx4 As Long
        Dim durJyIdx As Long
        Dim durJy() As jyRecord
        Dim autoChange As Boolean
        Dim ntJuminChange As Boolean
        Dim medChanged As Boolean
        Dim dAuto As Double

        Dim Hmaxgb As String

        Dim passiveAll As Boolean
        Dim passiveSome As Boolean

        Dim reasonCD As String = ""
        Dim reason As String = ""
        Dim mReason1 As String = ""
        Dim mReason2 As String = ""
        Dim mReason3 As String = ""

        ' HUsrR is shared and keeps this user record after the call.
        HUsrR = UsrR

        Hmaxgb = Trim(WKSREC(ojrR.Saup).kSetup10)
        If UCase(Hmaxgb) <> "M" Then Hmaxgb = "L"

        If licenseSeek("0", Hmaxgb, "B", Trim(WSREC.EdiDir), licSw) = False Then
            HIRADURSend2017 = False
            Exit Function
        End If

        ' The year of Ymd selects the durmedi table, and TableCreate is called first so the
        ' inserts below have a table to write to.
        drmTbl = "durmedi" & Strings.Left(Ymd, 4)
        TableCreate(myCon, "dur", WSREC.DBDir, drmTbl)

        autoChange = False

        ' The upper bound of the 1-based line array, slot 0 unused, is also the line count.
        idx1 = UBound(ojyR, 1)  '2023.08.22 보험구분 == '전체'일때 자보 포함될 수 있음

        ' tewonDay and inOut are passed to the lookup and stored on a new record.
        dlR = durListRead(ojrR, tewonDay, inOut)
        If dlR.Auto = 0 Then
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

                ' Same serial extraction as elsewhere: characters 9-13 of the grant string become
                ' .Gyobu.
                .Gyobu = Val(Mid(Gyobu, 9, 5))
                .adminType = "M"
                .Yoyangkiho = Yoyangkiho
                .Hospital = Trim(WKSREC(ojrR.Saup).SangHo)
                .inTime = ojrR.Time & "01"
                .Dc = 0
                .inUser = USERNAME
                .prscYn = "N"
                .Type = ojrR.Jr20
            End With
        Else

            ' Unchanged prescription with the stored line count: True without contacting the
            ' server.
            If inChanged = False And idx1 = dlR.medCount Then
                HIRADURSend2017 = True
                Exit Function
            End If
            With dlR
                ' Stored serial 0 means none was assigned, so a fresh one is taken; otherwise the
                ' grant number is rebuilt from the date and the zero-padded serial.
                Gyobu = .Ymd & Format(.Gyobu, "00000")
                If .Gyobu = 0 Then
                    Gyobu = maxGyobuSeek(ojrR)
                    .Gyobu = Val(Mid(Gyobu, 9, 5))
                End If
                ' A stored record is always resent here as modified ("M").
                .prscYn = "M"
            End With
        End If

        ' These fields are refreshed from the current visit on both paths, so a resend carries
        ' current patient, doctor and diagnosis data; the patient name is cut to its first 10
        ' characters.
        With dlR
            .Jinchal = ojrR.Jinchal
            .Jumin = ojrR.Jumin
            .Suname = Strings.Left(ojrR.Suname, 10)
            .Tel = WJ.Tel
            .Pregnant = ojrR.Gongje
            .Gongsang = ojrR.Gongsang
            .docName = ojrR.Jr16
            .docType = "AA"
            .Meonheo = ojrR.Jr15
            .VCode = ojrR.Vcode '2023.08.22
            .Kwamok = ojrR.Kwamok
            .skCode = ojrR.skCode
            .jojeChamgo = jojeChamgo
            .Ilsu = pIlsu
            .Yoyangkiho = Yoyangkiho
            .Hospital = Trim(WKSREC(ojrR.Saup).SangHo)
            .swCode = "<SW_VENDOR_CODE>"
            .swLicense = licSw '서버에서 lic 값이 없는 경우도 있음
            If (UCase(Mid(serverSetupRead("00", "081"), 5, 1)) = "Y") Then
                .swLicense = "<SW_LICENSE_CODE>"
            End If
        End With

        ' idx3 counts loop passes and limits the 53015/53037 type swap to the first pass.
        idx3 = 0
        Do
            idx3 = idx3 + 1

            durClient.AdminCode = Trim(Yoyangkiho)

            durPres.ClearMedicine()

            dAuto = dlR.Auto

            With durPres
                .AdminType = "M"
                .JuminNo = dlR.Jumin
                .PatNm = dlR.Suname
                .PatTelNo = dlR.Tel
                ' durYuhyungSeek derives the insurer type from Yuhyung and Gongsang instead of the
                ' inline mapping used by HIRADUR2Send.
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
                .MainSick = dlR.skCode
                .PrscMdFee = dlR.VCode
                .Dsbjt = dlR.Kwamok
                .PrscClCode = dlR.Type
                .PrscRef = dlR.jojeChamgo
                .PrscIjCtm = ""
                .PrscPeriod = dlR.Ilsu
                .PrscUsage = ""
                .AppIssueAdmin = dlR.swCode
                .AppIssueCode = dlR.swLicense
                .PrscYN = dlR.prscYn
            End With

            medChanged = False
            ntJuminChange = False
            ReDim durJy(0)
            durJyIdx = 0
            For idx4 = 1 To idx1
                With ojyR(idx4)
                    ' Same rule as HIRADUR2Send: a stored record with an OldJy 0 line enables the
                    ' 53004 resend as new; this version has no TewonYak filter.
                    If dlR.Auto <> 0 And .OldJy = 0 And ntJuminChange = False Then
                        ntJuminChange = True
                    End If
                    If Not (autoChange And .OldJy <> 0) Then
                        ierr = durPres.AddMedicine(.Yakgu, .yCode, .Myung, .Sungbun, "", .Htoyak, .Haesu, .Chongto, .Jy31, .Jy32, .Jy33)
                        If ierr <> 0 Then
                            MsgBox("수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "오류 : AddMedicine 실패 => " & .Myung & "[" & .ysCode & "]" & vbCrLf & HIRADURErrorMessage(durClient, ierr), MsgBoxStyle.Critical, "샘플메디 (주)")
                        Else
                            ' An accepted line whose jyEtc9 is "1" or "2" marks the prescription
                            ' as changed.
                            Select Case Trim(.jyEtc9)
                                Case "1", "2"
                                    medChanged = True
                            End Select
                            durJyIdx = durJyIdx + 1
                            ReDim Preserve durJy(durJyIdx)
                            durJy(durJyIdx) = ojyR(idx4)
                            durJy(durJyIdx).OldJy = idx4
                        End If
                    End If
                End With
            Next

            With dlR
                ' For a stored record a different number of accepted lines also counts as a
                ' change; medCount then takes the accepted count, which is lower than idx1 when
                ' lines were rejected.
                If .Auto <> 0 And .medCount <> durJyIdx Then
                    medChanged = True
                End If
                .medCount = durJyIdx
            End With

            ' No accepted line means nothing to check, and the call succeeds.
            If UBound(durJy, 1) = 0 Then   '점검할 약품이 없다면
                HIRADURSend2017 = True
                Exit Function
            End If

            durRltSet.ClearReport()
            durRltSet.ClearResult()
            ' This version always runs the full Check, which Etc1 "0" records; Etc2 is normalised
            ' to "0" or "1".
            ierr = durClient.Check(durPres, durRltSet)

            dlR.Etc1 = "0"
            dlR.Etc2 = durClient.SavedLocal
            If Trim(dlR.Etc2) <> "0" Then dlR.Etc2 = "1"

            idx2 = 0
            Select Case ierr     '(accurrency) 참조 :  에러코드 정의
                Case 0      '성공
                    ' durTableInsert runs as soon as Check returns 0, before the results are
                    ' reviewed or confirmed.
                    durTableInsert(dlR, durJy, drmTbl, medChanged, False)
                    idx2 = 0
                Case 16023, 16025 '유효하지않은 약품코드는 삭제후 다시 점검(16023)
                    durTableInsert(dlR, durJy, drmTbl, medChanged, False)
                    idx2 = 0
                    HIRADURSend2017 = True
                    Exit Function
                ' Module and network codes are accepted as done: the lines are stored and True
                ' returned without reviewing results.
                Case 12001, 12011, 16004, 16005, 16006, 16011, 16012, _
                    32003, 32006, 32007, 33001, 33002, 33003, 33004, 33005, 33006, _
                    39999, 50001, 59001, 59002, 59003, 59004, 59997, 59998, 59999
                    durTableInsert(dlR, durJy, drmTbl, medChanged, False)
                    idx2 = 0
                    HIRADURSend2017 = True
                    Exit Function
                Case 53004
                    ' Same one-time resend as a new prescription as in HIRADUR2Send, guarded by
                    ' ntJuminChange and autoChange.
                    If ntJuminChange And Not autoChange Then
                        With dlR
                            .Auto = 0
                            Gyobu = maxGyobuSeek(ojrR)
                            .Gyobu = Val(Mid(Gyobu, 9, 5))
                            .prscYn = "N"
                        End With
                        autoChange = True
                        Continue Do
                    End If
                    idx2 = 1
                    msgC = "수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf &
                            vbCrLf & "[" & ierr & "] " & durClient.LastErrorMsg & vbCrLf & "처방을 수정할 수 없습니다.!!"
                Case 53005, 53007
                    dlR.prscYn = "M"
                    Continue Do
                Case 53008, 53011, 53012, 53014
                    idx2 = 1
                    msgC = "수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf &
                            vbCrLf & "[" & ierr & "] " & durClient.LastErrorMsg & vbCrLf & "처방을 수정할 수 없습니다.!!"
                ' 53015/53037 on the first pass flips the prescription type between its two paired
                ' codes ("36"/"06", "31"/"01", "35"/"05") and repeats the check; the flip persists
                ' in dlR.Type. Because idx3 < 2 holds only on pass 1, an earlier 53004/53005/53007
                ' retry uses up this chance, and any other type or a repeat of the code is
                ' reported as an error.
                Case 53015, 53037  '2021.04.13 마약류처방제한 점검
                    If idx3 < 2 Then
                        Select Case Trim(dlR.Type)
                            Case "36"
                                dlR.Type = "06"
                                Continue Do
                            Case "06"
                                dlR.Type = "36"
                                Continue Do
                            Case "31"
                                dlR.Type = "01"
                                Continue Do
                            Case "01"
                                dlR.Type = "31"
                                Continue Do
                            Case "35"
                                dlR.Type = "05"
                                Continue Do
                            Case "05"
                                dlR.Type = "35"
                                Continue Do
                        End Select
                    End If
                    idx2 = 2
                    msgC = "수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf &
                            vbCrLf & "점검실패 : " & "[" & ierr & "]" & " " & durClient.LastErrorMsg
                Case Else   '제외
                    idx2 = 2
                    msgC = "수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf &
                            vbCrLf & "점검실패 : " & "[" & ierr & "]" & " " & durClient.LastErrorMsg
            End Select

            Exit Do
        Loop

        Select Case idx2
            Case 0
                If durRltSet.Totalcnt > 0 Then
                    dlR.reasonCnt = 0
                    ReDim durRlt2(0)
                    ' passiveAll starts True and is cleared by any result of level "B" or "D";
                    ' passiveSome starts False and is set by any result lacking a usable stored
                    ' reason.
                    passiveSome = False
                    passiveAll = True

                    durRltSet.RewindResult()
                    durRltSet.NextResult()
                    For idx4 = 1 To durRltSet.Totalcnt
                        ' Level holds a character code; Chr turns it into the letter compared
                        ' here.
                        Select Case UCase(Chr(durRltSet.Level))
                            Case "C" '절대금기인 경우
                                MsgBox("수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & _
                                            durRltSet.MedcNMA & "[" & durRltSet.MedcCDA & "]는 절대금기 의약품입니다.!!" & vbCrLf & _
                                            "처방할 수 없습니다.!!", MsgBoxStyle.Critical, "샘플메디 (주)")
                                HIRADURSend2017 = False
                                Exit Function
                            Case "B", "D"
                                passiveAll = False
                        End Select

                        ' A result whose MedicineSerialNo lies beyond the accepted lines is
                        ' skipped completely: no reason lookup and no durRlt2 entry.
                        If durRltSet.MedicineSerialNo <= UBound(durJy, 1) Then
                            ' sameReasonSeek looks for a reason saved earlier for the same chart,
                            ' date, medicine and order number with this type and level; when
                            ' found, rltReportAdd attaches it, and a failed attach counts like a
                            ' missing reason.
                            If sameReasonSeek(dlR.Chart, dlR.Ymd, durJy(durRltSet.MedicineSerialNo).ysCode, durJy(durRltSet.MedicineSerialNo).orderNumber, CStr(durRltSet.Type), Chr(durRltSet.Level), mReason1, mReason2, mReason3, reasonCD, reason, False) = True Then
                                If rltReportAdd(durRltSet, CInt(idx4), mReason1, mReason2, Chr(durRltSet.Level), False) = False Then
                                    passiveSome = True
                                End If
                            Else
                                passiveSome = True
                            End If

                            ' Every in-range result is appended to durRlt2 with any reasons found,
                            ' so durRlt2 has one entry per reviewed result.
                            rltArrayAdd(durRltSet, durRlt2, mReason3, reasonCD, reason)
                        End If

                        durRltSet.NextResult()
                    Next

                    ' For a stored record the previous reason rows that are not cancelled are
                    ' cleared before new ones are written.
                    If dlR.Auto > 0 Then                        '기존 전송건이 있는 경우
                        durSqlStr = " DELETE FROM durreasonlist "
                        durSqlStr = durSqlStr & vbCrLf & " WHERE drl_dlauto = " & dlR.Auto & " "
                        durSqlStr = durSqlStr & vbCrLf & " AND drl_dc <> '1' "
                        My_EXECUTE(myCon, durSqlStr, "")
                    End If
                    ' And binds tighter than Or, so the report is sent without a form when Weibgu
                    ' is "1" and either Setup161 is "Y" with no "B"/"D" result, or every result
                    ' already had a stored reason. Example: Setup161 "N" and all results matched
                    ' stored reasons means a silent send; one result without a reason shows the
                    ' form.
                    If Trim(dlR.Weibgu) = "1" And (UCase(WSREC.Setup161) = "Y" And passiveAll = True Or passiveSome = False) Then
                        durReportSend(durClient, durPres, durRltSet)

                        durRltInsert(dlR, durRltSet, durRlt2, durJy, ojyR, drmTbl)
                        HIRADURSend2017 = True
                    Else
                        With New frmHiraDurReason
                            .durCancel = True
                            .durClient = durClient
                            .durPres = durPres
                            .durRltSet = durRltSet
                            .Ymd = ojrR.Ymd
                            .durResultList()
                            .Text = "DUR 점검결과(" & ojrR.Suname & "-" & Format(Val(ojrR.Ymd), "0000년 00월 00일") & ")"
                            ' When no result reached durRlt2 the form is not shown, and durCancel
                            ' False lets the call proceed as if confirmed.
                            If UBound(durRlt2, 1) < 1 Then
                                .durCancel = False
                            Else
                                .ShowDialog()
                            End If

                            ' Cancel returns False and removes a durlist row only when this call
                            ' created it.
                            If .durCancel Then
                                HIRADURSend2017 = False
                                MsgBox("수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "사유전송을 취소 하였습니다.!!", MsgBoxStyle.Critical, "샘플메디 (주)")
                                If dAuto = 0 Then
                                    durSqlStr = " DELETE FROM durlist "
                                    durSqlStr = durSqlStr & vbCrLf & " WHERE dl_auto = " & dlR.Auto & " "
                                    durSqlStr = durSqlStr & vbCrLf & " AND dl_dc <> '1' "
                                    My_EXECUTE(myCon, durSqlStr, "")
                                End If
                            Else
                                HIRADURSend2017 = True
                                durRltInsert(dlR, durRltSet, durRlt2, durJy, ojyR, drmTbl)
                            End If

                        End With
                    End If
                Else
                    If dlR.Auto > 0 Then
                        durSqlStr = " DELETE FROM durreasonlist "
                        durSqlStr = durSqlStr & vbCrLf & " WHERE drl_dlauto = " & dlR.Auto & " "
                        durSqlStr = durSqlStr & vbCrLf & " AND drl_dc <> '1' "
                        My_EXECUTE(myCon, durSqlStr, "")
                    End If
                    HIRADURSend2017 = True
                End If

            Case 1     '제외
                If MsgBox(msgC & vbCrLf & vbCrLf _
                         & "그래도, 계속하시겠습니까?" & vbCrLf _
                         & "계속하시면 심평원에 전송된 데이터와 달라질수 있습니다.!!", _
                                 MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "DUR 고객센터 (☎1644-2000)") = vbNo Then
                    HIRADURSend2017 = False
                    If dAuto = 0 Then
                        durSqlStr = " DELETE FROM durlist "
                        durSqlStr = durSqlStr & vbCrLf & " WHERE dl_auto = " & dlR.Auto & " "
                        durSqlStr = durSqlStr & vbCrLf & " AND dl_dc <> '1' "
                        My_EXECUTE(myCon, durSqlStr, "")

                    End If
                Else
                    ' Accepting a warning stores the lines the same way a normal success does.
                    durTableInsert(dlR, durJy, drmTbl, medChanged, False)
                    HIRADURSend2017 = True
                End If
                Exit Function
            Case Else
                MsgBox(msgC, MsgBoxStyle.Critical, "DUR 고객센터 (☎1644-2000)")
                If dAuto = 0 Then
                    durSqlStr = " DELETE FROM durlist "
                    durSqlStr = durSqlStr & vbCrLf & " WHERE dl_auto = " & dlR.Auto & " "
                    durSqlStr = durSqlStr & vbCrLf & " AND dl_dc <> '1' "
                    My_EXECUTE(myCon, durSqlStr, "")
                End If
                HIRADURSend2017 = False
                Exit Function
        End Select

    End Function

    ''' <summary>
    ''' Current prescribing check, sharing the retry and reason rules of HIRADURSend2017 with these
    ''' differences. New records get COMNAME as Computer and Send "0", the columns
    ''' HIRADURBackGroundSend filters on, and PrscYN depends on whether the stored record was ever
    ''' sent. A repeat-day prescription can skip the server check entirely, and repeat-day checks
    ''' carry the original prescription's date and numbers. 53008 retries as new, and 13003 is
    ''' accepted for one institution code. Lines are stored with durTableInsert only once the
    ''' outcome is settled. Returns True on success, skip or accepted warning, otherwise False.
    ''' </summary>
    Public Function HIRADURSend2017New(tCon As MySqlConnection, sRec As SuRec, ksRec() As KwaSuRec, durClient As IHIRAClient, durPres As IHIRAPrescription, durRltSet As IHIRAResultSet, _
                           Yoyangkiho As String, WJ As wjtRecord, ojrR As jrRecord, ByRef ojyR() As jyRecord, Ymd As String, ByRef Gyobu As String, _
                           ByRef tewonDay As String, ByRef pIlsu As Integer, ByRef jojeChamgo As String, _
                           ByRef inChanged As Boolean, tappPath As String, UsrR As userRecord, Optional ByRef notSend As Boolean = False, _
                           Optional ByRef Symd As String = "", Optional ByRef Eymd As String = "", Optional ByRef inOut As String = "", _
                           Optional ByRef repeatDay As Boolean = False, Optional orgPrscPresDt As String = "", Optional orgMprscGrantNo As String = "", _
                           Optional orgMrgNo As String = "", Optional notResult As String = "", Optional oComName As String = "", Optional prnChanged As Boolean = False) As Boolean
        Dim medChanged As Boolean
        Dim ierr As Long
        Dim licSw As String = ""
        Dim msgC As String = ""
        Dim idx1 As Long
        Dim idx2 As Integer
        Dim idx3 As Integer
        Dim durSqlStr As String
        Dim drmTbl As String

        Dim idx4 As Long
        Dim durJyIdx As Long
        Dim durJy() As jyRecord
        Dim autoChange As Boolean
        Dim ntJuminChange As Boolean
        Dim dAuto As Double

        Dim Hmaxgb As String

        Dim passiveAll As Boolean
        Dim passiveSome As Boolean

        Dim reasonCD As String = ""
        Dim reason As String = ""
        Dim mReason1 As String = ""
        Dim mReason2 As String = ""
        Dim mReason3 As String = ""

        HUsrR = UsrR
        ' COMNAME is shared and is what new records store as Computer.
        COMNAME = oComName

        Hmaxgb = Trim(WKSREC(ojrR.Saup).kSetup10)
        If UCase(Hmaxgb) <> "M" Then Hmaxgb = "L"

        If licenseSeek("0", Hmaxgb, "B", Trim(WSREC.EdiDir), licSw) = False Then
            HIRADURSend2017New = False
            Exit Function
        End If

        drmTbl = "durmedi" & Strings.Left(Ymd, 4)
        TableCreate(myCon, "dur", WSREC.DBDir, drmTbl)

        autoChange = False

        idx1 = UBound(ojyR, 1)  '2023.08.22 보험구분 == '전체'일때 자보 포함될 수 있음

        dlR = durListRead(ojrR, tewonDay, inOut)
        If dlR.Auto = 0 Then
            Gyobu = maxGyobuSeek(ojrR)

            With dlR
                .Auto = 0
                .jrAuto = ojrR.Auto
                .Saup = ojrR.Saup
                .Weibgu = ojrR.Weibgu
                .Chart = ojrR.Chart
                .Yuhyung = ojrR.Yuhyung
                .Ymd = ojrR.Ymd
                ' Send "0" marks the record as not yet sent.
                .Send = "0"
                .inOut = inOut
                .tewonDay = tewonDay

                .Gyobu = Val(Mid(Gyobu, 9, 5))
                .adminType = "M"
                .Yoyangkiho = Yoyangkiho
                .Hospital = Trim(WKSREC(ojrR.Saup).SangHo)
                .inTime = ojrR.Time & "01"
                .Dc = 0
                .inUser = USERNAME
                .prscYn = "N"
                .Type = ojrR.Jr20

                ' Jinchal and doctor fields are set only on a new record; a stored record keeps
                ' those it was saved with.
                .Jinchal = ojrR.Jinchal
                .docName = ojrR.Jr16
                .docType = "AA"
                .Meonheo = ojrR.Jr15
                .Computer = COMNAME
            End With
        Else

            If inChanged = False And idx1 = dlR.medCount Then
                HIRADURSend2017New = True
                Exit Function
            End If
            With dlR
                Gyobu = .Ymd & Format(.Gyobu, "00000")
                If .Gyobu = 0 Then
                    Gyobu = maxGyobuSeek(ojrR)
                    .Gyobu = Val(Mid(Gyobu, 9, 5))
                End If
                ' A stored record is resent as modified ("M") only if it was actually sent before;
                ' an unsent one goes out as new ("N").
                If Trim(.Send) = "1" Then
                    .prscYn = "M"
                Else
                    .prscYn = "N"   '2022.01.06  미전송건 적용
                End If
            End With
        End If

        With dlR
            .Jumin = ojrR.Jumin
            .Suname = Strings.Left(ojrR.Suname, 10)
            .Tel = WJ.Tel
            .Pregnant = ojrR.Gongje
            .Gongsang = ojrR.Gongsang
            .VCode = ojrR.Vcode '2023.08.22
            .Kwamok = ojrR.Kwamok
            .skCode = ojrR.skCode
            .jojeChamgo = jojeChamgo
            .Ilsu = pIlsu
            .Yoyangkiho = Yoyangkiho
            .Hospital = Trim(WKSREC(ojrR.Saup).SangHo)
            .swCode = "<SW_VENDOR_CODE>"
            .swLicense = licSw '2023.08.22  서버에서 lic 값이 없는 경우도 있음
            If (UCase(Mid(serverSetupRead("00", "081"), 5, 1)) = "Y") Then
                .swLicense = "<SW_LICENSE_CODE>"
            End If
        End With

        idx3 = 0
        ' Repeat-day shortcut for Weibgu "1" with no print change and no stored record: nothing is
        ' sent to the server; lines with a 9-character Sungbun and a 9-character yCode are stored
        ' and True returned. Example: a line with an 8-character yCode is left out.
        If Trim(dlR.Weibgu) = "1" And repeatDay = True And prnChanged = False And dlR.Auto = 0 Then
            ReDim durJy(0)
            durJyIdx = 0
            For idx4 = 1 To idx1
                With ojyR(idx4)
                    If Trim(.Sungbun) <> "" And Len(.Sungbun) = 9 And Trim(.yCode) <> "" And Len(.yCode) = 9 Then
                        durJyIdx = durJyIdx + 1
                        ReDim Preserve durJy(durJyIdx)
                        durJy(durJyIdx) = ojyR(idx4)
                        durJy(durJyIdx).OldJy = idx4
                    End If
                End With
            Next

            HIRADURSend2017New = True
            If UBound(durJy, 1) <> 0 Then '점검된 약품이 있다면
                ' medChanged is still False on this path, since no line was inspected for changes.
                durTableInsert(dlR, durJy, drmTbl, medChanged, False)
            End If

        Else
            Do
                idx3 = idx3 + 1

                durClient.AdminCode = Trim(Yoyangkiho)

                durPres.ClearMedicine()

                dAuto = dlR.Auto

                With durPres
                    .AdminType = "M"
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
                    .MainSick = dlR.skCode
                    .PrscMdFee = dlR.VCode
                    .Dsbjt = dlR.Kwamok
                    .PrscClCode = dlR.Type
                    .PrscRef = dlR.jojeChamgo
                    .PrscIjCtm = ""
                    .PrscPeriod = dlR.Ilsu
                    .PrscUsage = ""
                    .AppIssueAdmin = dlR.swCode
                    .AppIssueCode = dlR.swLicense
                    .PrscYN = dlR.prscYn
                    ' Repeat-day checks carry the original prescription date, grant number and
                    ' OrgMrgNo, each trimmed.
                    If repeatDay Then  '(2023.04.01)
                        .OrgPrscPresDt = Trim(orgPrscPresDt)
                        .OrgMprscGrantNo = Trim(orgMprscGrantNo)
                        .OrgMrgNo = Trim(orgMrgNo)
                    End If
                End With

                medChanged = False
                ntJuminChange = False
                ReDim durJy(0)
                durJyIdx = 0
                For idx4 = 1 To idx1
                    With ojyR(idx4)
                        If dlR.Auto <> 0 And .OldJy = 0 And ntJuminChange = False Then
                            ntJuminChange = True
                        End If
                        If Not (autoChange And .OldJy <> 0) Then
                            ierr = durPres.AddMedicine(.Yakgu, .yCode, .Myung, .Sungbun, "", .Htoyak, .Haesu, .Chongto, .Jy31, .Jy32, .Jy33)
                            If ierr <> 0 Then
                                MsgBox("수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "오류 : AddMedicine 실패 => " & .Myung & "[" & .ysCode & "]" & vbCrLf & HIRADURErrorMessage(durClient, ierr), MsgBoxStyle.Critical, "샘플메디 (주)")
                            Else
                                Select Case Trim(.jyEtc9)
                                    Case "1", "2"
                                        medChanged = True
                                End Select
                                durJyIdx = durJyIdx + 1
                                ReDim Preserve durJy(durJyIdx)
                                durJy(durJyIdx) = ojyR(idx4)
                                durJy(durJyIdx).OldJy = idx4
                            End If
                        End If
                    End With
                Next

                With dlR
                    ' A different count of accepted lines for a stored record also counts as
                    ' changed, and medCount takes the accepted count.
                    If .Auto <> 0 And .medCount <> durJyIdx Then
                        medChanged = True
                    End If
                    .medCount = durJyIdx
                End With

                If UBound(durJy, 1) = 0 Then   '점검할 약품이 없다면
                    HIRADURSend2017New = True
                    Exit Function
                End If

                durRltSet.ClearReport()
                durRltSet.ClearResult()
                ierr = durClient.Check(durPres, durRltSet)

                dlR.Etc1 = "0"
                dlR.Etc2 = durClient.SavedLocal
                If Trim(dlR.Etc2) <> "0" Then dlR.Etc2 = "1"

                idx2 = 0
                Select Case ierr     '(accurrency) 참조 :  에러코드 정의
                    Case 0      '성공
                        idx2 = 0
                    Case 16023, 16025 '유효하지않은 약품코드는 삭제후 다시 점검(16023)
                        ' Accepted module and network codes store the lines before returning True
                        ' without reviewing results.
                        durTableInsert(dlR, durJy, drmTbl, medChanged, True)
                        idx2 = 0
                        HIRADURSend2017New = True
                        Exit Function
                    Case 12001, 12011, 16004, 16005, 16006, 16011, 16012, _
                        32003, 32006, 32007, 33001, 33002, 33003, 33004, 33005, 33006, _
                        39999, 50001, 59001, 59002, 59003, 59004, 59997, 59998, 59999
                        durTableInsert(dlR, durJy, drmTbl, medChanged, True)
                        idx2 = 0
                        HIRADURSend2017New = True
                        Exit Function
                    ' 13003 is accepted as success only when the institution code equals one fixed
                    ' value; for every other code it is an error.
                    Case 13003
                        If Trim(Yoyangkiho) = "38280418" Then
                            durTableInsert(dlR, durJy, drmTbl, medChanged, True)
                            idx2 = 0
                            HIRADURSend2017New = True
                            Exit Function
                        End If
                        idx2 = 2
                        msgC = "수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf &
                                vbCrLf & "점검실패 : " & "[" & ierr & "]" & " " & durClient.LastErrorMsg
                    Case 53004
                        If ntJuminChange And Not autoChange Then
                            With dlR
                                .Auto = 0
                                Gyobu = maxGyobuSeek(ojrR)
                                .Gyobu = Val(Mid(Gyobu, 9, 5))
                                .prscYn = "N"
                            End With
                            autoChange = True
                            Continue Do
                        End If
                        idx2 = 1
                        msgC = "수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf &
                                vbCrLf & "[" & ierr & "] " & durClient.LastErrorMsg & vbCrLf & "처방을 수정할 수 없습니다.!!"
                    Case 53005, 53007
                        dlR.prscYn = "M"
                        Continue Do
                    ' 53008 retries the same lines sent as new ("N").
                    Case 53008
                        dlR.prscYn = "N"
                        Continue Do
                    Case 53011, 53012, 53014
                        idx2 = 1
                        msgC = "수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf &
                                vbCrLf & "[" & ierr & "] " & durClient.LastErrorMsg & vbCrLf & "처방을 수정할 수 없습니다.!!"
                    Case 53015, 53037  '어제 점검한사람이 오늘 또 점검했을때   '2022.08.05
                        ' Same first-pass type flip as HIRADURSend2017; the flip persists in
                        ' dlR.Type for the stored record.
                        If idx3 < 2 Then
                            Select Case Trim(dlR.Type)
                                Case "36"
                                    dlR.Type = "06"
                                    Continue Do
                                Case "06"
                                    dlR.Type = "36"
                                    Continue Do
                                Case "31"
                                    dlR.Type = "01"
                                    Continue Do
                                Case "01"
                                    dlR.Type = "31"
                                    Continue Do
                                Case "35"
                                    dlR.Type = "05"
                                    Continue Do
                                Case "05"
                                    dlR.Type = "35"
                                    Continue Do
                            End Select
                        End If
                        idx2 = 2
                        msgC = "수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf &
                                vbCrLf & "점검실패 : " & "[" & ierr & "]" & " " & durClient.LastErrorMsg
                    Case Else   '제외
                        idx2 = 2
                        msgC = "수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf &
                                vbCrLf & "점검실패 : " & "[" & ierr & "]" & " " & durClient.LastErrorMsg
                End Select

                Exit Do
            Loop

            Select Case idx2
                Case 0
                    If durRltSet.Totalcnt > 0 Then
                        dlR.reasonCnt = 0
                        ReDim durRlt2(0)
                        passiveSome = False
                        passiveAll = True

                        durRltSet.RewindResult()
                        durRltSet.NextResult()
                        For idx4 = 1 To durRltSet.Totalcnt
                            Select Case UCase(Chr(durRltSet.Level))
                                Case "C" '절대금기인 경우
                                    MsgBox("수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & _
                                                durRltSet.MedcNMA & "[" & durRltSet.MedcCDA & "]는 절대금기 의약품입니다.!!" & vbCrLf & _
                                                "처방할 수 없습니다.!!", MsgBoxStyle.Critical, "샘플메디 (주)")
                                    HIRADURSend2017New = False
                                    Exit Function
                                Case "B", "D"
                                    passiveAll = False
                            End Select

                            If durRltSet.MedicineSerialNo <= UBound(durJy, 1) Then
                                If sameReasonSeek(dlR.Chart, dlR.Ymd, durJy(durRltSet.MedicineSerialNo).ysCode, durJy(durRltSet.MedicineSerialNo).orderNumber, CStr(durRltSet.Type), Chr(durRltSet.Level), mReason1, mReason2, mReason3, reasonCD, reason, False) = True Then
                                    If rltReportAdd(durRltSet, CInt(idx4), mReason1, mReason2, Chr(durRltSet.Level), False) = False Then
                                        passiveSome = True
                                    End If
                                Else
                                    passiveSome = True
                                End If

                                rltArrayAdd(durRltSet, durRlt2, mReason3, reasonCD, reason)
                            End If

                            durRltSet.NextResult()
                        Next

                        If dlR.Auto > 0 Then                        '기존 전송건이 있는 경우
                            durSqlStr = " DELETE FROM durreasonlist "
                            durSqlStr = durSqlStr & vbCrLf & " WHERE drl_dlauto = " & dlR.Auto & " "
                            durSqlStr = durSqlStr & vbCrLf & " AND drl_dc <> '1' "
                            My_EXECUTE(myCon, durSqlStr, "")
                        End If
                        ' Same silent-send condition as HIRADURSend2017; here the lines are stored
                        ' first, then the report is sent and the results recorded.
                        If Trim(dlR.Weibgu) = "1" And (UCase(WSREC.Setup161) = "Y" And passiveAll = True Or passiveSome = False) Then
                            durTableInsert(dlR, durJy, drmTbl, medChanged, True)
                            durReportSend(durClient, durPres, durRltSet)
                            durRltInsert(dlR, durRltSet, durRlt2, durJy, ojyR, drmTbl)
                            HIRADURSend2017New = True
                        Else
                            ' No result entries to review: lines and results are stored directly
                            ' without the form.
                            If UBound(durRlt2, 1) < 1 Then
                                durTableInsert(dlR, durJy, drmTbl, medChanged, True)
                                HIRADURSend2017New = True
                                durRltInsert(dlR, durRltSet, durRlt2, durJy, ojyR, drmTbl)
                            Else
                                With New frmHiraDurReason
                                    .durCancel = True
                                    .durClient = durClient
                                    .durPres = durPres
                                    .durRltSet = durRltSet
                                    .Ymd = ojrR.Ymd
                                    .durResultList()
                                    .Text = "DUR 점검결과(" & ojrR.Suname & "-" & Format(Val(ojrR.Ymd), "0000년 00월 00일") & ")"
                                    .ShowDialog()

                                    ' Cancel returns False and removes a durlist row only when
                                    ' this call created it; nothing is stored for the lines.
                                    If .durCancel Then
                                        HIRADURSend2017New = False
                                        MsgBox("수진자명 : " & ojrR.Suname & "(" & ojrR.Chart & ") 진료일자 : " & Format(Val(ojrR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "사유전송을 취소 하였습니다.!!", MsgBoxStyle.Critical, "샘플메디 (주)")
                                        If dAuto = 0 Then
                                            durSqlStr = " DELETE FROM durlist "
                                            durSqlStr = durSqlStr & vbCrLf & " WHERE dl_auto = " & dlR.Auto & " "
                                            durSqlStr = durSqlStr & vbCrLf & " AND dl_dc <> '1' "
                                            My_EXECUTE(myCon, durSqlStr, "")
                                        End If
                                    Else
                                        durTableInsert(dlR, durJy, drmTbl, medChanged, True)
                                        HIRADURSend2017New = True
                                        durRltInsert(dlR, durRltSet, durRlt2, durJy, ojyR, drmTbl)
                                    End If

                                End With
                            End If
                        End If
                    Else
                        ' Clean check with no results: the lines are stored, stale reason rows of
                        ' a stored record are cleared, and the call succeeds.
                        durTableInsert(dlR, durJy, drmTbl, medChanged, True)
                        If dlR.Auto > 0 Then
                            durSqlStr = " DELETE FROM durreasonlist "
                            durSqlStr = durSqlStr & vbCrLf & " WHERE drl_dlauto = " & dlR.Auto & " "
                            durSqlStr = durSqlStr & vbCrLf & " AND drl_dc <> '1' "
                            My_EXECUTE(myCon, durSqlStr, "")
                        End If
                        HIRADURSend2017New = True
                    End If
                Case 1     '제외
                    If MsgBox(msgC & vbCrLf & vbCrLf _
                             & "그래도, 계속하시겠습니까?" & vbCrLf _
                             & "계속하시면 심평원에 전송된 데이터와 달라질수 있습니다.!!", _
                                     MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "DUR 고객센터 (☎1644-2000)") = vbNo Then
                        HIRADURSend2017New = False
                        If dAuto = 0 Then
                            durSqlStr = " DELETE FROM durlist "
                            durSqlStr = durSqlStr & vbCrLf & " WHERE dl_auto = " & dlR.Auto & " "
                            durSqlStr = durSqlStr & vbCrLf & " AND dl_dc <> '1' "
                            My_EXECUTE(myCon, durSqlStr, "")

                        End If
                    Else
                        durTableInsert(dlR, durJy, drmTbl, medChanged, True)
                        HIRADURSend2017New = True
                    End If
                    Exit Function
                Case Else
                    MsgBox(msgC, MsgBoxStyle.Critical, "DUR 고객센터 (☎1644-2000)")
                    If dAuto = 0 Then
                        durSqlStr = " DELETE FROM durlist "
                        durSqlStr = durSqlStr & vbCrLf & " WHERE dl_auto = " & dlR.Auto & " "
                        durSqlStr = durSqlStr & vbCrLf & " AND dl_dc <> '1' "
                        My_EXECUTE(myCon, durSqlStr, "")
                    End If
                    HIRADURSend2017New = False
                    Exit Function
            End Select
        End If

    End Function

    ''' <summary>
    ''' If the pharmacy DUR window is already open it is restored and True returned immediately.
    ''' Otherwise HUsrR is set, the employee table is created if missing, and a new window is
    ''' initialised with firstSetting and shown at the top-left corner; True is returned in both
    ''' cases.
    ''' </summary>
    Public Function PhamacyHiraDURSend2017(tCon As MySqlConnection, sRec As SuRec, ksRec() As KwaSuRec, Optional UsrR As userRecord = Nothing, _
                             Optional tappPath As String = "") As Boolean

        If FormActing("frmHiraDURPhamacy") Then
            With Application.OpenForms("frmHiraDURPhamacy")
                .WindowState = FormWindowState.Normal
            End With
            PhamacyHiraDURSend2017 = True
            Exit Function
        End If

        HUsrR = UsrR

        TableCreate(myCon, "", WSREC.DBDir, "employee")

        With New frmHiraDURPhamacy
            .Left = 0
            .Top = 0
            .firstSetting()
            .Show()
            PhamacyHiraDURSend2017 = True
        End With
    End Function

    ''' <summary>
    ''' Shows the cancel-reason dialog and returns True with the chosen code and text through the
    ''' ByRef arguments, or False with both left empty when the user backs out. The chart and
    ''' patient name appear in the title only when a chart is given, and the dialog is disposed on
    ''' both paths.
    ''' </summary>
    Public Function HIRADURCancelReasonSelect(Chart As String, Suname As String, ByRef reasonCD As String, ByRef Reason As String) As Boolean

        reasonCD = ""
        Reason = ""

        Dim fDurCancel As frmHiraDurCancelReason
        fDurCancel = New frmHiraDurCancelReason
        fDurCancel.reasonCancel = True
        fDurCancel.reasonCD = ""
        fDurCancel.Reason = ""
        fDurCancel.cmbReasonCD.Items.Clear()
        fDurCancel.durCancelReason()
        If Trim(Chart) <> "" Then
            fDurCancel.Text = "취소사유입력 ( 차트번호 : " & Chart & Space(10) & " 수진자명 : " & Suname & " )"
        End If

        fDurCancel.ShowDialog()
        If fDurCancel.reasonCancel Then
            HIRADURCancelReasonSelect = False
        Else
            HIRADURCancelReasonSelect = True
            reasonCD = fDurCancel.reasonCD
            Reason = fDurCancel.Reason
        End If
        fDurCancel.Dispose()
        fDurCancel = Nothing
    End Function

    ''' <summary>
    ''' Dispensing-side check for one stored prescription: loads dlR by dlAuto, sets the dispensing
    ''' pharmacist, rebuilds the medicines from the year's durmedi table and runs Check with
    ''' AdminType "P". Reasons come first from earlier dispensing reasons, then from prescribing
    ''' reasons. Under the same rule as the prescribing side the report is sent silently; otherwise
    ''' frmHiraDurReason in pharmacy mode asks. durListPhamacyUpdate records each accepted outcome,
    ''' and nothing is deleted on cancel or error.
    ''' </summary>
    Public Function HIRADURPhamacySend2017(tCon As MySqlConnection, sRec As SuRec, ksRec() As KwaSuRec, durClient As IHIRAClient, durPres As IHIRAPrescription, durRltSet As IHIRAResultSet, _
                           ByRef dlAuto As Double, ByRef Pmymd As String, ByRef empCode As String, ByRef empName As String, ByRef empMeonheo As String, _
                           Optional tappPath As String = "", Optional UsrR As userRecord = Nothing) As Boolean
        Dim ierr As Long
        Dim Yoyangkiho As String
        Dim Hmaxgb As String
        Dim i As Long
        Dim idx2 As Long
        Dim durMedi() As durMediRecord
        Dim durMedi2() As durMediRecord
        Dim drmTbl As String

        Dim passiveAll As Boolean
        Dim passiveSome As Boolean

        Dim reasonCD As String = ""
        Dim reason As String = ""
        Dim durMediIdx As Integer = 0
        Dim licSw As String = ""
        Dim msgC As String = ""

        HUsrR = UsrR

        ' The shared dlR is replaced by the record found for dlAuto; when none is found the method
        ' returns False.
        If dlReadFromAuto(dlAuto, dlR) = False Then
            HIRADURPhamacySend2017 = False
            Exit Function
        End If

        Yoyangkiho = WKSREC(dlR.Saup).Yoyangno
        Hmaxgb = Trim(WKSREC(dlR.Saup).kSetup10)
        If UCase(Hmaxgb) <> "M" Then Hmaxgb = "L"

        If licenseSeek("0", Hmaxgb, "B", Trim(WSREC.EdiDir), licSw) = False Then
            HIRADURPhamacySend2017 = False
            Exit Function
        End If

        drmTbl = "durmedi" & Strings.Left(dlR.Ymd, 4)

        With dlR
            ' Employee code "00" means the prescriber also dispenses, so the jinchal, doctor name
            ' and license are reused; any other code takes the employee's values.
            If Trim(empCode) = "00" Then
                .pmNO = .Jinchal
                .pmName = .docName
                .pmMeonheo = .Meonheo
            Else
                .pmNO = empCode
                .pmName = empName
                .pmMeonheo = empMeonheo
            End If
        End With

        ReDim durMedi(0)
        ' The stored medicine lines are read from the durmedi table of the prescription's year;
        ' failure returns False.
        If drmReadFromDlAuto(dlAuto, drmTbl, durMedi) = False Then
            HIRADURPhamacySend2017 = False
            Exit Function
        End If

        ' pmChk "1" or "2" sends the dispensing as modified ("M"); any other value sends it as
        ' new.
        Select Case Trim(dlR.pmChk)
            Case "1", "2" : dlR.prscYn = "M"      '조제완료, 조제취소하는 경우
            Case Else : dlR.prscYn = "N"
        End Select

        With dlR
            .swCode = "<SW_VENDOR_CODE>"
            .swLicense = licSw '서버에서 lic 값이 없는 경우도 있음
            If (UCase(Mid(serverSetupRead("00", "081"), 5, 1)) = "Y") Then
                .swLicense = "<SW_LICENSE_CODE>"
            End If
            ' The dispensing date is set to the prescription date and the time to the current
            ' clock as HHmmss.
            .Pmymd = .Ymd
            .pmTime = Format(Date.Now, "HHmmss")
            .Yoyangkiho = Yoyangkiho
            .Hospital = Trim(WKSREC(.Saup).SangHo)
            ' For Weibgu "2", prescription type "23" is sent as "05"; other types pass unchanged.
            If Trim(.Weibgu) = "2" Then
                Select Case Trim(.Type)
                    Case "23" : .Type = "05"
                End Select
            End If
        End With

        durClient.AdminCode = Trim(dlR.Yoyangkiho)
        durPres.ClearMedicine()

        With durPres
            ' AdminType "P" marks a dispensing report, as opposed to "M" on the prescribing side.
            .AdminType = "P"
            .JuminNo = dlR.Jumin
            .PatNm = dlR.Suname
            .PatTelNo = dlR.Tel
            .InsurerType = durYuhyungSeek(dlR.Yuhyung, dlR.Gongsang)
            .PregWmnYN = "N"
            If Trim(dlR.Pregnant) = "1" Then .PregWmnYN = "Y"
            .MprscIssueAdmin = Trim(dlR.Yoyangkiho)
            ' The grant number is rebuilt from the stored date and the serial padded to five
            ' digits.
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
            .Dsbjt = dlR.Kwamok
            .MainSick = dlR.skCode
            .PrscClCode = dlR.Type
            .PrscRef = dlR.jojeChamgo
            .PrscIjCtm = ""
            .PrscPeriod = dlR.Ilsu
            .PrscUsage = ""
            .MakerIssueAdmin = dlR.Yoyangkiho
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

        ReDim durMedi2(0)
        For i = 1 To UBound(durMedi, 1)
            With durMedi(i)

                ierr = durPres.AddMedicine(.Yakgu, .yCode, .ysMyung, .Sungbun, "", .hToyak, .Haesu, .Chongto, .Bigup, .inOut, .Yongbup)
                ' A rejected line is reported and skipped; the rest are still checked.
                If ierr <> 0 Then
                    MsgBox("수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(Val(dlR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "오류 : AddMedicine 실패 => " & .ysMyung & "[" & .ysCode & "]" & vbCrLf & HIRADURErrorMessage(durClient, ierr), MsgBoxStyle.Critical, "샘플메디 (주)")
                Else
                    durMediIdx = durMediIdx + 1
                    ReDim Preserve durMedi2(durMediIdx)
                    durMedi2(durMediIdx) = durMedi(i)
                    durMedi2(durMediIdx).prevIndex = i        '조제시 dsrecord의 인덱스 번호
                End If
            End With
        Next

        durRltSet.ClearReport()
        durRltSet.ClearResult()
        ierr = durClient.Check(durPres, durRltSet)

        idx2 = 0
        Select Case ierr
            Case 0      '성공
                idx2 = 0
            ' On the dispensing side 53004, 53005 and 53007 are also accepted as done, together
            ' with 16023/16025 and the module and network codes; the record is updated and True
            ' returned.
            Case 12001, 12011, 16004, 16005, 16006, 16011, 16012, 16023, 16025, _
               32003, 32006, 32007, 33001, 33002, 33003, 33004, 33005, 33006, _
               39999, 50001, 53004, 53005, 53007, 59001, 59002, 59003, 59004, 59997, 59998, 59999
                idx2 = 0
                durListPhamacyUpdate(dlR)
                HIRADURPhamacySend2017 = True
                Exit Function
            ' 13003 is accepted only for one fixed institution code, otherwise it is an error.
            Case 13003
                If Trim(Yoyangkiho) = "38280418" Then
                    idx2 = 0
                    durListPhamacyUpdate(dlR)
                    HIRADURPhamacySend2017 = True
                    Exit Function
                End If
                idx2 = 2
                msgC = "수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(Val(dlR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "점검실패 : " & "[" & ierr & "] " & durClient.LastErrorMsg
            Case 53008, 53011, 53012, 53014
                idx2 = 1
                msgC = "수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(Val(dlR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "[" & ierr & "] " & durClient.LastErrorMsg & vbCrLf & _
                "처방을 수정할 수 없습니다.!!"
            Case Else   '제외
                idx2 = 2
                msgC = "수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(Val(dlR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "점검실패 : " & "[" & ierr & "] " & durClient.LastErrorMsg
        End Select

        Select Case idx2
            Case 0      '정상이면..
                If durRltSet.Totalcnt > 0 Then
                    ReDim durRlt2(0)
                    passiveSome = False
                    passiveAll = True
                    durRltSet.RewindResult()
                    durRltSet.NextResult()
                    For i = 1 To durRltSet.Totalcnt
                        Select Case UCase(Chr(durRltSet.Level))
                            Case "C" '절대금기인 경우
                                MsgBox("수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(Val(dlR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & _
                                            durRltSet.MedcNMA & "[" & durRltSet.MedcCDA & "]는 절대금기 의약품입니다.!!" & vbCrLf & _
                                            "처방할 수 없습니다.!!", MsgBoxStyle.Critical, "샘플메디 (주)")
                                HIRADURPhamacySend2017 = False
                                Exit Function
                            Case "B", "D"
                                passiveAll = False
                        End Select

                        If durRltSet.MedicineSerialNo <= UBound(durMedi2, 1) Then

                            ' A dispensing reason saved earlier for the same year table, chart,
                            ' date, medicine and order is tried first; only when none exists is a
                            ' prescribing reason looked up in pharmacy mode (last argument True).
                            ' A missing reason or a failed attach sets passiveSome.
                            If samePhamacyReasonSeek(drmTbl, dlR.Chart, dlR.Ymd, durMedi2(durRltSet.MedicineSerialNo).ysCode, durMedi2(durRltSet.MedicineSerialNo).orderNumber, CStr(durRltSet.Type), Chr(durRltSet.Level), reasonCD, reason) = True Then
                                If rltReportAdd(durRltSet, CInt(i), reasonCD, reason, Chr(durRltSet.Level), False) = False Then    '2017.05.31. 사유전송 저장
                                    passiveSome = True
                                End If
                            Else
                                If sameReasonSeek(dlR.Chart, dlR.Ymd, durMedi2(durRltSet.MedicineSerialNo).ysCode, durMedi2(durRltSet.MedicineSerialNo).orderNumber, CStr(durRltSet.Type), Chr(durRltSet.Level), reasonCD, reason, "", "", "", True) = True Then
                                    If rltReportAdd(durRltSet, CInt(i), reasonCD, reason, Chr(durRltSet.Level), False) = False Then
                                        passiveSome = True
                                    End If
                                Else
                                    passiveSome = True
                                End If
                            End If

                            ' On this side the durRlt2 entries carry no reason values.
                            rltArrayAdd(durRltSet, durRlt2, "", "", "")
                        End If
                        durRltSet.NextResult()
                    Next
                    ' Same silent-send rule as the prescribing side: Weibgu "1" with either
                    ' Setup161 "Y" and no "B"/"D" result, or every result already covered by a
                    ' stored reason.
                    If Trim(dlR.Weibgu) = "1" And (UCase(WSREC.Setup161) = "Y" And passiveAll = True Or passiveSome = False) Then  '2017.06.10.
                        durReportSend(durClient, durPres, durRltSet)
                        durMediUpdate(dlR, durRltSet, durRlt2, durMedi2, drmTbl)
                        durListPhamacyUpdate(dlR)
                        HIRADURPhamacySend2017 = True
                    Else
                        With New frmHiraDurReason
                            .Ymd = dlR.Ymd
                            .durCancel = True
                            .durPhamacy = True
                            .durClient = durClient
                            .durPres = durPres
                            .durRltSet = durRltSet
                            .durResultList()
                            .Text = "DUR 점검결과(" & dlR.Suname & "-" & Format(Val(dlR.Ymd), "0000년 00월 00일") & ")"
                            .ShowDialog()
                            ' Cancel returns False without touching the stored records.
                            If .durCancel Then
                                HIRADURPhamacySend2017 = False
                                MsgBox("수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(Val(dlR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & "사유전송을 취소 하였습니다.!!", MsgBoxStyle.Critical, "샘플메디 (주)")

                            Else
                                HIRADURPhamacySend2017 = True
                                durMediUpdate(dlR, durRltSet, durRlt2, durMedi2, drmTbl)
                                durListPhamacyUpdate(dlR)
                            End If
                        End With
                    End If
                Else    '점검자료가 없는 경우
                    durListPhamacyUpdate(dlR)
                    HIRADURPhamacySend2017 = True
                End If
            Case 1     '제외
                If MsgBox(msgC & vbCrLf & vbCrLf _
                         & "그래도, 계속하시겠습니까?" & vbCrLf _
                         & "계속하시면 심평원에 전송된 데이터와 달라질수 있습니다.!!", _
                                 MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "DUR 고객센터 (☎1644-2000)") = vbNo Then
                    HIRADURPhamacySend2017 = False
                Else
                    durListPhamacyUpdate(dlR)
                    HIRADURPhamacySend2017 = True
                End If
            Case Else
                MsgBox(msgC, MsgBoxStyle.Critical, "DUR 고객센터 (☎1644-2000)")
                HIRADURPhamacySend2017 = False
        End Select

    End Function


    ''' <summary>
    ''' Resends unsent prescribing records for this computer in the background. It picks rows with
    ''' dl_send '0', dated from 30 days ago to 29 days ahead, not flagged in dl_etc6 and not
    ''' cancelled, and handles them ordered by Saup, then date, then chart. The license is looked up
    ''' whenever Saup changes. A record whose resend fails gets Etc6 "1", which keeps it out of
    ''' later runs. Returns False when there is nothing to send or a license lookup fails, and True
    ''' once the loop finishes.
    ''' </summary>
    Public Function HIRADURBackGroundSend(durClient As IHIRAClient, durPres As IHIRAPrescription, durRltSet As IHIRAResultSet, _
            oComName As String) As Boolean

        Dim durRs As IEnumerable(Of pelnodexModels.Cs2002.Durlist)

        Dim durSaup As String = ""
        Dim Yoyangkiho As String = ""
        Dim licSw As String = ""
        Dim tbName As String = ""
        Dim nowTime As String = ""
        Dim durRecNow As DateTime = DateTime.Now

        Dim ymd1 As String
        Dim ymd2 As String
        Dim sqlStr As String

        Dim Hmaxgb As String
        ' The window is today minus 30 days to today plus 29 days, both as yyyyMMdd strings.
        durRecNow = durRecNow.AddDays(-30)
        ymd1 = durRecNow.ToString("yyyyMMdd")
        durRecNow = DateTime.Now
        durRecNow = durRecNow.AddDays(29)
        ymd2 = durRecNow.ToString("yyyyMMdd")

        COMNAME = oComName

        sqlStr = "SELECT * FROM durlist " & vbCrLf &
                 "            WHERE dl_send = '0' " & vbCrLf &
                 "            AND dl_computer = @COMNAME" & vbCrLf &
                 "            AND dl_ymd >= @Firstymd" & vbCrLf &
                 "            AND dl_ymd <= @Lastymd" & vbCrLf &
                 "            AND dl_etc6 <> '1' " & vbCrLf &
                 "            AND dl_dc <> '1' "

        ' The query parameters are bound by name from the anonymous object (@COMNAME, @Firstymd,
        ' @Lastymd).
        durRs = DpQuery(Of pelnodexModels.Cs2002.Durlist)(myCon, sqlStr, New With {.COMNAME = COMNAME, .Firstymd = ymd1, .Lastymd = ymd2}, "cs2002")

        ' No matching rows gives False, so callers can tell an empty run from a completed one.
        If durRs.Any = False Then
            HIRADURBackGroundSend = False
            Exit Function
        Else
            ' Sorting by Saup groups records by institution, so the license lookup below runs once
            ' per Saup rather than per record.
            For Each dlRs As pelnodexModels.Cs2002.Durlist In durRs.OrderBy(Function(x) x.Saup).ThenBy(Function(x) x.Ymd).ThenBy(Function(x) x.Chart)
                ' DoEvents lets the UI process pending messages between records, keeping the
                ' window responsive during a long run.
                Application.DoEvents()
                Dim durList As durListRecord = AutoMapperConfig.MapSingle(Of pelnodexModels.Cs2002.Durlist, durListRecord)(dlRs)

                ' Fields outside the durlist mapping are filled here: Gongsang from Etc3, the
                ' resident number looked up by chart, and inTime from Time.
                durList.Gongsang = dlRs.Etc3
                durList.Jumin = wjJuminSeek(dlRs.Chart, "")
                durList.inTime = dlRs.Time
                ' Etc1 becomes "0" unless it is "1", and Etc2 becomes "0" when blank and "1" for
                ' any value other than "0", matching how the send methods store them.
                If Trim(durList.Etc1) <> "1" Then
                    durList.Etc1 = "0"
                End If
                If Trim(durList.Etc2) = "" Then
                    durList.Etc2 = "0"
                End If
                If Trim(durList.Etc2) <> "0" Then
                    durList.Etc2 = "1"
                End If

                ' On a Saup change the institution code and license are refreshed, and nowTime is
                ' cleared so the table check below runs again.
                If Trim(durSaup) <> Trim(durList.Saup) Then
                    Yoyangkiho = WKSREC(durList.Saup).Yoyangno
                    Hmaxgb = Trim(WKSREC(durList.Saup).kSetup10)
                    If UCase(Hmaxgb) <> "M" Then Hmaxgb = "L"

                    If licenseSeek("0", Hmaxgb, "B", Trim(WSREC.EdiDir), licSw) = False Then
                        HIRADURBackGroundSend = False
                        Exit Function
                    End If
                    If (UCase(Mid(serverSetupRead("00", "081"), 5, 1)) = "Y") Then
                        licSw = "<SW_LICENSE_CODE>"
                    End If
                    durSaup = Trim(durList.Saup)
                    nowTime = ""
                End If
                ' TableCreate runs whenever the date changes, although the table name changes only
                ' with the year.
                If Trim(nowTime) <> Trim(durList.Ymd) Then
                    tbName = "durmedi" & Strings.Left(durList.Ymd, 4)
                    TableCreate(myCon, "dur", WSREC.DBDir, tbName)
                    nowTime = Trim(durList.Ymd)
                End If

                ' A failing resend is flagged in Etc6 and saved, so the query above skips it next
                ' time.
                If HIRADURSendOneFromBG(durClient, durPres, durRltSet, durList, tbName, Yoyangkiho, licSw) = False Then
                    durList.Etc6 = "1"
                    durTableUpdate(durList, False)
                End If
            Next
        End If

        ' True means the loop completed; individual failures are recorded in Etc6 rather than in
        ' the result.
        HIRADURBackGroundSend = True
    End Function

    ''' <summary>
    ''' Resends one stored record without user interaction: rebuilds the medicines from durmedi,
    ''' always as a new prescription ("N"), runs Check, attaches any stored reasons, sends the
    ''' report and records the results. Returns False when the lines cannot be read, a result is an
    ''' absolute contraindication, or Check fails with an unlisted code; otherwise True.
    ''' </summary>
    Private Function HIRADURSendOneFromBG(durClient As IHIRAClient, durPres As IHIRAPrescription, durRltSet As IHIRAResultSet, dlR As durListRecord, _
                drmTbl As String, Yoyangkiho As String, swLicense As String) As Boolean

        Dim durMedi() As durMediRecord
        Dim durMedi2() As durMediRecord
        Dim idx1 As Integer
        Dim idx2 As Integer
        Dim runVal As Integer
        Dim stepVal As Integer

        Dim mReason1 As String = ""
        Dim mReason2 As String = ""
        Dim mReason3 As String = ""
        Dim reasonCD As String = ""
        Dim reason As String = ""

        ReDim durMedi(0)
        If drmReadFromDlAuto(dlR.Auto, drmTbl, durMedi) = False Then
            HIRADURSendOneFromBG = False
            Exit Function
        End If

        ' Background resends are always sent as new prescriptions.
        dlR.prscYn = "N"

        durClient.AdminCode = Trim(Yoyangkiho)

        durPres.ClearMedicine()

        Dim sqlStr As String

        With durPres
            .AdminType = "M"
            .JuminNo = dlR.Jumin
            .PatNm = dlR.Suname
            .PatTelNo = dlR.Tel
            .InsurerType = durYuhyungSeek(dlR.Yuhyung, dlR.Gongsang)
            .PregWmnYN = "N"
            If Trim(dlR.Pregnant) = "1" Then .PregWmnYN = "Y"
            .MprscIssueAdmin = Trim(dlR.Yoyangkiho)
            .mprscGrantNo = dlR.Ymd & Format(dlR.Gyobu, "00000")
            .PrscAdminName = dlR.Hospital
            .PrscTel = WKSREC(dlR.Saup).TelNo
            .PrscFax = WKSREC(dlR.Saup).FaxNo
            .PrscPresDt = dlR.Ymd
            .PrscPresTm = dlR.inTime
            .PrscLicType = dlR.docType
            .DrLicNo = dlR.Meonheo
            .PrscName = dlR.docName
            .MainSick = dlR.skCode
            .PrscMdFee = dlR.VCode
            .Dsbjt = dlR.Kwamok
            .PrscClCode = dlR.Type
            .PrscRef = dlR.jojeChamgo
            .PrscIjCtm = ""
            .PrscPeriod = dlR.Ilsu
            .PrscUsage = ""
            .AppIssueAdmin = dlR.swCode
            ' The license is the one the caller looked up for this Saup, not a value stored on the
            ' record.
            .AppIssueCode = swLicense
            .PrscYN = dlR.prscYn
        End With

        idx1 = 0
        ReDim durMedi2(0)
        For idx2 = 1 To UBound(durMedi, 1)
            With durMedi(idx2)

                ' A rejected line is skipped silently, since no user is present to see a message.
                runVal = durPres.AddMedicine(.Yakgu, .yCode, .ysMyung, .Sungbun, "", .hToyak, .Haesu, .Chongto, .Bigup, .inOut, .Yongbup)
                If runVal = 0 Then
                    idx1 = idx1 + 1
                    ReDim Preserve durMedi2(idx1)
                    durMedi2(idx1) = durMedi(idx2)
                    durMedi2(idx1).prevIndex = idx2        '조제시 dsrecord의 인덱스 번호
                End If
            End With
        Next

        ' medCount takes the number of accepted lines; with none accepted the record counts as
        ' handled.
        dlR.medCount = idx1
        If UBound(durMedi2, 1) = 0 Then
            HIRADURSendOneFromBG = True
            Exit Function
        End If

        Dim msgC As String = ""

        durRltSet.ClearReport()
        durRltSet.ClearResult()
        runVal = durClient.Check(durPres, durRltSet)
        dlR.Etc1 = "0"
        dlR.Etc2 = durClient.SavedLocal
        If Trim(dlR.Etc2) <> "0" Then dlR.Etc2 = "1"

        stepVal = 0

        Select Case runVal
            Case 0      '성공
                ' durTableUpdate runs before the results are processed, with the True flag.
                durTableUpdate(dlR, True)
                stepVal = 0
            Case 16023, 16025 '유효하지않은 약품코드는 삭제후 다시 점검(16023)
                durTableUpdate(dlR, True)
                stepVal = 0
                HIRADURSendOneFromBG = True
                Exit Function
            ' 53004, 53005 and 53007 are accepted here as done, unlike the interactive senders,
            ' which retry them.
            Case 12001, 12011, 16004, 16005, 16006, 16011, 16012, _
                32003, 32006, 32007, 33001, 33002, 33003, 33004, 33005, 33006, 39999, _
                50001, 53004, 53005, 53007, 59001, 59002, 59003, 59004, 59997, 59998, 59999
                durTableUpdate(dlR, True)
                stepVal = 0
                HIRADURSendOneFromBG = True
                Exit Function
            ' Warnings 53008-53014 are accepted without asking: the record is updated in the
            ' stepVal 1 branch and True returned.
            Case 53008, 53011, 53012, 53014  '존속기간 경고
                '약품에러 다시 점검(53008), 약품이 정정되었습니다.(53011), 존속기간을 초과한 처방입니다.(53012)
                stepVal = 1
                msgC = "수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(dlR.Ymd, "0000년 00월 00일") & vbCrLf & vbCrLf & "[" & runVal & "] " & durClient.LastErrorMsg & vbCrLf & _
                "처방을 수정할 수 없습니다.!!"
            Case Else   '제외
                stepVal = 2
                msgC = "수진자명 : " & dlR.Suname & "(" & dlR.Chart & ") 진료일자 : " & Format(dlR.Ymd, "0000년 00월 00일") & vbCrLf & vbCrLf & "점검실패 : " & "[" & runVal & "] " & durClient.LastErrorMsg
        End Select


        Select Case stepVal
            Case 0      '정상이면..
                If durRltSet.Totalcnt > 0 Then
                    dlR.reasonCnt = 0
                    ReDim durRlt2(0)
                    durRltSet.RewindResult()
                    durRltSet.NextResult()
                    For idx2 = 1 To durRltSet.Totalcnt
                        Select Case UCase(Chr(durRltSet.Level))
                            ' A "C" result stops the record with False, which makes the caller
                            ' flag it in Etc6; "B" and "D" need no special handling here.
                            Case "C" '절대금기인 경우
                                HIRADURSendOneFromBG = False
                                Exit Function
                            Case "B", "D"

                        End Select
                        If durRltSet.MedicineSerialNo <= UBound(durMedi2, 1) Then
                            ' Stored reasons are attached where found; results without one are
                            ' still recorded.
                            If sameReasonSeek(dlR.Chart, dlR.Ymd, durMedi2(durRltSet.MedicineSerialNo).ysCode, durMedi2(durRltSet.MedicineSerialNo).orderNumber, CStr(durRltSet.Type), Chr(durRltSet.Level), mReason1, mReason2, mReason3, reasonCD, reason, False) = True Then
                                rltReportAdd(durRltSet, idx2, mReason1, mReason2, Chr(durRltSet.Level), True)
                            End If
                            rltArrayAdd(durRltSet, durRlt2, mReason3, reasonCD, reason)
                        End If
                        durRltSet.NextResult()
                    Next

                    ' For a stored record the previous reason rows that are not cancelled are
                    ' cleared before the new ones are written.
                    If dlR.Auto > 0 Then                        '기존 전송건이 있는 경우
                        sqlStr = " DELETE FROM durreasonlist "
                        sqlStr = sqlStr & " WHERE drl_dlauto = " & dlR.Auto & " "
                        sqlStr = sqlStr & " AND drl_dc <> '1' "
                        My_EXECUTE(myCon, sqlStr, WSREC.DBDir)
                    End If
                    ' The report is sent whether or not every result has a reason.
                    durReportSend(durClient, durPres, durRltSet)
                    durRltInsertNew(dlR, durRltSet, durRlt2, durMedi2, drmTbl)
                    HIRADURSendOneFromBG = True
                    Exit Function
                Else    '점검해야 하는 사항이 없는 경우
                    If dlR.Auto > 0 Then                        '기존 전송건이 있는 경우
                        sqlStr = " DELETE FROM durreasonlist "
                        sqlStr = sqlStr & " WHERE drl_dlauto = " & dlR.Auto & " "
                        sqlStr = sqlStr & " AND drl_dc <> '1' "
                        My_EXECUTE(myCon, sqlStr, WSREC.DBDir)
                    End If
                    HIRADURSendOneFromBG = True
                    Exit Function
                End If

            ' Overridable warnings are recorded and treated as handled.
            Case 1
                durTableUpdate(dlR, True)
                HIRADURSendOneFromBG = True
                Exit Function
            Case Else
                HIRADURSendOneFromBG = False
                Exit Function
        End Select
    End Function

#Region "신생아정보 출생신고"
    ''' <summary>
    ''' Reports a newborn's birth to the DUR service: checks the license, creates the client objects
    ''' when none were passed, builds the birth record from the visit, and calls SendBirthInfo. On
    ''' an accepted code the patient's birth data is updated through wjBirthInfoUpdate and success
    ''' is shown; other codes show the server message and return False. Runtime errors from the send
    ''' onward go to L5, which reports them and returns False.
    ''' </summary>
    Public Function HIRADURBirthInfo(durClient As IHIRAClient, durPres As IHIRAPrescription, durRltSet As IHIRAResultSet, _
                                            Saup As String, Chart As String, Jinchal As String, Ymd As String, Optional UsrR As userRecord = Nothing) As Boolean

        Dim Hmaxgb As String
        Dim licSw As String = ""
        Dim ierr As Long
        Dim idx1 As Long
        Dim Msg As String = ""

        HUsrR = UsrR

        Hmaxgb = Trim(WKSREC(Saup).kSetup10)
        If UCase(Hmaxgb) <> "M" Then Hmaxgb = "L"

        If licenseSeek("0", Hmaxgb, "B", Trim(WSREC.EdiDir), licSw) = False Then
            HIRADURBirthInfo = False
            Exit Function
        End If

        ' HIRADURCreate is called to build the client, prescription and result objects when no
        ' client was passed.
        If durClient Is Nothing Then
            HIRADURCreate(Saup, durClient, durPres, durRltSet)
        End If

        If (UCase(Mid(serverSetupRead("00", "081"), 5, 1)) = "Y") Then
            licSw = "<SW_LICENSE_CODE>"
        End If

        Dim birthRecord As birthInfoRecord
        ' biRecordSetting fills birthRecord from the visit; when it returns False nothing is sent.
        If biRecordSetting(birthRecord, Saup, Chart, Jinchal, Ymd) = False Then
            HIRADURBirthInfo = False
            Exit Function
        End If

        ' Errors raised from here on jump to L5 instead of propagating to the caller.
        On Error GoTo L5

        ierr = durClient.SendBirthInfo(birthRecord.Yoyangkiho, birthRecord.docMeonheo, birthRecord.motherName, birthRecord.motherBirth,
                        birthRecord.babyBirth, birthRecord.babyBirthTime, birthRecord.babySex, birthRecord.babyGubun, birthRecord.babySeq)
        ' Same accepted code set as the other calls: 0, 16023/16025 and the listed module and
        ' network codes count as success.
        Select Case ierr
            Case 0      '성공
                idx1 = 0
            Case 16023, 16025
                idx1 = 0
            Case 12001, 12011, 16004, 16005, 16006, 16011, 16012, _
                32003, 32006, 32007, 33001, 33002, 33003, 33004, 33005, 33006, _
                39999, 50001, 59001, 59002, 59003, 59004, 59997, 59998, 59999
                idx1 = 0
            Case Else
                idx1 = 1
                Msg = "[" & ierr & "] " & durClient.LastErrorMsg
        End Select

        ' Both branches exit, so the L5 handler below is reached only through On Error.
        Select Case idx1
            Case 0
                wjBirthInfoUpdate(birthRecord.Chart, birthRecord.babyBirthTime, birthRecord.babyGubun, birthRecord.babySeq)
                MsgBox("신생아 출생신고가 완료되었습니다.!!", MsgBoxStyle.Information, "샘플메디 (주)")
                HIRADURBirthInfo = True
                Exit Function

            Case Else
                MsgBox(Msg, MsgBoxStyle.Critical, "DUR 고객센터 (☎1644-2000)")
                HIRADURBirthInfo = False
                Exit Function
        End Select

L5:
        MsgBox("`" & Err.Number & " " & Err.Description & "`", MsgBoxStyle.Critical, "DUR 고객센터 (☎1644-2000)")
        On Error GoTo 0
        HIRADURBirthInfo = False
    End Function

#End Region

    ''' <summary>
    ''' One DUR result in the shape DURReasonSave writes: the A and B fields describe the two
    ''' medicines of a result. Each field maps to a durreason column, for example MedicineCodeA to
    ''' durr_ycode, MedicineCodeB to durr_dycode, HighQuantityMedicineCode to durr_doubleycode,
    ''' PrscTypeCodeA to durr_yakgu, and MqtyFreqA, ExecFreqA and MdcnExecFreqA to durr_htoyak,
    ''' durr_haesu and durr_chongto. MaxDoseQuantity and MaxDoseTerm are not written by
    ''' DURReasonSave.
    ''' </summary>
    Public Structure durResultSet
        Public Type As Integer
        Public Message As String
        Public MedicineCodeA As String
        ''' <summary>
        ''' UseTogether is written unquoted as a number, unlike the text fields around it.
        ''' </summary>
        Public UseTogether As Long
        Public ageLimit As String
        Public AgeLimitVal As Long
        Public AgeLimitUnit As Long
        Public SafeType As String
        Public HighQuantityMedicineCode As String
        Public PrscTypeCodeA As String
        Public MedicineNameA As String
        Public IngrCodeA As String
        Public IngrNameA As String
        Public MqtyFreqA As Single
        Public ExecFreqA As Integer
        Public MdcnExecFreqA As Integer
        Public MedicineCodeB As String
        Public PrscTypeCodeB As String
        Public MedicineNameB As String
        Public IngrCodeB As String
        Public IngrNameB As String
        Public MqtyFreqB As Single
        Public ExecFreqB As Integer
        Public MdcnExecFreqB As Integer
        Public MaxDoseQuantity As Integer
        Public MaxDoseTerm As Integer
    End Structure

End Class
