Namespace pelnodexModCommon
    ''' <summary>The clinic program's shared state, data access and small helpers.</summary>
    Public Module modCommon
        ''' <summary>
        ''' The one shared connection: GetFieldStr_FromTable, doctorMeonheoSeek, wjJuminSeek and
        ''' WjData.SaveLog all run on it, against whatever database it was last switched to.
        ''' </summary>
        Public myCon As MySqlConnection
        Public WSREC As clsVarSetup.SuRec
        ''' <summary>
        ''' Dimensioned (99), so it holds 100 entries, indexed 0 to 99; ComboSaupSet reads from
        ''' index 1 up, and employeeInsert reads the entry at Val of the unit code.
        ''' </summary>
        Public WKSREC(99) As clsVarSetup.KwaSuRec
        Public APPPATH As String = ""
        Public USERNAME As String = ""
        Public COMNAME As String = ""
        ''' <summary>Key of the encrypted resident numbers (wj_enctype not empty); the start gives it.</summary>
        Public JuminKey As String = ""
        ''' <summary>The DUR client's broker; set by the start from its settings.</summary>
        Public DurBrokerHost As String = ""
        ''' <summary>
        ''' Kept as text; HIRADURCOMIniSave writes it, like the host, into the DUR client's ini as
        ''' BRO_Port1.
        ''' </summary>
        Public DurBrokerPort As String = ""

        ''' <summary>
        ''' Opens a closed connection, then switches database only when db is non-blank and differs
        ''' from the current one ignoring case; a blank db leaves the connection on the database it
        ''' last used.
        ''' </summary>
        Private Sub UseDb(con As MySqlConnection, db As String)
            If con.State <> ConnectionState.Open Then con.Open()
            If Trim(db) <> "" AndAlso Not String.Equals(con.Database, db, StringComparison.OrdinalIgnoreCase) Then con.ChangeDatabase(db)
        End Sub

        Public Function My_SELECT(con As MySqlConnection, sql As String, db As String) As DataTable
            UseDb(con, db)
            Dim dt As New DataTable
            Using da As New MySqlDataAdapter(sql, con)
                da.Fill(dt)
            End Using
            Return dt
        End Function

        ''' <summary>Runs sql; each public field or property of values (a record, New With {...}) or each entry
        ''' of a Dictionary is the value of @its name, Nothing sent as ''.</summary>
        Public Function My_EXECUTE(con As MySqlConnection, sql As String, db As String, ParamArray values() As Object) As Integer
            UseDb(con, db)
            Using cmd As New MySqlCommand(sql, con)
                For Each v In values
                    ' An IDictionary(Of String, Object) is read entry by entry; any other object
                    ' is read by reflection, first its public fields and then its public
                    ' properties, and a property overwrites a field of the same name.
                    Dim named = TryCast(v, IDictionary(Of String, Object))
                    If named Is Nothing Then
                        named = v.GetType().GetFields().ToDictionary(Function(f) f.Name, Function(f) f.GetValue(v))
                        For Each p In v.GetType().GetProperties() : named(p.Name) = p.GetValue(v) : Next
                    End If
                    For Each n In named
                        ' A name already added is skipped, so the first value that supplies a name
                        ' wins; with no values the statement runs without parameters, as
                        ' TableCreate uses it.
                        If Not cmd.Parameters.Contains("@" & n.Key) Then cmd.Parameters.AddWithValue("@" & n.Key, If(n.Value, ""))
                    Next
                Next
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>Runs action in one transaction: committed when it ends, rolled back when it throws.</summary>
        Public Sub Transaction(con As MySqlConnection, action As Action)
            ' A blank database name only makes sure the connection is open, because a transaction
            ' can be begun only on an open connection.
            UseDb(con, "")
            ' If action throws, Commit is never reached, and disposing the uncommitted transaction
            ' rolls it back before the exception travels on.
            Using tr = con.BeginTransaction()
                action()
                tr.Commit()
            End Using
        End Sub

        ''' <summary>
        ''' Each call registers the column map for T in Dapper's process-wide settings, so later
        ''' Dapper queries of T use it too; a column with no underscore gives IndexOf -1, plus one
        ''' is 0, so the whole name is looked up, and dl_org_x looks up org_x.
        ''' </summary>
        Public Function DpQuery(Of T)(con As MySqlConnection, sql As String, param As Object, db As String) As IEnumerable(Of T)
            UseDb(con, db)
            ' Columns are prefix_name (dl_saup): the property is the name after the prefix.
            SqlMapper.SetTypeMap(GetType(T), New CustomPropertyTypeMap(GetType(T), Function(ty, col) ty.GetProperty(col.Substring(col.IndexOf("_"c) + 1), Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)))
            ' ToList reads every row before returning, so the caller gets a finished list rather
            ' than a stream still tied to the connection.
            Return con.Query(Of T)(sql, param).ToList()
        End Function

        ''' <summary>The table's column names, comma separated, in their order.</summary>
        Public Function GetFieldStr_FromTable(db As String, table As String) As String
            ' LIMIT 0 returns no rows, but the table still gets the result's columns, so columns a
            ' and b give "a, b".
            Dim dt = My_SELECT(myCon, "SELECT * FROM " & table & " LIMIT 0", db)
            Return String.Join(", ", dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        End Function

        ''' <summary>Creates a missing year table (durmedi2026) like its template (durmedi).</summary>
        Public Sub TableCreate(con As MySqlConnection, group As String, db As String, name As String)
            ' Trailing digits are stripped to find the template; a name without them equals its
            ' template and the method returns, so no table is created LIKE itself.
            Dim template = System.Text.RegularExpressions.Regex.Replace(name, "\d+$", "")
            If template = name Then Exit Sub
            ' IF NOT EXISTS makes repeat calls do nothing; LIKE copies the template's columns and
            ' indexes but no rows.
            My_EXECUTE(con, "CREATE TABLE IF NOT EXISTS " & name & " LIKE " & template, db)
        End Sub

        Public Function Msg(text As String, Optional buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional icon As Integer = 1, Optional title As String = "") As DialogResult
            Dim icons() As MessageBoxIcon = {MessageBoxIcon.None, MessageBoxIcon.Information, MessageBoxIcon.Warning, MessageBoxIcon.Error, MessageBoxIcon.Question}
            ' The icon index is clamped to 0..4 over None, Information, Warning, Error and
            ' Question, so 7 shows Question and -1 shows no icon; a blank title becomes "알림".
            Return MessageBox.Show(text, If(title = "", "알림", title), buttons, icons(Math.Max(0, Math.Min(icon, 4))))
        End Function

        Public Sub ErrLog2(text As String, Optional withTime As Boolean = True)
            Dim line = If(withTime, Now.ToString("yyyy-MM-dd HH:mm:ss") & " ", "") & text & vbCrLf
            File.AppendAllText(Path.Combine(APPPATH, "ErrLog.txt"), line)
        End Sub

        ''' <summary>True when a form of that name is open; it is brought forward.</summary>
        Public Function FormActing(formName As String) As Boolean
            ' Matches the form's Name, not its caption, and acts on the first match only.
            For Each f As Form In Application.OpenForms
                If f.Name = formName Then
                    If f.WindowState = FormWindowState.Minimized Then f.WindowState = FormWindowState.Normal
                    f.Activate()
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>Loads APPPATH\dll and makes its class (namespace = the file's name).</summary>
        Public Function DllReflection(dll As String, className As String) As Object
            Dim asm = Reflection.Assembly.LoadFrom(Path.Combine(APPPATH, dll))
            ' The type name is the file name without its extension plus the class, so
            ' pelnodexKicho.dll with clsKicho asks for pelnodexKicho.clsKicho; when no such type
            ' exists, CreateInstance returns Nothing.
            Return asm.CreateInstance(Path.GetFileNameWithoutExtension(dll) & "." & className)
        End Function

        Public Function commandExecute(program As String, args As String, wait As Boolean, show As Boolean) As Boolean
            Try
                ' Mono on Unix splits the line as a POSIX shell does; single quoted, the program gets it whole, as on Windows.
                If Environment.OSVersion.Platform = PlatformID.Unix Then args = "'" & args.Replace("'", "'\''") & "'"
                Dim psi As New ProcessStartInfo(program, args) With {.UseShellExecute = False, .CreateNoWindow = Not show}
                Using p = Process.Start(psi)
                    ' Without waiting, success means only that the process started; with waiting,
                    ' only exit code 0 counts.
                    If Not wait Then Return True
                    p.WaitForExit()
                    Return p.ExitCode = 0
                End Using
            Catch ex As Exception
                ' Any failure to start or wait is logged and returned as False, so callers never
                ' see the exception.
                ErrLog2(program & args & " : " & ex.Message, True)
                Return False
            End Try
        End Function

        Public Sub IniFile_Write(iniFile As String, section As String, key As String, value As String)
            Dim lines As New List(Of String)
            If File.Exists(iniFile) Then lines.AddRange(File.ReadAllLines(iniFile))
            ' Headers match on trimmed text, case-sensitively; a missing section is appended at
            ' the end of the file with the key under it.
            Dim sec = lines.FindIndex(Function(l) l.Trim() = "[" & section & "]")
            If sec < 0 Then
                lines.Add("[" & section & "]")
                lines.Add(key & "=" & value)
            Else
                Dim i = sec + 1
                ' Scans the section up to the next header or the end; a line's key is its trimmed
                ' text before the first =, compared case-sensitively.
                Do While i < lines.Count AndAlso Not lines(i).TrimStart().StartsWith("[")
                    If lines(i).Split("="c)(0).Trim() = key Then
                        lines(i) = key & "=" & value
                        Exit Do
                    End If
                    i += 1
                Loop
                ' After Exit Do, i points at the replaced line, which is neither past the end nor
                ' a header, so nothing is inserted; otherwise the key goes just before the next
                ' header or at the end.
                If i >= lines.Count OrElse lines(i).TrimStart().StartsWith("[") Then lines.Insert(i, key & "=" & value)
            End If
            ' WriteAllLines does not create folders, so a missing one is made first.
            Directory.CreateDirectory(Path.GetDirectoryName(iniFile))
            File.WriteAllLines(iniFile, lines)
        End Sub

        ''' <summary>Text made safe for the SQL string literal it goes into.</summary>
        Public Function GetStr(text As String, Optional mode As Integer = 0) As String
            Return MySqlHelper.EscapeString(If(text, ""))
        End Function

        ''' <summary>yyyyMMdd to yyyy-MM-dd.</summary>
        Public Function Dtrim(ymd As String) As String
            ' After trimming, a value shorter than eight characters comes back unchanged;
            ' otherwise characters 1–4, 5–6 and 7–8 are joined by hyphens, and anything after the
            ' eighth is dropped.
            ymd = Trim(ymd)
            If Len(ymd) < 8 Then Return ymd
            Return Mid(ymd, 1, 4) & "-" & Mid(ymd, 5, 2) & "-" & Mid(ymd, 7, 2)
        End Function

        ''' <summary>Length with each Hangul (non-ASCII) character counted as two.</summary>
        Public Function HLen(text As String) As Integer
            ' Every code above 127 counts as two, not only Hangul, so "가a" measures 3 and Nothing
            ' measures 0.
            Return If(text, "").Sum(Function(c) If(AscW(c) > 127, 2, 1))
        End Function

        Public Sub HanOn(ctl As Control)
            ctl.ImeMode = ImeMode.Hangul
        End Sub

        ''' <summary>Fills the combo with the business units as "01 name", the first selected.</summary>
        Public Sub ComboSaupSet(cmb As ComboBox)
            cmb.Items.Clear()
            ' Starts at index 1 and skips blank names, so an item's position in the combo need not
            ' equal its unit number; unit 3 shows as "03 " followed by its name.
            For i = 1 To UBound(WKSREC)
                If Trim(WKSREC(i).SangHo) <> "" Then cmb.Items.Add(Format(i, "00") & " " & Trim(WKSREC(i).SangHo))
            Next
            If cmb.Items.Count > 0 Then cmb.SelectedIndex = 0
        End Sub

        Public Sub ComboSet_Saup(cmb As ComboBox, first As String, withAll As Boolean, withBlank As Boolean, codeOnly As Boolean)
            ComboSaupSet(cmb)
        End Sub

        ''' <summary>Stores each control's bounds as name|x|y|width|height.</summary>
        Public Sub ControlsSize_MakeCollection(frm As Control, ByRef sizes As Specialized.StringCollection)
            ' Replaces the collection the caller passed and records nested controls too, in
            ' AllControls' depth-first order.
            sizes = New Specialized.StringCollection
            For Each c In AllControls(frm)
                sizes.Add(String.Join("|", c.Name, c.Left, c.Top, c.Width, c.Height))
            Next
        End Sub

        Public Sub ControlsSize_Load(frm As Control, sizes As Specialized.StringCollection)
            If sizes Is Nothing Then Exit Sub
            ' Unnamed controls are left out, and of several controls sharing a name only the first
            ' in depth-first order is kept.
            Dim byName = AllControls(frm).Where(Function(c) c.Name <> "").GroupBy(Function(c) c.Name).ToDictionary(Function(g) g.Key, Function(g) g.First())
            For Each s In sizes
                Dim p = s.Split("|"c)
                ' Entries that do not split into exactly five parts, or whose control no longer
                ' exists, are ignored; the numbers are expected as ControlsSize_MakeCollection
                ' writes them.
                If p.Length = 5 AndAlso byName.ContainsKey(p(0)) Then byName(p(0)).Bounds = New Rectangle(CInt(p(1)), CInt(p(2)), CInt(p(3)), CInt(p(4)))
            Next
        End Sub

        ''' <summary>
        ''' Each child is yielded before its own descendants, and all of them come before the next
        ''' sibling.
        ''' </summary>
        Private Iterator Function AllControls(parent As Control) As IEnumerable(Of Control)
            For Each c As Control In parent.Controls
                Yield c
                For Each cc In AllControls(c)
                    Yield cc
                Next
            Next
        End Function

        ''' <summary>
        ''' Holds the one bar shown at a time; BarValue and BarDispose do nothing while it is
        ''' Nothing.
        ''' </summary>
        Private bar As ProgressBar

        ''' <summary>Shows a progress bar with text over the grid.</summary>
        Public Sub BarShow(grid As Control, text As String)
            BarDispose()
            bar = New DevComponents.DotNetBar.Controls.ProgressBarX With {.Text = text, .Width = grid.Width \ 2, .Height = 24}
            ' Centred on the grid: a 400 by 300 grid at (10, 20) gets a 200-wide, 24-high bar at
            ' (110, 158); the bar is added to the grid's parent, so it shares the coordinate space
            ' of grid.Left and grid.Top.
            bar.Location = New Point(grid.Left + (grid.Width - bar.Width) \ 2, grid.Top + (grid.Height - bar.Height) \ 2)
            grid.Parent.Controls.Add(bar)
            bar.BringToFront()
            ' Lets the bar paint before the caller's long work on the UI thread begins.
            Application.DoEvents()
        End Sub

        Public Sub BarValue(value As Integer, max As Integer, text As String)
            If bar Is Nothing Then Exit Sub
            ' Maximum is at least 1 and the value is clamped into 0..Maximum, so value 12 of 10
            ' shows 10 and a max of 0 becomes 1; a blank text keeps the previous one.
            bar.Maximum = Math.Max(max, 1)
            bar.Value = Math.Max(0, Math.Min(value, bar.Maximum))
            If text <> "" Then bar.Text = text
            Application.DoEvents()
        End Sub

        Public Sub BarDispose()
            If bar Is Nothing Then Exit Sub
            bar.Parent?.Controls.Remove(bar)
            bar.Dispose()
            bar = Nothing
        End Sub

        ''' <summary>Prints the sheet; a failure is logged, not thrown.</summary>
        <Extension()>
        Public Sub SafePrint(owner As FarPoint.Win.Spread.FpSpread, spread As FarPoint.Win.Spread.FpSpread, sheetIndex As Integer)
            Try
                spread.PrintSheet(sheetIndex)
            Catch ex As Exception
                ErrLog2("SafePrint : " & ex.Message, True)
            End Try
        End Sub

        Public Function doctorMeonheoSeek(Jinchal As String, Ymd As String, ByRef Meonheo As String) As Boolean
            ' Takes the newest doctor row whose doctor_ymd is not after Ymd; the comparison is on
            ' text, so both values need the same fixed-width form, such as yyyyMMdd.
            Dim dt = My_SELECT(myCon, " SELECT doctor_meonheo FROM doctor WHERE doctor_code = '" & GetStr(Jinchal) & "' AND doctor_ymd <= '" & GetStr(Ymd) & "' ORDER BY doctor_ymd DESC ", "")
            Meonheo = If(dt.Rows.Count = 0, "", Trim(dt.Rows(0).Item("doctor_meonheo") & ""))
            Return dt.Rows.Count > 0
        End Function

        Public Function wjJuminSeek(Chart As String, db As String) As String
            ' An unknown chart gives "", and only the first matching row is decrypted.
            Dim dt = My_SELECT(myCon, " SELECT wj_jumin, wj_enctype FROM wj WHERE wj_chart = '" & GetStr(Chart) & "' ", db)
            If dt.Rows.Count = 0 Then Return ""
            Return DecryptValue(Trim(dt.Rows(0).Item("wj_jumin") & ""), Trim(dt.Rows(0).Item("wj_enctype") & ""))
        End Function

        ''' <summary>The select expression for an encrypted column; DecryptValue reads it.</summary>
        Public Function Decryptsql(column As String, aliasName As String) As String
            ' No decryption happens in SQL; the column comes back as stored, and DecryptValue
            ' turns it into text afterward.
            Return column & " AS " & aliasName
        End Function

        ''' <summary>wj_jumin as wj_enctype says: empty is plain text, otherwise AES (base64, JuminKey).</summary>
        Public Function DecryptValue(value As String, encType As String) As String
            If Trim(encType) = "" OrElse value = "" Then Return value
            Using aes = Security.Cryptography.Aes.Create()
                ' The key is the SHA-256 hash of JuminKey's UTF-8 bytes, always 32 bytes, so AES
                ' runs with a 256-bit key whatever JuminKey's length.
                aes.Key = SHA256.Create().ComputeHash(Text.Encoding.UTF8.GetBytes(JuminKey))
                aes.IV = New Byte(15) {}
                Dim data = Convert.FromBase64String(value)
                ' Bad base64 or a wrong key makes FromBase64String or the decryptor throw, and the
                ' exception reaches the caller.
                Return Text.Encoding.UTF8.GetString(aes.CreateDecryptor().TransformFinalBlock(data, 0, data.Length))
            End Using
        End Function
    End Module

    ''' <summary>Maps one record into another by member names.</summary>
    Public Class AutoMapperConfig
        Public Shared Function MapSingle(Of TSource, TDestination)(source As TSource) As TDestination
            ' A new configuration and mapper are built on every call.
            Dim config As New AutoMapper.MapperConfiguration(Sub(cfg) cfg.CreateMap(Of TSource, TDestination)())
            Return config.CreateMapper().Map(Of TDestination)(source)
        End Function
    End Class

    Public Class clsCalcModule
        ''' <summary>yyyyMMdd from a resident number (its 7th digit gives the century).</summary>
        Public Shared Function birthDaySeek(jumin As String) As String
            jumin = Replace(Trim(jumin), "-", "")
            If Len(jumin) < 7 Then Return ""
            Dim d = Mid(jumin, 7, 1)
            ' A 7th digit of 1, 2, 5 or 6 gives 19, one of 3, 4, 7 or 8 gives 20, and any other
            ' character gives 18; the first six digits follow.
            Return If("1256".Contains(d), "19", If("3478".Contains(d), "20", "18")) & Mid(jumin, 1, 6)
        End Function
    End Class
End Namespace
