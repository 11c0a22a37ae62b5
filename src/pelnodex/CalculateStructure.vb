Namespace pelnodexCalculateStructure
    ''' <summary>Reception (jr), prescription line (jy) and patient (wjt) records as the DUR calls take them.</summary>
    Public Class clsCalculateStructure
        ''' <summary>
        ''' All fields are public and the type is a structure, so assigning a jrRecord or passing it
        ''' ByVal gives an independent copy, and changes to that copy never reach the caller's
        ''' variable.
        ''' </summary>
        Public Structure jrRecord
            Public Auto As Double
            Public Saup As String
            Public Weibgu As String
            Public Chart As String
            Public Suname As String
            Public Jumin As String
            Public Ymd As String
            Public Time As String
            Public Yuhyung As String
            Public Gongsang As String
            Public Gongje As String
            Public Jinchal As String
            Public Kwamok As String
            Public skCode As String
            Public Vcode As String
            Public Jr15 As String
            Public Jr16 As String
            Public Jr17 As String
            Public Jr18 As String
            Public Jr19 As String
            Public Jr20 As String
            Public jrEtc3 As String
            Public jrEtc4 As String
            Public jrEtc5 As String
        End Structure

        Public Structure jyRecord
            Public OldJy As Integer
            Public yCode As String
            Public ysCode As String
            Public Myung As String
            Public Sungbun As String
            Public Yakgu As String
            Public hCode As String
            ''' <summary>
            ''' Htoyak is Double while Haesu, Chongto and mIlto are Integer, so a fractional amount
            ''' can be held only in Htoyak.
            ''' </summary>
            Public Htoyak As Double
            Public Haesu As Integer
            Public Chongto As Integer
            Public mIlto As Integer
            Public Jy31 As String
            Public Jy32 As String
            Public Jy33 As String
            Public orderNumber As String
            Public TewonYak As String
            Public Wecode As String
            Public Etc6 As String
            Public Etc7 As String
            Public jyEtc6 As String
            Public jyEtc9 As String
        End Structure

        Public Structure wjtRecord
            Public Tel As String
        End Structure
    End Class
End Namespace
