Imports System.Data
Imports System.IO
Imports System.Reflection
Imports GestioneImportBilanci
Imports Janus.Windows.GridEX

''' <summary>
''' Account mapping: Abbinamenti (map, filter, new accounts, print), Duplica Abbinamenti and
''' Controllo Abbinamenti, on two companies whose data the tests put in archivio.mdb. One mapping
''' names an external account its chart lacks (Z999), a slip the code checks for.
''' </summary>
Public Class AbbinamentiTests
    ''' <summary>
    ''' Main form from Avvia, used as the parent for every form the tests open. xUnit builds a new
    ''' instance for each test, so each test starts from this constructor's data.
    ''' </summary>
    Private principale As frmBilanci

    ''' <summary>
    ''' The data covers two studios. AZ1 uses ST1, BP1 and ES1, and AZ2 uses ST2, BP1 and ES2.
    ''' Mastri, conti and sottoconti exist only for ST1/BP1, so AZ2 shows an empty grid.
    ''' </summary>
    Public Sub New()
        principale = Avvia()
        Aggiungi("StudiJaldarel", "ST1|Studio Uno", "ST2|Studio Due")
        Aggiungi("PDCJaldarel", "BP1|Piano B.Point")
        Aggiungi("PDCEsterno", "ES1|Piano esterno", "ES2|Piano nuovo")
        ' Aziende fields in order: studio, company code, name, fiscal code, VAT number, B.Point
        ' chart, external chart.
        Aggiungi("Aziende", "ST1|AZ1|Rossi Spa|RSSCF|01234567890|BP1|ES1", "ST2|AZ2|Bianchi Srl|BNCCF|09876543210|BP1|ES2")
        Aggiungi("ContiJaldarelM", "ST1|BP1|1|Attività", "ST1|BP1|2|Passività", "ST1|BP1|9|Conti d'ordine")
        Aggiungi("ContiJaldarelC", "ST1|BP1|1.01|Liquidità", "ST1|BP1|2.01|Debiti")
        Aggiungi("ContiJaldarel", "ST1|BP1|1.01.001|Cassa|P", "ST1|BP1|1.01.002|Banca|P", "ST1|BP1|2.01.001|Fornitori|P")
        ' ES1 has four accounts and ES2 two. With C100 mapped, the accounts of ES1 left unmapped
        ' are B200, F300 and V400, as the first test expects.
        Aggiungi("ContiEsterno", "ES1|C100|Cassa sede", "ES1|B200|Banca popolare", "ES1|F300|Fornitori", "ES1|V400|Varie",
                 "ES2|C100|Cassa", "ES2|B200|Banca")
        ' Abbinamenti fields: studio, B.Point chart, sottoconto code with its dots, external
        ' chart, external account.
        Aggiungi("Abbinamenti", "ST1|BP1|1.01.001|ES1|C100", "ST1|BP1|2.01.001|ES1|Z999")
    End Sub

    ' Adds rows to a table of archivio.mdb, each row its fields in column order joined by "|".
    Private Sub Aggiungi(tabella As String, ParamArray righe() As String)
        For Each riga In righe
            ' Fields are split on "|", so no value can contain it; an empty field gives an empty
            ' string.
            Programma.Aggiungi(tabella, riga.Split("|"c))
        Next
    End Sub

    Private Function Testi(lista As ListView) As String()
        ' Texts in display order, so the assertions check the order of the list as well as its
        ' contents.
        Return lista.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
    End Function

    ' Selects just the items with these texts, as a user's clicks would.
    Private Sub Scegli(lista As ListView, ParamArray testi() As String)
        ' Clearing first drops selections left by an earlier call. Setting Selected raises the
        ' list's selection events, which the form reacts to, as the search box test shows.
        lista.SelectedItems.Clear()
        For Each item As ListViewItem In lista.Items
            If testi.Contains(item.Text) Then item.Selected = True
        Next
    End Sub

    Private Sub Scegli(combo As ComboBox, codice As String)
        ' Items read "code - description". Matching on the code plus " - " keeps ES1 from matching
        ' a longer code that starts with it. FindIndex gives -1 when nothing matches, which leaves
        ' the combo with no selection.
        combo.SelectedIndex = combo.Items.Cast(Of Object)().ToList().FindIndex(Function(i) CStr(i).StartsWith(codice & " - "))
    End Sub

    ' Opens Abbinamenti and chooses the first company.
    Private Function Abbinamenti() As frmAbbinamentiNew
        Dim f = Apri(Of frmAbbinamentiNew)(principale, "Abbinamenti")
        ' Choosing the company loads its studio, charts, grid and lists, which the first test
        ' reads back.
        Scegli(Ctl(Of ComboBox)(f, "cmbAzienda"), "AZ1")
        Return f
    End Function

    Private Function Vista(f As Form) As DataGridView
        ' The GridEX here holds a DataGridView among its child controls, and the rows are read
        ' from it. Single fails the test if there is none or more than one.
        Return Ctl(Of GridEX)(f, "rptcLista").Controls.OfType(Of DataGridView)().Single()
    End Function

    ' What the grid shows: mastro and conto group rows, each sottoconto under them.
    Private Function Griglia(f As Form) As String()
        ' The first cell of every row, group rows included, so filtering and reloading both show
        ' up here.
        Return Vista(f).Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
    End Function

    ' A click on the grid's row of that sottoconto.
    Private Function Sottoconto(f As Form, conto As String) As Integer
        ' IndexOf gives -1 when the row is filtered out or absent.
        Dim indice = Array.IndexOf(Griglia(f), conto)
        ' Moving the grid's current row is what makes the form treat that sottoconto as the one in
        ' hand. The index is returned for the double-click.
        Ctl(Of GridEX)(f, "rptcLista").Row = indice
        Return indice
    End Function

    ' Answers the next save dialog with this file name.
    Private Sub SalvaCome(nome As String)
        ' Reads a private field of FileDialog by reflection, since the dialog's controls are not
        ' public.
        Dim campo = Function(d As Object, n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)
        ' Registered before the click that opens the dialog, so the handler is ready when the
        ' dialog appears.
        Poi(Function(d) d.GetType().Name = "DialogForm",
            Sub(d)
                ' The dialog window keeps its FileDialog in the private field "owner". The name is
                ' typed into its file-name box and confirmed with its open/save button, as a user
                ' would.
                Dim dialogo = d.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)
                CType(campo(dialogo, "fileNameComboBox"), ComboBox).Text = nome
                CType(campo(dialogo, "openSaveButton"), Button).PerformClick()
            End Sub)
    End Sub

    ' What the print preview shows: per table of the report, its rows (fields joined by "|", sorted).
    Private Function Mostrate(anteprima As Form) As Dictionary(Of String, String())
        ' The preview's viewer holds a TabControl with one tab per report table. Each tab holds a
        ' DataGridView bound to a DataTable.
        Dim schede = Ctl(Of Control)(anteprima, "CRViewer91").Controls.OfType(Of TabControl)().Single().TabPages.Cast(Of TabPage)()
        ' Ordinal sorting makes the order independent of culture and of the report's own row
        ' order. For example, "F-310" sorts before "F300" because '-' (0x2D) comes before '3'
        ' (0x33).
        Return schede.ToDictionary(Function(s) s.Text,
                                   Function(s) CType(s.Controls.OfType(Of DataGridView)().Single().DataSource, DataTable).Rows.Cast(Of DataRow)() _
                                       .Select(Function(r) String.Join("|", r.ItemArray)).OrderBy(Function(r) r, StringComparer.Ordinal).ToArray())
    End Function

    ' Adds an account through the button's frmMCS; when it is not taken, leaves the dialog with Annulla.
    Private Sub Conto(tipo As String, codice As String, descrizione As String, Optional sezione As String = "", Optional preso As Boolean = True)
        ' The Abbinamenti form already opened by the calling test.
        Dim f = OpenForm(Of frmAbbinamentiNew)()
        Poi(Function(d) TypeOf d Is frmMCS,
            Sub(d)
                ' _txtDato_0 takes the code and _txtDato_1 the description. The sezione is given
                ' only for sottoconti.
                Ctl(Of TextBox)(d, "_txtDato_0").Text = codice
                Ctl(Of TextBox)(d, "_txtDato_1").Text = descrizione
                Ctl(Of ComboBox)(d, "cmbSezione").Text = sezione
                ' Ok comes first so the form runs its checks. Annulla then closes a dialog that
                ' refused the entry or was told not to overwrite.
                Ctl(Of Button)(d, "cmdOk").PerformClick()
                If Not preso Then Ctl(Of Button)(d, "cmdAnnulla").PerformClick()
            End Sub)
        ' The button name picks the level: cmdInsert0 mastro, cmdInsert1 conto, cmdInsert2
        ' sottoconto.
        Ctl(Of Button)(f, tipo).PerformClick()
    End Sub

    Private Sub NessunErrore()
        ' Any message beginning "Errore" counts as a reported error.
        Assert.DoesNotContain(Messages, Function(m) m.StartsWith("Errore"))
        ' The tests treat the presence of GestioneIB.txt in the data folder as an error having
        ' been logged.
        Assert.False(File.Exists(Path.Combine(Cartella, "GestioneIB.txt")))
    End Sub

    <Fact>
    Public Sub AbbinaEdEliminaAbbinamentiDiUnSottoconto()
        Dim f = Abbinamenti()
        Assert.Equal({"ST1", "Studio Uno", "BP1", "Piano B.Point", "ES1", "Piano esterno"},
                     {"lblStudio0", "lblStudio1", "lblPDCJaldarel0", "lblPDCJaldarel1", "lblPDCEsterno0", "lblPDCEsterno1"}.Select(Function(n) Ctl(Of Label)(f, n).Text))
        ' Mastro 9 has no conti under it and is not shown. Every shown row carries its code with
        ' dots, then " - ", then its description.
        Assert.Equal({"1 - Attività", "1.01 - Liquidità", "1.01.001 - Cassa", "1.01.002 - Banca", "2 - Passività", "2.01 - Debiti", "2.01.001 - Fornitori"}, Griglia(f))
        Dim liberi = Ctl(Of ListView)(f, "lstvNoAbbinati"), abbinati = Ctl(Of ListView)(f, "lstvAbbinati")
        ' C100 is already mapped, so it is not listed; Z999 is not in the chart, so it never
        ' appears here.
        Assert.Equal({"B200 - Banca popolare", "F300 - Fornitori", "V400 - Varie"}, Testi(liberi))

        Sottoconto(f, "1.01.001 - Cassa")
        Assert.Equal("1.01.001 - Cassa", Ctl(Of Label)(f, "lblContoInTrattamento").Text)
        Assert.Equal({"C100 - Cassa sede"}, Testi(abbinati))
        Scegli(liberi, "B200 - Banca popolare", "F300 - Fornitori")
        ' cmdAdd1 moves the selected accounts to the mapped list, after the ones already there and
        ' in list order.
        Ctl(Of Button)(f, "cmdAdd1").PerformClick()
        Assert.Equal({"C100 - Cassa sede", "B200 - Banca popolare", "F300 - Fornitori"}, Testi(abbinati))
        Assert.Equal({"V400 - Varie"}, Testi(liberi))

        Scegli(abbinati, "F300 - Fornitori")
        ' cmdAdd0 moves them back to the end of the free list, not into sorted position.
        Ctl(Of Button)(f, "cmdAdd0").PerformClick()
        Assert.Equal({"V400 - Varie", "F300 - Fornitori"}, Testi(liberi))

        ' A double-click on a sottoconto maps the selected accounts to it.
        Dim indice = Sottoconto(f, "1.01.002 - Banca")
        Scegli(liberi, "V400 - Varie")
        ' DataGridView has no public way to raise a cell double-click, so the protected handler is
        ' invoked on column 0 of the Banca row.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Vista(f), {New DataGridViewCellEventArgs(0, indice)})
        ' The mapped list now shows Banca's own mappings, so the double-click also made Banca the
        ' current sottoconto.
        Assert.Equal({"V400 - Varie"}, Testi(abbinati))
        ' The stored rows show B200 added to and F300 removed from Cassa, V400 on Banca, and the
        ' Z999 link untouched.
        Assert.Equal({"ST1|BP1|1.01.001|ES1|B200", "ST1|BP1|1.01.001|ES1|C100", "ST1|BP1|1.01.002|ES1|V400", "ST1|BP1|2.01.001|ES1|Z999"}, Righe("Abbinamenti"))
        Assert.True(f.Enabled)
        NessunErrore()
    End Sub

    <Fact>
    Public Sub AbbinamentoAUnContoEsternoAssenteResta()
        Aggiungi("ContiEsterno", "ES1|F-310|Fornitori esteri")
        Dim f = Abbinamenti()
        Sottoconto(f, "2.01.001 - Fornitori")
        ' An external code missing from the chart is listed with ***ASSENTE*** in place of a
        ' description.
        Assert.Equal({"Z999 - ***ASSENTE***"}, Testi(Ctl(Of ListView)(f, "lstvAbbinati")))
        Scegli(Ctl(Of ListView)(f, "lstvNoAbbinati"), "F300 - Fornitori", "F-310 - Fornitori esteri")
        Ctl(Of Button)(f, "cmdAdd1").PerformClick()
        ' Adding mappings to the sottoconto keeps its link to the absent account. The hyphenated
        ' code is stored as typed.
        Assert.Equal({"ST1|BP1|1.01.001|ES1|C100", "ST1|BP1|2.01.001|ES1|F-310", "ST1|BP1|2.01.001|ES1|F300", "ST1|BP1|2.01.001|ES1|Z999"}, Righe("Abbinamenti"))
        NessunErrore()
    End Sub

    <Fact>
    Public Sub RicercaFiltraLaGrigliaSalvoBloccoFiltro()
        Dim f = Abbinamenti()
        Dim ricerca = Ctl(Of TextBox)(f, "txtFiltroContatti"), liberi = Ctl(Of ListView)(f, "lstvNoAbbinati")
        ' Lower-case "banca" finds "Banca", and the sottoconto's mastro and conto rows stay to
        ' frame it.
        ricerca.Text = "banca"
        Assert.Equal({"1 - Attività", "1.01 - Liquidità", "1.01.002 - Banca"}, Griglia(f))
        ' A match on a conto's description keeps all its sottoconti.
        ricerca.Text = "liquid"
        Assert.Equal({"1 - Attività", "1.01 - Liquidità", "1.01.001 - Cassa", "1.01.002 - Banca"}, Griglia(f))
        Scegli(liberi, "F300 - Fornitori")
        ' While chkBloccaRicerca is checked, picking a free account leaves the filter alone.
        Assert.Equal("liquid", ricerca.Text)
        Ctl(Of CheckBox)(f, "chkBloccaRicerca").Checked = False
        ' Picked again so the selection events fire with the lock off.
        Scegli(liberi, "F300 - Fornitori")
        ' The search box takes the description of the picked account and the grid filters to it.
        Assert.Equal("Fornitori", ricerca.Text)
        Assert.Equal({"2 - Passività", "2.01 - Debiti", "2.01.001 - Fornitori"}, Griglia(f))
    End Sub

    <Fact>
    Public Sub NuoviMastriContiESottocontiRicaricanoLaGriglia()
        Dim f = Abbinamenti()
        ' The conto code "10" is refused as incomplete. "102" is accepted and read as mastro 1,
        ' conto 01, becoming 1.02.
        Conto("cmdInsert1", "10", "Crediti", preso:=False)
        Assert.Equal("Campo incompleto.", Messages.Last())
        Conto("cmdInsert1", "102", "Crediti")
        ' "102001" splits as 1, 02 and 001, so it lands under 1.02 as 1.02.001.
        Conto("cmdInsert2", "102001", "Clienti", "P")
        ' The grid reloads after each insert, with the new rows in code order.
        Assert.Equal({"1 - Attività", "1.01 - Liquidità", "1.01.001 - Cassa", "1.01.002 - Banca", "1.02 - Crediti", "1.02.001 - Clienti", "2 - Passività", "2.01 - Debiti", "2.01.001 - Fornitori"}, Griglia(f))
        ' Answer sets the reply to the next message box, here refusing to overwrite mastro 1.
        Answer(DialogResult.No)
        Conto("cmdInsert0", "1", "Attivo", preso:=False)
        Assert.Equal("Mastro già esistente, sovrasrivere?", Messages.Last())
        Assert.Equal("1 - Attività", Griglia(f)(0))
        Answer(DialogResult.Yes)
        ' With Yes the existing mastro keeps its code and takes the new description.
        Conto("cmdInsert0", "1", "Attivo")
        Assert.Equal("1 - Attivo", Griglia(f)(0))
        Assert.Equal({"ST1|BP1|1|Attivo", "ST1|BP1|2|Passività", "ST1|BP1|9|Conti d'ordine"}, Righe("ContiJaldarelM"))
        Assert.Contains("ST1|BP1|1.02|Crediti", Righe("ContiJaldarelC"))
        Assert.Contains("ST1|BP1|1.02.001|Clienti|P", Righe("ContiJaldarel"))
        NessunErrore()
    End Sub

    <Fact>
    Public Sub StampaMostraGliAbbinamentiEdEsporta()
        Aggiungi("ContiEsterno", "ES1|F-310|Fornitori esteri")
        Dim f = Abbinamenti()
        ' cmdComando1 prints the mappings of the chosen company.
        Ctl(Of Button)(f, "cmdComando1").PerformClick()
        Dim anteprima = OpenForm(Of frmAnterpimaStampa)()
        Assert.Equal("Stampa abbinamenti", anteprima.Text)
        Assert.Equal("Abbinamento Piano dei Conti", f.Text)
        Dim tabelle = Mostrate(anteprima)
        Assert.Equal({"stAziende", "stContiJaldarelM", "stContiJaldarelC", "stContiJaldarelS", "stContiEsterno", "stAbbinamenti", "stContiEsternoNonAbb"}, tabelle.Keys)
        Assert.Equal({"ST1|Studio Uno|AZ1|Rossi Spa|BP1|Piano B.Point|ES1|Piano esterno"}, tabelle("stAziende"))
        Assert.Equal({"1|Attività", "2|Passività"}, tabelle("stContiJaldarelM"))
        ' The report splits the dotted codes into fields, so conto 1.01 becomes "1|01".
        Assert.Equal({"1|01|Liquidità", "2|01|Debiti"}, tabelle("stContiJaldarelC"))
        Assert.Equal({"1|01|001|Cassa|P", "2|01|001|Fornitori|P"}, tabelle("stContiJaldarelS"))
        ' Only mapped accounts found in the external chart appear here, so Z999 is missing while
        ' stAbbinamenti below still holds it.
        Assert.Equal({"C100|Cassa sede"}, tabelle("stContiEsterno"))
        Assert.Equal({"1|01|001|C100", "2|01|001|Z999"}, tabelle("stAbbinamenti"))
        Assert.Equal({"B200|Banca popolare", "F-310|Fornitori esteri", "F300|Fornitori", "V400|Varie"}, tabelle("stContiEsternoNonAbb"))

        Dim esportato = Path.Combine(Cartella, "abbinamenti.txt")
        SalvaCome(esportato)
        ' SalvaCome was queued first, so the save dialog opened by Esporta is answered with this
        ' path.
        Ctl(Of MenuStrip)(anteprima, "MenuStrip1").Items.Cast(Of ToolStripMenuItem)().SelectMany(Function(m) m.DropDownItems.Cast(Of ToolStripItem)()).Single(Function(i) i.Name = "EsportaToolStripMenuItem").PerformClick()
        Dim testo = File.ReadAllLines(esportato)
        ' The exported text joins the fields with tabs.
        Assert.Contains("ST1" & vbTab & "Studio Uno" & vbTab & "AZ1" & vbTab & "Rossi Spa" & vbTab & "BP1" & vbTab & "Piano B.Point" & vbTab & "ES1" & vbTab & "Piano esterno", testo)
        Assert.Contains("2" & vbTab & "01" & vbTab & "001" & vbTab & "Z999", testo)
        anteprima.Close()

        ' A company with nothing mapped: the staging tables hold its header alone, and nothing is shown.
        Scegli(Ctl(Of ComboBox)(f, "cmbAzienda"), "AZ2")
        Ctl(Of Button)(f, "cmdComando1").PerformClick()
        Assert.Equal("Non esistono abbinamenti da stampare.", Messages.Last())
        ' Only visible previews count, since a closed or hidden one may still be listed among open
        ' forms.
        Assert.Empty(Application.OpenForms.OfType(Of frmAnterpimaStampa)().Where(Function(a) a.Visible))
        ' The second argument reads the staging database, which was filled before the emptiness
        ' check stopped the print.
        Assert.Equal({"ST2|Studio Due|AZ2|Bianchi Srl|BP1|Piano B.Point|ES2|Piano nuovo"}, Righe("stAziende", "StArchivio.mdb"))
        Assert.Empty(Righe("stAbbinamenti", "StArchivio.mdb"))
        NessunErrore()
    End Sub

    <Fact>
    Public Sub DuplicaCopiaGliAbbinamentiSeIlPianoDiArrivoHaIConti()
        ' The extra ST2 row is the one that makes a duplication onto ST2/ES2 ask before deleting.
        Aggiungi("Abbinamenti", "ST1|BP1|1.01.002|ES1|B200", "ST1|BP1|2.01.001|ES1|F300", "ST2|BP1|1.01.009|ES2|B200")
        Aggiungi("StudiJaldarel", "S'3|Studio Tre")
        Dim f = Apri(Of frmDuplicaAbb)(principale, "Duplica Abbinamenti")
        ' Index 0 of each combo array is the source and index 1 the target.
        For Each scelta In {"_cmbStudio_0 ST1", "_cmbPDC_0 BP1", "_cmbPDCE_0 ES1", "_cmbStudio_1 ST2", "_cmbPDC_1 BP1", "_cmbPDCE_1 ES2"}
            Scegli(Ctl(Of ComboBox)(f, scelta.Split(" "c)(0)), scelta.Split(" "c)(1))
        Next
        Dim prima = Righe("Abbinamenti")
        Answer(DialogResult.No)
        Ctl(Of Button)(f, "cmdComando1").PerformClick()
        Assert.Equal("Esistono già degli abbinamenti tra il PDC esterno ES2 e il PDC B.Point BP1 per lo studio ST2, la duplicazione cancellerà questi abbinamenti. Si vuole continare cancellando gli abbinamenti esistenti?", Messages.Last())
        Assert.Equal(prima, Righe("Abbinamenti"))

        Answer(DialogResult.Yes)
        Ctl(Of Button)(f, "cmdComando1").PerformClick()
        ' The old ST2 row is gone. Of ST1's mappings only those whose external account exists in
        ' ES2 (C100, B200) are copied, re-pointed to ES2.
        Assert.Equal({"ST1|BP1|1.01.001|ES1|C100", "ST1|BP1|1.01.002|ES1|B200", "ST1|BP1|2.01.001|ES1|F300", "ST1|BP1|2.01.001|ES1|Z999", "ST2|BP1|1.01.001|ES2|C100", "ST2|BP1|1.01.002|ES2|B200"}, Righe("Abbinamenti"))

        Scegli(Ctl(Of ComboBox)(f, "_cmbPDCE_0"), "ES2")
        ' The source is now ST1 with ES2, which has no mappings.
        Ctl(Of Button)(f, "cmdComando1").PerformClick()
        Assert.Equal("Non esistono abbinamenti tra il PDC esterno ES2 - Piano nuovo e il PDC B.Point BP1 - Piano B.Point per lo studio ST1 - Studio Uno", Messages.Last())
        ' The failed run leaves the six rows as they were.
        Assert.Equal(6, Righe("Abbinamenti").Length)

        ' Onto itself: nothing is copied and the links stay, Z999 too.
        For Each scelta In {"_cmbPDCE_0 ES1", "_cmbStudio_1 ST1", "_cmbPDCE_1 ES1"}
            Scegli(Ctl(Of ComboBox)(f, scelta.Split(" "c)(0)), scelta.Split(" "c)(1))
        Next
        prima = Righe("Abbinamenti")
        ' Yes is queued but never used, since the coincidence check stops the run first.
        Answer(DialogResult.Yes)
        Ctl(Of Button)(f, "cmdComando1").PerformClick()
        Assert.Equal("Origine e destinazione coincidono.", Messages.Last())
        Assert.Equal(prima, Righe("Abbinamenti"))

        ' A target code with an apostrophe is stored as it is.
        Scegli(Ctl(Of ComboBox)(f, "_cmbStudio_1"), "S'3")
        ' The target is S'3 with ES1 against source ST1/ES1. Every mapping is copied except Z999,
        ' whose account is not in ES1.
        Ctl(Of Button)(f, "cmdComando1").PerformClick()
        Assert.Equal({"S'3|BP1|1.01.001|ES1|C100", "S'3|BP1|1.01.002|ES1|B200", "S'3|BP1|2.01.001|ES1|F300"}, Righe("Abbinamenti").Where(Function(r) r.StartsWith("S'")))
        ' The command button is enabled again after the run.
        Assert.True(Ctl(Of Button)(f, "cmdComando1").Enabled)
        NessunErrore()
    End Sub

    <Fact>
    Public Sub ControlloElencaIContiNonAbbinatiEScriveIlFile()
        Dim f = Apri(Of frmVerAbbinamenti)(principale, "Controllo Abbinamenti")
        Dim lista = Ctl(Of ListView)(f, "lstvDatabase")
        Scegli(Ctl(Of ComboBox)(f, "cmbAzienda"), "AZ1")
        Ctl(Of Button)(f, "cmdComando0").PerformClick()
        ' A second click lists the same three accounts, so the list is rebuilt and not appended
        ' to.
        Ctl(Of Button)(f, "cmdComando0").PerformClick()
        Assert.Equal({"B200 - Banca popolare", "F300 - Fornitori", "V400 - Varie"}, lista.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & " - " & i.SubItems(1).Text))
        ' ApertiCon gives the files opened during the action: the report is written and then
        ' opened.
        Assert.Equal({Path.Combine(Cartella, "VerAbbinamenti.txt")}, ApertiCon(Sub() Ctl(Of Button)(f, "cmdComando1").PerformClick()))
        ' Lines are trimmed before comparing, so only their text counts, not their padding.
        Assert.Equal({"", "", "________________________________", "", "Conti Non Abbinati", "________________________________",
                      "Azienda: AZ1 - Rossi Spa", "Studio: ST1 - Studio Uno", "PDC B.Point: BP1 - Piano B.Point", "PDC Esterno: ES1 - Piano esterno", "",
                      "B200 - Banca popolare", "F300 - Fornitori", "V400 - Varie"}, File.ReadAllLines(Path.Combine(Cartella, "VerAbbinamenti.txt")).Select(Function(l) l.Trim()))
        NessunErrore()

        ' With both ES2 accounts mapped, AZ2 has nothing unmapped.
        Aggiungi("Abbinamenti", "ST2|BP1|1.01.001|ES2|C100", "ST2|BP1|1.01.002|ES2|B200")
        Scegli(Ctl(Of ComboBox)(f, "cmbAzienda"), "AZ2")
        Ctl(Of Button)(f, "cmdComando0").PerformClick()
        Assert.Equal("Non esistono conti non abbinati.", Messages.Last())
        ' The list is emptied of AZ1's results, not left showing them.
        Assert.Empty(lista.Items)
    End Sub

    <Fact>
    Public Sub ConArchivioNonDisponibileOgniModuloSegnalaUnErrore()
        Dim f = Apri(Of frmVerAbbinamenti)(principale, "Controllo Abbinamenti")
        Scegli(Ctl(Of ComboBox)(f, "cmbAzienda"), "AZ1")
        Dim errori = Function() Messages.Where(Function(m) m.StartsWith("Errore")).Count()
        ' Closing the shared connection makes every later query fail.
        CType(Modulo("Base"), ADODB.Connection).Close()
        Ctl(Of Button)(f, "cmdComando0").PerformClick()
        ' One click gives a single error message, not one per failed step.
        Assert.Equal(1, errori())
        Assert.Empty(Ctl(Of ListView)(f, "lstvDatabase").Items)
        ' The wait cursor is restored after the failure.
        Assert.Equal(Cursors.Default, f.Cursor)
        f.Close()
        ' Each form that lists a table as it opens reports the failure once and opens.
        Apri(Of frmVerAbbinamenti)(principale, "Controllo Abbinamenti")
        ' Each opening adds exactly one error, as the counts 2, 3 and 4 show.
        Assert.Equal(2, errori())
        Apri(Of frmDuplicaAbb)(principale, "Duplica Abbinamenti")
        Assert.Equal(3, errori())
        Apri(Of frmAbbinamentiNew)(principale, "Abbinamenti")
        Assert.Equal(4, errori())
    End Sub
End Class
