Imports RegistrazioneImportBilanci

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The licence check at start-up, driven as frmStart drives it, and its dialogs.</summary>
Public Class RegistrazioneTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from cleared settings and a
    ''' fresh data folder.
    ''' </summary>
    Private ReadOnly Cartella As String = NewMachine()

    ' Starts the check as frmStart does; returns it with the activation dialog it opened.
    Private Function Avvia(ByRef dialogo As frmAttivazioneLicenza) As clsRegistrazioneimportBilanci
        Dim controllo As New clsRegistrazioneimportBilanci
        controllo.ControlloAttivazione()
        ' Waits until the activation dialog is visible. The dialog may belong to another thread,
        ' which is why the helpers below go through OnUi.
        dialogo = OpenForm(Of frmAttivazioneLicenza)()
        Return controllo
    End Function

    Private Function Esito(controllo As clsRegistrazioneimportBilanci) As Boolean
        ' Pumps messages until the check reports it is finished, and only then reads whether a
        ' licence is present.
        WaitFor(Function() controllo.FinitoAttivazione())
        Return controllo.PresenzaLicenza()
    End Function

    Private Sub Scegli(f As Form, opzione As String)
        ' Checking the radio button on the dialog's own thread, so its events run there as a
        ' user's click would.
        OnUi(f, Sub() Ctl(Of RadioButton)(f, opzione).Checked = True)
    End Sub

    Private Sub Premi(f As Form, pulsante As String)
        OnUi(f, Sub() Ctl(Of Button)(f, pulsante).PerformClick())
    End Sub

    Private Function Testo(f As Form, nome As String) As String
        Dim t As String = Nothing
        OnUi(f, Sub() t = Ctl(Of Control)(f, nome).Text)
        Return t
    End Function

    ' The AttivazioneDB rows of the data folder's archivio.mdb; with a date, first writes that row.
    Private Function DateAttivazione(Optional nuova As Date? = Nothing) As List(Of Date)
        Dim cn As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        ' Opens archivio.mdb in the test's data folder through the Jet OLE DB provider.
        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Cartella & "\archivio.mdb;"
        cn.Open()
        ' A keyset cursor with optimistic locking, so AddNew and Update can write through the
        ' recordset.
        rs.Open("SELECT AttivazioneDB FROM AttivazioneDB", cn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If nuova.HasValue Then
            rs.AddNew()
            rs.Fields("AttivazioneDB").Value = nuova.Value
            rs.Update()
            ' Rewinds after the insert so that the loop reads every row, the new one included.
            rs.MoveFirst()
        End If
        Dim date_ As New List(Of Date)
        Do Until rs.EOF
            date_.Add(CDate(rs.Fields("AttivazioneDB").Value))
            rs.MoveNext()
        Loop
        rs.Close()
        cn.Close()
        Return date_
    End Function

    ''' <summary>
    ''' Chooses the 30-day trial option and presses Next, then returns the outcome of the check.
    ''' </summary>
    Private Function AvviaProva(ByRef dialogo As frmAttivazioneLicenza) As Boolean
        Dim controllo = Avvia(dialogo)
        Scegli(dialogo, "optTipoLicenza30")
        Premi(dialogo, "cmdNext")
        Return Esito(controllo)
    End Function

    <Fact>
    Public Sub PrimoAvvioProvaCreaLicenzaValida()
        Dim dialogo As frmAttivazioneLicenza = Nothing
        Assert.True(AvviaProva(dialogo))
        ' The trial writes a licence number to the NLicenza4 registry value.
        Assert.NotEqual("", GetSetting("Importbilanci", "Costanti", "NLicenza4", ""))
        ' Exactly one activation date is stored, and it is today.
        Assert.Equal(Today, Assert.Single(DateAttivazione()).Date)
    End Sub

    <Fact>
    Public Sub AvvioSuccessivoContinuaProvaConLaDataOriginale()
        ' Stores an activation date five days old before the first start.
        DateAttivazione(Today.AddDays(-5))
        Dim dialogo As frmAttivazioneLicenza = Nothing
        Assert.True(AvviaProva(dialogo))
        Dim licenza As String = GetSetting("Importbilanci", "Costanti", "NLicenza4", "")

        Dim controllo = Avvia(dialogo)
        ' With five days used, the option text reports ten days left, and the option is
        ' preselected.
        Assert.Equal("Continua valutazione prodotto.  Scadenza tra 10 giorni.", Testo(dialogo, "optTipoLicenza30"))
        Dim scelta As Boolean
        OnUi(dialogo, Sub() scelta = Ctl(Of RadioButton)(dialogo, "optTipoLicenza30").Checked)
        Assert.True(scelta)
        Premi(dialogo, "cmdNext")
        Assert.True(Esito(controllo))
        ' Continuing the trial keeps the same licence number and the original start date. No new
        ' date row is added.
        Assert.Equal(licenza, GetSetting("Importbilanci", "Costanti", "NLicenza4", ""))
        Assert.Equal(Today.AddDays(-5), Assert.Single(DateAttivazione()).Date)
    End Sub

    <Fact>
    Public Sub ProvaScadutaRifiutata()
        ' A forty-day-old start: the trial is refused on the first attempt.
        DateAttivazione(Today.AddDays(-40))
        Dim dialogo As frmAttivazioneLicenza = Nothing
        Assert.False(AvviaProva(dialogo))

        Dim controllo = Avvia(dialogo)
        ' On the next start the trial option reports expiry and is disabled, so only Exit remains.
        Assert.Equal("Periodo di valutazione prodotto scaduta.", Testo(dialogo, "optTipoLicenza30"))
        Dim abilitata As Boolean = True
        OnUi(dialogo, Sub() abilitata = Ctl(Of RadioButton)(dialogo, "optTipoLicenza30").Enabled)
        Assert.False(abilitata)
        Premi(dialogo, "cmdExit")
        Assert.False(Esito(controllo))
    End Sub

    <Theory>
    <InlineData("optAcquista", "cmdNext")>
    <InlineData("optTipoLicenza30", "cmdExit")>
    Public Sub AcquistaOEsciSenzaLicenza(opzione As String, pulsante As String)
        Dim dialogo As frmAttivazioneLicenza = Nothing
        Dim controllo = Avvia(dialogo)
        Scegli(dialogo, opzione)
        Premi(dialogo, pulsante)
        ' Neither path writes a licence number or an activation date.
        Assert.False(Esito(controllo))
        Assert.Equal("", GetSetting("Importbilanci", "Costanti", "NLicenza4", ""))
        Assert.Empty(DateAttivazione())
    End Sub

    <Fact>
    Public Sub AttivazioneInLineaRifiutataPassaAlTelefono()
        Dim dialogo As frmAttivazioneLicenza = Nothing
        Dim controllo = Avvia(dialogo)
        Scegli(dialogo, "optAttivazione")
        ' Choosing optAttivazione enables the licence key box.
        OnUi(dialogo, Sub()
                          Assert.True(Ctl(Of TextBox)(dialogo, "txtLicenza").Enabled)
                          Ctl(Of TextBox)(dialogo, "txtLicenza").Text = "AB12-CD34"
                      End Sub)
        Premi(dialogo, "cmdNext")
        ' The second Next runs the online activation. Its rejection shows the message checked
        ' below.
        Premi(dialogo, "cmdNext")
        Assert.Contains("Licenza non valida. Chiamare il numero 02.12.34.56.78.", Messages)

        Premi(dialogo, "cmdNext")
        ' The third Next moves to the telephone page, which shows the typed key and the detected
        ' machine code.
        Assert.Equal("AB12-CD34", Testo(dialogo, "lblGUID"))
        Assert.Equal(New SKeyImportBilanci40.LicenzaImportBilanci().CodiceMacchinaRilevato(), Testo(dialogo, "lblCM"))
        ' An empty code and a wrong code are each rejected with exactly one message; the list is
        ' cleared before each attempt.
        For Each codice As String In {"", "1234"}
            Messages.Clear()
            OnUi(dialogo, Sub() Ctl(Of TextBox)(dialogo, "txtCodiceLicenzaOperatore").Text = codice)
            Premi(dialogo, "cmdNext")
            Assert.Equal({"Licenza NON valida."}, Messages)
        Next
        Premi(dialogo, "cmdExit")
        Assert.False(Esito(controllo))
    End Sub

    Private Shared Sub ImpostaGiorniRinnovo(giorni As Short)
        ' Sets the shared field through reflection; the target is Nothing because module fields
        ' are shared.
        GetType(clsRegistrazioneimportBilanci).Assembly.GetType("RegistrazioneImportBilanci.basModulo").GetField("GiorniRinnovo").SetValue(Nothing, giorni)
    End Sub

    <Theory>
    <InlineData(10, "cmdNext", "Attenzione la licenza scadrà tra 10 giorni", True)>
    <InlineData(10, "cmdExit", "Attenzione la licenza scadrà tra 10 giorni", True)>
    <InlineData(-3, "cmdExit", "Attenzione la licenza è scaduta", False)>
    Public Sub RinnovoSecondoIGiorniRimasti(giorni As Short, pulsante As String, messaggio As String, valida As Boolean)
        ImpostaGiorniRinnovo(giorni)
        Dim rinnovo As New frmRinnovo
        rinnovo.Show()
        Assert.Equal(messaggio, Ctl(Of Label)(rinnovo, "lblMess").Text)
        ' The trial option is enabled only when the remaining days are zero or more.
        Assert.Equal(giorni >= 0, Ctl(Of RadioButton)(rinnovo, "optTipoLicenza30").Enabled)
        Ctl(Of Button)(rinnovo, pulsante).PerformClick()
        ' With ten days left a licence is still present, whichever button is pressed. At minus
        ' three days there is none.
        Assert.Equal(valida, New clsRegistrazioneimportBilanci().PresenzaLicenza())
    End Sub

    <Fact>
    Public Sub RinnovoConCodiceLicenzaPermetteDiScriverlo()
        ImpostaGiorniRinnovo(10)
        Dim rinnovo As New frmRinnovo
        rinnovo.Show()
        Ctl(Of RadioButton)(rinnovo, "optAttivazione").Checked = True
        ' Choosing optAttivazione on the renewal form also enables the key box.
        Assert.True(Ctl(Of TextBox)(rinnovo, "txtLicenza").Enabled)
        Ctl(Of Button)(rinnovo, "cmdExit").PerformClick()
    End Sub
End Class
