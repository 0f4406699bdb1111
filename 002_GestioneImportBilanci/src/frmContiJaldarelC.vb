' A form for editing the ContiJaldarelC rows of one studio and one PDC. On load it fills two
' combos with "code - description" entries from StudiJaldarel and PDCJaldarel. Once both combos
' are chosen, the list view shows the matching rows. Clicking a row copies it into the combos and
' the two text boxes. Save and delete rebuild the row key from the text before each combo's first
' "-" and from the three typed account digits. AbilitaControlli switches between an editing state
' and a browsing state, and an enabled save button marks pending edits, which close, cancel and
' list click each offer to save.
Imports Janus.Windows.GridEX
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Maintains the ContiJaldarelC rows, the account codes linked to one studio and one PDC.
''' </summary>
Public Class frmContiJaldarelC

    ''' <summary>
    ''' Column sorter shared by the list view. It is created in the constructor, detached while
    ''' RinfrescaLista fills the list and reattached afterwards, and its column and order are
    ''' changed by ColumnClick.
    ''' </summary>
    Dim lvwColumnSorter As ListViewColumnSorter

    Private Sub cmbDato_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDato.SelectedIndexChanged
        Dim Index As Short = cmbDato.GetIndex(eventSender)
        On Error GoTo ErrorHandler
        ' The list is reloaded only when both a studio and a PDC are chosen. Either change clears
        ' the account and description boxes, because they belong to the previous pair.
        If Len(cmbDato(0).Text) > 0 And Len(cmbDato(1).Text) > 0 Then
            txtDato(0).Text = ""
            txtDato(1).Text = ""
            'caricamento listview
            RinfrescaLista()
        End If
        Exit Sub
