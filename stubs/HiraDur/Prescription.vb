' Stand-in for HIRA's DUR prescription object (HiraDur.Prescription): what is sent to the DUR check.

Namespace HiraDur

    <ComVisible(True), ProgId("HiraDur.Prescription")>
    Public Class Prescription
        Implements IHIRAPrescription

        Public Property AdminType As String = "" Implements IHIRAPrescription.AdminType
        Public Property JuminNo As String = "" Implements IHIRAPrescription.JuminNo
        Public Property PatNm As String = "" Implements IHIRAPrescription.PatNm
        Public Property PatTelNo As String = "" Implements IHIRAPrescription.PatTelNo
        Public Property InsurerType As String = "" Implements IHIRAPrescription.InsurerType
        Public Property PregWmnYN As String = "" Implements IHIRAPrescription.PregWmnYN
        Public Property MprscIssueAdmin As String = "" Implements IHIRAPrescription.MprscIssueAdmin
        Public Property MprscGrantNo As String = "" Implements IHIRAPrescription.MprscGrantNo
        Public Property PrscAdminName As String = "" Implements IHIRAPrescription.PrscAdminName
        Public Property PrscTel As String = "" Implements IHIRAPrescription.PrscTel
        Public Property PrscFax As String = "" Implements IHIRAPrescription.PrscFax
        Public Property PrscPresDt As String = "" Implements IHIRAPrescription.PrscPresDt
        Public Property PrscPresTm As String = "" Implements IHIRAPrescription.PrscPresTm
        Public Property PrscLicType As String = "" Implements IHIRAPrescription.PrscLicType
        Public Property DrLicNo As String = "" Implements IHIRAPrescription.DrLicNo
        Public Property PrscName As String = "" Implements IHIRAPrescription.PrscName
        Public Property MainSick As String = "" Implements IHIRAPrescription.MainSick
        Public Property PrscMdFee As String = "" Implements IHIRAPrescription.PrscMdFee
        Public Property Dsbjt As String = "" Implements IHIRAPrescription.Dsbjt
        Public Property PrscClCode As String = "" Implements IHIRAPrescription.PrscClCode
        Public Property PrscRef As String = "" Implements IHIRAPrescription.PrscRef
        Public Property PrscIjCtm As String = "" Implements IHIRAPrescription.PrscIjCtm
        Public Property PrscPeriod As Integer Implements IHIRAPrescription.PrscPeriod
        Public Property PrscUsage As String = "" Implements IHIRAPrescription.PrscUsage
        Public Property AppIssueAdmin As String = "" Implements IHIRAPrescription.AppIssueAdmin
        Public Property AppIssueCode As String = "" Implements IHIRAPrescription.AppIssueCode
        Public Property PrscYN As String = "" Implements IHIRAPrescription.PrscYN
        Public Property OrgPrscPresDt As String = "" Implements IHIRAPrescription.OrgPrscPresDt
        Public Property OrgMprscGrantNo As String = "" Implements IHIRAPrescription.OrgMprscGrantNo
        Public Property OrgMrgNo As String = "" Implements IHIRAPrescription.OrgMrgNo
        Public Property MakerIssueAdmin As String = "" Implements IHIRAPrescription.MakerIssueAdmin
        Public Property MakerAdminName As String = "" Implements IHIRAPrescription.MakerAdminName
        Public Property MakerTel As String = "" Implements IHIRAPrescription.MakerTel
        Public Property MakerDate As String = "" Implements IHIRAPrescription.MakerDate
        Public Property MakerTime As String = "" Implements IHIRAPrescription.MakerTime
        Public Property MakerLic As String = "" Implements IHIRAPrescription.MakerLic
        Public Property MakerName As String = "" Implements IHIRAPrescription.MakerName
        Public Property MakerUsage As String = "" Implements IHIRAPrescription.MakerUsage

        ' What the "server" keeps with a held prescription.
        Friend Meds As New List(Of Medi)
        Friend MrgNo As String = ""
        Friend RepeatDays As New List(Of String)
        Friend Reasons As New List(Of String())

        Public Function AddMedicine(prscType As PrscType, medcCD As String, medcNM As String, gnlNMCD As String, gnlNM As String,
                                    ddMqtyFreq As Single, ddExecFreq As Integer, mdcnExecFreq As Integer,
                                    insudmType As String, ioHsp As String, usage As String) As Integer Implements IHIRAPrescription.AddMedicine
            If Trim(medcCD) = "" Then Return 16023
            If Not [Enum].IsDefined(GetType(PrscType), prscType) Then Return 16021
            If ddMqtyFreq <= 0 OrElse ddExecFreq <= 0 OrElse mdcnExecFreq <= 0 Then Return 16022
            Meds.Add(New Medi With {.Type = prscType, .Code = Trim(medcCD), .Name = Trim(medcNM), .Ingr = Trim(gnlNMCD), .IngrName = Trim(gnlNM),
                     .Dose = ddMqtyFreq, .Times = ddExecFreq, .Days = mdcnExecFreq, .Insu = Trim(insudmType), .IoHsp = Trim(ioHsp), .Usage = Trim(usage)})
            Return 0
        End Function

        Public Sub ClearMedicine() Implements IHIRAPrescription.ClearMedicine
            Meds.Clear()
        End Sub

        Public Sub RewindMedicine() Implements IHIRAPrescription.RewindMedicine
            ' Medicines are read by their place in the list, so there is no reading position to reset.
        End Sub

        Friend Function Key() As String
            Return UCase(Trim(AdminType)) & "|" & Trim(MprscIssueAdmin) & "|" & Trim(MprscGrantNo)
        End Function
    End Class

    ' One medicine of a prescription, as sent with AddMedicine.
    Friend Class Medi
        Public Type As Integer, Code As String = "", Name As String = "", Ingr As String = "", IngrName As String = ""
        Public Dose As Single, Times As Integer, Days As Integer, Insu As String = "", IoHsp As String = "", Usage As String = ""
    End Class

End Namespace
