' Stand-in for the interfaces of HIRA's DUR client (HiraDur COM module): only the members src/ calls.

Namespace HiraDur

    ' Medicine classification codes the callers pass to AddMedicine.
    Public Enum PrscType
        Type1 = 1
        Type3 = 3
        Type5 = 5
        Type8 = 8
    End Enum

    <ComVisible(True)>
    Public Interface IHIRAClient
        Property AdminCode As String
        ReadOnly Property LastErrorMsg As String
        ReadOnly Property SavedLocal As String
        Function Check(pres As IHIRAPrescription, results As IHIRAResultSet) As Integer
        Function CheckOnlyFirstStep(pres As IHIRAPrescription, results As IHIRAResultSet) As Integer
        Function CheckIoHspDaily(pres As IHIRAPrescription) As Integer
        Function Report(pres As IHIRAPrescription, results As IHIRAResultSet) As Integer
        Function ParticularDiseaseCheck(pres As IHIRAPrescription, results As IHIRAResultSet) As Integer
        Function MprscCancel(adminType As String, juminNo As String, prscPresDt As String, mprscIssueAdmin As String,
                             mprscGrantNo As String, reasonCD As String, reason As String, makerIssueAdmin As String) As Integer
        Function InsertExMedi(medcCD As String) As Integer
        Function SearchMediInfo(medcCD As String) As Integer
        Function SyncDB(adminCode As String) As Integer
        Function SendBirthInfo(adminCode As String, drLicNo As String, motherName As String, motherBirth As String,
                               babyBirth As String, babyBirthTime As String, babySex As String, babyKind As String, babyOrder As String) As Integer
        Function GetHelpMessage(code As Integer) As String
    End Interface

    <ComVisible(True)>
    Public Interface IHIRAPrescription
        Property AdminType As String
        Property JuminNo As String
        Property PatNm As String
        Property PatTelNo As String
        Property InsurerType As String
        Property PregWmnYN As String
        Property MprscIssueAdmin As String
        Property MprscGrantNo As String
        Property PrscAdminName As String
        Property PrscTel As String
        Property PrscFax As String
        Property PrscPresDt As String
        Property PrscPresTm As String
        Property PrscLicType As String
        Property DrLicNo As String
        Property PrscName As String
        Property MainSick As String
        Property PrscMdFee As String
        Property Dsbjt As String
        Property PrscClCode As String
        Property PrscRef As String
        Property PrscIjCtm As String
        Property PrscPeriod As Integer
        Property PrscUsage As String
        Property AppIssueAdmin As String
        Property AppIssueCode As String
        Property PrscYN As String
        Property OrgPrscPresDt As String
        Property OrgMprscGrantNo As String
        Property OrgMrgNo As String
        Property MakerIssueAdmin As String
        Property MakerAdminName As String
        Property MakerTel As String
        Property MakerDate As String
        Property MakerTime As String
        Property MakerLic As String
        Property MakerName As String
        Property MakerUsage As String
        Function AddMedicine(prscType As PrscType, medcCD As String, medcNM As String, gnlNMCD As String, gnlNM As String,
                             ddMqtyFreq As Single, ddExecFreq As Integer, mdcnExecFreq As Integer,
                             insudmType As String, ioHsp As String, usage As String) As Integer
        Sub ClearMedicine()
        Sub RewindMedicine()
    End Interface

    <ComVisible(True)>
    Public Interface IHIRAResultSet
        ReadOnly Property Totalcnt As Integer
        ReadOnly Property Resultcnt As Integer
        ReadOnly Property Checkcnt As Integer
        ReadOnly Property Reportcnt As Integer
        ReadOnly Property Medicnt As Integer
        ReadOnly Property ErrorCode As Integer
        ReadOnly Property Index As Integer
        ReadOnly Property Type As Integer
        ReadOnly Property Level As Integer
        ReadOnly Property ExamTypeCD As String
        ReadOnly Property MedicineSerialNo As Integer
        ReadOnly Property Message As String
        ReadOnly Property Notice As String
        ReadOnly Property MrgNo As String
        ReadOnly Property ReasonCD As String
        ReadOnly Property Reason As String
        ReadOnly Property MedcCDA As String
        ReadOnly Property MedcNMA As String
        ReadOnly Property GnlNMCDA As String
        ReadOnly Property GnlNMA As String
        ReadOnly Property DDMqtyFreqA As Single
        ReadOnly Property DDExecFreqA As Integer
        ReadOnly Property MdcnExecFreqA As Integer
        ReadOnly Property MedcCDB As String
        ReadOnly Property MedcNMB As String
        ReadOnly Property GnlNMCDB As String
        ReadOnly Property GnlNMB As String
        ReadOnly Property DDMqtyFreqB As Single
        ReadOnly Property DDExecFreqB As Integer
        ReadOnly Property MdcnExecFreqB As Integer
        ReadOnly Property DpPrscMake As String
        ReadOnly Property DpPrscYYMMDD As String
        ReadOnly Property DpPrscHMMSS As String
        ReadOnly Property DpPrscAdminCode As String
        ReadOnly Property DpPrscGrantNo As String
        ReadOnly Property DpPrscAdminName As String
        ReadOnly Property DpPrscTel As String
        ReadOnly Property DpPrscFax As String
        ReadOnly Property DpPrscName As String
        ReadOnly Property DpPrscLic As String
        ReadOnly Property DpMakeYYMMDD As String
        ReadOnly Property DpMakeHMMSS As String
        ReadOnly Property DpMakeAdminCode As String
        ReadOnly Property DpMakeAdminName As String
        ReadOnly Property DpMakeTel As String
        ReadOnly Property DpMakeName As String
        ReadOnly Property DpMakeLic As String
        Function AddReport(index As Integer, reasonCD As String, reason As String) As Integer
        Sub ClearReport()
        Sub ClearResult()
        Sub RewindResult()
        Function NextResult() As Boolean
    End Interface

End Namespace
