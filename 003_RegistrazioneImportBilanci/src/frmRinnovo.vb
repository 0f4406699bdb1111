''' <summary>
''' A three-step wizard for renewing or activating the licence, in which only one of the panels
''' grp1, grp2 and grp3 is visible at a time. cmdNext acts on the visible panel and the chosen
''' option, and cmdPrev walks back through the panels. grp1 offers the trial, activation or purchase
''' options; grp2 offers online or telephone activation; grp3 takes a code typed by an operator. The
''' outcome is passed on through the shared flags LicenzaCorretta, Uscita and StoUscendo, and
''' GiorniRinnovo decides how the form opens and how cmdExit ends.
''' </summary>
Public Class frmRinnovo

    Private Sub frmRinnovo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A negative day count means the licence has already expired, so the trial option is
        ' disabled and purchase is preselected. CInt rounds a fractional count, for example 12.6
        ' is shown as 13.
        If GiorniRinnovo < 0 Then
            lblMess.Text = "Attenzione la licenza è scaduta"
            optTipoLicenza30.Enabled = False
            optTipoLicenza30.Checked = False
            optAcquista.Checked = True
        Else
            lblMess.Text = "Attenzione la licenza scadrà tra " & CInt(GiorniRinnovo) & " giorni"
        End If
    End Sub

    Private Sub optAttivazione_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAttivazione.CheckedChanged
        ' The licence field can be edited only while activation is chosen, and it is the same text
        ' later sent online or shown in grp3.
        lblAttivaLicenza.Enabled = optAttivazione.Checked
        txtLicenza.Enabled = optAttivazione.Checked
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim oSkey As New SKeyImportBilanci40.LicenzaImportBilanci
        Dim oConn As New ADODB.Connection
        Dim oRs As New ADODB.Recordset
        Dim sPath As String

        ' The setting holds the folder that contains archivio.mdb. The connection string is built
        ' on every click, but only a successful online activation uses it.
        sPath = GetSetting("Importbilanci", "Costanti", "Connessione", "")
        sPath = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sPath & "\archivio.mdb;Mode=ReadWrite|Share Deny None;Persist Security Info=False;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"

        Cursor.Current = Cursors.WaitCursor

        If grp1.Visible Then
            ' The trial option closes the form with the licence treated as correct and without
            ' contacting anything.
            If optTipoLicenza30.Checked = True Then
                LicenzaCorretta = True
                Uscita = True
                Cursor.Current = Cursors.Default
                Me.Close()
                Me.Dispose()
            ElseIf optAttivazione.Checked = True Then
                grp1.Visible = False
                cmdPrev.Visible = True
                grp2.Visible = True
            ElseIf optAcquista.Checked = True Then
                Cursor.Current = Cursors.WaitCursor
                ApriLink("http://www.importbilanci.example/prodotti/importbilanci/vetrina.aspx")
                Cursor.Current = Cursors.Default
                StoUscendo = True
                Uscita = True
                LicenzaCorretta = False
                Me.Close()
                Me.Dispose()
            End If
        ElseIf grp2.Visible Then
            ' The online path takes the machine code from oSkey, asks the service for the matching
            ' activation code, and then asks it to activate, which returns a status.
            If optAttivazioneOnline.Checked Then
                Cursor.Current = Cursors.WaitCursor
                Dim oServizioAttivazioni As New ServizioAttivazioniImportBilanci.ServizioAttivazioniImportBilanci
                Dim CodiceMacchina As String
                Dim CodiceAttivazioneCalcolato As String
                Dim Stato As Integer
                Stato = 999

                ' On Error Resume Next stays in effect up to the On Error GoTo 0 after the Select. A
                ' failure in any of these three calls leaves Stato at 999 and ends in Case Else.
                ' Errors while saving the licence or writing to the database in Case 0 are also
                ' skipped.
                On Error Resume Next
                CodiceMacchina = oSkey.CodiceMacchinaRilevato
                On Error Resume Next
                CodiceAttivazioneCalcolato = oServizioAttivazioni.CodiceAttivazione(CodiceMacchina, txtLicenza.Text)
                On Error Resume Next
                Stato = oServizioAttivazioni.AttivaLicenza(CodiceMacchina, CodiceAttivazioneCalcolato, txtLicenza.Text, Now, True)
                ' Statuses 1, 2 and 3 and any other value all switch the choice to telephone
                ' activation. A second click on Next then opens grp3 with the codes to read out.
                Select Case Stato
                    Case 0
                        MsgBox("Licenza attivata correttamente.", MsgBoxStyle.Information, Me.Text)
                        ' The activation code computed by the service, not the typed licence,
                        ' becomes the saved licence number.
                        oSkey.NLicenza = CodiceAttivazioneCalcolato
                        oSkey.SalvaLicenza()

                        oConn.ConnectionString = sPath
                        oConn.Open()
                        ' Keyset cursor (1) with optimistic locking (3) allows the update. The
                        ' table is treated as holding one row: an empty table gets a new row,
                        ' otherwise the first row's timestamp is overwritten.
                        oRs.Open("SELECT AttivazioneDB FROM AttivazioneDB", oConn, 1, 3)

                        If oRs.EOF Then oRs.AddNew()
                        oRs.Fields("AttivazioneDB").Value = Now
                        oRs.Update()
                        oRs.Close()
                        oConn.Close()
                        oConn = Nothing
                        oRs = Nothing

                        Uscita = True
                        Me.Close()
                        Me.Dispose()

                    Case 1
                        MsgBox("Impossibile attivare la licenza. Chiamare il numero 02.12.34.56.78.", MsgBoxStyle.Exclamation, Me.Text & " Stato 1")
                        optAttivazioneOnline.Checked = False
                        optAttivazioneTel.Checked = True
                    Case 2
                        MsgBox("La licenza già attivata su un altro computer. Chiamare il numero 02.12.34.56.78.", MsgBoxStyle.Exclamation, Me.Text & " Stato 2")
                        optAttivazioneOnline.Checked = False
                        optAttivazioneTel.Checked = True

                    Case 3
                        MsgBox("Licenza non valida. Chiamare il numero 02.12.34.56.78.", MsgBoxStyle.Exclamation, Me.Text & " Stato 3")
                        optAttivazioneOnline.Checked = False
                        optAttivazioneTel.Checked = True
                    Case Else
                        MsgBox("Si è verificato un errore sconosciuto durante l'attivazione. Chiamare il numero 02.12.34.56.78.", MsgBoxStyle.Exclamation, Me.Text & " Stato sconoscito")
                        optAttivazioneOnline.Checked = False
                        optAttivazioneTel.Checked = True
                End Select
                On Error GoTo 0
                Cursor.Current = Cursors.Default
            ElseIf optAttivazioneTel.Checked = True Then
                ' Telephone activation shows the typed licence and this machine's code in grp3 so
                ' they can be read to an operator.
                cmdPrev.Visible = True
                grp2.Visible = False
                grp3.Visible = True
                lblGUID.Text = txtLicenza.Text
                lblCM.Text = oSkey.CodiceMacchinaRilevato
            End If
        ElseIf grp3.Visible Then
            ' The operator's code must pass VerificaNumeroLicenza before it is saved. An invalid
            ' code keeps the form open on grp3 for another try.
            oSkey.NLicenza = txtCodiceLicenzaOperatore.Text
            If Not oSkey.VerificaNumeroLicenza Then
                Cursor.Current = Cursors.Default
                MsgBox("Licenza NON valida.", MsgBoxStyle.Critical, Me.Text)

            Else
                oSkey.NLicenza = txtCodiceLicenzaOperatore.Text
                oSkey.SalvaLicenza()
                Cursor.Current = Cursors.Default
                MsgBox("Codice licenza attivato.", MsgBoxStyle.Exclamation, Me.Text)

                Uscita = True
                Me.Close()
                Me.Dispose()
            End If
        End If
        ' Resets the cursor on every path, including those that stay on the form.
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        ' Back goes from grp3 to grp2 and from grp2 to grp1. It hides itself on grp1 because that
        ' is the first panel.
        If grp3.Visible Then
            grp3.Visible = False
            grp1.Visible = False
            grp2.Visible = True
        ElseIf grp2.Visible Then
            grp3.Visible = False
            cmdPrev.Visible = False
            grp1.Visible = True
            grp2.Visible = False
        End If
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        StoUscendo = True
        Uscita = True
        ' Leaving counts as a correct licence only while days remain. For example, -1 gives False
        ' and 0 or more gives True.
        If GiorniRinnovo < 0 Then
            LicenzaCorretta = False
        Else
            LicenzaCorretta = True
        End If
        Me.Close()
        Me.Dispose()
    End Sub
End Class
