' Collects a newborn's birth-report data for one patient chart and saves it back to that patient's
' row. biRecordSetting is the entry point. It resets a birthInfoRecord, fills it from the wj row
' through injukRead, and validates the mother's name, the mother's number and the sex. It then
' derives the mother's birth date and the baby's sex code, lets the user enter birth details
' through birthInfoShow, and looks up the doctor's license. wjBirthInfoUpdate packs the birth
' time, multiple-birth type and order into wj_etc23 in the fixed layout that injukRead unpacks.
' HIRADURCreate and HIRADURClose manage three COM objects held by the caller through ByRef
' references.
Imports pelnodexModCommon

Module modHiraDURBirth
    Public Structure birthInfoRecord
        Public Saup As String
        Public Chart As String        '등록번호
        Public Jinchal As String      '진료일
        Public Ymd As String          '조제일
        Public Suname As String       '환자이름
        Public Sex As String          '성별
        Public Yoyangkiho As String   '요양기관기호
        Public docMeonheo As String   '의사면허번호
        Public motherName As String   '산모이름
        Public motherJumin As String  '산모주민번호
        Public motherBirth As String  '산모생년월일
        Public babyJumin As String    '아기주민번호
        Public babyBirth As String    '아기생년월일
        Public babyBirthTime As String '아기출생시간
        Public babySex As String      '아기성별
        Public babyGubun As String     '아기다태구분
        Public babySeq As String       '아기다태순서
        ''' <summary>
        ''' Resets every field to an empty string, so a reused record keeps nothing from a previous
        ''' patient; biRecordSetting calls it before filling anything.
        ''' </summary>
        Public Sub Initialize()
            Me.Saup = ""
            Me.Chart = ""
            Me.Jinchal = ""
            Me.Ymd = ""
            Me.Suname = ""
            Me.Sex = ""
            Me.Yoyangkiho = ""
            Me.docMeonheo = ""
            Me.motherName = ""
            Me.motherJumin = ""
            Me.motherBirth = ""
            Me.babyJumin = ""
            Me.babyBirth = ""
            Me.babyBirthTime = ""
            Me.babySex = ""
            Me.babyGubun = ""
            Me.babySeq = ""
        End Sub
    End Structure

    ''' <summary>
    ''' Releases any existing objects through HIRADURClose first, then creates new client,
    ''' prescription and result-set objects by ProgID into the caller's variables.
    ''' </summary>
    Public Sub HIRADURCreate(ByVal Saup As String, ByRef durClient As HiraDur.IHIRAClient, ByRef durPres As HiraDur.IHIRAPrescription, ByRef durRltSet As HiraDur.IHIRAResultSet)
        If Not durClient Is Nothing Then HIRADURClose(durClient, durPres, durRltSet)

        durClient = CreateObject("HiraDur.Client")
        durPres = CreateObject("HiraDur.Prescription")
        durRltSet = CreateObject("HiraDur.ResultSet")

    End Sub

    ''' <summary>
    ''' Clears the caller's three references, in the order result set, prescription, client.
    ''' </summary>
    Public Sub HIRADURClose(ByRef durClient As HiraDur.IHIRAClient, ByRef durPres As HiraDur.IHIRAPrescription, ByRef durRltSet As HiraDur.IHIRAResultSet)
        If Not durRltSet Is Nothing Then durRltSet = Nothing
        If Not durPres Is Nothing Then durPres = Nothing
        If Not durClient Is Nothing Then durClient = Nothing
    End Sub

    ''' <summary>
    ''' Stops at the first failing step and returns False; the record is fully filled only when it
    ''' returns True.
    ''' </summary>
    Public Function biRecordSetting(ByRef obiR As birthInfoRecord, ByVal Saup As String, ByVal Chart As String,
                                ByVal Jinchal As String, ByVal Ymd As String) As Boolean

        obiR.Initialize()
        obiR.Saup = Saup
        obiR.Chart = Chart        '등록번호
        obiR.Jinchal = Jinchal      '진료일
        obiR.Ymd = Ymd          '조제일
        obiR.Yoyangkiho = WKSREC(Saup).Yoyangno

        '환자정보를 읽는다.
        If injukRead(obiR.Chart, obiR.Suname, obiR.babyJumin, obiR.babyBirth,
                        obiR.Sex, obiR.motherName, obiR.motherJumin,
                        obiR.babyBirthTime, obiR.babyGubun, obiR.babySeq) = False Then Return False
        If Trim(obiR.motherName) = "" Then
            MsgBox("산모이름을 입력하세요.!!", MsgBoxStyle.Information, "한 결 메 디 (주)")
            Return False
        End If
        ' Must be exactly 13 numeric characters; injukRead has already removed hyphens, so a
        ' 14-character value with one hyphen reaches here as 13 digits.
        If Trim(obiR.motherJumin) = "" OrElse IsNumeric(obiR.motherJumin) = False OrElse Len(obiR.motherJumin) <> 13 Then
            MsgBox("산모주민번호를 확인하세요.!!", MsgBoxStyle.Information, "한 결 메 디 (주)")
            Return False
        End If
        ' The patient's own sex from wj_sex is treated as the newborn's, and only M or F in either
        ' case passes.
        If UCase(obiR.Sex) <> "M" AndAlso UCase(obiR.Sex) <> "F" Then
            MsgBox("신생아 성별을 확인하세요.!!", MsgBoxStyle.Information, "한 결 메 디 (주)")
            Return False
        End If

        obiR.motherBirth = clsCalcModule.birthDaySeek(obiR.motherJumin)
        obiR.babySex = If(UCase(obiR.Sex) = "F", "2", "1")

        '계속진행여부 확인한후 DUR정보를 입력받는다.
        If birthInfoShow(obiR.Chart, obiR.Suname, obiR.babyBirth, obiR.Sex, obiR.motherName, obiR.motherBirth,
                         obiR.babyBirthTime, obiR.babyGubun, obiR.babySeq) = False Then Return False

        '의사면허번호를 읽는다.
        doctorMeonheoSeek(obiR.Jinchal, obiR.Ymd, obiR.docMeonheo)

        ' Reached only after every check passed and the dialog was confirmed; the license lookup
        ' does not change the result.
        Return True
    End Function

    ''' <summary>
    ''' Reads the first wj row for the chart into the ByRef outputs, or returns False without a
    ''' message when no row exists.
    ''' </summary>
    Private Function injukRead(ByVal Chart As String, ByRef Suname As String, ByRef Jumin As String, ByRef birthDay As String,
                               ByRef Sex As String, ByRef motherName As String, ByRef motherJumin As String,
                               ByRef babyBirthTime As String, ByRef babyGubun As String, ByRef babySeq As String) As Boolean
        Dim SelectQuery As String = " SELECT *, " & Decryptsql("wj_jumin", "wjjumin") & " FROM wj "
        SelectQuery = SelectQuery & ControlChars.Lf & " WHERE wj_chart = '" & SqlText(Chart) & "' "

        Dim dt As DataTable = My_SELECT(myCon, SelectQuery, WSREC.DBDir)
        If dt.Rows.Count < 1 Then
            dt.Dispose()
            dt = Nothing
            Return False
        End If

        ' Appending "" turns a DBNull column into an empty string before Trim.
        Suname = Trim(dt.Rows(0).Item("wj_suname") & "")
        Jumin = DecryptValue(Trim(dt.Rows(0).Item("wjjumin") & ""), Trim(dt.Rows(0).Item("wj_enctype") & ""))
        birthDay = Trim(dt.Rows(0).Item("wj_birthday") & "")
        Sex = Trim(dt.Rows(0).Item("wj_sex") & "")
        motherName = Trim(dt.Rows(0).Item("wj_etc6") & "")
        ' Hyphens are stripped here so that the length check in biRecordSetting counts digits
        ' only.
        motherJumin = Replace(Trim(dt.Rows(0).Item("wj_etc3") & ""), "-", "")

        ' wj_etc23 holds birth time in characters 1-6, multiple-birth type in character 7 and
        ' order in character 8; for example, "14302512" gives "143025", "1", "2". A shorter value
        ' yields shorter or empty parts.
        Dim birthInfo As String = Trim(dt.Rows(0).Item("wj_etc23") & "")
        babyBirthTime = Left(birthInfo, 6)
        babyGubun = Mid(birthInfo, 7, 1)
        babySeq = Mid(birthInfo, 8, 1)

        dt.Dispose()
        dt = Nothing

        ' These are string comparisons, so a blank or "0" type or order counts as not yet
        ' reported; the prompt defaults to No.
        If Trim(babyBirthTime) <> "" AndAlso Trim(babyGubun) > "0" AndAlso Trim(babySeq) > "0" Then
            If MsgBox("해당 환자는 이미 DUR에 출생신고한 기록이 있습니다.!!" & vbCrLf &
                      "그래도, 계속하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "한 결 메 디 (주)") _
                                        = MsgBoxResult.No Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Seeds the dialog with the current values and copies its three results back only when the
    ''' form sets inInserted. The Finally block disposes the form on every exit, including the early
    ''' Returns.
    ''' </summary>
    Private Function birthInfoShow(ByVal Chart As String, ByVal Suname As String, ByVal birthDay As String,
                                   ByVal Sex As String, ByVal motherName As String, ByVal motherBirth As String,
                                   ByRef babyBirthTime As String, ByRef babyGubun As String, ByRef babySeq As String) As Boolean
        Dim frm As New frmHiraDURBirthInfo
        Try
            ' Clearing the flag first means that closing the dialog without saving leaves it
            ' False.
            frm.inInserted = False
            frm.babyBirthTime = ""
            frm.babyGubun = ""
            frm.babySeq = ""
            If frm.firstSetting(Chart, Suname, birthDay, Sex, motherName, motherBirth,
                                babyBirthTime, babyGubun, babySeq, "") = False Then Return False

            frm.ShowDialog()
            If frm.inInserted = False Then Return False

            babyBirthTime = frm.babyBirthTime
            babyGubun = frm.babyGubun
            babySeq = frm.babySeq

            Return True
        Finally
            frm.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Joins the three values with no padding, so the positional read in injukRead works only if
    ''' babyBirthTime is six characters and the other two are one character each. A modify log entry
    ''' for the chart follows the update.
    ''' </summary>
    Public Sub wjBirthInfoUpdate(ByVal Chart As String, ByVal babyBirthTime As String,
                                 ByVal babyGubun As String, ByVal babySeq As String)

        Dim tagStr As String = babyBirthTime & babyGubun & babySeq

        Dim updateQuery As String = " UPDATE wj SET "
        updateQuery = updateQuery & ControlChars.Lf & " wj_etc23 = '" & SqlText(tagStr) & "'"
        updateQuery = updateQuery & ControlChars.Lf & " WHERE wj_chart = '" & SqlText(Chart) & "' "
        My_EXECUTE(myCon, updateQuery, WSREC.DBDir)
        WjData.SaveLog(SaveLogKind.Modify_Injuk, HUsrR.ID, "DUR출생신고", String.Format("AND wj_chart = '{0}'", SqlText(Chart)))
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes for use inside quoted SQL literals, so O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function
End Module
