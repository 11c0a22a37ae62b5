' The tests' own setup: a new cs2002 from db/schema.sql with the rows below, an empty DUR stand-in
' store and no open forms for every test, then the start's Startup(); modal dialogs answered from a timer.

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public MustInherit Class TestBase
    Implements IDisposable

    Protected Shared ReadOnly Bin As String = AppDomain.CurrentDomain.BaseDirectory
    Protected Shared ReadOnly Ymd As String = Format(Today, "yyyyMMdd")
    Private Shared ReadOnly Schema As String = FindSchema()
    ''' <summary>The DUR stand-in's file under ApplicationData, here a folder of this run.</summary>
    Protected Shared ReadOnly StoreFile As String = MakeStore()

    ''' <summary>Texts of the message boxes shown, answered with Answer.</summary>
    Protected ReadOnly Shown As New List(Of String)
    Protected Answer As DialogResult = DialogResult.Yes
    Private ReadOnly dialogs As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly handled As New HashSet(Of Form)
    Private ReadOnly timer As New Windows.Forms.Timer With {.Interval = 50}
    Private ReadOnly watchdog As Threading.Timer

    Protected Sub New()
        CultureInfo.DefaultThreadCurrentCulture = New CultureInfo("ko-KR")
        Thread.CurrentThread.CurrentCulture = CultureInfo.DefaultThreadCurrentCulture
        Thread.CurrentThread.CurrentUICulture = CultureInfo.DefaultThreadCurrentCulture
        watchdog = New Threading.Timer(Sub()
                                           Console.Error.WriteLine("test hung: " & Me.GetType().Name & "; forms: " & String.Join(", ", Application.OpenForms.Cast(Of Form)().Select(Function(f) f.GetType().Name & If(f.Modal, "(modal)", ""))) & "; shown: " & String.Join(" | ", Shown))
                                           Environment.Exit(3)
                                       End Sub, Nothing, 120000, Timeout.Infinite)
        Environment.CurrentDirectory = Bin ' the master update changes to the DUR folder
        If File.Exists(StoreFile) Then File.Delete(StoreFile)
        myCon?.Close()
        Using con As New MySqlConnection(Global.jalteTix.My.MySettings.Default.DBConnection & ";AllowUserVariables=true")
            con.Open()
            Using cmd As New MySqlCommand("DROP DATABASE IF EXISTS cs2002; " & File.ReadAllText(Schema) & Seed(), con)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        modMain.Startup()
        APPPATH = Bin ' Startup takes the running exe's folder, here the test host's; this one holds pelnodexSeek.dll and the rest
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
            f.Close()
        Next
        timer.Dispose()
        watchdog.Dispose()
    End Sub

    Private Shared Function FindSchema() As String
        Dim d = New DirectoryInfo(Bin)
        Do Until File.Exists(Path.Combine(d.FullName, "db", "schema.sql"))
            d = d.Parent
        Loop
        Return Path.Combine(d.FullName, "db", "schema.sql")
    End Function

    Private Shared Function MakeStore() As String
        Dim home = Path.Combine(Path.GetTempPath(), "jaltetix-tests-" & Process.GetCurrentProcess().Id)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", home)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", home)
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() If Directory.Exists(home) Then Directory.Delete(home, True)
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "HiraDur", "HiraDurStore.txt")
    End Function

    ''' <summary>Resident number of a child born that many years ago (7th digit 3: born 2000-2099).</summary>
    Protected Shared Function ChildJumin(years As Integer) As String
        Return Format(Today.AddYears(-years), "yyMMdd") & "3123456"
    End Function

    ''' <summary>The hospital's rows: business unit 01, patients, a doctor, a pharmacist, the pharmacy flag.</summary>
    Private Shared Function Seed() As String
        Return "INSERT INTO setup VALUES ('01','001','12345678'),('01','002','한결의원'),('01','003','0212345678'),('01','004','0212345679'),('01','010','L');
INSERT INTO wj (wj_chart, wj_suname, wj_jumin, wj_birthday, wj_sex, wj_etc3, wj_etc6) VALUES
 ('00000001','김성인','8505051234567','19850505','M','',''),
 ('00000002','박소아','" & ChildJumin(5) & "','" & Format(Today.AddYears(-5), "yyyyMMdd") & "','M','',''),
 ('00000003','이감염','8001011234567','19800101','F','',''),
 ('00000004','최아기','','" & Format(Today.AddDays(-3), "yyyyMMdd") & "','F','900101-2234567','최엄마');
