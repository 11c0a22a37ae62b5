Namespace pelnodexVarSetup
    ''' <summary>The hospital's and its business units' setup records, and the signed-in user.</summary>
    Public Class clsVarSetup
        ''' <summary>
        ''' WSREC in modCommon holds one of these.
        ''' </summary>
        Public Structure SuRec
            Public DBDir As String
            Public EdiDir As String
            Public Setup161 As String
            Public Setup178 As String
        End Structure

        ''' <summary>
        ''' WKSREC holds one per unit; SangHo is the name ComboSaupSet lists and employeeInsert puts
        ''' in the pharmacist form's title.
        ''' </summary>
        Public Structure KwaSuRec
            Public Yoyangno As String
            Public SangHo As String
            Public TelNo As String
            Public FaxNo As String
            Public kSetup10 As String
            Public kSetup28 As String
        End Structure

        Public Structure userRecord
            Public ID As String
        End Structure
    End Class
End Namespace
