' Maintains a two-column table of codes and descriptions through the ADO connection Base: the list
' view shows every row ordered by code, two text boxes edit one row, and buttons save, cancel,
' close or delete. Each button handler forwards to cmdComando_Click with an index. After a
' successful write the boxes are cleared, the list is reloaded and AbilitaControlli(2) restores
' browse mode. Typing in a box switches to edit mode, and the enabled state of cmdComando2 is the
' shared flag that the close, cancel and list-click handlers check before offering to save pending
' edits.
Imports ADODB

Public Class frmStudi

    ''' <summary>
    ''' Created in the constructor and installed as the list view's item sorter; the column-click
    ''' handler changes its column and order before each Sort call.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' Puts the form in browse mode: empty boxes, list reloaded from the table, save disabled.
    ''' Errors resume at the next statement, so a failed reload still reaches AbilitaControlli.
    ''' </summary>
    Private Sub CaricaLoad()

        On Error GoTo ErrH

        '--- Svuoto i TextBox
        With txtDato
            .Item(0).Text = ""
            .Item(1).Text = ""

            .Item(0).Focus()
        End With

        '--- Riempio la ListView
        Call RinfrescaLista()

        Call AbilitaControlli(2)

        Exit Sub


ErrH:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    Private Sub frmStudi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CaricaLoad()

        Exit Sub

ErrH:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub


    Private Sub frmStudi_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        On Error GoTo ErrH

        ' An enabled save button means there was typing since the last load, save or cancel;
        ' answering Yes runs the normal save path, which still validates the code.
        If cmdComando2.Enabled Then
            If MsgBox("Salvo le modifiche?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, "") = MsgBoxResult.Yes Then
                Call cmdComando_Click(2)
            End If
        End If

        Exit Sub

ErrH:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    ''' <summary>
    ''' Dispatches by button index: 2 save, 3 cancel, 4 close, 5 delete. An error here exits the
    ''' whole routine rather than resuming, so a failed Open or Update leaves the boxes and button
    ''' states as they were.
    ''' </summary>
    Private Sub cmdComando_Click(ByVal Index As Short)

        Dim RsStudi As Recordset

        RsStudi = New Recordset

        On Error GoTo ErrH

        Select Case Index
            Case 2 '--- Salva

                If Me.ControllaDati() Then
                    ' Single quotes in the code are doubled so the value stays one SQL literal,
                    ' e.g. O'K becomes 'O''K'; the keyset cursor with optimistic locking lets the
                    ' found row be edited or a new one appended.
                    RsStudi.Open("[StudiJaldarel] WHERE [Codice]='" & Replace(txtDato.Item(0).Text, "'", "''") & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTable)
                    ' Save behaves as an upsert keyed on the code box: an existing row is
                    ' overwritten after confirmation, otherwise AddNew inserts one.
                    If Not RsStudi.EOF Then
                        ' Answering No closes the recordset, skips the write and only returns focus
                        ' to the code box.
                        If MsgBox("Confermi modifica?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Controllo") = MsgBoxResult.No Then
                            RsStudi.Close()
                            GoTo 1
                        End If
                    Else
                        RsStudi.AddNew()
                    End If

                    ' Fields are addressed by position, so field 0 must be the code and field 1
                    ' the description, the same order RinfrescaLista reads.
                    RsStudi.Fields(0).Value = txtDato.Item(0).Text
                    RsStudi.Fields(1).Value = txtDato.Item(1).Text

                    RsStudi.Update()

                    RsStudi.Close()
                    RsStudi = Nothing

                    With txtDato
                        .Item(0).Text = ""
                        .Item(1).Text = ""

                        .Item(0).Focus()
                    End With

                    '--- Riempio la ListView
                    Call RinfrescaLista()

                    Call AbilitaControlli(2)
                Else

