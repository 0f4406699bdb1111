Imports GestioneImportBilanci

' The causali of the movements export and the export constants.
Partial Public Class TabelleBaseTests
    ''' <summary>
    ''' Seeds one causale, "9|Chiusura|Avere", then adds two, edits one and deletes one, checking
    ''' both the table and the list after each step.
    ''' </summary>
    <Fact>
    Public Sub CausaliConIlLoroTipo()
        Dim f = ApriVoce(Avvio({"CausaliJaldarel", "9", "Chiusura", "Avere"}), "Causali B.Point per export movimenti", GetType(frmCausaliJaldarel))
        ' The type combo offers twelve choices.
        Assert.Equal(12, Ctl(Of ComboBox)(f, "cmbTipo").Items.Count)
        Digita(f, 0, "d1")
        Digita(f, 1, "Fatture clienti")
        Ctl(Of ComboBox)(f, "cmbTipo").SelectedItem = "Dare Cliente"
        Premi(f, "cmdComando2")
        Digita(f, 0, "a'1")
        Digita(f, 1, "Apertura fornitori")
        Ctl(Of ComboBox)(f, "cmbTipo").SelectedItem = "Avere Fornitore Apertura"
        Premi(f, "cmdComando2")
        ' The code is saved upper-cased with its apostrophe kept ("a'1" becomes "A'1"). Rows come
        ' back in code order: "9", then "A'1", then "D1".
        Assert.Equal({"9|Chiusura|Avere", "A'1|Apertura fornitori|Avere Fornitore Apertura", "D1|Fatture clienti|Dare Cliente"}, Righe("CausaliJaldarel"))
        Assert.Equal(Righe("CausaliJaldarel"), Elenco(f))
        ClicRiga(f, "D1")
        Assert.Equal("Dare Cliente", Ctl(Of ComboBox)(f, "cmbTipo").Text)
        Digita(f, 1, "Incassi clienti")
        Ctl(Of ComboBox)(f, "cmbTipo").SelectedItem = "Avere Cliente"
        ' Saving over an existing code asks "Confermi modifica?", so the Yes is queued before the
        ' button is pressed.
        Answer(DialogResult.Yes)
        Premi(f, "cmdComando2")
        Assert.Contains("D1|Incassi clienti|Avere Cliente", Righe("CausaliJaldarel"))
        ClicRiga(f, "A'1")
        Answer(DialogResult.Yes)
        Premi(f, "cmdComando5")
        Assert.Equal({"9|Chiusura|Avere", "D1|Incassi clienti|Avere Cliente"}, Righe("CausaliJaldarel"))
        Assert.Equal(Righe("CausaliJaldarel"), Elenco(f))
        ' Only the edit and the delete ask for confirmation. The two inserts show no message box.
        Assert.Equal({"Confermi modifica?", "Confermi eliminazione?"}, Messages)
        SenzaErrori()
    End Sub

    <Fact>
    Public Sub CostantiSalvateNellUnicaRigaERimostrate()
        Dim principale = Avvio()
        Dim f = ApriVoce(principale, "Costanti", GetType(frmCostanti))
        ' Before anything is typed, the sixth field already holds "ZZIMPO".
        Assert.Equal("ZZIMPO", Campo(Of TextBox)(f, "txtDato", 5).Text)
        ' Types each value into the field of the same index, 0 to 5.
        For Each c In {"105001", "24", "2024", "106001", "206001", "ZZABC"}.Select(Function(t, i) (t, i))
            Digita(f, c.i, c.t)
        Next
        Premi(f, "cmdComando2")
        ' A second save after changing field 1 rewrites the single row instead of adding one, and
        ' asks for nothing (see Messages below).
        Digita(f, 1, "25")
        Premi(f, "cmdComando2")
        ' The expected date is built through CDate in the current culture, so its text matches the
        ' stored column.
        Dim data = CStr(CDate("30/12/" & (Year(Now) - 1)))
        ' Six-digit account codes are stored dotted as one, two and three digits: "105001" becomes
        ' "1.05.001". The "S" and the date columns follow.
        Assert.Equal({"1.05.001|25|2024|1.06.001|2.06.001|ZZABC|S|" & data}, Righe("Costanti"))
        Premi(f, "cmdComando4")
        f = ApriVoce(principale, "Costanti", GetType(frmCostanti))
        ' After closing and reopening, the fields show the stored values with the dots removed
        ' again.
        Assert.Equal({"105001", "25", "2024", "106001", "206001", "ZZABC"}, Enumerable.Range(0, 6).Select(Function(i) Campo(Of TextBox)(f, "txtDato", i).Text))
        Assert.Empty(Messages)
        SenzaErrori()
    End Sub
End Class
