' A modal dialog adds a single chart-of-accounts code at one of three levels (mastro, conto or
' sottoconto) to a database table through ADODB. The caller first runs PreparaForm, which shapes
' the layout for the chosen level and stores the studio, PDC and level in form fields. cmdOk_Click
' then validates the input with ControllaDati, formats the code, asks before replacing a matching
' row, and appends the new row. DialogResult tells the caller whether a row was saved.
Imports ADODB

Public Class frmMCS

    ''' <summary>
    ''' StudioN, PDCN and TabellaN are filled only by PreparaForm and then read by cmdOk_Click, so
    ''' PreparaForm has to run before the user can press OK.
    ''' </summary>
    Dim StudioN As String
    Dim PDCN As String
    Dim TabellaN As Int16

    ''' <summary>
    ''' Tabella picks the level: 0 mastro, 1 conto, 2 sottoconto. Only level 2 shows the sezione
    ''' combo and its label, because only that table gets a fifth field.
    ''' </summary>
    Public Sub PreparaForm(ByRef Studio As String, ByRef PDC As String, ByRef Tabella As Int16)
        On Error GoTo errPreparaForm
        Select Case Tabella
            Case 0  'Mastri
                Me.Text = "Mastro - Inserimento M"
                Me.lblFieldLabel(4).Visible = False
                Me.cmbSezione.Visible = False
                ' MaxLength gives the number of digits in the code at each level: 1 for M, 3 for
                ' M+CC and 6 for M+CC+SSS. cmdOk_Click later adds the dots.
                txtDato(0).MaxLength = 1
            Case 1  'Conti
                Me.Text = "Conto - Inserimento M.CC"
                Me.lblFieldLabel(4).Visible = False
                Me.cmbSezione.Visible = False
                txtDato(0).MaxLength = 3
            Case 2  'Sottoconti
                Me.Text = "Sottoconto - Inserimento M.CC.SSS"
                Me.lblFieldLabel(4).Visible = True
                Me.cmbSezione.Visible = True
                txtDato(0).MaxLength = 6
        End Select
        StudioN = Studio
        PDCN = PDC
        TabellaN = Tabella

        Exit Sub
errPreparaForm:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    ''' <summary>
    ''' The checks run in order and stop at the first failure, which shows a message, moves focus to
    ''' the field that failed and returns False. For example, at level 1 the code "12" has length 2,
    ''' which is less than 3, so the result is "Campo incompleto".
    ''' </summary>
    Private Function ControllaDati(ByRef Tabella As Int16) As Boolean
        ControllaDati = True
        On Error GoTo errControllaDati
        If ControllaDati Then
            If Len(txtDato(0).Text) <= 0 Then
                MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
                ControllaDati = False
                txtDato(0).Focus()
                Exit Function
            End If
            If Len(txtDato(1).Text) <= 0 Then
                MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
                ControllaDati = False
                txtDato(1).Focus()
                Exit Function
            End If
            ' Together with MaxLength, these minimum lengths accept only a code that is exactly
            ' full length, so the later Left/Mid slicing always has all the digits it needs.
            If Tabella = 1 Then   'conti
                If Len(txtDato(0).Text) < 3 Then
                    MsgBox("Campo incompleto.", MsgBoxStyle.Exclamation, "Controllo Dati")
                    ControllaDati = False
                    txtDato(0).Focus()
                    Exit Function
                End If
            End If
            If Tabella = 2 Then   'sottoconti
                If Len(txtDato(0).Text) < 6 Then
                    MsgBox("Campo incompleto.", MsgBoxStyle.Exclamation, "Controllo Dati")
                    ControllaDati = False
                    txtDato(0).Focus()
                    Exit Function
                End If
                If Len(cmbSezione.Text) <= 0 Then
                    MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
                    ControllaDati = False
                    cmbSezione.Focus()
                    Exit Function
                End If
            End If
        End If
        Exit Function
errControllaDati:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Function

    ''' <summary>
    ''' Only the code box (index 0) is filtered. There, only backspace (8), Ctrl+C (3) and the
    ''' digits 0–9 (48–57) get through. Any other key, including Ctrl+V (22), is set to 0. The
    ''' second box takes free text.
    ''' </summary>
    Private Sub txtDato_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDato.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim Index As Short = txtDato.GetIndex(eventSender)
        On Error GoTo errtxtDato_KeyPress

        Select Case Index
            Case 0
                Select Case KeyAscii
                    Case 8, 3, 48 To 57

                    Case Else
                        KeyAscii = 0
                End Select
            Case Else
        End Select
        GoTo EventExitSub
