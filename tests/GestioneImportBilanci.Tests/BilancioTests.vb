Imports System.IO
Imports GestioneImportBilanci

''' <summary>
''' The B.Point balance: building it from the external balance through the pairings, browsing, result,
''' edits and deletion (frmRiclBilancio), the movements file s2s.fcp, and the print against the pairings.
''' </summary>
Public Class BilancioTests
    ' Company "D'ORO" (a code with an apostrophe) of studio ST1, B.Point chart PB1, external chart PE1.
    Private Const Azienda As String = "D'ORO"

    ''' <summary>
    ''' The program started on a new machine with a company, its charts and an imported external
    ''' balance paired onto four sottoconti (1.01.001 from two accounts; 1.02.001 unpaired).
    ''' </summary>
    Private Function Prepara() As frmBilanci
        ' Each sottoconto has the form "x.yy.zzz Name S": Substring(0, 8) is the code, the last
        ' character is the trailing letter, and the text in between is the name, for example
        ' "Banca" with "P".
        Dim principale = Avvia()
        Aggiungi("StudiJaldarel", "ST1", "Studio Uno")
        Aggiungi("PDCJaldarel", "PB1", "Piano B.Point")
        Aggiungi("PDCEsterno", "PE1", "Piano esterno")
        Aggiungi("Aziende", "ST1", Azienda, "Oro Srl", "RSSMRA80A01H501U", "01234567890", "PB1", "PE1")
        For Each m In {"1 Attività", "2 Passività", "6 Costi", "7 Ricavi"}
            Aggiungi("ContiJaldarelM", "ST1", "PB1", m.Substring(0, 1), m.Substring(2))
            Aggiungi("ContiJaldarelC", "ST1", "PB1", m.Substring(0, 1) & ".01", m.Substring(2))
        Next
        For Each s In {"1.01.001 Crediti v/clienti P", "1.02.001 Banca P", "2.01.001 Debiti v/fornitori P", "6.01.001 Costi E", "7.01.001 Ricavi E"}
            Aggiungi("ContiJaldarel", "ST1", "PB1", s.Substring(0, 8), s.Substring(9, s.Length - 11), s.Substring(s.Length - 1))
        Next
        ' Each entry is an external account, its paired sottoconto, and three amounts for the
        ' external balance; 1.01.001 gets both C01 and C02, while 1.02.001 is given no pairing.
        For Each e In {"C01 1.01.001 100 1500 200", "C02 1.01.001 0 50 0", "D01 2.01.001 -100 100 400", "K01 6.01.001 0 250 0", "R01 7.01.001 0 0 1300"}
            Dim v = e.Split(" "c)
            Aggiungi("ContiEsterno", "PE1", v(0), "Conto " & v(0))
            Aggiungi("Abbinamenti", "ST1", "PB1", v(1), "PE1", v(0))
            Aggiungi("BilancioEsterno", Azienda, v(0), "Conto " & v(0), CDbl(v(2)), CDbl(v(3)), CDbl(v(4)))
        Next
        Return principale
    End Function

    ''' <summary>Balance 1 "Bilancio 2023" built in the form, in the given mode.</summary>
    Private Function Crea(principale As frmBilanci, progressivi As Boolean, Optional f As frmRiclBilancio = Nothing) As frmRiclBilancio
        ' An existing form can be passed in, so a test can first check a click on an empty name
        ' and then build the balance in the same window.
        If f Is Nothing Then f = Apri(Of frmRiclBilancio)(principale, "Creazione Bilancio Per B.Point")
        Ctl(Of RadioButton)(f, If(progressivi, "optScelta1", "optScelta0")).Checked = True
        Ctl(Of TextBox)(f, "txtBilancio1").Text = "Bilancio 2023"
        Ctl(Of Button)(f, "cmdCreaBilancio").PerformClick()
        Return f
    End Function

    Private Function Lista(f As Form, nome As String) As List(Of String)
        Return Ctl(Of ListView)(f, nome).Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToList()
    End Function

    Private Function Totali(f As Form) As String
        Return String.Join("|", Enumerable.Range(0, 4).Select(Function(i) Ctl(Of Label)(f, "lblSbilancio" & i).Text))
    End Function

    <Theory>
    <InlineData(False, "1.01.001|Crediti v/clienti|0,00|0,00|0,00|1.350,00", "0,00|0,00|0,00|0,00")>
    <InlineData(True, "1.01.001|Crediti v/clienti|100,00|1.550,00|200,00|1.350,00", "0,00|1.900,00|1.900,00|0,00")>
    Public Sub CreaBilancioSommaIContiAbbinati(progressivi As Boolean, primaRiga As String, somme As String)
        Dim principale = Prepara()
        Dim f = Apri(Of frmRiclBilancio)(principale, "Creazione Bilancio Per B.Point")
        ' A click with no balance name only gives the "Campo obbligatorio" message, and that stays
        ' the sole message after the real build.
        Ctl(Of Button)(f, "cmdCreaBilancio").PerformClick()
        Assert.Equal({"Campo obbligatorio"}, Messages)
        Crea(principale, progressivi, f)
        Assert.Equal({Azienda & "|1|Bilancio 2023"}, Righe("BilancioJaldarelIndice"))
        ' Four sottoconti are written because the bank 1.02.001 has no pairing; each row starts
        ' with the company code and balance number 1.
        Assert.Equal({"1.01.001", "2.01.001", "6.01.001", "7.01.001"}, Righe("BilancioJaldarel").Select(Function(r) r.Split("|"c)(2)))
        Assert.All(Righe("BilancioJaldarel"), Sub(r) Assert.StartsWith(Azienda & "|1|", r))
        Dim voci = Lista(f, "lstvDatabase")
        ' In progressive mode 1.01.001 sums C01 and C02 into 100, 1.550 and 200, and the last
        ' column is the second minus the third (1.550 − 200 = 1.350); in the other mode the first
        ' three columns are zero but the same 1.350 remains.
        Assert.Equal(primaRiga, voci(0))
        ' The remaining balances follow the same rule: D01 100 − 400 = −300, K01 250 − 0 = 250 and
        ' R01 0 − 1.300 = −1.300.
        Assert.Equal({"-300,00", "250,00", "-1.300,00"}, voci.Skip(1).Select(Function(r) r.Split("|"c)(5)))
        ' The totals add the columns of all four rows; for example the second column is 1.550 +
        ' 100 + 250 + 0 = 1.900, and the last is 1.350 − 300 + 250 − 1.300 = 0.
        Assert.Equal(somme, Totali(f))
        Assert.Equal({"Campo obbligatorio"}, Messages)
    End Sub

    <Fact>
    Public Sub BilancioScelto_RisultatoModificaEliminazione()
        Dim principale = Prepara()
        Crea(principale, False).Close()
        Dim f = Apri(Of frmRiclBilancio)(principale, "Creazione Bilancio Per B.Point")
        Dim numero = Ctl(Of NumericUpDown)(f, "udBilancio")
        ' After balance 1 exists, reopening the form proposes number 2, which has no rows;
        ' choosing 1 again reloads its name and four rows.
        Assert.Equal(2D, numero.Value)
        Assert.Empty(Lista(f, "lstvDatabase"))
        numero.Value = 1
        Assert.Equal("Bilancio 2023", Ctl(Of TextBox)(f, "txtBilancio1").Text)
        Assert.Equal(4, Lista(f, "lstvDatabase").Count)
        Ctl(Of Button)(f, "cmdRisultato").PerformClick()
        ' The profit is the balance-sheet sum 1.350 − 300 = 1.050, which matches the income-side
        ' sum 250 − 1.300 = −1.050.
        Assert.Equal("Utile d'esercizio = 1.050,00", Messages.Last())

        ' The user double-clicks the costs and raises their balance to 300.
        Dim elenco = Ctl(Of ListView)(f, "lstvDatabase")
        elenco.Items(2).Selected = True
        Dim conto As String = Nothing
        ' The dialog's handling is set up before the double-click that opens it; it records the
        ' account shown and confirms a balance of 300.
        Poi(Function(x) TypeOf x Is frmRiclBilancioVariaImporto,
            Sub(d)
                conto = Ctl(Of Label)(d, "lblConto").Text
                Ctl(Of TextBox)(d, "txtSaldo").Text = "300"
                Ctl(Of Button)(d, "cmdOK").PerformClick()
            End Sub)
        ' OnMouseDoubleClick is protected, so it is called through reflection with two clicks at
        ' 10,40 on the list that has row 2 (the costs) selected.
        GetType(Control).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(elenco, {New MouseEventArgs(MouseButtons.Left, 2, 10, 40, 0)})
        Assert.Equal("6.01.001", conto)
        Assert.Equal("6.01.001|Costi|0,00|0,00|0,00|300,00", Lista(f, "lstvDatabase")(2))
        ' Only the last total changes: 1.350 − 300 + 300 − 1.300 = 50; the edited row is also
        ' saved to BilancioJaldarel.
        Assert.Equal("0,00|0,00|0,00|50,00", Totali(f))
        Assert.Contains(Azienda & "|1|6.01.001|Costi|0|0|0|300", Righe("BilancioJaldarel"))
        Ctl(Of Button)(f, "cmdRisultato").PerformClick()
        ' The result check now finds the balance sheet at 1.050 and the income side at 300 − 1.300
        ' = −1.000, so it reports the mismatch.
        Assert.Equal("C'è una incongruenza tra sezione Patrimoniale (1.050) ed Economica (-1.000)", Messages.Last())

        ' The Yes answer is queued before the delete click so the confirmation question is
        ' accepted; the rows, the index entry and the list must all be emptied.
        Answer(DialogResult.Yes)
        Ctl(Of Button)(f, "cmdEliminaBilancio").PerformClick()
        Assert.Equal("Confermi l'eliminazione del bilancio?", Messages.Last())
        Assert.Empty(Righe("BilancioJaldarel"))
        Assert.Empty(Righe("BilancioJaldarelIndice"))
        Assert.Empty(Lista(f, "lstvDatabase"))
        Assert.DoesNotContain(Messages, Function(m) m.StartsWith("Errore"))
    End Sub

    <Fact>
    Public Sub CambioDiAziendaMostraIlBilancioDelNumeroProposto()
        Dim principale = Prepara()
        Crea(principale, True).Close()
        Aggiungi("Aziende", "ST1", "NUOVA", "Nuova Srl", "NVACF", "09876543210", "PB1", "PE1")
        Dim f = Apri(Of frmRiclBilancio)(principale, "Creazione Bilancio Per B.Point")
        Dim aziende = Ctl(Of ComboBox)(f, "cmbAzienda")
        ' The company is picked by its "code - " prefix in the combo; balance 1 of D'ORO reloads
        ' its name.
        aziende.SelectedIndex = aziende.FindString(Azienda & " - ")
        Ctl(Of NumericUpDown)(f, "udBilancio").Value = 1
        Assert.Equal("Bilancio 2023", Ctl(Of TextBox)(f, "txtBilancio1").Text)
        ' The new company's next number is 1 too.
        aziende.SelectedIndex = aziende.FindString("NUOVA - ")
        ' Switching to the new company, which has no balances, proposes number 1 with an empty
        ' name and zero totals, so creating is enabled and deleting is not.
        Assert.Equal("", Ctl(Of TextBox)(f, "txtBilancio1").Text)
        Assert.Equal("0,00|0,00|0,00|0,00", Totali(f))
        Assert.True(Ctl(Of Button)(f, "cmdCreaBilancio").Enabled)
        Assert.False(Ctl(Of Button)(f, "cmdEliminaBilancio").Enabled)
    End Sub

    <Fact>
    Public Sub CreaBilancioSiFermaAllImportoVuoto()
        Dim principale = Prepara()
        ' The bank is paired with an external account whose credit amount is empty.
        Aggiungi("Abbinamenti", "ST1", "PB1", "1.02.001", "PE1", "B01")
        ' The external account B01 has an empty third amount (DBNull), and the bank sottoconto is
        ' paired with it.
        Aggiungi("BilancioEsterno", Azienda, "B01", "Conto B01", 0, 500, DBNull.Value)
        Dim f = Crea(principale, False)
        ' Creation stops at the empty amount: only 1.01.001 is saved, and both delete and exit
        ' remain enabled.
        Assert.Equal({"1.01.001"}, Righe("BilancioJaldarel").Select(Function(r) r.Split("|"c)(2)))
        Assert.True(Ctl(Of Button)(f, "cmdEliminaBilancio").Enabled)
        Assert.True(Ctl(Of Button)(f, "cmdEsci").Enabled)
    End Sub

    <Fact>
    Public Sub ImportoVuotoContaZeroNeiTotali()
        Dim principale = Prepara()
        Aggiungi("BilancioJaldarelIndice", Azienda, 1, "Bilancio 2023")
        Aggiungi("BilancioJaldarel", Azienda, 1, "1.01.001", "Crediti v/clienti", 100, 1500, 200, 1300)
        ' The opening amount of 2.01.001 is empty; the totals count it as zero: 100 + 0 = 100,
        ' 1.500 + 100 = 1.600, 200 + 400 = 600 and 1.300 − 300 = 1.000.
        Aggiungi("BilancioJaldarel", Azienda, 1, "2.01.001", "Debiti v/fornitori", DBNull.Value, 100, 400, -300)
        Dim f = Apri(Of frmRiclBilancio)(principale, "Creazione Bilancio Per B.Point")
        Ctl(Of NumericUpDown)(f, "udBilancio").Value = 1
        Assert.Equal("100,00|1.600,00|600,00|1.000,00", Totali(f))
    End Sub

    ' Widths of the fields of a movim record (schema.ini [MOVIM.txt]).
    Private ReadOnly Larghezze() As Integer = {16, 11, 30, 2, 4, 1, 1, 7, 3, 6, 12, 2, 2, 7, 1, 1, 3, 5, 1, 1, 13, 1, 30, 6, 7, 1, 1, 20}

    Private Function Campi(riga As String, larghezze() As Integer) As String()
        ' The offset da is captured by the lambda and advanced before each cut, so each field
        ' starts where the last one ended; for example, with widths 16 and 11 the second field
        ' covers characters 16 to 26. ToArray evaluates the fields once, in order, and each field
        ' has trailing spaces removed.
        Dim da As Integer = 0
        Return larghezze.Select(Function(l)
                                    da += l
                                    Return riga.Substring(da - l, l).TrimEnd()
                                End Function).ToArray()
    End Function

    ''' <summary>
    ''' "Crea file": the user fills the constants dialog (export type as given), confirms, and (unless
    ''' told otherwise) picks the data folder in the folder dialog.
    ''' </summary>
    Private Sub CreaFile(f As frmRiclBilancio, tipo As String, Optional sceglie As Boolean = True)
        ' The build puts gzcpio32.exe next to the program; the test runner loads the program from a shadow copy.
        Dim accanto = Path.GetDirectoryName(GetType(frmStart).Assembly.Location)
        ' BaseDirectory ends with "/", which is trimmed before the comparison; the executable is
        ' copied only when the program assembly was loaded from another folder.
        If accanto <> AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "gzcpio32.exe"), Path.Combine(accanto, "gzcpio32.exe"), True)
        Poi(Function(x) TypeOf x Is frmCreaFileMovimentiBPoint,
            Sub(d)
                ' Each entry is a digit, a space and a value, so c(0) selects txtDato0 to txtDato5
                ' and Substring(2) is the text typed into it.
                For Each c In {"0 999999", "1 23", "2 2223", "3 101001", "4 201001", "5 ZZIMPO"}
                    Ctl(Of TextBox)(d, "txtDato" & c(0)).Text = c.Substring(2)
                Next
                Ctl(Of RadioButton)(d, tipo).Checked = True
                ' The movement date of 31 December 2023 appears in the records as 231231 and in
                ' Costanti as 31/12/2023.
                Ctl(Of Janus.Windows.CalendarCombo.CalendarCombo)(d, "dtpData").Value = New Date(2023, 12, 31)
                Ctl(Of Button)(d, "cmdOK").PerformClick()
            End Sub)
        ' In the folder dialog the node "Personal" is expanded, then the node named after the data
        ' folder is selected and confirmed with OK; tests where the procedure stops before this
        ' dialog pass False.
        If sceglie Then Poi(Function(x) x.Controls.OfType(Of TreeView)().Any(),
            Sub(d)
                Dim albero = d.Controls.OfType(Of TreeView)().First()
                Dim personale = albero.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Personal")
                personale.Expand()
                albero.SelectedNode = personale.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = Path.GetFileName(Cartella))
                d.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
            End Sub)
        Ctl(Of Button)(f, "cmdCreaFile").PerformClick()
    End Sub

    ''' <summary>CreaFile; returns the records of movim and azieuro unpacked from the s2s.fcp copied to the data folder.</summary>
    Private Function Esporta(f As frmRiclBilancio, tipo As String) As String()()
        Dim temp = Path.GetTempPath()
        ' The copy in the temp folder is removed first, so checking after the export that no
        ' s2s.fcp is left in the temp folder concerns this run only.
        File.Delete(Path.Combine(temp, "s2s.fcp"))
        CreaFile(f, tipo)
        Dim pacco = Path.Combine(Cartella, "s2s.fcp")
        Assert.True(File.Exists(pacco))
        Assert.False(File.Exists(Path.Combine(temp, "s2s.fcp")))
        Dim dove = Directory.CreateDirectory(Path.Combine(Cartella, "aperto")).FullName
        ' The archive is unpacked with gzip and cpio into the "aperto" subfolder, which must then
        ' hold exactly azieuro and movim.
        Process.Start(New ProcessStartInfo("bash", "-c ""gzip -dc ../s2s.fcp | cpio -iu --quiet""") With {.UseShellExecute = False, .WorkingDirectory = dove}).WaitForExit()
        Assert.Equal({"azieuro", "movim"}, Directory.GetFiles(dove).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(n) n))
        Dim movim = File.ReadAllLines(Path.Combine(dove, "movim"))
        ' Every movim record must be exactly as long as the sum of Larghezze, so Campi can cut
        ' every field.
        Assert.All(movim, Sub(r) Assert.Equal(Larghezze.Sum(), r.Length))
        Dim azieuro = File.ReadAllLines(Path.Combine(dove, "azieuro"))
        ' The company record uses the first six widths: tax code, VAT number, name, the values
        ' typed into txtDato1 and txtDato2, and a one-letter field.
        Assert.Equal({"RSSMRA80A01H501U|01234567890|Oro Srl|23|2223|E"}, azieuro.Select(Function(r) String.Join("|", Campi(r, {16, 11, 30, 2, 4, 1}))))
        Return movim.Select(Function(r) Campi(r, Larghezze)).ToArray()
    End Function

    ' Causali codes: one per type.
    Private ReadOnly Tipi() As String = {"Dare", "Avere", "Dare Cliente", "Avere Cliente", "Dare Fornitore", "Avere Fornitore", "Dare Apertura", "Avere Apertura", "Dare Cliente Apertura", "Avere Cliente Apertura", "Dare Fornitore Apertura", "Avere Fornitore Apertura"}

    ' One causale of each type, coded 1 to 12.
    Private Sub Causali()
        For i As Integer = 0 To Tipi.Length - 1
            ' Codes run from 1 to 12 in the order of Tipi, so Dare Cliente is 3 and Avere
            ' Fornitore is 6.
            Aggiungi("CausaliJaldarel", CStr(i + 1), "Causale " & Tipi(i), Tipi(i))
        Next
    End Sub

    ''' <summary>Records: registration, line, account, causale, amount, side (of the second export where there are two).</summary>
    <Theory>
    <InlineData("optExport0", Nothing, "S", "1|1|101001ZZIMPO|003|135000|D 1|2|999999|002|135000|A 2|1|999999|001|30000|D 2|2|201001ZZIMPO|006|30000|A " &
        "3|1|601001|001|25000|D 3|2|999999|002|25000|A 4|1|999999|001|130000|D 4|2|701001|002|130000|A")>
    <InlineData("optExport1", "optExport0", "A", "1|1|101001ZZIMPO|009|10000|D 1|2|999999|008|10000|A 2|1|999999|007|10000|D 2|2|201001ZZIMPO|0012|10000|A " &
        "5|1|101001ZZIMPO|003|155000|D 5|2|999999|002|155000|A 6|1|201001ZZIMPO|005|10000|D 6|2|999999|002|10000|A 7|1|601001|001|25000|D 7|2|999999|002|25000|A " &
        "9|1|999999|001|20000|D 9|2|101001ZZIMPO|004|20000|A 10|1|999999|001|40000|D 10|2|201001ZZIMPO|006|40000|A 12|1|999999|001|130000|D 12|2|701001|002|130000|A")>
    Public Sub CreaFileMovimentiImpacchettaMovimEAziende(tipo As String, prima As String, tipoSalvato As String, attesi As String)
        Dim principale = Prepara()
        Causali()
        Dim f = Crea(principale, True)
        ' The second case exports once in mode optExport0 first, so its checks concern a second
        ' export over the same balance.
        If prima IsNot Nothing Then Esporta(f, prima)
        Dim movim = Esporta(f, tipo)
        ' Record fields 7, 8, 10, 17, 20 and 21 are compared; amounts are written in hundredths
        ' (1.350 gives 135000), and the account joins txtDato3 and txtDato5 or is txtDato0 alone.
        Assert.Equal(attesi.Split(" "c), movim.Select(Function(c) String.Join("|", CInt(c(7)), CInt(c(8)), c(10), c(17), CLng(c(20)), c(21))))
        ' All remaining fields are the same for every record, starting with the company data and
        ' the letters P and N, and including the date 231231.
        Assert.All(movim, Sub(c) Assert.Equal("RSSMRA80A01H501U|01234567890|Oro Srl|23|2223|P|N|231231|01|01|0000000|0|R|000|0|P||000000||||", String.Join("|", c.Take(7).Concat({c(9), c(11), c(12), c(13), c(14), c(15), c(16), c(18), c(19)}).Concat(c.Skip(22)))))
        ' The constants are saved formatted, with 999999 becoming 9.99.999 and 101001 becoming
        ' 1.01.001, together with the letter of the last export mode.
        Assert.Equal({"9.99.999|23|2223|1.01.001|2.01.001|ZZIMPO|" & tipoSalvato & "|31/12/2023"}, Righe("Costanti"))
        ' Distinct allows the success message to be shown once per export.
        Assert.Equal({"Elaborazione terminata con successo."}, Messages.Distinct())
    End Sub

    <Fact>
    Public Sub CreaFileSenzaCopiaNonAnnunciaSuccesso()
        Dim principale = Prepara()
        Causali()
        Dim f = Crea(principale, False)
        ' A folder named s2s.fcp in the chosen folder stops the copy of the archive (under Mono the
        ' copy goes into such a folder, so it holds one of the same name).
        Directory.CreateDirectory(Path.Combine(Cartella, "s2s.fcp", "s2s.fcp"))
        CreaFile(f, "optExport0")
        Assert.StartsWith("Errore: ", Messages.Single())
    End Sub

    <Fact>
    Public Sub CreaFileSenzaArchivioSiInterrompe()
        Dim principale = Prepara()
        Causali()
        Dim f = Crea(principale, False)
        ' A folder named s2s.fcp in the temp folder keeps the packer from writing the archive.
        Dim intralcio = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "s2s.fcp")).FullName
        Try
            ' No folder is chosen here because the procedure stops first; the Finally block
            ' removes the blocking folder even if the checks fail, so later exports still work.
            CreaFile(f, "optExport0", False)
        Finally
            Directory.Delete(intralcio, True)
        End Try
        Assert.Equal({"Il file s2s.fcp non è stato creato. La procedura viene interrotta."}, Messages)
    End Sub

    <Fact>
    Public Sub CreaFileSenzaLaCausaleDelTipoSiInterrompe()
        Dim principale = Prepara()
        ' Every type except Avere Fornitore gets a causale, all coded 1, so the causali table is
        ' incomplete.
        For Each t In Tipi.Where(Function(x) x <> "Avere Fornitore")
            Aggiungi("CausaliJaldarel", "1", "Causale", t)
        Next
        Dim f = Crea(principale, False)
        Poi(Function(x) TypeOf x Is frmCreaFileMovimentiBPoint,
            Sub(d)
                For Each c In {"0 999999", "1 2023", "2 2223", "3 101001", "4 201001", "5 ZZIMPO"}
                    Ctl(Of TextBox)(d, "txtDato" & c(0)).Text = c.Substring(2)
                Next
                Ctl(Of RadioButton)(d, "optExport0").Checked = True
                ' The first OK is pressed with "2023" as the IVA year and is refused with the
                ' two-digit-format message; the field is then set to "23" and confirmed again.
                Ctl(Of Button)(d, "cmdOK").PerformClick()
                Ctl(Of TextBox)(d, "txtDato1").Text = "23"
                Ctl(Of Button)(d, "cmdOK").PerformClick()
            End Sub)
        Ctl(Of Button)(f, "cmdCreaFile").PerformClick()
        Assert.Equal({"Esercizio IVA non valido o assente. Formato valido AA (es. 2010 = 10)", "La tabella causali non risulta essere compilata correttamente. La procedura viene interrotta."}, Messages)
        ' The stop comes after MOVIM.txt is written with three records but before any movim file
        ' is produced.
        Assert.Equal(3, File.ReadAllLines(Path.Combine(Cartella, "MOVIM.txt")).Length)
        Assert.False(File.Exists(Path.Combine(Cartella, "movim")))
    End Sub

    <Fact>
    Public Sub StampaBilancioPerAbbinamenti()
        Dim principale = Prepara()
        Aggiungi("BilancioJaldarelIndice", Azienda, 1, "Bilancio 2023")
        For Each r In {"1.01.001 1350", "2.01.001 -300", "6.01.001 250", "7.01.001 -1300"}
            Aggiungi("BilancioJaldarel", Azienda, 1, r.Substring(0, 8), "Conto", 0, 0, 0, CDbl(r.Substring(9)))
        Next
        Dim f = Apri(Of frmStampaBilancio)(principale, "Stampa Bilancio per abbinamenti")
        Dim stampa = Ctl(Of Button)(f, "cmdComando0")
        ' The print button stays disabled until a balance is selected; the list's protected
        ' OnClick is called through reflection so that the selection takes effect.
        Assert.False(stampa.Enabled)
        Dim bilanci = Ctl(Of ListView)(f, "listvBilacio")
        Assert.Equal({"1|Bilancio 2023"}, Lista(f, "listvBilacio"))
        bilanci.Items(0).Selected = True
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(bilanci, {EventArgs.Empty})
        Assert.True(stampa.Enabled)
        stampa.PerformClick()
        Dim anteprima = OpenForm(Of frmAnterpimaStampa)()
        Dim schede = anteprima.Controls.Find("CRViewer91", True)(0).Controls.OfType(Of TabControl)().First()
        Assert.Equal({"stAziende", "stContiJaldarelM", "stContiJaldarelC", "stContiJaldarelS", "stContiEsterno", "stAbbinamenti", "stBilancio"}, schede.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text))
        ' Tab 6 is stBilancio, and its grid is awaited until it holds 5 rows, one for each
        ' pairing; 1.01.001 has both C01 and C02.
        schede.SelectedIndex = 6
        WaitFor(Function() schede.TabPages(6).Controls.OfType(Of DataGridView)().First().Rows.Count = 5)
        Assert.Equal({"ST1|Studio Uno|" & Azienda & "|Oro Srl|PB1|Piano B.Point|PE1|Piano esterno"}, Righe("stAziende", "StArchivio.mdb"))
        Assert.Equal({"1|Attività", "2|Passività", "6|Costi", "7|Ricavi"}, Righe("stContiJaldarelM", "StArchivio.mdb"))
        Assert.Contains("1|01|001|Crediti v/clienti|P", Righe("stContiJaldarelS", "StArchivio.mdb"))
        Assert.Equal(5, Righe("stContiEsterno", "StArchivio.mdb").Count)
        ' The external amount is the first plus the second minus the third: C01 100 + 1.500 − 200
        ' = 1.400 and D01 −100 + 100 − 400 = −400, each next to its sottoconto's balance.
        Assert.Equal({"Bilancio 2023|1|01|001|1350|C01|1400", "Bilancio 2023|1|01|001|1350|C02|50", "Bilancio 2023|2|01|001|-300|D01|-400",
                      "Bilancio 2023|6|01|001|250|K01|250", "Bilancio 2023|7|01|001|-1300|R01|-1300"}, Righe("stBilancio", "StArchivio.mdb"))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub StampaBilancioDiUnCodiceConPiuApostrofiEConRighePiuVolte()
        Dim principale = Prepara()
        ' A second company, its code with two apostrophes, the last at the end; its sottoconto 1.01.001
        ' is twice in the balance, and the paired account C01 twice in the external balance.
        Const Codice As String = "CA'PO'"
        Aggiungi("Aziende", "ST1", Codice, "Ca Po Srl", "CPACF", "09876543210", "PB1", "PE1")
        Aggiungi("BilancioJaldarelIndice", Codice, 1, "Bilancio 2024")
        ' Two balance rows of 150 and 10 for one sottoconto, and two external rows for C01,
        ' produce 2 × 2 = 4 print rows.
        Aggiungi("BilancioJaldarel", Codice, 1, "1.01.001", "Conto", 0, 0, 0, 150)
        Aggiungi("BilancioJaldarel", Codice, 1, "1.01.001", "Conto", 0, 0, 0, 10)
        Aggiungi("BilancioEsterno", Codice, "C01", "Conto C01", 100, 0, 0)
        Aggiungi("BilancioEsterno", Codice, "C01", "Conto C01", 0, 50, 0)
        Dim f = Apri(Of frmStampaBilancio)(principale, "Stampa Bilancio per abbinamenti")
        Dim aziende = Ctl(Of ComboBox)(f, "cmbAzienda")
        ' The company whose code contains two apostrophes, one of them at the end, must still be
        ' found by its "code - " prefix.
        aziende.SelectedIndex = aziende.FindString(Codice & " - ")
        Dim bilanci = Ctl(Of ListView)(f, "listvBilacio")
        Assert.Equal({"1|Bilancio 2024"}, Lista(f, "listvBilacio"))
        bilanci.Items(0).Selected = True
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(bilanci, {EventArgs.Empty})
        Ctl(Of Button)(f, "cmdComando0").PerformClick()
        OpenForm(Of frmAnterpimaStampa)()
        Assert.Equal({"ST1|Studio Uno|" & Codice & "|Ca Po Srl|PB1|Piano B.Point|PE1|Piano esterno"}, Righe("stAziende", "StArchivio.mdb"))
        ' Each external row is kept separate (100 + 0 − 0 = 100 and 0 + 50 − 0 = 50) and is
        ' matched with each of the two balance rows.
        Assert.Equal({"Bilancio 2024|1|01|001|10|C01|100", "Bilancio 2024|1|01|001|10|C01|50",
                      "Bilancio 2024|1|01|001|150|C01|100", "Bilancio 2024|1|01|001|150|C01|50"}, Righe("stBilancio", "StArchivio.mdb"))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub StampaBilancioConNumeroNonNumericoSiInterrompe()
        Dim principale = Prepara()
        Dim f = Apri(Of frmStampaBilancio)(principale, "Stampa Bilancio per abbinamenti")
        ' A balance number that is not numeric gives a single error message, opens no preview, and
        ' leaves the form cursor back at the default.
        Ctl(Of TextBox)(f, "_txtBilancio_0").Text = "uno"
        Ctl(Of Button)(f, "cmdComando0").PerformClick()
        Assert.Single(Messages)
        Assert.StartsWith("Errore", Messages(0))
        Assert.Empty(Application.OpenForms.OfType(Of frmAnterpimaStampa)())
        Assert.Equal(Cursors.Default, f.Cursor)
    End Sub
End Class
