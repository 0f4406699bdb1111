''' <summary>
''' Appends a line with the error number, description, source, whether it came from a Try block, and
''' the current date and time to GestioneIB.txt in CartellaDtb. When the error did not come from a
''' Try block, it also shows an error box on the default desktop.
''' </summary>
Module basErrore

    Public Sub GestioneErrore(ByVal Numero As Integer, ByVal Descrizione As String, ByVal Dadove As String, ByVal DaTry As Boolean)

        Dim s As String
        Dim flusso As System.IO.StreamWriter

        flusso = System.IO.File.AppendText(CartellaDtb & "\GestioneIB.txt")
        s =             "Errore nr." & Numero & ", " & Descrizione & " " & Dadove & _
                        "  try:" & DaTry & " " & Today & " " & TimeOfDay
        flusso.WriteLine(s)
        flusso.Flush()
        flusso.Close()

        If Not DaTry Then

            MessageBox.Show("Errore: " & Descrizione & "", "GestioneErrore: " & Dadove, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error, _
                            MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False)
            On Error GoTo 0

        End If

    End Sub

End Module