INSERT INTO doctor VALUES ('01','20000101','','김의사','01','01','12345');
INSERT INTO employee VALUES ('01','01','20000101','99991231','이약사','54321','','0');
INSERT INTO foodstaff VALUES ('01','K','20000101','1');"
    End Function

    ''' <summary>The vendor's approval number for version 2017, for a test that must pass licenseSeek.</summary>
    Protected Shared Sub Licence()
        Exec("INSERT INTO programlicense VALUES ('0','L','B','2017','TEST')")
    End Sub

    Protected Shared Sub Exec(sql As String)
        My_EXECUTE(myCon, sql, "")
    End Sub

    Protected Shared Function Rows(sql As String) As DataRowCollection
        Return My_SELECT(myCon, sql, "").Rows
    End Function

    Protected Shared Function Value(sql As String) As String
        Dim r = Rows(sql)
        Return If(r.Count = 0, Nothing, r(0)(0) & "")
    End Function

    ''' <summary>Runs the start with these arguments as the program is started; returns what it prints.</summary>
    Protected Shared Function Run(ParamArray args() As String) As String
        Dim out As New StringWriter, old = Console.Out
        myCon?.Close()
        Console.SetOut(out)
        Try
            modMain.Main(args)
        Finally
            Console.SetOut(old)
            Environment.ExitCode = 0
            APPPATH = Bin
        End Try
        Return out.ToString().Trim()
    End Function

    ''' <summary>Answers a dialog of that type name, when it shows, with act (run on its message loop).</summary>
    Protected Sub OnDialog(name As String, act As Action(Of Form))
        dialogs(name) = act
    End Sub

    Protected Sub OnDialog(Of T As Form)(act As Action(Of T))
        dialogs(GetType(T).Name) = Sub(f) act(DirectCast(f, T))
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Not f.Visible OrElse Not f.IsHandleCreated OrElse handled.Contains(f) Then Continue For
            handled.Add(f)
            Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                Shown.Add(CStr(text.GetValue(f)))
                f.DialogResult = Answer
            ElseIf dialogs.ContainsKey(f.GetType().Name) Then
                Dim act = dialogs(f.GetType().Name)
                f.BeginInvoke(New MethodInvoker(Sub()
                                                    Try
                                                        act(f)
                                                    Catch ex As Exception
                                                        Shown.Add("error in " & f.GetType().Name & ": " & ex.ToString())
                                                        f.Close()
                                                    End Try
                                                End Sub))
            Else
                Shown.Add("unexpected dialog " & f.GetType().Name)
                f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
            End If
        Next
    End Sub

    ''' <summary>The open form of that type (a screen the start showed).</summary>
    Protected Shared Function Open(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    ''' <summary>A mouse click on a grid cell, as the grid inside the spread receives it (a right button presses first).</summary>
    Protected Shared Sub Click(spread As Control, row As Integer, col As Integer, Optional button As MouseButtons = MouseButtons.Left)
        Application.DoEvents()
        Dim grid = spread.Controls.OfType(Of DataGridView)().Single()
        Dim rc = grid.GetCellDisplayRectangle(col, row, False)
        If button = MouseButtons.Right Then Raise(grid, "OnMouseDown", New MouseEventArgs(button, 1, rc.X + 5, rc.Y + 5, 0))
        Raise(grid, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(col, row, 5, 5, New MouseEventArgs(button, 1, 5, 5, 0)))
    End Sub

    ''' <summary>Raises a control's event through its protected On... method, as input would.</summary>
    Protected Shared Sub Raise(ctl As Control, method As String, e As EventArgs)
        ctl.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(ctl, {e})
    End Sub

    Protected Shared Sub Enter(box As Control)
        Raise(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>Controls of the form (at any depth) of that type, in order.</summary>
    Protected Shared Function All(Of T As Control)(parent As Control) As List(Of T)
        Dim list As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then list.Add(DirectCast(c, T))
            list.AddRange(All(Of T)(c))
        Next
        Return list
    End Function

    Protected Shared Function Button(parent As Control, text As String) As Button
        Return All(Of Button)(parent).First(Function(b) b.Text = text)
    End Function

    ''' <summary>The texts of one sheet row, columns 0 to last.</summary>
    Protected Shared Function Cells(sheet As FarPoint.Win.Spread.SheetView, row As Integer) As String()
        Return Enumerable.Range(0, sheet.ColumnCount).Select(Function(c) sheet.Cells(row, c).Text).ToArray()
    End Function

    ''' <summary>Lines of the DUR stand-in's store starting with that kind (RX, MD, RS, EX, BI).</summary>
    Protected Shared Function Store(kind As String) As String()
        If Not File.Exists(StoreFile) Then Return {}
        Return File.ReadAllLines(StoreFile).Where(Function(l) l.StartsWith(kind & vbTab)).ToArray()
    End Function
End Class
