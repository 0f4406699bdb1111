' Copies the account links stored in Abbinamenti from one combination of studio, internal chart
' and external chart to another. On load, CaricaLoad fills each pair of combo boxes from the same
' tables; index 0 holds the source and index 1 the target. The copy button runs CONTROLLODATI and
' calls Duplica only if it passes. Duplica reads the source links and, after confirmation, deletes
' the target's existing links. It then inserts one target row for each source link whose external
' account exists in the target external chart. All queries go through the shared Base connection.
Imports ADODB
Public Class frmDuplicaAbb

    '********************************************************************
    'VARIABILI MODULO
    '********************************************************************
#Region " Variabili Modulo "

#End Region

    ''' <summary>
    ''' Clears and refills all six combos, so calling it again does not duplicate entries. Each item
    ''' is "code - description", built from the first two columns; Duplica later recovers the code
    ''' as the text before the first hyphen.
    ''' </summary>
    Private Sub CaricaLoad()
        Dim RsStudio As New ADODB.Recordset
        Dim RsPDC As Recordset
        Dim RsPDCE As Recordset


        On Error GoTo ErroreCaricaLoad
        cmbPDC(0).Items.Clear()
        cmbStudio(0).Items.Clear()
        cmbPDCE(0).Items.Clear()
        cmbPDC(1).Items.Clear()
        cmbStudio(1).Items.Clear()
        cmbPDCE(1).Items.Clear()


        ' Each table is read once and every row is added to both the source and the target combo,
        ' so the two lists always hold the same choices in the same order.
        RsStudio.Open("[StudiJaldarel] ORDER BY [Codice]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        Do While Not RsStudio.EOF
            cmbStudio(0).Items.Add(RsStudio.Fields(0).Value & " - " & RsStudio.Fields(1).Value)
            cmbStudio(1).Items.Add(RsStudio.Fields(0).Value & " - " & RsStudio.Fields(1).Value)
            RsStudio.MoveNext()
        Loop
        RsStudio.Close()
        RsStudio = Nothing

        RsPDC = New Recordset
        RsPDC.Open("[PDCJaldarel] ORDER BY [Codice]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        Do While Not RsPDC.EOF
            cmbPDC(0).Items.Add(RsPDC.Fields(0).Value & " - " & RsPDC.Fields(1).Value)
            cmbPDC(1).Items.Add(RsPDC.Fields(0).Value & " - " & RsPDC.Fields(1).Value)
            RsPDC.MoveNext()
        Loop
        RsPDC.Close()
        RsPDC = Nothing


        RsPDCE = New Recordset
        RsPDCE.Open("[PDCEsterno] ORDER BY [Codice]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        Do While Not RsPDCE.EOF
            cmbPDCE(0).Items.Add(RsPDCE.Fields(0).Value & " - " & RsPDCE.Fields(1).Value)
            cmbPDCE(1).Items.Add(RsPDCE.Fields(0).Value & " - " & RsPDCE.Fields(1).Value)
            RsPDCE.MoveNext()
        Loop
        RsPDCE.Close()
        RsPDCE = Nothing
        Exit Sub
        '---------------------------------------------------------------
        ' GESTIONE ERRORE
        '---------------------------------------------------------------
ErroreCaricaLoad:
        ' The error is reported and loading stops, so a table that failed to open is not read in
        ' a loop.
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Errors raised inside CaricaLoad are reported by its own handler, which exits, so they do not
    ''' reach this one.
    ''' </summary>
    Private Sub frmDuplicaAbb_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErroreLoad
        CaricaLoad()
        Exit Sub
        '---------------------------------------------------------------
        ' GESTIONE ERRORE
        '---------------------------------------------------------------
ErroreLoad:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    ''' <summary>
    ''' Returns False at the first empty choice, source before target, and moves focus to it. The
    ''' combos are DropDownList, so Text is empty only when nothing is selected. It also returns
    ''' False when the target is the source, whose links the copy would delete.
    ''' </summary>
    Private Function CONTROLLODATI() As Boolean
        CONTROLLODATI = True
        If Len(_cmbStudio_0.Text) = 0 Then
            MsgBox("Dato obbligatorio", MsgBoxStyle.Information, "Controllo:")
            CONTROLLODATI = False
            _cmbStudio_0.Focus()
            Exit Function
        End If
        If Len(_cmbPDC_0.Text) = 0 Then
            MsgBox("Dato obbligatorio", MsgBoxStyle.Information, "Controllo:")
            CONTROLLODATI = False
            _cmbPDC_0.Focus()
            Exit Function
        End If
        If Len(_cmbPDCE_0.Text) = 0 Then
            MsgBox("Dato obbligatorio", MsgBoxStyle.Information, "Controllo:")
            CONTROLLODATI = False
            _cmbPDCE_0.Focus()
            Exit Function
        End If

        If Len(_cmbStudio_1.Text) = 0 Then
            MsgBox("Dato obbligatorio", MsgBoxStyle.Information, "Controllo:")
            CONTROLLODATI = False
            _cmbStudio_1.Focus()
            Exit Function
        End If
        If Len(_cmbPDC_1.Text) = 0 Then
            MsgBox("Dato obbligatorio", MsgBoxStyle.Information, "Controllo:")
            CONTROLLODATI = False
            _cmbPDC_1.Focus()
            Exit Function
        End If
        If Len(_cmbPDCE_1.Text) = 0 Then
            MsgBox("Dato obbligatorio", MsgBoxStyle.Information, "Controllo:")
            CONTROLLODATI = False
            _cmbPDCE_1.Focus()
            Exit Function
        End If
        ' The check compares the full combo texts and refuses the copy only when all three match.
        ' A different choice in any one of them counts as a distinct target.
        If _cmbStudio_0.Text = _cmbStudio_1.Text And _cmbPDC_0.Text = _cmbPDC_1.Text And _cmbPDCE_0.Text = _cmbPDCE_1.Text Then
            MsgBox("Origine e destinazione coincidono.", MsgBoxStyle.Information, "Controllo:")
            CONTROLLODATI = False
            _cmbStudio_1.Focus()
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Index 1 is the copy button and 2 closes the form; the two Click handlers at the end pass
    ''' their fixed index here.
    ''' </summary>
    Private Sub cmdComando_Click(ByVal Index As Short)
        On Error GoTo ErroreComando

        Select Case Index
            Case 1
                If CONTROLLODATI() Then
                    ' Both buttons stay disabled while Duplica runs because its loop calls
                    ' DoEvents. Without this, a second click could start another copy or close the
                    ' form partway through.
                    cmdComando1.Enabled = False
                    cmdComando2.Enabled = False
                    Duplica()
                    cmdComando1.Enabled = True
                    cmdComando2.Enabled = True
                End If

            Case 2
                Me.Close()
                Me.Dispose()

        End Select
        Exit Sub
        '---------------------------------------------------------------
        ' GESTIONE ERRORE
        '---------------------------------------------------------------
