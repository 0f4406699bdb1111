Imports System.Reflection
Imports GestioneImportBilanci

''' <summary>
''' Master-data tables reached from the main window's Tabelle menu: studi, charts of accounts,
''' companies, accounts, causali and constants. Each test types into the real form, clicks its
''' buttons, answers its message boxes and reads the rows back from the data folder's archivio.mdb.
''' This file: the helpers, and the studi and charts-of-accounts forms.
''' </summary>
Partial Public Class TabelleBaseTests
    Private Shared ReadOnly Protetto As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ' The program started on a new machine, with the given rows put into archivio.mdb first.
    Private Function Avvio(ParamArray righe()() As String) As frmBilanci
        Dim principale = Avvia()
        For Each riga In righe
            Aggiungi(riga(0), riga.Skip(1).ToArray())
        Next
        Return principale
    End Function

    ' The control named prefix_n, _prefix_n or prefixn (the forms name their arrays all three ways).
    Private Function Campo(Of T As Control)(f As Form, prefisso As String, n As Integer) As T
        For Each nome In {prefisso & "_" & n, "_" & prefisso & "_" & n, prefisso & n}
            Dim trovati = f.Controls.Find(nome, True)
            If trovati.Length > 0 Then Return CType(trovati(0), T)
        Next
        Throw New ArgumentException(prefisso & n)
    End Function

    ' Types the text into the box as a user does after clicking into it: each key goes through the
    ' box's KeyPress (the form's handlers may change or swallow it), what is left is inserted.
    Private Sub Digita(casella As TextBox, testo As String)
        casella.Focus()
        casella.SelectAll()
        For Each c As Char In testo
            Dim tasto As New KeyPressEventArgs(c)
            GetType(Control).GetMethod("OnKeyPress", Protetto).Invoke(casella, {tasto})
            If tasto.Handled OrElse casella.TextLength - casella.SelectionLength >= casella.MaxLength Then Continue For
            casella.SelectedText = If(casella.CharacterCasing = CharacterCasing.Upper, Char.ToUpper(tasto.KeyChar), tasto.KeyChar)
        Next
    End Sub

    Private Sub Digita(f As Form, n As Integer, testo As String)
        Digita(Campo(Of TextBox)(f, "txtDato", n), testo)
    End Sub

    ' Picks the combo item whose code (the text before " - ") is the given one.
    Private Sub Scegli(combo As ComboBox, codice As String)
        combo.Focus()
        combo.SelectedIndex = combo.Items.Cast(Of Object)().ToList().FindIndex(Function(i) i.ToString() = codice OrElse i.ToString().StartsWith(codice & " - "))
    End Sub

    Private Sub Premi(f As Form, pulsante As String)
        Dim b = Ctl(Of Button)(f, pulsante)
        Assert.True(b.Enabled, pulsante & " disabilitato")
        b.PerformClick()
    End Sub

    ' The rows of the form's list, each as its columns joined by "|", in the order shown.
    Private Function Elenco(f As Form) As String()
        Return Ctl(Of ListView)(f, "lstvDatabase").Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
    End Function

    ' A click on the list row whose first column (or the given one) shows the text.
    Private Sub ClicRiga(f As Form, testo As String, Optional colonna As Integer = 0)
        Dim lista = Ctl(Of ListView)(f, "lstvDatabase")
        Assert.True(lista.Enabled, "elenco bloccato")
        Dim riga = lista.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(colonna).Text = testo)
        riga.Selected = True
        riga.Focused = True
        GetType(Control).GetMethod("OnClick", Protetto).Invoke(lista, {EventArgs.Empty})
    End Sub

    Private Sub ClicColonna(f As Form, colonna As Integer)
        Dim lista = Ctl(Of ListView)(f, "lstvDatabase")
        GetType(ListView).GetMethod("OnColumnClick", Protetto).Invoke(lista, {New ColumnClickEventArgs(colonna)})
    End Sub

    ' The list's context menu command "Elimina" on the rows whose column shows one of these texts.
    Private Sub EliminaDalMenu(f As Form, colonna As Integer, ParamArray testi() As String)
        Dim lista = Ctl(Of ListView)(f, "lstvDatabase")
        For Each riga As ListViewItem In lista.Items
            riga.Selected = testi.Contains(riga.SubItems(colonna).Text)
        Next
        lista.ContextMenuStrip.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = "Elimina").PerformClick()
    End Sub

    Private Sub SenzaErrori()
        Assert.DoesNotContain(Messages, Function(m) m.StartsWith("Errore"))
        Assert.False(IO.File.Exists(IO.Path.Combine(Cartella, "GestioneIB.txt")))
    End Sub

    ' Apri(Of tipo): chooses the menu command and returns the form it opens.
    Private Function ApriVoce(principale As Form, voce As String, tipo As Type) As Form
        Return GetType(Programma).GetMethod("Apri").MakeGenericMethod(tipo).Invoke(Nothing, {principale, voce})
    End Function

    <Theory>
    <InlineData("Studi", GetType(frmStudi), "StudiJaldarel")>
    <InlineData("Anagrafica P.D.C. B.Point", GetType(frmPDCJaldarel), "PDCJaldarel")>
    Public Sub CodiciEDescrizioni(voce As String, tipo As Type, tabella As String)
        Dim f = ApriVoce(Avvio({tabella, "ZZ", "Ultimo"}), voce, tipo)
        Assert.Equal({"ZZ|Ultimo"}, Elenco(f))
        Digita(f, 0, "b1")
        Digita(f, 1, "Beta")
        Premi(f, "cmdComando2")
        Digita(f, 0, "a1")
        Digita(f, 1, "Alfa")
        Premi(f, "cmdComando2")
        Assert.Equal({"A1|Alfa", "B1|Beta", "ZZ|Ultimo"}, Righe(tabella))
        Assert.Equal({"A1|Alfa", "B1|Beta", "ZZ|Ultimo"}, Elenco(f))
        ClicColonna(f, 1)
        ClicColonna(f, 1)
        Assert.Equal({"ZZ|Ultimo", "B1|Beta", "A1|Alfa"}, Elenco(f))
        ClicRiga(f, "B1")
        Assert.Equal("Beta", Campo(Of TextBox)(f, "txtDato", 1).Text)
        Digita(f, 1, "Beta due")
        Answer(DialogResult.No)
        Premi(f, "cmdComando2")
        Assert.Equal({"A1|Alfa", "B1|Beta", "ZZ|Ultimo"}, Righe(tabella))
        Answer(DialogResult.Yes)
        Premi(f, "cmdComando2")
        Assert.Equal({"A1|Alfa", "B1|Beta due", "ZZ|Ultimo"}, Righe(tabella))
        ClicRiga(f, "A1")
        Answer(DialogResult.Yes)
        Premi(f, "cmdComando5")
        Assert.Equal({"B1|Beta due", "ZZ|Ultimo"}, Righe(tabella))
        Assert.Equal({"B1|Beta due", "ZZ|Ultimo"}, Elenco(f).Reverse())
        Assert.Equal({"Confermi modifica?", "Confermi modifica?", "Confermi eliminazione?"}, Messages)
        SenzaErrori()
    End Sub

    <Fact>
    Public Sub PianoEsternoEliminatoConISuoiContiEAbbinamenti()
        Dim f = ApriVoce(Avvio({"PDCEsterno", "E1", "Uno"}, {"PDCEsterno", "E2", "Due"},
                               {"ContiEsterno", "E1", "C1", "Cassa"}, {"ContiEsterno", "E2", "C1", "Cassa"},
                               {"Abbinamenti", "S1", "B1", "1.01.001", "E1", "C1"}, {"Abbinamenti", "S1", "B1", "1.01.001", "E2", "C1"}),
                         "Anagrafica P.D.C. Esterno", GetType(frmPDCEsterno))
        Digita(f, 0, "e3")
        Digita(f, 1, "tre")
        Premi(f, "cmdComando2")
        ClicRiga(f, "E2")
        Digita(f, 1, "Secondo")
        Answer(DialogResult.Yes)
        Premi(f, "cmdComando2")
        Assert.Equal({"E1|Uno", "E2|SECONDO", "E3|TRE"}, Righe("PDCEsterno"))
        Answer(DialogResult.Yes)
        EliminaDalMenu(f, 0, "E1", "E3")
        Assert.Equal({"E2|SECONDO"}, Righe("PDCEsterno"))
        Assert.Equal({"E2|SECONDO"}, Elenco(f))
        Assert.Equal({"E2|C1|Cassa"}, Righe("ContiEsterno"))
        Assert.Equal({"S1|B1|1.01.001|E2|C1"}, Righe("Abbinamenti"))
        Assert.StartsWith("Confermi l'eliminazione dei PDC selezionati?", Messages.Last())
        SenzaErrori()
    End Sub

    ' Esci (4) or Annulla (3) with an entry typed and not saved: "Salvo le modifiche?" saves it on Yes.
    <Theory>
    <InlineData("Studi", GetType(frmStudi), "StudiJaldarel", "cmdComando4", DialogResult.Yes)>
    <InlineData("Anagrafica P.D.C. Esterno", GetType(frmPDCEsterno), "PDCEsterno", "cmdComando4", DialogResult.No)>
    <InlineData("Anagrafica P.D.C. B.Point", GetType(frmPDCJaldarel), "PDCJaldarel", "cmdComando3", DialogResult.Yes)>
    Public Sub ModificheInSospeso(voce As String, tipo As Type, tabella As String, pulsante As String, risposta As DialogResult)
        Dim f = ApriVoce(Avvio(), voce, tipo)
        Digita(f, 0, "N1")
        Digita(f, 1, "NUOVO")
        Answer(risposta)
        Premi(f, pulsante)
        Assert.Equal({"Salvo le modifiche?"}, Messages)
        Assert.Equal(If(risposta = DialogResult.Yes, {"N1|NUOVO"}, {}), Righe(tabella))
        Assert.Equal(pulsante = "cmdComando4", f.IsDisposed)
        If Not f.IsDisposed Then Assert.Equal("", Campo(Of TextBox)(f, "txtDato", 0).Text)
        SenzaErrori()
    End Sub

    ' Save with a required field left empty: the form's own message, nothing written. Fields as "n=text|n=text".
    <Theory>
    <InlineData("Studi", GetType(frmStudi), "StudiJaldarel", "1=Senza codice", "Campo Obbligatorio.")>
    <InlineData("Anagrafica P.D.C. Esterno", GetType(frmPDCEsterno), "PDCEsterno", "1=Senza codice", "Campo Obbligatorio.")>
    <InlineData("Aziende", GetType(frmAziende), "Aziende", "0=AZ1|1=Rossi|2=RSSMRA80A01H501U|3=01234567890", "Campo Obbligatorio.")>
    <InlineData("Conti", GetType(frmContiJaldarelC), "ContiJaldarelC", "0=40|1=Crediti", "Campo incompleto.")>
    <InlineData("Causali B.Point per export movimenti", GetType(frmCausaliJaldarel), "CausaliJaldarel", "0=D1|1=Senza tipo", "Campo Obbligatorio.")>
    <InlineData("Costanti", GetType(frmCostanti), "Costanti", "1=24|2=2024", "Campo obbigatorio.")>
    <InlineData("Costanti", GetType(frmCostanti), "Costanti", "0=105001|2=2024", "Campo obbigatorio.")>
    Public Sub CampoObbligatorioVuoto(voce As String, tipo As Type, tabella As String, campi As String, messaggio As String)
        Dim f = ApriVoce(Avvio({"StudiJaldarel", "S1", "Studio"}, {"PDCJaldarel", "B1", "Piano"}, {"PDCEsterno", "E1", "Esterno"}), voce, tipo)
        Dim prima = Righe(tabella)
        For Each c In campi.Split("|"c)
            Digita(f, CInt(c.Split("="c)(0)), c.Split("="c)(1))
        Next
        Premi(f, "cmdComando2")
        Assert.Equal({messaggio}, Messages)
        Assert.Equal(prima, Righe(tabella))
        SenzaErrori()
    End Sub
End Class
