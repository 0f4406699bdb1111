''' <summary>
''' About dialog that shows the application version and a stored update-priority level, and opens
''' web and mail links through basModulo.ApriLink. On load, the priority is read from the registry,
''' defaulting to 10, and shown on the slider and the version label. F10 shows or hides the slider.
''' OK saves the slider value only when the slider is visible and the typed key matches, then always
''' closes the form.
''' </summary>
Public Class frmAbout

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If sldPriorita.Visible = True Then
            ' Cancelling the InputBox returns an empty string, so it fails the match and shows the
            ' failure message.
            If InputBox("Chiave attivazione priorità", "Priorità aggiornamenti") = "LIVEUPDATE" Then
                SaveSetting("ZallaFenLiveUpdate", "ImportBilanci", "Priorità", sldPriorita.Value)
                MsgBox("Priorità aggiornamenti variata.", MsgBoxStyle.Information, "Priorità aggiornamenti")
            Else
                MsgBox("Variazione priorità aggiornamenti non riuscita.", MsgBoxStyle.Exclamation, "Priorità aggiornamenti")
            End If
        End If

        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub frmAbout_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F10 Then
            ' Each F10 release flips visibility, and that also decides whether OK will try to
            ' save.
            If sldPriorita.Visible = False Then
                sldPriorita.Visible = True
            Else
                sldPriorita.Visible = False
            End If
        End If
    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strPriorita As String = GetSetting("ZallaFenLiveUpdate", "ImportBilanci", "Priorità")
        ' A missing setting comes back as an empty string, so 10 is used. Stored text that is not
        ' numeric, or is outside the slider's range, raises an exception on the next line.
        If strPriorita = "" Then
            strPriorita = "10"
        End If
        sldPriorita.Value = CInt(strPriorita)

        lblVerN.Text = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " - Livello: " & strPriorita
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        basModulo.ApriLink("http://www.studioalfa.example")
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        basModulo.ApriLink("mailto:info@studioalfa.example")
    End Sub

    Private Sub PushButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PushButton1.Click
        basModulo.ApriLink("http://www.studioalfa.example")
    End Sub

    Private Sub PushButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PushButton3.Click
        ' Uses the same helper as the other links, pointing at the registration page.
        basModulo.ApriLink("http://www.studioalfa.example/registrati.aspx")
    End Sub
End Class
