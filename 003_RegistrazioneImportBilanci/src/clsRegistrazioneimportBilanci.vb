' Checks the product licence and the yearly activation stored in a local Jet database, and opens
' an activation or renewal dialog on a background thread when needed. The caller starts with
' ControlloAttivazione, then polls FinitoAttivazione, and after that reads PresenzaLicenza. These
' steps share the module flags Uscita, StoUscendo, LicenzaCorretta and GiorniRinnovo. Uscita means
' the check is over, and LicenzaCorretta holds the last licence verdict.
Imports SKeyImportBilanci40
Imports System.Threading

Public Class clsRegistrazioneimportBilanci

    Public Sub New()

        ' Uscita is module-wide, so each new instance resets the finished state left by an earlier
        ' check.
        Uscita = False

    End Sub

    Public Sub ControlloAttivazione()
        Dim mAttivazioneString As String
        Dim mAttivazioneOk As Boolean
        Dim mLicenza As New LicenzaImportBilanci
        Dim StringaNumeroLicenza As String
        Dim NumeroLicenzaOk As Boolean
        Dim MD15G As Boolean = False
        Dim cnDB As New ADODB.Connection
        Dim RsDB As New ADODB.Recordset
        Dim DataAttivazione As Date = "01/01/1980"
        Dim StringaConnessione As String = ""
        Dim DiffGiorni As Integer

        StringaNumeroLicenza = mLicenza.RecuperaLicenza
        NumeroLicenzaOk = mLicenza.VerificaNumeroLicenza
        ' MD15G ends True when the number check fails, when the licence string is empty, or when
        ' the licence reports it; only False leads to the database check.
        If NumeroLicenzaOk = True Then
            If Trim(Len(StringaNumeroLicenza)) > 0 Then
                MD15G = mLicenza.RestuisciM15GG
                If MD15G = True Then
                Else
                    MD15G = False
                End If
            Else
                MD15G = True
            End If
        Else
            MD15G = True
        End If

        'recupero la stringa di connessione al database degli archivi attivati
        If MD15G Then
            ' The form runs modally on its own background thread, so this method returns at once
            ' and Uscita stays False; IsBackground keeps the thread from holding the process open.
            Dim thAttivazione As New Thread(AddressOf ApriFormLicenza)
            thAttivazione.IsBackground = True
            thAttivazione.Name = "ApriFormLicenza"
            thAttivazione.Start()
        Else

            ' The folder comes from the registry value ImportBilanci\Costanti\Connessione and
            ' archivio.mdb is appended to it.
            StringaConnessione = GetSetting("ImportBilanci", "Costanti", "Connessione", "") & "\archivio.mdb"
            StringaConnessione = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & StringaConnessione & ";Mode=ReadWrite|Share Deny None;Persist Security Info=False;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;"

            If StringaConnessione = "" Then
                Uscita = True
            Else
                cnDB.ConnectionString = StringaConnessione
                cnDB.Open()
                RsDB.Open("SELECT AttivazioneDB FROM AttivazioneDB", cnDB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
                If RsDB.EOF = False Then
                    ' A null date leaves the 1980 default in place, so it is treated like an empty
                    ' table.
                    If IsDBNull(RsDB.Fields("AttivazioneDB").Value) = True Then
                    Else
                        DataAttivazione = RsDB.Fields("AttivazioneDB").Value
                        ' The stored value is the activation date, and the expiry is one year
                        ' after it.
                        DataAttivazione = DateAdd(DateInterval.Year, 1, DataAttivazione)
                    End If
                End If
                RsDB.Close()
                cnDB.Close()

                ' A year of 1980 means no activation date was read, so the check finishes with no
                ' renewal prompt.
                If Year(DataAttivazione) = 1980 Then
                    Uscita = True
                Else
                    ' Both dates are cut to short-date form, so DiffGiorni counts whole days. For
                    ' example, an expiry 15 days ahead gives 15, which opens the renewal form.
                    ' Expired dates give negative values, which also open it.
                    DiffGiorni = DateDiff("d", CDate(FormatDateTime(Now, DateFormat.ShortDate)), CDate(FormatDateTime(DataAttivazione, DateFormat.ShortDate)))
                    If DiffGiorni <= 30 Then
                        GiorniRinnovo = DiffGiorni
                        Dim thgiorni As New Thread(AddressOf ApriFormRinnovo)
                        thgiorni.IsBackground = True
                        thgiorni.Name = "ApriFormRinnovo"
                        thgiorni.Start()
                    Else
                        Uscita = True
                    End If
                End If
            End If
        End If

        RsDB = Nothing
        cnDB = Nothing

    End Sub
    Private Sub ApriFormLicenza()
        Dim frmAttivazione As New frmAttivazioneLicenza
        frmAttivazione.ShowDialog()
    End Sub
    Private Sub ApriFormRinnovo()
        Dim frmRinnovo As New frmRinnovo
        frmRinnovo.ShowDialog()
    End Sub

    Public Function FinitoAttivazione() As Boolean
        Dim mLicenza As New LicenzaImportBilanci
        Dim DataAttivazione As Date
        Dim StringaNumeroLicenza As String
        Dim NumeroLicenzaOk As Boolean
        Dim DifDate As Long

        ' LicenzaCorretta is recomputed only when Uscita is set and StoUscendo is not, and
        ' otherwise keeps its last value. The flag is read once, so the answer is the value tested.
        FinitoAttivazione = Uscita
        If FinitoAttivazione Then
            If Not StoUscendo Then
                LicenzaCorretta = False
                StringaNumeroLicenza = mLicenza.RecuperaLicenza
                NumeroLicenzaOk = mLicenza.VerificaNumeroLicenza
                If NumeroLicenzaOk = True Then
                    If Trim(Len(StringaNumeroLicenza)) > 0 Then
                        LicenzaCorretta = True
                        DataAttivazione = CDate(mLicenza.RestituiscimDataAttivazione)
                        If mLicenza.RestuisciM15GG = True Then
                            ' DifDate is the number of days from now until 30 days after
                            ' activation. An activation 10 days ago gives 20 and keeps the
                            ' licence. An activation 40 days ago gives -10 and clears it.
                            DifDate = DateDiff(DateInterval.Day, Now, DateAdd(DateInterval.Day, 30, DataAttivazione))
                            If DifDate < 0 Or DifDate > 30 Then
                                LicenzaCorretta = False
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Function

    Public Function PresenzaLicenza() As Boolean
        ' Returns the verdict stored by the last FinitoAttivazione run that recomputed it.
        PresenzaLicenza = LicenzaCorretta
    End Function
End Class
