''' <summary>
''' Maintains the PDCEsterno table through a list view and two text boxes. On load, the list is
''' filled from the table ordered by Codice, and editing is off. Typing in either box enables the
''' save button and locks the list. Saving inserts the row whose Codice matches txtDato0, or updates
''' it after confirmation, then clears the boxes, reloads the list and turns editing off.
''' Cancelling, clicking a row and closing each offer to save first, using the save button's Enabled
''' state as the unsaved-changes flag. A context menu item deletes the selected codes together with
''' their ContiEsterno and Abbinamenti rows, and column headers sort the list through a shared
''' ListViewColumnSorter.
''' </summary>
Public Class frmPDCEsterno

    ''' <summary>
    ''' Created in the constructor and set as the list view's item sorter, so ColumnClick only
    ''' changes its column and order and then calls Sort.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' The list is filled first, then the form enters browse mode with the save button disabled and
    ''' the list enabled.
    ''' </summary>
    Private Sub CaricaLoad()

        Call RinfrescaLista()
        Call AbilitaControlli(False)

    End Sub

    Private Sub frmPDCEsterno_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Errors go to GestioneErrore, and Resume Next then carries on with the statement after
        ' the failing one.
        On Error GoTo L0
            Call CaricaLoad()
            Exit Sub

L0:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    Private Sub frmPDCEsterno_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' An enabled save button means the user has typed since the last save, load or cancel, so
        ' closing offers one last save through the same path as the button.
        If cmdComando2.Enabled Then
            If MsgBox("Salvo le modifiche?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
                Call cmdComando_Click(2)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shared handler for the command buttons: 2 saves, 3 cancels the current edit and 4 closes the
    ''' form; any other index does nothing.
    ''' </summary>
    Private Sub cmdComando_Click(ByVal Index As Short)

        Dim rs As New ADODB.Recordset
        Dim nSql As String

        On Error GoTo L0

        Select Case Index

            Case 2
                ' When the code box is empty, nothing is written and focus returns to txtDato0.
                If ControllaDati() Then

                    ' Single quotes are doubled, so a code typed as D'A is sent as 'D''A'.
                    nSql = "SELECT * FROM PDCEsterno WHERE Codice='" & Replace(txtDato0.Text, "'", "''") & "'"
                    ' A keyset cursor with optimistic locking lets the same recordset either edit
                    ' the found row or add a new one.
                    rs.Open(nSql, Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                    ' A found row means an update, which needs confirmation; answering No leaves
                    ' the boxes and save button untouched so editing can continue.
                    If Not rs.EOF Then
                        If MsgBox("Confermi modifica?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "Controllo") = MsgBoxResult.No Then
                            rs.Close()
                            txtDato0.Focus()
                            Exit Sub
                        End If
                    Else
                        rs.AddNew()
                    End If

                    ' Fields are written by position, code first and description second, the same
                    ' order RinfrescaLista reads them.
                    rs.Fields(0).Value = txtDato0.Text
                    rs.Fields(1).Value = txtDato1.Text
                    rs.Update()
                    rs.Close()

                    ' After saving, the boxes are emptied and the list is reloaded so the new or
                    ' changed row appears in code order.
                    txtDato0.Text = ""
                    txtDato1.Text = ""

                    Call RinfrescaLista()
                    Call AbilitaControlli(False)
                End If

                txtDato0.Focus()
            Case 3
                ' Pending edits are offered for saving, but the boxes are cleared below whether
                ' the save is declined, fails validation or succeeds.
                If cmdComando2.Enabled Then
                    If MsgBox("Salvo le modifiche?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton3 + MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
                        Call cmdComando_Click(2)
                    End If
                End If

                txtDato0.Text = ""
                txtDato1.Text = ""
                txtDato0.Focus()
                Call AbilitaControlli(False)

            ' Close raises FormClosed, which offers to save a pending edit before the form is
            ' disposed.
            Case 4
                Me.Close()
                Me.Dispose()
        End Select

        rs = Nothing
        Exit Sub

L0:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Only the code box is checked; the description may be blank. On failure it returns False
    ''' after showing a message and focusing txtDato0.
    ''' </summary>
    Private Function ControllaDati() As Boolean
        'Controlla che i dati siano corretti.
        'Restituisce vero se tutto va bene, ossia se si può andare avanti col salvataggio dei dati, falso altrimenti
        Dim bControlli As Boolean

        On Error GoTo L0

        'Assume sempre che non ci siano errori
        ControllaDati = True
        bControlli = True

        If bControlli Then

            If Len(txtDato0.Text) <= 0 Then
                MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Controllo Dati")
                ControllaDati = False
                txtDato0.Focus()
                Exit Function
            End If

        End If

        Exit Function

L0:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Function

    ''' <summary>
    ''' True puts the form in edit mode, enabling save and disabling the list; False does the
    ''' opposite.
    ''' </summary>
    Private Sub AbilitaControlli(ByRef Modifica As Boolean)
        'Abilita o meno i controlli sul form

        cmdComando2.Enabled = Modifica
        lstvDatabase.Enabled = Not (Modifica)

    End Sub

    Private Sub lstvDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstvDatabase.Click

        On Error GoTo L0

        ' Whether or not the pending edit is saved, the clicked row's values then replace the text
        ' boxes.
        If cmdComando2.Enabled Then
            If MsgBox("Salvo le modifiche?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton3 + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Call cmdComando_Click(2)
            End If
        End If

        ' SubItems(1) is the description column, present on every item because RinfrescaLista adds
        ' an empty string for nulls.
        txtDato0.Text = lstvDatabase.FocusedItem.Text
        txtDato1.Text = lstvDatabase.FocusedItem.SubItems.Item(1).Text

        ' Loading a row is not an edit, so save stays off until the user types.
        Call AbilitaControlli(False)
        Exit Sub

L0:
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub


    'Evento di click delle colonne della Listview che permette di ordinare i risultati in base alla colonna clickata
    Private Sub lstvDatabase_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvDatabase.ColumnClick

        'Determino se la colonna clickata sia già stata ordinata
        If e.Column = lvwColumnSorter.SortColumn Then
            'Se è già stata ordinata inverto l'ordinamento corrente
            If lvwColumnSorter.Order = SortOrder.Ascending Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            'Assegno la colonna appena cliccata all'oggetto che effettua l'ordinamento
            lvwColumnSorter.SortColumn = e.Column
            'Imposto un ordinamento ascendente alla colonna appena assegnata
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        'Effettuo la funzione di ordinamento
        Me.lstvDatabase.Sort()

    End Sub


    ''' <summary>
    ''' Rebuilds the list from scratch, with one item per PDCEsterno row in Codice order: the code
    ''' as text and the description as the only subitem.
    ''' </summary>
    Private Sub RinfrescaLista()
        Dim lstItem As ListViewItem
        Dim rs As New ADODB.Recordset

        On Error GoTo L0

        ' The wait cursor is reset on both the normal and the error path.
        Me.Cursor = Cursors.WaitCursor
        lstvDatabase.Items.Clear()

        rs.Open("SELECT * FROM [PDCEsterno] ORDER BY [Codice]", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        lstvDatabase.View = View.Details
        Do While Not rs.EOF
            lstItem = New ListViewItem
            lstItem.Text = rs.Fields(0).Value
            ' Null descriptions become empty subitems so every item keeps two columns.
            If Not IsDBNull(rs.Fields(1).Value) Then
                lstItem.SubItems.Add(rs.Fields(1).Value)
            Else
                lstItem.SubItems.Add("")
            End If
            lstvDatabase.Items.Add(lstItem)
            rs.MoveNext()
        Loop

        rs.Close()
        Me.Cursor = Cursors.Default
        Exit Sub

L0:
        Me.Cursor = Cursors.Default
        Call GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Exit Sub
    End Sub

    ''' <summary>
    ''' The three buttons map onto cmdComando_Click indexes 2, 3 and 4.
    ''' </summary>
    Private Sub cmdComando2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando2.Click

        Call cmdComando_Click(2)
    End Sub

    Private Sub cmdComando3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando3.Click
        Call cmdComando_Click(3)
    End Sub

    Private Sub cmdComando4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando4.Click
        Call cmdComando_Click(4)
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lvwColumnSorter = New ListViewColumnSorter()

        ' Assegno a lvwColumnSorter come ordinamento del lstvDatabase
        Me.lstvDatabase.ListViewItemSorter = Me.lvwColumnSorter

    End Sub

    ''' <summary>
    ''' Any character key in either box counts as an edit, even one that leaves the text unchanged.
    ''' </summary>
    Private Sub txtDato_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDato1.KeyPress, txtDato0.KeyPress
        Call AbilitaControlli(True)
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click

        ' No is the default answer. Each selected code is removed from PDCEsterno, ContiEsterno
        ' and Abbinamenti by three separate statements, then the boxes are cleared and the list
        ' reloaded.
        If MsgBox("Confermi l'eliminazione dei PDC selezionati? Verranno eliminati anche i conti e gli abbinamenti ad esso associati. Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Eliminazione PDC Esterno") = MsgBoxResult.Yes Then

            ' Items are only read inside the loop and the list is rebuilt afterwards, so the
            ' deletions do not shift the indexes being walked.
            For i As Integer = 0 To lstvDatabase.Items.Count - 1 Step 1
                If lstvDatabase.Items.Item(i).Selected = True Then
                    Base.Execute("DELETE * FROM  PDCEsterno WHERE Codice='" & Replace(lstvDatabase.Items.Item(i).Text, "'", "''") & "'")
                    Base.Execute("DELETE * FROM  ContiEsterno WHERE CodPDC='" & Replace(lstvDatabase.Items.Item(i).Text, "'", "''") & "'")
                    Base.Execute("DELETE * FROM  Abbinamenti WHERE CodPDCEsterno='" & Replace(lstvDatabase.Items.Item(i).Text, "'", "''") & "'")
                End If
            Next

            txtDato0.Text = ""
            txtDato1.Text = ""
            Call RinfrescaLista()
            Call AbilitaControlli(False)
        End If

    End Sub

End Class
