Namespace Cylaza.Mediware.CAS.Domain
    Public Class PatientBLL
        ' The width of PT_NO in the schema.
        Private Const PatientNumberWidth As Integer = 10

        ' The number as the database stores it: a number typed without its leading zeros gets them back.
        Public Function PatientNumberConvert(ByVal ptNo As String) As String
            ptNo = ptNo.Trim()
            If ptNo <> "" AndAlso Not ptNo Like "*[!0-9]*" Then Return ptNo.PadLeft(PatientNumberWidth, "0"c)
            Return ptNo
        End Function
    End Class
End Namespace
