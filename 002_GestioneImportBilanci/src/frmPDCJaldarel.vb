''' <summary>
''' Maintains the PDCJaldarel table, one row per Codice. Codes are at most 3 characters and upper-cased
''' as typed; descriptions are at most 30 characters.
''' </summary>
Public Class frmPDCJaldarel
    ''' <summary>
    ''' Shared sort state for the list: created in New and set as its item sorter, then updated by
    ''' lstvDatabase_ColumnClick before each re-sort.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' Puts the form in browse mode: both fields empty, the list reloaded from the table, save
    ''' disabled and delete and list enabled.
    ''' </summary>
    Private Sub CaricaLoad()
        txtDato(0).Text = ""
        txtDato(1).Text = ""

        txtDato(0).Focus()

        RinfrescaLista()

        AbilitaControlli(2)
    End Sub

    Private Sub frmPDCJaldarel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        CaricaLoad()
        Exit Sub
ERR_frmPDCJaldarel_Load:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    ''' <summary>
    ''' cmdComando2 is enabled only after a key is pressed in a field (AbilitaControlli(1)), so its
    ''' state marks unsaved edits, and closing offers to save them through the same save path as the
    ''' button.
    ''' </summary>
    Private Sub frmPDCJaldarel_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If cmdComando2.Enabled = True Then
            If MsgBox("Salvo le modifiche?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
                cmdComando_Click(2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Single dispatcher for the buttons: 2 saves, 3 cancels, 4 closes the form, 5 deletes. Any
    ''' runtime error is reported through GestioneErrore and ends the call without retrying.
    ''' </summary>
    Private Sub cmdComando_Click(ByVal Index As Short)
        Dim rsTb As New ADODB.Recordset

        On Error GoTo ERR_cmdComando_Click

        Select Case Index
            Case 2 'salva
                If ControllaDati() = True Then
                    ' Single quotes in the code are doubled before being placed in the filter, so
                    ' a typed code O'A is searched as 'O''A'. The keyset and optimistic lock let
                    ' the same recordset add or update the row.
                    rsTb.Open("[PDCJaldarel] WHERE [Codice]='" & Replace(txtDato(0).Text, "'", "''") & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
                    ' No matching row means a new code, which is inserted without asking; an
                    ' existing code needs confirmation before its description is overwritten.
                    If rsTb.EOF = True Then
                        rsTb.AddNew()
                    Else
                        ' Answering No, which is the default, closes the recordset and jumps to
                        ' label 1. This skips the write and only refocuses the code field.
                        If MsgBox("Confermi modifica?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Controllo") = MsgBoxResult.No Then
                            rsTb.Close()
                            GoTo 1
                        End If
                    End If
                    ' Columns are written by position, so the table's first field must be the code
                    ' and its second the description.
                    rsTb.Fields(0).Value = txtDato(0).Text
                    rsTb.Fields(1).Value = txtDato(1).Text
                    rsTb.Update()
                    rsTb.Close()
                    rsTb = Nothing

                    ' The form returns to browse mode only after a successful write; a refused
                    ' overwrite keeps the typed values for further editing.
                    txtDato(0).Text = vbNullString
                    txtDato(1).Text = vbNullString

                    txtDato(0).Focus()

                    RinfrescaLista()

                    AbilitaControlli(2)
                Else
1:                  txtDato(0).Focus()
                End If
            ' Cancel offers to save pending edits, then clears both fields and returns to browse
            ' mode whatever the answer.
            Case 3 'annulla
                If cmdComando2.Enabled = True Then
                    If MsgBox("Salvo le modifiche?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton3, "") = MsgBoxResult.Yes Then
                        cmdComando_Click(2)
                    End If
                End If

                txtDato(0).Text = ""
                txtDato(1).Text = ""

                txtDato(0).Focus()

                AbilitaControlli(2)
            Case 4 'esci
                Me.Close()
            Case 5 'elimina
                ' Deletion needs a non-empty code; the fields keep their values afterwards and the
                ' mode is not changed.
                If Len(txtDato(0).Text) > 0 Then
                    If MsgBox("Confermi eliminazione?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "") = MsgBoxResult.Yes Then
                        rsTb.Open("[PDCJaldarel] WHERE [Codice]='" & Replace(txtDato(0).Text, "'", "''") & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)

                        ' A code with no matching row is closed without deleting anything or
                        ' showing a message.
                        If rsTb.EOF = False Then
                            rsTb.Delete(ADODB.AffectEnum.adAffectCurrent)
                        End If

                        rsTb.Close()

                        RinfrescaLista()
                    End If
                End If
        End Select

        Exit Sub
ERR_cmdComando_Click:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Exit Sub
    End Sub

    Private Sub txtDato_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDato.Enter
        ' Selecting the whole text on entry makes typing replace the old value.
        Dim Index As Short = txtDato.GetIndex(eventSender)

        With txtDato(Index)
            .SelectionStart = 0
            .SelectionLength = Len(txtDato(Index).Text)
        End With
    End Sub

    ''' <summary>
    ''' Keys typed in the code field are upper-cased, so typing a stores A. Any key press in either
    ''' field switches to edit mode, including keys that change nothing.
    ''' </summary>
    Private Sub txtDato_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDato.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Dim Index As Short = txtDato.GetIndex(eventSender)

        Select Case Index
            Case 0
                KeyAscii = Asc(UCase(Chr(KeyAscii)))
        End Select

        AbilitaControlli(1)

        eventArgs.KeyChar = Chr(KeyAscii)
        ' A key mapped to 0 is marked handled so that it does not reach the text box.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the code is non-empty. The description may be left empty and is saved
    ''' as it is.
    ''' </summary>
    Private Function ControllaDati() As Boolean
        On Error GoTo ERR_ControllaDati

        ControllaDati = True

        If ControllaDati = True Then
            If Len(txtDato(0).Text) <= 0 Then
                MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Controllo Dati")
                ControllaDati = False
                txtDato(0).Focus()
                Exit Function
            End If
        End If

        Exit Function
ERR_ControllaDati:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Function

    ''' <summary>
    ''' Mode 1 is editing: save and cancel are on, while delete and the list are off so another row
    ''' cannot be picked mid-edit. Mode 2 is browsing with save off. Other values change nothing.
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

    ''' <summary>
    ''' Pending edits are offered for saving first, then the focused row's code and description are
    ''' copied into the fields, and the form stays in browse mode.
    ''' </summary>
    Private Sub lstvDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstvDatabase.Click
        On Error GoTo ERR_lstvDatabase_Click

        If cmdComando2.Enabled = True Then
            If MsgBox("Salvo le modifiche?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton3) = MsgBoxResult.Yes Then
                cmdComando_Click(2)
            End If
        End If

        ' The second sub-item always exists because RinfrescaLista adds an empty one for null
        ' descriptions.
        txtDato(0).Text = lstvDatabase.FocusedItem.Text
        txtDato(1).Text = lstvDatabase.FocusedItem.SubItems(1).Text

        AbilitaControlli(2)

        Exit Sub
ERR_lstvDatabase_Click:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    Private Sub lstvDatabase_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvDatabase.ColumnClick
        ' Clicking the column already sorted flips its order; clicking another column sorts it
        ' ascending. For example, clicking the description twice gives ascending and then
        ' descending.
        If e.Column = lvwColumnSorter.SortColumn Then
            If lvwColumnSorter.Order = SortOrder.Ascending Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        lstvDatabase.Sort()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch with every row of the table in code order. Each item holds
    ''' the code as its text and the description as its first sub-item.
    ''' </summary>
    Private Sub RinfrescaLista()
        Dim objItem As System.Windows.Forms.ListViewItem
        Dim rsTb As New ADODB.Recordset

        On Error GoTo ERR_RinfrescaLista

        Me.Cursor = Cursors.WaitCursor

        lstvDatabase.Items.Clear()

        rsTb.Open("[PDCJaldarel] ORDER BY [Codice]", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)

        lstvDatabase.View = View.Details

        Do While rsTb.EOF = False
            objItem = New System.Windows.Forms.ListViewItem

            objItem.Text = rsTb.Fields(0).Value

            ' Null descriptions become empty strings, so every item has the same number of
            ' sub-items.
            If IsDBNull(rsTb.Fields(1).Value) = False Then
                objItem.SubItems.Add(rsTb.Fields(1).Value)
            Else
                Call objItem.SubItems.Add("")
            End If

            lstvDatabase.Items.Add(objItem)

            rsTb.MoveNext()
        Loop

        rsTb.Close()

        Me.Cursor = Cursors.Default

        Exit Sub
ERR_RinfrescaLista:
        ' The cursor is restored before reporting; the list is left as far as it was filled.
        Me.Cursor = Cursors.Default
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Exit Sub
    End Sub

    Public Sub New()

        MyBase.New()

        InitializeComponent()
        ' The sorter is created after InitializeComponent because the list control exists only
        ' from that point.
        Me.lvwColumnSorter = New ListViewColumnSorter
        Me.lstvDatabase.ListViewItemSorter = Me.lvwColumnSorter

    End Sub

    ''' <summary>
    ''' The button handlers only forward their fixed index to cmdComando_Click, which holds all the
    ''' logic.
    ''' </summary>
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


End Class
