''' <summary>
''' Opens the address shown in LinkLabel1 and saves a value under the key 'AGGIORNAMENTO' in table
''' COSTANTIUFF, in the row's second field. Both buttons open the table through the shared Base
''' connection, write "MAI" when chkAnag is checked and otherwise a date string, then update and
''' close the form.
''' </summary>
Public Class frmAgg

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim redirect As New Process
        Try
            redirect.StartInfo.FileName = LinkLabel1.Text
            redirect.StartInfo.Arguments = ""
            redirect.StartInfo.UseShellExecute = True
            redirect.Start()
        Catch ex As Exception
            ' If starting the link text directly throws, the shell's "Open With" dialog is shown
            ' for the same text; an error from this second Start is not caught.
            redirect.StartInfo.FileName = "rundll32.exe"
            redirect.StartInfo.Arguments = "shell32.dll,OpenAs_RunDLL " & LinkLabel1.Text
            redirect.Start()
        End Try
    End Sub

    Private Sub cmdRicorda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRicorda.Click
        Dim rsCostanti As New ADODB.Recordset
        rsCostanti.Open("COSTANTIUFF WHERE CODICE='AGGIORNAMENTO'", Base, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ' EOF means no AGGIORNAMENTO row exists yet, so AddNew creates one; otherwise the first
        ' matching row is overwritten.
        If rsCostanti.EOF Then
            rsCostanti.AddNew()
        End If
        rsCostanti.Fields(0).Value = "AGGIORNAMENTO"
        If chkAnag.Checked = True Then
            rsCostanti.Fields(1).Value = "MAI"
        Else
            ' Tomorrow's date: DateAdd adds one day to Now and FormatDateTime drops the time.
            rsCostanti.Fields(1).Value = CStr(CDate(FormatDateTime(DateAdd("d", 1, Now), DateFormat.ShortDate)))
        End If
        rsCostanti.Update()
        rsCostanti.Close()
        rsCostanti = Nothing
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim rsCostanti As New ADODB.Recordset
        rsCostanti.Open("COSTANTIUFF WHERE CODICE='AGGIORNAMENTO'", Base, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rsCostanti.EOF Then
            rsCostanti.AddNew()
        End If
        rsCostanti.Fields(0).Value = "AGGIORNAMENTO"
        If chkAnag.Checked = True Then
            rsCostanti.Fields(1).Value = "MAI"
        ElseIf cmdRicorda.Visible = True Then
            rsCostanti.Fields(1).Value = CStr(CDate(FormatDateTime(Now, DateFormat.ShortDate)))
        End If
        rsCostanti.Update()
        rsCostanti.Close()
        rsCostanti = Nothing
        Me.Close()
        Me.Dispose()

    End Sub
End Class
