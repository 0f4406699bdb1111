' Imports a chart of accounts from a chosen text file into three account tables, one per level,
' for the firm and chart codes picked in two combo boxes. Attiva fills the combos. The four button
' handlers route through cmdComando_Click, which copies the chosen file to PDC.txt in CartellaDtb,
' disables the buttons and calls Importa. Importa reads that copy through the ODBC text driver,
' sorts each line by where its dots fall, and inserts or replaces rows through parameterized
' commands built by ComandoConti on basModulo.Base. The form-level flag ok carries Importa's
' outcome back to the click handler for the final message.
Option Strict Off
Option Explicit On

Imports ADODB
''' <summary>
''' Imports a chart of accounts from a text file into ContiJaldarelM, ContiJaldarelC and ContiJaldarel for the
''' firm and chart picked in the two combos.
''' </summary>
Public Class frmImportP
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set by Importa and read by cmdComando_Click right after the call. False on entry and after
	''' any error, and True once at least one line matched an account level.
	''' </summary>
	Dim ok As Boolean
	
	''' <summary>
	''' Reloads both combos, so the codes reflect edits made in the dialogs opened by buttons 0 and
	''' 3. Each item is "first field - second field", and Importa later recovers the code as the
	''' trimmed text before the first "-".
	''' </summary>
	Private Sub Attiva()
		
		Dim rsTmp As New ADODB.Recordset
        On Error GoTo ErrGest
        cmbPDC.Items.Clear()
        cmbStudio.Items.Clear()

		' Clearing both combos before reading means a failing query leaves that combo empty rather
		' than holding stale entries.
		rsTmp.Open("SELECT * FROM [StudiJaldarel] ORDER BY [Codice]", basModulo.Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
		Do While Not rsTmp.EOF
            cmbStudio.Items.Add(rsTmp.Fields(0).Value & " - " & rsTmp.Fields(1).Value)
            rsTmp.MoveNext()
        Loop
		rsTmp.Close()
		
		rsTmp = Nothing
		
		rsTmp = New ADODB.Recordset
		rsTmp.Open("SELECT * FROM [PDCJaldarel] ORDER BY [Codice]", basModulo.Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
		Do While Not rsTmp.EOF
            cmbPDC.Items.Add(rsTmp.Fields(0).Value & " - " & rsTmp.Fields(1).Value)
            rsTmp.MoveNext()
        Loop
		rsTmp.Close()
		
		rsTmp = Nothing
		Exit Sub
		
ErrGest: 
        basErrore.GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        ' Resume Next lets a failure in the first query still allow the second combo to be filled.
        Resume Next
	End Sub
	
	Private Sub frmImportP_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Attiva()
    End Sub
    ''' <summary>
    ''' Index 0 opens the chart dialog and index 3 the firm dialog, each followed by a combo
    ''' refresh. Index 1 runs the import, and index 2 closes the form.
    ''' </summary>
    Private Sub cmdComando_Click(ByVal Index As Short)
        Dim file As String
        Dim frmS As New frmStudi
        Dim FrmP As New frmPDCJaldarel
        On Error GoTo ErrGest
        Select Case Index
            Case 0
                 FrmP.ShowDialog(Me)
                 Attiva()
            Case 1
                On Error Resume Next
                ' Cancel blanks FileName, so the length test below shows the missing-file message
                ' instead of importing.
                If cmdOpenFileTXTOpen.ShowDialog() = Windows.Forms.DialogResult.Cancel Then cmdOpenFileTXTOpen.FileName = ""
                On Error GoTo 0
                file = cmdOpenFileTXTOpen.FileName
                If Len(file) > 0 Then
                    On Error Resume Next
                    ' Errors are ignored here because the file may not exist yet. It is deleted so
                    ' FileCopy can write a fresh copy.
                    Kill(CartellaDtb & "\PDC.txt")
                    On Error GoTo 0
                    ' The copy always gets the fixed name PDC.txt, because Importa opens the table
                    ' "PDC.TXT" in the same folder whatever file the user picked.
                    FileCopy(file, CartellaDtb & "\PDC.txt")
                    ' The buttons are disabled because Importa calls DoEvents on every line, and a
                    ' click during the loop would otherwise re-enter this handler or close the
                    ' form mid-import.
                    cmdComando0.Enabled = False
                    cmdComando1.Enabled = False
                    cmdComando2.Enabled = False
                    cmdComando3.Enabled = False
                    Importa()
                    If ok Then
                        MsgBox("Importazione terminata con successo.", MsgBoxStyle.Information, "Controllo")
                    Else
                        MsgBox("Importazione non riuscita correttamente verificare che il file di import sia corretto.", MsgBoxStyle.Critical, "Controllo")
                    End If
                    ' Only the import and close buttons are enabled again. The two dialog buttons
                    ' stay disabled after an import.
                    cmdComando1.Enabled = True
                    cmdComando2.Enabled = True
                Else
                    MsgBox("Non è stato indicato il File", MsgBoxStyle.Question, "Lettura File")
                End If
            Case 2
                Me.Close()
                Me.Dispose()
            Case 3
                frmS.ShowDialog(Me)
                Attiva()
        End Select
        Exit Sub
ErrGest: 
        basErrore.GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
	End Sub
	
	''' <summary>
	''' Walks the text file line by line and upserts each recognized line into ContiJaldarelM,
	''' ContiJaldarelC or ContiJaldarel according to its dot pattern. With chkAggiorna checked, an
	''' existing row is deleted and re-added. Unchecked, existing rows are left untouched and only
	''' new codes are added.
	''' </summary>
	Private Sub Importa()
		Dim ConnCliente As ADODB.Connection
		
        Dim Studio, codice, Descrizione, Pdc As String
		Dim CodConto As String
		Dim pp As Boolean
		
        Dim rsTmp As New ADODB.Recordset
        Dim rsTmp1 As New ADODB.Recordset
		Dim Conto As New ADODB.Recordset

        ConnCliente = New ADODB.Connection

        On Error GoTo ErrGest
        ok = False
        Me.Cursor = Cursors.WaitCursor

        ' The text driver treats the folder given in DBQ as a database and each file in it as a
        ' table, so the copy made by cmdComando_Click becomes readable as a recordset.
        ConnCliente.ConnectionString = "Provider=MSDASQL.1;Persist Security Info=False;Data Source=Text Files;Mode=ReadWrite;Extend Properties= DSN=Text Files;DBQ=" & CartellaDtb & ";DefaultDir=" & CartellaDtb & ""
		ConnCliente.Open()
		
        rsTmp.Open("PDC.TXT", ConnCliente, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
		
        ' A first pass counts the records so the bar's maximum is the record count plus one, for
        ' example 41 for 40 records. MoveFirst then rewinds for the real pass.
        pgbTempo.Maximum = 1
        While Not rsTmp.EOF
            pgbTempo.Maximum = pgbTempo.Maximum + 1
            rsTmp.MoveNext()
        End While
        rsTmp.MoveFirst()

        ' If a combo is empty or its text has no "-", InStr returns 0 and Left gets -1. The
        ' resulting error sends control to ErrGest and the import reports failure.
        Studio = Trim(Microsoft.VisualBasic.Left(cmbStudio.Text, InStr(1, cmbStudio.Text, "-") - 1))
        Pdc = Trim(Microsoft.VisualBasic.Left(cmbPDC.Text, InStr(1, cmbPDC.Text, "-") - 1))
		
        pgbTempo.Minimum = 0
        pgbTempo.Value = 1
        ' pp tracks records whose field holds two lines joined by CR and LF. While pp is True, the
        ' next step advances the recordset. When False, the same record is reused to read the text
        ' after LF.
        pp = True
		codice = ""
		
        ' Only the first field of each record is read. When it holds both CR and LF, only the text
        ' before CR is taken now, and pp is cleared so the second line is read on the next pass.
        If Not (IsDBNull(rsTmp.Fields(0).Value)) Then
            If InStr(1, rsTmp.Fields(0).Value, vbLf) > 0 And InStr(1, rsTmp.Fields(0).Value, vbCr) > 0 Then
                If Not (IsDBNull(rsTmp.Fields(0).Value)) Then
                    codice = Microsoft.VisualBasic.Left(rsTmp.Fields(0).Value, InStr(1, rsTmp.Fields(0).Value, vbCr) - 1)
                    pp = False
                End If
            Else
                If Not (IsDBNull(rsTmp.Fields(0).Value)) Then
                    codice = rsTmp.Fields(0).Value
                Else
                    codice = ""
                End If
            End If
        End If
		
        ' The three level checks below are separate Ifs, not an ElseIf chain, and use 1-based
        ' character positions of the line.
        While Not (rsTmp.EOF)
            '----------------- Conto ( Mastri )
            If InStr(7, codice, ".", CompareMethod.Text) = 7 And InStr(14, codice, ".", CompareMethod.Text) <> 14 Then


                ' Master account: a dot at position 7 but none at 14. The code is the single
                ' character at 6, and the description starts at 9. For "     4. CASSA", CodConto
                ' is "4" and Descrizione is "CASSA".
                CodConto = Mid(codice, 6, 1)
                Descrizione = RTrim(Mid(codice, 9, 50))
                Conto.Open(ComandoConti("SELECT * FROM [ContiJaldarelM] WHERE [CodStudio]=? AND [CodPDC]=? AND [Conti]=?", Studio, Pdc, CodConto), , CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                ok = True
                ' A found row is replaced only when chkAggiorna is checked. Otherwise an existing
                ' row is kept as it is.
                If Not Conto.EOF Then
                    If chkAggiorna.CheckState = CheckState.Checked Then
                        ComandoConti("DELETE * FROM [ContiJaldarelM] WHERE [CodStudio]=? AND [CodPDC]=? AND [Conti]=?", Studio, Pdc, CodConto).Execute()
                        rsTmp1 = New ADODB.Recordset
                        rsTmp1.Open("SELECT * FROM [ContiJaldarelM]", basModulo.Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        rsTmp1.AddNew()
                        ' Fields are written by position, so the table's first four columns must
                        ' be firm code, chart code, account code and description, in that order.
                        rsTmp1.Fields(0).Value = Studio
                        rsTmp1.Fields(1).Value = Pdc
                        rsTmp1.Fields(2).Value = CodConto
                        rsTmp1.Fields(3).Value = Descrizione
                        rsTmp1.Update()
                        rsTmp1.Close()
                    End If
                Else
                    rsTmp1 = New ADODB.Recordset
                    rsTmp1.Open("SELECT * FROM [ContiJaldarelM]", basModulo.Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    rsTmp1.AddNew()
                    rsTmp1.Fields(0).Value = Studio
                    rsTmp1.Fields(1).Value = Pdc
                    rsTmp1.Fields(2).Value = CodConto
                    rsTmp1.Fields(3).Value = Descrizione
                    rsTmp1.Update()
                    rsTmp1.Close()
                End If
                Conto.Close()
            End If

            '----------------- Sottoconto
            If InStr(7, codice, ".", CompareMethod.Text) = 7 And InStr(14, codice, ".", CompareMethod.Text) = 14 Then
                ' Sub-account of a master: dots at 7 and 14, and either no dot at 22 or
                ' non-numeric characters at 18 to 20. Mid(codice, 6, 2) includes the dot at 7. So
                ' for "     4.    01. BANCHE", CodConto is "4.01" and the description starts at
                ' 16.
                If (InStr(22, codice, ".", CompareMethod.Text) <> 22) Or (IsNumeric(Mid(codice, 18, 3)) = False) Then
                    '----------------- Sottoconto mastro
                    CodConto = Mid(codice, 6, 2) & Mid(codice, 12, 2)
                    ' Mid with 50 characters caps each description at 50 before trailing spaces
                    ' are trimmed.
                    Descrizione = RTrim(Mid(codice, 16, 50))

                    Conto = New ADODB.Recordset
                    Conto.Open(ComandoConti("SELECT * FROM [ContiJaldarelC] WHERE [CodStudio]=? AND [CodPDC]=? AND [Conti]=?", Studio, Pdc, CodConto), , CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                    ok = True
                    If Not Conto.EOF Then
                        If chkAggiorna.CheckState = CheckState.Checked Then
                            ComandoConti("DELETE * FROM [ContiJaldarelC] WHERE [CodStudio]=? AND [CodPDC]=? AND [Conti]=?", Studio, Pdc, CodConto).Execute()
                            rsTmp1 = New ADODB.Recordset
                            rsTmp1.Open("SELECT * FROM [ContiJaldarelC]", basModulo.Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                            rsTmp1.AddNew()
                            rsTmp1.Fields(0).Value = Studio
                            rsTmp1.Fields(1).Value = Pdc
                            rsTmp1.Fields(2).Value = CodConto
                            rsTmp1.Fields(3).Value = Descrizione
                            rsTmp1.Update()
                            rsTmp1.Close()
                        End If
                    Else
                        rsTmp1 = New ADODB.Recordset
                        rsTmp1.Open("SELECT * FROM [ContiJaldarelC]", basModulo.Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        rsTmp1.AddNew()
                        rsTmp1.Fields(0).Value = Studio
                        rsTmp1.Fields(1).Value = Pdc
                        rsTmp1.Fields(2).Value = CodConto
                        rsTmp1.Fields(3).Value = Descrizione
                        rsTmp1.Update()
                        rsTmp1.Close()
                    End If
                    Conto.Close()
                End If
            End If

            '---------------- SottoSottoConto
            If InStr(22, codice, ".", CompareMethod.Text) = 22 Then
                If IsNumeric(Mid(codice, 19, 3)) Then
                    ' Lowest level: a dot at 22 and digits at 19 to 21. The code keeps the dots at
                    ' 7 and 14, so "     4.    01.    001. X" gives "4.01.001" and a description
                    ' from position 24.
                    CodConto = Mid(codice, 6, 2) & Mid(codice, 12, 3) & Mid(codice, 19, 3)
                    Descrizione = RTrim((Mid(codice, 24, 50)))

                    Conto = New ADODB.Recordset
                    Conto.Open(ComandoConti("SELECT * FROM [ContiJaldarel] WHERE [CodStudio]=? AND [CodPDC]=? AND [Conti]=?", Studio, Pdc, CodConto), , CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    ok = True
                    If Not Conto.EOF Then
                        If chkAggiorna.CheckState = CheckState.Checked Then
                            ComandoConti("DELETE * FROM [ContiJaldarel] WHERE [CodStudio]=? AND [CodPDC]=? AND [Conti]=?", Studio, Pdc, CodConto).Execute()
                            rsTmp1 = New ADODB.Recordset
                            rsTmp1.Open("SELECT * FROM [ContiJaldarel]", basModulo.Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                            rsTmp1.AddNew()
                            rsTmp1.Fields(0).Value = Studio
                            rsTmp1.Fields(1).Value = Pdc
                            rsTmp1.Fields(2).Value = CodConto
                            rsTmp1.Fields(3).Value = Descrizione
                            ' The fifth column is derived from the code's first character: "0"
                            ' gives "O", "8" or "9" gives "E", and anything else, including "1" to
                            ' "7", gives "P". For "4.01.001" it is "P".
                            Select Case Mid(CodConto, 1, 1)
                                Case "0"
                                    rsTmp1.Fields(4).Value = "O"
                                Case "1", "2", "3", "4", "5", "6", "7"
                                    rsTmp1.Fields(4).Value = "P"
                                Case "8", "9"
                                    rsTmp1.Fields(4).Value = "E"
                                Case Else
                                    rsTmp1.Fields(4).Value = "P"
                            End Select
                            rsTmp1.Update()
                            rsTmp1.Close()
                        End If
                    Else
                        rsTmp1 = New ADODB.Recordset
                        rsTmp1.Open("SELECT * FROM [ContiJaldarel]", basModulo.Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        rsTmp1.AddNew()
                        rsTmp1.Fields(0).Value = Studio
                        rsTmp1.Fields(1).Value = Pdc
                        rsTmp1.Fields(2).Value = CodConto
                        rsTmp1.Fields(3).Value = Descrizione
                        Select Case Mid(CodConto, 1, 1)
                            Case "0"
                                rsTmp1.Fields(4).Value = "O"
                            Case "1", "2", "3", "4", "5", "6", "7"
                                rsTmp1.Fields(4).Value = "P"
                            Case "8", "9"
                                rsTmp1.Fields(4).Value = "E"
                            Case Else
                                rsTmp1.Fields(4).Value = "P"
                        End Select
                        rsTmp1.Update()
                        rsTmp1.Close()
                    End If
                    Conto.Close()
                End If
            End If
            ' The bar advances only when the recordset moves, so a record split into two lines
            ' still counts as one step toward the maximum.
            If pp Then
                rsTmp.MoveNext()
                pgbTempo.Value = pgbTempo.Value + 1
            End If
            If Not (rsTmp.EOF) Then

                codice = ""
                If Not (IsDBNull(rsTmp.Fields(0).Value)) Then
                    ' On a split record, the first visit takes the text before CR. The revisit,
                    ' with pp False, takes up to 100 characters after LF and restores pp so the
                    ' next pass advances.
                    If InStr(1, rsTmp.Fields(0).Value, vbLf) > 0 And InStr(1, rsTmp.Fields(0).Value, vbCr) > 0 Then
                        If pp Then
                            codice = Microsoft.VisualBasic.Left(rsTmp.Fields(0).Value, InStr(1, rsTmp.Fields(0).Value, vbCr) - 1)
                            pp = False
                        Else
                            codice = Mid(rsTmp.Fields(0).Value, InStr(1, rsTmp.Fields(0).Value, vbLf) + 1, 100)
                            pp = True
                        End If
                    Else
                        If Not (IsDBNull(rsTmp.Fields(0).Value)) Then
                            codice = rsTmp.Fields(0).Value
                        Else
                            codice = ""
                        End If
                    End If
                End If
            End If
            ' DoEvents keeps the form and progress bar repainting during long imports.
            System.Windows.Forms.Application.DoEvents()
        End While
        Me.Cursor = System.Windows.Forms.Cursors.Default
        rsTmp.Close()
        ConnCliente.Close()
		
		' Resetting the bar to its minimum only happens on the normal path. After an error the bar
		' stays where it stopped.
		pgbTempo.Value = pgbTempo.Minimum
		
        rsTmp = Nothing
		rsTmp1 = Nothing
		Conto = Nothing
		Exit Sub
' An error stops the import, which then reports failure, so no line is stored without its keys.
ErrGest: 
        basErrore.GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        ok = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds a command on basModulo.Base whose three text parameters bind positionally to the "?"
    ''' placeholders. The Sql passed in must therefore contain exactly three placeholders, in the
    ''' order firm code, chart code, account code.
    ''' </summary>
    Private Function ComandoConti(ByVal Sql As String, ByVal Studio As String, ByVal CodPdc As String, ByVal Conti As String) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = basModulo.Base
        cmd.CommandText = Sql
        cmd.Parameters.Append(cmd.CreateParameter("CodStudio", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, Studio))
        cmd.Parameters.Append(cmd.CreateParameter("CodPDC", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, CodPdc))
        cmd.Parameters.Append(cmd.CreateParameter("Conti", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, Conti))
        Return cmd
    End Function

    ''' <summary>
    ''' Each button's Click handler only forwards its fixed index to cmdComando_Click, which holds
    ''' the actual logic and error handling.
    ''' </summary>
    Private Sub cmdComando3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdComando3.Click
        cmdComando_Click(3)
    End Sub

    Private Sub cmdComando0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdComando0.Click
        cmdComando_Click(0)
    End Sub

    Private Sub cmdComando1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdComando1.Click
        cmdComando_Click(1)
    End Sub

    Private Sub cmdComando2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdComando2.Click
        cmdComando_Click(2)
    End Sub
End Class
