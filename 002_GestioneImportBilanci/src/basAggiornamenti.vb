' Decides whether to start an external live-update program and, if so, writes the updater path,
' the program name and the version to the registry and launches it. In automatic mode, the
' COSTANTIUFF row with code AGGIORNAMENTO holds the date of the last check, so the updater starts
' at most once a day. That row is read through the shared Base connection, which must already be
' open. ControlloVersione separately compares two major/minor/revision triples.
Imports ADODB

Module basAggiornamenti

    Public Sub ControlloAggiornamentoSito(ByVal Automatico As Boolean, ByVal FormPadre As Object)

        Dim Rec As New Recordset
        Dim CheckOK As Boolean
        Dim Priorita As String
        Dim PathAggiornamento As String

        CheckOK = False

        'Leggo le priorità di aggiornamento
        Priorita = GetSetting("ZallaFenLiveUpdate", "ImportBilanci", "Priorità", "")

        Try
            ' A stored priority of "0" turns an automatic call into a manual one, which skips the
            ' daily date check and always proceeds.
            If Priorita = "0" Then Automatico = False

            If Automatico Then
                Rec.Open("SELECT * FROM COSTANTIUFF WHERE CODICE='AGGIORNAMENTO'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                ' With no row yet, one is created with today's date and the check goes ahead, so
                ' the first run always checks.
                If Rec.EOF Then

                    Rec.AddNew()
                    Rec.Fields("Codice").Value = "AGGIORNAMENTO"
                    Rec.Fields("descrizione").Value = CStr(CDate(FormatDateTime(Now(), DateFormat.ShortDate)))
                    Rec.Update()
                    CheckOK = True

                ElseIf IsDate(Rec.Fields("descrizione").Value) Then

                    ' Both sides are cut to the short date, so the check runs only on a later day.
                    ' A date stored yesterday gives True, while one stored today leaves CheckOK
                    ' False, as does a descrizione that is not a date.
                    If CDate(FormatDateTime(Now(), DateFormat.ShortDate)) > CDate(FormatDateTime(Rec.Fields("descrizione").Value, DateFormat.ShortDate)) Then
                        CheckOK = True
                    End If

                End If

                Rec.Close()
            Else
                CheckOK = True
            End If

            If CheckOK Then

                ' The folder defaults to a Program Files path and must end with a backslash,
                ' because the executable name is appended directly below.
                PathAggiornamento = GetSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\WelvaNor\ZallaFenLiveUpdate\")

                'scrivo sul registry le costanti utili all'aggiornamento
                SaveSetting("ZallaFenLiveUpdate", "Costanti", "PathLiveUpdate", PathAggiornamento)

                'scrivo sul registry  nome e Numero di Versione
                SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "NomeProgramma", "ImportBilanci")
                Dim Versione As String
                ' Minor and revision are padded to three digits, e.g. 3.2 revision 15 gives
                ' "3002015".
                Versione = My.Application.Info.Version.Major & Format(My.Application.Info.Version.Minor, "000") & Format(My.Application.Info.Version.Revision, "000")
                SaveSetting("ZallaFenLiveUpdate", "InfoProgramma", "RelProgramma", Versione)

                If System.IO.File.Exists(PathAggiornamento & "ZallaFenLiveUpdate.exe") Then

                    ApriLink(PathAggiornamento & "ZallaFenLiveUpdate.exe")

                End If

                ' After the launch the row's date is set to today. When there is no row, nothing
                ' is written.
                Rec.Open("SELECT * FROM COSTANTIUFF WHERE CODICE='AGGIORNAMENTO'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                If Not Rec.EOF Then
                    Rec.Fields("Codice").Value = "AGGIORNAMENTO"
                    Rec.Fields("descrizione").Value = CStr(CDate(FormatDateTime(Now(), DateFormat.ShortDate)))
                    Rec.Update()
                End If

                Rec.Close()
            End If

        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Information, "Controllo:")
        End Try

    End Sub

    ''' <summary>
    ''' With Minore set, returns True only when (MajV, MinV, RevV) is below (MajN, MinN, RevN):
    ''' 1.9.9 against 2.0.0 fails the major test and gives True, while 2.1.0 against 2.0.5 passes
    ''' all three tests and exits False. With Minore cleared the roles swap.
    ''' </summary>
    Public Function ControlloVersione(ByVal MajV As Integer, ByVal MinV As Integer, ByVal RevV As Integer, ByVal MajN As Integer, ByVal MinN As Integer, ByVal RevN As Integer, ByVal Minore As Boolean) As Boolean

        ControlloVersione = False

        If Minore Then
            If MajV >= MajN Then
                If MinV >= MinN OrElse MajV > MajN Then
                    If RevV >= RevN OrElse MajV > MajN OrElse MinV > MinN Then
                        Exit Function
                    End If
                End If
            End If
        Else
            If MajN >= MajV Then
                If MinN >= MinV OrElse MajN > MajV Then
                    If RevN >= RevV OrElse MajN > MajV OrElse MinN > MinV Then
                        Exit Function
                    End If
                End If
            End If
        End If

        ControlloVersione = True

    End Function

End Module