errtxtDato_KeyPress:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
EventExitSub:
        ' Writing Chr(0) back and setting Handled makes the text box drop the key, while accepted
        ' keys pass through unchanged.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Single quotes are doubled so a value placed inside a quoted SQL literal stays one string.
    ''' For example, O'B becomes O''B.
    ''' </summary>
    Private Function SqlStr(ByVal Valore As String) As String
        SqlStr = Replace(Valore, "'", "''")
    End Function

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Dim RecCheck As Recordset = New ADODB.Recordset
        Dim RecPdc As Recordset = New ADODB.Recordset
        On Error GoTo errcmdOk_Click
        If ControllaDati(TabellaN) = False Then
            Exit Sub
        End If
        Select Case TabellaN
            Case 0  'Mastri
                RecPdc = New ADODB.Recordset
                RecCheck = New Recordset
                ' RecPdc opens the whole table and is used only to append. RecCheck holds just the
                ' rows with the same studio, PDC and code, to detect duplicates.
                RecPdc.Open("[ContiJaldarelM]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                RecCheck.Open("[ContiJaldarelM] WHERE [CodStudio]='" & SqlStr(StudioN) & "' AND [CodPDC]='" & SqlStr(PDCN) & "' AND [Conti]='" & SqlStr(txtDato(0).Text) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                ' The question defaults to No (DefaultButton2). If the user answers Yes, the
                ' matching rows are deleted and the new row is then added, so overwriting works as
                ' a delete followed by an insert.
                If RecCheck.EOF = False Then
                    If MsgBox("Mastro già esistente, sovrasrivere?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Controllo") = vbNo Then
                        RecCheck.Close()
                        RecPdc.Close()
                        Exit Sub
                    End If
                    Base.Execute("DELETE * FROM [ContiJaldarelM] WHERE [CodStudio]='" & SqlStr(StudioN) & "' AND [CodPDC]='" & SqlStr(PDCN) & "' AND [Conti]='" & SqlStr(txtDato(0).Text) & "'")
                End If
                RecCheck.Close()
                RecCheck = Nothing
                RecPdc.AddNew()
                ' Fields are set by position: 0 studio, 1 PDC, 2 formatted code and 3 the second
                ' text box. Level 2 also sets field 4 to the sezione.
                RecPdc.Fields(0).Value = StudioN
                RecPdc.Fields(1).Value = PDCN
                RecPdc.Fields(2).Value = txtDato(0).Text
                RecPdc.Fields(3).Value = txtDato(1).Text
                RecPdc.Update()
            Case 1  'Conti
                RecPdc = New ADODB.Recordset
                RecCheck = New Recordset
                RecPdc.Open("[ContiJaldarelC]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                ' A conto code is stored as "M.CC". For example, "123" becomes "1" & "." & "23",
                ' which is "1.23". The duplicate check, the delete and the insert all use the same
                ' expression, so they match the same value.
                RecCheck.Open("[ContiJaldarelC] WHERE [CodStudio]='" & SqlStr(StudioN) & "' AND [CodPDC]='" & SqlStr(PDCN) & "' AND [Conti]='" & SqlStr(Microsoft.VisualBasic.Left(txtDato(0).Text, 1) & "." & Mid(txtDato(0).Text, 2, 2)) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If RecCheck.EOF = False Then
                    If MsgBox("Conto già esistente, sovrasrivere?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Controllo") = vbNo Then
                        RecCheck.Close()
                        RecPdc.Close()
                        Exit Sub
                    End If
                    Base.Execute("DELETE * FROM [ContiJaldarelC] WHERE [CodStudio]='" & SqlStr(StudioN) & "' AND [CodPDC]='" & SqlStr(PDCN) & "' AND [Conti]='" & SqlStr(Microsoft.VisualBasic.Left(txtDato(0).Text, 1) & "." & Mid(txtDato(0).Text, 2, 2)) & "'")
                End If
                RecCheck.Close()
                RecCheck = Nothing
                RecPdc.AddNew()
                RecPdc.Fields(0).Value = StudioN
                RecPdc.Fields(1).Value = PDCN
                RecPdc.Fields(2).Value = Microsoft.VisualBasic.Left(txtDato(0).Text, 1) & "." & Mid(txtDato(0).Text, 2, 2)
                RecPdc.Fields(3).Value = txtDato(1).Text
                RecPdc.Update()
            Case 2  'sottoconti
                RecPdc = New ADODB.Recordset
                RecCheck = New Recordset
                RecPdc.Open("[ContiJaldarel]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                ' A sottoconto code is stored as "M.CC.SSS". For example, "123456" becomes
                ' "1.23.456", with Mid(…, 4, 3) taking the last three digits.
                RecCheck.Open("[ContiJaldarel] WHERE [CodStudio]='" & SqlStr(StudioN) & "' AND [CodPDC]='" & SqlStr(PDCN) & "' AND [Conti]='" & SqlStr(Microsoft.VisualBasic.Left(txtDato(0).Text, 1) & "." & Mid(txtDato(0).Text, 2, 2) & "." & Mid(txtDato(0).Text, 4, 3)) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If RecCheck.EOF = False Then
                    If MsgBox("Sottoconto già esistente, sovrasrivere?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Controllo") = vbNo Then
                        RecCheck.Close()
                        RecPdc.Close()
                        Exit Sub
                    End If
                    Base.Execute("DELETE * FROM [ContiJaldarel] WHERE [CodStudio]='" & SqlStr(StudioN) & "' AND [CodPDC]='" & SqlStr(PDCN) & "' AND [Conti]='" & SqlStr(Microsoft.VisualBasic.Left(txtDato(0).Text, 1) & "." & Mid(txtDato(0).Text, 2, 2) & "." & Mid(txtDato(0).Text, 4, 3)) & "'")
                End If
                RecCheck.Close()
                RecCheck = Nothing
                RecPdc.AddNew()
                RecPdc.Fields(0).Value = StudioN
                RecPdc.Fields(1).Value = PDCN
                RecPdc.Fields(2).Value = Microsoft.VisualBasic.Left(txtDato(0).Text, 1) & "." & Mid(txtDato(0).Text, 2, 2) & "." & Mid(txtDato(0).Text, 4, 3)
                RecPdc.Fields(3).Value = txtDato(1).Text
                RecPdc.Fields(4).Value = cmbSezione.Text
                RecPdc.Update()
        End Select
        ' The code reaches this point only after an Update at one of the three levels. The caller
        ' then sees DialogResult.OK as a sign that the row was saved.
        RecPdc.Close()
        RecPdc = Nothing
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

        Exit Sub
errcmdOk_Click:
        ' The dialog stays open, so the caller is not told that a row was written.
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Cancel writes nothing and returns DialogResult.Cancel, so the caller can tell it apart from
    ''' a successful save.
    ''' </summary>
    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
End Class
