' Stand-in for the licence activation web service client (a web reference of part 003). The
' licence server cannot be reached here, so this client always refuses: it gives no activation
' code and answers every activation with status 3, "licence not valid".
Namespace ServizioAttivazioniImportBilanci
    Public Class ServizioAttivazioniImportBilanci
        Public Function CodiceAttivazione(ByVal CodiceMacchina As String, ByVal Licenza As String) As String
            Return ""
        End Function

        Public Function AttivaLicenza(ByVal CodiceMacchina As String, ByVal CodiceAttivazione As String, ByVal Licenza As String, ByVal Data As Date, ByVal Attiva As Boolean) As Integer
            Return 3
        End Function
    End Class
End Namespace
