Imports System.IO
Imports System.Reflection
Imports System.Text
Imports GestioneImportBilanci

''' <summary>
''' Imports: a B.Point chart of accounts from a text file (frmImportP) and an external trial balance
''' from a CSV file (frmImpBilancio), with the files chosen in the WinForms file dialogs.
''' </summary>
Public Class ImportTests
    ''' <summary>
    ''' Test files are written in code page 1252, so accented letters such as À in the chart listing
    ''' take one byte each on disk.
    ''' </summary>
    Private Shared ReadOnly Ansi As Encoding = Encoding.GetEncoding(1252)

    ' The file dialog (Mono's own form): the user types the path in the name box and confirms, or cancels (Nothing).
    Private Sub Scegli(percorso As String)
        Dim privato As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' The private "owner" field of the dialog's window points back to its FileDialog, and the
        ' condition below uses it to pick a file dialog's window out of the open forms.
        Dim proprietario As FieldInfo = GetType(CommonDialog).GetNestedType("DialogForm", BindingFlags.NonPublic).GetField("owner", privato)
        ' Poi only starts a watcher, so Scegli must be called before the click that opens the
        ' dialog; the action then runs on the dialog's own thread once it is visible.
        Poi(Function(f) proprietario.DeclaringType Is f.GetType() AndAlso TypeOf proprietario.GetValue(f) Is FileDialog,
            Sub(f)
                Dim dialogo As Object = proprietario.GetValue(f)
                If percorso Is Nothing Then
                    ' A Nothing path means the user cancels, so the dialog closes without a file
                    ' name.
                    CType(GetType(FileDialog).GetField("cancelButton", privato).GetValue(dialogo), Button).PerformClick()
                Else
                    ' The path goes into the name box as if typed, and the open/save button
                    ' confirms it, so the program gets it as the chosen file.
                    CType(GetType(FileDialog).GetField("fileNameComboBox", privato).GetValue(dialogo), ComboBox).Text = percorso
                    CType(GetType(FileDialog).GetField("openSaveButton", privato).GetValue(dialogo), Button).PerformClick()
                End If
            End Sub)
    End Sub

    ' Keys typed into a box: each goes through the form's KeyPress handling, then into the box.
    Private Sub Digita(casella As TextBox, testo As String)
        ' OnKeyPress is protected, so it is reached by reflection; calling it raises the box's
        ' KeyPress event through the form's handlers.
        Dim tasto As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each c As Char In testo
            Dim e As New KeyPressEventArgs(c)
            tasto.Invoke(casella, {e})
            ' A handler that sets Handled swallows the key; otherwise KeyChar, which a handler may
            ' have replaced, is appended at the end of the text.
            If Not e.Handled Then casella.AppendText(e.KeyChar)
        Next
    End Sub

    ' "Nuovo" opens the studio or chart form as a dialog: the user enters one row, saves it and leaves.
    Private Sub Nuovo(Of T As Form)(bottone As Button, codice As String, descrizione As String)
        ' The watcher is started before the click at the end, because the form opens as a dialog
        ' and that click returns only once the form has closed.
        Poi(Function(f) TypeOf f Is T,
            Sub(f)
                Digita(Ctl(Of TextBox)(f, "_txtDato_0"), codice)
                Digita(Ctl(Of TextBox)(f, "_txtDato_1"), descrizione)
                ' cmdComando2 saves the typed row and cmdComando4 closes the form, which lets the
                ' pending click return.
                Ctl(Of Button)(f, "cmdComando2").PerformClick()
                Ctl(Of Button)(f, "cmdComando4").PerformClick()
            End Sub)
        bottone.PerformClick()
    End Sub

    ''' <summary>
    ''' Lines are joined by CRLF with a final CRLF, so Scrivi("a.csv", "x", "y") writes "x", CRLF,
    ''' "y", CRLF into the data folder and returns the full path.
    ''' </summary>
    Private Function Scrivi(nome As String, ParamArray linee() As String) As String
        Dim percorso As String = Path.Combine(Cartella, nome)
        File.WriteAllText(percorso, String.Join(vbCrLf, linee) & vbCrLf, Ansi)
        Return percorso
    End Function

    ' ---------------- Import PDC B.Point ----------------

    ' B.Point's listing: mastro digit at 6 with its dot at 7; conto at 12-13, dot at 14; sottoconto at
    ' 19-21, dot at 22; descriptions from 9, 16, 24. Other lines (titles, blanks) are skipped.
    Private Shared ReadOnly Piano() As String = {
        "PIANO DEI CONTI                                    Pag. 1",
        "",
        "     1. ATTIVITÀ",
        "     1.    05. IMMOBILIZZAZIONI",
        "     1.    05.    010. TERRENI",
        "     1.    05.    020. FABBRICATI CIVILI E INDUSTRIALI DI PROPRIETÀ DELLA SOCIETÀ E ALTRI",
        "     8.    10.    001. RICAVI DI VENDITA",
        "     0.    01.    001. CONTO D'ORDINE"}

    ''' <summary>
    ''' The array-of-arrays ParamArray imports each file in turn: ApriImport(Piano) imports once,
    ''' and ApriImport(Piano, altro) imports twice, with the second file reusing the form and its
    ''' selections.
    ''' </summary>
    Private Function ApriImport(ParamArray ingressi()() As String) As frmImportP
        Dim principale = Avvia()
        Aggiungi("StudiJaldarel", "S01", "Studio Uno")
        Aggiungi("PDCJaldarel", "P01", "Piano base")
        Dim importa = Apri(Of frmImportP)(principale, "Import PDC B.Point")
        ' Both a studio and a chart must be selected before importing; without a studio nothing is
        ' written (see SenzaStudioNonImportaRigheSenzaChiave).
        Ctl(Of ComboBox)(importa, "cmbStudio").SelectedIndex = 0
        Ctl(Of ComboBox)(importa, "cmbPDC").SelectedIndex = 0
        For Each linee In ingressi
            ImportaFile(importa, linee)
        Next
        Return importa
    End Function

    Private Sub ImportaFile(importa As frmImportP, linee() As String)
        ' Each call overwrites the same pdc-bpoint.txt, so a second import reads the new content;
        ' the dialog answer is armed before cmdComando1 opens it.
        Scegli(Scrivi("pdc-bpoint.txt", linee))
        Ctl(Of Button)(importa, "cmdComando1").PerformClick()
    End Sub

    <Fact>
    Public Sub ImportPianoBPointConStudioEPianoNuovi()
        Dim importa = Apri(Of frmImportP)(Avvia(), "Import PDC B.Point")
        ' The code is typed as "s01", but the combo shows "S01", so the studio form stores codes
        ' in upper case.
        Nuovo(Of frmStudi)(Ctl(Of Button)(importa, "cmdComando3"), "s01", "Studio Uno")
        Nuovo(Of frmPDCJaldarel)(Ctl(Of Button)(importa, "cmdComando0"), "P01", "Piano base")
        ' After each dialog closes, the combos are refilled from their tables as "code -
        ' description".
        Assert.Equal({"S01 - Studio Uno"}, Ctl(Of ComboBox)(importa, "cmbStudio").Items.Cast(Of String)())
        Assert.Equal({"P01 - Piano base"}, Ctl(Of ComboBox)(importa, "cmbPDC").Items.Cast(Of String)())
        Ctl(Of ComboBox)(importa, "cmbStudio").SelectedIndex = 0
        Ctl(Of ComboBox)(importa, "cmbPDC").SelectedIndex = 0
        ImportaFile(importa, Piano)

        Assert.Equal({"Importazione terminata con successo."}, Messages)
        ' Only lines that have a mastro alone or a conto alone give rows here, so mastri 8 and 0,
        ' which appear only inside sottoconto lines, get no row of their own.
        Assert.Equal({"S01|P01|1|ATTIVITÀ"}, Righe("ContiJaldarelM"))
        Assert.Equal({"S01|P01|1.05|IMMOBILIZZAZIONI"}, Righe("ContiJaldarelC"))
        ' The last field follows the mastro digit in this data (1 gives P, 8 gives E, 0 gives O).
        ' The long description is cut to its first 50 characters, ending at "DELLA". Rows come
        ' back in ordinal order, so 0.01.001 comes first.
        Assert.Equal({"S01|P01|0.01.001|CONTO D'ORDINE|O",
                      "S01|P01|1.05.010|TERRENI|P",
                      "S01|P01|1.05.020|FABBRICATI CIVILI E INDUSTRIALI DI PROPRIETÀ DELLA|P",
                      "S01|P01|8.10.001|RICAVI DI VENDITA|E"}, Righe("ContiJaldarel"))
        ' The import keeps a byte-for-byte copy of the chosen file as PDC.txt in the data folder.
        Assert.Equal(File.ReadAllBytes(Path.Combine(Cartella, "pdc-bpoint.txt")), File.ReadAllBytes(Path.Combine(Cartella, "PDC.txt")))
        Dim barra = Ctl(Of ProgressBar)(importa, "pgbTempo")
        ' The bar's maximum is the number of lines plus one (8 lines give 9), it is back at 0 when
        ' the import ends, and both buttons are enabled again.
        Assert.Equal({Piano.Length + 1, 0}, {barra.Maximum, barra.Value})
        Assert.True(Ctl(Of Button)(importa, "cmdComando1").Enabled And Ctl(Of Button)(importa, "cmdComando2").Enabled)
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub ReimportAggiornaLeDescrizioniSoloSeRichiesto(aggiorna As Boolean)
        Dim importa = ApriImport(Piano)
        Ctl(Of CheckBox)(importa, "chkAggiorna").Checked = aggiorna
        ' The second file renames three existing entries and adds 1.05.030. The check box decides
        ' only whether the existing descriptions change; the new account is added either way, so
        ' there are 4 + 1 = 5 sottoconti.
        ImportaFile(importa, {"     1. ATTIVO", "     1.    05. IMMOBILIZZI", "     1.    05.    010. NUOVI TERRENI", "     1.    05.    030. IMPIANTI"})

        Assert.Equal({"Importazione terminata con successo.", "Importazione terminata con successo."}, Messages)
        Assert.Equal({"S01|P01|1|" & If(aggiorna, "ATTIVO", "ATTIVITÀ")}, Righe("ContiJaldarelM"))
        Assert.Equal({"S01|P01|1.05|" & If(aggiorna, "IMMOBILIZZI", "IMMOBILIZZAZIONI")}, Righe("ContiJaldarelC"))
        Dim sottoconti = Righe("ContiJaldarel")
        Assert.Equal(5, sottoconti.Length)
        Assert.Contains("S01|P01|1.05.010|" & If(aggiorna, "NUOVI TERRENI", "TERRENI") & "|P", sottoconti)
        Assert.Contains("S01|P01|1.05.030|IMPIANTI|P", sottoconti)
    End Sub

    <Fact>
    Public Sub FileAnnullatoDopoUnImportNonReimportaIlPrecedente()
        Dim importa = ApriImport(Piano)
        ' Cancelling after a successful import gives "Non è stato indicato il File" instead of
        ' reusing the earlier path.
        Scegli(Nothing)
        Ctl(Of Button)(importa, "cmdComando1").PerformClick()
        Assert.Equal({"Importazione terminata con successo.", "Non è stato indicato il File"}, Messages)
    End Sub

    <Fact>
    Public Sub SenzaStudioNonImportaRigheSenzaChiave()
        Dim principale = Avvia()
        Aggiungi("StudiJaldarel", "S01", "Studio Uno")
        Aggiungi("PDCJaldarel", "P01", "Piano base")
        Dim importa = Apri(Of frmImportP)(principale, "Import PDC B.Point")
        ' Only the chart is selected; with no studio key the import reports failure and writes
        ' nothing to any of the three tables.
        Ctl(Of ComboBox)(importa, "cmbPDC").SelectedIndex = 0
        ImportaFile(importa, Piano)

        Assert.Equal("Importazione non riuscita correttamente verificare che il file di import sia corretto.", Messages.Last())
        Assert.Empty(Righe("ContiJaldarelM").Concat(Righe("ContiJaldarelC")).Concat(Righe("ContiJaldarel")))
    End Sub

    <Fact>
    Public Sub FileSenzaRigheRiconosciuteNonImportaNulla()
        ' Lines without the fixed columns are not recognised at all, so the import reports failure
        ' rather than success with nothing written.
        ApriImport({"1;ATTIVITA", "1.05.010 TERRENI"})
        Assert.Equal({"Importazione non riuscita correttamente verificare che il file di import sia corretto."}, Messages)
        Assert.Empty(Righe("ContiJaldarelM").Concat(Righe("ContiJaldarelC")).Concat(Righe("ContiJaldarel")))
    End Sub

    ' ---------------- Import Bilanci Esterni ----------------

    ' Two companies of studio S01 on chart P01, AZ1 on external chart E01, AZ2 on E02, and AZ3 with
    ' no external chart; AZ1 has an old balance, AZ2 one of its own, E01 an account with an old
    ' description. The Templates folder exists, as on Windows.
    Private Function ApriBilancio() As frmImpBilancio
        Dim principale = Avvia()
        ' The Templates folder is recreated empty. The import copies the chosen file there (see
        ' the check on bilancio.csv), and DriverSenzaCartellaSegnalaLErroreUnaVolta deletes it to
        ' make that step fail.
        Dim modelli As String = Environment.GetFolderPath(Environment.SpecialFolder.Templates)
        If Directory.Exists(modelli) Then Directory.Delete(modelli, True)
        Directory.CreateDirectory(modelli)
        Aggiungi("StudiJaldarel", "S01", "Studio Uno")
        Aggiungi("PDCJaldarel", "P01", "Piano base")
        Aggiungi("PDCEsterno", "E01", "Piano esterno")
        Aggiungi("PDCEsterno", "E02", "Altro piano")
        ' Company columns: studio, code, name, fiscal code, VAT number, B.Point chart, external
        ' chart. AZ3's external chart is empty.
        Aggiungi("Aziende", "S01", "AZ1", "Alfa srl", "", "", "P01", "E01")
        Aggiungi("Aziende", "S01", "AZ2", "Beta srl", "", "", "P01", "E02")
        Aggiungi("Aziende", "S01", "AZ3", "Gamma srl", "", "", "P01", "")
        ' The old AZ1 row must be replaced by an import, and AZ2's row must survive any import
        ' made for AZ1.
        Aggiungi("BilancioEsterno", "AZ1", "9999", "Vecchio conto", 1.0, 2.0, 3.0)
        Aggiungi("BilancioEsterno", "AZ2", "1010", "Cassa Beta", 0.0, 7.0, 0.0)
        Aggiungi("ContiEsterno", "E01", "1010", "Vecchia cassa")
        Dim bilancio = Apri(Of frmImpBilancio)(principale, "Import Bilanci Esterni")
        Ctl(Of ComboBox)(bilancio, "cmbAzienda").SelectedIndex = 0
        Return bilancio
    End Function

    Private Const Intestazione As String = "Conto;Descrizione;Apertura;Dare;Avere"
    ''' <summary>
    ''' BilanciPrima is the seeded balance as Righe returns it (1.0 reads back as "1"), so tests
    ''' compare against it to show that no balance was touched.
    ''' </summary>
    Private Shared ReadOnly BilanciPrima() As String = {"AZ1|9999|Vecchio conto|1|2|3", "AZ2|1010|Cassa Beta|0|7|0"}

    <Fact>
    Public Sub ImportBilancioEsternoSostituisceIlBilancioDellAzienda()
        Dim bilancio = ApriBilancio()
        Assert.Equal({"S01", "P01", "E01"}, {"lblStudio0", "lblPDCJaldarel0", "lblPDCEsterno0"}.Select(Function(n) Ctl(Of Label)(bilancio, n).Text))
        ' The first data row has no account: it is skipped, yet the old balance must still go.
        Dim scelto As String = Scrivi("bilancio azienda.csv", Intestazione, ";;;;", "1010;Cassa;1000,5;250,25;100", "2010;Fornitori;;;1500,75;", " 4010 ; Ricavi ;0;0;300")
        Scegli(scelto)
        ' Yes answers the sample confirmation, which is built from the first row that has an
        ' account (1010), not from the skipped empty row.
        Answer(DialogResult.Yes)
        Ctl(Of Button)(bilancio, "cmdComando1").PerformClick()

        ' The count is 4 while only 3 rows are stored, so it includes the skipped empty row.
        Assert.Equal({"Esempio:" & vbCr & "Conto: 1010; " & vbCr & "Descrizione: Cassa; " & vbCr & "Apertura: 1000,5; " & vbCr & "Dare: 250,25; " & vbCr & "Avere: 100; " & vbCr & vbCr & "Continuo l'importazione?",
                      "Importazione terminata. N. righe di bilancio importate: 4", "Import Terminato."}, Messages)
        ' AZ1's 9999 row is gone and AZ2's row is untouched. Fornitori's empty opening and Dare
        ' amounts are stored as 0, and amounts read back with their commas.
        Assert.Equal({"AZ1|1010|Cassa|1000,5|250,25|100", "AZ1|2010|Fornitori|0|0|1500,75", "AZ1|4010|Ricavi|0|0|300", "AZ2|1010|Cassa Beta|0|7|0"}, Righe("BilancioEsterno"))
        ' E01's accounts come from the file: the old description "Vecchia cassa" for 1010 becomes
        ' "Cassa", and 2010 and 4010 are added.
        Assert.Equal({"E01|1010|Cassa", "E01|2010|Fornitori", "E01|4010|Ricavi"}, Righe("ContiEsterno"))
        Assert.True(bilancio.Visible And bilancio.Enabled)
        Assert.Equal(File.ReadAllBytes(scelto), File.ReadAllBytes(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Templates), "bilancio.csv")))
    End Sub

    <Fact>
    Public Sub ImportoNonNumericoSegnalaLErroreEInterrompe()
        Dim bilancio = ApriBilancio()
        ' With the sample check box cleared, no confirmation is asked, so no Answer is queued.
        Ctl(Of CheckBox)(bilancio, "chkEsempioContatto").Checked = False
        Scegli(Scrivi("bilancio.csv", Intestazione, "1010;Cassa;dieci;0;0", "2010;Banca;5;0;0"))
        Ctl(Of Button)(bilancio, "cmdComando1").PerformClick()

        ' The first message is the error, followed by the failure message. The stored balance
        ' shows AZ1's old row removed and no row of the file added, and the error is logged to
        ' GestioneIB.txt.
        Assert.StartsWith("Errore: ", Messages(0))
        Assert.Equal({"L'importazione non è andata a buon fine o è stata interrotta."}, Messages.Skip(1))
        Assert.Equal({"AZ2|1010|Cassa Beta|0|7|0"}, Righe("BilancioEsterno"))
        Assert.Contains("Importa Bilancio CSV", File.ReadAllText(Path.Combine(Cartella, "GestioneIB.txt")))
    End Sub

    ' The text driver cannot open its folder: the import stops at the first error instead of going
    ' on with the unopened file and reporting success.
    <Fact>
    Public Sub DriverSenzaCartellaSegnalaLErroreUnaVolta()
        Dim bilancio = ApriBilancio()
        ' Templates is deleted after the form has opened, so the import cannot open its folder.
        Directory.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Templates), True)
        Scegli(Scrivi("bilancio.csv", Intestazione, "1010;Cassa;1;2;3"))
        Ctl(Of Button)(bilancio, "cmdComando1").PerformClick()

        ' Exactly two messages, with no success message after the failure.
        Assert.Equal(2, Messages.Count)
        Assert.Equal("L'importazione non è andata a buon fine o è stata interrotta.", Messages.Last())
        Assert.Equal(BilanciPrima, Righe("BilancioEsterno"))
    End Sub

    <Fact>
    Public Sub AziendaSenzaPianoEsternoNonUsaQuelloDellaPrecedente()
        Dim bilancio = ApriBilancio()
        ' Index 2 is AZ3, the company without an external chart.
        Ctl(Of ComboBox)(bilancio, "cmbAzienda").SelectedIndex = 2
        Ctl(Of CheckBox)(bilancio, "chkEsempioContatto").Checked = False
        Scegli(Scrivi("bilancio.csv", Intestazione, "1010;Cassa;1;2;3"))
        Ctl(Of Button)(bilancio, "cmdComando1").PerformClick()

        Assert.Equal("", Ctl(Of Label)(bilancio, "lblPDCEsterno0").Text)
        ' E01's old account is still there, so the chart of the company shown before was not
        ' reused.
        Assert.Contains("E01|1010|Vecchia cassa", Righe("ContiEsterno"))
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub ImportInterrottoLasciaIlBilancioEChiudeLaFinestra(annullaLaScelta As Boolean)
        Dim bilancio = ApriBilancio()
        Scegli(If(annullaLaScelta, Nothing, Scrivi("bilancio.csv", Intestazione, "1010;Cassa;1;2;3")))
        Answer(DialogResult.No)
        Ctl(Of Button)(bilancio, "cmdComando1").PerformClick()

        Assert.Equal("L'importazione non è andata a buon fine o è stata interrotta.", Messages.Last())
        ' A cancelled choice gives only the failure message. Answering No to the sample
        ' confirmation gives three messages, the last being the failure; in both cases the form is
        ' disposed and no data changes.
        Assert.Equal(If(annullaLaScelta, 1, 3), Messages.Count)
        Assert.True(bilancio.IsDisposed)
        Assert.Equal(BilanciPrima, Righe("BilancioEsterno"))
        Assert.Equal({"E01|1010|Vecchia cassa"}, Righe("ContiEsterno"))
    End Sub

    <Fact>
    Public Sub FileDiEsempioHaLaSolaIntestazioneESiImportaSenzaRighe()
        Dim bilancio = ApriBilancio()
        Dim esempio As String = Path.Combine(Cartella, "esempio.csv")
        Scegli(esempio)
        ' The generated sample is the header alone, ending with a semicolon and no line break, so
        ' importing it reads 0 rows and leaves both balances as seeded.
        Ctl(Of Button)(bilancio, "cmdGeneraFileEsempio").PerformClick()
        Assert.Equal("Conto;Descrizione;Apertura;Dare;Avere;", File.ReadAllText(esempio))
        Scegli(esempio)
        Ctl(Of Button)(bilancio, "cmdComando1").PerformClick()

        Assert.Equal({"Creazione file ultimata.", "Importazione terminata. N. righe di bilancio importate: 0", "Import Terminato."}, Messages)
        Assert.Equal(BilanciPrima, Righe("BilancioEsterno"))
    End Sub
End Class
