Imports GestioneImportBilanci

' Companies: code, names, fiscal code, VAT number, and studio and both charts from combos filled from their tables.
Partial Public Class TabelleBaseTests
    <Fact>
    Public Sub AziendeConStudioEPiani()
        ' The studio combo and the external chart combo list their tables as "code - description",
        ' in code order.
        Dim f = ApriVoce(Avvio({"StudiJaldarel", "S1", "Primo"}, {"StudiJaldarel", "S2", "Secondo"}, {"PDCJaldarel", "B1", "Piano"},
                               {"PDCEsterno", "E1", "Uno"}, {"PDCEsterno", "E2", "Due"}), "Aziende", GetType(frmAziende))
        Assert.Equal({"S1 - Primo", "S2 - Secondo"}, Campo(Of ComboBox)(f, "cmbDato", 0).Items.Cast(Of String)())
        Assert.Equal({"E1 - Uno", "E2 - Due"}, Campo(Of ComboBox)(f, "cmbDato", 2).Items.Cast(Of String)())
        ' The code is typed as "az1" but stored as "AZ1", so the company form upper-cases its
        ' code.
        Digita(f, 0, "az1")
        Digita(f, 1, "Rossi srl")
        Digita(f, 2, "RSSMRA80A01H501U")
        Digita(f, 3, "01234567890")
        Scegli(Campo(Of ComboBox)(f, "cmbDato", 0), "S2")
        Scegli(Campo(Of ComboBox)(f, "cmbDato", 1), "B1")
        Scegli(Campo(Of ComboBox)(f, "cmbDato", 2), "E2")
        Premi(f, "cmdComando2")
        Digita(f, 0, "az0")
        Digita(f, 1, "Bianchi spa")
        Digita(f, 2, "BNCGPP70A01F205X")
        Digita(f, 3, "09876543210")
        Scegli(Campo(Of ComboBox)(f, "cmbDato", 0), "S1")
        Scegli(Campo(Of ComboBox)(f, "cmbDato", 1), "B1")
        Scegli(Campo(Of ComboBox)(f, "cmbDato", 2), "E1")
        Premi(f, "cmdComando2")
        ' Rows read back as studio, code, name, fiscal code, VAT number, chart and external chart,
        ' sorted ordinally, so the S1 row comes first. The list shows them in that same order.
        Dim attese = {"S1|AZ0|Bianchi spa|BNCGPP70A01F205X|09876543210|B1|E1", "S2|AZ1|Rossi srl|RSSMRA80A01H501U|01234567890|B1|E2"}
        Assert.Equal(attese, Righe("Aziende"))
        Assert.Equal(attese, Elenco(f))
        ' The company code is in the list's second column, hence column 1.
        ClicRiga(f, "AZ1", 1)
        Assert.Equal("S2 - Secondo", Campo(Of ComboBox)(f, "cmbDato", 0).Text)
        Assert.Equal("E2 - Due", Campo(Of ComboBox)(f, "cmbDato", 2).Text)
        Digita(f, 1, "Rossi e figli srl")
        Scegli(Campo(Of ComboBox)(f, "cmbDato", 2), "E1")
        ' AZ1 already exists, so saving asks "Confermi modifica?", and Yes writes the new name and
        ' external chart.
        Answer(DialogResult.Yes)
        Premi(f, "cmdComando2")
        Assert.Contains("S2|AZ1|Rossi e figli srl|RSSMRA80A01H501U|01234567890|B1|E1", Righe("Aziende"))
        ClicRiga(f, "AZ0", 1)
        Answer(DialogResult.Yes)
        ' cmdComando5 deletes the selected company after "Confermi eliminazione?" is answered Yes.
        Premi(f, "cmdComando5")
        Assert.Equal({"S2|AZ1|Rossi e figli srl|RSSMRA80A01H501U|01234567890|B1|E1"}, Righe("Aziende"))
        Assert.Equal(Righe("Aziende"), Elenco(f))
        Assert.Equal({"Confermi modifica?", "Confermi eliminazione?"}, Messages)
        SenzaErrori()
    End Sub
End Class
