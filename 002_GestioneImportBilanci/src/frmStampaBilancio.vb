''' <summary>
''' Lets the user pick a company and one of its balances, then fills staging tables in an archive
''' database and launches a report. Choosing a company fills the studio and chart-of-accounts labels
''' and the list of that company's balances. Clicking a list row copies its number and description
''' into the text boxes, and a non-empty number enables the print button. Printing first empties the
''' staging tables, then walks the account mappings to stage accounts and distinct mappings, and
''' only then reads those staged mappings to build the balance rows. Source tables are read through
''' the shared connection Base, while the staging tables are written through the form's own
''' connection, opened on load and closed when the form closes.
''' </summary>
Public Class frmStampaBilancio
    ''' <summary>
    ''' Connection to StArchivio.mdb under CartellaDtb, holding the st* staging tables; it is opened
    ''' in the Load handler and closed in FormClosed, so it is only open while the form is.
    ''' </summary>
    Dim ConnStArchivio As New ADODB.Connection
    ''' <summary>
    ''' Must be 0 for the print command to run Stampa; the Load handler sets it to 0.
    ''' </summary>
    Dim controllod As Byte
    ''' <summary>
    ''' codaz is the company code taken from the Aziende row at the start of Stampa and filters both
    ''' balance tables in the second phase; contoO is the dotted internal account built for each
    ''' staged mapping.
    ''' </summary>
    Dim contoO, codaz As String

    ''' <summary>
    ''' Makes a value usable inside a single-quoted SQL literal: concatenating with an empty string
    ''' turns it into text, then each quote is doubled, so L'Aquila becomes L''Aquila.
    ''' </summary>
    Private Function TestoSQL(ByVal valore As Object) As String
        Return Replace("" & valore, "'", "''")
    End Function

    ''' <summary>
    ''' The company code is the combo text before the first hyphen, trimmed, as built by the Load
    ''' handler, so "A01 - XYZ" gives "A01"; empty text, as left by the cancel command, skips all
    ''' lookups.
    ''' </summary>
    Private Sub cmbAzienda_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbAzienda.SelectedIndexChanged

        Dim Cerca As New ADODB.Recordset
        Dim Lettura As New ADODB.Recordset
        If Len(cmbAzienda.Text) > 0 Then
            ' Clearing the first box also disables the print button through
            ' txtBilancio_TextChanged, so a balance of the previous company can't be printed.
            txtBilancio.Item(0).Text = vbNullString
            txtBilancio.Item(1).Text = vbNullString
            ' A lookup below that finds no row leaves its labels empty.
            lblStudio.Item(0).Text = ""
            lblStudio.Item(1).Text = ""
            lblPDCEsterno.Item(0).Text = ""
            lblPDCEsterno.Item(1).Text = ""
            lblPDCJaldarel.Item(0).Text = ""
            lblPDCJaldarel.Item(1).Text = ""

            ' Of this Aziende row, field 0 keys the StudiJaldarel lookup, field 6 the PDCEsterno
            ' one and field 5 the PDCJaldarel one.
            Cerca.Open("[Aziende] WHERE [CodAzienda]='" & FmtSQLPar(Trim(Microsoft.VisualBasic.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))) & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not Cerca.EOF Then

                'Legge studio
                Lettura.Open("[StudiJaldarel] WHERE [Codice] = '" & TestoSQL(Cerca.Fields(0).Value) & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not Lettura.EOF Then
                    lblStudio.Item(0).Text = Lettura.Fields(0).Value
                    lblStudio.Item(1).Text = Lettura.Fields(1).Value
                End If
                Lettura.Close()
                'Legge PDCEsterno
                Lettura.Open("[PDCEsterno] WHERE [Codice] = '" & TestoSQL(Cerca.Fields(6).Value) & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not Lettura.EOF Then
                    lblPDCEsterno.Item(0).Text = Lettura.Fields(0).Value
                    lblPDCEsterno.Item(1).Text = Lettura.Fields(1).Value
                End If
                Lettura.Close()
                'Legge PDCJaldarel
                Lettura.Open("[PDCJaldarel] WHERE [Codice] = '" & TestoSQL(Cerca.Fields(5).Value) & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not Lettura.EOF Then
                    lblPDCJaldarel.Item(0).Text = Lettura.Fields(0).Value
                    lblPDCJaldarel.Item(1).Text = Lettura.Fields(1).Value
                End If
                Lettura.Close()
                ' Lists the company's balances ordered by index; the item text is later converted
                ' to a number and matched against NIndiceBil in Stampa, and the subitem becomes
                ' the description stored with each printed row.
                Lettura.Open("[BilancioJaldarelIndice] WHERE [Azienda] ='" & FmtSQLPar(Trim(Microsoft.VisualBasic.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))) & "' ORDER BY [NIndiceBil]", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                Dim itemx As System.Windows.Forms.ListViewItem
                listvBilacio.Items.Clear()
                While Not Lettura.EOF
                    itemx = New System.Windows.Forms.ListViewItem
                    itemx.Text = Lettura.Fields(1).Value
                    itemx.SubItems.Add(Lettura.Fields(2).Value)
                    listvBilacio.Items.Add(itemx)
                    Lettura.MoveNext()
                End While
                Lettura.Close()
                Cerca.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for the three buttons, reached through cmdComando0/1/2_Click with index 0 for
    ''' print, 1 for clearing the form and 2 for closing it.
    ''' </summary>
    Private Sub cmdComando_Click(ByVal Index As Short)

        Select Case Index
            Case 0 'stampa
                If controllod = 0 Then
                    Stampa()
                Else
                    MsgBox("Selezionare un bilancio dalla lista", MsgBoxStyle.Information, "Attenzione:")
                End If
            Case 1 'annulla
                txtBilancio.Item(0).Text = vbNullString
                txtBilancio.Item(1).Text = vbNullString
                listvBilacio.Items.Clear()
                ' Setting -1 raises cmbAzienda_SelectedIndexChanged with empty text, which that
                ' handler ignores, so no lookup runs.
                cmbAzienda.SelectedIndex = -1
                lblPDCEsterno.Item(0).Text = ""
                lblPDCEsterno.Item(1).Text = ""
                lblPDCJaldarel.Item(0).Text = ""
                lblPDCJaldarel.Item(1).Text = ""
                lblStudio.Item(0).Text = ""
                lblStudio.Item(1).Text = ""
            Case 2 'esci

                ' Closing raises FormClosed, which closes ConnStArchivio.
                Me.Close()
        End Select
    End Sub

    Private Sub frmStampaBilancio_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim RsCerca As New ADODB.Recordset
        'Nell'annebbiamento... non ricordo a cosa servisse
        controllod = 0

        ' Print stays disabled until a balance number appears in the first text box.
        cmdComando0.Enabled = False

        ' The archive database is expected in CartellaDtb, the same folder as the report file used
        ' by Stampa.
        ConnStArchivio.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" & CartellaDtb & "\StArchivio.mdb;Mode=ReadWrite"
        ConnStArchivio.Open()

        'CARICA AZIENDE
        cmbAzienda.Items.Clear()
        RsCerca.Open("[Aziende] ORDER BY [CodAzienda]", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not RsCerca.EOF
            ' Each entry is code, " - ", name; the selection handler and Stampa both recover the
            ' code by cutting at the first hyphen, so the code part must not contain a hyphen.
            cmbAzienda.Items.Add(RsCerca.Fields(1).Value & " - " & RsCerca.Fields(2).Value)
            RsCerca.MoveNext()
        Loop
        RsCerca.Close()
        ' With a single company it is selected at once, which runs the selection handler and fills
        ' the labels and the list.
        If cmbAzienda.Items.Count = 1 Then
            cmbAzienda.SelectedIndex = 0
        End If

    End Sub


    Private Sub frmStampaBilancio_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ConnStArchivio.Close()
    End Sub

    ''' <summary>
    ''' Copies the selected row's number and description into the two text boxes; since the loop
    ''' doesn't stop at a match, with several rows selected the last one in list order wins.
    ''' </summary>
    Private Sub listvBilacio_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles listvBilacio.Click
        Dim l As Short
        For l = 0 To listvBilacio.Items.Count - 1
            If listvBilacio.Items(l).Selected = True Then

                txtBilancio.Item(0).Text = listvBilacio.Items(l).Text
                txtBilancio.Item(1).Text = listvBilacio.Items(l).SubItems(1).Text
            End If
        Next
    End Sub

    Private Sub listvBilacio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listvBilacio.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Builds the report data in two phases, then prints. Phase one walks the Abbinamenti rows for
    ''' the company's studio, internal chart and external chart, copying each distinct account at
    ''' every level into stContiJaldarelM/C/S and stContiEsterno, plus one stAbbinamenti row per
    ''' distinct mapping. Phase two reads those staged mappings and, for each, crosses the selected
    ''' balance's rows of the internal account with the external balance rows of the mapped account
    ''' into stBilancio.
    ''' </summary>
    Private Sub Stampa()

        Dim contoE, contoM, contoC, contoS, contoSIndice As String
        Dim lcounter As Short
        Dim BilJaldarel As New ADODB.Recordset
        Dim Azienda As New ADODB.Recordset
        Dim BilStampa As New ADODB.Recordset
        Dim CercaAbbinamenti As New ADODB.Recordset
        Dim BilEst As New ADODB.Recordset
        Dim CercaAzienda As New ADODB.Recordset
        Dim ContiE As New ADODB.Recordset
        Dim contiE2 As New ADODB.Recordset
        Dim ContiM As New ADODB.Recordset
        Dim contiM2 As New ADODB.Recordset
        Dim ContiC As New ADODB.Recordset
        Dim contiC2 As New ADODB.Recordset
        Dim contiS2 As New ADODB.Recordset
        Dim ContiS As New ADODB.Recordset
        ' Errors jump to errori, where number 3219 is skipped and any other ends the run.
        On Error GoTo errori

        lcounter = 0

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ProgressBar.Value = 0
        ' The staging tables are emptied first, so the report only shows data from this run.
        ConnStArchivio.Execute("DELETE * FROM [stBilancio]")
        ConnStArchivio.Execute("DELETE * FROM [stAbbinamenti]")
        ConnStArchivio.Execute("DELETE * FROM [stAziende]")
        ConnStArchivio.Execute("DELETE * FROM [stContiEsterno]")
        ConnStArchivio.Execute("DELETE * FROM [stContiJaldarelC]")
        ConnStArchivio.Execute("DELETE * FROM [stContiJaldarelM]")
        ConnStArchivio.Execute("DELETE * FROM [stContiJaldarelS]")

        ' Re-reads the selected company row; fields 1 and 2 go into the header, and field 1 also
        ' becomes codaz.
        CercaAzienda.Open("[Aziende] WHERE [CodAzienda]='" & FmtSQLPar(Trim(Microsoft.VisualBasic.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))) & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
        Azienda.Open("stAziende", ConnStArchivio, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
        ' A single header row, built from the labels the selection handler filled.
        Azienda.AddNew()
        Azienda.Fields(0).Value = lblStudio.Item(0).Text
        Azienda.Fields(1).Value = lblStudio.Item(1).Text
        Azienda.Fields(2).Value = CercaAzienda.Fields(1).Value
        codaz = CercaAzienda.Fields(1).Value
        Azienda.Fields(3).Value = CercaAzienda.Fields(2).Value
        Azienda.Fields(4).Value = lblPDCJaldarel.Item(0).Text
        Azienda.Fields(5).Value = lblPDCJaldarel.Item(1).Text
        Azienda.Fields(6).Value = lblPDCEsterno.Item(0).Text
        Azienda.Fields(7).Value = lblPDCEsterno.Item(1).Text
        Azienda.Update()
        Azienda.Close()

        ' Mappings are limited to the company's studio (Aziende field 0), its internal chart
        ' (field 5) and the external chart shown in the label.
        CercaAbbinamenti.Open("SELECT * FROM Abbinamenti WHERE CodStudioJaldarel='" & TestoSQL(CercaAzienda.Fields(0).Value) & "' AND CodPDCJaldarel='" & TestoSQL(CercaAzienda.Fields(5).Value) & "' AND CodPDCEsterno='" & TestoSQL(lblPDCEsterno.Item(0).Text) & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        lblstampa.Text = "Ricerca abbinamenti in corso..."
        Application.DoEvents()

        While Not CercaAbbinamenti.EOF
            ' The internal account in field 2 is split by position into first character,
            ' characters 3-4 and last three, so "1.02.003" gives M "1", C "02", S "003", matching
            ' the dotted codes rebuilt for the lookups below.
            contoM = Microsoft.VisualBasic.Left(CercaAbbinamenti.Fields(2).Value, 1)
            contoC = Microsoft.VisualBasic.Mid(CercaAbbinamenti.Fields(2).Value, 3, 2)
            contoS = Microsoft.VisualBasic.Right(CercaAbbinamenti.Fields(2).Value, 3)
            contoE = CercaAbbinamenti.Fields(4).Value
            ' Each account level is added to its staging table only when not already there, so
            ' repeated mappings don't duplicate it; when the source table has no match, nothing is
            ' added.
            contiM2.Open("SELECT * FROM stContiJaldarelM WHERE ContoM='" & TestoSQL(contoM) & "'", ConnStArchivio, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If contiM2.EOF Then
                'Aggiunta Conti Jaldarel Maschro
                ContiM.Open("SELECT * FROM ContiJaldarelM WHERE CodStudio='" & TestoSQL(CercaAbbinamenti.Fields(0).Value) & "' AND CodPDC='" & TestoSQL(CercaAbbinamenti.Fields(1).Value) & "' AND Conti='" & TestoSQL(contoM) & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                If Not ContiM.EOF Then
                    contiM2.AddNew()
                    contiM2.Fields("ContoM").Value = ContiM.Fields(2).Value
                    contiM2.Fields("Descrizione").Value = ContiM.Fields(3).Value
                    contiM2.Update()
                End If
                ContiM.Close()
            End If
            contiM2.Close()

            'Aggiunta Conti Jaldarel Conti
            contiC2.Open("SELECT * FROM stContiJaldarelC WHERE ContoM='" & TestoSQL(contoM) & "' AND ContoC='" & TestoSQL(contoC) & "'", ConnStArchivio, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If contiC2.EOF Then
                ' At this level the source code is looked up as M.C, e.g. "1.02".
                ContiC.Open("SELECT * FROM ContiJaldarelC WHERE CodStudio='" & TestoSQL(CercaAbbinamenti.Fields(0).Value) & "' AND CodPDC='" & TestoSQL(CercaAbbinamenti.Fields(1).Value) & "' AND Conti='" & TestoSQL(contoM) & "." & TestoSQL(contoC) & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                If Not ContiC.EOF Then
                    contiC2.AddNew()
                    contiC2.Fields("ContoM").Value = contoM
                    contiC2.Fields("ContoC").Value = contoC
                    contiC2.Fields("Descrizione").Value = ContiC.Fields(3).Value
                    contiC2.Update()
                End If
                ContiC.Close()
            End If
            contiC2.Close()

            'Aggiunta Conti Jaldarel Sottoconti
            contiS2.Open("SELECT * FROM [stContiJaldarelS] WHERE [ContoM]='" & TestoSQL(contoM) & "' AND [ContoC]='" & TestoSQL(contoC) & "' AND [ContoS]='" & TestoSQL(contoS) & "'", ConnStArchivio, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If contiS2.EOF Then
                ' Full code M.C.S, e.g. "1.02.003"; the section is copied along with the
                ' description.
                ContiS.Open("SELECT * FROM [ContiJaldarel] WHERE [CodStudio]='" & TestoSQL(CercaAbbinamenti.Fields(0).Value) & "' AND [CodPDC]='" & TestoSQL(CercaAbbinamenti.Fields(1).Value) & "' AND [Conti]='" & TestoSQL(contoM) & "." & TestoSQL(contoC) & "." & TestoSQL(contoS) & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                If Not ContiS.EOF Then
                    contiS2.AddNew()
                    contiS2.Fields("CONTOM").Value = contoM
                    contiS2.Fields("CONTOC").Value = contoC
                    contiS2.Fields("ContoS").Value = contoS
                    contiS2.Fields("Descrizione").Value = ContiS.Fields("Descrizione").Value
                    contiS2.Fields("Sezione").Value = ContiS.Fields("Sezione").Value
                    contiS2.Update()
                End If
                ContiS.Close()
            End If
            contiS2.Close()
            contiE2.Open("SELECT * FROM [stContiEsterno] WHERE [ContoE]='" & TestoSQL(contoE) & "'", ConnStArchivio, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If contiE2.EOF Then
                ' External accounts are looked up in the mapping's own external chart, field 3.
                ContiE.Open("SELECT * FROM [ContiEsterno] WHERE [CodPDC]='" & TestoSQL(CercaAbbinamenti.Fields(3).Value) & "' AND [Conti]='" & TestoSQL(contoE) & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                If Not ContiE.EOF Then
                    contiE2.AddNew()
                    contiE2.Fields("ContoE").Value = contoE
                    contiE2.Fields("Descrizione").Value = ContiE.Fields(2).Value
                    contiE2.Update()
                End If
                ContiE.Close()
            End If
            contiE2.Close()

            'Fine aggiunta contisottoconti
            Azienda.Open("SELECT * FROM stabbinamenti WHERE [ContoE]='" & TestoSQL(contoE) & "' AND [ContoS]='" & TestoSQL(contoS) & "' AND [ContoC]='" & TestoSQL(contoC) & "' AND [ContoM]='" & TestoSQL(contoM) & "'", ConnStArchivio, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If Azienda.EOF Then Azienda.AddNew()
            Azienda.Fields("ContoM").Value = contoM
            Azienda.Fields("ContoC").Value = contoC
            Azienda.Fields("ContoS").Value = contoS
            Azienda.Fields("ContoE").Value = contoE
            Azienda.Update()
            Azienda.Close()
            lcounter = lcounter + 1

            ' The bar cycles rather than tracking the total: with Maximum 100, after 99 rows the
            ' value is 99, equal to Maximum - 1, and it restarts from Minimum with the counter at
            ' 0.
            If lcounter < ProgressBar.Maximum Then ProgressBar.Value = lcounter
            If ProgressBar.Value = ProgressBar.Maximum - 1 Then
                ProgressBar.Value = ProgressBar.Minimum
                lcounter = 0
            End If
            Application.DoEvents()
            CercaAbbinamenti.MoveNext()
        End While

        CercaAbbinamenti.Close()

        ' Phase two needs phase one finished, since it reads back the mappings staged above.
        CercaAbbinamenti.Open("SELECT * FROM stAbbinamenti", ConnStArchivio, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        BilStampa.Open("SELECT * FROM stBilancio", ConnStArchivio, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        lcounter = 0
        lblstampa.Text = ""
        lblstampa.Text = "Stampa in corso..."
        ProgressBar.Value = lcounter
        Application.DoEvents()

        While Not CercaAbbinamenti.EOF

            contoM = CercaAbbinamenti.Fields(0).Value
            contoC = CercaAbbinamenti.Fields(1).Value
            contoS = CercaAbbinamenti.Fields(2).Value

            ' Rebuilds the dotted code, so "1", "02", "003" give "1.02.003", to match Conto in
            ' BilancioJaldarel.
            contoO = CercaAbbinamenti.Fields(0).Value & "." & CercaAbbinamenti.Fields(1).Value & "." & CercaAbbinamenti.Fields(2).Value
            contoE = CercaAbbinamenti.Fields(3).Value

            ' Only rows of the chosen balance: the first text box is converted with CDbl and
            ' truncated by Int, so "3" gives 3; a non-numeric text raises an error that goes to
            ' errori.
            BilJaldarel.Open("SELECT * FROM BilancioJaldarel where Azienda='" & TestoSQL(codaz) & "' and NIndiceBil=" & Int(CDbl(txtBilancio.Item(0).Text)) & " and Conto='" & TestoSQL(contoO) & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            BilEst.Open("SELECT * FROM BilancioEsterno where CodAzienda ='" & TestoSQL(codaz) & "' and Conto ='" & TestoSQL(contoE) & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            ' Each mapping yields internal rows times external rows, e.g. 2 and 3 give 6 printed
            ' rows.
            While Not BilJaldarel.EOF
                ' When the external account has no balance rows, the internal rows add nothing for
                ' this mapping.
                If Not BilEst.EOF Then
                    ' One row per external balance row of the mapped account.
                    While Not BilEst.EOF
                        BilStampa.AddNew()
                        BilStampa.Fields("DescBilancio").Value = txtBilancio.Item(1).Text
                        BilStampa.Fields("ContoM").Value = contoM
                        BilStampa.Fields("ContoC").Value = contoC
                        BilStampa.Fields("ContoS").Value = contoS
                        BilStampa.Fields("ImportoS").Value = BilJaldarel.Fields("ImportoS").Value
                        ' Defaults for the external columns before they are overwritten from the
                        ' external row below.
                        BilStampa.Fields("ContoE").Value = ""
                        BilStampa.Fields("ImportoSAC").Value = 0
                        BilStampa.Fields("ContoE").Value = BilEst.Fields("Conto").Value
                        ' Closing external balance as opening plus debit minus credit, e.g. 100 +
                        ' 50 - 30 = 120.
                        BilStampa.Fields("ImportoSAC").Value = BilEst.Fields("Apertura").Value + BilEst.Fields("Dare").Value - BilEst.Fields("Avere").Value
                        BilStampa.Update()
                        BilEst.MoveNext()
                    End While
                    ' Back to the first external row for the next internal row.
                    BilEst.MoveFirst()
                End If
                BilJaldarel.MoveNext()
            End While
            CercaAbbinamenti.MoveNext()
            BilEst.Close()
            BilJaldarel.Close()
            lcounter = lcounter + 1
            If lcounter < ProgressBar.Maximum Then ProgressBar.Value = lcounter
            If ProgressBar.Value = ProgressBar.Maximum - 1 Then
                ProgressBar.Value = ProgressBar.Minimum
                lcounter = 0
            End If
            Application.DoEvents()
        End While

        CercaAbbinamenti.Close()
        BilStampa.Close()

        ' Fills the bar before the report opens.
        If ProgressBar.Value < ProgressBar.Maximum Then ProgressBar.Value = ProgressBar.Maximum
        ' The report file is taken from CartellaDtb, the same folder as the archive database.
        AttivaStampa(CartellaDtb & "\rptBilancio.rpt", True, Me.Text, 1, False, "")

        Me.Cursor = Cursors.Default
        lblstampa.Text = ""
        ProgressBar.Value = ProgressBar.Minimum

        Exit Sub

errori:
        Select Case Err.Number
            ' Error 3219 is cleared and execution resumes at the statement after the one that
            ' raised it.
            Case 3219
                Err.Number = 0
                Resume Next

        End Select
        ' Any other error is reported and the run stops, without printing the report.
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Me.Cursor = Cursors.Default
        lblstampa.Text = ""
        Exit Sub

    End Sub

    Private Sub controllo()
        If txtBilancio.Item(0).Text = "" Then
            controllod = 1
        Else
            controllod = 0
        End If
        If txtBilancio.Item(0).Text = "" Then
            controllod = 1
        Else
            controllod = 0
        End If

    End Sub

    ''' <summary>
    ''' Only the first box, the balance number, controls the print button, which is enabled whenever
    ''' it holds text.
    ''' </summary>
    Private Sub txtBilancio_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBilancio.TextChanged
        Dim Index As Short = txtBilancio.GetIndex(eventSender)

        Select Case Index
            Case 0
                If txtBilancio.Item(Index).Text <> "" Then
                    cmdComando0.Enabled = True
                Else
                    cmdComando0.Enabled = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Each button forwards its index to cmdComando_Click.
    ''' </summary>
    Private Sub cmdComando0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando0.Click
        cmdComando_Click(0)
    End Sub
    Private Sub cmdComando1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando1.Click
        cmdComando_Click(1)
    End Sub
    Private Sub cmdComando2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando2.Click
        cmdComando_Click(2)
    End Sub

End Class
