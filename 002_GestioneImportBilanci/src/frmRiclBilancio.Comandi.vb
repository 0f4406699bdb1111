' The form's command buttons build, delete, total and export a reclassified balance for the
' company picked in cmbAzienda. Building writes an index row and then walks the studio's accounts
' in ContiJaldarel. For each account it follows the Abbinamenti mappings to external accounts and
' sums their BilancioEsterno rows into at most one BilancioJaldarel row. Deleting removes the
' detail rows and the index row for the same company and index number. Every handler except the
' close button sends errors to GestioneErrore. The shared connection Base does all database work,
' and CercaBilancio refreshes the form after a build or delete.
Imports ADODB

Partial Public Class frmRiclBilancio
    Inherits System.Windows.Forms.Form

    Private Sub cmdCreaBilancio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreaBilancio.Click
        ' These totals collect every external row mapped to one account and are reset after each
        ' account, so they must start at zero.
        Dim ImDare As Double = 0
        Dim ImAvere As Double = 0
        Dim ImSaldo As Double = 0
        Dim ImApe As Double = 0

        Dim RsConto As New Recordset
        Dim RsAbbinamenti As New Recordset
        Dim RsMatrice As New Recordset
        Dim RsBilancio As New Recordset

        On Error GoTo erroreBilancio

        ' Clears the four imbalance labels so no figure from an earlier balance stays on screen
        ' during a new build.
        Me.lblSbilancio0.Text = "0,00"
        Me.lblSbilancio1.Text = "0,00"
        Me.lblSbilancio2.Text = "0,00"
        Me.lblSbilancio3.Text = "0,00"

        If Len(cmbAzienda.Text) > 0 Then
            If (Len(txtBilancio1.Text) > 0) Then

                Dim CodAzienda As String

                ' The company code is the trimmed text before the first "-", e.g. "A01 - Example"
                ' gives "A01"; with no "-", InStr returns 0 and Left gets a negative length, which
                ' raises an error that goes to erroreBilancio.
                CodAzienda = Trim(Microsoft.VisualBasic.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))

                Cursor.Current = Cursors.WaitCursor

                ' A maximum of 1 keeps the bar valid when the studio's chart has no accounts and
                ' the maximum below is never set.
                pgbTempo.Minimum = 0
                pgbTempo.Maximum = 1
                pgbTempo.Value = 0
                ' Both buttons stay off while the build runs; Esci comes back at the end or on
                ' error, but Crea stays disabled afterwards.
                cmdCreaBilancio.Enabled = False
                cmdEsci.Enabled = False

                ' The index row is written before any detail row, so after a failure partway
                ' through, the rows already saved still belong to an index that the delete button
                ' removes.
                Base.Execute("INSERT INTO [BilancioJaldarelIndice] ([Azienda],[NIndiceBil],[Descrizione]) VALUES ('" & Replace(CodAzienda, "'", "''") & "'," & udBilancio.Value & ",'" & Replace(txtBilancio1.Text, "'", "''") & "')")

                RsConto = New Recordset
                RsConto.Open("SELECT * FROM [ContiJaldarel] WHERE [CodStudio] ='" & Replace(Me.lblStudio0.Text, "'", "''") & "' AND [CodPDC]='" & Replace(Me.lblPDCJaldarel0.Text, "'", "''") & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                ' Moving to the end and back fills the keyset cursor, so RecordCount can size the
                ' progress bar at one step per account.
                If Not RsConto.EOF Then
                    RsConto.MoveLast()
                    RsConto.MoveFirst()
                    pgbTempo.Maximum = RsConto.RecordCount
                End If

                While Not RsConto.EOF
                    RsAbbinamenti = New Recordset
                    ' Appending "" turns a Null account code into an empty string before Replace
                    ' escapes its quotes for the SQL text.
                    RsAbbinamenti.Open("SELECT * FROM [Abbinamenti] WHERE [CodStudioJaldarel]='" & Replace(Me.lblStudio0.Text, "'", "''") & "' AND [CodPDCJaldarel]='" & Replace(Me.lblPDCJaldarel0.Text, "'", "''") & "' AND [ContiJaldarel]='" & Replace(RsConto.Fields("Conti").Value & "", "'", "''") & "' AND [CodPDCEsterno]='" & Replace(Me.lblPDCEsterno0.Text, "'", "''") & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                    While Not RsAbbinamenti.EOF

                        RsMatrice = New Recordset
                        RsMatrice.Open("SELECT * FROM [BilancioEsterno] WHERE [CodAzienda] ='" & Replace(CodAzienda, "'", "''") & "' AND [Conto] ='" & Replace(RsAbbinamenti.Fields("ContiEsterno").Value & "", "'", "''") & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                        While Not RsMatrice.EOF

                            ' In the first option only the balance grows, by Dare minus Avere for
                            ' each row. In the second, Dare, Avere and Apertura are summed and the
                            ' balance is recomputed from the running totals: rows (100,30) and
                            ' (50,80) give Dare 150, Avere 110 and Saldo 40. If neither option is
                            ' checked, nothing is summed and no row is written.
                            If optScelta0.Checked = True Then
                                ImAvere = ImAvere + 0
                                ImDare = ImDare + 0
                                ImSaldo = ImSaldo + RsMatrice.Fields("Dare").Value - RsMatrice.Fields("Avere").Value
                                ImApe = ImApe + 0
                            ElseIf optScelta1.Checked = True Then
                                ImAvere = ImAvere + RsMatrice.Fields("Avere").Value
                                ImDare = ImDare + RsMatrice.Fields("Dare").Value
                                ImSaldo = ImDare - ImAvere
                                ImApe = ImApe + RsMatrice.Fields("Apertura").Value
                            End If

                            RsMatrice.MoveNext()
                        End While
                        RsMatrice.Close()
                        RsMatrice = Nothing
                        RsAbbinamenti.MoveNext()
                    End While

                    RsAbbinamenti.Close()
                    RsAbbinamenti = Nothing

                    ' A row is written only when some total is non-zero, so accounts without
                    ' mapped amounts are left out of the balance.
                    If Not ImSaldo = 0 Or Not ImAvere = 0 Or Not ImDare = 0 Or Not ImApe = 0 Then

                        RsBilancio = New Recordset
                        ' The whole table is opened only to append one record with AddNew and
                        ' Update.
                        RsBilancio.Open("SELECT * FROM BilancioJaldarel", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                        RsBilancio.AddNew()
                        ' The plain code is stored, as in the index row, so the lookups and deletes,
                        ' which escape it in their WHERE clauses, find it.
                        RsBilancio.Fields("Azienda").Value = CodAzienda
                        RsBilancio.Fields("NIndiceBil").Value = Me.udBilancio.Value
                        RsBilancio.Fields("Conto").Value = RsConto.Fields("Conti").Value
                        RsBilancio.Fields("Descrizione").Value = RsConto.Fields("Descrizione").Value
                        RsBilancio.Fields("Apertura").Value = ImApe
                        RsBilancio.Fields("ImportoD").Value = ImDare
                        RsBilancio.Fields("ImportoA").Value = ImAvere
                        RsBilancio.Fields("ImportoS").Value = ImSaldo
                        RsBilancio.Update()
                        RsBilancio.Close()
                        RsBilancio = Nothing
                    End If

                    ' Reset here, after the write, so the next account does not carry these
                    ' amounts.
                    ImAvere = 0
                    ImDare = 0
                    ImSaldo = 0
                    ImApe = 0

                    RsConto.MoveNext()
                    pgbTempo.Value += 1
                End While
                RsConto.Close()
                RsConto = Nothing
                RsAbbinamenti = Nothing
                RsMatrice = Nothing
                RsBilancio = Nothing


                ' The form is refreshed once all accounts are done; Crea stays disabled so the
                ' same index is not built twice.
                CercaBilancio()
                cmdCreaBilancio.Enabled = False
                cmdEsci.Enabled = True
                pgbTempo.Value = 0
                Cursor.Current = Cursors.Default
            Else
                MsgBox("Campo obbligatorio", MsgBoxStyle.Exclamation, "Controllo")
                txtBilancio1.Focus()
            End If
        Else
            MsgBox("Indicare l'azienda", MsgBoxStyle.Exclamation, "Controllo")
            cmbAzienda.Focus()
        End If
        Cursor.Current = Cursors.Default

        Exit Sub
erroreBilancio:
        Cursor.Current = Cursors.Default
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        ' The build stops at the first error; the form shows what was saved, which can be deleted.
        CercaBilancio()
        cmdEsci.Enabled = True
        pgbTempo.Value = 0
        Exit Sub

    End Sub

    Private Sub cmdEliminaBilancio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEliminaBilancio.Click

        On Error GoTo erroreCancella

        If Len(cmbAzienda.Text) > 0 Then
            If MsgBox("Confermi l'eliminazione del bilancio?", MsgBoxStyle.Question + vbDefaultButton2 + MsgBoxStyle.YesNo, "Elimina Bianci") = MsgBoxResult.Yes Then
                ' Detail rows are deleted first and the index row second, both keyed by the
                ' company code taken from the combo as in the build and by the current index
                ' number.
                Base.Execute("DELETE * FROM [BilancioJaldarel] WHERE [Azienda] ='" & FmtSQLPar(Trim(Microsoft.VisualBasic.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))) & "' AND [NIndiceBil]=" & udBilancio.Value & "")
                Base.Execute("DELETE * FROM [BilancioJaldarelIndice] WHERE [Azienda] ='" & FmtSQLPar(Trim(Microsoft.VisualBasic.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))) & "' AND [NIndiceBil]=" & udBilancio.Value & "")
                Me.lblSbilancio0.Text = "0,00"
                Me.lblSbilancio1.Text = "0,00"
                Me.lblSbilancio2.Text = "0,00"
                Me.lblSbilancio3.Text = "0,00"
                ' Delete is disabled after use; the refresh that follows decides what the form
                ' shows next.
                cmdEliminaBilancio.Enabled = False
                CercaBilancio()
            End If
        Else
            MsgBox("Indicare l'azienda.", MsgBoxStyle.Information, "Controllo")
            cmbAzienda.Focus()
        End If

        Exit Sub
erroreCancella:
        Cursor.Current = Cursors.Default
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Exit Sub

    End Sub

    Private Sub cmdRisultato_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRisultato.Click

        On Error GoTo erroreCalcolo
        Cursor.Current = Cursors.WaitCursor
        CalcolaRisultato()
        Cursor.Current = Cursors.Default

        Exit Sub
erroreCalcolo:
        Cursor.Current = Cursors.Default
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        ' Resume Next continues with the statement after the call that failed, so the cursor is
        ' reset and the handler ends normally.
        Resume Next

    End Sub


    Private Sub cmdEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEsci.Click


        Me.Close()

    End Sub

    Private Sub cmdCreaFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreaFile.Click

        On Error GoTo erroreCreaFile

        ' The export runs only if the dialog is closed with OK; any other result does nothing.
        If frmCreaFileMovimentiBPoint.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            Cursor.Current = Cursors.WaitCursor
            Esporta()
            Cursor.Current = Cursors.Default

        End If
        Exit Sub
erroreCreaFile:
        Cursor.Current = Cursors.Default
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        ' As with the total, execution resumes after the failing call, so the default cursor is
        ' restored before the handler exits.
        Resume Next
    End Sub

End Class
