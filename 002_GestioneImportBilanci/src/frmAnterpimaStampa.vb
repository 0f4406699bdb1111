''' <summary>
''' A form that prints or previews a Crystal Reports file, driven entirely by shared values
''' (NomeFileReport, Anteprima, NumeroCopie, VersioneDemo, Nomestampa) that must be set before the
''' form loads. Loading the form calls Carica, which takes one of three paths: a "QQ" name passed
''' straight to the viewer, a direct print of a .rpt file, or a preview of it. In demo mode the
''' viewer toolbar is hidden, export is disabled and direct printing is refused. Exceptions are
''' handed to GestioneErrore.
''' </summary>
Public Class frmAnterpimaStampa

    Public Sub Carica()
        Dim cryrepo As New CrystalDecisions.CrystalReports.Engine.ReportDocument

        Try
            Me.Text = GestioneImportBilanci.basModulo.Nomestampa

            ' Demo mode still allows preview, because only the direct-print branch checks
            ' VersioneDemo.
            If VersioneDemo Then
                Me.CRViewer91.DisplayToolbar = False
                Me.EsportaToolStripMenuItem.Enabled = False
            End If

            ' The name "QQ" skips both the extension check and the file check.
            If NomeFileReport = "QQ" Then
                Me.CRViewer91.ReportSource = NomeFileReport
                Me.CRViewer91.Show()
                Me.CRViewer91.Refresh()
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            ' The comparison is upper-cased, so "bilancio.Rpt" passes while "bilancio.pdf" gets
            ' the error message below.
            If Strings.Right(NomeFileReport.ToUpper, 4) = ".RPT" Then
                If VerifyFile(NomeFileReport) Then
                    Cursor.Current = Cursors.WaitCursor

                    If Not Anteprima Then
                        ' Stampa diretta.
                        If Not VersioneDemo Then
                            cryrepo.Load(NomeFileReport)           ' Carica il modulo nel Report
                            Call CollegaReportAlDatabase(cryrepo)                              ' Gestisce la connessione ai dati
                            ' Prints NumeroCopie uncollated copies; a page range of 0 to 0 tells
                            ' Crystal to print all pages.
                            cryrepo.PrintToPrinter(NumeroCopie, False, 0, 0)
                        Else
                            MsgBox("Non disponibile in versione demo.")
                        End If
                        Cursor.Current = Cursors.Default
                    Else
                        ' Anteprima di stampa
                        cryrepo.Load(NomeFileReport)           ' Carica il modulo nel Report
                        Call CollegaReportAlDatabase(cryrepo)                              ' Gestisce la connessione ai dati
                        Me.CRViewer91.ReportSource = cryrepo        ' Visualizza l'anteprima 
                        Me.CRViewer91.Show()
                        Me.CRViewer91.Refresh()
                        Cursor.Current = Cursors.Default
                    End If
                Else
                    MsgBox("Il file di stampa (" & NomeFileReport & ") non esiste o e' danneggiato.", MsgBoxStyle.Critical, "Errore File di Stampa")
                    Cursor.Current = Cursors.Default
                End If
            Else
                MsgBox("Il modulo di stampa che si vuole stampare non esiste o non e' corretto.", MsgBoxStyle.Critical, "Errore File di Stampa")
            End If

        Catch ex As Exception
            ' Any exception from loading, linking or printing is reported under the label
            ' "frmAnteprima_Load".
            GestioneErrore(0, ex.Message, "frmAnteprima_Load", False)
        End Try
    End Sub

    Private Sub frmAnterpimaStampa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Carica()
    End Sub

    Private Sub UscitaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UscitaToolStripMenuItem.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub EsportaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsportaToolStripMenuItem.Click
        ' Uses the viewer's own export dialog; this item is disabled at load in demo mode.
        CRViewer91.ExportReport()
    End Sub
End Class
