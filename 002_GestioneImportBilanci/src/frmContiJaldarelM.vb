' The form lets the user browse, add, overwrite and delete account rows for one studio and chart
' pair. Picking both combos reloads the list through RinfrescaLista. Clicking a list row copies
' its values back into the combos and text boxes. Typing switches the form into an edit state
' through AbilitaControlli(1), and saving, cancelling or deleting returns it to the idle state 2.
' The enabled state of cmdComando2 acts as the unsaved-changes flag, which cancel, row click and
' closing check before offering to save through cmdComando_Click(2).
Option Strict Off
Option Explicit On

Imports Janus.Windows.GridEX
''' <summary>
''' Edits rows of ContiJaldarelM keyed by studio code, chart code and account code. The two lists show
''' "code - description" items loaded from StudiJaldarel and PDCJaldarel.
''' </summary>
Public Class frmContiJaldarelM
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared by the constructor, RinfrescaLista and lstvDatabase_ColumnClick, so the chosen sort
    ''' column and direction survive each reload of the list.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' Handles both combos, but the list reloads only once both have text, so choosing the first
    ''' combo alone changes nothing.
    ''' </summary>
    Private Sub cmbDato_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbDato_1.SelectedIndexChanged, cmbDato_0.SelectedIndexChanged
        On Error GoTo ErrorHandler

        If Len(cmbDato_0.Text) > 0 And Len(cmbDato_1.Text) > 0 Then
            ' The account boxes are cleared because any loaded row belongs to the previous studio
            ' and chart pair.
            txtDato_0.Text = ""
            txtDato_1.Text = ""
            Call RinfrescaLista()
        End If

        Exit Sub
ErrorHandler:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    ''' <summary>
    ''' Has no Handles clause in this class; when called, it only switches the buttons to the edit
    ''' state.
    ''' </summary>
    Private Sub cmbSezione_Validate(ByRef Cancel As Boolean)
        AbilitaControlli(1)
    End Sub

    ''' <summary>
    ''' Doubles each apostrophe so a value can sit inside a quoted SQL literal, e.g. conto d'ordine
    ''' becomes conto d''ordine.
    ''' </summary>
    Private Function ValoreSql(ByVal testo As String) As String
        ValoreSql = Replace(testo, "'", "''")
    End Function

    ''' <summary>
    ''' Fills each combo with "code - description" from the first two columns of its table, ordered
    ''' by code, then leaves both unselected and the form idle.
    ''' </summary>
    Private Sub CaricaLoad()
        Dim rstLocal As ADODB.Recordset

        On Error GoTo ErrorHandler

        rstLocal = New ADODB.Recordset

        txtDato_0.Text = ""
        txtDato_1.Text = ""

        txtDato_0.Focus()

        rstLocal.Open("SELECT * FROM [StudiJaldarel] ORDER BY [Codice]", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not rstLocal.EOF
            cmbDato_0.Items.Add(rstLocal.Fields(0).Value & " - " & rstLocal.Fields(1).Value)
            rstLocal.MoveNext()
        Loop
        rstLocal.Close()
        rstLocal = Nothing

        rstLocal = New ADODB.Recordset
        rstLocal.Open("SELECT * FROM [PDCJaldarel] ORDER BY [Codice]", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not rstLocal.EOF
            cmbDato_1.Items.Add(rstLocal.Fields(0).Value & " - " & rstLocal.Fields(1).Value)
            rstLocal.MoveNext()
        Loop
        rstLocal.Close()
        rstLocal = Nothing

        ' With no selection, no reload happens until the user picks both combos.
        cmbDato_0.SelectedIndex = -1
        cmbDato_1.SelectedIndex = -1

        Call AbilitaControlli(2)

        Exit Sub
ErrorHandler:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    Private Sub frmContiJaldarelM_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler

        Call CaricaLoad()

        Exit Sub
ErrorHandler:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    ''' <summary>
    ''' Closing with the save button enabled counts as unsaved work, so the user is offered a save
    ''' through the same path as the save button.
    ''' </summary>
    Private Sub frmContiJaldarelM_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If cmdComando2.Enabled = True Then
            If MsgBox("Salvo le modifiche?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Controllo:") = MsgBoxResult.Yes Then
                Call cmdComando_Click(2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Central command dispatcher: 2 saves, 3 cancels, 4 exits and 5 deletes. Any error is reported
    ''' and the whole command stops, unlike the other handlers, which resume.
    ''' </summary>
    Private Sub cmdComando_Click(ByVal index As Short)
        Dim rstLocal As ADODB.Recordset

        On Error GoTo ErrorHandler

        rstLocal = New ADODB.Recordset

        Select Case index
            Case 2
                If ControllaDati() = True Then
                    ' The key is taken from the combo text before its first hyphen and trimmed,
                    ' e.g. "05 - Sede" gives InStr 4, Mid of 3 characters "05 ", then "05". Both
                    ' combos must contain a hyphen for this to work.
                    rstLocal.Open("SELECT * FROM [ContiJaldarelM] WHERE " & "[CodStudio]='" & ValoreSql(Trim(Mid(cmbDato_0.Text, 1, InStr(1, cmbDato_0.Text, "-") - 1))) & _
                                                                 "' AND [CodPDC]='" & ValoreSql(Trim(Mid(cmbDato_1.Text, 1, InStr(1, cmbDato_1.Text, "-") - 1))) & _
                                                                 "' AND [Conti]='" & ValoreSql(txtDato_0.Text) & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    ' An existing row means overwrite, so the user confirms. Answering No leaves
                    ' the form in the edit state with its values still typed.
                    If rstLocal.EOF = False Then
                        If MsgBox("Confermi modifica?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Controllo") = MsgBoxResult.No Then
                            rstLocal.Close()
                            Exit Sub
                        End If
                    Else
                        rstLocal.AddNew()
                    End If

                    ' Fields are set by position, so the table columns must be ordered studio
                    ' code, chart code, account, description.
                    rstLocal.Fields(0).Value = Trim(Mid(cmbDato_0.Text, 1, InStr(1, cmbDato_0.Text, "-") - 1))
                    rstLocal.Fields(1).Value = Trim(Mid(cmbDato_1.Text, 1, InStr(1, cmbDato_1.Text, "-") - 1))
                    rstLocal.Fields(2).Value = txtDato_0.Text
                    rstLocal.Fields(3).Value = txtDato_1.Text
                    rstLocal.Update()

                    rstLocal.Close()
                    rstLocal = Nothing

                    txtDato_0.Text = ""
                    txtDato_1.Text = ""
                    cmbDato_0.Focus()

                    ' RinfrescaLista also clears the two text boxes and reloads the list with the
                    ' saved row included.
                    Call RinfrescaLista()

                    Call AbilitaControlli(2)
                End If
            Case 3 'annulla
                If cmdComando2.Enabled = True Then
                    ' Reaching here with the save button enabled means edits are pending. Saving
                    ' may fail validation, and the boxes are cleared afterwards either way.
                    If MsgBox("Salvo le modifiche?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton3, "Controllo:") = MsgBoxResult.Yes Then
                        Call cmdComando_Click(2)
                    End If
                End If
                txtDato_0.Text = ""
                txtDato_1.Text = ""
                cmbDato_0.Focus()

                Call AbilitaControlli(2)
            Case 4 'esci
                ' Close raises FormClosed, which may itself offer to save before the form is
                ' disposed.
                Me.Close()
                Me.Dispose()
            Case 5 'elimina
                ' Delete needs an account code. The row is located by the same three-part key used
                ' by save.
                If Len(txtDato_0.Text) > 0 Then
                    If MsgBox("Confermi eliminazione?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Controllo:") = MsgBoxResult.Yes Then
                        rstLocal.Open("SELECT * FROM [ContiJaldarelM] WHERE [CodStudio]='" & ValoreSql(Trim(Strings.Left(cmbDato_0.Text, InStr(1, cmbDato_0.Text, "-") - 1))) & _
                                                               "' AND [CodPDC]='" & ValoreSql(Trim(Strings.Left(cmbDato_1.Text, InStr(1, cmbDato_1.Text, "-") - 1))) & _
                                                               "' AND [Conti]='" & ValoreSql(txtDato_0.Text) & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        If rstLocal.EOF = False Then
                            rstLocal.Delete(ADODB.AffectEnum.adAffectCurrent)
                            txtDato_0.Text = ""
                            txtDato_1.Text = ""
                            Call RinfrescaLista()

                            Call AbilitaControlli(2)
                        End If
                        rstLocal.Close()
                    End If
                End If
        End Select
        Exit Sub
ErrorHandler:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Offers to save pending edits first, then loads the clicked row into the editing controls.
    ''' </summary>
    Private Sub lstvDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstvDatabase.Click
        Dim i As Short

        On Error GoTo ErrorHandler

        If cmdComando2.Enabled = True Then
            If MsgBox("Salvo le modifiche?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton3) = MsgBoxResult.Yes Then
                Call cmdComando_Click(2)
            End If
        End If

        ' Selects the combo item whose code part matches the row's studio column. If none matches,
        ' the previous selection stays.
        For i = 0 To cmbDato_0.Items.Count - 1
            If lstvDatabase.FocusedItem.Text = Trim(Strings.Left(cmbDato_0.Items(i).ToString, InStr(1, cmbDato_0.Items(i).ToString, "-") - 1)) Then
                cmbDato_0.SelectedIndex = i
            End If
        Next

        For i = 0 To cmbDato_1.Items.Count - 1
            If lstvDatabase.FocusedItem.SubItems(1).Text = Trim(Strings.Left(cmbDato_1.Items(i).ToString, InStr(1, cmbDato_1.Items(i).ToString, "-") - 1)) Then
                cmbDato_1.SelectedIndex = i
            End If
        Next

        ' Dots are stripped from the account code because txtDato_0 accepts only digits.
        txtDato_0.Text = Replace(lstvDatabase.FocusedItem.SubItems(2).Text, ".", "")
        ' The text boxes are filled after the combos, since changing a combo selection can raise
        ' cmbDato_SelectedIndexChanged, which clears them and reloads the list.
        txtDato_1.Text = lstvDatabase.FocusedItem.SubItems(3).Text

        AbilitaControlli(2)

        Exit Sub
ErrorHandler:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    ''' <summary>
    ''' Checks the account code, then the studio combo, then the chart combo. It focuses the first
    ''' empty one and returns False after one message.
    ''' </summary>
    Private Function ControllaDati() As Boolean
        On Error GoTo ErrorHandler

        ' Starts as True so that any field left unchecked counts as valid.
        ControllaDati = True

        If ControllaDati = True Then
            If Len(txtDato_0.Text) <= 0 Then
                MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
                ControllaDati = False
                txtDato_0.Focus()
                Exit Function
            Else
                If Len(txtDato_0.Text) < 1 Then
                    MsgBox("Campo incompleto.", MsgBoxStyle.Exclamation, "Controllo Dati")
                    ControllaDati = False
                    txtDato_0.Focus()
                    Exit Function
                End If
            End If
            If Len(cmbDato_0.Text) <= 0 Then
                MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
                ControllaDati = False
                cmbDato_0.Focus()
                Exit Function
            End If
            If Len(cmbDato_1.Text) <= 0 Then
                MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
                ControllaDati = False
                cmbDato_1.Focus()
                Exit Function
            End If
        End If
        Exit Function
ErrorHandler:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Function

    ''' <summary>
    ''' Case 1 is editing: save on, delete off and the list locked so another row cannot be loaded
    ''' over pending edits. Case 2 is idle: save off, delete and list on. Other values change
    ''' nothing.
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
    ''' Any key in either box marks the form as edited, even a key that is rejected.
    ''' </summary>
    Private Sub txtDato_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDato_0.KeyPress, txtDato_1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        On Error GoTo ErrorHandler

        Select Case CType(eventSender, System.Windows.Forms.TextBox).Name
            Case "txtDato_0"
                Select Case KeyAscii
                    ' Keys.Back is 8 and Keys.Cancel is 3, the character sent by Ctrl+C, so
                    ' backspace and copy still work in the digits-only account box.
                    Case System.Windows.Forms.Keys.Back, System.Windows.Forms.Keys.Cancel
                    Case Asc("0") To Asc("9")
                    Case Else
                        ' A zero code marks the key as rejected. It is turned into Handled = True
                        ' at the exit label, so the character is not inserted.
                        KeyAscii = 0
                End Select
        End Select
        Call AbilitaControlli(1)
        GoTo EventExitSub
ErrorHandler:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
EventExitSub:
        ' Writes the possibly changed character back to the event, which is how the filter takes
        ' effect.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads the list with the rows of the selected studio and chart pair, ordered by account.
    ''' Each row becomes an item of studio code plus three subitems, with nulls shown as empty text.
    ''' </summary>
    Private Sub RinfrescaLista()
        Dim rstLocal As ADODB.Recordset
        Dim listx As System.Windows.Forms.ListViewItem

        On Error GoTo ErrorHandler

        rstLocal = New ADODB.Recordset

        ' Only the chart combo is checked here. Callers reach this point after both combos have
        ' text, or after a save or delete that required them.
        If Len(cmbDato_1.Text) > 0 Then
            txtDato_0.Text = ""
            txtDato_1.Text = ""

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            lstvDatabase.Items.Clear()
            ' The sorter is detached while filling so items are not re-sorted on each insertion.
            lstvDatabase.ListViewItemSorter = Nothing
            rstLocal.Open("SELECT * FROM [ContiJaldarelM] WHERE [CodStudio]='" & ValoreSql(Trim(Strings.Left(cmbDato_0.Text, InStr(1, cmbDato_0.Text, "-") - 1))) & _
                                                       "' AND [CodPDC]='" & ValoreSql(Trim(Strings.Left(cmbDato_1.Text, InStr(1, cmbDato_1.Text, "-") - 1))) & _
                                                       "' ORDER BY [Conti]", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            lstvDatabase.View = View.Details
            Do While Not rstLocal.EOF
                listx = New System.Windows.Forms.ListViewItem
                ' The studio code column is read without a null check, unlike the three subitem
                ' columns.
                listx.Text = (rstLocal.Fields(0).Value)
                If Not IsDBNull(rstLocal.Fields(1).Value) Then
                    listx.SubItems.Add(rstLocal.Fields(1).Value)
                Else
                    listx.SubItems.Add("")
                End If
                If Not IsDBNull(rstLocal.Fields(2).Value) Then
                    listx.SubItems.Add(rstLocal.Fields(2).Value)
                Else
                    listx.SubItems.Add("")
                End If
                If Not IsDBNull(rstLocal.Fields(3).Value) Then
                    listx.SubItems.Add(rstLocal.Fields(3).Value)
                Else
                    listx.SubItems.Add("")
                End If
                lstvDatabase.Items.Add(listx)
                rstLocal.MoveNext()
            Loop

            rstLocal.Close()
            rstLocal = Nothing

            rstLocal = Nothing

            ' Reattaching the sorter makes the ListView sort all loaded items once by the current
            ' column and direction.
            lstvDatabase.ListViewItemSorter = lvwColumnSorter

            Me.Cursor = System.Windows.Forms.Cursors.Default

        End If

        Exit Sub
ErrorHandler:
        ' The cursor is reset before reporting so an error mid-load does not leave the wait cursor
        ' showing.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    Private Sub cmdComando2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando2.Click
        Call cmdComando_Click(2)
    End Sub

    Private Sub cmdComando5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando5.Click
        Call cmdComando_Click(5)
    End Sub

    Private Sub cmdComando3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando3.Click
        Call cmdComando_Click(3)
    End Sub

    Private Sub cmdComando4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando4.Click
        Call cmdComando_Click(4)
    End Sub

    ''' <summary>
    ''' Clicking the sorted column again flips its direction. A new column starts ascending. The
    ''' state persists in lvwColumnSorter for later reloads.
    ''' </summary>
    Private Sub lstvDatabase_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvDatabase.ColumnClick
        ' Determina se la colonna cliccata è già la colonna che viene ordinata.
        If (e.Column = lvwColumnSorter.SortColumn) Then
            ' Inverte la direzione dell'ordinamento corrente di questa colonna.
            If (lvwColumnSorter.Order = SortOrder.Ascending) Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Imposta la colonna da ordinare, in ordine crescente.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        ' Esegue l'ordinamento.
        lstvDatabase.Sort()
    End Sub

    Public Sub New()
        MyBase.New()
        ' The sorter is attached only after InitializeComponent, because lstvDatabase exists only
        ' from that point.
        Call InitializeComponent()
        ' Crea un'istanza di un ordinamento di colonna e assegna
        ' ListView il suo oggetto ordinatore.
        lvwColumnSorter = New ListViewColumnSorter()
        lstvDatabase.ListViewItemSorter = lvwColumnSorter
    End Sub

    Private Sub cmbDato_0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDato_0.SelectedIndexChanged
    End Sub
End Class
