' Loads a stored balance sheet, chosen by company and balance index, into lstvDatabase, keeps four
' total labels in step with its amounts, lets the user edit one row and writes that row back, and
' works out the year's result. Changes to udBilancio or txtBilancio0 call CercaBilancio, which
' fills the list through RinfrescaLista, sets which buttons are enabled and builds the totals. A
' double-click passes the selected row to frmRiclBilancioVariaImporto through the shared RiclBVI
' variables and reads the edited amounts back from them. CalcolaRisultato relies on the list
' column order that RinfrescaLista builds.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class frmRiclBilancio
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Sums the balance column (SubItems(5), ImportoS) of every listed account into a patrimonial
	''' total and an economic total, using each account's section in ContiJaldarel for the current
	''' studio and chart of accounts. The result is shown only if every account is found and has a
	''' valid section.
	''' </summary>
	Private Sub CalcolaRisultato()
		
		Dim RsConto As New Recordset
		Dim RisP As Double
		Dim RisE As Double
		Dim k As Short
		
		On Error GoTo ErrGesRis
		
		RisP = 0
		RisE = 0
		
		For k = 0 To lstvDatabase.Items.Count - 1
			
			' Runs one lookup per list row. The single recordset is closed on every path before
			' the next Open, because an ADO recordset that is still open cannot be opened again.
			RsConto.Open("SELECT * FROM [ContiJaldarel] WHERE [CodStudio] ='" & Replace(lblStudio0.Text, "'", "''") & "' AND [CodPDC]='" & Replace(lblPDCJaldarel0.Text, "'", "''") & "' AND [Conti] = '" & Replace(lstvDatabase.Items.Item(k).Text, "'", "''") & "'", Base, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
			If RsConto.EOF = False Then
				' Field 4 of ContiJaldarel holds the section letter; only "P" and "E" are accepted,
				' and any other value stops the whole calculation.
				If RsConto(4).Value = "P" Then
					' Option Strict Off lets the formatted cell text be added straight to the
					' Double, so the text must parse back under the current culture.
					RisP = RisP + lstvDatabase.Items.Item(k).SubItems(5).Text
				ElseIf RsConto(4).Value = "E" Then 
					RisE = RisE + lstvDatabase.Items.Item(k).SubItems(5).Text
				Else
					MsgBox("Il conto " & lstvDatabase.Items.Item(k).Text & " non ha la sezione P/E  è impossibile determinare con esattezza il risultato. La procedura viene interrotta.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Controllo")
					RsConto.Close()
					Exit Sub
				End If
			Else
				MsgBox("Il conto " & lstvDatabase.Items.Item(k).Text & " non esiste nel PDC " & lblPDCJaldarel0.Text & " dello studio " & lblStudio0.Text & ", è impossibile determinare con esattezza il risultato. La procedura viene interrotta.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Controllo")
				RsConto.Close()
				Exit Sub
			End If
			RsConto.Close()
		Next k
		
		' Both totals are rounded to two decimals before they are compared, so float drift across
		' many rows does not hide a balanced sheet. For example, RisP = 1500 and RisE = -1500 add
		' up to 0, and a negative RisE is reported as a profit of 1500.
		If CDbl(FormatNumber(RisP, 2)) + CDbl(FormatNumber(RisE, 2)) = 0 Then
			If RisE < 0 Then
				MsgBox("Utile d'esercizio = " & FormatNumber((CStr(RisE * -1)), 2), MsgBoxStyle.OkOnly, "Risultato")
			Else
				' RisE = 200 with RisP = -200 gives a loss of 200.
				MsgBox("Perdita d'esercizio = " & FormatNumber(CStr(RisE), 2), MsgBoxStyle.OkOnly, "Risultato")
			End If
		Else
			' The mismatch message shows both totals rounded to whole units.
			MsgBox("C'è una incongruenza tra sezione Patrimoniale (" & FormatNumber(CStr(RisP), 0) & ") ed Economica (" & FormatNumber(CStr(RisE), 0) & ")", MsgBoxStyle.OkOnly, "Risultato")
		End If
		
		Exit Sub
		
ErrGesRis: 
		
		Cursor.Current = System.Windows.Forms.Cursors.Default
		GestioneErrore(Err.Number, Err.Description, Me.Text, False)
		' The error is reported and no result is given, since the sums are incomplete.
		Exit Sub
		
	End Sub
	
	''' <summary>
	''' Clears the list, fills it from the QRY recordset and sets the row columns to account,
	''' description, opening, debit, credit and balance. Other methods read these cells by index, so
	''' the order must be kept.
	''' </summary>
	Private Sub RinfrescaLista(ByRef QRY As String)
		
		Dim RSRinfr As New Recordset
		Dim ListItemX As System.Windows.Forms.ListViewItem
		
		On Error GoTo ErrGesCon
		
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		lstvDatabase.Items.Clear()
		
		RSRinfr.Open(QRY, Base, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
		lstvDatabase.View = View.Details
		
		Do While RSRinfr.EOF = False
			
			ListItemX = New System.Windows.Forms.ListViewItem
			ListItemX.Text = RSRinfr.Fields("Conto").Value
			
			If IsDBNull(RSRinfr.Fields("Descrizione").Value) = False Then
				ListItemX.SubItems.Add(RSRinfr.Fields("Descrizione").Value)
			Else
				ListItemX.SubItems.Add("")
			End If
			
			If IsDBNull(RSRinfr.Fields("Apertura").Value) = False Then
				ListItemX.SubItems.Add(FormatNumber(RSRinfr.Fields("Apertura").Value, 2))
			Else
				' A null amount becomes "0,00", so the totals and the result code can always turn
				' each cell back into a number.
				ListItemX.SubItems.Add("0,00")
			End If
			
			If IsDBNull(RSRinfr.Fields("ImportoD").Value) = False Then
				ListItemX.SubItems.Add(FormatNumber(RSRinfr.Fields("ImportoD").Value, 2))
			Else
				ListItemX.SubItems.Add("0,00")
			End If
			
			If IsDBNull(RSRinfr.Fields("ImportoA").Value) = False Then
				ListItemX.SubItems.Add(FormatNumber(RSRinfr.Fields("ImportoA").Value, 2))
			Else
				ListItemX.SubItems.Add("0,00")
			End If
			
			If IsDBNull(RSRinfr.Fields("ImportoS").Value) = False Then
				ListItemX.SubItems.Add(FormatNumber(RSRinfr.Fields("ImportoS").Value, 2))
			Else
				ListItemX.SubItems.Add("0,00")
			End If
			
			lstvDatabase.Items.Add(ListItemX)
			
			RSRinfr.MoveNext()
			
		Loop 
		
		RSRinfr.Close()
		
		Cursor.Current = System.Windows.Forms.Cursors.Default
		
		Exit Sub
		
ErrGesCon: 
		
		Cursor.Current = System.Windows.Forms.Cursors.Default
		GestioneErrore(Err.Number, Err.Description, Me.Text, False)
		' After an error is reported, execution carries on with the next statement instead of
		' leaving the list half-built.
		Resume Next
		
	End Sub
	
	''' <summary>
	''' Filters typed characters for an amount field. Only backspace, the comma and the digits 0 to
	''' 9 are accepted.
	''' </summary>
	Private Sub txtBilancio0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
		
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		On Error GoTo ErrGesCon
		
		Select Case KeyAscii
			Case System.Windows.Forms.Keys.Back
				'Se viene digitato BackSpace lasciamo che l'evento proceda
			Case 44 'Virgola
				'Da permettere per le cifre successive alla virgola
			Case 48 To 57 '0..9
				'Numero
			Case Else
				
				' Any other key, such as "a" (97), becomes 0. ExitPoint then turns it into a null
				' character and marks the event as handled.
				KeyAscii = 0
		End Select
		
		' Jumps past the error block so the normal path ends at ExitPoint.
		GoTo ExitPoint
		
ErrGesCon: 
		
		GestioneErrore(Err.Number, Err.Description, Me.Text, False)
		Resume Next
		
ExitPoint: 
		e.KeyChar = Chr(KeyAscii)
		
		If KeyAscii = 0 Then
			e.Handled = True
		End If
		
	End Sub
	
	Private Sub txtBilancio0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		CercaBilancio()
	End Sub
	
	''' <summary>
	''' Reloads everything for the selected company and udBilancio index. The company code is the
	''' trimmed text before the first "-" in cmbAzienda, so "A01 - Alfa" gives "A01".
	''' </summary>
	Private Sub CercaBilancio()
		
		Dim RSBilanci As New Recordset
		Dim RSBilancioIndice As New Recordset
		Dim SomBilA(3) As Double
		
		Dim cnt3 As Short
		
		On Error GoTo ErrGesCon
		
		' With no company chosen, the list is cleared and deletion is disabled.
		If Len(cmbAzienda.Text) > 0 Then
			RSBilanci.Open("SELECT * FROM [BilancioJaldarel] WHERE [Azienda] ='" & FmtSQLPar(Trim(Microsoft.VisualBasic.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))) & "' AND [NIndiceBil]=" & udBilancio.Value & " ORDER BY [Conto]", Base, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
			
			lblSbilancio0.Text = "0,00"
			lblSbilancio1.Text = "0,00"
			lblSbilancio2.Text = "0,00"
			lblSbilancio3.Text = "0,00"
			
			lstvDatabase.Items.Clear()
			
			' An existing balance is locked: the option buttons and creation are turned off, while
			' deletion and file export are turned on. When no rows exist, the opposite holds, so a
			' new balance can be created.
			If RSBilanci.EOF = False Then
				RinfrescaLista("SELECT * FROM [BilancioJaldarel] WHERE [Azienda] ='" & FmtSQLPar(Trim(Microsoft.VisualBasic.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))) & "' AND [NIndiceBil]=" & udBilancio.Value & " ORDER BY [Conto]")
				
				RSBilancioIndice = New Recordset
				RSBilancioIndice.Open("SELECT * FROM [BilancioJaldarelIndice] WHERE [Azienda] ='" & FmtSQLPar(Trim(Microsoft.VisualBasic.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))) & "' AND [NIndiceBil]=" & udBilancio.Value & "", Base, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
				If RSBilancioIndice.EOF = False Then
					' Takes the third field of the index record, if one exists, into txtBilancio1.
					txtBilancio1.Text = RSBilancioIndice.Fields(2).Value
				End If
				RSBilancioIndice.Close()
				RSBilancioIndice = Nothing
				
				optScelta0.Enabled = False
				optScelta1.Enabled = False
				
				cmdEliminaBilancio.Enabled = True
				cmdCreaFile.Enabled = True
				cmdCreaBilancio.Enabled = False
			Else
				optScelta0.Enabled = True
				optScelta1.Enabled = True
				txtBilancio1.Text = vbNullString
				
				cmdEliminaBilancio.Enabled = False
				cmdCreaFile.Enabled = False
				cmdCreaBilancio.Enabled = True
			End If
			
			If RSBilanci.EOF = False Then
				
				RSBilanci.MoveFirst()
				
				'Inizializzo la somma di apertura
				For cnt3 = 0 To 3
					SomBilA(cnt3) = 0
				Next 
				
				Do While RSBilanci.EOF = False
					
					'Leggo gli importi (campi da 4 a 7)
					For cnt3 = 0 To 3
						' Fields 4 to 7 must keep the order opening, debit, credit, balance,
						' matching the four total labels. An empty amount counts as zero, as in the list.
						If IsDBNull(RSBilanci(cnt3 + 4).Value) = False Then
							SomBilA(cnt3) = RSBilanci(cnt3 + 4).Value
						Else
							SomBilA(cnt3) = 0
						End If
					Next 
					
					' Each label is its own running total. Its text is converted back to a number,
					' added to the row amount and formatted again to two decimals.
					lblSbilancio0.Text = FormatNumber(SomBilA(0) + lblSbilancio0.Text, 2)
					lblSbilancio1.Text = FormatNumber(SomBilA(1) + lblSbilancio1.Text, 2)
					lblSbilancio2.Text = FormatNumber(SomBilA(2) + lblSbilancio2.Text, 2)
					lblSbilancio3.Text = FormatNumber(SomBilA(3) + lblSbilancio3.Text, 2)
					
					RSBilanci.MoveNext()
				Loop 
			End If
			
			RSBilanci.Close()
			RSBilanci = Nothing
		Else
			lstvDatabase.Items.Clear()
			cmdEliminaBilancio.Enabled = False
		End If
		
		Exit Sub
		
ErrGesCon: 
		
		GestioneErrore(Err.Number, Err.Description, Me.Text, False)
		Resume Next
		
	End Sub
	
	Private Sub udBilancio_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles udBilancio.KeyPress
		' Every typed character is replaced with a null character, so the index changes only
		' through the control's own value changes.
		e.KeyChar = Chr(0)
	End Sub
	
	Private Sub udBilancio_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles udBilancio.ValueChanged
		' Each value change reloads the list and totals through CercaBilancio.
		CercaBilancio()
	End Sub
	
	Private Sub cmdCostanti_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		' Opens frmCostanti modeless, with this form as its owner.
		frmCostanti.Show(Me)
		
	End Sub
	
	''' <summary>
	''' Edits the amounts of the selected row through a dialog and saves them to both the list and
	''' BilancioJaldarel.
	''' </summary>
	Private Sub lstvDatabase_MouseDoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lstvDatabase.MouseDoubleClick
		
		Dim cnt3 As Short
		Dim Posizione As Short
		
		Dim CodAzienda As String
		Dim RSVariaImporto As Recordset
		
		Posizione = 0
		
		' Copies the first selected row into the shared RiclBVI variables, which carry the values
		' to the dialog and back, and remembers its index in Posizione.
		For cnt3 = 0 To lstvDatabase.Items.Count - 1
			If lstvDatabase.Items.Item(cnt3).Selected Then
				RiclBVIConto = lstvDatabase.Items.Item(cnt3).Text
				RiclBVIDescrizione = lstvDatabase.Items.Item(cnt3).SubItems(1).Text
				RiclBVIApertura = lstvDatabase.Items.Item(cnt3).SubItems(2).Text
				RiclBVIDare = lstvDatabase.Items.Item(cnt3).SubItems(3).Text
				RiclBVIAvere = lstvDatabase.Items.Item(cnt3).SubItems(4).Text
				RiclBVISaldo = lstvDatabase.Items.Item(cnt3).SubItems(5).Text
				Posizione = cnt3
				
				Exit For
			End If
		Next 
		
		' Only on OK are the amounts read back from the shared variables, written into the row as
		' two-decimal text and saved.
		If frmRiclBilancioVariaImporto.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			
			lstvDatabase.Items.Item(Posizione).SubItems(2).Text = FormatNumber(RiclBVIApertura, 2)
			lstvDatabase.Items.Item(Posizione).SubItems(3).Text = FormatNumber(RiclBVIDare, 2)
			lstvDatabase.Items.Item(Posizione).SubItems(4).Text = FormatNumber(RiclBVIAvere, 2)
			lstvDatabase.Items.Item(Posizione).SubItems(5).Text = FormatNumber(RiclBVISaldo, 2)
			
			'Aggiorniamo il database
			RSVariaImporto = New Recordset
			CodAzienda = Trim(Microsoft.VisualBasic.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))
			
			' Finds the stored record by company, balance index and account. If none matches,
			' nothing is saved, but the list still shows the edit.
			RSVariaImporto.Open("SELECT * FROM BilancioJaldarel WHERE Azienda='" & FmtSQLPar(CodAzienda) & "' AND NIndiceBil=" & udBilancio.Value & " AND Conto='" & Replace(RiclBVIConto, "'", "''") & "'", Base, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
			If RSVariaImporto.EOF = False Then
				RSVariaImporto("Apertura").Value = CDbl(RiclBVIApertura)
				RSVariaImporto("ImportoD").Value = CDbl(RiclBVIDare)
				RSVariaImporto("ImportoA").Value = CDbl(RiclBVIAvere)
				RSVariaImporto("ImportoS").Value = CDbl(RiclBVISaldo)
				RSVariaImporto.Update()
			End If
			RSVariaImporto.Close()
			RSVariaImporto = Nothing
			
			lblSbilancio0.Text = "0,00"
			lblSbilancio1.Text = "0,00"
			lblSbilancio2.Text = "0,00"
			lblSbilancio3.Text = "0,00"
			
			' The totals are rebuilt from every list row, not from the database, so they match
			' what is on screen.
			For cnt3 = 0 To lstvDatabase.Items.Count - 1
				
				lblSbilancio0.Text = FormatNumber((CDbl(lstvDatabase.Items.Item(cnt3).SubItems(2).Text) + CDbl(lblSbilancio0.Text)), 2)
				lblSbilancio1.Text = FormatNumber((CDbl(lstvDatabase.Items.Item(cnt3).SubItems(3).Text) + CDbl(lblSbilancio1.Text)), 2)
				lblSbilancio2.Text = FormatNumber((CDbl(lstvDatabase.Items.Item(cnt3).SubItems(4).Text) + CDbl(lblSbilancio2.Text)), 2)
				lblSbilancio3.Text = FormatNumber((CDbl(lstvDatabase.Items.Item(cnt3).SubItems(5).Text) + CDbl(lblSbilancio3.Text)), 2)
				
			Next 
		End If
		
	End Sub
	
	Private Sub lstvDatabase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvDatabase.SelectedIndexChanged
		
	End Sub
End Class
