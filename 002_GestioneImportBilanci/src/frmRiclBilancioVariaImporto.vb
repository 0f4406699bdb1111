''' <summary>
''' Lets the user edit four amounts of one account, using the shared RiclBVI variables as both input
''' and output. The caller sets those variables before showing the form. Load copies them into the
''' controls. Only OK writes the edited texts back and returns DialogResult.OK.
''' </summary>
Public Class frmRiclBilancioVariaImporto

    Private Sub frmRiclBilancioVariaImporto_Load(ByVal sender As System.Object, _
                                                 ByVal e As System.EventArgs) _
                                                 Handles MyBase.Load

        ' Account and description go to labels, so only the four amounts can be edited.
        Me.lblConto.Text = RiclBVIConto
        Me.lblDescrizione.Text = RiclBVIDescrizione
        Me.txtApertura.Text = RiclBVIApertura
        Me.txtDare.Text = RiclBVIDare
        Me.txtAvere.Text = RiclBVIAvere
        Me.txtSaldo.Text = RiclBVISaldo

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles cmdOK.Click

        ' Texts are stored exactly as typed, so the caller gets whatever was entered. The balance
        ' is not recomputed from the other three.
        RiclBVIApertura = Me.txtApertura.Text
        RiclBVIDare = Me.txtDare.Text
        RiclBVIAvere = Me.txtAvere.Text
        RiclBVISaldo = Me.txtSaldo.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles cmdCancel.Click

        ' The shared variables are not written, so the caller keeps its original values.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub txtApertura_LostFocus(ByVal sender As Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles txtApertura.LostFocus

        With txtApertura
            ' Blank or whitespace-only text, or anything IsNumeric rejects such as "abc", becomes
            ' "0,00". The other three boxes use the same rule.
            If Trim(.Text) = "" Then .Text = "0,00"
            If Not IsNumeric(.Text) Then .Text = "0,00"
        End With

    End Sub

    Private Sub txtDare_LostFocus(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) _
                                  Handles txtDare.LostFocus

        With txtDare
            If Trim(.Text) = "" Then .Text = "0,00"
            If Not IsNumeric(.Text) Then .Text = "0,00"
        End With

    End Sub

    Private Sub txtAvere_LostFocus(ByVal sender As Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles txtAvere.LostFocus

        With txtAvere
            If Trim(.Text) = "" Then .Text = "0,00"
            If Not IsNumeric(.Text) Then .Text = "0,00"
        End With

    End Sub

    Private Sub txtSaldo_LostFocus(ByVal sender As Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles txtSaldo.LostFocus

        With txtSaldo
            If Trim(.Text) = "" Then .Text = "0,00"
            If Not IsNumeric(.Text) Then .Text = "0,00"
        End With

    End Sub

End Class