ErrorHandler:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub
    Private Sub cmbSezione_Validate(ByRef Cancel As Boolean)
        AbilitaControlli(1)
    End Sub

    ''' <summary>
    ''' Fills the two combos. Each item is "Codice - description", built from the first two fields,
    ''' and every later key lookup depends on that format by taking the trimmed text before the
    ''' first "-".
    ''' </summary>
    Private Sub CaricaLoad()
        Dim rstemp As New Recordset
        Dim i As Short
        On Error GoTo ErrorHandler
        txtDato(0).Text = ""
        txtDato(1).Text = ""
        txtDato(0).Focus()
        'caricamento combo studi
        rstemp.Open("[StudiJaldarel] ORDER BY [Codice]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        While rstemp.EOF = False
            cmbDato(0).Items.Add(rstemp.Fields(0).Value & " - " & rstemp.Fields(1).Value)
            rstemp.MoveNext()
        End While
        rstemp.Close()
        rstemp = Nothing

        'caricamento combo PDC
        rstemp = New Recordset
        rstemp.Open("[PDCJaldarel] ORDER BY [Codice]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        While rstemp.EOF = False
            cmbDato(1).Items.Add(rstemp.Fields(0).Value & " - " & rstemp.Fields(1).Value)
            rstemp.MoveNext()
        End While
        rstemp.Close()
        rstemp = Nothing

        ' Leaves both combos unselected. Their text is then empty, so a SelectedIndexChanged fired
        ' here fails the both-filled test and does not reload the list.
        For i = 0 To 1
            cmbDato(i).SelectedIndex = -1
        Next i

        ' Starts in browsing state: save is disabled, and delete and the list are enabled.
        AbilitaControlli(2)
        Exit Sub
ErrorHandler:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        ' Resume Next continues with the line after the failing one, so a failed open or read
        ' still lets the rest of the load run.
        Resume Next
    End Sub

    Private Sub frmContiJaldarelC_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler
        CaricaLoad()
        Exit Sub
ErrorHandler:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    Private Sub frmContiJaldarelC_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' An enabled save button means unsaved edits, so the user is offered a save before the
        ' form goes away.
        If cmdComando2.Enabled = True Then
            If MsgBox("Salvo le modifiche?", vbYesNo + vbQuestion, "Controllo:") = vbYes Then
                cmdComando_Click(2)
            End If
        End If
    End Sub

    Private Function SqlTesto(ByVal testo As String) As String
        ' Doubles single quotes so a value can sit inside a quoted SQL literal. For example,
        ' O'Brien becomes O''Brien.
        Return Replace(testo, "'", "''")
    End Function

    ''' <summary>
    ''' Runs the button actions by index: 2 saves, 3 cancels, 4 closes and 5 deletes. Unlike the
    ''' other handlers, its error handler exits instead of resuming, so a failure stops the action
    ''' part-way.
    ''' </summary>
    Private Sub cmdComando_Click(ByVal index As Short)
        Dim rstemp As New Recordset
        On Error GoTo ErrorHandler
        Select Case index
            Case 2 'salva
                If ControllaDati() Then
                    'se record esiste conferma modifica altrimenti aggiungi record
                    rstemp.Open("[ContiJaldarelC] WHERE [CodStudio]='" & SqlTesto(Trim(Strings.Left(cmbDato(0).Text, InStr(1, cmbDato(0).Text, "-") - 1))) & "' AND [CodPDC]='" & SqlTesto(Trim(Strings.Left(cmbDato(1).Text, InStr(1, cmbDato(1).Text, "-") - 1))) & "' AND [Conti]='" & SqlTesto(Strings.Left(txtDato(0).Text, 1) & "." & Mid(txtDato(0).Text, 2, 2)) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
                    ' A found row is updated only after confirmation. Answering No closes the
                    ' recordset and leaves the typed values in place.
                    If rstemp.EOF = False Then
                        If MsgBox("Confermi modifica?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Controllo") = MsgBoxResult.No Then
                            rstemp.Close()
                            Exit Sub
                        End If
                    Else
                        rstemp.AddNew()
                    End If
                    ' Fields are written by position in the order studio code, PDC code, account
                    ' in "d.dd" form, description. This order must match the column order of
                    ' ContiJaldarelC.
                    rstemp.Fields(0).Value = Trim(Strings.Left(cmbDato(0).Text, InStr(1, cmbDato(0).Text, "-") - 1))
                    rstemp.Fields(1).Value = Trim(Strings.Left(cmbDato(1).Text, InStr(1, cmbDato(1).Text, "-") - 1))
                    rstemp.Fields(2).Value = Strings.Left(txtDato(0).Text, 1) & "." & Mid(txtDato(0).Text, 2, 2)
                    rstemp.Fields(3).Value = txtDato(1).Text

                    ' After the write, the form clears the inputs, reloads the list so the new or
                    ' changed row appears, and goes back to browsing state.
                    rstemp.Update()
                    rstemp.Close()
                    txtDato(0).Text = ""
                    txtDato(1).Text = ""
                    cmbDato(0).Focus()
                    RinfrescaLista()
                    AbilitaControlli(2)
                End If

            Case 3 'annulla

                ' A pending edit is offered for saving first. The inputs are then cleared whatever
                ' the answer.
                If cmdComando2.Enabled = True Then
                    If MsgBox("Salvo le modifiche?", vbYesNo + vbQuestion + vbDefaultButton3, "Controllo:") = vbYes Then
                        cmdComando_Click(2)
                    End If
                End If
                txtDato(0).Text = ""
                txtDato(1).Text = ""
                cmbDato(0).Focus()

                AbilitaControlli(2)

            Case 4

                ' Close raises FormClosed, which can ask again about saving if the save button is
                ' still enabled.
                Me.Close()
                Me.Dispose()

            Case 5 'elimina

                ' Delete needs an account in the text box. It uses the same key as save, and the
                ' list is cleared and reloaded only when a matching row was found.
                If Len(txtDato(0).Text) > 0 Then
                    If MsgBox("Confermi eliminazione?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Controllo:") = vbYes Then
                        rstemp.Open("[ContiJaldarelC] WHERE [CodStudio]='" & SqlTesto(Trim(Strings.Left(cmbDato(0).Text, InStr(1, cmbDato(0).Text, "-") - 1))) & "' AND [CodPDC]='" & SqlTesto(Trim(Strings.Left(cmbDato(1).Text, InStr(1, cmbDato(1).Text, "-") - 1))) & "' AND [Conti]='" & SqlTesto(Strings.Left(txtDato(0).Text, 1) & "." & Mid(txtDato(0).Text, 2, 2)) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
                        If rstemp.EOF = False Then
                            rstemp.Delete(AffectEnum.adAffectCurrent)
                            txtDato(0).Text = ""
                            txtDato(1).Text = ""
                            'caricamento listview
                            RinfrescaLista()
                            AbilitaControlli(2)
                        End If
                        rstemp.Close()

                    End If

                End If
        End Select
        Exit Sub
ErrorHandler:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Exit Sub
    End Sub

    Private Sub lstvDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstvDatabase.Click
        Dim i As Short
        On Error GoTo ErrorHandler
        ' Offers to save pending edits before the clicked row replaces the inputs.
        If cmdComando2.Enabled = True Then
            If MsgBox("Salvo le modifiche?", vbYesNo + vbQuestion + vbDefaultButton3) = vbYes Then
                cmdComando_Click(2)
            End If
        End If
        ' Selects the combo entry whose code matches the row's studio, then the PDC in the next
        ' loop. A changed selection fires cmbDato_SelectedIndexChanged, which clears the text
        ' boxes and reloads the list.
        For i = 0 To cmbDato(0).Items.Count - 1
            If lstvDatabase.FocusedItem.Text = Trim(Strings.Left(VB6.GetItemString(cmbDato(0), i), InStr(1, VB6.GetItemString(cmbDato(0), i), "-") - 1)) Then
                cmbDato(0).SelectedIndex = i
            End If
        Next
        For i = 0 To cmbDato(1).Items.Count - 1
            If lstvDatabase.FocusedItem.SubItems(1).Text = Trim(Strings.Left(VB6.GetItemString(cmbDato(1), i), InStr(1, VB6.GetItemString(cmbDato(1), i), "-") - 1)) Then
                cmbDato(1).SelectedIndex = i
            End If

        Next
        ' The text boxes are filled only after the combos, so that clearing does not wipe them.
        ' Removing the dot reverses the save format: "1.23" becomes "123".
        txtDato(0).Text = Replace(lstvDatabase.FocusedItem.SubItems(2).Text, ".", "", 1)
        txtDato(1).Text = lstvDatabase.FocusedItem.SubItems(3).Text

        ' Filling the boxes from the list is not an edit, so the form stays in browsing state.
        AbilitaControlli(2)
        Exit Sub
ErrorHandler:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    Private Sub txtDato_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDato.Enter
        Dim Index As Short = txtDato.GetIndex(eventSender)
        On Error GoTo ErrorHandler
        ' Selects the whole text when a box gets focus, so typing replaces the old value.
        With txtDato.Item(Index)
            .SelectionStart = 0
            .SelectionLength = Len(txtDato.Item(Index).Text)
        End With
        Exit Sub
ErrorHandler:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub
    ''' <summary>
    ''' Checks the inputs in a fixed order: account present, account at least three characters,
    ''' studio chosen, PDC chosen. The first failure shows a message, focuses that control and
    ''' returns False.
    ''' </summary>
    Private Function ControllaDati() As Boolean
        On Error GoTo ErrorHandler
        ControllaDati = True
        If ControllaDati Then
            'controllo che il conto non sia vuoto e sia di 3 caratteri
            If Len(txtDato(0).Text) <= 0 Then
                MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
                ControllaDati = False
                txtDato(0).Focus()
                Exit Function
            End If
            If Len(txtDato(0).Text) < 3 Then
                MsgBox("Campo incompleto.", MsgBoxStyle.Exclamation, "Controllo Dati")
                ControllaDati = False
                txtDato(0).Focus()
                Exit Function
            End If
            If Len(cmbDato(0).Text) <= 0 Then
                MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
                ControllaDati = False
                cmbDato(0).Focus()
                Exit Function
            End If
            If Len(cmbDato(1).Text) <= 0 Then
                MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
                ControllaDati = False
                cmbDato(1).Focus()
                Exit Function
            End If
        End If

        Exit Function
ErrorHandler:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Function
    ''' <summary>
    ''' Switches control states. Case 1 is editing, with save and cancel on and delete and the list
    ''' off, so the row cannot change under unsaved input. Case 2 is browsing. Any other value
    ''' changes nothing.
    ''' </summary>
    Private Sub AbilitaControlli(ByRef Caso As Short)

        Select Case Caso
            Case 1
                cmdComando2.Enabled = True
                cmdComando3.Enabled = True
                cmdComando5.Enabled = False
                lstvDatabase.Enabled = False
            Case 2
                cmdComando2.Enabled = False
                cmdComando3.Enabled = True
                cmdComando5.Enabled = True
                lstvDatabase.Enabled = True
        End Select

    End Sub

    Private Sub txtDato_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDato.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim Index As Short = txtDato.GetIndex(eventSender)
        On Error GoTo ErrorHandler

        ' The account box accepts only digits 0-9, backspace (8) and Ctrl+C (3). Any other key is
        ' turned into 0 and marked handled, so it never reaches the box.
        Select Case Index
            Case Is = 0
                Select Case KeyAscii
                    Case 8, 3
                    Case Is < 48, Is > 57
                        KeyAscii = 0
                End Select
            Case Else

        End Select

        ' Every key press in either box enters editing state, including a rejected one.
        AbilitaControlli(1)
        ' Jumps past the error handler so the key is always written back at Fine.
        GoTo Fine
ErrorHandler:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
Fine:
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Reloads the list with the current studio and PDC rows ordered by account. It does nothing
    ''' unless a PDC is chosen, and it clears the two text boxes.
    ''' </summary>
    Private Sub RinfrescaLista()
        Dim lstItem As ListViewItem
        Dim rstemp As New Recordset
        On Error GoTo ErrorHandler
        If Len(cmbDato(1).Text) > 0 Then
            txtDato(0).Text = ""
            txtDato(1).Text = ""
            Me.Cursor = Cursors.WaitCursor
            'caricamento listview
            Me.lstvDatabase.Items.Clear()
            ' The sorter is detached while items are added and reattached at the end, which sorts
            ' the list by the current sort column and order.
            Me.lstvDatabase.ListViewItemSorter = Nothing
            rstemp.Open("[ContiJaldarelC] WHERE [CodStudio]='" & SqlTesto(Trim(Strings.Left(cmbDato(0).Text, InStr(1, cmbDato(0).Text, "-") - 1))) & "' AND [CodPDC]='" & SqlTesto(Trim(Strings.Left(cmbDato(1).Text, InStr(1, cmbDato(1).Text, "-") - 1))) & "' ORDER BY [Conti]", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Me.lstvDatabase.View = View.Details

            While Not rstemp.EOF

                lstItem = New ListViewItem()
                ' colonne in ordine
                lstItem.Text = rstemp(0).Value
                ' Null studio, account and description values appear as empty subitems, which
                ' keeps four columns on every item. The first field is used without a null check.
                If IsDBNull(rstemp(1).Value) = False Then
                    lstItem.SubItems.Add(rstemp(1).Value)
                Else
                    lstItem.SubItems.Add("")
                End If
                If IsDBNull(rstemp(2).Value) = False Then
                    lstItem.SubItems.Add(rstemp(2).Value)
                Else
                    lstItem.SubItems.Add("")
                End If
                If IsDBNull(rstemp(3).Value) = False Then
                    lstItem.SubItems.Add(rstemp(3).Value)
                Else
                    lstItem.SubItems.Add("")
                End If

                Me.lstvDatabase.Items.Add(lstItem)
                rstemp.MoveNext()
            End While

            rstemp.Close()
            rstemp = Nothing

            rstemp = Nothing
            Me.lstvDatabase.ListViewItemSorter = lvwColumnSorter
            Me.Cursor = Cursors.Default
        End If

        Exit Sub
ErrorHandler:
        ' Restores the normal cursor before the error is reported, because the wait cursor was set
        ' before the load.
        Me.Cursor = Cursors.Default
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    Private Sub cmdComando2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando2.Click
        cmdComando_Click(2)
    End Sub

    Private Sub cmdComando5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando5.Click
        cmdComando_Click(5)
    End Sub

    Private Sub cmdComando3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando3.Click
        cmdComando_Click(3)
    End Sub

    Private Sub cmdComando4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando4.Click
        cmdComando_Click(4)
    End Sub

    Private Sub lstvDatabase_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvDatabase.ColumnClick

        ' This used to determine if the column is clicked more than one time
        If (e.Column = lvwColumnSorter.SortColumn) Then

            ' Reverse the current sort direction for this column.
            If (lvwColumnSorter.Order = SortOrder.Ascending) Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        Me.lstvDatabase.Sort()

    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The sorter must exist before any list load, because RinfrescaLista and ColumnClick both
        ' use it.
        lvwColumnSorter = New ListViewColumnSorter()
        Me.lstvDatabase.ListViewItemSorter = lvwColumnSorter
    End Sub

End Class
