' A Windows form for maintaining rows of the ContiJaldarel table. Each row is keyed by a pair
' picked in two combo boxes, filled from StudiJaldarel and PDCJaldarel, plus a six-digit account
' code. Loading fills the combos. Picking both fills the list through RinfrescaLista, and clicking
' a list row copies its values back into the editors. Typing or leaving the section combo switches
' to editing through AbilitaControlli(1), so the enabled state of cmdComando2 acts as the
' pending-edit flag checked before closing, cancelling or picking another row. Every button goes
' through cmdComando_Click, which chooses its action by index.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports ADODB

Public Class frmContiJaldarel
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Created and attached in the constructor, changed by ColumnClick, and detached and reattached
    ''' by RinfrescaLista around each reload.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    Private Sub cmbDato_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDato.SelectedIndexChanged
        Dim Index As Short = cmbDato.GetIndex(eventSender)
        On Error GoTo ErrLbl


        ' A reload needs both combos to have text, so changing only one of them does nothing.
        If Len(cmbDato(0).Text) > 0 And Len(cmbDato(1).Text) > 0 Then
            txtDato(0).Text = ""
            txtDato(1).Text = ""


            RinfrescaLista()
        End If


        Exit Sub
ErrLbl:
        GestioneErrore(Err.Number, Err.Description, "cmbDato_SelectedIndexChanged", False)
        ' The error is logged and execution resumes at the next statement, so the handler
        ' continues after a failure.
        Resume Next
    End Sub

    ''' <summary>
    ''' Leaving the section combo counts as an edit: Save becomes enabled, and Delete and the list
    ''' become disabled. Cancel is read and written back unchanged, so validation never blocks
    ''' focus.
    ''' </summary>
    Private Sub cmbSezione_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cmbSezione.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        AbilitaControlli(1)
        eventArgs.Cancel = Cancel
    End Sub
    ''' <summary>
    ''' Fills each combo with entries of the form "code - description" from columns 0 and 1. Other
    ''' methods get the key back as the trimmed text before the first hyphen, so "S01 - Main" yields
    ''' "S01".
    ''' </summary>
    Private Sub CaricaLoad()
        Dim rec As Recordset
        Dim index As Short
        rec = New Recordset
        On Error GoTo ErrLbl
        txtDato(0).Text = ""
        txtDato(1).Text = ""
        txtDato(0).Focus()


        ' Every query in this form passes a bracketed table name followed by a clause as the
        ' recordset source, not a full SELECT.
        rec.Open("[StudiJaldarel] ORDER BY [Codice]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        While Not rec.EOF


            cmbDato(0).Items.Add(rec(0).Value & " - " & rec(1).Value)
            rec.MoveNext()
        End While
        rec.Close()
        rec = Nothing


        rec = New Recordset


        rec.Open("[PDCJaldarel] ORDER BY [Codice]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        While Not rec.EOF


            cmbDato(1).Items.Add(rec(0).Value & " - " & rec(1).Value)
            rec.MoveNext()
        End While
        rec.Close()
        rec = Nothing


        ' Clears both selections, so no pair is chosen and the list stays empty until the user
        ' picks both.
        index = 0
        Do While index <= 1


            cmbDato(index).SelectedIndex = -1
            index = index + 1
        Loop


        ' Starts in viewing state: Save is disabled, while Delete and the list are enabled.
        AbilitaControlli(2)
        Exit Sub
ErrLbl:
        GestioneErrore(Err.Number, Err.Description, "caricaload", False)
        Resume Next
    End Sub
    Private Sub frmContiJaldarel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        CaricaLoad()
    End Sub

    ''' <summary>
    ''' If Save is still enabled, there are unsaved edits, and answering Yes runs the same save path
    ''' as the Save button.
    ''' </summary>
    Private Sub frmContiJaldarel_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If cmdComando2.Enabled Then
            If MsgBox("Salvo le modifiche?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Controllo:") = MsgBoxResult.Yes Then
                cmdComando_Click(2)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value can be placed inside a '...' literal in the query
    ''' strings: A'B becomes A''B.
    ''' </summary>
    Private Function TestoSql(ByVal valore As String) As String
        Return Replace(valore, "'", "''")
    End Function

    ''' <summary>
    ''' Dispatches every button by index: 0 opens frmAAS, 2 saves, 3 cancels, 4 closes and 5
    ''' deletes; any other index does nothing. Unlike the other handlers here, an error in this
    ''' method jumps to ErrLbl and leaves the method instead of resuming.
    ''' </summary>
    Private Sub cmdComando_Click(ByVal index As Short)
        Dim rec As Recordset
        rec = New Recordset
        On Error GoTo ErrLbl

        Dim scelta As Byte


        Select Case index


            Case 0


                If Len(cmbDato(0).Text) > 0 And Len(cmbDato(1).Text) > 0 Then


                    ' Passes the two keys to frmAAS.PreparaForm before showing it modally. After
                    ' the dialog returns, the list is reloaded if both combos still have text.
                    frmAAS.PreparaForm(Trim(VB.Left(cmbDato(0).Text, InStr(1, cmbDato(0).Text, "-", CompareMethod.Binary) - 1)), Trim(VB.Left(cmbDato(1).Text, InStr(1, cmbDato(1).Text, "-", CompareMethod.Binary) - 1)))


                    frmAAS.ShowDialog()
                    If Len(cmbDato(0).Text) > 0 And Len(cmbDato(1).Text) > 0 Then


                        txtDato(0).Text = ""
                        txtDato(1).Text = ""


                        RinfrescaLista()
                    End If
                End If


            Case 2


                If ControllaDati() Then


                    ' Looks up the row by firm key, chart key and formatted code. The six typed
                    ' digits are stored as "d.dd.ddd": "123456" gives Left 1 = "1", Mid(2,2) =
                    ' "23" and Mid(4,3) = "456", so the stored code is "1.23.456".
                    rec.Open("[ContiJaldarel] WHERE [CodStudio]='" & TestoSql(Trim(VB.Left(cmbDato(0).Text, InStr(1, cmbDato(0).Text, "-", CompareMethod.Binary) - 1))) & "' AND [CodPDC]='" & TestoSql(Trim(VB.Left(cmbDato(1).Text, InStr(1, cmbDato(1).Text, "-", CompareMethod.Binary) - 1))) & "' AND [Conti]='" & TestoSql(VB.Left(txtDato(0).Text, 1) & "." & Mid(txtDato(0).Text, 2, 2) & "." & Mid(txtDato(0).Text, 4, 3)) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTable)


                    ' A matching row is updated in place; otherwise a new row is added with the
                    ' same three keys.
                    If Not rec.EOF Then
                        ' Answering No leaves the row unchanged and the method exits.
                        If MsgBox("Confermi modifica?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Controllo") = MsgBoxResult.No Then
                            rec.Close()
                            GoTo EndLbl
                        End If
                    Else
                        rec.AddNew()
                    End If


                    ' Fields are written by position, so this order must match the column order of
                    ' ContiJaldarel: firm, chart, code, description, section.
                    rec(0).Value = Trim(VB.Left(cmbDato(0).Text, InStr(1, cmbDato(0).Text, "-", CompareMethod.Binary) - 1))
                    rec(1).Value = Trim(VB.Left(cmbDato(1).Text, InStr(1, cmbDato(1).Text, "-", CompareMethod.Binary) - 1))
                    rec(2).Value = VB.Left(txtDato(0).Text, 1) & "." & Mid(txtDato(0).Text, 2, 2) & "." & Mid(txtDato(0).Text, 4, 3)
                    rec(3).Value = txtDato(1).Text
                    rec(4).Value = cmbSezione.Text


                    ' After a successful write, the editors are cleared, the list is reloaded and
                    ' the form returns to viewing state. If ControllaDati fails, control falls
                    ' through to EndLbl without touching the database.
                    rec.Update()
                    rec.Close()
                    txtDato(0).Text = ""
                    txtDato(1).Text = ""
                    cmbDato(0).Focus()


                    RinfrescaLista()
                    AbilitaControlli(2)
                    Exit Sub
                End If

            Case 3


                If cmdComando2.Enabled Then
                    ' Cancel offers to save pending edits first. Whatever the answer, it then
                    ' discards the editor contents, reloads the list and returns to viewing state.
                    scelta = MsgBox("Salvo le modifiche?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton3, "Controllo:")
                    If scelta = MsgBoxResult.Yes Then cmdComando_Click(2)
                End If


                txtDato(0).Text = ""
                txtDato(1).Text = ""
                cmbDato(0).Focus()


                RinfrescaLista()
                AbilitaControlli(2)

            Case 4
                ' Close raises FormClosed, which repeats the unsaved-edit prompt whenever Save is
                ' still enabled.
                Me.Close()
                Me.Dispose()

            Case 5

                ' Delete needs a code in the first text box and uses the same three-key filter as
                ' saving. Only the current matching row is removed, and if none matches, the
                ' editors keep their contents.
                If Len(txtDato(0).Text) > 0 Then
                    If MsgBox("Confermi eliminazione?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Controllo:") = MsgBoxResult.Yes Then


                        rec.Open("[ContiJaldarel] WHERE [CodStudio]='" & TestoSql(Trim(VB.Left(cmbDato(0).Text, InStr(1, cmbDato(0).Text, "-", CompareMethod.Binary) - 1))) & "' AND [CodPDC]='" & TestoSql(Trim(VB.Left(cmbDato(1).Text, InStr(1, cmbDato(1).Text, "-", CompareMethod.Binary) - 1))) & "' AND [Conti]='" & TestoSql(VB.Left(txtDato(0).Text, 1) & "." & Mid(txtDato(0).Text, 2, 2) & "." & Mid(txtDato(0).Text, 4, 3)) & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTable)


                        If Not rec.EOF Then
                            rec.Delete(AffectEnum.adAffectCurrent)


                            txtDato(0).Text = ""
                            txtDato(1).Text = ""
                            RinfrescaLista()
                            AbilitaControlli(2)
                        End If
                        rec.Close()
                    End If
                End If
        End Select

EndLbl:
        Exit Sub
ErrLbl:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Copies the clicked row into the editors. Pending edits are offered for saving first, because
    ''' the copy overwrites them.
    ''' </summary>
    Private Sub lstvDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstvDatabase.Click
        Dim i As Short
        On Error GoTo ErrLbl

        If cmdComando2.Enabled Then
            If MsgBox("Salvo le modifiche?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton3) = MsgBoxResult.Yes Then
                cmdComando_Click(2)
            End If
        End If


        For i = 0 To cmbDato(0).Items.Count - 1


            ' Selects the firm combo entry whose key, the text before its first hyphen, equals the
            ' row's first column.
            If lstvDatabase.FocusedItem.Text = Trim(VB.Left(VB6.GetItemString(cmbDato(0), i), InStr(1, VB6.GetItemString(cmbDato(0), i), "-", CompareMethod.Binary) - 1)) Then
                cmbDato(0).SelectedIndex = i
            End If
        Next

        For i = 0 To cmbDato(1).Items.Count - 1
            If lstvDatabase.FocusedItem.SubItems(1).Text = Trim(VB.Left(VB6.GetItemString(cmbDato(1), i), InStr(1, VB6.GetItemString(cmbDato(1), i), "-", CompareMethod.Binary) - 1)) Then
                cmbDato(1).SelectedIndex = i
            End If
        Next


        ' Removes at most two dots, starting at position 1, which undoes the save format:
        ' "1.23.456" becomes "123456". The text boxes are filled after both combos are set,
        ' because the combo change handler clears them once both combos have text.
        txtDato(0).Text = Replace(lstvDatabase.FocusedItem.SubItems(2).Text, ".", "", 1, 2)
        txtDato(1).Text = lstvDatabase.FocusedItem.SubItems(3).Text
        cmbSezione.Text = lstvDatabase.FocusedItem.SubItems(4).Text


        ' The copied values are not an edit yet, so Save stays disabled and the list stays usable.
        AbilitaControlli(2)
        Exit Sub
ErrLbl:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub


    Private Sub lstvDatabase_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvDatabase.ColumnClick
        ' Determine whether the column is the same as the last column clicked.
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction for this column.
            If lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending Then
                lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Descending
            Else
                lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
        End If

        ' Sort uses lvwColumnSorter, which is the list's item sorter, with the column and order
        ' just set.
        Me.lstvDatabase.Sort()
    End Sub

    ''' <summary>
    ''' Selecting all the text on entry means the first keystroke replaces the old value.
    ''' </summary>
    Private Sub txtDato_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDato.Enter
        Dim Index As Short = txtDato.GetIndex(eventSender)
        With txtDato(Index)
            .SelectionStart = 0
            .SelectionLength = Len(txtDato(Index).Text)
        End With
    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order: code present, code at least six characters, firm chosen,
    ''' chart chosen. The first failure shows a message, moves focus to that control and returns
    ''' False. Only the first six characters are used when saving, so "1234567" is stored as
    ''' "1.23.456".
    ''' </summary>
    Private Function ControllaDati() As Boolean
        On Error GoTo ErrLbl


        ControllaDati = True


        If ControllaDati Then
            If Len(txtDato(0).Text) <= 0 Then
                MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
                ControllaDati = False
                txtDato(0).Focus()
                Exit Function
            End If


            If Len(txtDato(0).Text) < 6 Then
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
ErrLbl:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Function

    ''' <summary>
    ''' State 1 is editing: Save and Cancel are on, and Delete and the list are off, so another row
    ''' cannot be picked over pending edits. State 2 is viewing: Save is off, and Delete and the
    ''' list are on. Any other value changes nothing.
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


        On Error GoTo ErrLbl


        ' The code box accepts only digits 48 to 57, backspace (8) and Ctrl+C (3). Any other key
        ' is set to 0 so it is discarded below.
        If Index = 0 Then
            Select Case KeyAscii


                Case 8, 3, 48 To 57


                Case Else
                    KeyAscii = 0
            End Select
        End If


        ' Every key press, even a rejected one or one in the description box, switches the form to
        ' editing.
        AbilitaControlli(1)


        GoTo EventExitSub
ErrLbl:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next


EventExitSub:
        ' Writing back Chr(0) and setting Handled suppresses the rejected character.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the ContiJaldarel rows for the chosen pair, ordered by Conti. Columns
    ''' 0 to 4 become the item text and four subitems, and a null value becomes "".
    ''' lstvDatabase_Click reads the subitems back by these positions: 1 chart, 2 code, 3
    ''' description, 4 section.
    ''' </summary>
    Private Sub RinfrescaLista()
        Dim itemx As ListViewItem
        Dim rec As Recordset
        rec = New Recordset
        On Error GoTo ErrLbl


        If Len(cmbDato(0).Text) > 0 And Len(cmbDato(1).Text) > 0 Then
            txtDato(0).Text = ""
            txtDato(1).Text = ""
            Me.Cursor = Cursors.WaitCursor
            lstvDatabase.Items.Clear()
            lstvDatabase.BeginUpdate()


            ' The sorter is detached during the fill so each Add does not re-sort. The list's
            ' drawing is also suspended until the fill ends.
            lstvDatabase.ListViewItemSorter = Nothing
            rec.Open("[ContiJaldarel] WHERE [CodStudio]='" & TestoSql(Trim(VB.Left(cmbDato(0).Text, InStr(1, cmbDato(0).Text, "-", CompareMethod.Binary) - 1))) & "' AND [CodPDC]='" & TestoSql(Trim(VB.Left(cmbDato(1).Text, InStr(1, cmbDato(1).Text, "-", CompareMethod.Binary) - 1))) & "' ORDER BY [Conti]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)


            lstvDatabase.View = View.Details
            While Not rec.EOF
                itemx = New ListViewItem
                itemx.Text = rec(0).Value


                If Not IsDBNull(rec(1).Value) Then
                    itemx.SubItems.Add(CStr(rec(1).Value))
                Else
                    itemx.SubItems.Add("")
                End If


                If Not IsDBNull(rec(2).Value) Then
                    itemx.SubItems.Add(CStr(rec(2).Value))
                Else
                    itemx.SubItems.Add("")
                End If


                If Not IsDBNull(rec(3).Value) Then
                    itemx.SubItems.Add(CStr(rec(3).Value))
                Else
                    itemx.SubItems.Add("")
                End If
                If Not IsDBNull(rec(4).Value) Then
                    itemx.SubItems.Add(CStr(rec(4).Value))
                Else
                    itemx.SubItems.Add("")
                End If


                lstvDatabase.Items.Add(itemx)
                rec.MoveNext()
            End While
            rec.Close()
            rec = Nothing
            rec = Nothing


            ' Reattaching the sorter makes the ListView sort again by the column and direction
            ' last chosen, so a user's sort survives a reload.
            lstvDatabase.ListViewItemSorter = lvwColumnSorter


            lstvDatabase.EndUpdate()
            Me.Cursor = Cursors.Default
        End If
        Exit Sub
ErrLbl:
        ' Resets the cursor on failure so the wait cursor is not left showing. Resume Next then
        ' carries on with the next statement.
        Me.Cursor = Cursors.Default
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub
    Public Sub New()
        MyBase.New()


        'This call is required by the Windows Form Designer.
        InitializeComponent()


        ' The sorter can be attached only after InitializeComponent, because lstvDatabase exists
        ' only after that call.
        Me.lvwColumnSorter = New ListViewColumnSorter()
        Me.lstvDatabase.ListViewItemSorter = Me.lvwColumnSorter


    End Sub

    ''' <summary>
    ''' Each button handler forwards to cmdComando_Click with its own number.
    ''' </summary>
    Private Sub cmdComando2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdComando2.Click
        Me.cmdComando_Click(2)
    End Sub

    Private Sub cmdComando5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdComando5.Click
        Me.cmdComando_Click(5)
    End Sub

    Private Sub cmdComando3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdComando3.Click
        Me.cmdComando_Click(3)
    End Sub

    Private Sub cmdComando4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdComando4.Click
        Me.cmdComando_Click(4)
    End Sub

    Private Sub cmdComando0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando0.Click
        Me.cmdComando_Click(0)
    End Sub
End Class
