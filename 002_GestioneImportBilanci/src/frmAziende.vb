' Maintains the Aziende table through a form: a list view shows every row, clicking a row copies
' it into four text boxes and three combo boxes, and command buttons save, clear or delete the
' record keyed by the first text box. At load the combos are filled from three lookup tables with
' entries of the form "code - description". Only the code before the first hyphen is stored or
' matched. The Enabled state of cmdComando2 acts as the pending-edits flag: edits turn it on and
' lock the list through AbilitaControlli(1), while load, row selection, save, cancel and delete
' return to AbilitaControlli(2). Before a row change, a cancel or a close, pending edits prompt
' for a save through cmdComando_Click(2).
Option Strict Off
Option Explicit On
Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Public Class frmAziende
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the sort column and direction for the list view. It is created and attached in New,
    ''' then read and changed in lstvDatabase_ColumnClick.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter
	
	Private Sub frmAziende_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        CaricaLoad()
    End Sub
	
	''' <summary>
	''' Fills the three combo boxes, then the list, and ends in browse mode. Each call appends to
	''' the combos without clearing them first.
	''' </summary>
	Private Sub CaricaLoad()
        Dim i As Short
		Dim rs As New ADODB.Recordset
  On Error GoTo ErrorHandler
  txtDato(0).Text = ""
  txtDato(1).Text = ""
  txtDato(0).Focus()

  rs = New ADODB.Recordset
  ' Each lookup row becomes "field0 - field1". For example, code 07 with description X gives "07 -
  ' X", and the rest of the form splits on the first hyphen to get 07 back.
  rs.Open("[StudiJaldarel] ORDER BY [Codice]", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
  Do While Not rs.EOF
      cmbDato(0).Items.Add(rs.Fields(0).Value & " - " & rs.Fields(1).Value)
      rs.MoveNext()
  Loop
  rs.Close()
  rs = Nothing

  rs = New ADODB.Recordset
  rs.Open("[PDCJaldarel] ORDER BY [Codice]", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
  Do While Not rs.EOF
      cmbDato(1).Items.Add(rs.Fields(0).Value & " - " & rs.Fields(1).Value)
      rs.MoveNext()
  Loop
  rs.Close()
  rs = Nothing

  rs = New ADODB.Recordset
  rs.Open("[PDCEsterno] ORDER BY [Codice]", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
  Do While Not rs.EOF
      cmbDato(2).Items.Add(rs.Fields(0).Value & " - " & rs.Fields(1).Value)
      rs.MoveNext()
  Loop
  rs.Close()
  rs = Nothing

  rs = New ADODB.Recordset

  ' Clearing the selections can raise TextChanged, which switches to edit mode. The
  ' AbilitaControlli(2) call below puts the form back in browse mode.
  For i = 0 To 2
      cmbDato(i).SelectedIndex = -1
  Next i

  RinfrescaLista()
  AbilitaControlli(2)

  Exit Sub
ErrorHandler:
  GestioneErrore(Err.Number, Err.Description, "carcaload", False)
  ' Leaving here stops the load at the first error, so a failed open cannot loop on its recordset.
  Exit Sub
	End Sub

	''' <summary>
	''' Loads the focused row into the editors. If edits are pending it first asks whether to save,
	''' because the fields are overwritten next.
	''' </summary>
	Private Sub lstvDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstvDatabase.Click

  Dim W As Short
  On Error GoTo ErrorHandler

  If cmdComando2.Enabled = True Then
      If MsgBox("Salvo le modifiche?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton3) = MsgBoxResult.Yes Then
          cmdComando_Click(2)
      End If
  End If

  ' Selects the combo entry whose code, the trimmed text before the first hyphen, equals the row's
  ' first column. With "07 - X", InStr gives 4, Left takes "07 " and Trim gives "07". If nothing
  ' matches, the previous selection stays.
  For W = 0 To cmbDato(0).Items.Count - 1
      If lstvDatabase.FocusedItem.Text = Trim(Strings.Left(VB6.GetItemString(cmbDato(0), W), InStr(1, VB6.GetItemString(cmbDato(0), W), "-") - 1)) Then
          cmbDato(0).SelectedIndex = W
      End If
  Next W
  ' SubItems 1 to 6 hold table fields 1 to 6, in the order RinfrescaLista adds them and Save
  ' writes them back.
  txtDato(0).Text = lstvDatabase.FocusedItem.SubItems(1).Text
  txtDato(1).Text = lstvDatabase.FocusedItem.SubItems(2).Text
  txtDato(2).Text = lstvDatabase.FocusedItem.SubItems(3).Text
  txtDato(3).Text = lstvDatabase.FocusedItem.SubItems(4).Text

  For W = 0 To cmbDato(1).Items.Count - 1
      If lstvDatabase.FocusedItem.SubItems(5).Text = Trim(Strings.Left(VB6.GetItemString(cmbDato(1), W), InStr(1, VB6.GetItemString(cmbDato(1), W), "-") - 1)) Then
          cmbDato(1).SelectedIndex = W
      End If
  Next W

  For W = 0 To cmbDato(2).Items.Count - 1
      If lstvDatabase.FocusedItem.SubItems(6).Text = Trim(Strings.Left(VB6.GetItemString(cmbDato(2), W), InStr(1, VB6.GetItemString(cmbDato(2), W), "-") - 1)) Then
          cmbDato(2).SelectedIndex = W
      End If
  Next W

  ' The combo assignments above fire TextChanged, which enables Save and locks the list. This call
  ' resets to browse mode so an unchanged row is not treated as edited.
  AbilitaControlli(2)

  Exit Sub
ErrorHandler:
  GestioneErrore(Err.Number, Err.Description, "lstvDatabase_Click", False)
  ' Resume Next carries on with the next statement after the error is reported, so the rest of the
  ' row still loads.
  Resume Next
	End Sub

	''' <summary>
	''' Any change of combo text, whether typed or set by code, counts as an edit.
	''' </summary>
	Private Sub cmbDato_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDato.TextChanged
        Dim Index As Short = cmbDato.GetIndex(eventSender)
        AbilitaControlli(1)
    End Sub

	''' <summary>
	''' Leaving a combo counts as an edit even when its text did not change.
	''' </summary>
	Private Sub cmbDato_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDato.Leave
        Dim Index As Short = cmbDato.GetIndex(eventSender)
        AbilitaControlli(1)
    End Sub

	Private Sub frmAziende_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
  ' Closing with pending edits offers one last save. The form closes whatever the answer.
  If cmdComando2.Enabled = True AndAlso MsgBox("Salvo le modifiche?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Controllo:") = MsgBoxResult.Yes Then
      cmdComando_Click(2)
  End If
	End Sub
	
	
	''' <summary>
	''' Dispatches the buttons by index: 2 save, 3 cancel, 4 exit, 5 delete. Any error is reported
	''' and the command stops.
	''' </summary>
	Private Sub cmdComando_Click(ByVal Index As Short)
		
    Dim rs As New ADODB.Recordset
  Dim Risposta As Byte

  On Error GoTo ErrorHandler

	Select Case Index
		Case 2	'SALVA
        ' Nothing is written unless every text box and combo is filled.
        If ControllaDati() Then

            ' The first text box is the key. Doubling single quotes keeps it a single SQL string
            ' literal, so AB'C becomes 'AB''C'. A matching row is updated after confirmation;
            ' otherwise a new row is added.
            rs.Open("[Aziende] WHERE [CodAzienda]='" & Replace(txtDato(0).Text, "'", "''") & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
            If Not rs.EOF Then
                If MsgBox("Confermi modifica?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Controllo") = MsgBoxResult.No Then
                    rs.Close()
                    Exit Sub
                End If
            Else
                rs.AddNew()
            End If

            ' Fields 0, 5 and 6 take only the code part of their combo text. This is the same
            ' split lstvDatabase_Click uses to match rows.
            rs.Fields(0).Value = Trim(Strings.Left(cmbDato(0).Text, InStr(1, cmbDato(0).Text, "-") - 1))
            rs.Fields(1).Value = txtDato(0).Text
            rs.Fields(2).Value = txtDato(1).Text
            rs.Fields(3).Value = txtDato(2).Text
            rs.Fields(4).Value = txtDato(3).Text
            rs.Fields(5).Value = Trim(Strings.Left(cmbDato(1).Text, InStr(1, cmbDato(1).Text, "-") - 1))
            rs.Fields(6).Value = Trim(Strings.Left(cmbDato(2).Text, InStr(1, cmbDato(2).Text, "-") - 1))
            rs.Update()
            rs.Close()

            ' After a save the editors are cleared and the list is reloaded, so it shows the
            ' stored row.
            txtDato(0).Text = ""
            txtDato(1).Text = ""
            txtDato(2).Text = ""
            txtDato(3).Text = ""

            cmbDato(0).SelectedIndex = -1
            cmbDato(1).SelectedIndex = -1
            cmbDato(2).SelectedIndex = -1

            txtDato(0).Focus()

            RinfrescaLista()
            AbilitaControlli(2)

        End If

		Case 3	'ANNULLA
            ' Cancel offers to save pending edits, then clears the editors whatever the answer.
            If cmdComando2.Enabled = True Then
                Risposta = MsgBox("Salvo le modifiche?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton3, "Controllo:")
                If Risposta = MsgBoxResult.Yes Then cmdComando_Click(2)
            End If
            txtDato(0).Text = ""
            txtDato(1).Text = ""
            txtDato(2).Text = ""
            txtDato(3).Text = ""
            cmbDato(0).SelectedIndex = -1
            cmbDato(1).SelectedIndex = -1
            cmbDato(2).SelectedIndex = -1
            txtDato(0).Focus()

            RinfrescaLista()
            AbilitaControlli(2)
		Case 4	'USCITA
            ' Close raises FormClosed, which offers to save pending edits before the form is
            ' disposed.
            Me.Close()
            Me.Dispose()
		Case 5	'ELIMINA IN BASEDATI
            ' Delete needs a key in the first text box and a confirmation. If no row matches the
            ' key, the form is left as it was.
            If Len(txtDato(0).Text) > 0 Then
                If MsgBox("Confermi eliminazione?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Yes Then
                    rs.Open("[Aziende] WHERE [CodAzienda]='" & Replace(txtDato(0).Text, "'", "''") & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
                    If Not rs.EOF Then
                        rs.Delete(ADODB.AffectEnum.adAffectCurrent)
                        txtDato(0).Text = ""
                        txtDato(1).Text = ""
                        txtDato(2).Text = ""
                        txtDato(3).Text = ""
                        cmbDato(0).SelectedIndex = -1
                        cmbDato(1).SelectedIndex = -1
                        cmbDato(2).SelectedIndex = -1
                        txtDato(0).Focus()

                        RinfrescaLista()
                        AbilitaControlli(2)
                    End If
                    rs.Close()
                End If
            End If
	End Select

  Exit Sub
ErrorHandler:
  GestioneErrore(Err.Number, Err.Description, "cmdcomando_click", False)
  Exit Sub
	End Sub
	
	''' <summary>
	''' Selecting the whole text on entry lets typing replace the value.
	''' </summary>
	Private Sub txtDato_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDato.Enter
		Dim Index As Short = txtDato.GetIndex(eventSender)
		With txtDato(Index)
			.SelectionStart = 0
			.SelectionLength = Len(txtDato(Index).Text)
		End With
	End Sub
	
	''' <summary>
	''' The first text box, the key, is uppercased as it is typed. Every character key press in any
	''' text box counts as an edit.
	''' </summary>
	Private Sub txtDato_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDato.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Dim Index As Short = txtDato.GetIndex(eventSender)
		If Index = 0 Then KeyAscii = Asc(UCase(Chr(KeyAscii)))
		Call AbilitaControlli(1)
		eventArgs.KeyChar = Chr(KeyAscii)
		' A zero KeyAscii marks the key as handled, so nothing is inserted.
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' Checks the four text boxes and then the three combos, in that order. The first empty one
	''' shows a message, gets the focus and makes the function return False. True means all seven
	''' are filled.
	''' </summary>
	Private Function ControllaDati() As Boolean

  On Error GoTo ErrorHandler
  ControllaDati = True
  If ControllaDati = True Then
      If Len(txtDato(0).Text) <= 0 Then
          MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
          ControllaDati = False
          txtDato0.Focus()
          Exit Function
      End If
      If Len(txtDato(1).Text) <= 0 Then
          MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
          ControllaDati = False
          txtDato1.Focus()
          Exit Function
      End If
      If Len(txtDato(2).Text) <= 0 Then
          MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
          ControllaDati = False
          txtDato2.Focus()
          Exit Function
      End If
      If Len(txtDato(3).Text) <= 0 Then
          MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
          ControllaDati = False
          txtDato3.Focus()
          Exit Function
      End If
      If Len(cmbDato(0).Text) <= 0 Then
          MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
          ControllaDati = False
          cmbDato0.Focus()
          Exit Function
      End If
      If Len(cmbDato(1).Text) <= 0 Then
          MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
          ControllaDati = False
          cmbDato1.Focus()
          Exit Function
      End If
      If Len(cmbDato(2).Text) <= 0 Then
          MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
          ControllaDati = False
          cmbDato2.Focus()
          Exit Function
      End If
  End If

  Exit Function
ErrorHandler:
  GestioneErrore(Err.Number, Err.Description, "controllodati", False)
  ' Resume Next carries on with the next check after the error is reported.
  Resume Next
	End Function
	
	
	''' <summary>
	''' Case 1 is edit mode: Save and Cancel are on, while Delete and the list are off, so the row
	''' cannot change under pending edits. Case 2 is browse mode: Save is off, while Delete and the
	''' list are on. Cancel is on in both, and other values change nothing.
	''' </summary>
	Private Sub AbilitaControlli(ByRef Caso As Short)
		Select Case Caso
			Case 1	'Abilita Comandi e Disabilita Spostamento 
                cmdComando2.Enabled = True
                cmdComando3.Enabled = True
                cmdComando5.Enabled = False
                lstvDatabase.Enabled = False
			Case 2	'Disabilita Comandi e Abilita Spostamento
                cmdComando2.Enabled = False
                cmdComando3.Enabled = True
                cmdComando5.Enabled = True
                lstvDatabase.Enabled = True
		End Select
	End Sub
	
	
	''' <summary>
	''' Rebuilds the list from all Aziende rows ordered by CodAzienda. Field 0 becomes the item text
	''' and fields 1 to 6 become the sub-items. Null values are shown as empty text, so each item
	''' keeps six sub-items and SubItems(6) exists in lstvDatabase_Click.
	''' </summary>
	Private Sub RinfrescaLista()
		
        Dim Articolo As System.Windows.Forms.ListViewItem
        Dim rstListView As New ADODB.Recordset
  On Error GoTo ErrorHandler

  Me.Cursor = Cursors.WaitCursor
  lstvDatabase.Items.Clear()

    rstListView.Open("SELECT * FROM [Aziende] ORDER BY [CodAzienda]", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

  lstvDatabase.View = System.Windows.Forms.View.Details
  Do While Not rstListView.EOF
      Articolo = New System.Windows.Forms.ListViewItem()
      Articolo.Text = rstListView.Fields(0).Value
      If Not IsDBNull(rstListView.Fields(1).Value) Then
          Articolo.SubItems.Add(rstListView.Fields(1).Value)
      Else
          Articolo.SubItems.Add("")
      End If
      If Not IsDBNull(rstListView.Fields(2).Value) Then
          Articolo.SubItems.Add(rstListView.Fields(2).Value)
      Else
          Articolo.SubItems.Add("")
      End If
      If Not IsDBNull(rstListView.Fields(3).Value) Then
          Articolo.SubItems.Add(rstListView.Fields(3).Value)
      Else
          Articolo.SubItems.Add("")
      End If
      If Not IsDBNull(rstListView.Fields(4).Value) Then
          Articolo.SubItems.Add(rstListView.Fields(4).Value)
      Else
          Articolo.SubItems.Add("")
      End If

      If Not IsDBNull(rstListView.Fields(5).Value) Then
          Articolo.SubItems.Add(rstListView.Fields(5).Value)
      Else
          Articolo.SubItems.Add("")
      End If
      If Not IsDBNull(rstListView.Fields(6).Value) Then
          Articolo.SubItems.Add(rstListView.Fields(6).Value)
      Else
          Articolo.SubItems.Add("")
      End If

      Me.lstvDatabase.Items.Add(Articolo)

      rstListView.MoveNext()
  Loop
  rstListView.Close()
  rstListView = Nothing
  Me.Cursor = Cursors.Default

  Exit Sub
ErrorHandler:
  ' The cursor is restored before the error is reported, so a failure does not leave the wait
  ' cursor showing.
  Me.Cursor = Cursors.Default
  GestioneErrore(Err.Number, Err.Description, "rinfrescalista", False)
  Exit Sub
	End Sub
	
	
    ''' <summary>
    ''' The sort state lives in lvwColumnSorter, so the chosen column and direction last until the
    ''' next header click.
    ''' </summary>
    Private Sub lstvDatabase_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvDatabase.ColumnClick

        ' Determine whether the column is the same as the last column clicked.
        If e.Column = lvwColumnSorter.SortColumn Then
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

    ''' <summary>
    ''' The sorter is attached after InitializeComponent because lstvDatabase is created there.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Questa chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Creare un'istanza di una colonna della vista elenco ed eseguire la relativa impostazione.
        lvwColumnSorter = New ListViewColumnSorter()

        'Impostare il valore ListViewItemSorter di una vista elenco con la colonna locale creata.
        Me.lstvDatabase.ListViewItemSorter = lvwColumnSorter

    End Sub

    ''' <summary>
    ''' Each button handler passes its fixed index to cmdComando_Click.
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
