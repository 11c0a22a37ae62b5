Namespace pelnodexModCommon
    Public Enum SaveLogKind
        ''' <summary>
        ''' SaveLog stores kind.ToString() in wjl_kind, so renaming this member changes the text
        ''' written to the log.
        ''' </summary>
        Modify_Injuk
    End Enum

    ''' <summary>The patient records' audit log.</summary>
    Public Class WjData
        ''' <summary>Writes one audit row for the wj rows that condition (AND ...) selects.</summary>
        Public Shared Sub SaveLog(kind As SaveLogKind, userId As String, work As String, condition As String)
            ' condition is appended as written after WHERE 1 = 1, so it must begin with AND; an
            ' empty condition selects every wj row and writes one log row per patient.
            Dim dt = My_SELECT(myCon, " SELECT wj_chart FROM wj WHERE 1 = 1 " & condition, "")
            For Each r As DataRow In dt.Rows
                ' Each row is inserted by its own command, outside any transaction, so a failure
                ' partway leaves the earlier rows written; wjl_time is the database server's clock
                ' as yyyyMMddHHmmss.
                Using cmd As New MySqlCommand("INSERT INTO wjlog (wjl_chart, wjl_kind, wjl_memo, wjl_user, wjl_time) VALUES (@chart, @kind, @work, @user, DATE_FORMAT(NOW(), '%Y%m%d%H%i%s'))", myCon)
                    cmd.Parameters.AddWithValue("@chart", r("wj_chart"))
                    cmd.Parameters.AddWithValue("@kind", kind.ToString())
                    cmd.Parameters.AddWithValue("@work", work)
                    cmd.Parameters.AddWithValue("@user", If(userId, ""))
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Sub
    End Class

    Public Class CsDUR
        ''' <summary>Writes the DUR client's ini (its broker) for that business unit, as COMIniSave does.</summary>
        Public Sub HIRADURCOMIniSave(saup As String)
            ' Each IniFile_Write call reads and rewrites the whole file at this path.
            Dim ini = IO.Path.Combine(APPPATH, "dur", "IHiraDur", "IHIRADUR.ini")
            ' This first call creates the Broker section if it is missing; the next two find it
            ' and add or replace their keys.
            IniFile_Write(ini, "Broker", "Broker", "1")
            IniFile_Write(ini, "Broker", "BRO_Host1", DurBrokerHost)
            IniFile_Write(ini, "Broker", "BRO_Port1", DurBrokerPort)
        End Sub
    End Class

    Public Class clsSelectionTextColor
        ''' <summary>RTF of text with each of parts in partColor (bold when asked); other characters escaped as \uN.</summary>
        Public Shared Function GetRTF_Text(text As String, parts() As String, Optional baseColor As Color = Nothing, Optional partColor As Color = Nothing, Optional bold As Boolean = False) As String
            Dim body As New Text.StringBuilder
            Dim i = 0
            Do While i < text.Length
                ' At each position the first non-empty entry of parts that matches wins, so with
                ' parts "ab" then "abc", the text "abcd" colours only "ab"; empty entries are
                ' skipped because a zero-length match would never advance i.
                Dim p = If(parts, New String() {}).FirstOrDefault(Function(x) x <> "" AndAlso String.CompareOrdinal(text, i, x, 0, x.Length) = 0)
                If p Is Nothing Then
                    body.Append(RtfChar(text(i)))
                    i += 1
                Else
                    ' \cf1 picks the colour table's second entry, partColor, and \b sits inside
                    ' the braces, so bold ends with the group.
                    body.Append("{\cf1" & If(bold, "\b ", " ") & String.Concat(p.Select(AddressOf RtfChar)) & "}")
                    ' Matches never overlap: scanning resumes right after the matched part.
                    i += p.Length
                End If
            Loop
            ' The table's first entry is empty, the reader's default colour, and the second is
            ' partColor; left at Nothing it is Color.Empty, whose R, G and B are 0, so parts come
            ' out black.
            Return "{\rtf1\ansi\deff0{\colortbl;\red" & partColor.R & "\green" & partColor.G & "\blue" & partColor.B & ";}" & body.ToString() & "}"
        End Function

        Private Shared Function RtfChar(c As Char) As String
            Dim code = AscW(c)
            If code > 127 Then Return "\u" & If(code > 32767, code - 65536, code) & "?"
            ' Backslash and braces are RTF control characters, so they are escaped.
            If c = "\"c OrElse c = "{"c OrElse c = "}"c Then Return "\" & c
            ' A line feed becomes a paragraph break; every other ASCII character passes through
            ' unchanged.
            Return If(c = vbLf, "\par ", c.ToString())
        End Function
    End Class
