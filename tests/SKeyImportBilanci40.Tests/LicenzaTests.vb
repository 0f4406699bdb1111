Imports System.Numerics
Imports SKeyImportBilanci40

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class LicenzaTests
    ''' <summary>
    ''' The message that ControlloLicenza must show for a rejected number.
    ''' </summary>
    Private Const Rifiutata As String = "Chiave di attivazione licenza non valido. Contattare l'assistenza!"

    Public Sub New()
        ' Each test starts with cleared settings and a fresh data folder.
        NewMachine()
    End Sub

    ' A licence number that decodes, on this machine, to the given digits (as the code decodes it:
    ' licence - machine code - 12021971).
    Private Function LicenzaCheDecodificaIn(cifre As String) As String
        ' The machine code is read as hex (the leading "0" keeps the value positive) and turned
        ' into decimal digits.
        Dim macchina As String = BigInteger.Parse("0" & New LicenzaImportBilanci().CodiceMacchinaRilevato(), Globalization.NumberStyles.HexNumber).ToString()
        ' Keeps the last 14 digits, right-padded with zeros when there are fewer.
        macchina = Right(macchina, 14).PadRight(14, "0"c)
        ' The sum goes back to upper-case hex without leading zeros.
        Return (BigInteger.Parse(macchina) + 12021971 + BigInteger.Parse(cifre)).ToString("X").TrimStart("0"c)
    End Function

    <Fact>
    Public Sub CodiceMacchinaEsadecimaleEStabile()
        Dim codice As String = New LicenzaImportBilanci().CodiceMacchinaRilevato()
        Assert.Matches("^[0-9A-F]{8,}$", codice)
        Assert.Equal(codice, New LicenzaImportBilanci().CodiceMacchinaRilevato())
    End Sub

    <Fact>
    Public Sub LicenzaSalvataERecuperataDalRegistro()
        Dim l As New LicenzaImportBilanci With {.NLicenza = "ABC123"}
        l.SalvaLicenza()
        Assert.Equal("ABC123", GetSetting("Importbilanci", "Costanti", "NLicenza4", ""))
        Assert.Equal("ABC123", New LicenzaImportBilanci().RecuperaLicenza())
    End Sub

    <Theory>
    <InlineData("12345")>
    <InlineData("10003001012026")>
    Public Sub LicenzaMalFormataRifiutata(cifre As String)
        ' Both digit strings decode, yet are rejected, by the check and by ControlloLicenza alike.
        Dim l As New LicenzaImportBilanci With {.NLicenza = LicenzaCheDecodificaIn(cifre)}
        Assert.False(l.VerificaNumeroLicenza())
        l.ControlloLicenza()
        Assert.False(l.RestuiscimLicenza())
        Assert.Contains(Rifiutata, Messages)
    End Sub

    <Fact>
    Public Sub LicenzaVuotaRifiutata()
        Dim l As New LicenzaImportBilanci With {.NLicenza = ""}
        Assert.False(l.VerificaNumeroLicenza())
        l.ControlloLicenza()
        Assert.False(l.RestuiscimLicenza())
        ' An empty number also fails the 15-day check.
        Assert.False(l.RestuisciM15GG())
    End Sub
End Class
