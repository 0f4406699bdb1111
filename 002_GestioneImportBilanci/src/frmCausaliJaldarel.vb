' Maintains the CausaliJaldarel table through a list view and an entry area made of two text boxes
' and a type combo. RinfrescaLista loads every row into the list. Clicking a row copies it into
' the entry fields, and typing switches the form into an editing state through
' AbilitaControlli(1). cmdComando_Click then saves by code (updating the row if the code exists,
' otherwise inserting it), deletes, cancels or closes. The enabled state of cmdComando2 acts as
' the unsaved-changes flag, so closing, cancelling and picking a row all offer to save first.
Option Strict Off
Option Explicit On

Imports ADODB
Public Class frmCausaliJaldarel
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Created once in the constructor and installed as the list view's item sorter;
    ''' lstvDatabase_ColumnClick only changes its column and direction and then re-sorts.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    Private Sub frmCausaliJaldarel_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
    End Sub

    ''' <summary>
    ''' FormClosed runs after the form is already closing, so this prompt can trigger a save but
    ''' cannot keep the form open.
    ''' </summary>
    Private Sub frmCausaliJaldarel_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If cmdComando2.Enabled = True Then
            If MsgBox("Salvo le modifiche?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Controllo:") = MsgBoxResult.Yes Then
                cmdComando_Click(2)
            End If
        End If
    End Sub

	''' <summary>
	''' Dispatches on the button number: 2 saves, 3 cancels, 4 closes and 5 deletes; any other index
	''' falls through and does nothing.
	''' </summary>
	Private Sub cmdComando_Click(ByVal index As Short)
		Dim rsCausali As New ADODB.Recordset
		Dim cmdCausali As New ADODB.Command
			
		' Any failing step is reported through GestioneErrore and the procedure is left, so a failed
		' Open or Update keeps the entered fields and the editing state.
		On Error GoTo codcomando_click_err
		
		Select Case index 'ACTIONS
			Case 2 'Salva
				' The save is an upsert keyed on the code. An existing row needs confirmation
				' before it is overwritten, and a missing row is added with AddNew.
				If ControllaDati() Then
                    cmdCausali.ActiveConnection = Base
                    cmdCausali.CommandText = "SELECT * FROM [CausaliJaldarel] WHERE [Codice]=?"
                    ' The code is bound as a 255-character Unicode parameter instead of being
                    ' concatenated into the SQL, so quotes in a code do not break the query.
                    cmdCausali.Parameters.Append(cmdCausali.CreateParameter("Codice", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, Me.txtDato(0).Text))
                    rsCausali.Open(cmdCausali, , CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    If Not rsCausali.EOF Then
                        ' DefaultButton2 makes No the default, so pressing Enter keeps the stored
                        ' row unchanged.
                        If MsgBox("Confermi modifica?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Controllo") = MsgBoxResult.No Then
                            rsCausali.Close()
                            Exit Sub
                        End If
                    Else
                        rsCausali.AddNew()
                    End If
                    ' Fields are written by position, in the same order RinfrescaLista reads them:
                    ' 0 from txtDato(0), 1 from txtDato(1) and 2 from cmbTipo.
                    rsCausali.Fields(0).Value = Me.txtDato(0).Text
                    rsCausali.Fields(1).Value = Me.txtDato(1).Text
                    rsCausali.Fields(2).Value = Me.cmbTipo.Text
                    rsCausali.Update()
                    rsCausali.Close()
                    ' After a successful Update the inputs are cleared, the list is reloaded and
                    ' AbilitaControlli(2) returns the form to browsing, which also clears the
                    ' unsaved flag.
                    txtDato(0).Text = ""
                    txtDato(1).Text = ""
                    Me.cmbTipo.SelectedIndex = -1
                    txtDato(0).Focus()
                    RinfrescaLista()
                    AbilitaControlli(2)
                End If
            Case 3 'Annulla
                ' Fields are cleared after this block whether the user declines the save or it
                ' fails validation, so cancelling always discards the pending edit.
                If cmdComando2.Enabled Then
                    Dim response As Byte
                    response = MsgBox("Salvo le modifiche?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton3, "Controllo:")
                    If response = MsgBoxResult.Yes Then
                        cmdComando_Click(2)
                    End If
                End If
                txtDato(0).Text = ""
                txtDato(1).Text = ""
                Me.cmbTipo.SelectedIndex = -1
                txtDato(0).Focus()
                RinfrescaLista()
                AbilitaControlli(2)
            Case 4
                ' Close raises FormClosed, which runs the pending-save prompt before Dispose.
                Me.Close()
                Me.Dispose()
			Case 5 'Elimina
				' Delete needs a code in txtDato(0). If no row matches, the fields and the list
				' stay as they are and only the recordset is closed.
				If Len(txtDato(0).Text) > 0 Then
                    If MsgBox("Confermi eliminazione?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Yes Then
                        cmdCausali.ActiveConnection = Base
                        cmdCausali.CommandText = "SELECT * FROM [CausaliJaldarel] WHERE [Codice]=?"
                        cmdCausali.Parameters.Append(cmdCausali.CreateParameter("Codice", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, Me.txtDato(0).Text))
                        rsCausali.Open(cmdCausali, , CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        If Not rsCausali.EOF Then
                            rsCausali.Delete()
                            txtDato(0).Text = ""
                            txtDato(1).Text = ""
                            Me.cmbTipo.SelectedIndex = -1
                            txtDato(0).Focus()
                            RinfrescaLista()
                            AbilitaControlli(2)
                        End If
                        rsCausali.Close()
                    End If
                End If
		End Select
		Exit Sub
		
codcomando_click_err: 
        GestioneErrore(Err.Number, Err.Description, "codcomando_click", False)
		Exit Sub
	End Sub
	
    Private Sub txtDato_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDato.Enter
        ' txtDato is a control array, so GetIndex finds which box raised the event. Selecting all
        ' of its text lets new typing replace the old value.
        Dim Index As Short = txtDato.GetIndex(eventSender)
        With txtDato(Index)
            .SelectionStart = 0
            .SelectionLength = Len(txtDato(Index).Text)
        End With
    End Sub

    Private Sub txtDato_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDato.KeyPress
        ' Only the code box is upper-cased, so typing "a" in txtDato(0) stores "A" while
        ' txtDato(1) keeps the case typed. Every key press reaching here marks the form as edited.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim Index As Short = txtDato.GetIndex(eventSender)
        If Index = 0 Then
            KeyAscii = Asc(UCase(Chr(KeyAscii)))
        End If
        AbilitaControlli(1)
        eventArgs.KeyChar = Chr(KeyAscii)
        ' A character code of 0 is swallowed by marking the event handled.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Checks the code first and then the type. It stops at the first empty one, shows a message
    ''' and focuses that field. txtDato(1) may be left empty.
    ''' </summary>
    Private Function ControllaDati() As Boolean
        On Error GoTo L0
        ControllaDati = True
        With Me
            If ControllaDati Then
                If Len(txtDato(0).Text) <= 0 Then
                    MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
                    ControllaDati = False
                    txtDato(0).Focus()
                End If
            End If
            If ControllaDati Then
                If Len(.cmbTipo.Text) <= 0 Then
                    MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
                    ControllaDati = False
                    .cmbTipo.Focus()
                End If
            End If
        End With
        Exit Function
L0:
        GestioneErrore(Err.Number, Err.Description, "ControllaDati", False)
        ' Resume Next carries on after a failing statement, so the function returns whatever value
        ' it held when the error occurred.
        Resume Next
    End Function

	''' <summary>
	''' Case 1 is editing: save and cancel are enabled, while delete and the list are disabled so
	''' another row cannot be picked mid-edit. Case 2 is browsing: save is disabled. Any other value
	''' leaves the controls untouched.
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
	
	Private Sub lstvDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstvDatabase.Click
		On Error GoTo L0
		If cmdComando2.Enabled = True Then
            If MsgBox("Salvo le modifiche?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton3) = MsgBoxResult.Yes Then
                cmdComando_Click(2)
            End If
        End If
        ' SubItems(1) and SubItems(2) exist because RinfrescaLista always adds two subitems. With
        ' Resume Next, a failing assignment is reported and the next one still runs.
        Me.txtDato(0).Text = Me.lstvDatabase.FocusedItem.Text
        Me.txtDato(1).Text = Me.lstvDatabase.FocusedItem.SubItems(1).Text
        Me.cmbTipo.Text = Me.lstvDatabase.FocusedItem.SubItems(2).Text
        Me.AbilitaControlli(2)
        Exit Sub
L0:
        GestioneErrore(Err.Number, Err.Description, "lstvDatabase_Click", False)
        Resume Next
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the whole table ordered by code. A wait cursor is shown during the
    ''' load and restored on both exit paths.
    ''' </summary>
    Private Sub RinfrescaLista()

        Dim LI As System.Windows.Forms.ListViewItem
        Dim rsCausali As New ADODB.Recordset

        On Error GoTo L0

        Me.Cursor = Windows.Forms.Cursors.WaitCursor

        Me.lstvDatabase.Items.Clear()

        rsCausali.Open("[CausaliJaldarel] ORDER BY [Codice]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTable)

        lstvDatabase.View = System.Windows.Forms.View.Details

        Do While Not rsCausali.EOF

            LI = New System.Windows.Forms.ListViewItem
            LI.Text = rsCausali.Fields(0).Value
            ' Null columns become empty subitems, so every item keeps three columns.
            If Not IsDBNull(rsCausali.Fields(1).Value) Then
                LI.SubItems.Add(rsCausali.Fields(1).Value)
            Else
                LI.SubItems.Add("")
            End If
            If Not IsDBNull(rsCausali.Fields(2).Value) Then
                LI.SubItems.Add(rsCausali.Fields(2).Value)
            Else
                LI.SubItems.Add("")
            End If
            Me.lstvDatabase.Items.Add(LI)

            rsCausali.MoveNext()

        Loop

        rsCausali.Close()
        ' Each row becomes one item: field 0 is the item text, and fields 1 and 2 are its
        ' subitems.
        rsCausali = Nothing

        Me.Cursor = Windows.Forms.Cursors.Default

        Exit Sub
L0:
        ' The cursor is restored before reporting, because the error leaves the loop early.
        Me.Cursor = Windows.Forms.Cursors.Default
        GestioneErrore(Err.Number, Err.Description, "rinfrescalista", False)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Each button handler forwards its own number to cmdComando_Click, so the Select Case there is
    ''' the only place the actions live.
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

    ''' <summary>
    ''' Clicking the column already sorted flips its direction, and clicking a different column
    ''' starts ascending. For example, two clicks on column 1 give ascending, then descending.
    ''' </summary>
    Private Sub lstvDatabase_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvDatabase.ColumnClick
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction for this column.
            If lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending Then
                lvwColumnSorter.Order = Windows.Forms.SortOrder.Descending
            Else
                lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        Me.lstvDatabase.Sort()
    End Sub

    Private Sub lstvDatabase_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstvDatabase.SelectedIndexChanged
    End Sub

    '=================================================================================
    '   Eventi relativi al form
    '=================================================================================

    Public Sub New()
        ' The sorter must be created here before any column click, because
        ' lstvDatabase_ColumnClick reads lvwColumnSorter without a null check.
        MyBase.New()

        InitializeComponent()

        ' Create an instance of a ListView column sorter and assign
        ' it to the ListView control.
        lvwColumnSorter = New ListViewColumnSorter()
        Me.lstvDatabase.ListViewItemSorter = lvwColumnSorter

    End Sub

    ''' <summary>
    ''' Starts in the browsing state with empty fields, no combo selection and a freshly loaded
    ''' list.
    ''' </summary>
    Private Sub frmCausaliJaldarel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtDato(0).Text = ""
        Me.txtDato(1).Text = ""
        Me.cmbTipo.SelectedIndex = -1
        Me.RinfrescaLista()
        Me.AbilitaControlli(2)

    End Sub

End Class
