Imports System.IO
Imports GestioneImportBilanci

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Start-up, the main window's menus and toolbar, and leaving the program.</summary>
Public Class AvvioTests
    <Fact>
    Public Sub PrimoAvvioApreLaFinestraPrincipaleConArchivioAperto()
        ' Avvia is called with no arguments, which is the first start on a new machine; the checks
        ' that follow expect a five-entry menu bar (the "&" accelerator marks are stripped before
        ' comparing), at least one toolbar that is not the menu strip and has items, and an
        ' archive connection to Archivio.mdb inside Cartella.
        Dim principale = Avvia()
        Assert.Equal("4.0.0", VersioneMostrata)
        Assert.Equal("Gestione Import Bilanci per B.Point", principale.Text)
        Assert.Equal({"File", "Tabelle", "Utilità e controlli", "Gestione bilanci", "?"}, principale.MainMenuStrip.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text.Replace("&", "")).ToArray())
        Assert.Contains(principale.Controls.OfType(Of ToolStrip)(), Function(b) Not TypeOf b Is MenuStrip AndAlso b.Items.Count > 0)
        Assert.Contains(Cartella & "\Archivio.mdb", Modulo("Base").ConnectionString)
        ' The DELETE shows that the archive connection is open and usable after start-up; the
        ' closing test expects the same statement to throw InvalidOperationException once the main
        ' window is closed.
        Modulo("Base").Execute("DELETE * FROM [StudiJaldarel]")
        Assert.Single(Application.OpenForms.OfType(Of frmBilanci)())
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub SecondoAvvioProsegueConLaProva()
        ' The first start is closed, so the second start runs on the same machine, where the
        ' stored licence value (read with "" as the default when missing) must come out unchanged.
        Avvia().Close()
        Dim licenza As String = GetSetting("Importbilanci", "Costanti", "NLicenza4", "")
        Dim principale = Avvia(nuovaMacchina:=False)
        Assert.True(principale.Visible)
        Assert.Equal(licenza, GetSetting("Importbilanci", "Costanti", "NLicenza4", ""))
    End Sub

    <Fact>
    Public Sub OgniComandoApreLaSuaFinestra()
        ' Each key is the text of a command and each value is the form type that command must
        ' show; the key set includes items from every top menu and the About entry.
        Dim finestre As New Dictionary(Of String, Type) From {
            {"Aziende", GetType(frmAziende)},
            {"Studi", GetType(frmStudi)},
            {"Anagrafica P.D.C. B.Point", GetType(frmPDCJaldarel)},
            {"Anagrafica P.D.C. Esterno", GetType(frmPDCEsterno)},
            {"Mastri", GetType(frmContiJaldarelM)},
            {"Conti", GetType(frmContiJaldarelC)},
            {"Sottoconti", GetType(frmContiJaldarel)},
            {"Gestione P.D.C. Esterno", GetType(frmContiEsterni)},
            {"Abbinamenti", GetType(frmAbbinamentiNew)},
            {"Causali B.Point per export movimenti", GetType(frmCausaliJaldarel)},
            {"Costanti", GetType(frmCostanti)},
            {"Controllo Abbinamenti", GetType(frmVerAbbinamenti)},
            {"Import PDC B.Point", GetType(frmImportP)},
            {"Duplica Abbinamenti", GetType(frmDuplicaAbb)},
            {"Import Bilanci Esterni", GetType(frmImpBilancio)},
            {"Creazione Bilancio Per B.Point", GetType(frmRiclBilancio)},
            {"Stampa Bilancio per abbinamenti", GetType(frmStampaBilancio)},
            {"Informazioni su .....", GetType(frmAbout)}
        }
        Dim principale = Avvia()
        For Each voce In finestre
            ' Every item returned for a text is clicked in turn, so a command reachable from more
            ' than one place is checked in each place.
            Dim comandi = Voci(principale, voce.Key)
            Assert.NotEmpty(comandi)
            For Each comando As ToolStripItem In comandi
                comando.PerformClick()
                Dim aperta As Form = Nothing
                ' The form is found by polling for a visible one of the expected type; the lambda
                ' stores it in the captured variable so it can be closed before the next command
                ' is clicked.
                WaitFor(Function()
                            aperta = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType() Is voce.Value AndAlso f.Visible)
                            Return aperta IsNot Nothing
                        End Function)
                aperta.Close()
            Next
        Next
        ' After all the windows are opened and closed, no message may start with "Errore", and no
        ' GestioneIB.txt may appear in the data folder.
        Assert.DoesNotContain(Messages, Function(m) m.StartsWith("Errore"))
        Assert.False(File.Exists(Path.Combine(Cartella, "GestioneIB.txt")))
    End Sub

    <Fact>
    Public Sub ChiusuraDellaFinestraPrincipaleChiudeLArchivioELeSueFinestre()
        Dim principale = Avvia()
        Dim aziende = Apri(Of frmAziende)(principale, "Aziende")
        principale.Close()
        Assert.DoesNotContain(aziende, Application.OpenForms.Cast(Of Form)())
        ' The same DELETE that works after start-up must now throw, which shows that closing the
        ' main window also closed the archive.
        Assert.Throws(Of InvalidOperationException)(Sub() Modulo("Base").Execute("DELETE * FROM [StudiJaldarel]"))
    End Sub

    ' The program in a process of its own on a new machine, driven with xdotool through the
    ' windows that Mono gives each control.
    Private Function Xdotool(argomenti As String) As String
        ' Each call gets at most 30 seconds before the process is killed; the captured output is
        ' then read and trimmed.
        Dim p = Process.Start(New ProcessStartInfo("xdotool", argomenti) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        If Not p.WaitForExit(30000) Then p.Kill()
        Return p.StandardOutput.ReadToEnd().Trim()
    End Function

    Private Function Finestre(nome As String) As String()
        ' The name is anchored with ^ and $ so only exact titles match; xdotool prints one window
        ' id per line, and empty entries are dropped so no match gives an empty array.
        Return Xdotool("search --onlyvisible --name ""^" & nome & "$""").Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ' A click in the middle of the control's window (the first of that name not among those given).
    Private Sub Premi(nome As String, Optional x As Integer = -1, Optional y As Integer = -1, Optional altre() As String = Nothing)
        Dim finestra As String = Nothing
        WaitFor(Function()
                    ' Windows listed in altre were open before the program started, so a window
                    ' with the same title from another run is never clicked.
                    finestra = Finestre(nome).Except(If(altre, {})).FirstOrDefault()
                    Return finestra IsNot Nothing
                End Function, 30)
        ' getwindowgeometry --shell prints KEY=VALUE lines, which become a dictionary; for example
        ' WIDTH=80 and HEIGHT=20 give a click at 40,10.
        Dim misure = Xdotool("getwindowgeometry --shell " & finestra).Split(ControlChars.Lf).Select(Function(r) r.Split("="c)).ToDictionary(Function(r) r(0), Function(r) CInt(r(1)))
        ' A negative x selects the centre of the window, and y is recomputed with it; a given x
        ' keeps the y passed by the caller.
        If x < 0 Then x = misure("WIDTH") \ 2 : y = misure("HEIGHT") \ 2
        Xdotool("mousemove --window " & finestra & " " & x & " " & y & " click 1")
    End Sub

    Private Const Principale As String = "Gestione Import Bilanci per B.Point"

    Private Function Programma() As Process
        ' The program runs in a separate mono process, from the Debug net48 build under the
        ' repository root.
        Dim avvio As New ProcessStartInfo("mono", """" & Path.Combine(RepoRoot(), "002_GestioneImportBilanci", "src", "bin", "Debug", "net48", "GestioneImportBilanci.exe") & """") With {.UseShellExecute = False}
        ' NewMachine runs before Process.Start so the new process starts in the new-machine state.
        NewMachine()
        Return Process.Start(avvio)
    End Function

    Private Sub Chiudi(programma As Process)
        ' A program that has already exited is only disposed; one still running is killed first,
        ' so no test leaves a process behind.
        If Not programma.HasExited Then programma.Kill()
        programma.Dispose()
    End Sub

    <Fact>
    Public Sub EsciDalDialogoDiAttivazioneTerminaSenzaFinestraPrincipale()
        ' The main windows and "Esci" buttons open before the start are recorded, so only windows
        ' of the new process are pressed or counted.
        Dim principali = Finestre(Principale)
        Dim pulsanti = Finestre("Esci")
        Dim programma = Me.Programma()
        Try
            Premi("Esci", altre:=pulsanti)
            Assert.True(programma.WaitForExit(20000))
            ' Leaving from the activation dialog must end the process within 20 seconds without
            ' showing any new main window.
            Assert.Empty(Finestre(Principale).Except(principali))
        Finally
            Chiudi(programma)
        End Try
    End Sub

    <Fact>
    Public Sub EsciDalProgrammaTermina()
        Dim principali = Finestre(Principale)
        Dim programma = Me.Programma()
        Try
            ' The demo-mode option is pressed first, then "Avanti >>", and then the new main
            ' window is clicked at 30,14.
            Premi("Modalit.*dimostrativa valida 15 giorni")
            Premi("Avanti >>")
            Premi(Principale, 30, 14, principali)
            Threading.Thread.Sleep(500)
            ' After a 500 ms pause for the click to take effect, Down and Return are sent, and the
            ' process must then end within 20 seconds.
            Xdotool("key Down Return")
            Assert.True(programma.WaitForExit(20000))
        Finally
            Chiudi(programma)
        End Try
    End Sub
End Class
