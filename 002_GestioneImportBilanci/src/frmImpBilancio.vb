' Imports a trial balance from a CSV file for a company chosen in the combo box. Choosing a
' company fills the studio and chart-of-accounts labels. ImportaBilancioCSV then copies the chosen
' file to a fixed name in the Templates folder and reads it through the ODBC text driver. It
' writes each row into ContiEsterno under the code shown in lblPDCEsterno0 and into
' BilancioEsterno under the company code. The company must be selected before importing, because
' the import reads the combo text and that label. The shared bOK field carries the import outcome
' back to cmdComando_Click.
Imports System.IO

Public Class frmImpBilancio
    ''' <summary>
    ''' Set True once a row is written and again at the normal end of ImportaBilancioCSV;
    ''' cmdComando_Click reads it to choose between the success message and closing the form.
    ''' </summary>
    Dim bOK As Boolean
    Private Sub CaricaLoad()
        Dim rsAziende As New ADODB.Recordset
        ' After GestioneErrore reports an error, Resume Next carries on with the following
        ' statement, so a failed open is reported and the loop statements after it may report
        ' errors too.
        On Error GoTo BelvozaDBErr
        cmbAzienda.Items.Clear()
        rsAziende.Open("[Aziende] ORDER BY [CodAzienda]", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not rsAziende.EOF
            ' Items read "code - name"; later lookups take the text before the first hyphen as the
            ' company code, e.g. "A01 - Alfa" gives InStr 5, Left 4 chars "A01 ", trimmed to
            ' "A01".
            cmbAzienda.Items.Add(rsAziende.Fields(1).Value & " - " & rsAziende.Fields(2).Value)
            rsAziende.MoveNext()
        Loop
        rsAziende.Close()
        rsAziende = Nothing
        ' Selecting the only company fires SelectedIndexChanged, which fills the labels without
        ' user action.
        If cmbAzienda.Items.Count = 1 Then cmbAzienda.SelectedIndex = 0
        Exit Sub
BelvozaDBErr:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    Private Sub frmImpBilancio_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        CaricaLoad()
    End Sub
    Private Sub cmbAzienda_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbAzienda.SelectedIndexChanged
        Dim rsAziende, rsStudio, rsPDCEs, rsPdCJaldarel As New ADODB.Recordset
        On Error GoTo BelvozaDBErr
        ' Nothing is queried while no company text is present; the labels keep whatever they
        ' showed.
        If Len(cmbAzienda.Text) > 0 Then
            rsAziende.Open("[Aziende] WHERE [CodAzienda]='" & FmtSQLPar(Trim(Strings.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))) & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsAziende.EOF Then
                ' Studio
                rsStudio = New ADODB.Recordset
                ' Fields(0), Fields(6) and Fields(5) are read by position, so they depend on the
                ' column order of Aziende. When no row matches, the studio and Jaldarel chart
                ' labels keep their previous text, while the external chart labels, whose code the
                ' import files accounts under, are cleared.
                rsStudio.Open("[StudiJaldarel] WHERE [Codice] = '" & rsAziende.Fields(0).Value & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsStudio.EOF Then
                    lblStudio0.Text = rsStudio.Fields(0).Value
                    lblStudio1.Text = rsStudio.Fields(1).Value
                End If
                rsStudio.Close()
                ' PDC Esterno
                rsPDCEs = New ADODB.Recordset
                ' The code placed in lblPDCEsterno0 here becomes the CodPDC under which the import
                ' writes accounts.
                rsPDCEs.Open("[PDCEsterno] WHERE [Codice] = '" & rsAziende.Fields(6).Value & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsPDCEs.EOF Then
                    lblPDCEsterno0.Text = rsPDCEs.Fields(0).Value
                    lblPDCEsterno1.Text = rsPDCEs.Fields(1).Value
                Else
                    lblPDCEsterno0.Text = ""
                    lblPDCEsterno1.Text = ""
                End If
                rsPDCEs.Close()
                ' PDC Jaldarel
                rsPdCJaldarel = New ADODB.Recordset
                rsPdCJaldarel.Open("[PDCJaldarel] WHERE [Codice] = '" & rsAziende.Fields(5).Value & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsPdCJaldarel.EOF Then
                    lblPDCJaldarel0.Text = rsPdCJaldarel.Fields(0).Value
                    lblPDCJaldarel1.Text = rsPdCJaldarel.Fields(1).Value
                End If
                rsPdCJaldarel.Close()
            End If
            rsAziende.Close()
        End If
        ' Runs whether or not a company was selected, releasing all four recordsets.
        rsAziende = Nothing
        rsStudio = Nothing
        rsPDCEs = Nothing
        rsPdCJaldarel = Nothing
        Exit Sub
BelvozaDBErr:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub
    Private Sub cmdComando_Click(ByVal Index As Short)
        On Error GoTo BelvozaDBErr
        Select Case Index
            Case 1 ' Importa
                If Len(cmbAzienda.Text) > 0 Then
                    ' Nudges the bar by 10, capped at Maximum, and DoEvents repaints it before the
                    ' form is disabled.
                    pgbTempo.Value = Math.Min(pgbTempo.Value + 10, pgbTempo.Maximum)
                    System.Windows.Forms.Application.DoEvents()
                    ' The form is re-enabled only after a successful import; on failure it is
                    ' closed instead.
                    Me.Enabled = False
                    ' bOK stays False when the file dialog is cancelled or a rule or an error
                    ' stops the import, and then the form closes below.
                    bOK = False
                    ImportaBilancioCSV()
                    If bOK Then
                        System.Windows.Forms.Application.DoEvents()
                        MsgBox("Import Terminato.", MsgBoxStyle.Information, "Import File")
                        Me.Enabled = True
                        pgbTempo.Value = pgbTempo.Minimum
                    Else
                        MsgBox("L'importazione non è andata a buon fine o è stata interrotta.", MsgBoxStyle.Exclamation, "Import File")
                        Me.Close()
                        Me.Dispose()
                    End If
                Else
                    MsgBox("Specificare l'azienda.", MsgBoxStyle.Exclamation, "Import File")
                    cmbAzienda.Focus()
                End If
                pgbTempo.Value = pgbTempo.Minimum
            Case 2 ' Esci
                Me.Close()
                Me.Dispose()
        End Select
        Exit Sub
BelvozaDBErr:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    ''' <summary>
    ''' Both buttons route through cmdComando_Click, which chooses the action by index.
    ''' </summary>
    Private Sub cmdComando1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando1.Click
        cmdComando_Click(1)
    End Sub
    Private Sub cmdComando2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando2.Click
        cmdComando_Click(2)
    End Sub
    Private Sub ImportaBilancioCSV()
        Dim sPathSrc As String
        Dim idx As Integer
        Dim conn As ADODB.Connection
        Dim sFileIn As String
        Dim lMSg As String
        Dim RowsCount As Long = 0
        Dim bFirstRecord As Boolean = True
        Dim Values(5) As String
        ' Working folder is the user's Templates folder, where Schema.ini and bilancio.csv are
        ' replaced on every import.
        sPathSrc = System.Environment.GetFolderPath(Environment.SpecialFolder.Templates) & "\"
        conn = New ADODB.Connection
        Dim rs, rsConti As New ADODB.Recordset

        On Error GoTo BelvozaDBErr

        cmdOpenFileOpen.Title = "Seleziona bilancio CSV"
        cmdOpenFileOpen.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        ' Cancelling returns before bOK is set, so the caller reports the import as interrupted.
        If cmdOpenFileOpen.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        sFileIn = cmdOpenFileOpen.FileName

        If sFileIn <> "" Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            If System.IO.File.Exists(sPathSrc & "Schema.ini") Then Kill(sPathSrc & "Schema.ini")
            ' Schema.ini is rebuilt for bilancio.csv with 5 columns, and the text driver reads the
            ' file by it.
            CreateSchemaFile(sPathSrc, "bilancio.csv", 5) ' Modificato numero colonne da 6 a 5
            If System.IO.File.Exists(sPathSrc & "bilancio.csv") Then Kill(sPathSrc & "bilancio.csv")
            ' The fixed copy name lets the query below use bilancio.csv as its table whatever the
            ' chosen file was called.
            FileCopy(sFileIn, sPathSrc & "bilancio.csv")

            ' DBQ and DefaultDir point the text driver at the working folder, where each file
            ' there acts as a table.
            conn.ConnectionString = "Provider=MSDASQL.1;Persist Security Info=False;Data Source=Text Files;Mode=ReadWrite;Extend Properties= DSN=Text Files;DBQ=" & sPathSrc & ";DefaultDir=" & sPathSrc & ""
            conn.Open()
            rs.Open("SELECT * FROM bilancio.csv", conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

            If Not rs.EOF Then
                ' Moving to the end and back makes RecordCount available as the progress bar
                ' maximum.
                rs.MoveLast()
                rs.MoveFirst()
                pgbTempo.Maximum = rs.RecordCount
                pgbTempo.Value = pgbTempo.Minimum
                ' A file with any other column count ends the import with bOK still False.
                If rs.Fields.Count <> 5 Then ' Modificato numero colonne da 6 a 5
                    MsgBox("Nel file sono presenti " & rs.Fields.Count & " colonne invece che le 5 richieste. File non conforme.", MsgBoxStyle.Information, "Controllo")
                    rs.Close()
                    conn.Close()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
            End If

            If Not rs.EOF Then
                ' When the header checkbox is set, the first row is skipped and counts neither on
                ' the bar nor in RowsCount.
                If Me.chkIntestazioneSuPrimaRigaCSV.Checked Then rs.MoveNext()
            End If

            While Not rs.EOF
                ' Values(0) is unused; columns 0 to 4 fill Values(1) to Values(5), and a DBNull
                ' becomes an empty string.
                For idx = 1 To 5 ' Era 6 - Modificato numero colonne da 6 a 5
                    Values(idx) = ""
                    If Not IsDBNull(rs.Fields(idx - 1).Value) Then Values(idx) = Trim(rs.Fields(idx - 1).Value)
                Next

                ' Rows with an empty account are not written but still advance the bar and
                ' RowsCount, e.g. 10 data rows with 2 blank accounts report 10.
                If Values(1) <> "" Then
                    Values(1) = Strings.Left(Values(1), 20)   ' Conto
                    Values(2) = Strings.Left(Values(2), 50)   ' Descrizione
                    ' Empty amounts become "0" so CDbl below succeeds; any other non-numeric text
                    ' raises an error and ends the import.
                    If Values(3) = "" Then Values(3) = "0" ' Inserita conversione a 0 nel caso di stringa vuota
                    If Values(4) = "" Then Values(4) = "0"
                    If Values(5) = "" Then Values(5) = "0"

                    ' Runs once, at the first row with an account, so a file without such rows
                    ' deletes nothing, and answering No leaves existing data as it was.
                    If bFirstRecord Then
                        If Me.chkEsempioContatto.Checked Then
                            lMSg = ""
                            lMSg = lMSg & "Conto: " & Values(1) & "; " & Chr(13)
                            lMSg = lMSg & "Descrizione: " & Values(2) & "; " & Chr(13)
                            lMSg = lMSg & "Apertura: " & Values(3) & "; " & Chr(13)
                            lMSg = lMSg & "Dare: " & Values(4) & "; " & Chr(13)
                            lMSg = lMSg & "Avere: " & Values(5) & "; " & Chr(13)
                            If MsgBox("Esempio:" & Chr(13) & lMSg & Chr(13) & "Continuo l'importazione?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Controllo importazione") = MsgBoxResult.No Then
                                rs.Close()
                                conn.Close()
                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                                MsgBox("Importazione interrotta", MsgBoxStyle.Information, "Importazione")
                                Exit Sub
                            End If
                        End If

                        ' Removes every balance row of the company before the first write; rows
                        ' are then written one at a time, so an error midway leaves only the rows
                        ' written before it.
                        Base.Execute("DELETE * FROM [BilancioEsterno] WHERE [CodAzienda]='" & Replace(Trim(Strings.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1)), "'", "''") & "'")
                        bFirstRecord = False
                    End If

                    ' Upserts the account under the external chart: a missing account is added, an
                    ' existing one gets the new description; a repeated account in the file ends
                    ' with the last row's description.
                    rsConti.Open("SELECT * FROM [ContiEsterno] WHERE [CodPDC] ='" & Replace(lblPDCEsterno0.Text, "'", "''") & "' AND [Conti]='" & Replace(Values(1), "'", "''") & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If rsConti.EOF Then rsConti.AddNew()
                    rsConti.Fields("CodPDC").Value = lblPDCEsterno0.Text
                    rsConti.Fields("Conti").Value = Values(1)
                    rsConti.Fields("Descrizione").Value = Values(2)
                    rsConti.Update()
                    rsConti.Close()

                    ' Since the company's rows were deleted, a match here can only come from an
                    ' earlier row of this file with the same account, so its amounts are
                    ' overwritten by the later row.
                    rsConti.Open("SELECT * FROM [BilancioEsterno] WHERE [CodAzienda]='" & Replace(Trim(Strings.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1)), "'", "''") & "' AND [Conto] = '" & Replace(Values(1), "'", "''") & "'" _
                                 , Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If rsConti.EOF Then rsConti.AddNew()
                    rsConti.Fields("CodAzienda").Value = Trim(Strings.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))
                    rsConti.Fields("Conto").Value = Values(1)               'Conto
                    rsConti.Fields("Descrizione").Value = Values(2)         'Descrizione
                    ' CDbl parses by the current regional settings, so decimal and thousands
                    ' separators must follow them.
                    rsConti.Fields("Apertura").Value = CDbl(Values(3))      'Apertura
                    rsConti.Fields("Dare").Value = CDbl(Values(4))          'Dare
                    rsConti.Fields("Avere").Value = CDbl(Values(5))         'Avere
                    rsConti.Update()
                    rsConti.Close()
                    bOK = True
                End If

                ' Maximum is RecordCount, which includes a header row, so one step per row stays
                ' within range.
                pgbTempo.Value += 1
                RowsCount += 1
                rs.MoveNext()
            End While

            rs.Close()
            conn.Close()
            ' Also set when no row had an account, so a file of blank accounts reports success.
            bOK = True
            pgbTempo.Value = pgbTempo.Maximum
            MsgBox("Importazione terminata. N. righe di bilancio importate: " & FormatNumber(RowsCount, 0), MsgBoxStyle.Information, "Importazione Articoli")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End If
        Exit Sub
BelvozaDBErr:
        ' The handler has no Resume, so the sub ends here after reporting.
        GestioneErrore(Err.Number, Err.Description, "Importa Bilancio CSV", False)
        ' The import stops at the first error and reports failure, though earlier rows set bOK.
        bOK = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub cmdGeneraFileEsempio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGeneraFileEsempio.Click
        Dim sFileCSV As String = ""

        SaveFileDialogCSV.Title = "Seleziona file CSV"
        SaveFileDialogCSV.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        If SaveFileDialogCSV.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        sFileCSV = SaveFileDialogCSV.FileName

        If sFileCSV <> "" Then
            If File.Exists(sFileCSV) Then Kill(sFileCSV)

            ' Writes only the five column names, each followed by a semicolon, in the order the
            ' import maps them, without a line break; after adding rows, the file can be imported
            ' with the header checkbox set.
            Using sw As New StreamWriter(sFileCSV, False, System.Text.Encoding.ASCII)
                sw.Write("Conto;")
                sw.Write("Descrizione;")
                sw.Write("Apertura;")
                sw.Write("Dare;")
                sw.Write("Avere;")
                sw.Close()
            End Using

            MsgBox("Creazione file ultimata.", MsgBoxStyle.Information, "Crea file")
        End If
    End Sub
End Class