ErroreComando:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    Private Sub Duplica()
        Dim RsDa As New Recordset
        Dim RsA As New Recordset
        Dim RsMov As New Recordset

        On Error GoTo ErroreDuplica

        Me.Cursor = Cursors.WaitCursor
        ' The code is taken from each source combo text. For "A01 - Studio", InStr finds the
        ' hyphen at 5, Left keeps 4 characters "A01 ", and Trim gives "A01". Source rows come back
        ' ordered by ContiJaldarel.
        Call RsDa.Open("[Abbinamenti] WHERE [CodStudioJaldarel]='" & basModulo.FmtSQLPar(Trim(Microsoft.VisualBasic.Left(cmbStudio(0).Text, InStr(1, cmbStudio(0).Text, "-") - 1))) & "'AND [CodPDCJaldarel] ='" & basModulo.FmtSQLPar(Trim(Microsoft.VisualBasic.Left(cmbPDC(0).Text, InStr(1, cmbPDC(0).Text, "-") - 1))) & "' AND [CodPDCEsterno] ='" & basModulo.FmtSQLPar(Trim(Microsoft.VisualBasic.Left(cmbPDCE(0).Text, InStr(1, cmbPDCE(0).Text, "-") - 1))) & "' ORDER BY [ContiJaldarel]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        ' With nothing to copy, the cursor is restored and the method leaves before any delete, so
        ' the target is unchanged.
        If RsDa.EOF Then
            MsgBox("Non esistono abbinamenti tra il PDC esterno " & cmbPDCE(0).Text & " e il PDC B.Point " & cmbPDC(0).Text & " per lo studio " & cmbStudio(0).Text, MsgBoxStyle.Information, "Controllo abbinamenti")
            Me.Cursor = Cursors.Default
            RsDa.Close()
            Exit Sub
        End If

        ' Maximum starts at 1 and grows by one per source row, so 3 rows give 4. Value starts at 1
        ' and gains one per row, ending at exactly 4. The counting pass leaves the recordset at
        ' EOF, hence the MoveFirst that follows.
        pgbTempo.Maximum = 1
        Do While Not RsDa.EOF
            pgbTempo.Maximum = pgbTempo.Maximum + 1
            RsDa.MoveNext()
        Loop

        RsDa.MoveFirst()

        Dim StudioA As String = Trim(Microsoft.VisualBasic.Left(cmbStudio(1).Text, InStr(1, cmbStudio(1).Text, "-") - 1))
        Dim PDCBP As String = Trim(Microsoft.VisualBasic.Left(cmbPDC(1).Text, InStr(1, cmbPDC(1).Text, "-") - 1))
        Dim PDCEST As String = Trim(Microsoft.VisualBasic.Left(cmbPDCE(1).Text, InStr(1, cmbPDCE(1).Text, "-") - 1))

        ' RsA is opened here only to see whether the target already has links. It is closed before
        ' the loop, and the variable is then reused for the account lookups.
        Call RsA.Open("[Abbinamenti] WHERE [CodStudioJaldarel]='" & Replace(StudioA, "'", "''") & "'AND [CodPDCJaldarel] ='" & Replace(PDCBP, "'", "''") & "' AND [CodPDCEsterno] ='" & Replace(PDCEST, "'", "''") & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        If Not RsA.EOF Then
            ' DefaultButton2 makes No the default, so pressing Enter keeps the existing links and
            ' abandons the copy. On Yes, the delete runs at once, before any row is inserted.
            If MsgBox("Esistono già degli abbinamenti tra il PDC esterno " & PDCEST & " e il PDC B.Point " & PDCBP & " per lo studio " & StudioA & ", la duplicazione cancellerà questi abbinamenti. Si vuole continare cancellando gli abbinamenti esistenti?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, "Controllo abbinamenti") = MsgBoxResult.Yes Then
                Base.Execute("DELETE * FROM [Abbinamenti] WHERE [CodStudioJaldarel]='" & Replace(StudioA, "'", "''") & "'AND [CodPDCJaldarel] ='" & Replace(PDCBP, "'", "''") & "' AND [CodPDCEsterno] ='" & Replace(PDCEST, "'", "''") & "'")
            Else
                Me.Cursor = Cursors.Default
                RsA.Close()
                RsDa.Close()
                Exit Sub
            End If
        End If
        Call RsA.Close()

        pgbTempo.Minimum = 0

        pgbTempo.Value = 1

        Do While Not RsDa.EOF

            ' A source link is copied only if its external account, field 4, exists in
            ' ContiEsterno under the target external chart. Other links are skipped without a
            ' message, so the target can end up with fewer rows than the source.
            Call RsA.Open("[ContiEsterno] WHERE [CodPDC] ='" & Replace(PDCEST, "'", "''") & "' AND [Conti]='" & basModulo.FmtSQLPar(RsDa.Fields(4).Value & "") & "'", basModulo.Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not RsA.EOF Then
                ' Fields are set by position: 0, 1 and 3 take the target studio, internal chart
                ' and external chart codes, while 2 and 4 are copied from the source row. This
                ' relies on Abbinamenti keeping that column order.
                Call RsMov.Open("[Abbinamenti]", basModulo.Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                RsMov.AddNew()
                RsMov.Fields(0).Value = StudioA
                RsMov.Fields(1).Value = PDCBP
                RsMov.Fields(2).Value = RsDa.Fields(2).Value
                RsMov.Fields(3).Value = PDCEST
                RsMov.Fields(4).Value = RsDa.Fields(4).Value
                RsMov.Update()
                Call RsMov.Close()
            End If

            RsA.Close()

            RsDa.MoveNext()
            ' DoEvents lets the form repaint the progress bar after each row.
            System.Windows.Forms.Application.DoEvents()
            pgbTempo.Value = pgbTempo.Value + 1
        Loop
        Me.Cursor = Cursors.Default
        RsDa.Close()
        RsDa = Nothing

        ' The bar returns to its minimum so it shows empty once the copy has finished.
        pgbTempo.Value = pgbTempo.Minimum
        Exit Sub
        '---------------------------------------------------------------
        ' GESTIONE ERRORE
        '---------------------------------------------------------------
ErroreDuplica:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    Private Sub cmdComando1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdComando1.Click
        cmdComando_Click(1)
    End Sub

    Private Sub cmdComando2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdComando2.Click
        cmdComando_Click(2)
    End Sub
End Class