End Namespace

Namespace pelnodexModComSpread
    Public Module modComSpread
        ''' <summary>Gives every grid of the form the ordinary arrow cursor.</summary>
        Public Sub SpreadSetCursor(frm As Control)
            ' Recurses into every child, so grids inside panels or tabs are reached too.
            For Each c As Control In frm.Controls
                If TypeOf c Is FarPoint.Win.Spread.FpSpread Then c.Cursor = Cursors.Default
                SpreadSetCursor(c)
            Next
        End Sub
    End Module
End Namespace

Namespace pelnodexControls
    ''' <summary>A panel that flies out beside its TargetControl when that is clicked, and hides again.</summary>
    Public Class UserFlyOutPanel
        Inherits Panel

        Private target As Control

        Public Property TargetControl As Control
            Get
                Return target
            End Get
            Set(value As Control)
                ' The old control's handler is removed first, so after re-targeting only the new
                ' control toggles the panel.
                If target IsNot Nothing Then RemoveHandler target.Click, AddressOf TargetClick
                target = value
                If target IsNot Nothing Then AddHandler target.Click, AddressOf TargetClick
            End Set
        End Property

        Private Sub TargetClick(sender As Object, e As EventArgs)
            ' Each click flips visibility, and a shown panel is brought above its siblings.
            Visible = Not Visible
            If Visible Then BringToFront()
        End Sub
    End Class
End Namespace

Namespace pelnodexModels.Cs2002
    ''' <summary>A durlist row; each property is its column without the dl_ prefix.</summary>
    Public Class Durlist
        ''' <summary>
        ''' DpQuery maps a column such as dl_jrauto to JrAuto by dropping everything up to the first
        ''' underscore and ignoring case; a column with no matching property is left unmapped.
        ''' </summary>
        Public Property Auto As Double
        Public Property JrAuto As Double
        Public Property Saup As String
        Public Property Weibgu As String
        Public Property Chart As String
        Public Property Yuhyung As String
        Public Property Jinchal As String
        Public Property Ymd As String
        Public Property Send As String
        Public Property InOut As String
        Public Property TewonDay As String
        Public Property Gyobu As Integer
        Public Property AdminType As String
        Public Property Suname As String
        Public Property Tel As String
        Public Property Pregnant As String
        Public Property Yoyangkiho As String
        Public Property Hospital As String
        Public Property Time As String
        Public Property DocName As String
        Public Property DocType As String
        Public Property Meonheo As String
        Public Property VCode As String
        Public Property Kwamok As String
        Public Property SkCode As String
        Public Property Type As String
        Public Property JojeChamgo As String
        Public Property Ilsu As Integer
        Public Property SwCode As String
        Public Property SwLicense As String
        Public Property PrscYn As String
        Public Property MedCount As Integer
        Public Property Dc As String
        Public Property PmChk As String
        Public Property OrgPrscPresDt As String
        Public Property OrgMprscGrantNo As String
        Public Property OrgMrgNo As String
        Public Property Etc1 As String
        Public Property Etc2 As String
        Public Property Etc3 As String
        Public Property Etc4 As String
        Public Property Etc5 As String
        Public Property Computer As String
        Public Property Etc6 As String
    End Class
End Namespace
