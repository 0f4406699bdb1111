' Edits the single settings row of the Costanti table through six text boxes. On load, Rinfresca
' copies the first row into the boxes. Typing in any box enables the Save button. Save writes the
' boxes back, adding a row only when the table is empty, then reloads the boxes through Rinfresca.
' Both buttons route through cmdComando_Click by index.
Option Strict Off
Option Explicit On
Public Class frmCostanti
	Inherits System.Windows.Forms.Form
	Private Sub cmdComando_Click(ByVal Index As Short)
		Dim TbCostanti As ADODB.Recordset = New ADODB.Recordset
		
		On Error GoTo ErrGest
		
		Select Case Index
			Case 4 'esci
				Me.Close()
				Me.Dispose()
			Case 2 'salva
				TbCostanti.Open("SELECT * FROM [Costanti]", basModulo.Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
				
				' Only the first two boxes are required; the others may be saved empty.
				If Len(txtDato(0).Text) > 0 And Len(txtDato(1).Text) > 0 Then
					' Adds a row only when the table is empty, so later saves overwrite the first
					' row.
					If TbCostanti.EOF Then TbCostanti.AddNew()
					
					' Account codes are split into 1-2-3 character groups, so "123456" becomes
					' "1.23.456"; Rinfresca strips the dots again for editing.
					TbCostanti.Fields("ContoTransitorio").Value = Mid(txtDato(0).Text, 1, 1) & "." & Mid(txtDato(0).Text, 2, 2) & "." & Mid(txtDato(0).Text, 4, 3)
					TbCostanti.Fields("EsercizioIVA").Value = txtDato(1).Text
					TbCostanti.Fields("EsercizioCoge").Value = txtDato(2).Text
					TbCostanti.Fields("ContoClienti").Value = Mid(txtDato(3).Text, 1, 1) & "." & Mid(txtDato(3).Text, 2, 2) & "." & Mid(txtDato(3).Text, 4, 3)
					TbCostanti.Fields("ContoFornitori").Value = Mid(txtDato(4).Text, 1, 1) & "." & Mid(txtDato(4).Text, 2, 2) & "." & Mid(txtDato(4).Text, 4, 3)
					TbCostanti.Fields("Anagrafica").Value = txtDato(5).Text
					TbCostanti.Fields("TipoExportSA").Value = "S"
					' Always stamps 30 December of the year before the current one, whatever was
					' stored before.
					TbCostanti.Fields("DataRegistrazione").Value = CDate("30/12/" & Year(Now) - 1)
					TbCostanti.Update()
					
					TbCostanti.Close()
					TbCostanti = Nothing
					
					Rinfresca()
				Else
					TbCostanti.Close()
					MsgBox("Campo obbigatorio.", MsgBoxStyle.Information, "Controllo")
				End If
				
				' Runs after both a save and a missing-field warning, so Save stays off until the
				' next keypress.
				cmdComando2.Enabled = False
		End Select
		
		Exit Sub
		
ErrGest: 
		GestioneErrore(Err.Number, Err.Description, Me.Text, False)
		' Leaving here keeps the typed values and leaves Save enabled.
		Exit Sub
	End Sub
	
	Private Sub frmCostanti_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		On Error GoTo ErrGest
		
		Call Rinfresca()
		
		Exit Sub
		
ErrGest: 
		GestioneErrore(Err.Number, Err.Description, Me.Text, False)
		' A failed load is reported, then the form opens with whatever the boxes already hold.
		Resume Next
	End Sub
	
	Private Sub txtDato_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDato.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Dim Index As Short = txtDato.GetIndex(eventSender)
		' Any keypress counts as an edit, even one that changes nothing; the character itself
		' passes through unchanged.
		cmdComando2.Enabled = True
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub Rinfresca()
		Dim TbCostanti As ADODB.Recordset = New ADODB.Recordset
		
		TbCostanti.Open("[Costanti]", basModulo.Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
		
		If Not TbCostanti.EOF Then
			' Reads columns by position, so columns 0 to 5 must stay in the order Save writes them
			' by name.
			txtDato(0).Text = Replace(TbCostanti.Fields(0).Value, ".", "")
			txtDato(1).Text = TbCostanti.Fields(1).Value
			txtDato(2).Text = TbCostanti.Fields(2).Value
			txtDato(3).Text = Replace(TbCostanti.Fields(3).Value, ".", "")
			txtDato(4).Text = Replace(TbCostanti.Fields(4).Value, ".", "")
			txtDato(5).Text = TbCostanti.Fields(5).Value
		End If
		
		TbCostanti.Close()
		TbCostanti = Nothing
		
		TbCostanti = Nothing
	End Sub
	
	Private Sub cmdComando2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando2.Click
		' Index 2 selects the save branch of the shared handler.
		Call cmdComando_Click(2)
	End Sub
	
	Private Sub cmdComando4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando4.Click
		Call cmdComando_Click(4)
	End Sub
End Class
