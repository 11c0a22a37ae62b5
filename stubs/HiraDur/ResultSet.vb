' Stand-in for HIRA's DUR result set (HiraDur.ResultSet): the results of a check, walked with a cursor, and the reasons given for them.

Namespace HiraDur

    <ComVisible(True), ProgId("HiraDur.ResultSet")>
    Public Class ResultSet
        Implements IHIRAResultSet

        Friend Items As New List(Of Rlt)
        Private pos As Integer

        Public Property Totalcnt As Integer Implements IHIRAResultSet.Totalcnt
        Public Property Resultcnt As Integer Implements IHIRAResultSet.Resultcnt
        Public Property Checkcnt As Integer Implements IHIRAResultSet.Checkcnt
        Public Property Reportcnt As Integer Implements IHIRAResultSet.Reportcnt
        Public Property Medicnt As Integer Implements IHIRAResultSet.Medicnt
        Public Property ErrorCode As Integer Implements IHIRAResultSet.ErrorCode
        Public Property Index As Integer Implements IHIRAResultSet.Index
        ' The fields of the current result (copied from Rlt by name).
        Public Property Type As Integer Implements IHIRAResultSet.Type
        Public Property Level As Integer Implements IHIRAResultSet.Level
        Public Property ExamTypeCD As String = "" Implements IHIRAResultSet.ExamTypeCD
        Public Property MedicineSerialNo As Integer Implements IHIRAResultSet.MedicineSerialNo
        Public Property Message As String = "" Implements IHIRAResultSet.Message
        Public Property Notice As String = "" Implements IHIRAResultSet.Notice
        Public Property MrgNo As String = "" Implements IHIRAResultSet.MrgNo
        Public Property ReasonCD As String = "" Implements IHIRAResultSet.ReasonCD
        Public Property Reason As String = "" Implements IHIRAResultSet.Reason
        Public Property MedcCDA As String = "" Implements IHIRAResultSet.MedcCDA
        Public Property MedcNMA As String = "" Implements IHIRAResultSet.MedcNMA
        Public Property GnlNMCDA As String = "" Implements IHIRAResultSet.GnlNMCDA
        Public Property GnlNMA As String = "" Implements IHIRAResultSet.GnlNMA
        Public Property DDMqtyFreqA As Single Implements IHIRAResultSet.DDMqtyFreqA
        Public Property DDExecFreqA As Integer Implements IHIRAResultSet.DDExecFreqA
        Public Property MdcnExecFreqA As Integer Implements IHIRAResultSet.MdcnExecFreqA
        Public Property MedcCDB As String = "" Implements IHIRAResultSet.MedcCDB
        Public Property MedcNMB As String = "" Implements IHIRAResultSet.MedcNMB
        Public Property GnlNMCDB As String = "" Implements IHIRAResultSet.GnlNMCDB
        Public Property GnlNMB As String = "" Implements IHIRAResultSet.GnlNMB
        Public Property DDMqtyFreqB As Single Implements IHIRAResultSet.DDMqtyFreqB
        Public Property DDExecFreqB As Integer Implements IHIRAResultSet.DDExecFreqB
        Public Property MdcnExecFreqB As Integer Implements IHIRAResultSet.MdcnExecFreqB
        Public Property DpPrscMake As String = "" Implements IHIRAResultSet.DpPrscMake
        Public Property DpPrscYYMMDD As String = "" Implements IHIRAResultSet.DpPrscYYMMDD
        Public Property DpPrscHMMSS As String = "" Implements IHIRAResultSet.DpPrscHMMSS
        Public Property DpPrscAdminCode As String = "" Implements IHIRAResultSet.DpPrscAdminCode
        Public Property DpPrscGrantNo As String = "" Implements IHIRAResultSet.DpPrscGrantNo
        Public Property DpPrscAdminName As String = "" Implements IHIRAResultSet.DpPrscAdminName
        Public Property DpPrscTel As String = "" Implements IHIRAResultSet.DpPrscTel
        Public Property DpPrscFax As String = "" Implements IHIRAResultSet.DpPrscFax
        Public Property DpPrscName As String = "" Implements IHIRAResultSet.DpPrscName
        Public Property DpPrscLic As String = "" Implements IHIRAResultSet.DpPrscLic
        Public Property DpMakeYYMMDD As String = "" Implements IHIRAResultSet.DpMakeYYMMDD
        Public Property DpMakeHMMSS As String = "" Implements IHIRAResultSet.DpMakeHMMSS
        Public Property DpMakeAdminCode As String = "" Implements IHIRAResultSet.DpMakeAdminCode
        Public Property DpMakeAdminName As String = "" Implements IHIRAResultSet.DpMakeAdminName
        Public Property DpMakeTel As String = "" Implements IHIRAResultSet.DpMakeTel
        Public Property DpMakeName As String = "" Implements IHIRAResultSet.DpMakeName
        Public Property DpMakeLic As String = "" Implements IHIRAResultSet.DpMakeLic

        ' Takes the results of a check; the cursor stands before the first one.
        Friend Sub Fill(list As List(Of Rlt), mediCount As Integer, code As Integer)
            Items = list
            Medicnt = mediCount
            ErrorCode = code
            Totalcnt = list.Count
            Resultcnt = list.Count
            Checkcnt = list.Where(Function(r) r.Level = AscW("B"c)).Count()
            Reportcnt = 0
            RewindResult()
        End Sub

        Public Function AddReport(index As Integer, reasonCD As String, reason As String) As Integer Implements IHIRAResultSet.AddReport
            If index < 1 OrElse index > Items.Count Then Return 11021
            Items(index - 1).ReasonCD = Trim(reasonCD)
            Items(index - 1).Reason = Trim(reason)
            Reportcnt = Items.Where(Function(r) r.Reason <> "").Count()
            Show()
            Return 0
        End Function

        Public Sub ClearReport() Implements IHIRAResultSet.ClearReport
            For Each r In Items
                r.ReasonCD = "" : r.Reason = ""
            Next
            Reportcnt = 0
            Show()
        End Sub

        Public Sub ClearResult() Implements IHIRAResultSet.ClearResult
            Fill(New List(Of Rlt), 0, 0)
        End Sub

        Public Sub RewindResult() Implements IHIRAResultSet.RewindResult
            pos = 0
            Show()
        End Sub

        Public Function NextResult() As Boolean Implements IHIRAResultSet.NextResult
            If pos <= Items.Count Then pos += 1
            Show()
            Return Index > 0
        End Function

        ' Copies the result under the cursor (or an empty one) into the properties.
        Private Sub Show()
            Dim inside As Boolean = pos >= 1 AndAlso pos <= Items.Count
            Dim r As Rlt = If(inside, Items(pos - 1), New Rlt)
            For Each f In GetType(Rlt).GetFields()
                GetType(ResultSet).GetProperty(f.Name).SetValue(Me, f.GetValue(r))
            Next
            Index = If(inside, pos, 0)
        End Sub
    End Class

    ' One DUR result: A is the medicine checked, B the one it meets.
    Friend Class Rlt
        Public Type As Integer, Level As Integer, MedicineSerialNo As Integer
        Public ExamTypeCD As String = "", Message As String = "", Notice As String = "", MrgNo As String = "", ReasonCD As String = "", Reason As String = ""
        Public MedcCDA As String = "", MedcNMA As String = "", GnlNMCDA As String = "", GnlNMA As String = ""
        Public DDMqtyFreqA As Single, DDExecFreqA As Integer, MdcnExecFreqA As Integer
        Public MedcCDB As String = "", MedcNMB As String = "", GnlNMCDB As String = "", GnlNMB As String = ""
        Public DDMqtyFreqB As Single, DDExecFreqB As Integer, MdcnExecFreqB As Integer
        Public DpPrscMake As String = "", DpPrscYYMMDD As String = "", DpPrscHMMSS As String = "", DpPrscAdminCode As String = "", DpPrscGrantNo As String = ""
        Public DpPrscAdminName As String = "", DpPrscTel As String = "", DpPrscFax As String = "", DpPrscName As String = "", DpPrscLic As String = ""
        Public DpMakeYYMMDD As String = "", DpMakeHMMSS As String = "", DpMakeAdminCode As String = "", DpMakeAdminName As String = ""
        Public DpMakeTel As String = "", DpMakeName As String = "", DpMakeLic As String = ""

        ' Fills one side from a medicine (A: the checked one, B: the other one).
        Friend Sub SetSide(a As Boolean, m As Medi)
            If a Then
                MedcCDA = m.Code : MedcNMA = m.Name : GnlNMCDA = m.Ingr : GnlNMA = m.IngrName
                DDMqtyFreqA = m.Dose : DDExecFreqA = m.Times : MdcnExecFreqA = m.Days
            Else
                MedcCDB = m.Code : MedcNMB = m.Name : GnlNMCDB = m.Ingr : GnlNMB = m.IngrName
                DDMqtyFreqB = m.Dose : DDExecFreqB = m.Times : MdcnExecFreqB = m.Days
            End If
        End Sub
    End Class

End Namespace