1:
                    ' Reached when validation fails and when the overwrite is declined; the boxes
                    ' keep their text and edit mode stays on so the code can be changed.
                    txtDato.Item(0).Focus()
                End If

            Case 3 '--- Annulla
                ' Pending edits may be saved first, but the boxes are cleared whatever the answer,
                ' so declining discards the typed values.
                If cmdComando2.Enabled Then
                    If MsgBox("Salvo le modifiche?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton3, "") = MsgBoxResult.Yes Then Call cmdComando_Click(2)
                End If

                With txtDato
                    .Item(0).Text = ""
                    .Item(1).Text = ""

                    .Item(0).Focus()
                End With

                Call AbilitaControlli(2)

            Case 4
                Me.Close()
                Me.Dispose()

            Case 5 '--- Elimina
                ' Delete acts only on a non-empty code; if no row matches, the screen is left
                ' unchanged and the recordset is just closed.
                If Len(txtDato.Item(0).Text) > 0 Then
                    If MsgBox("Confermi eliminazione?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "") = MsgBoxResult.Yes Then
                        RsStudi.Open("[StudiJaldarel] WHERE [Codice]='" & Replace(txtDato.Item(0).Text, "'", "''") & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTable)
                        If Not RsStudi.EOF Then
                            RsStudi.Delete()
                            With txtDato
                                .Item(0).Text = ""
                                .Item(1).Text = ""

                                .Item(0).Focus()
                            End With

                            '--- Riempio la ListView
                            Call RinfrescaLista()

                            Call AbilitaControlli(2)
                        End If
                        RsStudi.Close()
                        RsStudi = Nothing
                    End If
                End If

        End Select

        Exit Sub
ErrH:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Exit Sub
    End Sub

    Private Sub txtDato_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtDato.Enter
        ' txtDato is a control array; the index tells which box raised the event, and selecting
        ' all its text makes typing replace the old value.
        Dim Index As Short = txtDato.GetIndex(eventSender)
        On Error GoTo ErrH

        With txtDato.Item(Index)
            .SelectionStart = 0
            .SelectionLength = Len((txtDato.Item(Index).Text))
        End With

        Exit Sub
ErrH:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    Private Sub txtDato_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDato.KeyPress
        Dim Index As Short = txtDato.GetIndex(eventSender)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        On Error GoTo ErrH

        ' Only the code box is upper-cased, e.g. typing a gives A. Any key in either box switches
        ' to edit mode.
        If Index = 0 Then _
            KeyAscii = Asc(UCase(Chr(KeyAscii)))

        Call AbilitaControlli(1)

        GoTo EndSub
ErrH:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
EndSub:
        ' The possibly converted character is written back here, reached both normally and after
        ' an error resumes; a zero code suppresses the keystroke.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Returns True unless the code box is empty; on failure it warns and moves focus to the code
    ''' box. The description may be empty.
    ''' </summary>
    Private Function ControllaDati() As Boolean
        On Error GoTo ErrH

        ControllaDati = True

        If ControllaDati Then
            If Len(txtDato.Item(0).Text) <= 0 Then
                MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
                ControllaDati = False
                txtDato.Item(0).Focus()
            End If
        End If

        Exit Function
ErrH:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Function

    ''' <summary>
    ''' Case 1 is edit mode: save on, delete off and the list locked so a click cannot overwrite
    ''' unsaved text. Case 2 is browse mode. Any other value changes nothing.
    ''' </summary>
    Private Sub AbilitaControlli(ByRef Caso As Short)

        On Error GoTo ErrH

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

        Exit Sub
ErrH:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub


    ''' <summary>
    ''' Pending edits may be saved first, then the focused item's code and description are copied
    ''' into the boxes and browse mode is restored.
    ''' </summary>
    Private Sub lstvDatabase_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lstvDatabase.Click
        On Error GoTo ErrH

        If cmdComando2.Enabled Then
            If MsgBox("Salvo le modifiche?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton3) = MsgBoxResult.Yes Then Call cmdComando_Click(2)
        End If

        With txtDato
            .Item(0).Text = lstvDatabase.FocusedItem.Text
            ' Every item has exactly one subitem because RinfrescaLista adds an empty string for a
            ' null description.
            .Item(1).Text = lstvDatabase.FocusedItem.SubItems(1).Text
        End With

        Call AbilitaControlli(2)

        Exit Sub
ErrH:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch by reading every row ordered by code. The wait cursor is
    ''' reset on both the success and the error path.
    ''' </summary>
    Private Sub RinfrescaLista()
        Dim Item As ListViewItem
        Dim Rs As Recordset

        Rs = New Recordset

        On Error GoTo ErrH

        Me.Cursor = Cursors.WaitCursor

        lstvDatabase.Items.Clear()

        Rs.Open("[StudiJaldarel] ORDER BY [Codice]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTable)

        lstvDatabase.View = View.Details

        Do While Not Rs.EOF
            Item = New ListViewItem
            Item.Text = Rs.Fields(0).Value
            If Not IsDBNull(Rs.Fields(1).Value) Then
                Item.SubItems.Add(Rs.Fields(1).Value)
            Else
                Item.SubItems.Add("")
            End If
            lstvDatabase.Items.Add(Item)

            Rs.MoveNext()
        Loop

        Rs.Close()

        Me.Cursor = Cursors.Default

        Exit Sub

ErrH:
        Me.Cursor = Cursors.Default

        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Clicking the current sort column flips its direction; another column starts ascending. For
    ''' example, clicking column 1 twice sorts it ascending, then descending.
    ''' </summary>
    Private Sub lstvDatabase_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvDatabase.ColumnClick
        '--- Determine if clicked column is already the column that is 
        '--- being sorted.
        If (e.Column = lvwColumnSorter.SortColumn) Then
            '--- Reverse the current sort direction for this column.
            If (lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending) Then
                lvwColumnSorter.Order = Windows.Forms.SortOrder.Descending
            Else
                lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending
            End If
        Else
            '--- Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending
        End If

        '--- Perform the sort with these new sort options.
        Me.lstvDatabase.Sort()
    End Sub

    ''' <summary>
    ''' The sorter is attached after InitializeComponent because lstvDatabase exists only from that
    ''' call on.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Create an instance of a ListViewColumnSorter object.
        lvwColumnSorter = New ListViewColumnSorter()

        ' Assign the ListViewColumnSorter to the ListView.
        Me.lstvDatabase.ListViewItemSorter = lvwColumnSorter
    End Sub

    ''' <summary>
    ''' Each of the four button handlers passes the index that matches its button's name to
    ''' cmdComando_Click.
    ''' </summary>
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

End Class
