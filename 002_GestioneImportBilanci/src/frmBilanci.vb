''' <summary>
''' Main menu form: each command click is routed by its caption text, with the &amp; access-key
''' markers stripped, to open another form, check for updates, or exit. Exiting closes Base, closes
''' this form and ends the process. Any other close goes through FormClosing, which closes owned
''' forms and releases Base. Forms opened with Me as owner close along with this form; the others
''' stay open.
''' </summary>
Public Class frmBilanci

    Private Sub UiCommandManager1_CommandClick(ByVal sender As Object, _
     ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) _
     Handles UiCommandManager1.CommandClick

        Dim strComando As String

        ' Captions carry & access-key markers, so "&Aziende" becomes "Aziende" before matching.
        ' There is no Case Else, so a caption renamed without a matching Case change makes the
        ' click do nothing.
        strComando = Replace(e.Command.Text, "&", "")

        Select Case strComando

            Case "Esci dal programma"
                ' Errors from Base are swallowed so that exit always continues, even if Base was
                ' never opened or is already closed.
                Try
                    Base.Close()
                    Base.dispose()
                Catch ex As Exception
                End Try
                ' Me.Close raises FormClosing, which calls Base.Close again inside its own Try, so
                ' the second close cannot stop the exit. End then terminates the process.
                Me.Close()
                Me.Dispose()
                End
            Case "Aziende"

                ' Me is passed as owner here and at Creazione Bilancio, so these forms stay above
                ' this one and close with it.
                frmAziende.Show(Me)

            Case "Studi"
                frmStudi.Show()

            Case "Anagrafica P.D.C. B.Point"
                frmPDCJaldarel.Show()

            Case "Anagrafica P.D.C. Esterno"
                frmPDCEsterno.Show()
            Case "Mastri"
                frmContiJaldarelM.Show()
            Case "Conti"
                frmContiJaldarelC.Show()
            Case "Sottoconti"
                frmContiJaldarel.Show()
            Case "Gestione P.D.C. Esterno"
                frmContiEsterni.Show()
            Case "Abbinamenti"
                frmAbbinamentiNew.Show()
            Case "Causali B.Point per export movimenti"
                frmCausaliJaldarel.Show()
            Case "Costanti"
                frmCostanti.Show()
            Case "Controllo Abbinamenti"
                frmVerAbbinamenti.Show()
            Case "Import PDC B.Point"
                frmImportP.Show()
            Case "Duplica Abbinamenti"
                frmDuplicaAbb.Show()
            Case "Import Bilanci Esterni"
                frmImpBilancio.Show()
            Case "Creazione Bilancio Per B.Point"
                frmRiclBilancio.Show(Me)
            Case "Stampa Bilancio per abbinamenti"
                frmStampaBilancio.Show()
            Case "Informazioni su ....."
                frmAbout.Show()
            Case "Verifica aggiornamenti in linea"
                basAggiornamenti.ControlloAggiornamentoSito(False, Me)
        End Select
    End Sub

    Private Sub MENUABACO_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles MENUABACO.CommandClick

    End Sub
    
    ''' <summary>
    ''' Runs for every close, including the title-bar button, so Base is released on that path too.
    ''' The owned forms (Aziende, Creazione Bilancio) close with it, as on Windows.
    ''' </summary>
    Private Sub frmBilanci_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        For Each f As Form In Me.OwnedForms
            f.Close()
        Next
        Try
            Base.Close()
            Base.dispose()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmBilanci_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
