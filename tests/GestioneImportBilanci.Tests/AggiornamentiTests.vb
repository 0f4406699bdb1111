Imports System.IO
Imports System.Threading
Imports GestioneImportBilanci

''' <summary>The About window (version, update priority, links), the manual update check and the
''' update check and access log that every start runs.</summary>
Public Class AggiornamentiTests
    ''' <summary>
    ''' Names of the two programs the main program launches from the folder saved under
    ''' Costanti/PathLiveUpdate.
    ''' </summary>
    Private Const Aggiornatore As String = "ZallaFenLiveUpdate.exe"
    Private Const LogAccesso As String = "ZallaFenLogAccesso.exe"

    Private Shared Function Impostazione(sezione As String, chiave As String) As String
        ' Returns an empty string when the setting was never saved.
        Return GetSetting("ZallaFenLiveUpdate", sezione, chiave, "")
    End Function

    ' The updater and the access-log programs, as their installer puts them in a folder of their
    ' own and records it; each notes every launch in a file beside it.
    Private Shared Function Installa() As String
        ' The path is built with "/" because the program joins folder and file name by plain
        ' concatenation, and the scripts below are shell scripts.
        Dim dove As String = Path.Combine(Cartella, "LiveUpdate") & "/"
        Directory.CreateDirectory(dove)
        For Each programma As String In {Aggiornatore, LogAccesso}
            ' "$0.lanci" puts the log beside each script, one line per launch.
            File.WriteAllText(dove & programma, "#!/bin/sh" & vbLf & "echo lancio >> ""$0.lanci""" & vbLf)
            ' The scripts need the executable bit to be launched; the test waits so it is set
            ' before the start.
            Process.Start("chmod", "+x """ & dove & programma & """").WaitForExit()
        Next
        SaveSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", dove)
        Return dove
    End Function

    ' A start on a machine where the updater and the access log are installed, with that priority.
    Private Shared Function AvviaConAggiornatore(priorita As String) As frmBilanci
        ' A fresh folder per start. Avvia with nuovaMacchina False then keeps it and its settings.
        Cartella = NewMachine()
        Installa()
        ' An empty priority leaves the setting unsaved, so the program uses its default.
        If priorita <> "" Then SaveSetting("ZallaFenLiveUpdate", "ImportBilanci", "Priorità", priorita)
        Return Avvia(nuovaMacchina:=False)
    End Function

    ' How many times the program was launched, once any launch under way has noted itself.
    Private Shared Function Lanci(dove As String, programma As String) As Integer
        ' Launches run on their own, so the test waits for them to write their line before
        ' counting.
        Thread.Sleep(500)
        Dim registro As String = dove & programma & ".lanci"
        Return If(File.Exists(registro), File.ReadAllLines(registro).Length, 0)
    End Function

    ' The COSTANTIUFF row AGGIORNAMENTO: its date, or Nothing when there is no row; a new value
    ' replaces the date when given.
    Private Shared Function RigaAggiornamento(Optional nuova As String = Nothing) As String
        Dim cn As New ADODB.Connection
        cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Cartella & "\archivio.mdb;")
        Dim rs As New ADODB.Recordset
        ' A keyset cursor with optimistic locking lets the row be updated in place.
        rs.Open("SELECT * FROM COSTANTIUFF WHERE CODICE='AGGIORNAMENTO'", cn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Dim valore As String = Nothing
        ' With no AGGIORNAMENTO row, Nothing is returned and no value is written.
        If Not rs.EOF Then
            If nuova IsNot Nothing Then
                rs.Fields("Descrizione").Value = nuova
                rs.Update()
            End If
            valore = CStr(rs.Fields("Descrizione").Value)
        End If
        rs.Close()
        cn.Close()
        Return valore
    End Function

    Private Shared ReadOnly Property Oggi As String
        Get
            ' The same dd/MM/yyyy format the tests use to write a past date into the row.
            Return Date.Today.ToString("dd/MM/yyyy")
        End Get
    End Property

    ' What the user does in the InputBox that asks for the key: types it and presses OK.
    Private Shared Sub RispondiChiave(chiave As String)
        ' The key prompt is a plain Form, matched by its exact type and its title.
        Poi(Function(f) f.GetType() Is GetType(Form) AndAlso f.Text = "Priorità aggiornamenti",
            Sub(box)
                box.Controls.OfType(Of TextBox)().Single().Text = chiave
                box.Controls.OfType(Of Button)().Single(Function(b) b.Text = "OK").PerformClick()
            End Sub)
    End Sub

    <Theory>
    <InlineData(1, "LIVEUPDATE", "3", "Priorità aggiornamenti variata.")>
    <InlineData(1, "liveupdate", "", "Variazione priorità aggiornamenti non riuscita.")>
    <InlineData(2, Nothing, "", Nothing)>
    Public Sub InformazioniMostranoLaVersioneESalvanoLaPriorita(pressioniF10 As Integer, chiave As String, salvata As String, messaggio As String)
        Dim principale = Avvia()
        Dim info = Apri(Of frmAbout)(principale, "Informazioni su .....")
        ' With no saved priority, the level shown is 10.
        Assert.Equal("4.0.0 - Livello: 10", Ctl(Of Label)(info, "lblVerN").Text)
        Dim cursore = Ctl(Of Janus.Windows.EditControls.UITrackBar)(info, "sldPriorita")
        Assert.False(cursore.Visible)
        For i As Integer = 1 To pressioniF10
            ' F10 toggles the slider: odd presses show it and even presses hide it. With 2 presses
            ' it ends hidden.
            Dim visibile As Boolean = i Mod 2 = 1
            Process.Start(New ProcessStartInfo("xdotool", "search --sync --onlyvisible --name ""^Info$"" windowfocus --sync key F10") With {.UseShellExecute = False}).WaitForExit()
            WaitFor(Function() cursore.Visible = visibile)
        Next
        ' The slider is set to 3 even when hidden. Only the visible case asks for a key and saves.
        cursore.Value = 3
        ' "LIVEUPDATE" is accepted and saves 3. "liveupdate" is refused, so the key check is
        ' case-sensitive and nothing is saved.
        If chiave IsNot Nothing Then RispondiChiave(chiave)
        Ctl(Of Button)(info, "cmdOK").PerformClick()
        Assert.True(info.IsDisposed)
        Assert.Equal(salvata, Impostazione("ImportBilanci", "Priorità"))
        Assert.Equal(If(messaggio Is Nothing, {}, {messaggio}), Messages.ToArray())
        info = Apri(Of frmAbout)(principale, "Informazioni su .....")
        ' Reopening shows the saved priority, or 10 when none was saved.
        Assert.Equal("4.0.0 - Livello: " & If(salvata = "", "10", salvata), Ctl(Of Label)(info, "lblVerN").Text)
        Assert.Equal(If(salvata = "", 10, 3), Ctl(Of Janus.Windows.EditControls.UITrackBar)(info, "sldPriorita").Value)
    End Sub

    <Fact>
    Public Sub CollegamentiDelleInformazioniApronoSitoEPosta()
        Dim info = Apri(Of frmAbout)(Avvia(), "Informazioni su .....")
        Dim clic As New List(Of Action)
        For Each nome As String In {"LinkLabel1", "LinkLabel2"}
            Dim collegamento = Ctl(Of LinkLabel)(info, nome)
            ' LinkLabel has no public click, so its protected handler is invoked with the first
            ' link.
            clic.Add(Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(collegamento, {New LinkLabelLinkClickedEventArgs(collegamento.Links(0))}))
        Next
        For Each nome As String In {"PushButton1", "PushButton3"}
            Dim pulsante = Ctl(Of Button)(info, nome)
            clic.Add(Sub() pulsante.PerformClick())
        Next
        ' Each click opens one target, in the order the links and buttons are clicked.
        Assert.Equal({"http://www.studioalfa.example", "mailto:info@studioalfa.example", "http://www.studioalfa.example", "http://www.studioalfa.example/registrati.aspx"}, ApertiCon(clic.ToArray()))
        Assert.Empty(Messages)
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("0")>
    Public Sub VerificaInLineaLanciaLAggiornatoreEAnnotaLaData(priorita As String)
        Dim principale = AvviaConAggiornatore(priorita)
        Dim programmi As String = Impostazione("Costanti", "PathLiveUpdate")
        ' Starting the program launched the updater once.
        Assert.Equal(1, Lanci(programmi, Aggiornatore))
        ' The program details are deleted so the next assertions show the manual check writes them
        ' again.
        DeleteSetting("ZallaFenLiveUpdate", "InfoProgramma")
        ' With the default priority, the row is set to yesterday. With "0", no row exists, as the
        ' final check shows.
        If priorita = "" Then RigaAggiornamento(Date.Today.AddDays(-1).ToString("dd/MM/yyyy"))
        ' The manual check launches the updater whatever date the row holds.
        Voci(principale, "Verifica aggiornamenti in linea").OfType(Of ToolStripMenuItem)().First().PerformClick()
        Assert.Equal(2, Lanci(programmi, Aggiornatore))
        Assert.Equal(programmi, Impostazione("Costanti", "PathLiveUpdate"))
        Assert.Equal("ImportBilanci", Impostazione("InfoProgramma", "NomeProgramma"))
        Assert.Equal("4000000", Impostazione("InfoProgramma", "RelProgramma"))
        ' Only the default priority records today's date; with "0" the row stays absent.
        Assert.Equal(If(priorita = "", Oggi, Nothing), RigaAggiornamento())
        Assert.Empty(Messages)
    End Sub

    <Theory>
    <InlineData("", Nothing, 1, 2)>
    <InlineData("", "ieri", 2, 2)>
    <InlineData("", "MAI", 1, 2)>
    <InlineData("0", Nothing, 2, 0)>
    Public Sub AvvioControllaGliAggiornamentiUnaVoltaAlGiorno(priorita As String, riga As String, lanciAggiornatore As Integer, lanciLog As Integer)
        AvviaConAggiornatore(priorita).Close()
        Dim programmi As String = Impostazione("Costanti", "PathLiveUpdate")
        Assert.Equal(Path.Combine(Cartella, "LiveUpdate") & "/", programmi)
        Assert.Equal("ImportBilanci", Impostazione("InfoProgramma", "NomeProgramma"))
        Assert.Equal("4000000", Impostazione("InfoProgramma", "RelProgramma"))
        ' The first start writes today's date unless the priority is "0".
        Assert.Equal(If(priorita = "0", Nothing, Oggi), RigaAggiornamento())
        ' "ieri" becomes yesterday's date, and "MAI" is written as it stands.
        If riga IsNot Nothing Then RigaAggiornamento(If(riga = "ieri", Date.Today.AddDays(-1).ToString("dd/MM/yyyy"), riga))
        Assert.True(Avvia(nuovaMacchina:=False).Visible)
        ' With a default priority, a second start on the same day or with "MAI" does not relaunch
        ' the updater; yesterday's date does. With "0" it runs at every start.
        Assert.Equal(lanciAggiornatore, Lanci(programmi, Aggiornatore))
        ' The access log runs at every start with the default priority and never with "0".
        Assert.Equal(lanciLog, Lanci(programmi, LogAccesso))
        ' The row ends as today's date, except that "MAI" is kept and "0" leaves no row.
        Assert.Equal(If(priorita = "0", Nothing, If(riga = "MAI", riga, Oggi)), RigaAggiornamento())
        Assert.Empty(Messages)
    End Sub
End Class
