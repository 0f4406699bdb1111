Imports GestioneImportBilanci

' Mastri, conti and sottoconti per studio and chart, the bulk section update, and the accounts of the external charts.
Partial Public Class TabelleBaseTests
    ''' <summary>
    ''' Two studios and one chart, concatenated into the seed of each test below.
    ''' </summary>
    Private Shared ReadOnly StudiEPiani()() As String = {New String() {"StudiJaldarel", "S1", "Primo"}, New String() {"StudiJaldarel", "S2", "Secondo"}, New String() {"PDCJaldarel", "B1", "Piano"}}

    ' The code is typed with a letter in front, which the key filter drops; stored as M, M.CC, M.CC.SSS.
    <Theory>
    <InlineData("Mastri", GetType(frmContiJaldarelM), "ContiJaldarelM", "4", "4", "")>
    <InlineData("Conti", GetType(frmContiJaldarelC), "ContiJaldarelC", "405", "4.05", "")>
    <InlineData("Sottoconti", GetType(frmContiJaldarel), "ContiJaldarel", "405123", "4.05.123", "|P")>
    Public Sub ContiPerStudioEPiano(voce As String, tipo As Type, tabella As String, codice As String, salvato As String, sezione As String)
        ' A row for studio S2 with the same chart and code, which must never show or change while
        ' S1 is chosen. For Conti this is "S2|B1|4.05|Altro studio"; for Sottoconti the "|P"
        ' section adds a fifth column.
        Dim altro = ("S2|B1|" & salvato & "|Altro studio" & sezione).Split("|"c)
        ' Each seed row starts with its table name, so the table is put in front of the S2 row.
        Dim f = ApriVoce(Avvio(StudiEPiani.Concat({New String() {tabella}.Concat(altro).ToArray()}).ToArray()), voce, tipo)
        Scegli(Campo(Of ComboBox)(f, "cmbDato", 0), "S1")
        Scegli(Campo(Of ComboBox)(f, "cmbDato", 1), "B1")
        ' The only seeded row belongs to S2, so the S1/B1 list starts empty.
        Assert.Empty(Elenco(f))
        Digita(f, 0, "x" & codice)
        ' Typing "x405" leaves "405": the leading letter is filtered out.
        Assert.Equal(codice, Campo(Of TextBox)(f, "txtDato", 0).Text)
        Digita(f, 1, "Crediti")
        If sezione <> "" Then Ctl(Of ComboBox)(f, "cmbSezione").SelectedItem = "P"
        Premi(f, "cmdComando2")
        Dim riga = "S1|B1|" & salvato & "|Crediti" & sezione
        ' The new S1 row sorts before the S2 row.
        Assert.Equal({riga, String.Join("|", altro)}, Righe(tabella))
        Assert.Equal({riga}, Elenco(f))
        ' Selects the row whose column 2 holds the stored, dotted code.
        ClicRiga(f, salvato, 2)
        ' The selected code is shown again without dots.
        Assert.Equal(codice, Campo(Of TextBox)(f, "txtDato", 0).Text)
        Digita(f, 1, "Crediti vari")
        Answer(DialogResult.Yes)
        Premi(f, "cmdComando2")
        Assert.Equal({riga.Replace("Crediti", "Crediti vari"), String.Join("|", altro)}, Righe(tabella))
        ClicRiga(f, salvato, 2)
        Answer(DialogResult.Yes)
        Premi(f, "cmdComando5")
        ' The delete removes only the S1 row. The S2 row with the same code stays.
        Assert.Equal({String.Join("|", altro)}, Righe(tabella))
        Assert.Empty(Elenco(f))
        Assert.Equal({"Confermi modifica?", "Confermi eliminazione?"}, Messages)
        SenzaErrori()
    End Sub

    ' A code that does not start with a digit (as an imported chart may hold) is in no range.
    <Fact>
    Public Sub SezioneAutomaticaPerIntervalloDiMastri()
        ' Five S1 accounts, one of them with a letter as mastro, plus one S2 account, all in chart
        ' B1 with section P.
        Dim conti = From c In {"S1|1.01.001", "S1|2.01.001", "S1|3.05.002", "S1|4.01.001", "S1|A.01.001", "S2|2.01.001"}
                    Select New String() {"ContiJaldarel", c.Split("|"c)(0), "B1", c.Split("|"c)(1), "Conto", "P"}
        Dim f = ApriVoce(Avvio(StudiEPiani.Concat(conti).ToArray()), "Sottoconti", GetType(frmContiJaldarel))
        Scegli(Campo(Of ComboBox)(f, "cmbDato", 0), "S1")
        Scegli(Campo(Of ComboBox)(f, "cmbDato", 1), "B1")
        ' Registers a handler for when the range dialog opens. It asks for mastri 2 to 3 to get
        ' section E and presses OK, and the returned thread is joined below.
        Dim utente = Poi(Function(d) TypeOf d Is frmAAS,
                         Sub(dialogo)
                             Digita(dialogo, 0, "2")
                             Digita(dialogo, 1, "3")
                             Ctl(Of ComboBox)(dialogo, "cmbSezione").SelectedItem = "E"
                             Premi(dialogo, "OKButton")
                         End Sub)
        Premi(f, "cmdComando0")
        ' Waits up to five seconds for the handler to finish.
        Assert.True(utente.Join(5000))
        ' Traced by first digit: 1 is below the range and stays P, 2 and 3.05.002 become E (both
        ' ends included), 4 stays P. "A.01.001" is in no range and stays P. The S2 row stays P
        ' because only the chosen studio is updated.
        Assert.Equal({"S1|B1|1.01.001|Conto|P", "S1|B1|2.01.001|Conto|E", "S1|B1|3.05.002|Conto|E", "S1|B1|4.01.001|Conto|P", "S1|B1|A.01.001|Conto|P", "S2|B1|2.01.001|Conto|P"}, Righe("ContiJaldarel"))
        Assert.Equal({"P", "E", "E", "P", "P"}, Elenco(f).Select(Function(r) r.Split("|"c)(4)))
        ClicRiga(f, "3.05.002", 2)
        ' Selecting the row shows the code undotted and the section just set.
        Assert.Equal({"305002", "E"}, {Campo(Of TextBox)(f, "txtDato", 0).Text, Ctl(Of ComboBox)(f, "cmbSezione").Text})
        SenzaErrori()
    End Sub

    ' A sign alone in "Da" is no number: no section changes.
    <Fact>
    Public Sub SezioneAutomaticaConDaNonNumerico()
        ' A single P account that must come out unchanged.
        Dim f = ApriVoce(Avvio(StudiEPiani.Concat({New String() {"ContiJaldarel", "S1", "B1", "1.01.001", "Conto", "P"}}).ToArray()), "Sottoconti", GetType(frmContiJaldarel))
        Scegli(Campo(Of ComboBox)(f, "cmbDato", 0), "S1")
        Scegli(Campo(Of ComboBox)(f, "cmbDato", 1), "B1")
        Dim utente = Poi(Function(d) TypeOf d Is frmAAS,
                         Sub(dialogo)
                             ' "-" alone in the Da field.
                             Digita(dialogo, 0, "-")
                             Digita(dialogo, 1, "3")
                             Ctl(Of ComboBox)(dialogo, "cmbSezione").SelectedItem = "E"
                             Premi(dialogo, "OKButton")
                             ' If OK did not close the dialog, Annulla is pressed so that the
                             ' handler thread ends and Join can return.
                             If Not dialogo.IsDisposed Then Premi(dialogo, "AnnullaButton")
                         End Sub)
        Premi(f, "cmdComando0")
        Assert.True(utente.Join(5000))
        Assert.Equal({"S1|B1|1.01.001|Conto|P"}, Righe("ContiJaldarel"))
    End Sub

    ' Annulla with a chart and no studio chosen: nothing to reload, and no error.
    <Fact>
    Public Sub SottocontiAnnullaSenzaStudio()
        ' Only the chart is chosen here, with no studio.
        Dim f = ApriVoce(Avvio(StudiEPiani.Concat({New String() {"ContiJaldarel", "S1", "B1", "1.01.001", "Conto", "P"}}).ToArray()), "Sottoconti", GetType(frmContiJaldarel))
        Scegli(Campo(Of ComboBox)(f, "cmbDato", 1), "B1")
        ' Annulla with no studio leaves the list empty and raises no error.
        Premi(f, "cmdComando3")
        Assert.Empty(Elenco(f))
        SenzaErrori()
    End Sub

    <Fact>
    Public Sub ContiEsterniEliminatiConGliAbbinamenti()
        ' C100 exists only under chart E2. The links point to E1/C100, E1/C200 and E2/C100, so a
        ' delete must match both the chart and the code.
        Dim f = ApriVoce(Avvio({"PDCEsterno", "E1", "Uno"}, {"PDCEsterno", "E2", "Due"}, {"ContiEsterno", "E2", "C100", "Altro piano"},
                               {"Abbinamenti", "S1", "B1", "1.01.001", "E1", "C100"}, {"Abbinamenti", "S1", "B1", "1.01.002", "E1", "C200"},
                               {"Abbinamenti", "S1", "B1", "1.01.003", "E2", "C100"}), "Gestione P.D.C. Esterno", GetType(frmContiEsterni))
        ' With E1 chosen, E2's C100 does not appear.
        Scegli(Campo(Of ComboBox)(f, "cmbDato", 1), "E1")
        Assert.Empty(Elenco(f))
        ' The typed "c100" is saved as "C100", as the list below shows.
        Digita(f, 0, "c100")
        Digita(f, 1, "Cassa")
        Premi(f, "cmdComando2")
        Digita(f, 0, "c200")
        Digita(f, 1, "Banca")
        Premi(f, "cmdComando2")
        Assert.Equal({"E1|C100|Cassa", "E1|C200|Banca"}, Elenco(f))
        ClicRiga(f, "C100", 1)
        Digita(f, 1, "Cassa contanti")
        Answer(DialogResult.Yes)
        Premi(f, "cmdComando2")
        ' The table is ordered by chart, then by code.
        Assert.Equal({"E1|C100|Cassa contanti", "E1|C200|Banca", "E2|C100|Altro piano"}, Righe("ContiEsterno"))
        Answer(DialogResult.Yes)
        EliminaDalMenu(f, 1, "C100")
        Assert.Equal({"E1|C200|Banca", "E2|C100|Altro piano"}, Righe("ContiEsterno"))
        ' Deleting E1/C100 removes only the link that has both that chart and that code. The
        ' E2/C100 link and the E1/C200 link remain.
        Assert.Equal({"S1|B1|1.01.002|E1|C200", "S1|B1|1.01.003|E2|C100"}, Righe("Abbinamenti"))
        Assert.Equal({"E1|C200|Banca"}, Elenco(f))
        ' Inserts ask nothing; the edit and the menu delete each ask once.
        Assert.Equal({"Confermi modifica?", "Confermi eliminazione dei conti selezionati?"}, Messages)
        SenzaErrori()
    End Sub
End Class
