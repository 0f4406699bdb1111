' Splash form that prepares the program on load and then hands over to the main window. Loading
' stores a default data folder if none is saved, waits for the activation check, ends the process
' when no licence is found, and opens the shared database connection. It then starts Timer1, and
' whichever comes first (its tick, a click or Enter) stops the timer and calls ApriProgramma.
Imports RegistrazioneImportBilanci
Public Class frmStart


    Private Sub frmStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ' Stopping the timer first keeps a later tick from calling ApriProgramma a second time.
        Timer1.Enabled = False
        ApriProgramma()
    End Sub

    Private Sub frmStart_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyData = Keys.Enter Then
            Timer1.Enabled = False
            ApriProgramma()
        End If
    End Sub

    Private Sub frmStart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim RecordImport As New RegistrazioneImportBilanci.clsRegistrazioneimportBilanci
        lblVerN.Text = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
        ' An empty saved value means first run, so the common application-data path is built and
        ' saved for later launches.
        Cartelladtb = GetSetting("Importbilanci", "Costanti", "Connessione", "")
        If Len(Cartelladtb) = 0 Then
            Cartelladtb = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            Cartelladtb = Cartelladtb & "\ZallaFen\Gestioneimportbilanci"
            SaveSetting("Importbilanci", "Costanti", "Connessione", Cartelladtb)
        End If

        RecordImport.ControlloAttivazione()

        Cursor.Current = Cursors.WaitCursor
        ' This loop keeps the UI thread busy until the activation check reports it has finished.
        Do Until RecordImport.FinitoAttivazione()
            Cursor.Current = Cursors.WaitCursor
        Loop
        Cursor.Current = Cursors.Default
        ' End stops the whole process at once, so without a licence no connection is opened and no
        ' form is shown.
        If RecordImport.PresenzaLicenza() = False Then

            End
        End If

        RecordImport = Nothing
        Cursor.Current = Cursors.Default

        ConnessioneVista = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Cartelladtb & "\Archivio.mdb;Jet OLEDB:Database Password=<DATABASE_PASSWORD>;"
        Base.ConnectionString = ConnessioneVista
        Base.Open()

        ' The timer starts only after the database is open, so ApriProgramma always finds the
        ' connection ready.
        Timer1.Enabled = True
    End Sub

    Private Sub ApriProgramma()

        Dim Vista As New frmBilanci

        LanciaLogDiAccesso()
        ControlloAggiornamentoSito(True, Me)
        Vista.Show()

        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        ApriProgramma()
    End Sub

    Public Sub LanciaLogDiAccesso()
        Dim PriorityUpd As String
        Dim PathLiveUpd As String
        Dim Rel As String
        'Legge se è attivato Priorità flash.
        PriorityUpd = GetSetting("ZallaFenLiveUpdate", "ImportBilanci", "Priorità", "")
        ' The log step is skipped only when the setting is exactly "0", so an unset (empty) value
        ' still runs it.
        If PriorityUpd <> "0" Then
            PathLiveUpd = GetSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\WelvaNor\ZallaFenLiveUpdate\")
            SaveSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", PathLiveUpd)

            SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "NomeProgramma", "ImportBilanci")
            ' Minor and revision are padded to three digits, so version 2.5.13 gives "2" & "005" &
            ' "013" = "2005013".
            Rel = My.Application.Info.Version.Major & Format(My.Application.Info.Version.Minor, "000") & Format(My.Application.Info.Version.Revision, "000")
            SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "RelProgramma", Rel)
            If System.IO.File.Exists(PathLiveUpd & "ZallaFenLogAccesso.exe") Then
                ApriLink(PathLiveUpd & "ZallaFenLogAccesso.exe")
            End If
        End If


    End Sub
End Class
