''' <summary>
''' A settings dialog that loads the constants stored in the Costanti table into text boxes, two
''' option buttons and a date picker, then writes the edited values back to the same row. On load,
''' the three account codes lose their dots. On OK, ControllaDati must pass before the codes are
''' re-dotted and saved. The caller learns the outcome through DialogResult: OK after a successful
''' save, Cancel from the Cancel button.
''' </summary>
Public Class frmCreaFileMovimentiBPoint
	Inherits System.Windows.Forms.Form
	
    Private Sub frmCreaFileMovimentiBPoint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim Rec As New ADODB.Recordset
		' Only the first row is read. Fields 0 to 5 are read by position, while cmdOK_Click writes
		' them by name, so the two match only while the table's column order does.
		Rec.Open("SELECT * FROM Costanti", basModulo.Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
		If Not Rec.EOF Then
            ' A stored code such as "1.23.456" becomes "123456", the six-character form that
            ' ControllaDati checks and cmdOK_Click splits again.
            If Not IsDBNull(Rec.Fields(0).Value) Then txtDato0.Text = Replace(CStr(Rec.Fields(0).Value), ".", "")
			If Not IsDBNull(Rec.Fields(1).Value) Then txtDato1.Text = CStr(Rec.Fields(1).Value)
			If Not IsDBNull(Rec.Fields(2).Value) Then txtDato2.Text = CStr(Rec.Fields(2).Value)
            If Not IsDBNull(Rec.Fields(3).Value) Then txtDato3.Text = Replace(CStr(Rec.Fields(3).Value), ".", "")
            If Not IsDBNull(Rec.Fields(4).Value) Then txtDato4.Text = Replace(CStr(Rec.Fields(4).Value), ".", "")
			If Not IsDBNull(Rec.Fields(5).Value) Then txtDato5.Text = CStr(Rec.Fields(5).Value)
            If Not IsDBNull(Rec.Fields("TipoExportSA").Value) Then
                ' Any non-null value other than "S" selects optExport1.
                If Rec.Fields("TipoExportSA").Value = "S" Then
                    optExport0.Checked = True
                    optExport1.Checked = False
                Else
                    optExport0.Checked = False
                    optExport1.Checked = True
                End If
            End If
            If Not IsDBNull(Rec.Fields("DataRegistrazione").Value) Then
                dtpData.Value = CDate(Rec.Fields("DataRegistrazione").Value)
            Else
                ' With no saved date, the picker defaults to 30 December of the previous year; run
                ' in 2024, it shows 30/12/2023.
                dtpData.Value = CDate("30/12/" & CStr(Year(Now) - 1))
            End If
		End If
		Rec.Close()
		Rec = Nothing
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim Rec As New ADODB.Recordset
        On Error GoTo Errore
        ' The recordset is opened before validation, so both branches below must close it.
        Rec.Open("SELECT * FROM [Costanti]", basModulo.Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If ControllaDati() Then
            ' On an empty table a new row is created; otherwise the first row is overwritten.
            If Rec.EOF Then Rec.AddNew()
            ' The six characters are cut as 1+2+3 and joined with dots: "123456" gives "1" & "23"
            ' & "456", stored as "1.23.456".
            Rec.Fields("ContoTransitorio").Value = Mid(txtDato0.Text, 1, 1) & "." & Mid(txtDato0.Text, 2, 2) & "." & Mid(txtDato0.Text, 4, 3)
            Rec.Fields("EsercizioIVA").Value = txtDato1.Text
            Rec.Fields("EsercizioCoge").Value = txtDato2.Text
            Rec.Fields("ContoClienti").Value = Mid(txtDato3.Text, 1, 1) & "." & Mid(txtDato3.Text, 2, 2) & "." & Mid(txtDato3.Text, 4, 3)
            Rec.Fields("ContoFornitori").Value = Mid(txtDato4.Text, 1, 1) & "." & Mid(txtDato4.Text, 2, 2) & "." & Mid(txtDato4.Text, 4, 3)
            Rec.Fields("Anagrafica").Value = txtDato5.Text
            If optExport0.Checked Then
                Rec.Fields("TipoExportSA").Value = "S"
            Else
                Rec.Fields("TipoExportSA").Value = "A"
            End If
            ' The date is written as a short-date string, so its text follows the current regional
            ' date format.
            Rec.Fields("DataRegistrazione").Value = FormatDateTime(dtpData.Value, DateFormat.ShortDate)
            Rec.Update()
            Rec.Close()
            Rec = Nothing

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            Rec.Close()
        End If
        Exit Sub
Errore:
        ' Failures in Open, any field assignment or Update end here; DialogResult is never set to
        ' OK on this path.
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        ' After an error is reported the dialog stays open, so it does not close with OK over
        ' unsaved constants.
        Exit Sub
	End Sub
	
	''' <summary>
	''' The checks run in a fixed order and stop at the first failure, which shows a message, moves
	''' focus to that box and returns False. Lengths are measured after Trim, but IsNumeric receives
	''' the untrimmed text.
	''' </summary>
	Private Function ControllaDati() As Boolean
		Dim Ritorno As Boolean
		Ritorno = True
		' The VAT year takes two characters, e.g. "10" for 2010.
		If Len(Trim(txtDato1.Text)) <> 2 Then
            MsgBox("Esercizio IVA non valido o assente. Formato valido AA (es. 2010 = 10)", MsgBoxStyle.Information, "Controllo")
			txtDato1.Focus()
			Ritorno = False
		ElseIf Not IsNumeric(txtDato1.Text) Then 
            MsgBox("Esercizio IVA non valido. Formato valido AA (es. 2010 = 10)", MsgBoxStyle.Information, "Controllo")
			txtDato1.Focus()
			Ritorno = False
		ElseIf Len(Trim(txtDato2.Text)) <> 4 Then 
            MsgBox("Esercizio Co.Ge. non valido o assente. Formato valido AAAA (es. 2009/2010 = 0910)", MsgBoxStyle.Information, "Controllo")
			txtDato2.Focus()
			Ritorno = False
		ElseIf Not IsNumeric(txtDato2.Text) Then 
            MsgBox("Esercizio Co.Ge non valido. Formato valido AA (es. 2010 = 10)", MsgBoxStyle.Information, "Controllo")
			txtDato2.Focus()
			Ritorno = False
		ElseIf Len(Trim(txtDato0.Text)) <> 6 Then 
            MsgBox("Campo transitorio non valido o assente.", MsgBoxStyle.Information, "Controllo")
			txtDato0.Focus()
			Ritorno = False
		ElseIf Not IsNumeric(txtDato0.Text) Then 
            MsgBox("Campo transitorio non valido.", MsgBoxStyle.Information, "Controllo")
			txtDato0.Focus()
			Ritorno = False
		ElseIf Len(Trim(txtDato3.Text)) <> 6 Then 
            MsgBox("Campo cliente non valido o assente.", MsgBoxStyle.Information, "Controllo")
			txtDato3.Focus()
			Ritorno = False
		ElseIf Not IsNumeric(txtDato3.Text) Then 
            MsgBox("Campo cliente non valido.", MsgBoxStyle.Information, "Controllo")
			txtDato3.Focus()
			Ritorno = False
		ElseIf Len(Trim(txtDato4.Text)) <> 6 Then 
            MsgBox("Campo fornitore non valido o assente.", MsgBoxStyle.Information, "Controllo")
			txtDato4.Focus()
			Ritorno = False
		ElseIf Not IsNumeric(txtDato4.Text) Then 
            MsgBox("Campo fornitore non valido.", MsgBoxStyle.Information, "Controllo")
			txtDato4.Focus()
			Ritorno = False
		ElseIf Trim(txtDato5.Text) = "" Then 
            MsgBox("Campo anagrafico obbligatorio.", MsgBoxStyle.Information, "Controllo")
			txtDato5.Focus()
			Ritorno = False
		End If
		
		ControllaDati = Ritorno
		
	End Function
	
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Cancel closes without touching Costanti.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
