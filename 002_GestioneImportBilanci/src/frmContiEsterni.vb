' Maintains the external accounts (ContiEsterno) belonging to a chosen external chart of accounts
' (PDCEsterno) using ADO recordsets on Base. On load, the combo is filled with "code -
' description" entries. Choosing one lists that chart's accounts, and clicking a row copies it
' into the text boxes for editing. Typing switches the form into edit mode, which enables saving
' and locks the list. Saving inserts or updates the row keyed by chart code and account, and the
' context menu deletes the selected rows together with their Abbinamenti links.
Option Strict Off
Option Explicit On
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Public Class frmContiEsterni
	
	Private Sub cmbDato_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDato.SelectedIndexChanged
		Dim index As Short = cmbDato.GetIndex(eventSender)
		On Error GoTo Errore
		
		' Any change of the selected chart reloads the account list for the newly chosen code.
		RinfrescaLista()
		
		Exit Sub
Errore: 
		GestioneErrore(Err.Number, Err.Description, "cmbDato_SelectedIndexChanged", False)
		Resume Next
	End Sub
	
	Private Sub lstvDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstvDatabase.Click
		Dim i As Short
		
		On Error GoTo Errore
        ' The save button is enabled only while there are unsaved keystrokes, so the user is
        ' offered a save before the clicked row overwrites the text boxes.
        If cmdComando2.Enabled Then
            If MsgBox("Salvo le modifiche?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton3) = MsgBoxResult.Yes Then
                Call cmdComando_Click(2)
            End If
        End If
		 
		 ' Selects the combo entry whose code matches the row's first column, e.g. entry "AB -
		 ' Piano" has its hyphen at position 4, so Left(…, 3) trimmed gives "AB".
		 For i = 0 To cmbDato(1).Items.Count - 1
			If lstvDatabase.FocusedItem.Text = Trim(VB.Left(VB6.GetItemString(cmbDato(1), i), InStr(1, VB6.GetItemString(cmbDato(1), i), "-") - 1)) Then cmbDato(1).SelectedIndex = i
		Next 
		
		' Subitem 1 holds the Conti field and subitem 2 the third field, in the order
		' RinfrescaLista added them.
		txtDato(0).Text = lstvDatabase.FocusedItem.SubItems.Item((1)).Text
		txtDato(1).Text = lstvDatabase.FocusedItem.SubItems.Item((2)).Text
		
		' Loading a row counts as a clean state, so saving stays disabled until the user types.
		Call AbilitaControlli(2)
		Exit Sub
Errore: 
		GestioneErrore(Err.Number, Err.Description, "lstvDatabase_Click", False)
		Resume Next
	End Sub
	
	Private Sub CaricaLoad()
		Dim x As Short
		Dim rsAppoggio As New ADODB.Recordset
		
		On Error GoTo Errore
		
		txtDato(0).Text = ""
		txtDato(1).Text = ""
		txtDato(0).Focus()
		
		rsAppoggio.Open("[PDCEsterno] ORDER BY [Codice]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
		
		
		Do While Not rsAppoggio.EOF
			' Entries are built as "code - description"; the code is later recovered as the
			' trimmed text before the first hyphen, and an entry without a hyphen would give Left
			' a length of -1 and raise an error.
			cmbDato(1).Items.Add(rsAppoggio.Fields.Item((0)).Value & " - " & rsAppoggio.Fields.Item((1)).Value)
			rsAppoggio.MoveNext()
		Loop 
		
		rsAppoggio.Close()
		rsAppoggio = Nothing
		
		' Only combo index 1 exists in this form, so the loop runs once and leaves no chart
		' selected.
		For x = 1 To 1
			cmbDato(x).SelectedIndex = -1
		Next 
		
		Call AbilitaControlli(2)
		' With no chart selected, RinfrescaLista returns before touching the list.
		RinfrescaLista()
		Exit Sub
Errore: 
		' Errors here are reported under the label "frmContiEsterni_Activated", not under this
		' method's name.
		GestioneErrore(Err.Number, Err.Description, "frmContiEsterni_Activated", False)
		Resume Next
	End Sub
	
	
    Private Sub frmContiEsterni_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing with pending edits offers a last save through the same path as the save button.
        If cmdComando2.Enabled Then
            If MsgBox("Salvo le modifiche?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Controllo:") = MsgBoxResult.Yes Then
                Call cmdComando_Click(2)
            End If
        End If
    End Sub
 
	Private Sub cmdComando_Click(ByVal index As Short)
		Dim rsAppoggio As New ADODB.Recordset
		Dim risposta As Byte
		
		On Error GoTo Errore
		
		Select Case index
			Case 2
				If ControllaDati() Then
					' Looks up the row by chart code plus account; single quotes are doubled so a
					' value like O'Neil becomes O''Neil inside the SQL literal.
					rsAppoggio.Open("[ContiEsterno] WHERE [CodPDC]='" & Replace(Trim(VB.Left(cmbDato(1).Text, InStr(1, cmbDato(1).Text, "-") - 1)), "'", "''") & "' AND [Conti]='" & Replace(txtDato(0).Text, "'", "''") & "'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTable)
					' No match means a new account, so a new record is added and no confirmation
					' is asked.
					If rsAppoggio.EOF Then
						rsAppoggio.AddNew()
					Else
						' An existing row is overwritten only after confirmation; answering No
						' leaves the text boxes and edit mode as they are.
						If MsgBox("Confermi modifica?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Controllo") = MsgBoxResult.No Then
							rsAppoggio.Close()
							Exit Sub
						End If
					End If
					
					' Field order is assumed to be code, account, description, matching the
					' columns read back in RinfrescaLista.
					rsAppoggio.Fields.Item((0)).Value = Trim(VB.Left(cmbDato(1).Text, InStr(1, cmbDato(1).Text, "-") - 1))
					rsAppoggio.Fields.Item((1)).Value = txtDato(0).Text
					rsAppoggio.Fields.Item((2)).Value = txtDato(1).Text
					rsAppoggio.Update()
					rsAppoggio.Close()
					
					txtDato(0).Text = ""
					txtDato(1).Text = ""
					cmbDato(1).Focus()
					Call RinfrescaLista()
					Call AbilitaControlli(2)
				Else
					' A failed validation keeps edit mode on, so the entered values are not lost.
					Exit Sub
				End If
			Case 3
				 ' Cancel first offers to save pending edits, then clears the fields and returns
				 ' to browse mode.
				 If cmdComando2.Enabled Then
					risposta = MsgBox("Salvo le modifiche?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton3, "Controllo:")
					If risposta = MsgBoxResult.Yes Then
						Call cmdComando_Click(2)
					End If
				End If
				 
				txtDato(0).Text = ""
				txtDato(1).Text = ""
				cmbDato(1).Focus()
				Call AbilitaControlli(2)
			Case 4
				Me.Close()
				Me.Dispose()
		End Select
		
		Exit Sub
Errore: 
		' Unlike the other handlers, this one abandons the rest of the action after an error, so
		' no partial clear or refresh follows a failed save.
		GestioneErrore(Err.Number, Err.Description, "cmdcomando_click", False)
		Exit Sub
	End Sub
	
	Private Sub txtDato_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDato.Enter
		Dim Index As Short = txtDato.GetIndex(eventSender)
		With txtDato(Index)
			' Selecting the whole text on entry lets a new value replace the old one directly.
			.SelectionStart = 0
			.SelectionLength = Len(txtDato(Index).Text)
		End With
	End Sub
	
	Private Sub txtDato_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDato.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Dim Index As Short = txtDato.GetIndex(eventSender)
		Select Case Index
			Case 0
				' Only the account box (index 0) is forced to upper case; the description keeps
				' the typed case.
				KeyAscii = Asc(UCase(Chr(KeyAscii)))
				
		End Select
		' Every keystroke, even one that changes nothing, puts the form into edit mode.
		Call AbilitaControlli(1)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Function ControllaDati() As Boolean
		
		ControllaDati = True
		
		If Not ControllaDati Then Exit Function
		
		' The account box is checked before the chart combo, so when both are empty the focus goes
		' to the account box.
		If Len(txtDato(0).Text) <= 0 Then
			
			MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
			ControllaDati = False
			txtDato(0).Focus()
			Exit Function
			
		End If
		
		If Len(cmbDato(1).Text) <= 0 Then
			
			MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
			ControllaDati = False
			cmbDato(1).Focus()
			Exit Function
			
		End If
		 
	End Function
	
	Private Sub AbilitaControlli(ByRef Caso As Short)
		
		' Case 1 is edit mode (save on, list locked); case 2 is browse mode (save off, list
		' usable). Cancel stays enabled in both.
		Select Case Caso
			Case 1
				cmdComando2.Enabled = True
				cmdComando3.Enabled = True
				lstvDatabase.Enabled = False
				
			Case 2
				cmdComando2.Enabled = False
				cmdComando3.Enabled = True
				lstvDatabase.Enabled = True
				
		End Select
	End Sub
	
	Private Sub RinfrescaLista()
		Dim rs As New ADODB.Recordset
		Dim LItem As System.Windows.Forms.ListViewItem
		
		On Error GoTo Errore
		
		'si spera di avere selezionato un sistema contabile
		If Len(cmbDato(1).Text) <= 0 Then Exit Sub
		
		' Reaching this point with a selected chart always discards whatever is in the text boxes.
		txtDato(0).Text = ""
		txtDato(1).Text = ""
		
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		lstvDatabase.Items.Clear()
		 ' The sorter is detached while filling, so the list is not re-sorted on each added item,
		 ' and it is reattached at the end.
		 lstvDatabase.ListViewItemSorter = Nothing
		rs.Open("[ContiEsterno] WHERE [CodPDC]='" & Replace(Trim(VB.Left(cmbDato(1).Text, InStr(1, cmbDato(1).Text, "-") - 1)), "'", "''") & "' ORDER BY [Conti]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
		
		lstvDatabase.View = System.Windows.Forms.View.Details
		
		Do While Not rs.EOF
			LItem = New System.Windows.Forms.ListViewItem
			LItem.Text = rs.Fields.Item((0)).Value
			
			' Null account or description values become empty subitems, so each row always has
			' subitems 1 and 2, which the click handler reads.
			If Not IsDBNull(rs.Fields.Item((1)).Value) Then
				LItem.SubItems.Add(rs.Fields.Item((1)).Value)
			Else
				LItem.SubItems.Add("")
			End If
			
			If Not IsDBNull(rs.Fields.Item((2)).Value) Then
				LItem.SubItems.Add(rs.Fields.Item((2)).Value)
			Else
				LItem.SubItems.Add("")
			End If
			
			lstvDatabase.Items.Add(LItem)
			rs.MoveNext()
		Loop 
		
		rs.Close()
		rs = Nothing
		
		rs = Nothing
		lstvDatabase.ListViewItemSorter = lvwColumnSorter
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Exit Sub
Errore: 
		' The wait cursor is reset before the error is reported; Resume Next then continues with
		' the following statement.
		Me.Cursor = System.Windows.Forms.Cursors.Default
		GestioneErrore(Err.Number, Err.Description, "RinfrescaLista", False)
		Resume Next
		
	End Sub
	Private lvwColumnSorter As ListViewColumnSorter
  
  
    ''' <summary>
    ''' A second click on the sorted column flips the direction, and a click on a new column
    ''' restarts in ascending order.
    ''' </summary>
    Private Sub lstvDatabase_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvDatabase.ColumnClick
        ' Determine whether clicked column is already the column that is 
        ' being sorted.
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
    Private Sub lstvDatabase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvDatabase.SelectedIndexChanged

    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Create an instance of a ListView column sorter and assign it 
        ' to the ListView control.
        lvwColumnSorter = New ListViewColumnSorter()
        ' The sorter is created after InitializeComponent because the ListView exists only then;
        ' RinfrescaLista relies on this field when it reattaches it.
        Me.lstvDatabase.ListViewItemSorter = lvwColumnSorter
    End Sub

    Private Sub cmdComando4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando4.Click
        Call cmdComando_Click(4)

    End Sub

    Private Sub cmdComando3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando3.Click
        Call cmdComando_Click(3)
    End Sub
    Private Sub cmdComando5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call cmdComando_Click(5)
    End Sub

    Private Sub cmdComando2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando2.Click
        Call cmdComando_Click(2)
    End Sub

    Private Sub frmContiEsterni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call CaricaLoad()
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Dim i As Integer
        ' No is the default button, so pressing Enter does not delete anything.
        If MsgBox("Confermi eliminazione dei conti selezionati?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Controllo:") = MsgBoxResult.Yes Then
            ' scandisce lo scandasso'

            For i = 0 To lstvDatabase.Items.Count - 1

                If lstvDatabase.Items.Item(i).Selected = True Then
                    ' Each selected row is deleted by its chart code (item text) and account
                    ' (subitem 1), with quotes doubled as in the save path.
                    Base.Execute("DELETE * FROM  ContiEsterno " & _
                  "WHERE CodPDC='" _
                   & Replace(lstvDatabase.Items.Item(i).Text, "'", "''") _
                    & "' AND [Conti]='" & Replace(lstvDatabase.Items.Item(i).SubItems.Item(1).Text, "'", "''") & "'")

                    ' Matching Abbinamenti rows are removed too, so no links remain to the deleted
                    ' account.
                    Base.Execute("DELETE * FROM  Abbinamenti " & _
                  "WHERE CodPDCEsterno='" _
                   & Replace(lstvDatabase.Items.Item(i).Text, "'", "''") _
                    & "' AND ContiEsterno='" & Replace(lstvDatabase.Items.Item(i).SubItems.Item(1).Text, "'", "''") & "'")


                End If
            Next

            txtDato(0).Text = ""
            txtDato(1).Text = ""
            ' The list is reloaded from the database, so deleted rows disappear, and the form
            ' returns to browse mode.
            Call RinfrescaLista()
            Call AbilitaControlli(2)
        End If

    End Sub
    
End Class
