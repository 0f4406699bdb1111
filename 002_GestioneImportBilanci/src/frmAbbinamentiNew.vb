' Windows form that lets the user pair each three-level Jaldarel sottoconto with accounts of the
' company's external chart, stored in the Abbinamenti table reached through the shared Base
' connection. Choosing a company in cmbAzienda fills the label pairs with its studio and both
' charts, builds the grid tree with CreaColonneLista and RiempiLista, and lists the external
' accounts that have no pairing yet. Selecting a grid row loads that sottoconto's pairings into
' lstvAbbinati. Every move between the two list views through cmdAdd_Click is followed by Salva,
' which rewrites the sottoconto's pairings from lstvAbbinati. The labels lblStudio0,
' lblPDCJaldarel0, lblPDCEsterno0 and lblContoInTrattamento are the shared state the queries read,
' and Stampa copies the pairings into StArchivio.mdb tables before calling AttivaStampa.
Option Strict Off
Option Explicit On
Imports ADODB
Public Class frmAbbinamentiNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Concatenating with an empty string turns a Nothing value into an empty string, so recordset
    ''' fields and label texts can be passed straight to FmtSQLPar inside the quoted SQL literals
    ''' built throughout the form.
    ''' </summary>
    Private Function ValoreSQL(ByVal Valore As Object) As String
        Return FmtSQLPar(Valore & "")
    End Function

    ''' <summary>
    ''' Rebuilds the grid layout from scratch on each company change. Matro and Conto become two
    ''' grouping levels, so each sottoconto row shows under its mastro and conto headers. Only Conti
    ''' B.Point stays visible; fulltext is hidden and exists for txtFiltroContatti_TextChanged.
    ''' </summary>
    Private Sub CreaColonneLista()
        Call rptcLista.RootTable.Columns.Clear()
        rptcLista.RootTable.Columns.Add("Matro")
        rptcLista.RootTable.Columns("Matro").Visible = False
        rptcLista.RootTable.Columns.Add("Conto")
        rptcLista.RootTable.Columns("Conto").Visible = False
        rptcLista.RootTable.Columns.Add("Conti B.Point")
        'aggiunto campo fulltext per usare filtri testuali
        rptcLista.RootTable.Columns.Add("fulltext")
        rptcLista.RootTable.Columns("fulltext").Visible = False
        ' The group order matters: Matro first, then Conto, giving the mastro, conto, sottoconto
        ' nesting whose header rows rptcLista_SelectionChanged skips.
        rptcLista.RootTable.Groups.Add(rptcLista.RootTable.Columns("Matro"))
        rptcLista.RootTable.Groups.Add(rptcLista.RootTable.Columns("Conto"))
        rptcLista.GroupByBoxVisible = False
    End Sub

    ''' <summary>
    ''' Walks the chart selected by lblStudio0 and lblPDCJaldarel0 as three nested queries: each
    ''' mastro from ContiJaldarelM, its conti from ContiJaldarelC, then their sottoconti from
    ''' ContiJaldarel. A child belongs to a parent when its code starts with the parent code plus a
    ''' dot, so mastro 1 pulls conto 1.01 through LIKE '1.%', which pulls 1.01.001 through LIKE
    ''' '1.01.%'. Only sottoconti produce rows, so a mastro or conto without children never appears.
    ''' </summary>
    Private Sub RiempiLista()
        Dim M() As String
        ' Index 0 is not used; M(1) to M(3) hold the label text of the current mastro, conto and
        ' sottoconto.
        ReDim M(0 To 3)
        Dim Etichetta As String
        Dim rstContiJaldarelM As New ADODB.Recordset
        Dim rstContiJaldarelC As New ADODB.Recordset
        Dim rstContiJaldarelS As New ADODB.Recordset

        Call rptcLista.ClearItems()

        rstContiJaldarelM = New ADODB.Recordset
        rstContiJaldarelM.Open("SELECT * FROM ContiJaldarelM WHERE [CodStudio] = '" & ValoreSQL(lblStudio0.Text) & "' AND [CodPDC] ='" & ValoreSQL(lblPDCJaldarel0.Text) & "' ORDER BY [Conti]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        ' A keyset cursor reports RecordCount, so the bar gets one step per mastro plus ten of
        ' headroom; it advances once per mastro further down.
        pgbTempo.Maximum = rstContiJaldarelM.RecordCount + 10
        Do While Not rstContiJaldarelM.EOF
            Cursor.Current = Cursors.WaitCursor
            M(1) = rstContiJaldarelM.Fields("Conti").Value & " - " & rstContiJaldarelM.Fields("Descrizione").Value
            ' The conti and sottoconti recordset objects are reopened on each pass of their outer
            ' loop, so each must be closed before that loop moves on, as done after each inner
            ' loop.
            rstContiJaldarelC.Open("SELECT * FROM ContiJaldarelC WHERE [CodStudio] = '" & ValoreSQL(lblStudio0.Text) & "' AND [CodPDC] ='" & ValoreSQL(lblPDCJaldarel0.Text) & "' AND CONTI LIKE '" & ValoreSQL(rstContiJaldarelM.Fields("Conti").Value) & ".%' ORDER BY [Conti]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            Do While Not rstContiJaldarelC.EOF
                M(2) = rstContiJaldarelC.Fields("Conti").Value & " - " & rstContiJaldarelC.Fields("Descrizione").Value
                rstContiJaldarelS.Open("SELECT * FROM ContiJaldarel WHERE [CodStudio] = '" & ValoreSQL(lblStudio0.Text) & "' AND [CodPDC] ='" & ValoreSQL(lblPDCJaldarel0.Text) & "' AND CONTI LIKE '" & ValoreSQL(rstContiJaldarelC.Fields("Conti").Value) & ".%' ORDER BY [Conti]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
                Do While Not rstContiJaldarelS.EOF
                    M(3) = rstContiJaldarelS.Fields("Conti").Value & " - " & rstContiJaldarelS.Fields("Descrizione").Value
                    Etichetta = M(1) & " " & M(2) & " " & M(3)

                    ' Adds one grid row per sottoconto. The values fill Matro, Conto, Conti
                    ' B.Point and fulltext in that order, matching the columns made in
                    ' CreaColonneLista.
                    Call rptcLista.AddItem(M(1), M(2), M(3), Etichetta)
                    rstContiJaldarelS.MoveNext()
                    pgbTempo.Refresh()
                Loop
                rstContiJaldarelS.Close()
                rstContiJaldarelC.MoveNext()
            Loop
            rstContiJaldarelC.Close()
            ' From this point on, an error shows its description in a message box and ends the
            ' sub.
            On Error GoTo gestioneErrori
            pgbTempo.Value = pgbTempo.Value + 1
            pgbTempo.Refresh()
            rstContiJaldarelM.MoveNext()
        Loop
        rstContiJaldarelM.Close()
        ' Moves the grid to its first row only when at least one row exists.
        If rptcLista.RowCount > 0 Then rptcLista.Row = 0
        Cursor.Current = Cursors.Default
        ' Re-enables the form that cmbAzienda_Click disabled before calling this sub.
        Me.Enabled = True
        Exit Sub
gestioneErrori:
        MsgBox(Err.Description, MsgBoxStyle.Information, "Controllo:")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Each keystroke replaces the grid's filter with a Like condition on the hidden fulltext
    ''' column. That column holds the mastro, conto and sottoconto text joined by spaces, so the
    ''' condition is tested against all three levels at once. lstvNoAbbinati_SelectedIndexChanged
    ''' also drives this handler by writing into the text box.
    ''' </summary>
    Private Sub txtFiltroContatti_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFiltroContatti.TextChanged
        Dim f As New Janus.Windows.GridEX.GridEXFilterCondition(rptcLista.RootTable.Columns("fulltext"), Janus.Windows.GridEX.ConditionOperator.Like, txtFiltroContatti.Text)
        rptcLista.RootTable.FilterCondition = f
    End Sub

    ''' <summary>
    ''' Reloads everything for the company chosen in cmbAzienda. The code before the first hyphen of
    ''' the combo text, in the form built by CaricaLoad, selects the Aziende row. Its field 0 gives
    ''' the studio, field 5 the Jaldarel chart and field 6 the external chart. After the labels are
    ''' filled it rebuilds the grid and fills lstvNoAbbinati. cmdInsert_Click also calls it directly
    ''' to refresh the view.
    ''' </summary>
    Private Sub cmbAzienda_Click() Handles cmbAzienda.SelectedIndexChanged
        Dim rstAzienda As Recordset
        rstAzienda = New Recordset
        Dim rstStudiJaldarel As Recordset
        rstStudiJaldarel = New Recordset
        Dim rstPDCEsterno As Recordset
        rstPDCEsterno = New Recordset
        Dim rstPDCJaldarel As Recordset
        rstPDCJaldarel = New Recordset
        Dim rstAbbinamenti As ADODB.Recordset
        rstAbbinamenti = New ADODB.Recordset

        On Error GoTo gestioneErrori
        Call lstvAbbinati.Items.Clear()
        Call lstvNoAbbinati.Items.Clear()
        ' Both lists and the progress bar are reset even when the combo text is empty.
        pgbTempo.Value = pgbTempo.Minimum
        If Len(cmbAzienda.Text) > 0 Then
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Me.Enabled = False
            ' Text with no hyphen gives Left a negative length and raises an error, which goes to
            ' gestioneErrori.
            rstAzienda.Open("Aziende WHERE [CodAzienda]='" & FmtSQLPar(Trim(Microsoft.VisualBasic.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            If Not rstAzienda.EOF Then
                ' Labels are blanked first, so a studio or chart missing from its table leaves an
                ' empty label rather than the previous company's value.
                lblStudio0.Text = ""
                lblStudio1.Text = ""
                lblPDCEsterno0.Text = ""
                lblPDCEsterno1.Text = ""
                lblPDCJaldarel0.Text = ""
                lblPDCJaldarel1.Text = ""
                'prelevo lo studio 
                rstStudiJaldarel = New ADODB.Recordset
                rstStudiJaldarel.Open("StudiJaldarel WHERE [Codice] = '" & ValoreSQL(rstAzienda.Fields(0).Value) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
                'popolo le label
                If Not rstStudiJaldarel.EOF Then
                    lblStudio0.Text = rstStudiJaldarel.Fields(0).Value
                    lblStudio1.Text = rstStudiJaldarel.Fields(1).Value
                End If
                rstStudiJaldarel.Close()
                rstStudiJaldarel = Nothing
                'prelevo il primo pianodeiconti
                rstPDCEsterno = New Recordset
                rstPDCEsterno.Open("PDCEsterno WHERE [Codice] = '" & ValoreSQL(rstAzienda.Fields(6).Value) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
                'popolo le label
                If Not rstPDCEsterno.EOF Then
                    lblPDCEsterno0.Text = rstPDCEsterno.Fields(0).Value
                    lblPDCEsterno1.Text = rstPDCEsterno.Fields(1).Value
                End If
                rstPDCEsterno.Close()
                rstPDCEsterno = Nothing
                'prelevo il secondo pianodeiconti
                rstPDCJaldarel = New Recordset
                rstPDCJaldarel.Open("PDCJaldarel WHERE [Codice] = '" & ValoreSQL(rstAzienda.Fields(5).Value) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
                'popolo le label
                If Not rstPDCJaldarel.EOF Then
                    lblPDCJaldarel0.Text = rstPDCJaldarel.Fields(0).Value
                    lblPDCJaldarel1.Text = rstPDCJaldarel.Fields(1).Value
                End If
                rstPDCJaldarel.Close()
                rstPDCJaldarel = Nothing

                ' This runs after the labels are set, because RiempiLista and the pairing query
                ' below read the studio and chart codes from them. If a lookup finds nothing, the
                ' label stays empty.
                CreaColonneLista()
                RiempiLista()

                ' Both recordsets are replaced with fresh objects; rstPDCEsterno was closed and
                ' released above and is reused here for the external accounts.
                rstPDCEsterno = Nothing
                rstAbbinamenti = Nothing
                rstPDCEsterno = New Recordset
                rstAbbinamenti = New Recordset
                ' All pairings for this studio, Jaldarel chart and external chart are loaded once.
                ' The loop below narrows them with Filter instead of querying once per account.
                rstAbbinamenti.Open("[Abbinamenti] WHERE [CodStudioJaldarel]='" & ValoreSQL(lblStudio0.Text) & "' AND [CodPDCJaldarel] ='" & ValoreSQL(lblPDCJaldarel0.Text) & "' AND [CodPDCEsterno]='" & ValoreSQL(lblPDCEsterno0.Text) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
                rstPDCEsterno.Open("ContiEsterno WHERE [CodPDC]='" & ValoreSQL(rstAzienda.Fields(6).Value) & "' ORDER BY [Conti]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
                'popolo listaNoAbbinati
                'visualizzo solo i conti senza abbinamenti
                Do While Not rstPDCEsterno.EOF
                    ' Filtering on one external account leaves the recordset at EOF exactly when
                    ' no pairing uses that account. Only such accounts reach lstvNoAbbinati, shown
                    ' as code - description with image index 2.
                    rstAbbinamenti.Filter = "[ContiEsterno]='" & ValoreSQL(rstPDCEsterno.Fields(1).Value) & "'"
                    If rstAbbinamenti.EOF Then
                        ' A failure while adding a single item is ignored, so the remaining
                        ' accounts are still listed; the normal handler is restored right after
                        ' the loop.
                        On Error Resume Next
                        Call lstvNoAbbinati.Items.Add(rstPDCEsterno.Fields(1).Value & " - " & rstPDCEsterno.Fields(2).Value, 2) 'No
                        On Error GoTo 0
                    End If
                    pgbTempo.Refresh()
                    rstPDCEsterno.MoveNext()
                Loop
                On Error GoTo gestioneErrori
                rstPDCEsterno.Close()
                rstPDCEsterno = Nothing
                rstAbbinamenti.Close()
                rstAbbinamenti = Nothing
                pgbTempo.Value = pgbTempo.Maximum
                pgbTempo.Refresh()
            End If
            rstAzienda.Close()
            Me.Enabled = True
            pgbTempo.Value = pgbTempo.Minimum
            Refresh()
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
        Exit Sub
' Errors are logged through GestioneErrore under the CMBAZIENDA_CLICK tag and execution resumes at
' the next statement, so later steps, including re-enabling the form, still run.
gestioneErrori:
        Call GestioneErrore(Err.Number, Err.Description, "CMBAZIENDA_CLICK", False)
        Resume Next
    End Sub

    ''' <summary>
    ''' Index comes from the three buttons cmdInsert0 to cmdInsert2 and goes to frmMCS together with
    ''' the current studio and Jaldarel chart codes. Only when that dialog returns OK are the filter
    ''' and the current sottoconto cleared and the view reloaded through cmbAzienda_Click. A
    ''' cancelled dialog changes nothing here.
    ''' </summary>
    Private Sub cmdInsert_Click(ByVal Index As Integer)

        On Error GoTo gestioneErrori

        If Len(cmbAzienda.Text) > 0 Then
            frmMCS.PreparaForm(lblStudio0.Text, lblPDCJaldarel0.Text, Index)
            If frmMCS.ShowDialog(Me) = DialogResult.OK Then
                txtFiltroContatti.Text = ""
                lblContoInTrattamento.Text = ""
                Call cmbAzienda_Click() 'refresha la lista
            End If
        End If
        Exit Sub
gestioneErrori:
        Call GestioneErrore(Err.Number, Err.Description, "cmdInsert_Click", False)
        Resume Next
    End Sub

    ''' <summary>
    ''' Fills cmbAzienda with every company as code - description, the format that the hyphen
    ''' parsing in cmbAzienda_Click and Stampa depends on. With exactly one company it is selected
    ''' automatically, which raises SelectedIndexChanged and loads that company without user action.
    ''' </summary>
    Private Sub CaricaLoad()

        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        On Error GoTo gestioneErrori
        Call cmbAzienda.Items.Clear()

        rs.Open("Aziende ORDER BY [CodAzienda]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        Do While Not rs.EOF
            Call cmbAzienda.Items.Add(rs.Fields(1).Value & " - " & rs.Fields(2).Value)
            rs.MoveNext()
        Loop
        rs.Close()
        rs = Nothing
        If cmbAzienda.Items.Count = 1 Then
            cmbAzienda.SelectedIndex = 0
        End If

        Exit Sub
gestioneErrori:
        Call GestioneErrore(Err.Number, Err.Description, "Form_Activate", False)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Moves the selected items between the two list views in memory, and only while a sottoconto
    ''' is current; the callers then persist the result with Salva. Index 0 moves items from
    ''' lstvAbbinati back to lstvNoAbbinati, index 1 the other way. The form is disabled here and
    ''' re-enabled by Salva.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal Index As Integer)

        Dim I As Integer

        On Error GoTo gestioneErrori
        If Len(lblContoInTrattamento.Text) <> 0 Then
            Me.Enabled = False
            Select Case Index
                Case 0
                    ' Selected items are copied first and removed afterwards, because removing
                    ' while iterating forward would shift indices and skip items.
                    For I = 0 To lstvAbbinati.Items.Count - 1
                        If lstvAbbinati.Items(I).Selected Then
                            Call lstvNoAbbinati.Items.Add(lstvAbbinati.Items(I).Text, 2) 'No
                        End If
                    Next
                    Do
                        For I = 0 To lstvAbbinati.Items.Count - 1
                            If lstvAbbinati.Items(I).Selected Then
                                Call lstvAbbinati.Items.RemoveAt(I)
                                Exit For
                            End If
                        Next
                    Loop While I < lstvAbbinati.Items.Count

                Case 1
                    For I = 0 To lstvNoAbbinati.Items.Count - 1
                        If lstvNoAbbinati.Items(I).Selected Then
                            Call lstvAbbinati.Items.Add(lstvNoAbbinati.Items(I).Text, 2) 'SI
                        End If
                    Next
                    ' Same removal scheme as above, applied to lstvNoAbbinati.
                    Do
                        For I = 0 To lstvNoAbbinati.Items.Count - 1
                            If lstvNoAbbinati.Items(I).Selected Then
                                Call lstvNoAbbinati.Items.RemoveAt(I)
                                Exit For
                            End If
                        Next
                    Loop While I < lstvNoAbbinati.Items.Count

            End Select
        End If
        Exit Sub
gestioneErrori:
        Call GestioneErrore(Err.Number, Err.Description, "cmdadd_click", False)
        Resume Next
    End Sub

    ''' <summary>
    ''' Dispatches the command buttons by Index: 1 prints through Stampa while the form is disabled
    ''' and its title shows progress, 3 closes and disposes the form, and 2 has no action. Only
    ''' buttons 1 and 3 have handlers in this form.
    ''' </summary>
    Private Sub cmdComando_Click(ByVal Index As Integer)

        On Error GoTo gestioneErrori
        Select Case Index
            Case 1  'stampa
                If Len(cmbAzienda.Text) > 0 Then
                    ' The local handler is switched off for the print run; Stampa has its own
                    ' handler, and the title and enabled state are restored after it returns.
                    On Error GoTo 0
                    Me.Enabled = False
                    Cursor.Current = Cursors.WaitCursor
                    Me.Text = "Preparazione stampa in corso..."
                    Stampa()
                    Cursor.Current = Cursors.Default
                    Me.Enabled = True
                    Me.Text = "Abbinamento Piano dei Conti"
                End If
            Case 3  'chiudi
                Call Me.Close()
                Call Me.Dispose()
            Case 2  'elimina

        End Select
        Exit Sub
gestioneErrori:
        Call GestioneErrore(Err.Number, Err.Description, "cmdcomando_click", False)
        Resume Next
    End Sub

    ''' <summary>
    ''' Builds the data for the pairing report in StArchivio.mdb in CartellaDtb. It empties the st
    ''' tables and writes one header row to stAziende. For each pairing of the company it copies the
    ''' mastro, conto, sottoconto and external account it refers to, plus the pairing itself,
    ''' checking each table first so each row appears once. Unpaired accounts from lstvNoAbbinati
    ''' are added afterwards. AttivaStampa is called only if at least one pairing was found.
    ''' </summary>
    Private Sub Stampa()
        Dim sContoJaldarelM As String
        Dim sContoJaldarelC As String
        Dim sContoJaldarelS As String
        Dim sContoE As String
        Dim bFlag As Boolean
        Dim rstCheck As Recordset
        Dim rstContiEsterno As Recordset
        Dim rstAzienda As Recordset
        Dim rstControllo As Recordset
        Dim rstContiJaldarelM As Recordset
        Dim rstContiJaldarelC As Recordset
        Dim rstContiJaldarelS As Recordset

        Dim ConnStArchivio As ADODB.Connection
        rstCheck = New Recordset
        rstContiEsterno = New Recordset
        rstAzienda = New Recordset
        rstControllo = New Recordset
        rstContiJaldarelM = New Recordset
        rstContiJaldarelC = New Recordset
        rstContiJaldarelS = New Recordset
        ConnStArchivio = New ADODB.Connection

        'svuoto le tabelle temporanee prima di riempirle
        On Error GoTo gestioneerrori
        ' The st tables are read and written only through this connection, while source data still
        ' comes from Base.
        ConnStArchivio.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" & CartellaDtb & "\StArchivio.mdb;Mode=ReadWrite"
        ConnStArchivio.Open()

        ' Emptying all seven tables first means each print reflects only the company now selected.
        ConnStArchivio.Execute("DELETE * FROM [stAbbinamenti]")
        ConnStArchivio.Execute("DELETE * FROM [stAziende]")
        ConnStArchivio.Execute("DELETE * FROM [stContiEsterno]")
        ConnStArchivio.Execute("DELETE * FROM [stContiJaldarelC]")
        ConnStArchivio.Execute("DELETE * FROM [stContiJaldarelM]")
        ConnStArchivio.Execute("DELETE * FROM [stContiJaldarelS]")
        ConnStArchivio.Execute("DELETE * FROM [stContiEsternoNonAbb]")

        'fine svuotamento
        rstAzienda.Open("SELECT * FROM Aziende WHERE CodAzienda='" & FmtSQLPar(Trim(Microsoft.VisualBasic.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        'apro le tabelle con i recordset
        rstControllo.Open("SELECT * FROM stAziende", ConnStArchivio, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        'inserisco il record nella tabella
        rstControllo.AddNew()
        rstControllo.Fields("CodStudio").Value = lblStudio0.Text
        rstControllo.Fields("DescrizioneST").Value = lblStudio1.Text
        rstControllo.Fields("CodAzienda").Value = rstAzienda.Fields(1).Value
        rstControllo.Fields("DescrizioneAZ").Value = rstAzienda.Fields(2).Value
        rstControllo.Fields("CodPDCJaldarel").Value = lblPDCJaldarel0.Text
        rstControllo.Fields("DescrizionePDCO").Value = lblPDCJaldarel1.Text
        rstControllo.Fields("CodPDCEsterno").Value = lblPDCEsterno0.Text
        rstControllo.Fields("DescrizionePDCE").Value = lblPDCEsterno1.Text
        rstControllo.Update()
        rstControllo.Close()


        ' Pairings are chosen by the studio and Jaldarel chart stored on the Aziende row, while
        ' the external chart comes from lblPDCEsterno0.
        rstCheck.Open("SELECT * FROM Abbinamenti WHERE CodStudioJaldarel='" & ValoreSQL(rstAzienda.Fields("CodStudio").Value) & "' AND CodPDCJaldarel ='" & ValoreSQL(rstAzienda.Fields("CodPDCJaldarel").Value) & "' AND [CodPDCEsterno] ='" & ValoreSQL(lblPDCEsterno0.Text) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        ' With pairings, the bar gets one step per pairing above its minimum of 1; with none it is
        ' set to 100 and never advances.
        If Not rstCheck.EOF Then
            rstCheck.MoveLast() 'necessario per sapere il numero dei record!!!
            rstCheck.MoveFirst()
            pgbTempo.Maximum = rstCheck.RecordCount + 1
        Else : pgbTempo.Maximum = 100
        End If
        pgbTempo.Minimum = 1
        pgbTempo.Value = 1
        pgbTempo.Visible = True
        bFlag = False
        Do While Not rstCheck.EOF
            bFlag = True
            'qui puliamo i contoJaldarelM dal resto degli zeri e li inseriamo nella variabile locale sContoJaldarelM
            sContoJaldarelM = Microsoft.VisualBasic.Left(rstCheck.Fields("ContiJaldarel").Value, 1)
            sContoJaldarelC = Mid(rstCheck.Fields("ContiJaldarel").Value, 3, 2)
            sContoJaldarelS = Microsoft.VisualBasic.Right(rstCheck.Fields("ContiJaldarel").Value, 3)
            sContoE = rstCheck.Fields("ContiEsterno").Value
            'qui facciamo il controllo per vedere se esiste il contoM, lo facciamo in tutti i casi, anche se esiste il contoC
            rstContiJaldarelM.Open("SELECT * FROM ContiJaldarelM WHERE CodStudio='" & ValoreSQL(rstCheck.Fields("CodStudioJaldarel").Value) & "' AND CodPDC='" & ValoreSQL(rstCheck.Fields("CodPDCJaldarel").Value) & "' AND Conti='" & ValoreSQL(sContoJaldarelM) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            If Not rstContiJaldarelM.EOF Then
                'qui cerco il contoM, se non lo trovo lo inserisco
                rstControllo.Open("SELECT * FROM stContiJaldarelM WHERE ContoM='" & ValoreSQL(sContoJaldarelM) & "'", ConnStArchivio, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If rstControllo.EOF Then    'non esiste lo inserisco
                    rstControllo.AddNew()
                    rstControllo.Fields("ContoM").Value = sContoJaldarelM
                    rstControllo.Fields("Descrizione").Value = rstContiJaldarelM.Fields("Descrizione").Value
                    rstControllo.Update()
                End If
                rstControllo.Close()
            End If
            rstContiJaldarelM.Close()
            'qui passo alla ricerca dei conti
            rstContiJaldarelC.Open("SELECT * FROM ContiJaldarelC WHERE CodStudio='" & ValoreSQL(rstCheck.Fields("CodStudioJaldarel").Value) & "' AND CodPDC='" & ValoreSQL(rstCheck.Fields("CodPDCJaldarel").Value) & "' AND Conti='" & ValoreSQL(sContoJaldarelM & "." & sContoJaldarelC) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            If Not rstContiJaldarelC.EOF Then
                rstControllo.Open("SELECT * FROM stContiJaldarelC WHERE ContoM='" & ValoreSQL(sContoJaldarelM) & "' AND ContoC='" & ValoreSQL(sContoJaldarelC) & "'", ConnStArchivio, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If rstControllo.EOF Then
                    rstControllo.AddNew()
                    rstControllo.Fields("ContoM").Value = sContoJaldarelM
                    rstControllo.Fields("ContoC").Value = sContoJaldarelC
                    rstControllo.Fields("Descrizione").Value = rstContiJaldarelC.Fields("Descrizione").Value
                    rstControllo.Update()
                End If
                rstControllo.Close()
            End If
            rstContiJaldarelC.Close()
            'qua passo alla ricerca dei contiosrasottoconto
            rstContiJaldarelS.Open("SELECT * FROM ContiJaldarel WHERE CodStudio='" & ValoreSQL(rstCheck.Fields("CodStudioJaldarel").Value) & "' AND CodPDC='" & ValoreSQL(rstCheck.Fields("CodPDCJaldarel").Value) & "' AND Conti='" & ValoreSQL(sContoJaldarelM & "." & sContoJaldarelC & "." & sContoJaldarelS) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            If Not rstContiJaldarelS.EOF Then
                rstControllo.Open("SELECT * FROM stContiJaldarelS WHERE ContoM='" & ValoreSQL(sContoJaldarelM) & "' AND ContoC='" & ValoreSQL(sContoJaldarelC) & "' AND ContoS='" & ValoreSQL(sContoJaldarelS) & "'", ConnStArchivio, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If rstControllo.EOF Then
                    rstControllo.AddNew()
                    rstControllo.Fields("CONTOM").Value = sContoJaldarelM
                    rstControllo.Fields("CONTOC").Value = sContoJaldarelC
                    rstControllo.Fields("ContoS").Value = sContoJaldarelS
                    rstControllo.Fields("Descrizione").Value = rstContiJaldarelS.Fields("Descrizione").Value
                    rstControllo.Fields("Sezione").Value = rstContiJaldarelS.Fields("Sezione").Value
                    rstControllo.Update()
                End If
                rstControllo.Close()
            End If
            rstContiJaldarelS.Close()
            'qua passo alla ricerca dei conti del pianodeiconti ESTERNO
            rstContiEsterno.Open("SELECT * FROM ContiEsterno WHERE CodPDC='" & ValoreSQL(rstCheck.Fields("CodPDCEsterno").Value) & "' AND Conti='" & ValoreSQL(sContoE) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            If Not rstContiEsterno.EOF Then
                rstControllo.Open("SELECT * FROM stContiEsterno WHERE ContoE='" & ValoreSQL(sContoE) & "'", ConnStArchivio, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If rstControllo.EOF Then
                    rstControllo.AddNew()
                    rstControllo.Fields("ContoE").Value = sContoE
                    rstControllo.Fields("Descrizione").Value = rstContiEsterno.Fields("Descrizione").Value
                    rstControllo.Update()
                End If
                rstControllo.Close()
            End If
            rstContiEsterno.Close()
            'inserisco effettivamente l'abbinamento
            rstControllo.Open("SELECT * FROM stabbinamenti WHERE ContoM='" & ValoreSQL(sContoJaldarelM) & "' AND  ContoC='" & ValoreSQL(sContoJaldarelC) & "' AND  ContoS='" & ValoreSQL(sContoJaldarelS) & "' AND  ContoE='" & ValoreSQL(sContoE) & "'", ConnStArchivio, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If rstControllo.EOF Then
                rstControllo.AddNew()
                rstControllo.Fields("ContoM").Value = sContoJaldarelM
                rstControllo.Fields("ContoC").Value = sContoJaldarelC
                rstControllo.Fields("ContoS").Value = sContoJaldarelS
                rstControllo.Fields("ContoE").Value = sContoE
                rstControllo.Update()
            End If
            rstControllo.Close()
            pgbTempo.Value = pgbTempo.Value + 1
            pgbTempo.Refresh()
            rstCheck.MoveNext()
        Loop
        rstCheck.Close()
        'qua inseriamo tutti i contiesterno dei conti non abbinati
        Dim i As Integer
        ' bFlag is true only when the pairing loop ran at least once; with no pairings the
        ' unpaired accounts are not written and no report is started.
        If bFlag Then 'questa variabile indica se ho inserito qualche abbinamento
            rstControllo.Open("SELECT * FROM stContiEsternoNonAbb", ConnStArchivio, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            For i = 0 To lstvNoAbbinati.Items.Count - 1
                With rstControllo
                    .AddNew()
                    ' List text is split on ' - ': the trimmed part before it becomes ContoE and
                    ' everything after it the description, so A10 - Text gives A10 and Text.
                    .Fields("ContoE").Value = Trim(Microsoft.VisualBasic.Left(lstvNoAbbinati.Items(i).Text, InStr(1, lstvNoAbbinati.Items(i).Text, " - ") - 1))
                    .Fields("Descrizione").Value = Mid(lstvNoAbbinati.Items(i).Text, InStr(lstvNoAbbinati.Items(i).Text, " - ", CompareMethod.Text) + 3)
                    .Update()
                End With
            Next
            rstControllo.Close()
        End If
        rstAzienda.Close()
        ConnStArchivio.Close()
        pgbTempo.Visible = False
        If bFlag Then
            Call AttivaStampa(CartellaDtb & "\rptAbbinamenti.rpt", True, "Stampa abbinamenti", 1, False, "")
        Else
            MsgBox("Non esistono abbinamenti da stampare.", MsgBoxStyle.Information, Me.Text)
        End If
        Exit Sub
gestioneerrori:
        ' Error 3219 is cleared and skipped without reaching GestioneErrore. Any other error is
        ' logged, and execution continues with the next statement, so the remaining steps still
        ' run.
        Select Case Err.Number
            Case 3219
                Err.Number = 0
                Resume Next
        End Select
        Call GestioneErrore(Err.Number, Err.Description, "stampa", False)
        Resume Next
    End Sub

    Private Sub cmdInsert0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsert0.Click
        Call cmdInsert_Click(0)
    End Sub
    Private Sub cmdInsert1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsert1.Click
        Call cmdInsert_Click(1)
    End Sub

    Private Sub cmdInsert2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsert2.Click
        Call cmdInsert_Click(2)
    End Sub

    Private Sub cmdAdd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd1.Click
        cmdAdd_Click(1)
        Call Salva()
    End Sub

    Private Sub cmdAdd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd0.Click
        cmdAdd_Click(0)
        Call Salva()
    End Sub

    Private Sub cmdComando1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando1.Click
        Call cmdComando_Click(1)
    End Sub

    Private Sub cmdComando3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando3.Click
        Call cmdComando_Click(3)
    End Sub

    Private Sub frmAbbinamentiNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CaricaLoad()
    End Sub

    ''' <summary>
    ''' Replaces the stored pairings of the current sottoconto with the contents of lstvAbbinati. It
    ''' deletes every Abbinamenti row for that sottoconto under the current studio, Jaldarel chart
    ''' and external chart, then adds one row per listed account, so an empty list leaves the
    ''' sottoconto with no pairings. The sottoconto code is the trimmed text before the first hyphen
    ''' of lblContoInTrattamento, so 1.01.001 - X yields 1.01.001.
    ''' </summary>
    Private Sub Salva()
        Dim rsCheck As New Recordset
        Dim I As Integer
        Cursor.Current = Cursors.WaitCursor
        If Len(lblContoInTrattamento.Text) > 0 Then
            'cancello prima tutti gli abbinamenti del conto jaldarel
            Base.Execute("DELETE * FROM [Abbinamenti] WHERE [CodStudioJaldarel]='" & FmtSQLPar(Trim(lblStudio0.Text)) & "' AND [CodPDCJaldarel]='" & FmtSQLPar(Trim(lblPDCJaldarel0.Text)) & "' AND [ContiJaldarel]='" & FmtSQLPar(Trim(Microsoft.VisualBasic.Left(lblContoInTrattamento.Text, InStr(1, lblContoInTrattamento.Text, "-") - 1))) & "' AND [CodPDCEsterno] = '" & FmtSQLPar(Trim(lblPDCEsterno0.Text)) & "'")
            ' New rows are written by field position, so fields 0 to 4 of Abbinamenti must be
            ' studio, Jaldarel chart, Jaldarel account, external chart and external account, in
            ' that order, matching the columns named in the delete.
            rsCheck.Open("Abbinamenti", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            For I = 0 To lstvAbbinati.Items.Count - 1
                With rsCheck
                    .AddNew()
                    .Fields(0).Value = Trim(lblStudio0.Text)
                    .Fields(1).Value = Trim(lblPDCJaldarel0.Text)
                    .Fields(2).Value = Trim(Microsoft.VisualBasic.Left(lblContoInTrattamento.Text, InStr(1, lblContoInTrattamento.Text, "-") - 1))
                    .Fields(3).Value = Trim(lblPDCEsterno0.Text)
                    .Fields(4).Value = Trim(Microsoft.VisualBasic.Left(lstvAbbinati.Items(I).Text, InStr(1, lstvAbbinati.Items(I).Text, " - ") - 1))
                    .Update()
                End With
            Next
            rsCheck.Close()
            rsCheck = Nothing
        End If
        Cursor.Current = Cursors.Default
        ' Re-enables the form that cmdAdd_Click disabled; this runs even when no sottoconto is
        ' current.
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Unless chkBloccaRicerca is checked, selecting an unpaired account copies its description,
    ''' the text after ' - ', into txtFiltroContatti, which filters the grid. With several items
    ''' selected, the last one in list order wins.
    ''' </summary>
    Private Sub lstvNoAbbinati_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstvNoAbbinati.SelectedIndexChanged
        If chkBloccaRicerca.Checked = False Then
            Dim i As Integer
            For i = 0 To lstvNoAbbinati.Items.Count - 1
                If lstvNoAbbinati.Items(i).Selected Then
                    txtFiltroContatti.Text = Mid(lstvNoAbbinati.Items(i).Text, InStr(lstvNoAbbinati.Items(i).Text, " - ", CompareMethod.Text) + 3)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a grid row does the same as cmdAdd1: it pairs the selected unpaired accounts
    ''' with the current sottoconto and saves at once.
    ''' </summary>
    Private Sub rptcLista_RowDoubleClick(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowActionEventArgs) Handles rptcLista.RowDoubleClick
        cmdAdd_Click(1)
        Salva()
    End Sub

    ''' <summary>
    ''' Loads the pairings of the sottoconto in the current grid row, ignoring group header rows.
    ''' The first eight characters of the visible column are taken as the code, and only a code
    ''' shaped like 1.01.001 counts. Such a code is stored in lblContoInTrattamento, which lets
    ''' cmdAdd_Click and Salva act. Otherwise the label stays empty and lstvAbbinati stays cleared.
    ''' </summary>
    Private Sub rptcLista_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rptcLista.SelectionChanged
        Dim ConfrontoContoJaldarel As String
        If rptcLista.CurrentRow Is Nothing OrElse rptcLista.CurrentRow.RowType <> Janus.Windows.GridEX.RowType.Record Then
            Exit Sub
        End If
        If rptcLista.RowCount > 0 Then
            ConfrontoContoJaldarel = Mid(rptcLista.GetValue("Conti B.Point"), 1, 8)
            Dim rstAbbinamenti As ADODB.Recordset
            Dim rstContiEsterno As ADODB.Recordset
            rstAbbinamenti = New ADODB.Recordset
            rstContiEsterno = New ADODB.Recordset
            On Error GoTo gestioneErrori
            Call lstvAbbinati.Items.Clear()
            lblContoInTrattamento.Text = ""
            ' Each ? matches one character, so 1.01.001 passes while 1.1.001 or 12.01.001 does
            ' not.
            If ConfrontoContoJaldarel Like "?.??.???" Then
                lblContoInTrattamento.Text = rptcLista.GetValue("Conti B.Point")
                rstAbbinamenti.Open("SELECT * FROM Abbinamenti WHERE [CodStudioJaldarel] = '" & ValoreSQL(lblStudio0.Text) & "' AND [CodPDCJaldarel] ='" & ValoreSQL(lblPDCJaldarel0.Text) & "' AND [CodPDCEsterno] ='" & ValoreSQL(lblPDCEsterno0.Text) & "' AND [ContiJaldarel]='" & ValoreSQL(ConfrontoContoJaldarel) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                Do While Not rstAbbinamenti.EOF
                    ' Each pairing's external code is looked up in the external chart so the list
                    ' shows its current description.
                    rstContiEsterno.Open("SELECT * FROM [ContiEsterno] WHERE [CodPDC]='" & ValoreSQL(lblPDCEsterno0.Text) & "' AND [Conti] ='" & ValoreSQL(rstAbbinamenti.Fields("ContiEsterno").Value) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    If Not rstContiEsterno.EOF Then
                        lstvAbbinati.Items.Add(rstContiEsterno.Fields("Conti").Value & " - " & rstContiEsterno.Fields("Descrizione").Value, 2)    'Si
                    Else
                        ' A pairing whose external account is no longer in ContiEsterno still
                        ' appears, shown as its code and a placeholder.
                        lstvAbbinati.Items.Add(rstAbbinamenti.Fields("ContiEsterno").Value & " - ***ASSENTE***", 2) 'Si
                    End If
                    rstContiEsterno.Close()
                    rstAbbinamenti.MoveNext()
                Loop
                rstAbbinamenti.Close()
                Me.Enabled = True
            End If
        End If
        Exit Sub
gestioneErrori:
        Call GestioneErrore(Err.Number, Err.Description, "rptcLista_RowDoubleClick", False)
        Resume Next
    End Sub

    Private Sub rptcLista_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles rptcLista.FormattingRow

    End Sub
End Class
