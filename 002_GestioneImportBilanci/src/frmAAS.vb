''' <summary>
''' Dialog that sets the section of every account in a studio's chart whose code starts with a digit
''' inside a typed range. PreparaForm stores the studio and chart codes first. OK then checks the
''' three inputs with ControllaDati, reads the matching ContiJaldarel rows and runs one UPDATE per
''' account in range, counting updates on lblDato1 before closing.
''' </summary>
Public Class frmAAS
    ''' <summary>
    ''' Filter both the read and every update, so PreparaForm must run before OK is pressed.
    ''' </summary>
    Private StudioN, PDCN As String

    Private Sub AnnullaButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnnullaButton.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Public Sub PreparaForm(ByVal Studio As String, ByVal PDC As String)
        On Error GoTo gesterr

        StudioN = Studio
        PDCN = PDC

        Exit Sub

' The error is reported, then execution continues at the statement after the failing one.
gesterr:
        Call GestioneErrore(Err.Number, Err.Description, "PreparaForm", False)
        Resume Next
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Dim rsConti As New ADODB.Recordset
        Dim Parametri(4) As String

        On Error GoTo gesterr

        If ControllaDati() = True Then

            Parametri(0) = StudioN
            Parametri(1) = PDCN
            Parametri(2) = txtDato0.Text
            Parametri(3) = txtDato1.Text
            Parametri(4) = cmbSezione.Text

            Cursor.Current = Cursors.WaitCursor

            ' The recordset is only read; changes go through separate Base.Execute statements.
            ' Quotes are doubled so values stay inside their SQL literals.
            Call rsConti.Open("SELECT * FROM ContiJaldarel WHERE [CodStudio]='" & Replace(Parametri(0), "'", "''") & "' AND [CodPDC]='" & Replace(Parametri(1), "'", "''") & "'", Base, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            While Not rsConti.EOF
                ' Fields(2) is the column written back as [Conti] below, so the third column of
                ' ContiJaldarel must stay the account code. Its first character is compared as a
                ' number; a code that does not start with a digit is in no range and is skipped.
                If IsNumeric(Strings.Left(rsConti.Fields(2).Value, 1)) AndAlso CInt(Strings.Left(rsConti.Fields(2).Value, 1)) >= CInt(Parametri(2)) Then
                    ' With bounds 3 and 5, account 410 (first digit 4) is updated and 610 is
                    ' skipped. Non-numeric bounds make CInt fail, which jumps to gesterr; rows
                    ' already updated stay changed.
                    If CInt(Strings.Left(rsConti.Fields(2).Value, 1)) <= CInt(Parametri(3)) Then
                        ' The match is on Conti alone within studio and chart, so every row
                        ' sharing that code takes the section.
                        Call Base.Execute("UPDATE [ContiJaldarel] SET [Sezione]='" & Replace(Parametri(4), "'", "''") & "' WHERE [CodStudio]='" & Replace(Parametri(0), "'", "''") & "' AND [CodPDC]='" & Replace(Parametri(1), "'", "''") & "' AND [Conti]='" & Replace(CStr(rsConti.Fields(2).Value), "'", "''") & "'")
                        ' Counts updated rows and relies on the label text being numeric. Refresh
                        ' repaints it while the loop runs.
                        lblDato1.Text = lblDato1.Text + 1
                        lblDato1.Refresh()
                    End If
                End If

                rsConti.MoveNext()
            End While

            rsConti.Close()

            Parametri(0) = ""
            Parametri(1) = ""
            Parametri(2) = ""
            Parametri(3) = ""
            Parametri(4) = ""

            Cursor.Current = Cursors.Default
            Me.Close()
            Me.Dispose()

        End If

        Exit Sub

gesterr:
        ' The cursor is restored before reporting, and the form stays open.
        Cursor.Current = Cursors.Default
        Call GestioneErrore(Err.Number, Err.Description, "OKButton_Click", False)
        Exit Sub
    End Sub

    Private Function ControllaDati() As Boolean
        ' Only emptiness is checked, not whether the bounds are numbers. The first empty field
        ' gets focus and the result is False.
        ControllaDati = True

        On Error GoTo gesterr

        If ControllaDati = True Then
            If Len(txtDato0.Text) <= 0 Then
                Call MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
                ControllaDati = False
                txtDato0.Focus()
                Exit Function
            End If

            If Len(txtDato1.Text) <= 0 Then
                Call MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
                ControllaDati = False
                txtDato1.Focus()
                Exit Function
            End If

            If Len(cmbSezione.Text) <= 0 Then
                Call MsgBox("Campo Obbligatorio.", MsgBoxStyle.Exclamation, "Controllo Dati")
                ControllaDati = False
                cmbSezione.Focus()
                Exit Function
            End If
        End If

        Exit Function

gesterr:
        Call GestioneErrore(Err.Number, Err.Description, "ControllaDati", False)
        Resume Next
    End Function
End Class
