Imports System.Management

Public Class LicenzaImportBilanci
    ''' <summary>
    ''' Set to True when the second digit of the decoded key is "1"; cleared by ControlloLicenza
    ''' before each check.
    ''' </summary>
    Public m15GG As Boolean
    ''' <summary>
    ''' Set to True when the first digit of the decoded key is "1"; stays False whenever any check
    ''' fails.
    ''' </summary>
    Public mLicenza As Boolean
    ''' <summary>
    ''' Holds the last 8 digits of the decoded 14-digit key, or "" after a failed ControlloLicenza.
    ''' </summary>
    Public mDataAttivazione As String
    ''' <summary>
    ''' Licence key as a hexadecimal string; filled from the registry by RecuperaLicenza and decoded
    ''' against the processor identifier.
    ''' </summary>
    Public NLicenza As String
    Public GUID As String

    Public Sub New()
    End Sub
    'Restituisce mLicenza dichiarata come pubblica
    Public Function RestuiscimLicenza() As Boolean
        Dim mTemp As Boolean
        mTemp = mLicenza
        RestuiscimLicenza = mTemp
    End Function

    'Restituisce m15GG dichiarata come pubblica
    Public Function RestuisciM15GG() As Boolean
        Dim mTemp As Boolean
        mTemp = m15GG
        RestuisciM15GG = mTemp
    End Function
    'Restituisce mDataAttivazione dichiarata come pubblica
    Public Function RestituiscimDataAttivazione() As String
        Dim mTemp As String
        Dim mTemp1 As String
        mTemp = mDataAttivazione
        ' Splits the 8 stored digits as 2/2/4, so "12345678" becomes "12/34/5678"; that fails
        ' IsDate and falls back to the current date.
        If Len(mTemp) > 0 Then
            mTemp = Mid(mTemp, 1, 2) & "/" & Mid(mTemp, 3, 2) & "/" & Mid(mTemp, 5, 4)
        Else
            ' Assigning Now to a String stores the date and time text in the current culture's
            ' format.
            mTemp = Now
        End If
        If Not (IsDate(mTemp)) Then
            mTemp = Now
        End If
        mTemp1 = mTemp
        RestituiscimDataAttivazione = mTemp1
    End Function

    Public Sub ControlloLicenza()
        Dim mLic As String
        Dim mI As Integer
        Dim mNum4Op As String

        'azzera perchè no ho il numero licenza
        mLicenza = False
        ' All three results are reset first, so every early exit below leaves the licence off and
        ' the date empty.
        m15GG = False
        mDataAttivazione = ""
        ' A missing key exits silently, while a malformed key shows a message box.
        If NLicenza = "" Then
            Exit Sub
        End If
        ' The key is only valid on the machine whose processor identifier it was built from.
        mLic = CodiceMacchinaRilevato()
        If mLic = "" Then
            Exit Sub
        End If
        mLic = Hex2Dec(mLic)
        ' Only the last 14 decimal digits of the converted identifier are kept; shorter results
        ' are padded on the right, so "12345" becomes "12345000000000".
        mLic = Microsoft.VisualBasic.Right(mLic, 14)
        For mI = 1 To 14 - Len(mLic)
            mLic = mLic & "0"
        Next
        If Not (IsNumeric(mLic)) Then
            MsgBox("Chiave di attivazione licenza non valido. Contattare l'assistenza!", MsgBoxStyle.Critical, "Controllo Licenza")
            Exit Sub
        End If
        'Ora lo decodifico
        If NLicenza <> "" Then
            mNum4Op = Hex2Dec(NLicenza)
            'Effettuo il confronti con la somma con esito o la sottrazione con quuelllo dato come numero
            '12021971 è la costante di confronto
            mLic = CType((mLic + 12021971 - mNum4Op) * -1, String)
            If mLic <= 0 Then
                MsgBox("Chiave di attivazione licenza non valido. Contattare l'assistenza!", MsgBoxStyle.Critical, "Controllo Licenza")
                Exit Sub
            End If
            ' The decoded value must have exactly 14 digits: 6 flag digits followed by 8 date
            ' digits.
            If Len(mLic) <> 14 Then
                MsgBox("Chiave di attivazione licenza non valido. Contattare l'assistenza!", MsgBoxStyle.Critical, "Controllo Licenza")
                Exit Sub
            End If
            ' Each of the first 6 digits must be 0, 1 or 9; any digit from 2 to 8 rejects the key.
            For mI = 2 To 8
                If Mid(mLic, 1, 1) = CStr(mI) Then
                    MsgBox("Chiave di attivazione licenza non valido. Contattare l'assistenza!", MsgBoxStyle.Critical, "Controllo Licenza")
                    Exit Sub
                End If
                If Mid(mLic, 2, 1) = CStr(mI) Then
                    MsgBox("Chiave di attivazione licenza non valido. Contattare l'assistenza!", MsgBoxStyle.Critical, "Controllo Licenza")
                    Exit Sub
                End If
                If Mid(mLic, 3, 1) = CStr(mI) Then
                    MsgBox("Chiave di attivazione licenza non valido. Contattare l'assistenza!", MsgBoxStyle.Critical, "Controllo Licenza")
                    Exit Sub
                End If
                If Mid(mLic, 4, 1) = CStr(mI) Then
                    MsgBox("Chiave di attivazione licenza non valido. Contattare l'assistenza!", MsgBoxStyle.Critical, "Controllo Licenza")
                    Exit Sub
                End If
                If Mid(mLic, 5, 1) = CStr(mI) Then
                    MsgBox("Chiave di attivazione licenza non valido. Contattare l'assistenza!", MsgBoxStyle.Critical, "Controllo Licenza")
                    Exit Sub
                End If
                If Mid(mLic, 6, 1) = CStr(mI) Then
                    MsgBox("Chiave di attivazione licenza non valido. Contattare l'assistenza!", MsgBoxStyle.Critical, "Controllo Licenza")
                    Exit Sub
                End If
            Next

            If Mid(mLic, 1, 1) = "1" Then
                mLicenza = True
            End If
            If Mid(mLic, 2, 1) = "1" Then
                m15GG = True
            End If
            mDataAttivazione = Mid(mLic, 7, 8)
        End If

    End Sub
    ''' <summary>
    ''' Performs the same decoding as ControlloLicenza without message boxes and without resetting
    ''' the fields first, so it can only set them to True. It returns True when no processor
    ''' identifier is found, and False when NLicenza is empty.
    ''' </summary>
    Public Function VerificaNumeroLicenza() As Boolean
        Dim mLic As String
        Dim mI As Integer
        Dim mNum4Op As String

        VerificaNumeroLicenza = True
        mLic = CodiceMacchinaRilevato()
        If mLic = "" Then
            Exit Function
        End If

        mLic = Hex2Dec(mLic)
        mLic = Microsoft.VisualBasic.Right(mLic, 14)
        For mI = 1 To 14 - Len(mLic)
            mLic = mLic & "0"
        Next
        If Not (IsNumeric(mLic)) Then
            VerificaNumeroLicenza = False
            Exit Function
        End If
        'Ora lo decodifico
        If NLicenza <> "" Then
            mNum4Op = Hex2Dec(NLicenza)
            'Effettuo il confronti con la somma con esito o la sottrazione con quuelllo dato come numero
            '12021971 è la costante di confronto
            mLic = CType((mLic + 12021971 - mNum4Op) * -1, String)
            If mLic <= 0 Then
                VerificaNumeroLicenza = False
                Exit Function
            End If
            If Len(mLic) <> 14 Then
                VerificaNumeroLicenza = False
                Exit Function
            End If
            For mI = 2 To 8
                If Mid(mLic, 1, 1) = CStr(mI) Then
                    VerificaNumeroLicenza = False
                    Exit Function
                End If
                If Mid(mLic, 2, 1) = CStr(mI) Then
                    VerificaNumeroLicenza = False
                    Exit Function
                End If
                If Mid(mLic, 3, 1) = CStr(mI) Then
                    VerificaNumeroLicenza = False
                    Exit Function
                End If
                If Mid(mLic, 4, 1) = CStr(mI) Then
                    VerificaNumeroLicenza = False
                    Exit Function
                End If
                If Mid(mLic, 5, 1) = CStr(mI) Then
                    VerificaNumeroLicenza = False
                    Exit Function
                End If
                If Mid(mLic, 6, 1) = CStr(mI) Then
                    VerificaNumeroLicenza = False
                    Exit Function
                End If
            Next

            If Mid(mLic, 1, 1) = "1" Then
                mLicenza = True
            End If
            If Mid(mLic, 2, 1) = "1" Then
                m15GG = True
            End If
            mDataAttivazione = Mid(mLic, 7, 8)

        Else
            VerificaNumeroLicenza = False
        End If
    End Function

    ''' <summary>
    ''' Queries WMI for every processor and keeps the ProcessorID of the last one returned; the
    ''' result is "" when the query returns no processors.
    ''' </summary>
    Public Function CodiceMacchinaRilevato() As String
        Dim managSearcher As System.Management.ManagementObjectSearcher
        Dim managObj As System.Management.ManagementObject
        Dim managCollection As System.Management.ManagementObjectCollection
        'Creo la ricerca per CPU identificativo per il computer
        managSearcher = New System.Management.ManagementObjectSearcher("Select * From Win32_Processor")
        managCollection = managSearcher.Get()
        CodiceMacchinaRilevato = ""
        For Each managObj In managCollection
            'Reprendo l'identificatico 
            CodiceMacchinaRilevato = managObj("ProcessorID")
        Next
        'Pulisco
        managSearcher = Nothing
        managObj = Nothing
    End Function
    Public Sub SalvaLicenza()
        ' Stores the key in the per-user VB settings registry area under application
        ' "Importbilanci", section "Costanti"; RecuperaLicenza reads the same entry back.
        SaveSetting("Importbilanci", "Costanti", ("NLicenza4"), NLicenza)
    End Sub
    Public Function RecuperaLicenza() As String
        ' Also overwrites the NLicenza field, with "" when nothing is stored, so calling this
        ' before ControlloLicenza gives that check its input.
        NLicenza = GetSetting("Importbilanci", "Costanti", ("NLicenza4"), "")
        RecuperaLicenza = NLicenza
    End Function
    'Funzione per la conversione da esadecimale
    Private Function Hex2Dec(ByVal numero) As String
        'Conversione da esadecimale a decimale
        Dim riscontro
        Dim x
        Dim a

        ' Builds the value digit by digit, multiplying by 16 each step: "1F" gives 1, then 1*16+15
        ' = 31, returned as "31". A character not found in the uppercase table, including
        ' lowercase a–f, makes InStr return 0 and adds -1.
        riscontro = 0
        For x = 1 To Len(numero)
            'faccio la conversione
            riscontro = riscontro * 16
            a = Mid(CStr(numero), x, 1)
            riscontro = riscontro + InStr("0123456789ABCDEF", a) - 1
        Next x

        Hex2Dec = CStr(riscontro)
    End Function

    Public Sub SalvaGUID()
        ' Writes the current NLicenza value under the "GUID" entry, which is the entry
        ' RecuperaGUID reads.
        SaveSetting("Importbilanci", "Costanti", ("GUID"), NLicenza)
    End Sub


    Public Function RecuperaGUID() As String
        ' Returns "" when the entry has never been written, and also stores the result in the GUID
        ' field.
        GUID = GetSetting("Importbilanci", "Costanti", ("GUID"), "")
        RecuperaGUID = GUID
    End Function
End Class
