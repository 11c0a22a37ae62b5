''' <summary>
''' The start: reads the settings and the hospital's setup, opens the database, then runs the job its
''' first argument names: a screen (list, pharmacy) until it closes, or one DUR engine call made as the
''' clinic's prescription and reception screens make it (send, cancel, resend, birth, patient,
''' medinfo, sync, update), or its prescription reason dialog (reason). It prints the call's result and
''' exits with 0 when it is True.
''' Words name=value give saup (01), weibgu (2 outpatient, 1 inpatient), yuhyung (04), pregnant (1)
''' and repeat (1, an inpatient repeat-day prescription).
''' </summary>
Module modMain
    Public Sub Main(args As String())
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        Threading.Thread.CurrentThread.CurrentUICulture = Threading.Thread.CurrentThread.CurrentCulture
        Application.EnableVisualStyles()
        Startup()

        Dim engine As New clsHiraDUREngine
        Dim durClient As IHIRAClient = Nothing, durPres As IHIRAPrescription = Nothing, durRltSet As IHIRAResultSet = Nothing
        ' The first argument is split on ":", so "send:2017" gives job(0) = "send" and job(1) =
        ' "2017". With no arguments at all the job is "list".
        Dim job = If(args.Length > 0, args(0), "list").Split(":"c)
        ' Positions past the end of args come back as "", so a missing positional argument reaches
        ' the engine call as an empty string instead of raising.
        Dim arg = Function(i As Integer) If(i < args.Length, args(i), "")
        ' Returns the text after the first word of the form "name=" anywhere in args, or the
        ' default, so "weibgu=1" gives "1". Because arg counts positions, these words belong after
        ' the positional arguments.
        Dim opt = Function(name As String, dflt As String) If(args.Where(Function(w) w.StartsWith(name & "=")).Select(Function(w) w.Substring(name.Length + 1)).FirstOrDefault(), dflt)
        Dim saup = opt("saup", "01"), ok = True
        ' The client, prescription and result set are created for the chosen saup before the
        ' switch. The final result line reads durClient.LastErrorMsg for every job that gets that
        ' far, including list and pharmacy.
        HIRADURCreate(saup, durClient, durPres, durRltSet)
        Select Case job(0)
            Case "list"
                engine.HiraDURList(myCon, WSREC, WKSREC)
            Case "pharmacy"
                engine.PhamacyHiraDURSend2017(myCon, WSREC, WKSREC, HUsrR, APPPATH)
            Case "send"
                ok = Send(If(job.Length > 1, job(1), ""), args, saup, opt, durClient, durPres, durRltSet)
            Case "cancel"
                ' For cancel, arg(1), arg(2) and arg(3) are passed straight through as positional
                ' values, and weibgu defaults to "2" (outpatient).
                ok = HIRADUR2CancelSend(durClient, WKSREC(saup).Yoyangno, saup, opt("weibgu", "2"), arg(1), "", "", arg(2), arg(3), True)
            Case "resend"
                ok = engine.HIRADURBackGroundSend(durClient, durPres, durRltSet, COMNAME)
            Case "birth"
                ok = engine.HIRADURBirthInfo(durClient, durPres, durRltSet, saup, arg(1), arg(3), arg(2), HUsrR)
            Case "patient"
                ok = engine.HIRADURPaitentInfo(myCon, WSREC, WKSREC, durClient, durPres, durRltSet, saup, wjJuminSeek(arg(1), ""),
                                               FirstRow("SELECT wj_suname FROM wj WHERE wj_chart = @p0", arg(1))("wj_suname") & "", arg(2), HUsrR, APPPATH)
            Case "medinfo"
                ok = engine.HIRADURMediInfo(durClient, arg(1))
            Case "sync"
                engine.HIRADUR2Sync(WKSREC(saup).Yoyangno)
            Case "update"
                ok = engine.HiraDURUpdate(myCon, arg(1))
            Case "reason"
                Dim dlg As New frmHiraDUREngine
                dlg.ShowDialog()
                ' The reason job returns before the result line, so it prints only the dialog's
                ' reason and leaves the exit code unset.
                Console.WriteLine("reason: " & dlg.durReason)
                Exit Sub
            Case Else
                ' Unknown jobs print the usage text and exit with code 2, skipping the result
                ' line.
                Console.Error.WriteLine("usage: jalteTix.exe list | pharmacy | send[:2017|:2|:2017cls] | cancel | resend | birth | patient | medinfo | sync | update | reason (see README)")
                Environment.ExitCode = 2
                Exit Sub
        End Select
        ' The list and pharmacy screens leave a form open. Application.Run then blocks until it
        ' closes, and only after that is the result printed. For these two jobs ok stays True.
        If Application.OpenForms.Count > 0 Then Application.Run(Application.OpenForms(0))
        Console.WriteLine(job(0) & ": " & ok & If(durClient.LastErrorMsg <> "", " " & durClient.LastErrorMsg, ""))
        Environment.ExitCode = If(ok, 0, 1)
    End Sub

    ''' <summary>
    ''' send chart yyyyMMdd doctor type medicine...: the reception (jr), its lines (jy, from 1) and the
    ''' patient (wjt) from the arguments and the wj and doctor rows, sent by the call variant names.
    ''' A medicine is code:name:ingredient:dose:times a day:days; type is the prescription type (01).
    ''' </summary>
    Private Function Send(kind As String, args As String(), saup As String, opt As Func(Of String, String, String),
                          durClient As IHIRAClient, durPres As IHIRAPrescription, durRltSet As IHIRAResultSet) As Boolean
        ' Arguments are positional: args(1) chart, args(2) yyyyMMdd, args(3) doctor, args(4) type.
        ' Among doctor rows dated on or before args(2), the latest by doctor_ymd is chosen. When
        ' no row matches, the empty row's fields read as DBNull, and & "" turns them into "".
        Dim wj = FirstRow("SELECT wj_suname FROM wj WHERE wj_chart = @p0", args(1))
        Dim dr = FirstRow("SELECT * FROM doctor WHERE doctor_code = @p0 AND doctor_ymd <= @p1 ORDER BY doctor_ymd DESC", args(3), args(2))
        Dim jr As New pelnodexCalculateStructure.clsCalculateStructure.jrRecord With {.Saup = saup, .Weibgu = opt("weibgu", "2"),
            .Chart = args(1), .Suname = wj("wj_suname") & "", .Jumin = wjJuminSeek(args(1), ""), .Ymd = args(2), .Time = Now.ToString("HHmm"),
            .Yuhyung = opt("yuhyung", "04"), .Gongsang = "", .Gongje = opt("pregnant", "0"), .Jinchal = args(3), .Kwamok = dr("doctor_kwamok") & "",
            .skCode = "", .Vcode = "", .Jr15 = dr("doctor_meonheo") & "", .Jr16 = dr("doctor_myung") & "", .Jr17 = "", .Jr18 = "",
            .Jr19 = dr("doctor_kwamok") & "", .Jr20 = args(4)}
        ' Index 0 stays an empty record. Each ReDim grows the array by one, so UBound is the
        ' 1-based line number stored in orderNumber and mIlto; the second medicine gets "2" and 2.
        Dim jy(0) As pelnodexCalculateStructure.clsCalculateStructure.jyRecord
        ' Only words after the type that contain ":" are medicines, so name=value words are
        ' ignored here. Each medicine needs six parts, from f(0) to f(5).
        For Each f In args.Skip(5).Where(Function(w) w.Contains(":")).Select(Function(w) w.Split(":"c))
            ReDim Preserve jy(jy.Length)
            jy(UBound(jy)) = New pelnodexCalculateStructure.clsCalculateStructure.jyRecord With {.yCode = f(0), .ysCode = f(0), .Myung = f(1),
                .Sungbun = f(2), .Yakgu = "1", .Htoyak = Val(f(3)), .Haesu = Val(f(4)), .Chongto = Val(f(5)), .jyEtc6 = f(5),
                .orderNumber = CStr(UBound(jy)), .mIlto = UBound(jy)}
        Next
        Dim wjt As New pelnodexCalculateStructure.clsCalculateStructure.wjtRecord
        Dim yoyang = WKSREC(saup).Yoyangno, gyobu = "", tewon = "0", chamgo = "", changed = True, repeat = opt("repeat", "") = "1"
        Dim ilsu = jy.Skip(1).Select(Function(j) j.Chongto).DefaultIfEmpty(0).Max()
        ' A plain "send" leaves kind empty and takes HIRADURSend2017New, the only variant that
        ' passes the repeat flag and the machine name.
        Select Case kind
            Case "2017"
                Return New clsHiraDUREngine().HIRADURSend2017(myCon, WSREC, WKSREC, durClient, durPres, durRltSet, yoyang, wjt, jr, jy, jr.Ymd, gyobu, tewon, ilsu, chamgo, changed, APPPATH, HUsrR)
            Case "2"
                Return New clsHiraDUREngine().HIRADUR2Send(myCon, WSREC, WKSREC, durClient, durPres, durRltSet, yoyang, wjt, jr, jy, jr.Ymd, gyobu, jr.Ymd, "", ilsu, chamgo, changed, APPPATH, USERNAME)
            Case "2017cls"
                Return New clsHiraDUREngine2017().HIRADURSend2017(myCon, WSREC, WKSREC, durClient, durPres, durRltSet, yoyang, wjt, jr, jy, "", jr.Ymd, gyobu, tewon, ilsu, chamgo, changed, APPPATH, HUsrR)
            Case Else
                Return New clsHiraDUREngine().HIRADURSend2017New(myCon, WSREC, WKSREC, durClient, durPres, durRltSet, yoyang, wjt, jr, jy, jr.Ymd, gyobu, tewon, ilsu, chamgo, changed, APPPATH, HUsrR,
                                                                  repeatDay:=repeat, oComName:=COMNAME)
        End Select
    End Function

    ''' <summary>The first row the query (values as @p0, @p1, ...) reads, or an empty row.</summary>
    Private Function FirstRow(sql As String, ParamArray values() As Object) As DataRow
        Dim dt As New DataTable
        Using da As New MySqlDataAdapter(sql, myCon)
            For i = 0 To values.Length - 1
                da.SelectCommand.Parameters.AddWithValue("@p" & i, values(i))
            Next
            da.Fill(dt)
        End Using
        ' NewRow returns a row that is not added to the table, with every field DBNull. Callers
        ' can therefore index it without checking whether the query found anything.
        Return If(dt.Rows.Count > 0, dt.Rows(0), dt.NewRow())
    End Function

    ''' <summary>Settings, database, the hospital (setup 00) and its business units (setup 01..99).</summary>
    Public Sub Startup()
        Dim st = My.MySettings.Default
        ' The database name from the settings is appended to the connection string, and the
        ' connection is opened here and shared through myCon by every query and engine call.
        myCon = New MySqlConnection(st.DBConnection & ";Database=" & st.DBName)
        myCon.Open()
        APPPATH = Application.StartupPath
        USERNAME = st.UserId
        COMNAME = Environment.MachineName
        HUsrR.ID = st.UserId
        JuminKey = encKey
        DurBrokerHost = st.DurBrokerHost
        DurBrokerPort = st.DurBrokerPort

        WSREC.DBDir = st.DBName
        WSREC.EdiDir = st.ProgramVersion
        WSREC.Setup161 = serverSetupRead("00", "161")
        WSREC.Setup178 = serverSetupRead("00", "178")
        ' Business units start at 1, and i is formatted to two digits as the setup key: i = 3
        ' reads setup "03". The hospital-wide values use setup "00".
        For i = 1 To UBound(WKSREC)
            Dim saup = Format(i, "00")
            WKSREC(i).Yoyangno = serverSetupRead(saup, "001")
            WKSREC(i).SangHo = serverSetupRead(saup, "002")
            WKSREC(i).TelNo = serverSetupRead(saup, "003")
            WKSREC(i).FaxNo = serverSetupRead(saup, "004")
            WKSREC(i).kSetup10 = serverSetupRead(saup, "010")
            WKSREC(i).kSetup28 = serverSetupRead(saup, "028")
        Next
    End Sub
End Module
