' Stand-in for the DUR server's records (part of the HiraDur stand-in): held prescriptions, excluded medicines and birth reports, in a tab-separated file under ApplicationData.

Namespace HiraDur

    Friend Class Store
        Friend Held As New List(Of Prescription)
        Friend Ex As New List(Of String())      ' admin code, medicine code
        Friend Births As New List(Of String())  ' the 9 reported fields and the time of the report

        Private Shared ReadOnly FilePath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "HiraDur", "HiraDurStore.txt")
        Private Shared ReadOnly Fields As Reflection.PropertyInfo() = GetType(IHIRAPrescription).GetProperties()
        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        ' Lines: RX (a held prescription, Name=Value fields), MD (its medicines), RS (its reasons), EX, BI.
        Friend Shared Function Load() As Store
            Dim st As New Store, cur As Prescription = Nothing
            If Not File.Exists(FilePath) Then Return st
            For Each line In File.ReadAllLines(FilePath, Text.Encoding.UTF8)
                Dim c = line.Split(ControlChars.Tab)
                Select Case c(0)
                    Case "RX"
                        cur = New Prescription
                        st.Held.Add(cur)
                        For Each kv In c.Skip(1)
                            Dim n = kv.Substring(0, kv.IndexOf("=")), v = kv.Substring(kv.IndexOf("=") + 1)
                            If n = "MrgNo" Then
                                cur.MrgNo = v
                            ElseIf n = "RepeatDays" Then
                                cur.RepeatDays.AddRange(v.Split({","c}, StringSplitOptions.RemoveEmptyEntries))
                            Else
                                Dim pi = Fields.First(Function(f) f.Name = n)
                                pi.SetValue(cur, Convert.ChangeType(v, pi.PropertyType, Inv))
                            End If
                        Next
                    Case "MD"
                        cur.Meds.Add(New Medi With {.Type = CInt(c(1)), .Code = c(2), .Name = c(3), .Ingr = c(4), .IngrName = c(5), .Dose = Single.Parse(c(6), Inv),
                                     .Times = CInt(c(7)), .Days = CInt(c(8)), .Insu = c(9), .IoHsp = c(10), .Usage = c(11)})
                    Case "RS" : cur.Reasons.Add(c.Skip(1).ToArray())
                    Case "EX" : st.Ex.Add(c.Skip(1).ToArray())
                    Case "BI" : st.Births.Add(c.Skip(1).ToArray())
                End Select
            Next
            Return st
        End Function

        Friend Sub Save()
            Dim w As New List(Of String)
            For Each p In Held
                w.Add(Join("RX", Fields.Select(Function(f) f.Name & "=" & Convert.ToString(f.GetValue(p), Inv)).Concat({"MrgNo=" & p.MrgNo, "RepeatDays=" & String.Join(",", p.RepeatDays)})))
                w.AddRange(p.Meds.Select(Function(m) Join("MD", {CStr(m.Type), m.Code, m.Name, m.Ingr, m.IngrName, m.Dose.ToString(Inv), CStr(m.Times), CStr(m.Days), m.Insu, m.IoHsp, m.Usage})))
                w.AddRange(p.Reasons.Select(Function(r) Join("RS", r)))
            Next
            w.AddRange(Ex.Select(Function(e) Join("EX", e)))
            w.AddRange(Births.Select(Function(b) Join("BI", b)))
            Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
            File.WriteAllLines(FilePath, w, New Text.UTF8Encoding(False))
        End Sub

        ' Holds a copy of the prescription (replacing the one under the same key), keeping its merge number and repeat days.
        Friend Sub Keep(p As Prescription, old As Prescription, mrg As String, reasons As List(Of String()))
            Dim c As New Prescription With {.MrgNo = mrg}
            For Each f In Fields
                f.SetValue(c, f.GetValue(p))
            Next
            c.Meds.AddRange(p.Meds)
            If old IsNot Nothing Then
                c.RepeatDays.AddRange(old.RepeatDays)
                Held.Remove(old)
            End If
            If reasons IsNot Nothing Then c.Reasons.AddRange(reasons)
            Held.Add(c)
        End Sub

        ' One line: the kind, then the values tab-separated (tabs and line breaks inside them blanked).
        Private Shared Function Join(kind As String, v As IEnumerable(Of String)) As String
            Return kind & ControlChars.Tab & String.Join(ControlChars.Tab, v.Select(Function(s) (s & "").Replace(ControlChars.Tab, " ").Replace(vbCr, " ").Replace(vbLf, " ")))
        End Function
    End Class

End Namespace
