Imports System.IO
Imports System.Threading
Imports pelnodexCalculateStructure
Imports pelnodexModCommon
Imports pelnodexVarSetup

Module modHiraDUREngine
    Private Declare Function WinExec Lib "kernel32" (ByVal lpCmdLine As String, ByVal nCmdShow As Long) As Long
    Const SW_HIDE As Integer = 0

    Const SW_NORMAL As Integer = 1

    ''' <summary>
    ''' Module-wide header record whose reasonCnt is raised by rltArrayAdd for each result of type
    ''' 0, 1 or 5, and for each type 6 result at level B.
    ''' </summary>
    Public dlR As durListRecord

    ''' <summary>
    ''' Flat copy of one result read from a HiraDur.IHIRAResultSet, filled by rltArrayAdd and stored
    ''' at the element equal to its own Index. The fields ending in A fill the drug columns of a
    ''' durreasonlist row, and those ending in B fill its d-prefixed second-drug columns.
    ''' durReasonListSave copies the DpPrsc group into the other d- columns and the DpMake group
    ''' into the p- columns. creasonCD, cReason and pelnodexCode do not come from the result set;
    ''' the caller of rltArrayAdd supplies them.
    ''' </summary>
    Public Structure durResultSet2
        Public TotalCnt As Integer
        Public CheckCnt As Integer
        Public ReportCnt As Integer
        Public ErrorCode As String
        Public mediCnt As Integer
        Public Index As Integer
        Public MedicineSerialNo As Integer
        Public MedcCDA As String
        Public MedcNMA As String
        Public GnlNMCDA As String
        Public GnlNMA As String
        Public DDMqtyFreqA As Double
        Public DDExecFreqA As Double
        Public MdcnExecFreqA As Integer
        Public Type As String
        Public ExamTypeCD As String
        Public Level As String
        Public Message As String
        Public Notice As String
        Public reasonCD As String
        Public Reason As String
        Public creasonCD As String
        Public cReason As String
        Public pelnodexCode As String
        Public DpPrscMake As String
        Public DpPrscYYMMDD As String
        Public DpPrscHMMSS As String
        Public DpPrscAdminCode As String
        Public DpPrscGrantNo As String
        Public DpPrscAdminName As String
        Public DpPrscTel As String
        Public DpPrscFax As String
        Public DpPrscName As String
        Public DpPrscLic As String
        Public DpMakeYYMMDD As String
        Public DpMakeHMMSS As String
        Public DpMakeAdminCode As String
        Public DpMakeAdminName As String
        Public DpMakeTel As String
        Public DpMakeName As String
        Public DpMakeLic As String
        Public MedcCDB As String
        Public MedcNMB As String
        Public GnlNMCDB As String
        Public GnlNMB As String
        Public DDMqtyFreqB As Double
        Public DDExecFreqB As Double
        Public MdcnExecFreqB As Integer
        Public Row As Integer
    End Structure

    ''' <summary>
    ''' Module-wide result array. rltArrayAdd, durRltInsert, durMediUpdate and durRltInsertNew each
    ''' take a parameter with this same name, and inside them that parameter hides this field.
    ''' </summary>
    Public durRlt2() As durResultSet2


    Public HUsrR As clsVarSetup.userRecord

    Public Const encKey As String = "YOUR_ENCRYPTION_KEY"

    ''' <summary>
    ''' One drug line of a prescription, matching the drm_ columns of the drug table the caller
    ''' names. durMediSave builds its parameter names by reflecting over these fields, so renaming a
    ''' field changes the key it produces (Chart in row 3 becomes Chart3). Any rename must then be
    ''' matched by the @ name in the VALUES template. inSign, upSign and dcSign are strings here,
    ''' unlike the Integer sign fields of the other two records, and drmReadFromRs always leaves
    ''' them empty.
    ''' </summary>
    Public Structure durMediRecord
        Public dlAuto As Double
        Public Auto As Double
        Public Chart As String
        Public Ymd As String
        Public Seq As Integer
        Public jySeq As Integer
        Public orderNumber As String
        Public ysCode As String
        Public yCode As String
        Public ysMyung As String
        Public Sungbun As String
        Public sungName As String
        Public hToyak As Double
        Public Haesu As Integer
        Public Chongto As Integer
        Public Yongbup As String
        Public Yakgu As String
        Public Bigup As String
        Public inOut As String
        Public Type As String
        Public examType As String
        Public Level As String
        Public Message As String
        Public Notice As String
        Public reasonCD As String
        Public Reason As String
        Public preasonCD As String
        Public pReason As String
        Public Dc As String
        Public inDate As String
        Public upDate As String
        Public dcDate As String
        Public inUser As String
        Public upUser As String
        Public dcUser As String
        Public inSign As String
        Public upSign As String
        Public dcSign As String
        Public inCert As String
        Public upCert As String
        Public dcCert As String
        Public Etc1 As String
        Public Etc2 As String
        Public Etc3 As String
        Public Etc4 As String
        Public Etc5 As String
        Public prevIndex As Integer
    End Structure

    ''' <summary>
    ''' One durlist row, the header of a checked prescription. Auto is dl_auto, the key that drug
    ''' rows (drm_dlauto) and reason rows (drl_dlauto) point back to. durListSave and durTableUpdate
    ''' bind many of these fields as @ parameters by name, so the field names must keep matching the
    ''' @ names in their SQL.
    ''' </summary>
    Public Structure durListRecord
        Public Auto As Double
        Public jrAuto As Double
        Public Saup As String
        Public Weibgu As String
        Public Chart As String
        Public Yuhyung As String
        Public Jinchal As String
        Public Ymd As String
        Public Send As String
        Public inOut As String
        Public tewonDay As String
        Public Gyobu As Integer
        Public adminType As String
        Public Jumin As String
        Public Suname As String
        Public Tel As String
        Public Pregnant As String
        Public Gongsang As String
        Public Yoyangkiho As String
        Public Hospital As String
        Public inTime As String
        Public docName As String
        Public docType As String
        Public Meonheo As String
        Public VCode As String
        Public Kwamok As String
        Public skCode As String
        Public Type As String
        Public jojeChamgo As String
        Public Ilsu As Integer
        Public swCode As String
        Public swLicense As String
        Public prscYn As String
        Public medCount As Integer
        Public Dc As String
        Public dReasonCD As String
        Public dReason As String
        Public pmChk As String
        Public pmNO As String
        Public pmName As String
        Public pmMeonheo As String
        Public Pmymd As String
        Public pmTime As String
        Public pmReasonCD As String
        Public pmReason As String
        Public orgPrscPresDt As String
        Public orgMprscGrantNo As String
        Public orgMrgNo As String
        Public inDate As String
        Public upDate As String
        Public dcDate As String
        Public pmDate As String
        Public caDate As String
        Public inUser As String
        Public upUser As String
        Public dcUser As String
        Public pmUser As String
        Public caUser As String
        Public inSign As Integer
        Public upSign As Integer
        Public dcSign As Integer
        Public pmSign As Integer
        Public caSign As Integer
        Public inCert As String
        Public upCert As String
        Public dcCert As String
        Public pmCert As String
        Public caCert As String
        Public Etc1 As String
        Public Etc2 As String
        Public Etc3 As String
        Public Etc4 As String
        Public Etc5 As String
        Public Computer As String
        Public Etc6 As String
        Public Etc7 As String
        Public Etc8 As String
        Public Etc9 As String
        Public Etc10 As String
        Public reasonCnt As Integer
    End Structure

    ''' <summary>
    ''' One durreasonlist row, a single check result for one drug, keyed by dlAuto and Auto, where
    ''' Auto is the result's position in the walk that saved it. The d-prefixed fields hold the
    ''' other prescription and the second drug, and the p-prefixed fields hold the dispensing side.
    ''' pelnodexCode is stored in drl_cspcode.
    ''' </summary>
    Public Structure durReaonListRecord
        Public dlAuto As Double
        Public Auto As Double
        Public jyAuto As Double
        Public Saup As String
        Public Weibgu As String
        Public Chart As String
        Public Yuhyung As String
        Public Jinchal As String
        Public Ymd As String
        Public Index As Integer
        Public Seq As Integer
        Public orderNumber As String
        Public ysCode As String
        Public yCode As String
        Public ysMyung As String
        Public Sungbun As String
        Public sungName As String
        Public hToyak As Double
        Public Haesu As Double
        Public Chongto As Double
        Public Bigup As String
        Public inOut As String
        Public Type As String
        Public examType As String
        Public Level As String
        Public Message As String
        Public Notice As String
        Public reasonCD As String
        Public Reason As String
        Public creasonCD As String
        Public cReason As String
        Public pelnodexCode As String
        Public Dymd As String
        Public dTime As String
        Public dGyobu As String
        Public dYoyangkiho As String
        Public dHospital As String
        Public dHosTel As String
        Public dDocName As String
        Public dMeonheo As String
        Public pYmd As String
        Public pTime As String
        Public pYoyangkiho As String
        Public pHospital As String
        Public pHosTel As String
        Public pDocName As String
        Public pMeonheo As String
        Public dysCode As String
        Public dyCode As String
        Public dysMyung As String
        Public dSungbun As String
        Public dSungName As String
        Public dhToyak As Double
        Public dHaesu As Double
        Public dChongto As Integer
        Public Dc As String
        Public inDate As String
        Public upDate As String
        Public dcDate As String
        Public inUser As String
        Public upUser As String
        Public dcUser As String
        Public inSign As Integer
        Public upSign As Integer
        Public dcSign As Integer
        Public inCert As String
        Public upCert As String
        Public dcCert As String
        Public Etc1 As String
        Public Etc2 As String
        Public Etc3 As String
        Public Etc4 As String
        Public Etc5 As String
    End Structure

    ''' <summary>
    ''' Reloads nine reference tables from m.db in DURPath. It returns False without touching MySQL
    ''' when m.db is missing, or when no sqlite3.exe can be found or copied in. Otherwise it returns
    ''' True, whatever the individual exports and loads did. notWindowsXp is passed through to pick
    ''' the command shell.
    ''' </summary>
    Public Function DURUpdate(ByVal dbCon As MySql.Data.MySqlClient.MySqlConnection, ByVal DURPath As String, Optional ByVal notWindowsXp As String = "") As Boolean
        Dim mFile As String, sqlPgm As String, srcSqlPgm As String
        Dim csvFile43 As String = ""
        Dim csvFile44 As String = ""
        Dim csvFile46 As String = ""
        Dim csvFile47 As String = ""
        Dim csvFile48 As String = ""
        Dim csvFile52 As String = ""
        Dim csvFile55 As String = ""
        Dim csvFile56 As String = ""
        Dim csvFile63 As String = ""

        mFile = DURPath & "\m.db"

        If Not File.Exists(mFile) Then
            Return False
        End If

        ' sqlite3.exe is expected beside m.db. When it is absent, it is copied from the
        ' application's startup folder and checked again, and if either step fails the update ends
        ' with False.
        sqlPgm = DURPath & "\sqlite3.exe"
        If Not File.Exists(sqlPgm) Then
            srcSqlPgm = Application.StartupPath & "\sqlite3.exe"
            If Not File.Exists(srcSqlPgm) Then
                Return False
            End If
            File.Copy(srcSqlPgm, sqlPgm)

            If Not File.Exists(sqlPgm) Then
                Return False
            End If
        End If

        ' Each export writes <DURPath>\<table>.csv and returns that path, or returns an empty
        ' string when the shell command reports failure. Every export finishes before the first
        ' load begins.
        csvFile43 = TableToCsvFile(mFile, sqlPgm, DURPath, "tbjbd43", notWindowsXp)
        csvFile44 = TableToCsvFile(mFile, sqlPgm, DURPath, "tbjbd44", notWindowsXp)
        csvFile46 = TableToCsvFile(mFile, sqlPgm, DURPath, "tbjbd46", notWindowsXp)
        csvFile47 = TableToCsvFile(mFile, sqlPgm, DURPath, "tbjbd47", notWindowsXp)
        csvFile48 = TableToCsvFile(mFile, sqlPgm, DURPath, "tbjbd48", notWindowsXp)
        csvFile52 = TableToCsvFile(mFile, sqlPgm, DURPath, "tbjbd52", notWindowsXp)
        csvFile55 = TableToCsvFile(mFile, sqlPgm, DURPath, "tbjbd55", notWindowsXp)
        csvFile63 = TableToCsvFile(mFile, sqlPgm, DURPath, "tbjbd63", notWindowsXp)
        csvFile56 = TableToCsvFile(mFile, sqlPgm, DURPath, "tbjbd56", notWindowsXp)

        ' A fixed five-second pause separates the last export from the first read of the CSV
        ' files.
        Thread.Sleep(5000)

        ' Each table is reloaded only when Dir finds its CSV. The loads run in this order, with
        ' tbjbd43 last. A file whose text is blank leaves its table untouched, because the loader
        ' checks the text before it calls DeleteData.
        If Dir(csvFile44) <> "" Then
            TBJBD44Update(dbCon, csvFile44)
        End If

        If Dir(csvFile46) <> "" Then
            TBJBD46Update(dbCon, csvFile46)
        End If

        If Dir(csvFile47) <> "" Then
            TBJBD47Update(dbCon, csvFile47)
        End If

        If Dir(csvFile48) <> "" Then
            TBJBD48Update(dbCon, csvFile48)
        End If

        If Dir(csvFile52) <> "" Then
            TBJBD52Update(dbCon, csvFile52)
        End If

        If Dir(csvFile55) <> "" Then
            TBJBD55Update(dbCon, csvFile55)
        End If

        If Dir(csvFile56) <> "" Then
            TBJBD56Update(dbCon, csvFile56)
        End If

        If Dir(csvFile63) <> "" Then
            TBJBD63Update(dbCon, csvFile63)
        End If

        If Dir(csvFile43) <> "" Then
            TBJBD43Update(dbCon, csvFile43)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Exports one SQLite table with sqlite3 in list mode, which writes each row as one line with
    ''' fields separated by '|', the separator every loader splits on. The output is produced by
    ''' shell redirection, so a command shell is started rather than sqlite3 directly.
    ''' </summary>
    Private Function TableToCsvFile(ByVal dbFile As String, ByVal pgFile As String, ByVal DURPath As String _
                                    , ByVal tableName As String, Optional ByVal notWindowsXp As String = "") As String
        Dim csvFile As String, shellPgm As String, shellArg As String
        Dim RC As Object

        ' Deleting any earlier export first means a file left from a previous run cannot be loaded
        ' again when this export writes nothing.
        csvFile = DURPath & "\" & tableName & ".csv"
        If File.Exists(csvFile) Then
            File.Delete(csvFile)
        End If

        ' The process working directory becomes DURPath and stays that way after this function
        ' returns.
        ChDir(DURPath)

        On Error Resume Next

        ' Only "Y", in either letter case, chooses command.com; any other value, including the
        ' default, chooses cmd.exe.
        If UCase(notWindowsXp) = "Y" Then
            shellPgm = "command.com"
        Else
            shellPgm = "cmd.exe"
        End If

        ' Paths are quoted, and the whole line once more, as the shell strips its first and last quote.
        shellArg = " /C """"" & pgFile & """ -list -batch """ & dbFile & """ "" SELECT * FROM " & tableName & " "" > """ & csvFile & """"""
        ' For tbjbd46 the command becomes: cmd.exe /C ""<pgFile>" -list -batch "<dbFile>" " SELECT
        ' * FROM tbjbd46 " > "<DURPath>\tbjbd46.csv"". The SELECT is passed to sqlite3 as one
        ' quoted argument.
        RC = commandExecute(shellPgm, shellArg, True, False)

        ' A False result from commandExecute yields an empty path. Any other result returns the
        ' CSV path, even if the file turns out empty.
        If RC = False Then
            Return ""
        End If

        TableToCsvFile = csvFile
        On Error GoTo 0
    End Function

    ''' <summary>
    ''' Empties the whole table before a reload, so after the REPLACE batches it holds only rows
    ''' from the current export.
    ''' </summary>
    Private Sub DeleteData(ByVal dbCon As MySql.Data.MySqlClient.MySqlConnection, ByVal tblName As String)
        Dim sqlStr As String = ""


        sqlStr = " DELETE FROM " & tblName & " "

        My_EXECUTE(myCon, sqlStr, "")
    End Sub

    ''' <summary>
    ''' Joins the collected value tuples into one multi-row statement. With baseStr " REPLACE INTO
    ''' tbjbd46 (cols) " and two tuples, the text sent is " REPLACE INTO tbjbd46 (cols)  VALUES (
    ''' ... ), ( ... )". The statement size is bounded only by the caller's 5000-tuple limit.
    ''' </summary>
    Private Sub batchExecute(ByVal baseStr As String, ByVal sqlList As List(Of String))
        Dim sql = baseStr + " VALUES " + String.Join(",", sqlList.ToArray())

        My_EXECUTE(myCon, sql, "")
    End Sub

    ''' <summary>
    ''' Reloads tbjbd43 from its export. It reads the whole file, splits it into lines and fields,
    ''' turns each line of at least nine fields into a value tuple, and writes the tuples in
    ''' batches. Every TBJBDnnUpdate loader follows this pattern; they differ only in the minimum
    ''' field count and in which fields become quoted text or numbers.
    ''' </summary>
    Private Sub TBJBD43Update(ByVal dbCon As MySql.Data.MySqlClient.MySqlConnection, ByVal csvFile As String)
        Dim sqlStr As String = "", Str As String
        Dim baseSql As String
        Dim bufList() As String, fieldList() As String
        Dim nCount As Long, nFieldCnt As Long

        Str = FileToRecord(csvFile)
        ' Returning here, before DeleteData, keeps the table's old rows when the export produced
        ' only whitespace.
        If Trim(Str) = "" Then
            Exit Sub
        End If

        DeleteData(dbCon, "tbjbd43")
        Dim sqlList As New List(Of String)
        Dim fieldStr As String

        ' The column list comes from GetFieldStr_FromTable for this table and the tuple below is
        ' positional, so the nine values must line up with that list's order.
        fieldStr = GetFieldStr_FromTable(WSREC.DBDir, "tbjbd43")
        baseSql = String.Format(" REPLACE INTO tbjbd43 " & vbCrLf & "      ({0}) ", fieldStr)

        ' Splitting on CRLF turns a trailing line break into a final empty element. That element
        ' fails the field-count test but still reaches the flush test as the last index.
        bufList = Split(Str, vbCrLf)

        For nCount = 0 To UBound(bufList)
            ' Lets the window process pending messages between lines, so it keeps repainting
            ' during a long load.
            System.Windows.Forms.Application.DoEvents()
            fieldList = Split(bufList(nCount), "|")

            ' UBound >= 8 means nine or more '|' fields. Shorter lines are skipped without notice
            ' and extra fields are ignored. A value that itself contained '|' would be split and
            ' shift every later field.
            If UBound(fieldList) >= 8 Then
                For nFieldCnt = 0 To UBound(fieldList)
                    ' Double quotes are removed from every field, and the result is passed through
                    ' GetStr with 0 before it is placed between single quotes in the SQL.
                    fieldList(nFieldCnt) = GetStr(Replace(fieldList(nFieldCnt), """", ""), 0)
                Next

                sqlStr = " ( '" & fieldList(0) & "', '" & fieldList(1) & "', '" & fieldList(2) & "', '" & fieldList(3) & "', "
                ' Field 6 is written unquoted through Val, so text that is not numeric becomes 0,
                ' and Val("12abc") gives 12.
                sqlStr = sqlStr & vbCrLf & " '" & fieldList(4) & "', '" & fieldList(5) & "', " & Val(fieldList(6)) & ", '" & fieldList(7) & "', '" & fieldList(8) & "' ) "

                sqlList.Add(sqlStr)
            End If

            ' A batch is written when 5000 tuples have gathered, and again at the last line. With
            ' 12001 valid lines and no trailing break, writes happen after tuples 5000 and 10000
            ' and at the last line with 2001 tuples. The list is cleared after each write.
            If sqlList.Count = 5000 Or nCount = UBound(bufList) Then
                ' The lambda reads the shared sqlList when it is invoked, so it has to run before
                ' the Clear below empties the list.
                Transaction(myCon, Sub() batchExecute(baseSql, sqlList))

                sqlList.Clear()
            End If
        Next
    End Sub

    Private Sub TBJBD44Update(ByVal dbCon As MySql.Data.MySqlClient.MySqlConnection, ByVal csvFile As String)
        Dim sqlStr As String = "", Str As String
        Dim baseSql As String
        Dim bufList() As String, fieldList() As String
        Dim nCount As Long, nFieldCnt As Long

        Str = FileToRecord(csvFile)
        If Trim(Str) = "" Then
            Exit Sub
        End If

        DeleteData(dbCon, "tbjbd44")
        Dim sqlList As New List(Of String)
        Dim fieldStr As String

        fieldStr = GetFieldStr_FromTable(WSREC.DBDir, "tbjbd44")
        baseSql = String.Format(" REPLACE INTO tbjbd44 " & vbCrLf & "      ({0}) ", fieldStr)

        bufList = Split(Str, vbCrLf)

        For nCount = 0 To UBound(bufList)
            System.Windows.Forms.Application.DoEvents()
            fieldList = Split(bufList(nCount), "|")

            ' tbjbd44 needs twelve fields (UBound >= 11) and stores all twelve as quoted text;
            ' none go through Val.
            If UBound(fieldList) >= 11 Then
                For nFieldCnt = 0 To UBound(fieldList)
                    fieldList(nFieldCnt) = GetStr(Replace(fieldList(nFieldCnt), """", ""), 0)
                Next

                sqlStr = " ( '" & fieldList(0) & "', '" & fieldList(1) & "', '" & fieldList(2) & "', '" & fieldList(3) & "', '" & fieldList(4) & "', '" & fieldList(5) & "', "
                sqlStr = sqlStr & vbCrLf & " '" & fieldList(6) & "', '" & fieldList(7) & "', '" & fieldList(8) & "', '" & fieldList(9) & "', '" & fieldList(10) & "', '" & fieldList(11) & "' ) "

                sqlList.Add(sqlStr)
            End If

            If sqlList.Count = 5000 Or nCount = UBound(bufList) Then
                Transaction(myCon, Sub() batchExecute(baseSql, sqlList))

                sqlList.Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same loader for tbjbd46, with six quoted text values per line. durTabooNot later reads this
    ''' table by dur_cd_a, dur_cd_b, medc_cd and the adpt_fr_dt to adpt_to_dt range.
    ''' </summary>
    Private Sub TBJBD46Update(ByVal dbCon As MySql.Data.MySqlClient.MySqlConnection, ByVal csvFile As String)
        Dim sqlStr As String = "", Str As String
        Dim baseSql As String
        Dim bufList() As String, fieldList() As String
        Dim nCount As Long, nFieldCnt As Long

        Str = FileToRecord(csvFile)
        If Trim(Str) = "" Then
            Exit Sub
        End If

        DeleteData(dbCon, "tbjbd46")
        Dim sqlList As New List(Of String)
        Dim fieldStr As String

        fieldStr = GetFieldStr_FromTable(WSREC.DBDir, "tbjbd46")

        baseSql = String.Format(" REPLACE INTO tbjbd46 " + vbCrLf + "      ({0}) ", fieldStr)

        bufList = Split(Str, vbCrLf)

        For nCount = 0 To UBound(bufList)
            Application.DoEvents()
            fieldList = Split(bufList(nCount), "|")

            If UBound(fieldList) >= 5 Then
                For nFieldCnt = 0 To UBound(fieldList)
                    fieldList(nFieldCnt) = GetStr(Replace(fieldList(nFieldCnt), """", ""), 0)
                Next

                sqlStr = " ( '" + fieldList(0) + "', '" + fieldList(1) + "', '" + fieldList(2) + "', '" + fieldList(3) + "', "
                sqlStr = sqlStr + vbCrLf + " '" + fieldList(4) + "', '" + fieldList(5) + "' ) "

                sqlList.Add(sqlStr)
            End If

            If sqlList.Count = 5000 Or nCount = UBound(bufList) Then
                Transaction(myCon, Sub() batchExecute(baseSql, sqlList))

                sqlList.Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loader for tbjbd47, with six quoted text fields. durAgeTabooNot reads this table by
    ''' gnl_nm_cd, medc_cd and date range.
    ''' </summary>
    Private Sub TBJBD47Update(ByVal dbCon As MySql.Data.MySqlClient.MySqlConnection, ByVal csvFile As String)
        Dim sqlStr As String = "", Str As String
        Dim baseSql As String
        Dim bufList() As String, fieldList() As String
        Dim nCount As Long, nFieldCnt As Long

        Str = FileToRecord(csvFile)
        If Trim(Str) = "" Then
            Exit Sub
        End If

        DeleteData(dbCon, "tbjbd47")
        Dim sqlList As New List(Of String)
        Dim fieldStr As String

        fieldStr = GetFieldStr_FromTable(WSREC.DBDir, "tbjbd47")
        baseSql = String.Format(" REPLACE INTO tbjbd47 " + vbCrLf + "      ({0}) ", fieldStr)

        bufList = Split(Str, vbCrLf)

        For nCount = 0 To UBound(bufList)
            Application.DoEvents()
            fieldList = Split(bufList(nCount), "|")

            If UBound(fieldList) >= 5 Then
                For nFieldCnt = 0 To UBound(fieldList)
                    fieldList(nFieldCnt) = GetStr(Replace(fieldList(nFieldCnt), """", ""), 0)
                Next

                sqlStr = " ( '" + fieldList(0) + "', '" + fieldList(1) + "', '" + fieldList(2) + "', '" + fieldList(3) + "', "
                sqlStr = sqlStr + vbCrLf + " '" + fieldList(4) + "', '" + fieldList(5) + "' ) "

                sqlList.Add(sqlStr)
            End If

            If sqlList.Count = 5000 Or nCount = UBound(bufList) Then
                Transaction(myCon, Sub() batchExecute(baseSql, sqlList))

                sqlList.Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loader for tbjbd48, with the same six-field, all-text layout as tbjbd46 and tbjbd47.
    ''' </summary>
    Private Sub TBJBD48Update(ByVal dbCon As MySql.Data.MySqlClient.MySqlConnection, ByVal csvFile As String)
        Dim sqlStr As String = "", Str As String
        Dim baseSql As String
        Dim bufList() As String, fieldList() As String
        Dim nCount As Long, nFieldCnt As Long

        Str = FileToRecord(csvFile)
        If Trim(Str) = "" Then
            Exit Sub
        End If

        DeleteData(dbCon, "tbjbd48")
        Dim sqlList As New List(Of String)
        Dim fieldStr As String

        fieldStr = GetFieldStr_FromTable(WSREC.DBDir, "tbjbd48")
        baseSql = String.Format(" REPLACE INTO tbjbd48 " + vbCrLf + "      ({0}) ", fieldStr)

        bufList = Split(Str, vbCrLf)

        For nCount = 0 To UBound(bufList)
            Application.DoEvents()
            fieldList = Split(bufList(nCount), "|")

            If UBound(fieldList) >= 5 Then
                For nFieldCnt = 0 To UBound(fieldList)
                    fieldList(nFieldCnt) = GetStr(Replace(fieldList(nFieldCnt), """", ""), 0)
                Next

                sqlStr = " ( '" + fieldList(0) + "', '" + fieldList(1) + "', '" + fieldList(2) + "', '" + fieldList(3) + "', "
                sqlStr = sqlStr + vbCrLf + " '" + fieldList(4) + "', '" + fieldList(5) + "' ) "

                sqlList.Add(sqlStr)
            End If

            If sqlList.Count = 5000 Or nCount = UBound(bufList) Then
                Transaction(myCon, Sub() batchExecute(baseSql, sqlList))

                sqlList.Clear()
            End If
        Next
    End Sub

    Private Sub TBJBD52Update(ByVal dbCon As MySql.Data.MySqlClient.MySqlConnection, ByVal csvFile As String)
        Dim sqlStr As String = "", Str As String
        Dim baseSql As String
        Dim bufList() As String, fieldList() As String
        Dim nCount As Long, nFieldCnt As Long

        Str = FileToRecord(csvFile)
        If Trim(Str) = "" Then
            Exit Sub
        End If

        DeleteData(dbCon, "tbjbd52")
        Dim sqlList As New List(Of String)
        Dim fieldStr As String

        fieldStr = GetFieldStr_FromTable(WSREC.DBDir, "tbjbd52")
        baseSql = String.Format(" REPLACE INTO tbjbd52 " + vbCrLf + "      ({0}) ", fieldStr)

        bufList = Split(Str, vbCrLf)

        For nCount = 0 To UBound(bufList)
            Application.DoEvents()
            fieldList = Split(bufList(nCount), "|")

            If UBound(fieldList) >= 5 Then
                For nFieldCnt = 0 To UBound(fieldList)
                    fieldList(nFieldCnt) = GetStr(Replace(fieldList(nFieldCnt), """", ""), 0)
                Next

                ' Values are written in file order 0, 1, 2, 5, then 3, then 4, so the column list
                ' must have the field-5 column fourth. Field 3 goes in unquoted and without Val,
                ' so it must already read as an SQL number. With fields a|b|c|7|d|e the tuple is (
                ' 'a', 'b', 'c', 'e', 7, 'd' ).
                sqlStr = "  ( '" + fieldList(0) + "', '" + fieldList(1) + "', '" + fieldList(2) + "', '" + fieldList(5) + "', "
                sqlStr = sqlStr + vbCrLf + " " + fieldList(3) + ", '" + fieldList(4) + "' ) "

                sqlList.Add(sqlStr)
            End If

            If sqlList.Count = 5000 Or nCount = UBound(bufList) Then
                Transaction(myCon, Sub() batchExecute(baseSql, sqlList))

                sqlList.Clear()
            End If
        Next
    End Sub

    Private Sub TBJBD55Update(ByVal dbCon As MySql.Data.MySqlClient.MySqlConnection, ByVal csvFile As String)
        Dim sqlStr As String = "", Str As String
        Dim baseSql As String
        Dim bufList() As String, fieldList() As String
        Dim nCount As Long, nFieldCnt As Long

        Str = FileToRecord(csvFile)
        If Trim(Str) = "" Then
            Exit Sub
        End If

        DeleteData(dbCon, "tbjbd55")
        Dim sqlList As New List(Of String)
        Dim fieldStr As String

        fieldStr = GetFieldStr_FromTable(WSREC.DBDir, "tbjbd55")
        baseSql = String.Format(" REPLACE INTO tbjbd55 " + vbCrLf + "      ({0}) ", fieldStr)

        bufList = Split(Str, vbCrLf)

        For nCount = 0 To UBound(bufList)
            Application.DoEvents()
            fieldList = Split(bufList(nCount), "|")

            ' Needs seven fields. Fields 4 and 5 go through Val and are written as numbers; the
            ' other five are quoted text.
            If UBound(fieldList) >= 6 Then
                For nFieldCnt = 0 To UBound(fieldList)
                    fieldList(nFieldCnt) = GetStr(Replace(fieldList(nFieldCnt), """", ""), 0)
                Next

                sqlStr = "  ( '" + fieldList(0) + "', '" + fieldList(1) + "', '" + fieldList(2) + "', '" + fieldList(3) + "', "
                sqlStr = sqlStr & vbCrLf & " " & Val(fieldList(4)) & ", " & Val(fieldList(5)) & ", '" & fieldList(6) & "' ) "

                sqlList.Add(sqlStr)
            End If

            If sqlList.Count = 5000 Or nCount = UBound(bufList) Then
                Transaction(myCon, Sub() batchExecute(baseSql, sqlList))

                sqlList.Clear()
            End If
        Next
    End Sub

    Private Sub TBJBD56Update(ByVal dbCon As MySql.Data.MySqlClient.MySqlConnection, ByVal csvFile As String)
        Dim sqlStr As String = "", Str As String
        Dim baseSql As String
        Dim bufList() As String, fieldList() As String
        Dim nCount As Long, nFieldCnt As Long

        Str = FileToRecord(csvFile)
        If Trim(Str) = "" Then
            Exit Sub
        End If

        DeleteData(dbCon, "tbjbd56")
        Dim sqlList As New List(Of String)
        Dim fieldStr As String

        fieldStr = GetFieldStr_FromTable(WSREC.DBDir, "tbjbd56")
        baseSql = String.Format(" REPLACE INTO tbjbd56 " + vbCrLf + "      ({0}) ", fieldStr)

        bufList = Split(Str, vbCrLf)

        For nCount = 0 To UBound(bufList)
            Application.DoEvents()
            fieldList = Split(bufList(nCount), "|")

            ' Needs five fields, all stored as quoted text.
            If UBound(fieldList) >= 4 Then
                For nFieldCnt = 0 To UBound(fieldList)
                    fieldList(nFieldCnt) = GetStr(Replace(fieldList(nFieldCnt), """", ""), 0)
                Next

                sqlStr = "  ( '" + fieldList(0) + "', '" + fieldList(1) + "', '" + fieldList(2) + "', '" + fieldList(3) + "', "
                sqlStr = sqlStr + vbCrLf + " '" + fieldList(4) + "' ) "

                sqlList.Add(sqlStr)
            End If

            If sqlList.Count = 5000 Or nCount = UBound(bufList) Then
                Transaction(myCon, Sub() batchExecute(baseSql, sqlList))

                sqlList.Clear()
            End If
        Next
    End Sub

    Private Sub TBJBD63Update(ByVal dbCon As MySql.Data.MySqlClient.MySqlConnection, ByVal csvFile As String)
        Dim sqlStr As String = "", Str As String
        Dim baseSql As String
        Dim bufList() As String, fieldList() As String
        Dim nCount As Long, nFieldCnt As Long

        Str = FileToRecord(csvFile)
        If Trim(Str) = "" Then
            Exit Sub
        End If

        DeleteData(dbCon, "tbjbd63")
        Dim sqlList As New List(Of String)
        Dim fieldStr As String

        fieldStr = GetFieldStr_FromTable(WSREC.DBDir, "tbjbd63")
        baseSql = String.Format(" REPLACE INTO tbjbd63 " + vbCrLf + "      ({0}) ", fieldStr)

        bufList = Split(Str, vbCrLf)

        ' The loop stops at UBound - 1, so the element after the last CRLF is never read. For text
        ' "x|...CRLFy|...CRLF" the two lines are read and the empty third element is not; without
        ' a trailing break, the last line is not read either. The flush test uses the same bound,
        ' so the final batch is still written.
        For nCount = 0 To UBound(bufList) - 1
            Application.DoEvents()
            fieldList = Split(bufList(nCount), "|")

            ' Needs seven fields, all stored as quoted text.
            If UBound(fieldList) >= 6 Then
                For nFieldCnt = 0 To UBound(fieldList)
                    fieldList(nFieldCnt) = GetStr(Replace(fieldList(nFieldCnt), """", ""), 0)
                Next

                sqlStr = "  ( '" + fieldList(0) + "', '" + fieldList(1) + "', '" + fieldList(2) + "', '" + fieldList(3) + "', "
                sqlStr = sqlStr + vbCrLf + " '" + fieldList(4) + "', '" + fieldList(5) + "', '" + fieldList(6) + "' ) "

                sqlList.Add(sqlStr)
            End If

            If sqlList.Count = 5000 Or nCount = UBound(bufList) - 1 Then
                Transaction(myCon, Sub() batchExecute(baseSql, sqlList))

                sqlList.Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets each listed field of the given durResultSet to an empty string or zero; any field not
    ''' listed here keeps its value.
    ''' </summary>
    Public Sub durResultSetClear(ByVal durResult As clsHiraDUREngine.durResultSet)
        durResult.ageLimit = ""
        durResult.AgeLimitUnit = 0
        durResult.AgeLimitVal = 0
        durResult.ExecFreqA = 0
        durResult.ExecFreqB = 0
        durResult.HighQuantityMedicineCode = ""
        durResult.IngrCodeA = ""
        durResult.IngrCodeB = ""
        durResult.IngrNameA = ""
        durResult.IngrNameB = ""
        durResult.MaxDoseQuantity = 0
        durResult.MaxDoseTerm = 0
        durResult.MdcnExecFreqA = 0
        durResult.MdcnExecFreqB = 0
        durResult.MedicineCodeA = ""
        durResult.MedicineCodeB = ""
        durResult.MedicineNameA = ""
        durResult.MedicineNameB = ""
        durResult.Message = ""
        durResult.MqtyFreqA = 0
        durResult.MqtyFreqB = 0
        durResult.PrscTypeCodeA = ""
        durResult.PrscTypeCodeB = ""
        durResult.SafeType = ""
        durResult.Type = 0
        durResult.UseTogether = 0
    End Sub

    ''' <summary>
    ''' Looks up an ingredient name by code in the sung table and returns the first match trimmed,
    ''' or an empty string when there is none. durReasonListSave calls it when a check result
    ''' carries a code without a name.
    ''' </summary>
    Public Function sungNameSeek(ByVal dbCon As MySql.Data.MySqlClient.MySqlConnection, ByVal Sungbun As String) As String
        Dim sqlStr As String
        Dim rsDur As DataTable

        sqlStr = " SELECT sung_myung FROM sung "
        sqlStr = sqlStr & vbCrLf & " WHERE sung_code = '" & Sungbun & "' "
        rsDur = My_SELECT(myCon, sqlStr, "")

        If rsDur.Rows.Count = 0 Then
            sungNameSeek = ""
        Else
            sungNameSeek = Trim(rsDur.Rows(0).Item("sung_myung") & "")
        End If

        rsDur = Nothing
    End Function

    ''' <summary>
    ''' True when tbjbd47, loaded by DURUpdate, has a row for this ingredient code and drug code
    ''' whose adpt_fr_dt to adpt_to_dt range contains Ymd. Ymd is compared as text, so it must use
    ''' the table's own date format for BETWEEN to order correctly.
    ''' </summary>
    Public Function durAgeTabooNot(ByVal dbCon As MySql.Data.MySqlClient.MySqlConnection, ByVal Sungbun As String, ByVal yCode As String, ByVal Ymd As String) As Boolean
        Dim sqlStr As String
        Dim rsDur As DataTable

        sqlStr = " SELECT medc_cd FROM tbjbd47 "
        sqlStr = sqlStr & vbCrLf & " WHERE gnl_nm_cd = '" & Sungbun & "' "
        sqlStr = sqlStr & vbCrLf & " AND '" & Ymd & "' BETWEEN adpt_fr_dt AND adpt_to_dt "
        sqlStr = sqlStr & vbCrLf & " AND medc_cd = '" & yCode & "' "
        sqlStr = sqlStr & vbCrLf & " ORDER BY medc_cd "

        rsDur = My_SELECT(myCon, sqlStr, "")

        If rsDur.Rows.Count = 0 Then
            durAgeTabooNot = False
        Else
            durAgeTabooNot = True
        End If

    End Function

    ''' <summary>
    ''' True when tbjbd46 lists the codes in this order, dur_cd_a = Sungbun and dur_cd_b = dSungbun,
    ''' for drug yCode on Ymd. The reversed pair would be a different row and is not matched.
    ''' </summary>
    Public Function durTabooNot(ByVal dbCon As MySql.Data.MySqlClient.MySqlConnection, ByVal Sungbun As String, ByVal dSungbun As String, ByVal yCode As String, ByVal Ymd As String) As Boolean
        Dim sqlStr As String
        Dim rsDur As DataTable

        sqlStr = " SELECT medc_cd FROM tbjbd46 "
        sqlStr = sqlStr & vbCrLf & " WHERE dur_cd_a = '" & Sungbun & "' "
        sqlStr = sqlStr & vbCrLf & " AND dur_cd_b = '" & dSungbun & "' "
        sqlStr = sqlStr & vbCrLf & " AND '" & Ymd & "' BETWEEN adpt_fr_dt AND adpt_to_dt "
        sqlStr = sqlStr & vbCrLf & " AND medc_cd = '" & yCode & "' "
        sqlStr = sqlStr & vbCrLf & " ORDER BY medc_cd "

        rsDur = My_SELECT(myCon, sqlStr, "")

        If rsDur.Rows.Count = 0 Then
            durTabooNot = False
        Else
            durTabooNot = True
        End If

    End Function

    ''' <summary>
    ''' Reads the whole file into one string. StreamReader honours a byte-order mark and otherwise
    ''' decodes as UTF-8. A missing file raises here, which is why the callers test for the file
    ''' first.
    ''' </summary>
    Private Function FileToRecord(ByVal csvFile As String) As String
        Dim fStream As StreamReader
        Dim Str As String

        fStream = New StreamReader(csvFile)
        Str = fStream.ReadToEnd()
        fStream.Close()
        fStream.Dispose()

        FileToRecord = Str
    End Function

    ''' <summary>
    ''' Maps a check type code, after trimming, to a fixed display label, and gives an empty string
    ''' for unknown codes; codes 20 and 40 return the same label. With no declared return type, the
    ''' String comes back as Object.
    ''' </summary>
    Public Function typeNameSeek(ByVal nType As String)
        Dim Str As String

        Select Case Trim(nType)
            Case "0" : Str = "처방전내 병용금기"
            Case "1" : Str = "처방전내 연령금기"
            Case "2" : Str = "처방전내 안전성"
            Case "3" : Str = "처방전내 최대용량"
            Case "4" : Str = "처방전내 최대기간"
            Case "5" : Str = "처방전내 저함량"
            Case "6" : Str = "처방전내 임부금기"
            Case "7" : Str = "처방전간 병용금기"
            Case "8" : Str = "처방전간 성분별 중복처방"
            Case "20" : Str = "처방전내 치료중복"
            Case "21" : Str = "처방전내 2주 병용금기"
            Case "22" : Str = "처방전내 1성분병용기간금기"
            Case "23" : Str = "처방전내 병용연령성별제한"
            Case "40" : Str = "처방전내 치료중복"
            Case "41" : Str = "처방전간 2주 병용금기"
            Case "42" : Str = "처방전간 1성분병용기간금기"
            Case "43" : Str = "처방전간 병용연령성별제한"
            Case Else : Str = ""
        End Select

        typeNameSeek = Str
    End Function

    ''' <summary>
    ''' Maps exam type M, P or L, in either case, to its label. No Trim is applied, so " M" gives an
    ''' empty string.
    ''' </summary>
    Public Function examTypeNameSeek(ByVal examType As String)
        Dim Str As String

        Select Case UCase(examType)
            Case "M" : Str = "처방전간"
            Case "P" : Str = "조제비교"
            Case "L" : Str = "처방전내"
            Case Else : Str = ""
        End Select

        examTypeNameSeek = Str
    End Function

    ''' <summary>
    ''' Maps levels A to D, after trimming, to labels. This mapping is case-sensitive, so "a" gives
    ''' an empty string. rltReportAdd branches on the same A and D levels.
    ''' </summary>
    Public Function levelNameSeek(ByVal Level As String)
        Dim Str As String

        Select Case Trim(Level)
            Case "A" : Str = "정보제공"
            Case "B" : Str = "사유전송"
            Case "C" : Str = "절대금기"
            Case "D" : Str = "정보제공,사유입력 선택"
            Case Else : Str = ""
        End Select

        levelNameSeek = Str
    End Function

    ''' <summary>
    ''' Points IHIRADUR.ini at the given broker host and port, then re-registers the client when the
    ''' registry path differs from the one under APPPATH. The ini file is always written. The
    ''' registration step runs only when exePath and the registry "path" value differ, ignoring
    ''' case.
    ''' </summary>
    Public Sub COMIniSave(ByVal nIP As String, ByVal nPort As String)
        Dim IHIFile As String
        Dim exePath As String
        Dim regPath As String

        IHIFile = APPPATH & "\dur\IHiraDur\IHIRADUR.ini"

        Call IniFile_Write(IHIFile, "Broker", "Broker", "1")
        Call IniFile_Write(IHIFile, "Broker", "BRO_Host1", nIP)
        Call IniFile_Write(IHIFile, "Broker", "BRO_Port1", nPort)

        exePath = APPPATH & "\dur\IHIRADUR"
        regPath = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\Hira\IHIRADUR", "path", Nothing)

        If UCase(exePath) = UCase(regPath) Then
            Exit Sub
        End If

        ' Shell returns without waiting, and the three programs are started in this order: the
        ' client's /register, then the unregister of NMPCertX.dll at the old path, then the
        ' register of the copy under exePath.
        Shell("""" & exePath & "\IHIRADUR.exe""" & " /register", AppWinStyle.Hide)
        Shell("regsvr32.exe /u /s """ & regPath & "\NMPCertX.dll""", AppWinStyle.Hide)
        Shell("regsvr32.exe /s """ & exePath & "\NMPCertX.dll""", AppWinStyle.Hide)
    End Sub

    ''' <summary>
    ''' Finds the live durlist header (dl_dc not '1') for the visit key in ojrR and returns the
    ''' first row. With no match it returns a cleared record whose Auto is 0, which durListSave
    ''' treats as new. inOut narrows the search only when it is not blank. tewonDay is matched only
    ''' when Weibgu is '1'; for any other Weibgu the argument has no effect.
    ''' </summary>
    Public Function durListRead(ByVal ojrR As clsCalculateStructure.jrRecord, Optional ByVal tewonDay As String = "0", Optional ByVal inOut As String = "") As durListRecord
        Dim sqlStr As String
        Dim rs As DataTable
        Dim odlR As New durListRecord

        dlRecordClear(odlR)

        sqlStr = " SELECT * FROM durlist "
        sqlStr = sqlStr & vbCrLf & " WHERE dl_saup = '" & ojrR.Saup & "' "
        sqlStr = sqlStr & vbCrLf & " AND dl_weibgu = '" & ojrR.Weibgu & "' "
        sqlStr = sqlStr & vbCrLf & " AND dl_chart = '" & ojrR.Chart & "' "
        sqlStr = sqlStr & vbCrLf & " AND dl_yuhyung = '" & ojrR.Yuhyung & "' "
        sqlStr = sqlStr & vbCrLf & " AND dl_jinchal = '" & ojrR.Jinchal & "' "
        sqlStr = sqlStr & vbCrLf & " AND dl_ymd = '" & ojrR.Ymd & "' "
        If Trim(inOut) <> "" Then
            sqlStr = sqlStr & vbCrLf & " AND dl_inout = '" & inOut & "' "
        End If
        If Trim(ojrR.Weibgu) = "1" Then
            sqlStr = sqlStr & vbCrLf & " AND dl_tewonday = '" & tewonDay & "' "
        End If
        sqlStr = sqlStr & vbCrLf & " AND dl_dc <> '1' "
        rs = My_SELECT(myCon, sqlStr, "")

        If rs.Rows.Count > 0 Then
            ' dlReadFromRs builds a fresh record, so the defaults from dlRecordClear survive only
            ' when no row is found.
            odlR = dlReadFromRs(rs.Select()(0))
        End If

        rs = Nothing

        durListRead = odlR
    End Function

    ''' <summary>
    ''' Loads the live header with this dl_auto into odlR and returns True. When the header is
    ''' missing or cancelled, odlR is left cleared and the result is False.
    ''' </summary>
    Public Function dlReadFromAuto(ByVal dlAuto As Double, ByRef odlR As durListRecord) As Boolean
        Dim sqlStr As String
        Dim rs As DataTable

        dlRecordClear(odlR)

        sqlStr = " SELECT * FROM durlist "
        sqlStr = sqlStr & vbCrLf & " WHERE dl_auto = " & dlAuto & " "
        sqlStr = sqlStr & vbCrLf & " AND dl_dc <> '1' "
        rs = My_SELECT(myCon, sqlStr, "")

        If rs.Rows.Count = 0 Then
            dlReadFromAuto = False
        Else
            odlR = dlReadFromRs(rs.Select()(0))
            dlReadFromAuto = True
        End If

        rs = Nothing
    End Function

    ''' <summary>
    ''' Maps a durlist row onto a new record. Numeric columns are assigned directly, so a NULL in
    ''' dl_auto, dl_jrauto, dl_gyobu, dl_ilsu or dl_medcount raises a conversion error. Text columns
    ''' are joined to an empty string first, which turns NULL into an empty string before Trim.
    ''' </summary>
    Public Function dlReadFromRs(ByVal dR As DataRow) As durListRecord
        Dim odlR As New durListRecord

        odlR.Auto = dR("dl_auto")
        odlR.jrAuto = dR("dl_jrauto")
        odlR.Saup = Trim(dR("dl_saup") & "")
        odlR.Weibgu = Trim(dR("dl_weibgu") & "")
        odlR.Chart = Trim(dR("dl_chart") & "")
        odlR.Yuhyung = Trim(dR("dl_yuhyung") & "")
        odlR.Jinchal = Trim(dR("dl_jinchal") & "")
        odlR.Ymd = Trim(dR("dl_ymd") & "")
        odlR.inOut = Trim(dR("dl_inout") & "")
        odlR.tewonDay = Trim(dR("dl_tewonday") & "")
        odlR.Gyobu = dR("dl_gyobu")
        odlR.adminType = Trim(dR("dl_admintype") & "")
        ' The resident number is not taken from the row but looked up by chart through
        ' wjJuminSeek.
        odlR.Jumin = wjJuminSeek(odlR.Chart, "")
        odlR.Suname = Trim(dR("dl_suname") & "")
        odlR.Tel = Trim(dR("dl_tel") & "")
        odlR.Pregnant = Trim(dR("dl_pregnant") & "")
        ' Gongsang is kept in dl_etc3, and durListSave and durTableUpdate write it back there as
        ' @Gongsang.
        odlR.Gongsang = Trim(dR("dl_etc3") & "")
        odlR.Yoyangkiho = Trim(dR("dl_yoyangkiho") & "")
        odlR.Hospital = Trim(dR("dl_hospital") & "")
        odlR.inTime = Trim(dR("dl_time") & "")
        odlR.docName = Trim(dR("dl_docName") & "")
        odlR.docType = Trim(dR("dl_docType") & "")
        odlR.Meonheo = Trim(dR("dl_meonheo") & "")
        odlR.VCode = Trim(dR("dl_VCode") & "")
        odlR.Kwamok = Trim(dR("dl_kwamok") & "")
        odlR.skCode = Trim(dR("dl_skcode") & "")
        odlR.Type = Trim(dR("dl_type") & "")
        odlR.jojeChamgo = Trim(dR("dl_jojechamgo") & "")
        odlR.Ilsu = dR("dl_ilsu")
        odlR.swCode = Trim(dR("dl_swcode") & "")
        odlR.swLicense = Trim(dR("dl_swlicense") & "")
        odlR.prscYn = Trim(dR("dl_prscyn") & "")
        odlR.medCount = dR("dl_medcount")
        odlR.Dc = Trim(dR("dl_dc") & "")
        odlR.dReasonCD = Trim(dR("dl_dreasoncd") & "")
        odlR.dReason = Trim(dR("dl_dreason") & "")
        odlR.pmChk = Trim(dR("dl_pmchk") & "")
        odlR.pmNO = Trim(dR("dl_pmno") & "")
        odlR.pmName = Trim(dR("dl_pmname") & "")
        odlR.pmMeonheo = Trim(dR("dl_pmmeonheo") & "")
        odlR.Pmymd = Trim(dR("dl_pmymd") & "")
        odlR.pmTime = Trim(dR("dl_pmtime") & "")
        odlR.pmReasonCD = Trim(dR("dl_pmreasoncd") & "")
        odlR.pmReason = Trim(dR("dl_pmreason") & "")

        odlR.orgPrscPresDt = Trim(dR("dl_orgprscpresdt") & "")
        odlR.orgMprscGrantNo = Trim(dR("dl_orgmprscgrantno") & "")
        odlR.orgMrgNo = Trim(dR("dl_orgmrgno") & "")

        odlR.inDate = Trim(dR("dl_indate") & "")
        odlR.upDate = Trim(dR("dl_update") & "")
        odlR.dcDate = Trim(dR("dl_dcdate") & "")
        odlR.pmDate = Trim(dR("dl_pmdate") & "")
        odlR.caDate = Trim(dR("dl_cadate") & "")
        odlR.inUser = Trim(dR("dl_inuser") & "")
        odlR.upUser = Trim(dR("dl_upuser") & "")
        odlR.dcUser = Trim(dR("dl_dcuser") & "")
        odlR.pmUser = Trim(dR("dl_pmuser") & "")
        odlR.caUser = Trim(dR("dl_causer") & "")
        ' The sign flags are always set to 0 rather than read from the row.
        odlR.inSign = 0
        odlR.upSign = 0
        odlR.dcSign = 0
        odlR.pmSign = 0
        odlR.caSign = 0
        odlR.inCert = Trim(dR("dl_incert") & "")
        odlR.upCert = Trim(dR("dl_upcert") & "")
        odlR.dcCert = Trim(dR("dl_dccert") & "")
        odlR.pmCert = Trim(dR("dl_pmcert") & "")
        odlR.caCert = Trim(dR("dl_cacert") & "")
        odlR.Etc1 = Trim(dR("dl_etc1") & "")
        ' Etc1 is normalised to '1' or '0': any value other than '1' becomes '0'.
        ' durReasonNotExist filters on dl_etc1 <> '1'.
        If Trim(odlR.Etc1) <> "1" Then
            odlR.Etc1 = "0"
        End If
        odlR.Etc2 = Trim(dR("dl_etc2") & "")
        ' Etc2 becomes '0' when it is blank or '0', and '1' for any other value; " 2 " trims to
        ' "2" and becomes '1'.
        If Trim(odlR.Etc2) = "" Then
            odlR.Etc2 = "0"
        End If
        If Trim(odlR.Etc2) <> "0" Then
            odlR.Etc2 = "1"
        End If
        ' dl_etc3 is skipped because Gongsang already holds it. Send, Computer, Etc6 to Etc10 and
        ' reasonCnt are not read from the row.
        odlR.Etc4 = Trim(dR("dl_etc4") & "")
        odlR.Etc5 = Trim(dR("dl_etc5") & "")

        dlReadFromRs = odlR
    End Function

    ''' <summary>
    ''' Resets every field. Send, inOut, tewonDay and pmChk are set to '0' rather than to an empty
    ''' string.
    ''' </summary>
    Public Sub dlRecordClear(ByRef odlR As durListRecord)
        odlR.Auto = 0
        odlR.jrAuto = 0
        odlR.Saup = ""
        odlR.Weibgu = ""
        odlR.Chart = ""
        odlR.Yuhyung = ""
        odlR.Jinchal = ""
        odlR.Ymd = ""
        odlR.Send = "0"
        odlR.inOut = "0"
        odlR.tewonDay = "0"
        odlR.Gyobu = 0
        odlR.adminType = ""
        odlR.Jumin = ""
        odlR.Suname = ""
        odlR.Tel = ""
        odlR.Pregnant = ""
        odlR.Gongsang = ""
        odlR.Yoyangkiho = ""
        odlR.Hospital = ""
        odlR.inTime = ""
        odlR.docName = ""
        odlR.docType = ""
        odlR.Meonheo = ""
        odlR.VCode = ""
        odlR.Kwamok = ""
        odlR.skCode = ""
        odlR.Type = ""
        odlR.jojeChamgo = ""
        odlR.Ilsu = 0
        odlR.swCode = ""
        odlR.swLicense = ""
        odlR.prscYn = ""
        odlR.medCount = 0
        odlR.Dc = ""
        odlR.dReasonCD = ""
        odlR.dReason = ""
        odlR.pmChk = "0"
        odlR.pmNO = ""
        odlR.pmName = ""
        odlR.pmMeonheo = ""
        odlR.Pmymd = ""
        odlR.pmTime = ""
        odlR.pmReasonCD = ""
        odlR.pmReason = ""
        odlR.orgPrscPresDt = ""
        odlR.orgMprscGrantNo = ""
        odlR.orgMrgNo = ""
        odlR.inDate = ""
        odlR.upDate = ""
        odlR.dcDate = ""
        odlR.pmDate = ""
        odlR.caDate = ""
        odlR.inUser = ""
        odlR.upUser = ""
        odlR.dcUser = ""
        odlR.pmUser = ""
        odlR.caUser = ""
        odlR.inSign = 0
        odlR.upSign = 0
        odlR.dcSign = 0
        odlR.pmSign = 0
        odlR.caSign = 0
        odlR.inCert = ""
        odlR.upCert = ""
        odlR.dcCert = ""
        odlR.pmCert = ""
        odlR.caCert = ""
        odlR.Etc1 = ""
        odlR.Etc2 = ""
        odlR.Etc3 = ""
        odlR.Etc4 = ""
        odlR.Etc5 = ""
        odlR.Computer = ""
        odlR.Etc6 = ""
        odlR.Etc7 = ""
        odlR.Etc8 = ""
        odlR.Etc9 = ""
        odlR.Etc10 = ""
        odlR.reasonCnt = 0
    End Sub

    ''' <summary>
    ''' Maps a durreasonlist row into a record. drl_cspcode becomes pelnodexCode, the sign flags are
    ''' forced to 0, and numeric columns are assigned directly, so a NULL in one of them raises.
    ''' </summary>
    Public Function drlReadFromRs(ByVal dR As DataRow) As durReaonListRecord
        Dim odrlR As durReaonListRecord

        odrlR.dlAuto = dR("drl_dlauto")
        odrlR.Auto = dR("drl_auto")
        odrlR.jyAuto = dR("drl_jyauto")
        odrlR.Saup = Trim(dR("drl_saup") & "")
        odrlR.Weibgu = Trim(dR("drl_weibgu") & "")
        odrlR.Chart = Trim(dR("drl_chart") & "")
        odrlR.Yuhyung = Trim(dR("drl_yuhyung") & "")
        odrlR.Jinchal = Trim(dR("drl_jinchal") & "")
        odrlR.Ymd = Trim(dR("drl_ymd") & "")
        odrlR.Index = dR("drl_index")
        odrlR.Seq = dR("drl_seq")
        odrlR.orderNumber = Trim(dR("drl_ordernumber") & "")
        odrlR.ysCode = Trim(dR("drl_yscode") & "")
        odrlR.yCode = Trim(dR("drl_ycode") & "")
        odrlR.ysMyung = Trim(dR("drl_ysmyung") & "")
        odrlR.Sungbun = Trim(dR("drl_sungbun") & "")
        odrlR.sungName = Trim(dR("drl_sungname") & "")
        odrlR.hToyak = dR("drl_htoyak")
        odrlR.Haesu = dR("drl_haesu")
        odrlR.Chongto = dR("drl_chongto")
        odrlR.Bigup = Trim(dR("drl_bigup") & "")
        odrlR.inOut = Trim(dR("drl_inout") & "")
        odrlR.Type = Trim(dR("drl_type") & "")
        odrlR.examType = Trim(dR("drl_examtype") & "")
        odrlR.Level = Trim(dR("drl_level") & "")
        odrlR.Message = Trim(dR("drl_message") & "")
        odrlR.Notice = Trim(dR("drl_notice") & "")
        odrlR.reasonCD = Trim(dR("drl_reasoncd") & "")
        odrlR.Reason = Trim(dR("drl_reason") & "")
        odrlR.creasonCD = Trim(dR("drl_creasoncd") & "")
        odrlR.cReason = Trim(dR("drl_creason") & "")
        odrlR.pelnodexCode = Trim(dR("drl_cspcode") & "")
        odrlR.Dymd = Trim(dR("drl_dymd") & "")
        odrlR.dTime = Trim(dR("drl_dtime") & "")
        odrlR.dGyobu = Trim(dR("drl_dgyobu") & "")
        odrlR.dYoyangkiho = Trim(dR("drl_dyoyangkiho") & "")
        odrlR.dHospital = Trim(dR("drl_dhospital") & "")
        odrlR.dHosTel = Trim(dR("drl_dhostel") & "")
        odrlR.dDocName = Trim(dR("drl_ddocname") & "")
        odrlR.dMeonheo = Trim(dR("drl_dmeonheo") & "")
        odrlR.pYmd = Trim(dR("drl_pymd") & "")
        odrlR.pTime = Trim(dR("drl_ptime") & "")
        odrlR.pYoyangkiho = Trim(dR("drl_pyoyangkiho") & "")
        odrlR.pHospital = Trim(dR("drl_phospital") & "")
        odrlR.pHosTel = Trim(dR("drl_phostel") & "")
        odrlR.pDocName = Trim(dR("drl_pdocname") & "")
        odrlR.pMeonheo = Trim(dR("drl_pmeonheo") & "")
        odrlR.dysCode = Trim(dR("drl_dyscode") & "")
        odrlR.dyCode = Trim(dR("drl_dycode") & "")
        odrlR.dysMyung = Trim(dR("drl_dysmyung") & "")
        odrlR.dSungbun = Trim(dR("drl_dsungbun") & "")
        odrlR.dSungName = Trim(dR("drl_dsungname") & "")
        odrlR.dhToyak = dR("drl_dhtoyak")
        odrlR.dHaesu = dR("drl_dhaesu")
        odrlR.dChongto = dR("drl_dchongto")
        odrlR.Dc = Trim(dR("drl_dc") & "")
        odrlR.inDate = Trim(dR("drl_indate") & "")
        odrlR.upDate = Trim(dR("drl_update") & "")
        odrlR.dcDate = Trim(dR("drl_dcdate") & "")
        odrlR.inUser = Trim(dR("drl_inuser") & "")
        odrlR.upUser = Trim(dR("drl_upuser") & "")
        odrlR.dcUser = Trim(dR("drl_dcuser") & "")
        odrlR.inSign = 0
        odrlR.upSign = 0
        odrlR.dcSign = 0
        odrlR.inCert = Trim(dR("drl_incert") & "")
        odrlR.upCert = Trim(dR("drl_upcert") & "")
        odrlR.dcCert = Trim(dR("drl_dccert") & "")
        odrlR.Etc1 = Trim(dR("drl_etc1") & "")
        odrlR.Etc2 = Trim(dR("drl_etc2") & "")
        odrlR.Etc3 = Trim(dR("drl_etc3") & "")
        odrlR.Etc4 = Trim(dR("drl_etc4") & "")
        odrlR.Etc5 = Trim(dR("drl_etc5") & "")

        drlReadFromRs = odrlR
    End Function

    ''' <summary>
    ''' Resets every field to empty or zero. durReasonListSave calls it before filling a new row, so
    ''' any field it does not set is blank rather than Nothing.
    ''' </summary>
    Public Sub drlRecordClear(ByRef drlR As durReaonListRecord)
        drlR.dlAuto = 0
        drlR.Auto = 0
        drlR.jyAuto = 0
        drlR.Saup = ""
        drlR.Weibgu = ""
        drlR.Chart = ""
        drlR.Yuhyung = ""
        drlR.Jinchal = ""
        drlR.Ymd = ""
        drlR.Index = 0
        drlR.Seq = 0
        drlR.orderNumber = ""
        drlR.ysCode = ""
        drlR.yCode = ""
        drlR.ysMyung = ""
        drlR.Sungbun = ""
        drlR.sungName = ""
        drlR.hToyak = 0
        drlR.Haesu = 0
        drlR.Chongto = 0
        drlR.Bigup = ""
        drlR.inOut = ""
        drlR.Type = ""
        drlR.examType = ""
        drlR.Level = ""
        drlR.Message = ""
        drlR.Notice = ""
        drlR.reasonCD = ""
        drlR.Reason = ""
        drlR.creasonCD = ""
        drlR.cReason = ""
        drlR.pelnodexCode = ""
        drlR.Dymd = ""
        drlR.dTime = ""
        drlR.dGyobu = ""
        drlR.dYoyangkiho = ""
        drlR.dHospital = ""
        drlR.dHosTel = ""
        drlR.dDocName = ""
        drlR.dMeonheo = ""
        drlR.pYmd = ""
        drlR.pTime = ""
        drlR.pYoyangkiho = ""
        drlR.pHospital = ""
        drlR.pHosTel = ""
        drlR.pDocName = ""
        drlR.pMeonheo = ""
        drlR.dysCode = ""
        drlR.dyCode = ""
        drlR.dysMyung = ""
        drlR.dSungbun = ""
        drlR.dSungName = ""
        drlR.dhToyak = 0
        drlR.dHaesu = 0
        drlR.dChongto = 0
        drlR.Dc = ""
        drlR.inDate = ""
        drlR.upDate = ""
        drlR.dcDate = ""
        drlR.inUser = ""
        drlR.upUser = ""
        drlR.dcUser = ""
        drlR.inSign = 0
        drlR.upSign = 0
        drlR.dcSign = 0
        drlR.inCert = ""
        drlR.upCert = ""
        drlR.dcCert = ""
        drlR.Etc1 = ""
        drlR.Etc2 = ""
        drlR.Etc3 = ""
        drlR.Etc4 = ""
        drlR.Etc5 = ""
    End Sub

    ''' <summary>
    ''' Writes the header. When Auto is positive it updates the existing row; otherwise a REPLACE
    ''' creates the row and its dl_auto is read back into odlR.Auto. Most values are bound as @
    ''' parameters named after odlR's fields; jrAuto, Ilsu, medCount and Auto are formatted straight
    ''' into the text.
    ''' </summary>
    Public Sub durListSave(ByRef odlR As durListRecord, Optional ByRef durChanged As Boolean = False)
        Dim sqlStr As String
        Dim pmChk As String

        If odlR.Auto > 0 Then
            pmChk = Trim(odlR.pmChk)

            ' A header whose pmChk is '2' drops to '1' when the caller reports durChanged.
            ' durPhamacyEnded accepts both values, so it still treats that header as checked.
            If pmChk = "2" Then
                If durChanged = True Then
                    odlR.pmChk = "1"
                End If
            End If

            sqlStr = " UPDATE durlist SET "
            sqlStr = sqlStr & vbCrLf & " dl_send = @Send, "
            sqlStr = sqlStr & vbCrLf & " dl_orgprscpresdt = @orgPrscPresDt, "
            sqlStr = sqlStr & vbCrLf & " dl_orgmprscgrantno = @orgMprscGrantNo, "
            sqlStr = sqlStr & vbCrLf & " dl_orgmrgno = @orgMrgNo, "
            sqlStr = sqlStr & vbCrLf & " dl_inout = @inOut, "
            sqlStr = sqlStr & vbCrLf & " dl_pmchk = @pmChk, "
            sqlStr = sqlStr & vbCrLf & " dl_tewonday = @tewonDay, "
            ' The update always resets dl_etc5 to '0' and stamps dl_update with the server time as
            ' 14-digit yyyyMMddHHmmss text.
            sqlStr = sqlStr & vbCrLf & " dl_etc5 = '0', "
            sqlStr = sqlStr & vbCrLf & " dl_jrauto = " & odlR.jrAuto & ", "
            sqlStr = sqlStr & vbCrLf & " dl_jinchal = @Jinchal, "
            sqlStr = sqlStr & vbCrLf & " dl_suname = @Suname, "
            sqlStr = sqlStr & vbCrLf & " dl_tel = @Tel, "
            sqlStr = sqlStr & vbCrLf & " dl_pregnant = @Pregnant, "
            sqlStr = sqlStr & vbCrLf & " dl_docname = @docName, "
            sqlStr = sqlStr & vbCrLf & " dl_doctype = @docType, "
            sqlStr = sqlStr & vbCrLf & " dl_meonheo = @Meonheo, "
            sqlStr = sqlStr & vbCrLf & " dl_vcode = @VCode, "
            sqlStr = sqlStr & vbCrLf & " dl_kwamok = @Kwamok, "
            sqlStr = sqlStr & vbCrLf & " dl_skcode = @skCode, "
            sqlStr = sqlStr & vbCrLf & " dl_type = @Type, "
            sqlStr = sqlStr & vbCrLf & " dl_jojechamgo = @jojeChamgo, "
            sqlStr = sqlStr & vbCrLf & " dl_ilsu = " & odlR.Ilsu & ", "
            sqlStr = sqlStr & vbCrLf & " dl_prscyn = @prscYn, "
            sqlStr = sqlStr & vbCrLf & " dl_medcount = " & odlR.medCount & ", "
            sqlStr = sqlStr & vbCrLf & " dl_etc1 = @Etc1, "
            sqlStr = sqlStr & vbCrLf & " dl_etc2 = @Etc2, "
            sqlStr = sqlStr & vbCrLf & " dl_etc3 = @Gongsang, "
            sqlStr = sqlStr & vbCrLf & " dl_update = DATE_FORMAT(now(),'%Y%m%d%H%i%s'), "
            sqlStr = sqlStr & vbCrLf & " dl_upuser = @ID "
            sqlStr = sqlStr & vbCrLf & " WHERE dl_auto = " & odlR.Auto & " "
            ' New With {HUsrR.ID} creates an object whose one property is named ID, which supplies
            ' @ID; every other @ name comes from odlR.
            My_EXECUTE(myCon, sqlStr, "", odlR, New With {HUsrR.ID})

        Else
            ' A new row stores an empty dl_jumin, dl_dreasoncd and dl_dreason, sets dl_etc5 to
            ' '0', and takes dl_inuser from @ID with dl_indate stamped. dl_auto is sent as the
            ' current Auto, normally 0 on this path, and dl_pmchk is not in the column list.
            sqlStr = " REPLACE INTO durlist "
            sqlStr = sqlStr & vbCrLf & " ( dl_auto, dl_jrauto, dl_saup, dl_weibgu, dl_chart, dl_yuhyung, dl_jinchal, dl_ymd, dl_send, dl_inout, dl_tewonday, dl_gyobu, dl_admintype, dl_jumin, dl_suname, dl_tel, dl_pregnant, dl_yoyangkiho, "
            sqlStr = sqlStr & vbCrLf & " dl_hospital, dl_time, dl_docname, dl_doctype, dl_meonheo, dl_vcode, dl_kwamok, dl_skcode, dl_type, dl_jojechamgo, dl_ilsu, dl_swcode, dl_swlicense, dl_prscyn, dl_medcount, dl_dc, "
            sqlStr = sqlStr & vbCrLf & " dl_dreasoncd, dl_dreason, dl_orgprscpresdt, dl_orgmprscgrantno, dl_orgmrgno, dl_indate, dl_update, dl_dcdate, dl_inuser, dl_upuser, dl_dcuser, dl_insign, dl_upsign, dl_dcsign, dl_incert, "
            sqlStr = sqlStr & vbCrLf & " dl_upcert, dl_dccert, dl_etc1, dl_etc2, dl_etc3, dl_etc4, dl_etc5, dl_computer, dl_etc6, dl_etc7, dl_etc8, dl_etc9, dl_etc10 ) "
            sqlStr = sqlStr & vbCrLf & " VALUES ( "
            sqlStr = sqlStr & vbCrLf & " " & odlR.Auto & ", " & odlR.jrAuto & ", @Saup, @Weibgu, @Chart, @Yuhyung, @Jinchal, @Ymd, @Send, @inOut, @tewonDay, "
            sqlStr = sqlStr & vbCrLf & " " & odlR.Gyobu & ", @adminType, '', @Suname, @Tel, @Pregnant, @Yoyangkiho, @Hospital, @inTime, @docName, "
            sqlStr = sqlStr & vbCrLf & " @docType, @Meonheo, @VCode, @Kwamok, @skCode, @Type, @jojeChamgo, " & odlR.Ilsu & ", @swCode, "
            sqlStr = sqlStr & vbCrLf & " @swLicense, @prscYn, " & odlR.medCount & ", @Dc, '', '', @orgPrscPresDt, @orgMprscGrantNo, @orgMrgNo, DATE_FORMAT(now(),'%Y%m%d%H%i%s'), "
            sqlStr = sqlStr & vbCrLf & " '', '', @ID, '', '', NULL, NULL, NULL, '', '', '', @Etc1, @Etc2, @Gongsang, '', '0', @Computer, '', '', '', '', '' ) "
            My_EXECUTE(myCon, sqlStr, "", odlR, New With {HUsrR.ID})

            ' dlAutoSeek reads LAST_INSERT_ID for this connection, so nothing else may insert on
            ' myCon between the REPLACE and this call.
            odlR.Auto = dlAutoSeek(odlR)
        End If
    End Sub

    ''' <summary>
    ''' Builds a drug row from one prescription line. The key fields come from the header and the
    ''' drug fields from ojyR, with ojyR.mIlto as jySeq and Jy33, Jy31 and Jy32 as Yongbup, Bigup
    ''' and inOut. Seq stays 0 and sungName stays empty here; durMediSave then overwrites Auto and
    ''' Seq.
    ''' </summary>
    Public Function drmRecordSetting(ByVal odlR As durListRecord, ByVal ojyR As clsCalculateStructure.jyRecord) As durMediRecord
        Dim odrmR As New durMediRecord

        drmRecordClear(odrmR)
        odrmR.dlAuto = odlR.Auto
        odrmR.Chart = odlR.Chart
        odrmR.Ymd = odlR.Ymd
        odrmR.Seq = 0
        odrmR.jySeq = ojyR.mIlto
        odrmR.orderNumber = ojyR.orderNumber
        odrmR.ysCode = Trim(ojyR.ysCode)
        odrmR.yCode = Trim(ojyR.yCode)
        odrmR.ysMyung = Trim(ojyR.Myung)
        odrmR.Sungbun = Trim(ojyR.Sungbun)
        odrmR.sungName = ""
        odrmR.hToyak = ojyR.Htoyak
        odrmR.Haesu = ojyR.Haesu
        odrmR.Chongto = ojyR.Chongto
        odrmR.Yongbup = Trim(ojyR.Jy33)
        odrmR.Yakgu = Trim(ojyR.Yakgu)
        odrmR.Bigup = Trim(ojyR.Jy31)
        odrmR.inOut = Trim(ojyR.Jy32)

        drmRecordSetting = odrmR
    End Function

    ''' <summary>
    ''' Replaces all drug rows of this header in drmTbl. It deletes the rows with drm_dlauto =
    ''' odlR.Auto, then inserts one row for each element of ojyR from index 1 in a single REPLACE.
    ''' odlR.Auto must already hold the saved header id. If ojyR has no element after index 0, the
    ''' old rows are deleted and none are written.
    ''' </summary>
    Public Sub durMediSave(ByRef odlR As durListRecord, ByVal ojyR() As clsCalculateStructure.jyRecord, ByVal drmTbl As String)
        Dim sqlStr As String
        Dim odrmR As durMediRecord
        Dim nCount As Long

        sqlStr = " DELETE FROM " & drmTbl & " "
        sqlStr = sqlStr & vbCrLf & " WHERE drm_dlauto = " & odlR.Auto & " "
        My_EXECUTE(myCon, sqlStr, "")

        Dim sqlList As New List(Of String)
        Dim sqlValues As New Dictionary(Of String, Object)

        ' ojyR is treated as 1-based, so element 0 is never saved. Auto and Seq both take the line
        ' position, so line n gets drm_auto = n.
        For nCount = 1 To UBound(ojyR)
            odrmR = drmRecordSetting(odlR, ojyR(nCount))
            odrmR.Auto = nCount
            odrmR.Seq = nCount

            ' Numbers (dlAuto, Auto, Seq, jySeq, hToyak, Haesu, Chongto) are formatted into the
            ' text, and texts become @ names with the row number {20} appended. Row 2's tuple
            ' starts ( <dlAuto>, 2, @Chart2, @Ymd2, 2, <jySeq>, sets drm_dc to '0' and drm_inuser
            ' to @USERNAME. drm_type, drm_level and the reason columns are not in the insert;
            ' durReasonListSave and durMediUpdate fill them later.
            sqlStr = String.Format(" ({0}, {1}, @Chart{20}, @Ymd{20}, {4}, {5}" + vbCrLf +
                "						, @orderNumber{20}, @ysCode{20}, @yCode{20}, @ysMyung{20}, @Sungbun{20}, @sungName{20}" + vbCrLf +
                "						, {12}, {13}, {14}, @Yongbup{20}, @Yakgu{20}, @Bigup{20}" + vbCrLf +
                "						, @inOut{20}, '0', DATE_FORMAT(now(),'%Y%m%d%H%i%s'), '', '', @USERNAME" + vbCrLf +
                "						, '', '', NULL, NULL, NULL, ''" + vbCrLf +
                "						, '', '', '', '', '', ''" + vbCrLf +
                "						, '' ) ",
                odrmR.dlAuto, odrmR.Auto, odrmR.Chart, odrmR.Ymd, odrmR.Seq, odrmR.jySeq,
                odrmR.orderNumber, odrmR.ysCode, odrmR.yCode, odrmR.ysMyung, odrmR.Sungbun, odrmR.sungName,
                odrmR.hToyak, odrmR.Haesu, odrmR.Chongto, odrmR.Yongbup, odrmR.Yakgu, odrmR.Bigup,
                odrmR.inOut, USERNAME, nCount)

            sqlList.Add(sqlStr)
            ' Each row's texts are the values of @name and its row number.
            For Each f In GetType(durMediRecord).GetFields()
                sqlValues(f.Name & nCount) = f.GetValue(odrmR)
            Next
        Next

        ' One statement carries every row, so its length grows with the number of lines, and
        ' @USERNAME is shared by all of them.
        If sqlList.Count > 0 Then
            sqlStr = String.Format(" REPLACE INTO {0} " + vbCrLf +
                "					   (drm_dlauto, drm_auto, drm_chart, drm_ymd, drm_seq, drm_jyseq, " + vbCrLf +
                "						drm_ordernumber, drm_yscode, drm_ycode, drm_ysmyung, drm_sungbun, drm_sungname, " + vbCrLf +
                "						drm_htoyak, drm_haesu, drm_chongto, drm_yongbup, drm_yakgu, drm_bigup, " + vbCrLf +
                "						drm_inout, drm_dc, drm_indate, drm_update, drm_dcdate, drm_inuser, " + vbCrLf +
                "						drm_upuser, drm_dcuser, drm_insign, drm_upsign, drm_dcsign, drm_incert, " + vbCrLf +
                "						drm_upcert, drm_dccert, drm_etc1, drm_etc2, drm_etc3, drm_etc4, " + vbCrLf +
                "						drm_etc5)" + vbCrLf +
                "					VALUES ", drmTbl)

            sqlStr = sqlStr & String.Join(",", sqlList.ToArray())

            My_EXECUTE(myCon, sqlStr, WSREC.DBDir, sqlValues, New With {USERNAME})
        End If
    End Sub

    ''' <summary>
    ''' Returns LAST_INSERT_ID() for the connection, the id from its latest auto-increment insert.
    ''' The durlist conditions only decide whether any row comes back, so the result is 0 when no
    ''' live row has this visit key. The alias dlauto is read back as "dlAuto", which works because
    ''' DataRow column lookup ignores case when the name is not ambiguous.
    ''' </summary>
    Public Function dlAutoSeek(ByVal odlR As durListRecord) As Double
        Dim sqlStr As String
        Dim rsDur As DataTable

        sqlStr = " SELECT LAST_INSERT_ID() AS dlauto FROM durlist "
        sqlStr = sqlStr & vbCrLf & " WHERE dl_saup = '" & odlR.Saup & "' "
        sqlStr = sqlStr & vbCrLf & " AND dl_weibgu = '" & odlR.Weibgu & "' "
        sqlStr = sqlStr & vbCrLf & " AND dl_chart = '" & odlR.Chart & "' "
        sqlStr = sqlStr & vbCrLf & " AND dl_yuhyung = '" & odlR.Yuhyung & "' "
        sqlStr = sqlStr & vbCrLf & " AND dl_jinchal = '" & odlR.Jinchal & "' "
        sqlStr = sqlStr & vbCrLf & " AND dl_ymd = '" & odlR.Ymd & "' "
        sqlStr = sqlStr & vbCrLf & " AND dl_dc <> '1' "
        rsDur = My_SELECT(myCon, sqlStr, "")

        If rsDur.Rows.Count = 0 Then
            dlAutoSeek = 0
        Else
            dlAutoSeek = rsDur.Rows(0).Item("dlAuto")
        End If

        rsDur = Nothing
    End Function

    ''' <summary>
    ''' Escapes quotes and other special characters with MySqlHelper.EscapeString for use inside
    ''' single-quoted literals. Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(If(value, ""))
    End Function

    ''' <summary>
    ''' Writes one check result as a durreasonlist row. When drmTbl is given, it also copies the
    ''' result's type, level, message and reason onto the matching drug rows. Inx becomes drl_auto,
    ''' so callers pass the result's position in their walk.
    ''' </summary>
    Public Sub durReasonListSave(ByVal Inx As Integer, ByVal odlR As durListRecord, ByVal durRlt2 As durResultSet2 _
                                 , ByVal ysCode As String, ByVal orderNumber As String, ByVal Bigup As String, ByVal inOut As String _
                                 , Optional ByVal drmTbl As String = "")
        Dim sqlStr As String
        Dim odrlR As New durReaonListRecord

        drlRecordClear(odrlR)

        odrlR.dlAuto = odlR.Auto
        odrlR.Auto = Inx
        odrlR.jyAuto = 0
        odrlR.Saup = odlR.Saup
        odrlR.Weibgu = odlR.Weibgu
        odrlR.Chart = odlR.Chart
        odrlR.Yuhyung = odlR.Yuhyung
        odrlR.Jinchal = odlR.Jinchal
        odrlR.Ymd = odlR.Ymd
        ' Index is the result's own number, and Seq is its MedicineSerialNo, the drug position the
        ' result refers to.
        odrlR.Index = durRlt2.Index
        odrlR.Seq = durRlt2.MedicineSerialNo
        odrlR.orderNumber = orderNumber
        odrlR.ysCode = ysCode
        odrlR.yCode = durRlt2.MedcCDA
        odrlR.ysMyung = durRlt2.MedcNMA
        odrlR.Sungbun = durRlt2.GnlNMCDA
        odrlR.sungName = GetStr(durRlt2.GnlNMA, 0)
        ' A code that came without a name is filled from the sung table; the second drug is
        ' handled the same way below.
        If Trim(odrlR.Sungbun) <> "" And Trim(odrlR.sungName) = "" Then
            odrlR.sungName = sungNameSeek(myCon, odrlR.Sungbun)
        End If
        odrlR.hToyak = durRlt2.DDMqtyFreqA
        odrlR.Haesu = durRlt2.DDExecFreqA
        odrlR.Chongto = durRlt2.MdcnExecFreqA
        odrlR.Bigup = Bigup
        odrlR.inOut = inOut
        odrlR.Type = durRlt2.Type
        odrlR.examType = durRlt2.ExamTypeCD
        odrlR.Level = durRlt2.Level
        odrlR.Message = GetStr(durRlt2.Message, 0)
        odrlR.Notice = GetStr(durRlt2.Notice, 0)
        odrlR.reasonCD = durRlt2.reasonCD
        odrlR.Reason = GetStr(durRlt2.Reason, 0)
        odrlR.creasonCD = durRlt2.creasonCD
        odrlR.cReason = GetStr(durRlt2.cReason, 0)
        odrlR.Dymd = durRlt2.DpPrscYYMMDD
        odrlR.dTime = durRlt2.DpPrscHMMSS
        odrlR.dGyobu = durRlt2.DpPrscGrantNo
        odrlR.dYoyangkiho = durRlt2.DpPrscAdminCode
        odrlR.dHospital = durRlt2.DpPrscAdminName
        odrlR.dHosTel = durRlt2.DpPrscTel
        odrlR.dDocName = durRlt2.DpPrscName
        odrlR.dMeonheo = durRlt2.DpPrscLic
        odrlR.pYmd = durRlt2.DpMakeYYMMDD
        odrlR.pTime = durRlt2.DpMakeHMMSS
        odrlR.pYoyangkiho = durRlt2.DpMakeAdminCode
        odrlR.pHospital = durRlt2.DpMakeAdminName
        odrlR.pHosTel = durRlt2.DpMakeTel
        odrlR.pDocName = durRlt2.DpMakeName
        odrlR.pMeonheo = durRlt2.DpMakeLic
        odrlR.dysCode = durRlt2.MedcCDB
        odrlR.dyCode = durRlt2.MedcCDB
        odrlR.dysMyung = durRlt2.MedcNMB
        odrlR.dSungbun = durRlt2.GnlNMCDB
        odrlR.dSungName = GetStr(durRlt2.GnlNMB, 0)
        If Trim(odrlR.dSungbun) <> "" And Trim(odrlR.dSungName) = "" Then
            odrlR.dSungName = sungNameSeek(myCon, odrlR.dSungbun)
        End If
        odrlR.dhToyak = durRlt2.DDMqtyFreqB
        odrlR.dHaesu = durRlt2.DDExecFreqB
        odrlR.dChongto = durRlt2.MdcnExecFreqB
        ' Dc is a String, so the 0 is stored as '0'.
        odrlR.Dc = 0
        odrlR.inUser = USERNAME
        odrlR.pelnodexCode = durRlt2.pelnodexCode

        ' GetStr is applied again after the optional lookup, so a name from sungNameSeek passes
        ' through it as well.
        odrlR.sungName = GetStr(odrlR.sungName, 0)
        odrlR.dSungName = GetStr(odrlR.dSungName, 0)
        sqlStr = " REPLACE INTO durreasonlist "
        sqlStr = sqlStr & vbCrLf & " ( drl_dlauto, drl_auto, drl_jyauto, drl_saup, drl_weibgu, drl_chart, drl_yuhyung, drl_jinchal, drl_ymd, drl_index, drl_seq, drl_ordernumber, drl_yscode, drl_ycode, drl_ysmyung, drl_sungbun, "
        sqlStr = sqlStr & vbCrLf & " drl_sungname, drl_htoyak, drl_haesu, drl_chongto, drl_bigup, drl_inout, drl_type, drl_examtype, drl_level, drl_message, drl_notice, drl_reasoncd, drl_reason, drl_creasoncd, drl_creason, "
        sqlStr = sqlStr & vbCrLf & " drl_cspcode, drl_dymd, drl_dtime, drl_dgyobu, drl_dyoyangkiho, drl_dhospital, drl_dhostel, drl_ddocname, drl_dmeonheo, drl_pymd, drl_ptime, drl_pyoyangkiho, drl_phospital, drl_phostel, "
        sqlStr = sqlStr & vbCrLf & " drl_pdocname, drl_pmeonheo, drl_dyscode, drl_dycode, drl_dysmyung, drl_dsungbun, drl_dsungname, drl_dhtoyak, drl_dhaesu, drl_dchongto, drl_dc, drl_indate, drl_update, drl_dcdate, drl_inuser, "
        sqlStr = sqlStr & vbCrLf & " drl_upuser, drl_dcuser, drl_insign, drl_upsign, drl_dcsign, drl_incert, drl_upcert, drl_dccert, drl_etc1, drl_etc2, drl_etc3, drl_etc4, drl_etc5 ) "
        sqlStr = sqlStr & vbCrLf & " VALUES ( "
        ' Texts pass through SqlText inside single quotes and numbers are joined as formatted, so
        ' this statement is complete text and My_EXECUTE gets no parameter values.
        sqlStr = sqlStr & vbCrLf & " " & odrlR.dlAuto & ", " & odrlR.Auto & ", " & odrlR.jyAuto & ", '" & SqlText(odrlR.Saup) & "', '" & SqlText(odrlR.Weibgu) & "', '" & SqlText(odrlR.Chart) & "', '" & SqlText(odrlR.Yuhyung) & "', '" & SqlText(odrlR.Jinchal) & "', "
        sqlStr = sqlStr & vbCrLf & " '" & SqlText(odrlR.Ymd) & "', " & odrlR.Index & ", " & odrlR.Seq & ", '" & SqlText(odrlR.orderNumber) & "', '" & SqlText(odrlR.ysCode) & "', '" & SqlText(odrlR.yCode) & "', '" & SqlText(odrlR.ysMyung) & "', '" & SqlText(odrlR.Sungbun) & "', '" & SqlText(odrlR.sungName) & "', "
        sqlStr = sqlStr & vbCrLf & " " & odrlR.hToyak & ", " & odrlR.Haesu & ", " & odrlR.Chongto & ", '" & SqlText(odrlR.Bigup) & "', '" & SqlText(odrlR.inOut) & "', '" & SqlText(odrlR.Type) & "', '" & SqlText(odrlR.examType) & "', '" & SqlText(odrlR.Level) & "', '" & SqlText(odrlR.Message) & "', '" & SqlText(odrlR.Notice) & "', "
        sqlStr = sqlStr & vbCrLf & " '" & SqlText(odrlR.reasonCD) & "', '" & SqlText(odrlR.Reason) & "', '" & SqlText(odrlR.creasonCD) & "', '" & SqlText(odrlR.cReason) & "', '" & SqlText(odrlR.pelnodexCode) & "', '" & SqlText(odrlR.Dymd) & "', '" & SqlText(odrlR.dTime) & "', '" & SqlText(odrlR.dGyobu) & "', "
        sqlStr = sqlStr & vbCrLf & " '" & SqlText(odrlR.dYoyangkiho) & "', '" & SqlText(odrlR.dHospital) & "', '" & SqlText(odrlR.dHosTel) & "', '" & SqlText(odrlR.dDocName) & "', '" & SqlText(odrlR.dMeonheo) & "', '" & SqlText(odrlR.pYmd) & "', '" & SqlText(odrlR.pTime) & "', "
        sqlStr = sqlStr & vbCrLf & " '" & SqlText(odrlR.pYoyangkiho) & "', '" & SqlText(odrlR.pHospital) & "', '" & SqlText(odrlR.pHosTel) & "', '" & SqlText(odrlR.pDocName) & "', '" & SqlText(odrlR.pMeonheo) & "', '" & SqlText(odrlR.dysCode) & "', '" & SqlText(odrlR.dyCode) & "', "
        sqlStr = sqlStr & vbCrLf & " '" & SqlText(odrlR.dysMyung) & "', '" & SqlText(odrlR.dSungbun) & "', '" & SqlText(odrlR.dSungName) & "', " & odrlR.dhToyak & ", " & odrlR.dHaesu & ", " & odrlR.dChongto & ", '" & SqlText(odrlR.Dc) & "', "
        sqlStr = sqlStr & vbCrLf & " DATE_FORMAT(now(),'%Y%m%d%H%i%s'), '', '', '" & SqlText(odrlR.inUser) & "', '', '', NULL, NULL, NULL, '', '', '', '', '', '', '', '' ) "
        My_EXECUTE(myCon, sqlStr, "")

        ' Drug rows are matched on header, chart, date and drug code. For inOut '3' the match uses
        ' drm_inout instead of the order number, so every row of that chart, date and drug with
        ' inOut '3' gets the same result.
        If Trim(drmTbl) <> "" Then
            sqlStr = " UPDATE " + drmTbl + " SET "
            sqlStr = sqlStr + vbCrLf + " drm_type = '" + SqlText(odrlR.Type) + "', "
            sqlStr = sqlStr + vbCrLf + " drm_examtype = '" + SqlText(odrlR.examType) + "', "
            sqlStr = sqlStr + vbCrLf + " drm_level = '" + SqlText(odrlR.Level) + "', "
            sqlStr = sqlStr + vbCrLf + " drm_message = '" + SqlText(odrlR.Message) + "', "
            sqlStr = sqlStr + vbCrLf + " drm_notice = '" + SqlText(odrlR.Notice) + "', "
            sqlStr = sqlStr + vbCrLf + " drm_reasoncd = '" + SqlText(odrlR.reasonCD) + "', "
            sqlStr = sqlStr + vbCrLf + " drm_reason = '" + SqlText(odrlR.Reason) + "' "
            sqlStr = sqlStr + vbCrLf + " WHERE drm_dlauto = " & odrlR.dlAuto & " "
            sqlStr = sqlStr & vbCrLf & " AND drm_chart = '" & SqlText(odrlR.Chart) & "' "
            sqlStr = sqlStr & vbCrLf & " AND drm_ymd = '" & SqlText(odrlR.Ymd) & "' "
            Select Case Trim(odrlR.inOut)
                Case "3"
                    sqlStr = sqlStr & vbCrLf & " AND drm_inout = '" & SqlText(odrlR.inOut) & "' "

                Case Else
                    sqlStr = sqlStr & vbCrLf & " AND drm_ordernumber = '" & SqlText(odrlR.orderNumber) & "' "
            End Select
            sqlStr = sqlStr & vbCrLf & " AND drm_yscode = '" & SqlText(odrlR.ysCode) & "' "
            My_EXECUTE(myCon, sqlStr, "")
        End If
    End Sub

    ''' <summary>
    ''' Copies the result at durRltSet's current position into durRlt2(durRltSet.Index). ReDim
    ''' Preserve sets the upper bound to that Index and keeps the elements below it, so the last
    ''' call decides the array's final size.
    ''' </summary>
    Public Sub rltArrayAdd(ByVal durRltSet As HiraDur.IHIRAResultSet, ByRef durRlt2() As durResultSet2 _
                           , Optional ByVal creasonCD As String = "", Optional ByVal cReason As String = "" _
                           , Optional ByVal pelnodexCode As String = "")

        ReDim Preserve durRlt2(durRltSet.Index)

        With durRlt2(durRltSet.Index)
            .TotalCnt = durRltSet.Totalcnt
            .CheckCnt = durRltSet.Checkcnt
            .ReportCnt = durRltSet.Reportcnt
            .ErrorCode = durRltSet.ErrorCode
            .mediCnt = durRltSet.Medicnt
            .Index = durRltSet.Index
            .MedicineSerialNo = durRltSet.MedicineSerialNo
            .MedcCDA = durRltSet.MedcCDA
            .MedcNMA = durRltSet.MedcNMA
            .GnlNMCDA = durRltSet.GnlNMCDA
            .GnlNMA = durRltSet.GnlNMA
            .DDMqtyFreqA = durRltSet.DDMqtyFreqA
            .DDExecFreqA = durRltSet.DDExecFreqA
            .MdcnExecFreqA = durRltSet.MdcnExecFreqA
            .Type = durRltSet.Type
            .ExamTypeCD = durRltSet.ExamTypeCD
            ' Level arrives as a character code and becomes its one-letter string; 66 becomes "B",
            ' the form the level tests here and in other methods compare.
            .Level = Chr(durRltSet.Level)
            .Message = durRltSet.Message
            .Notice = durRltSet.Notice
            .reasonCD = durRltSet.reasonCd
            .Reason = durRltSet.Reason
            .DpPrscMake = durRltSet.DpPrscMake
            .DpPrscYYMMDD = durRltSet.DpPrscYYMMDD
            .DpPrscHMMSS = durRltSet.DpPrscHMMSS
            .DpPrscAdminCode = durRltSet.DpPrscAdminCode
            .DpPrscGrantNo = durRltSet.DpPrscGrantNo
            .DpPrscAdminName = durRltSet.DpPrscAdminName
            .DpPrscTel = durRltSet.DpPrscTel
            .DpPrscFax = durRltSet.DpPrscFax
            .DpPrscName = durRltSet.DpPrscName
            .DpPrscLic = durRltSet.DpPrscLic
            .DpMakeYYMMDD = durRltSet.DpMakeYYMMDD
            .DpMakeHMMSS = durRltSet.DpMakeHMMSS
            .DpMakeAdminCode = durRltSet.DpMakeAdminCode
            .DpMakeAdminName = durRltSet.DpMakeAdminName
            .DpMakeTel = durRltSet.DpMakeTel
            .DpMakeName = durRltSet.DpMakeName
            .DpMakeLic = durRltSet.DpMakeLic
            .MedcCDB = durRltSet.MedcCDB
            .MedcNMB = durRltSet.MedcNMB
            .GnlNMCDB = durRltSet.GnlNMCDB
            .GnlNMB = durRltSet.GnlNMB
            .DDMqtyFreqB = durRltSet.DDMqtyFreqB
            .DDExecFreqB = durRltSet.DDExecFreqB
            .MdcnExecFreqB = durRltSet.MdcnExecFreqB

            ' Type 0 and 1 results, and type 6 results at level B, add to dlR.reasonCnt, clear a
            ' reason code of 'T' in either case, and take the caller's creasonCD, cReason and
            ' pelnodexCode. Type 5 also adds to the count and takes those values, but keeps its
            ' reason code. Results of other types or levels are not counted and do not get those
            ' three fields set here.
            Select Case Trim(.Type)
                Case "0", "1"
                    dlR.reasonCnt = dlR.reasonCnt + 1
                    If UCase(.reasonCD) = "T" Then
                        .reasonCD = ""
                    End If

                    .creasonCD = creasonCD
                    .cReason = cReason
                    .pelnodexCode = pelnodexCode

                Case "5"
                    dlR.reasonCnt = dlR.reasonCnt + 1

                    .creasonCD = creasonCD
                    .cReason = cReason
                    .pelnodexCode = pelnodexCode

                Case "6"
                    Select Case UCase(.Level)
                        Case "B"
                            dlR.reasonCnt = dlR.reasonCnt + 1
                            If UCase(.reasonCD) = "T" Then
                                .reasonCD = ""
                            End If

                            .creasonCD = creasonCD
                            .cReason = cReason
                            .pelnodexCode = pelnodexCode
                    End Select
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Builds the next number for this site and date: Ymd followed by five digits. IFNULL makes the
    ''' query return one row even when the day has no rows, so a maximum of 0 starts the series at
    ''' 50001, and a maximum of 50007 gives Ymd &amp; "50008". A maximum of 99999 or more formats to
    ''' six or more digits.
    ''' </summary>
    Public Function maxGyobuSeek(ByVal ojrR As clsCalculateStructure.jrRecord) As String
        Dim sqlStr As String
        Dim rsDur As DataTable

        sqlStr = " SELECT IFNULL(MAX(dl_gyobu), 0) AS gyobu FROM durlist "
        sqlStr = sqlStr & vbCrLf & " WHERE dl_saup = '" & ojrR.Saup & "' "
        sqlStr = sqlStr & vbCrLf & " AND dl_ymd = '" & ojrR.Ymd & "' "
        rsDur = My_SELECT(myCon, sqlStr, "")

        If rsDur.Rows.Count = 0 Then
            maxGyobuSeek = ojrR.Ymd & "50001"
        ElseIf rsDur.Rows(0).Item("Gyobu") = 0 Then
            maxGyobuSeek = ojrR.Ymd & "50001"
        Else
            maxGyobuSeek = ojrR.Ymd & Format(Val(rsDur.Rows(0).Item("Gyobu")) + 1, "00000")

        End If

        rsDur = Nothing
    End Function

    ''' <summary>
    ''' Looks up the license for this program, locality and version in programlicense. pLocal is
    ''' forced to 'L' unless it is 'M' in either case. On no match it shows a message, empties
    ''' pLicense and returns False. Otherwise pLicense gets pl_license from the first row.
    ''' </summary>
    Public Function licenseSeek(ByVal pYH As String, ByVal pLocal As String, ByVal pGubun As String, ByVal pVersion As String, Optional ByRef pLicense As String = "") As Boolean
        Dim sqlStr As String
        Dim rsDur As DataTable

        If UCase(pLocal) <> "M" Then
            pLocal = "L"
        End If

        sqlStr = " SELECT * FROM programlicense "
        sqlStr = sqlStr + vbCrLf + " WHERE pl_yh = '" + pYH + "' "
        sqlStr = sqlStr + vbCrLf + " AND pl_local = '" + pLocal + "' "
        sqlStr = sqlStr + vbCrLf + " AND pl_gubun = '" + pGubun + "' "
        sqlStr = sqlStr + vbCrLf + " AND pl_version = '" + pVersion + "' "
        rsDur = My_SELECT(myCon, sqlStr, "")

        If rsDur.Rows.Count = 0 Then
            Msg(pVersion & "버전은 승인번호가 없습니다.!!" & vbCrLf & "A/S담당자와 상의하세요.!!", MessageBoxButtons.OK, 1, "")
            licenseSeek = False
            pLicense = ""
        Else
            licenseSeek = True
            pLicense = Trim(rsDur.Rows(0).Item("pl_license") & "")
        End If

        rsDur = Nothing

    End Function

    ''' <summary>
    ''' Passes a cancel to clsHiraDUREngine.HIRADUR2Cancel along with the shared myCon, WSREC,
    ''' WKSREC, APPPATH and USERNAME, and returns its result. The cancel code and message that call
    ''' fills are discarded here.
    ''' </summary>
    Public Function HIRADUR2CancelSend(ByVal durClient As HiraDur.IHIRAClient, ByVal Yoyangkiho As String, ByVal Saup As String _
                                       , ByVal Weibgu As String, ByVal Chart As String _
                                       , ByVal Yuhyung As String, ByVal Jinchal As String _
                                       , ByVal Symd As String, ByVal Eymd As String _
                                       , Optional ByVal notJinchal As Boolean = False) As Boolean
        Dim HDR As New clsHiraDUREngine
        Dim cancelCode As String = ""
        Dim cancelMsg As String = ""

        HIRADUR2CancelSend = HDR.HIRADUR2Cancel(myCon, WSREC, WKSREC, durClient, Yoyangkiho, Saup, Weibgu _
                                                , Chart, Yuhyung, Jinchal, Symd, Eymd, APPPATH, USERNAME, notJinchal _
                                                , "", cancelCode, cancelMsg)
    End Function

    ''' <summary>
    ''' Maps a visit type code together with Gongsang to another code. '04' and '05' become '07'
    ''' when Gongsang is '7' and stay as they are otherwise. '07' becomes '11', '08' becomes '10',
    ''' and anything else, including blank, gives '09'. So ('05', '7') gives '07', while ('07', '7')
    ''' gives '11'.
    ''' </summary>
    Public Function durYuhyungSeek(ByVal Yuhyung As String, ByVal Gongsang As String) As String
        Select Case Trim(Yuhyung)
            Case "04"
                If Trim(Gongsang) = "7" Then
                    durYuhyungSeek = "07"
                Else
                    durYuhyungSeek = "04"
                End If
            Case "05"
                If Trim(Gongsang) = "7" Then
                    durYuhyungSeek = "07"
                Else
                    durYuhyungSeek = "05"
                End If

            Case "07"
                durYuhyungSeek = "11"

            Case "08"
                durYuhyungSeek = "10"

            Case Else
                durYuhyungSeek = "09"
        End Select
    End Function

    ''' <summary>
    ''' Resets every field of a drug record; the sign fields become empty strings and prevIndex
    ''' becomes 0.
    ''' </summary>
    Public Sub drmRecordClear(ByRef drmR As durMediRecord)
        drmR.dlAuto = 0
        drmR.Auto = 0
        drmR.Chart = ""
        drmR.Ymd = ""
        drmR.Seq = 0
        drmR.jySeq = 0
        drmR.orderNumber = ""
        drmR.ysCode = ""
        drmR.yCode = ""
        drmR.ysMyung = ""
        drmR.Sungbun = ""
        drmR.sungName = ""
        drmR.hToyak = 0
        drmR.Haesu = 0
        drmR.Chongto = 0
        drmR.Yongbup = ""
        drmR.Yakgu = ""
        drmR.Bigup = ""
        drmR.inOut = ""
        drmR.Type = ""
        drmR.examType = ""
        drmR.Level = ""
        drmR.Message = ""
        drmR.Notice = ""
        drmR.reasonCD = ""
        drmR.Reason = ""
        drmR.preasonCD = ""
        drmR.pReason = ""
        drmR.Dc = ""
        drmR.inDate = ""
        drmR.upDate = ""
        drmR.dcDate = ""
        drmR.inUser = ""
        drmR.upUser = ""
        drmR.dcUser = ""
        drmR.inSign = ""
        drmR.upSign = ""
        drmR.dcSign = ""
        drmR.inCert = ""
        drmR.upCert = ""
        drmR.dcCert = ""
        drmR.Etc1 = ""
        drmR.Etc2 = ""
        drmR.Etc3 = ""
        drmR.Etc4 = ""
        drmR.Etc5 = ""
        drmR.prevIndex = 0
    End Sub

    ''' <summary>
    ''' Fills drmR with the live rows of drmTbl for this header, ordered by drm_auto and starting at
    ''' index 1, so drmR(n) is the n-th row. durMediUpdate and durRltInsertNew index that position
    ''' by MedicineSerialNo. Returns False and leaves drmR unchanged when there are no rows.
    ''' </summary>
    Public Function drmReadFromDlAuto(ByVal dlAuto As Double, ByVal drmTbl As String, ByRef drmR() As durMediRecord) As Boolean
        Dim sqlStr As String
        Dim rsDur As DataTable
        Dim nCount As Integer = 0

        sqlStr = " SELECT * FROM " & drmTbl & " "
        sqlStr = sqlStr & vbCrLf & " WHERE drm_dlauto = " & dlAuto & " "
        sqlStr = sqlStr & vbCrLf & " AND drm_dc <> '1' "
        sqlStr = sqlStr & vbCrLf & " ORDER BY drm_auto ASC "
        rsDur = My_SELECT(myCon, sqlStr, "")

        If rsDur.Rows.Count = 0 Then
            rsDur = Nothing
            drmReadFromDlAuto = False
            Exit Function
        End If

        For Each dRow As DataRow In rsDur.Rows
            nCount += 1
            ReDim Preserve drmR(nCount)
            drmR(nCount) = drmReadFromRs(dRow)
        Next

        rsDur = Nothing
        drmReadFromDlAuto = True
    End Function

    ''' <summary>
    ''' Maps a drug row into a record. Numeric columns are assigned directly, the sign fields are
    ''' set to empty, and prevIndex stays at the 0 set by drmRecordClear.
    ''' </summary>
    Public Function drmReadFromRs(ByVal dR As DataRow) As durMediRecord
        Dim drmR As durMediRecord

        drmRecordClear(drmR)

        drmR.dlAuto = dR("drm_dlauto")
        drmR.Auto = dR("drm_auto")
        drmR.Chart = Trim(dR("drm_chart") & "")
        drmR.Ymd = Trim(dR("drm_ymd") & "")
        drmR.Seq = dR("drm_seq")
        drmR.jySeq = dR("drm_jyseq")
        drmR.orderNumber = Trim(dR("drm_ordernumber") & "")
        drmR.ysCode = Trim(dR("drm_yscode") & "")
        drmR.yCode = Trim(dR("drm_ycode") & "")
        drmR.ysMyung = Trim(dR("drm_ysmyung") & "")
        drmR.Sungbun = Trim(dR("drm_sungbun") & "")
        drmR.sungName = Trim(dR("drm_sungname") & "")
        drmR.hToyak = dR("drm_htoyak")
        drmR.Haesu = dR("drm_haesu")
        drmR.Chongto = dR("drm_chongto")
        drmR.Yongbup = Trim(dR("drm_yongbup") & "")
        drmR.Yakgu = Trim(dR("drm_yakgu") & "")
        drmR.Bigup = Trim(dR("drm_bigup") & "")
        drmR.inOut = Trim(dR("drm_inout") & "")
        drmR.Type = Trim(dR("drm_type") & "")
        drmR.examType = Trim(dR("drm_examtype") & "")
        drmR.Level = Trim(dR("drm_level") & "")
        drmR.Message = Trim(dR("drm_message") & "")
        drmR.Notice = Trim(dR("drm_notice") & "")
        drmR.reasonCD = Trim(dR("drm_reasoncd") & "")
        drmR.Reason = Trim(dR("drm_reason") & "")
        drmR.preasonCD = Trim(dR("drm_preasoncd") & "")
        drmR.pReason = Trim(dR("drm_preason") & "")
        drmR.Dc = Trim(dR("drm_dc") & "")
        drmR.inDate = Trim(dR("drm_indate") & "")
        drmR.upDate = Trim(dR("drm_update") & "")
        drmR.dcDate = Trim(dR("drm_dcdate") & "")
        drmR.inUser = Trim(dR("drm_inuser") & "")
        drmR.upUser = Trim(dR("drm_upuser") & "")
        drmR.dcUser = Trim(dR("drm_dcuser") & "")
        drmR.inSign = ""
        drmR.upSign = ""
        drmR.dcSign = ""
        drmR.inCert = Trim(dR("drm_incert") & "")
        drmR.upCert = Trim(dR("drm_upcert") & "")
        drmR.dcCert = Trim(dR("drm_dccert") & "")
        drmR.Etc1 = Trim(dR("drm_etc1") & "")
        drmR.Etc2 = Trim(dR("drm_etc2") & "")
        drmR.Etc3 = Trim(dR("drm_etc3") & "")
        drmR.Etc4 = Trim(dR("drm_etc4") & "")
        drmR.Etc5 = Trim(dR("drm_etc5") & "")

        drmReadFromRs = drmR
    End Function

    ''' <summary>
    ''' Returns the name for doctor code Jinchal that is valid on Ymd. A row counts when doctor_ymd
    ''' is on or before Ymd and doctor_jungji is either empty or on or after Ymd, and among such
    ''' rows the latest doctor_ymd wins. The dates are compared as text, so they must share one
    ''' fixed-width format.
    ''' </summary>
    Public Function JinchalNameSeek(ByVal Jinchal As String, ByVal Ymd As String) As String
        Dim sqlStr As String
        Dim rsDur As DataTable

        sqlStr = " SELECT doctor_myung FROM doctor "
        sqlStr = sqlStr & vbCrLf & " WHERE doctor_code = '" & Jinchal & "' "
        sqlStr = sqlStr & vbCrLf & " AND (( doctor_jungji = '' AND doctor_ymd <= '" & Ymd & "' ) "
        sqlStr = sqlStr & vbCrLf & " OR ( doctor_jungji <> '' AND doctor_ymd <= '" & Ymd & "' AND doctor_jungji >= '" & Ymd & "' )) "
        sqlStr = sqlStr & vbCrLf & " ORDER BY doctor_ymd DESC "
        rsDur = My_SELECT(myCon, sqlStr, "")

        If rsDur.Rows.Count = 0 Then
            JinchalNameSeek = ""
        Else
            JinchalNameSeek = Trim(rsDur.Rows(0).Item("doctor_myung") & "")
        End If

        rsDur = Nothing
    End Function

    ''' <summary>
    ''' True when no live durlist row in the period has dl_etc1 other than '1'; a chart whose rows
    ''' all carry dl_etc1 '1' also gives True. Yuhyung and Jinchal narrow the search only when they
    ''' are not blank, and notJinchal drops the Jinchal filter altogether.
    ''' </summary>
    Public Function durReasonNotExist(ByVal Saup As String, ByVal Weibgu As String, ByVal Chart As String, ByVal Yuhyung As String, ByVal Jinchal As String _
           , ByVal Symd As String, ByVal Eymd As String, Optional ByVal notJinchal As Boolean = False, Optional ByVal daysStr As String = "") As Boolean
        Dim sqlStr As String
        Dim rsDur As DataTable

        sqlStr = " SELECT * FROM durlist "
        sqlStr = sqlStr & vbCrLf & " WHERE dl_saup = '" & Saup & "' "
        sqlStr = sqlStr & vbCrLf & " AND dl_weibgu = '" & Weibgu & "' "
        sqlStr = sqlStr & vbCrLf & " AND dl_chart = '" & Chart & "' "
        If Trim(Yuhyung) <> "" Then
            sqlStr = sqlStr & vbCrLf & " AND dl_yuhyung = '" & Yuhyung & "' "
        End If
        If Not notJinchal Then
            If Trim(Jinchal) <> "" Then
                sqlStr = sqlStr & vbCrLf & " AND dl_jinchal = '" & Jinchal & "' "
            End If
        End If

        ' daysStr replaces the Symd to Eymd range and is pasted inside IN ( ) as it stands. It
        ' must therefore already be a comma-separated list of quoted values, such as 'd1','d2'.
        If Trim(daysStr) <> "" Then
            sqlStr = sqlStr & " AND dl_ymd IN ( " & daysStr & " ) "

        Else
            sqlStr = sqlStr & vbCrLf & " AND dl_ymd >= '" & Symd & "' "
            sqlStr = sqlStr & vbCrLf & " AND dl_ymd <= '" & Eymd & "' "

        End If

        sqlStr = sqlStr & vbCrLf & " AND dl_etc1 <> '1' "
        sqlStr = sqlStr & vbCrLf & " AND dl_dc <> '1' "
        rsDur = My_SELECT(myCon, sqlStr, "")

        If rsDur.Rows.Count = 0 Then
            durReasonNotExist = True
        Else
            durReasonNotExist = False
        End If
    End Function

    ''' <summary>
    ''' Uses the same filters as durReasonNotExist, but looks for headers whose dl_pmchk is '1' or
    ''' '2'. If one exists it shows a message with the chart, Jinchal and period and returns True;
    ''' otherwise it returns False without a message.
    ''' </summary>
    Public Function durPhamacyEnded(ByVal Saup As String, ByVal Weibgu As String, ByVal Chart As String _
           , ByVal Yuhyung As String, ByVal Jinchal As String _
           , ByVal Symd As String, ByVal Eymd As String _
           , Optional ByVal notJinchal As Boolean = False, Optional ByVal daysStr As String = "") As Boolean
        Dim sqlStr As String
        Dim rsDur As DataTable

        sqlStr = " SELECT * FROM durlist "
        sqlStr = sqlStr & vbCrLf & " WHERE dl_saup = '" & Saup & "' "
        sqlStr = sqlStr & vbCrLf & " AND dl_weibgu = '" & Weibgu & "' "
        sqlStr = sqlStr & vbCrLf & " AND dl_chart = '" & Chart & "' "
        If Trim(Yuhyung) <> "" Then
            sqlStr = sqlStr & vbCrLf & " AND dl_yuhyung = '" & Yuhyung & "' "
        End If
        If Not notJinchal Then
            If Trim(Jinchal) <> "" Then
                sqlStr = sqlStr & vbCrLf & " AND dl_jinchal = '" & Jinchal & "' "
            End If
        End If

        If Trim(daysStr) <> "" Then
            sqlStr = sqlStr & " AND dl_ymd IN ( " & daysStr & " ) "

        Else
            sqlStr = sqlStr & vbCrLf & " AND dl_ymd >= '" & Symd & "' "
            sqlStr = sqlStr & vbCrLf & " AND dl_ymd <= '" & Eymd & "' "

        End If

        sqlStr = sqlStr & vbCrLf & " AND dl_pmchk IN ( '1', '2' ) "
        sqlStr = sqlStr & vbCrLf & " AND dl_dc <> '1' "
        rsDur = My_SELECT(myCon, sqlStr, "")

        If rsDur.Rows.Count = 0 Then
            durPhamacyEnded = False
        Else
            ' Format(Val(Symd), "0000-00-00") puts dashes into an eight-digit value, so 12345678
            ' shows as 1234-56-78.
            MsgBox("DUR 조제점검이 완료된 내역이 존재합니다.!!" & vbCrLf _
                & " 차트번호 : " & Chart & "   진료실 : " & Jinchal & "   취소기간 : " & Format(Val(Symd), "0000-00-00") & " ~ " & Format(Val(Eymd), "0000-00-00") & vbCrLf & vbCrLf _
                & "DUR 조제점검내역을 취소후 DUR내역을 취소할 수 있습니다.!!")
            durPhamacyEnded = True
        End If
    End Function

    ''' <summary>
    ''' Rewinds the prescription's drug cursor before calling Report, which fills durRltSet. A
    ''' non-zero return shows a critical message with the code and LastErrorMsg and gives False.
    ''' </summary>
    Public Function durReportSend(ByVal durClient As HiraDur.IHIRAClient, ByVal durPres As HiraDur.IHIRAPrescription, ByVal durRltSet As HiraDur.IHIRAResultSet) As Boolean
        Dim duRc As Integer

        durPres.RewindMedicine()

        ' Report is treated as successful only when it returns 0.
        duRc = durClient.Report(durPres, durRltSet)
        If duRc <> 0 Then
            MsgBox("점검실패 : [" & duRc & "] " & durClient.LastErrorMsg, MsgBoxStyle.Critical, "한 빛 정 보 (주)")

            durReportSend = False
            Exit Function
        End If

        durReportSend = True
    End Function

    ''' <summary>
    ''' Walks every result of durRltSet and saves each as a durreasonlist row. RewindResult followed
    ''' by one NextResult puts the cursor on the first result, and the NextResult at the end of each
    ''' pass moves on, so exactly Totalcnt results are read. durRlt2 must already hold an element at
    ''' each result's Index, as rltArrayAdd fills it.
    ''' </summary>
    Public Sub durRltInsert(ByVal odlR As durListRecord, ByVal durRltSet As HiraDur.IHIRAResultSet, ByVal durRlt2() As durResultSet2 _
                            , ByVal djyR() As clsCalculateStructure.jyRecord, ByVal ojyR() As clsCalculateStructure.jyRecord, ByVal drmTbl As String)
        Dim rltCnt As Integer
        With durRltSet
            .RewindResult()
            .NextResult()

            For rltCnt = 1 To durRltSet.Totalcnt
                ' MedicineSerialNo indexes djyR, so results for positions beyond its last element
                ' are skipped. Each saved result takes its loop position rltCnt as drl_auto.
                If durRltSet.MedicineSerialNo <= UBound(djyR) Then
                    durReasonListSave(rltCnt, odlR, durRlt2(durRltSet.Index), djyR(durRltSet.MedicineSerialNo).ysCode, djyR(durRltSet.MedicineSerialNo).orderNumber, djyR(durRltSet.MedicineSerialNo).Jy31, djyR(durRltSet.MedicineSerialNo).Jy32, drmTbl)

                    ' Types 0, 1, 2 and 6 also mark the original line ojyR(OldJy): Etc6 gets the
                    ' type and Etc7 gets the message. For type 0 the second drug's name is
                    ' appended, so message m with MedcNMB n gives "m(n)". A later result for the
                    ' same line overwrites these marks.
                    Select Case durRlt2(durRltSet.Index).Type
                        Case "0", "1", "2", "6"
                            ojyR(djyR(durRltSet.MedicineSerialNo).OldJy).Etc6 = durRlt2(durRltSet.Index).Type
                            Select Case durRlt2(durRltSet.Index).Type
                                Case "0"
                                    ojyR(djyR(durRltSet.MedicineSerialNo).OldJy).Etc7 = durRlt2(durRltSet.Index).Message + "(" & durRlt2(durRltSet.Index).MedcNMB & ")"
                                Case Else
                                    ojyR(djyR(durRltSet.MedicineSerialNo).OldJy).Etc7 = durRlt2(durRltSet.Index).Message
                            End Select
                    End Select
                End If

                .NextResult()
            Next
        End With
    End Sub

    ''' <summary>
    ''' Looks in durreasonlist for a live reason already given for this chart, order number, drug,
    ''' type and level. It searches on or before Ymd, or on Ymd only when sameDate is True, and
    ''' copies the codes and texts of the first returned row into the ByRef outputs. It returns
    ''' False with empty outputs when nothing matches.
    ''' </summary>
    Public Function sameReasonSeek(ByVal Chart As String, ByVal Ymd As String, ByVal ysCode As String, ByVal orderNumber As String, ByVal drlType As String, ByVal drlLevel As String _
                                   , ByRef reasonCD As String, ByRef Reason As String _
                                   , Optional ByRef creasonCD As String = "", Optional ByRef cReason As String = "" _
                                   , Optional ByRef pelnodexCode As String = "", Optional ByVal sameDate As Boolean = False) As Boolean
        Dim rsDur As DataTable
        Dim sqlStr As String

        sqlStr = " SELECT * FROM durreasonlist "
        sqlStr = sqlStr & vbCrLf & " WHERE drl_chart = '" & Chart & "' "
        If sameDate Then
            sqlStr = sqlStr & vbCrLf & " AND drl_ymd = '" & Ymd & "' "
        Else
            sqlStr = sqlStr & vbCrLf & " AND drl_ymd <= '" & Ymd & "' "
        End If
        sqlStr = sqlStr & vbCrLf & " AND drl_ordernumber = '" & orderNumber & "' "
        sqlStr = sqlStr & vbCrLf & " AND drl_yscode = '" & ysCode & "' "
        sqlStr = sqlStr & vbCrLf & " AND drl_type = '" & drlType & "' "
        sqlStr = sqlStr & vbCrLf & " AND drl_level = '" & drlLevel & "' "
        sqlStr = sqlStr & vbCrLf & " AND drl_dc <> '1' "
        rsDur = My_SELECT(myCon, sqlStr, "")

        If rsDur.Rows.Count = 0 Then
            reasonCD = ""
            Reason = ""
            creasonCD = ""
            cReason = ""
            pelnodexCode = ""
            sameReasonSeek = False
        Else
            reasonCD = Trim(rsDur.Rows(0).Item("drl_reasoncd") & "")
            Reason = Trim(rsDur.Rows(0).Item("drl_reason") & "")
            creasonCD = Trim(rsDur.Rows(0).Item("drl_creasoncd") & "")
            cReason = Trim(rsDur.Rows(0).Item("drl_creason") & "")
            pelnodexCode = Trim(rsDur.Rows(0).Item("drl_cspcode") & "")
            ' Level A counts as found even with no text. For any other level, a row with neither
            ' Reason nor cReason gives False, although the outputs still hold that row's values.
            If UCase(Trim(rsDur.Rows(0).Item("drl_level") & "")) <> "A" And Trim(Reason) = "" And Trim(cReason) = "" Then
                sameReasonSeek = False
            Else
                sameReasonSeek = True
            End If
        End If

        rsDur = Nothing
    End Function

    ''' <summary>
    ''' Adds a reason to result nInx of durRltSet according to the level. Level A returns True
    ''' without sending. Level D returns True without sending when Reason is blank. Any other level
    ''' returns False when Reason is blank. Otherwise AddReport is called; a non-zero code returns
    ''' False and shows a message unless notMessage is True.
    ''' </summary>
    Public Function rltReportAdd(ByVal durRltSet As HiraDur.IHIRAResultSet, ByVal nInx As Integer, ByVal reasonCD As String _
                                 , ByVal Reason As String, ByVal nLevel As String, Optional ByVal notMessage As Boolean = False) As Boolean
        Dim duRc As Integer

        Select Case UCase(nLevel)
            Case "A"
                rltReportAdd = True
                Exit Function

            Case "D"
                If Trim(Reason) = "" Then
                    rltReportAdd = True
                    Exit Function
                End If

            Case Else
                If Trim(Reason) = "" Then
                    rltReportAdd = False
                    Exit Function
                End If
        End Select

        duRc = durRltSet.AddReport(nInx, reasonCD, Reason)
        If duRc <> 0 Then
            If Not notMessage Then
                MsgBox("오류 : 사유전송 실패:" & duRc, MsgBoxStyle.Critical, "한 빛 정 보 (주)")
            End If

            rltReportAdd = False
            Exit Function
        End If

        rltReportAdd = True
    End Function

    ''' <summary>
    ''' Walks the results the same way as durRltInsert. It writes each result's reasonCD and Reason
    ''' from durRlt2 into drm_preasoncd and drm_preason of drmR(MedicineSerialNo), matched on that
    ''' row's header, auto, chart, date, order number and drug code. samePhamacyReasonSeek reads
    ''' these columns back.
    ''' </summary>
    Public Sub durMediUpdate(ByVal odlR As durListRecord, ByVal durRltSet As HiraDur.IHIRAResultSet _
                             , ByVal durRlt2() As durResultSet2, ByVal drmR() As durMediRecord, ByVal drmTbl As String)
        Dim rltCnt As Integer, sqlStr As String
        With durRltSet
            .RewindResult()
            .NextResult()

            For rltCnt = 1 To durRltSet.Totalcnt
                If durRltSet.MedicineSerialNo <= UBound(drmR) Then
                    sqlStr = " UPDATE " + drmTbl + " SET "
                    ' durRlt2 is indexed by the result's Index and drmR by its MedicineSerialNo,
                    ' the same pairing durRltInsertNew uses.
                    sqlStr = sqlStr & vbCrLf & " drm_preasoncd = '" & SqlText(durRlt2(durRltSet.Index).reasonCD) & "', "
                    sqlStr = sqlStr & vbCrLf & " drm_preason = '" & SqlText(durRlt2(durRltSet.Index).Reason) & "' "
                    sqlStr = sqlStr & vbCrLf & " WHERE drm_dlauto = " & drmR(durRltSet.MedicineSerialNo).dlAuto & " "
                    sqlStr = sqlStr & vbCrLf & " AND drm_auto = " & drmR(durRltSet.MedicineSerialNo).Auto & " "
                    sqlStr = sqlStr & vbCrLf & " AND drm_chart = '" & SqlText(drmR(durRltSet.MedicineSerialNo).Chart) & "' "
                    sqlStr = sqlStr & vbCrLf & " AND drm_ymd = '" & SqlText(drmR(durRltSet.MedicineSerialNo).Ymd) & "' "
                    sqlStr = sqlStr & vbCrLf & " AND drm_ordernumber = '" & SqlText(drmR(durRltSet.MedicineSerialNo).orderNumber) & "' "
                    sqlStr = sqlStr & vbCrLf & " AND drm_yscode = '" & SqlText(drmR(durRltSet.MedicineSerialNo).ysCode) & "' "
                    My_EXECUTE(myCon, sqlStr, "")
                End If

                .NextResult()
            Next
        End With
    End Sub

    ''' <summary>
    ''' Looks in drmTbl for an earlier pharmacy reason with the same chart, order number, drug, type
    ''' and level, on dates strictly before Ymd; unlike sameReasonSeek, the same day never matches.
    ''' It returns False with empty outputs when nothing is found. It also returns False when the
    ''' row found is not level A and its preason is blank.
    ''' </summary>
    Public Function samePhamacyReasonSeek(ByVal drmTbl As String, ByVal Chart As String _
                                          , ByVal Ymd As String, ByVal ysCode As String, ByVal orderNumber As String _
                                          , ByVal drlType As String, ByVal drlLevel As String _
                                          , ByRef reasonCD As String, ByRef Reason As String) As Boolean
        Dim rsDur As DataTable
        Dim sqlStr As String

        sqlStr = " SELECT * FROM " & drmTbl & " "
        sqlStr = sqlStr & vbCrLf & " WHERE drm_chart = '" & Chart & "' "
        sqlStr = sqlStr & vbCrLf & " AND drm_ymd < '" & Ymd & "' "
        sqlStr = sqlStr & vbCrLf & " AND drm_ordernumber = '" & orderNumber & "' "
        sqlStr = sqlStr & vbCrLf & " AND drm_yscode = '" & ysCode & "' "
        sqlStr = sqlStr & vbCrLf & " AND drm_type = '" & drlType & "' "
        sqlStr = sqlStr & vbCrLf & " AND drm_level = '" & drlLevel & "' "
        sqlStr = sqlStr & vbCrLf & " AND drm_dc <> '1' "
        rsDur = My_SELECT(myCon, sqlStr, "")

        If rsDur.Rows.Count = 0 Then
            reasonCD = ""
            Reason = ""
            samePhamacyReasonSeek = False
        Else
            reasonCD = Trim(rsDur.Rows(0).Item("drm_preasoncd") & "")
            Reason = Trim(rsDur.Rows(0).Item("drm_preason") & "")
            If UCase(Trim(rsDur.Rows(0).Item("drm_level") & "")) <> "A" And Trim(Reason) = "" Then
                samePhamacyReasonSeek = False
            Else
                samePhamacyReasonSeek = True
            End If
        End If

        rsDur = Nothing
    End Function

    ''' <summary>
    ''' Selects all text of a control through late binding, so objControl must expose
    ''' SelectionStart, SelectionLength and Text or a run-time error follows. The length is set
    ''' twice, and the value from HLen is the one that remains.
    ''' </summary>
    Public Sub controlSelStart(ByVal objControl As Object)
        With objControl
            .selectionStart = 0
            .SelectionLength = .text.length
            .SelectionStart = 0
            .SelectionLength = HLen(.Text)
        End With
    End Sub

    ''' <summary>
    ''' Marks the header as pharmacy-checked by setting dl_pmchk to '2' and storing the pharmacist
    ''' fields bound from odlR and USERNAME. A cancelled header is left unchanged. durListSave later
    ''' lowers '2' to '1' when the prescription changes.
    ''' </summary>
    Public Sub durListPhamacyUpdate(ByVal odlR As durListRecord)
        Dim sqlStr As String

        sqlStr = " UPDATE durlist SET "
        sqlStr = sqlStr & vbCrLf & " dl_pmchk = '2', "
        sqlStr = sqlStr & vbCrLf & " dl_pmno = @pmNO, "
        sqlStr = sqlStr & vbCrLf & " dl_pmname = @pmName, "
        sqlStr = sqlStr & vbCrLf & " dl_pmmeonheo = @pmMeonheo, "
        sqlStr = sqlStr & vbCrLf & " dl_pmymd = @Pmymd, "
        sqlStr = sqlStr & vbCrLf & " dl_pmtime = @pmTime, "
        sqlStr = sqlStr & vbCrLf & " dl_pmuser = @USERNAME, "
        sqlStr = sqlStr & vbCrLf & " dl_pmdate = DATE_FORMAT(now(),'%Y%m%d%H%i%s') "
        sqlStr = sqlStr & vbCrLf & " WHERE dl_auto = " & odlR.Auto & " "
        sqlStr = sqlStr & vbCrLf & " AND dl_dc <> '1' "
        My_EXECUTE(myCon, sqlStr, "", odlR, New With {USERNAME})
    End Sub

    ''' <summary>
    ''' Returns the trimmed su_value for a section and number in the setup table, or an empty string
    ''' when there is no such row.
    ''' </summary>
    Public Function serverSetupRead(ByVal suKwamok As String, ByVal suNo As String) As String
        Dim sqlStr As String
        Dim rs As DataTable

        sqlStr = " SELECT su_value FROM setup"
        sqlStr = sqlStr & vbCrLf & " WHERE su_kwamok = '" & suKwamok & "' "
        sqlStr = sqlStr & vbCrLf & " AND su_no = '" & suNo & "' "
        rs = My_SELECT(myCon, sqlStr, "")

        If rs.Rows.Count = 0 Then
            serverSetupRead = ""
        Else
            serverSetupRead = Trim(rs.Rows(0).Item("su_value") & "")
        End If

        rs = Nothing
    End Function

    ''' <summary>
    ''' Builds the caller-side reason fields from the current result. Types 0 and 1 take the
    ''' result's Reason with code JT011, and type 6 gives "Y/&lt;MedcCDA&gt;/&lt;Reason&gt;" with
    ''' MT024. Type 5 keeps the result's reason code and puts its first character in front, so code
    ''' "AB" with reason r gives "A/r", with JT010. Any other type empties pelnodexCode but leaves
    ''' creasonCD and cReason as they were passed in.
    ''' </summary>
    Public Sub cReasonSeek(ByVal durRltSet As HiraDur.IHIRAResultSet, ByRef creasonCD As String _
                           , ByRef cReason As String, ByRef pelnodexCode As String)
        pelnodexCode = ""
        Select Case Trim(durRltSet.Type)
            Case "0", "1"
                creasonCD = ""
                cReason = durRltSet.Reason
                pelnodexCode = "JT011"

            Case "6"
                creasonCD = ""
                cReason = "Y/" & durRltSet.MedcCDA & "/" & durRltSet.Reason
                pelnodexCode = "MT024"

            Case "5"
                creasonCD = durRltSet.reasonCd
                cReason = Left(creasonCD, 1) & "/" & durRltSet.Reason
                pelnodexCode = "JT010"
        End Select
    End Sub

    ''' <summary>
    ''' Saves the header and then the drug rows. durMediSave keys its delete and insert on the
    ''' odlR.Auto that durListSave may have just filled, and both parameters are ByRef, so the new
    ''' id reaches the caller. Sended sets Send to '1' before the save.
    ''' </summary>
    Public Sub durTableInsert(ByRef odlR As durListRecord, ByRef dJy() As clsCalculateStructure.jyRecord, ByRef drmTbl As String, ByRef durChanged As Boolean, Optional ByVal Sended As Boolean = False)
        If Sended Then
            odlR.Send = "1"
        End If

        durListSave(odlR, durChanged)

        durMediSave(odlR, dJy, drmTbl)
    End Sub

    Public Sub durTableUpdate(ByVal odlR As durListRecord, Optional ByVal Sended As Boolean = False)
        Dim sqlStr As String

        If Sended Then
            odlR.Send = "1"
        End If

        sqlStr = " UPDATE durlist SET "
        sqlStr = sqlStr & " dl_etc6 = @Etc6, "
        sqlStr = sqlStr & " dl_send = @Send, "
        sqlStr = sqlStr & " dl_orgprscpresdt = @orgPrscPresDt, "
        sqlStr = sqlStr & " dl_orgmprscgrantno = @orgMprscGrantNo, "
        sqlStr = sqlStr & " dl_orgmrgno = @orgMrgNo, "
        sqlStr = sqlStr & " dl_inout = @inOut, "
        sqlStr = sqlStr & " dl_tewonday = @tewonDay, "
        sqlStr = sqlStr & " dl_etc5 = '0', "
        sqlStr = sqlStr & " dl_jrauto = " & odlR.jrAuto & ", "
        sqlStr = sqlStr & " dl_jinchal = @Jinchal, "
        sqlStr = sqlStr & " dl_suname = @Suname, "
        sqlStr = sqlStr & " dl_tel = @Tel, "
        sqlStr = sqlStr & " dl_pregnant = @Pregnant, "
        sqlStr = sqlStr & " dl_docname = @docName, "
        sqlStr = sqlStr & " dl_doctype = @docType, "
        sqlStr = sqlStr & " dl_meonheo = @Meonheo, "
        sqlStr = sqlStr & " dl_vcode = @VCode, "
        sqlStr = sqlStr & " dl_kwamok = @Kwamok, "
        sqlStr = sqlStr & " dl_skcode = @skCode, "
        sqlStr = sqlStr & " dl_type = @Type, "
        sqlStr = sqlStr & " dl_jojechamgo = @jojeChamgo, "
        sqlStr = sqlStr & " dl_ilsu = " & odlR.Ilsu & ", "
        sqlStr = sqlStr & " dl_prscyn = @prscYn, "
        sqlStr = sqlStr & " dl_medcount = " & odlR.medCount & ", "
        sqlStr = sqlStr & " dl_etc1 = @Etc1, "
        sqlStr = sqlStr & " dl_etc2 = @Etc2, "
        sqlStr = sqlStr & " dl_etc3 = @Gongsang, "
        sqlStr = sqlStr & " dl_update = DATE_FORMAT(now(),'%Y%m%d%H%i%s'), "
        sqlStr = sqlStr & " dl_upuser = @USERNAME "
        sqlStr = sqlStr & " WHERE dl_auto = " & odlR.Auto & " "

        My_EXECUTE(myCon, sqlStr, WSREC.DBDir, odlR, New With {USERNAME})
    End Sub

    ''' <summary>
    ''' Same walk as durRltInsert, but the drug code, order number, Bigup and inOut come from the
    ''' stored drug rows in drmR indexed by MedicineSerialNo, and no prescription lines are marked.
    ''' </summary>
    Public Sub durRltInsertNew(ByVal odlR As durListRecord, ByVal durRltSet As HiraDur.IHIRAResultSet, ByVal durRlt2() As durResultSet2 _
                               , ByVal drmR() As durMediRecord, ByVal drmTbl As String)
        Dim rltCnt As Long
        With durRltSet
            .RewindResult()
            .NextResult()

            For rltCnt = 1 To durRltSet.Totalcnt
                If durRltSet.MedicineSerialNo <= UBound(drmR) Then
                    durReasonListSave(rltCnt, odlR, durRlt2(durRltSet.Index), drmR(durRltSet.MedicineSerialNo).ysCode _
                                      , drmR(durRltSet.MedicineSerialNo).orderNumber, drmR(durRltSet.MedicineSerialNo).Bigup _
                                      , drmR(durRltSet.MedicineSerialNo).inOut, drmTbl)

                End If

                .NextResult()
            Next
        End With
    End Sub
End Module
