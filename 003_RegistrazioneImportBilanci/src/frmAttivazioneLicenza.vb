' Runs a license activation wizard across three panels: grp1 chooses between trial, key activation
' and purchase, grp2 chooses online or telephone activation, and grp3 accepts a code read out by
' an operator. On load, the stored license number, GUID and evaluation date decide which
' first-panel option is preselected. cmdNext acts on whichever panel is visible and cmdPrev steps
' back, so panel visibility is the wizard's only state. License numbers are saved through
' LicenzaImportBilanci, and the closing paths set Uscita; the purchase and exit paths also set
' StoUscendo and clear LicenzaCorretta.
Imports System.Web.Services.Protocols
Imports SKeyImportBilanci40

Public Class frmAttivazioneLicenza

    Private Sub optAttivazione_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAttivazione.CheckedChanged
        AbilitaCampiAttivazione(True)
    End Sub

    ''' <summary>
    ''' Shared by the three first-panel options. Only key activation enables the key box, and every
    ''' switch clears whatever key was typed.
    ''' </summary>
    Private Sub AbilitaCampiAttivazione(ByVal Abilita As Boolean)
        lblAttivaLicenza.Enabled = Abilita
        txtLicenza.Enabled = Abilita
        txtLicenza.Text = ""
    End Sub

    Private Sub optTipoLicenza30_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTipoLicenza30.CheckedChanged
        AbilitaCampiAttivazione(False)
    End Sub

    Private Sub optAcquista_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcquista.CheckedChanged
        AbilitaCampiAttivazione(False)
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim Licenza As New LicenzaImportBilanci()
        Dim myCon As New ADODB.Connection
        Dim Connessione As String
        Dim myRs As New ADODB.Recordset
        ' The registry value is treated as a folder, and the Jet connection string appends the
        ' database file name to it.
        Connessione = GetSetting("Importbilanci", "Costanti", "Connessione", "")
        Connessione = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Connessione & "\archivio.mdb;Mode=ReadWrite|Share Deny None;Persist Security Info=False;Jet OLEDB:Database Password=<DB_PASSWORD>;"

        Cursor.Current = Cursors.WaitCursor
        If grp1.Visible = True Then
            If optTipoLicenza30.Checked = True Then
                ' Load replaces this caption when an evaluation is running or has expired. A new
                ' trial license is therefore generated only for the first trial, and continuing an
                ' evaluation just closes the form.
                If optTipoLicenza30.Text = "Modalità dimostrativa valida 15 giorni" Then
                    CreaLicenza30GG()
                End If
                Cursor.Current = Cursors.Default
                Me.Close()
                Me.Dispose()
                Uscita = True
            ElseIf optAttivazione.Checked = True Then
                grp1.Visible = False
                cmdPrev.Visible = True
                grp2.Visible = True
            ElseIf optAcquista.Checked = True Then
                Cursor.Current = Cursors.WaitCursor
                ' Opens the purchase page in the default browser and leaves without a license,
                ' with the same flags as cmdExit.
                ApriLink("http://www.zallafen.example/prodotti/gestioneimportbilanci/vetrina.aspx")
                Cursor.Current = Cursors.Default
                StoUscendo = True
                Uscita = True
                LicenzaCorretta = False
                Me.Close()
                Me.Dispose()
            End If
        ElseIf grp2.Visible = True Then
            If optAttivazioneOnline.Checked = True Then
                Cursor.Current = Cursors.WaitCursor

                Dim AttivazioneService As New RegistrazioneImportBilanci.ServizioAttivazioniImportBilanci.ServizioAttivazioniImportBilanci
                ' 999 is the fallback. With Resume Next active, a failed machine-code or service
                ' call leaves it unchanged, so any communication failure reaches Case Else.
                Dim StatoAttivazione As Integer = 999
                Dim NLicenza As String
                Dim CodiceAttivazione As String
                Dim CodiceMacchina As String

                ' Resume Next stays in effect until On Error GoTo 0 below, so errors in the
                ' success branch's database writes are skipped as well.
                On Error Resume Next
                CodiceMacchina = Licenza.CodiceMacchinaRilevato()

                On Error Resume Next
                CodiceAttivazione = AttivazioneService.CodiceAttivazione(CodiceMacchina, txtLicenza.Text)

                On Error Resume Next
                StatoAttivazione = AttivazioneService.AttivaLicenza(CodiceMacchina, CodiceAttivazione, txtLicenza.Text, Now(), True)

                Select Case StatoAttivazione
                    Case 0 'Attivazione andata a buon fine
                        MsgBox("Licenza attivata correttamente.", MsgBoxStyle.Information, Me.Text)
                        ' The code returned by the service is stored as the license number, not
                        ' the key the user typed.
                        Licenza.NLicenza = CodiceAttivazione
                        Licenza.SalvaLicenza()
                        myCon.ConnectionString = Connessione
                        myCon.Open("", "", "", -1)
                        myRs.Open("SELECT AttivazioneDB FROM AttivazioneDB", myCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, 1)
                        ' Records the first activation time only when the table is empty. An
                        ' existing row, such as one written by CreaLicenza30GG, keeps its date.
                        If myRs.EOF = True Then
                            myRs.AddNew()
                            myRs.Fields("AttivazioneDB").Value = Now()
                            myRs.Update()
                        End If
                        myRs.Close()
                        myCon.Close()
                        myCon = Nothing
                        myRs = Nothing
                        Uscita = True
                        Me.Close()
                        Me.Dispose()
                    Case 1 'Attivazione non possibile verificare la connessione a internet
                        MsgBox("Impossibile attivare la licenza. Chiamare il numero 02.12.34.56.78.", MsgBoxStyle.Exclamation, Me.Text & " Stato 1")
                        ' Every failure switches to telephone activation, so the next click on
                        ' cmdNext opens the operator panel.
                        optAttivazioneOnline.Checked = False
                        optAttivazioneTel.Checked = True
                    Case 2 'Attivazione già effettuata su un altro computer
                        MsgBox("La licenza già attivata su un altro computer. Chiamare il numero 02.12.34.56.78.", MsgBoxStyle.Exclamation, Me.Text & " Stato 2")
                        optAttivazioneOnline.Checked = False
                        optAttivazioneTel.Checked = True
                    Case 3 'Attivazione non valida
                        MsgBox("Licenza non valida. Chiamare il numero 02.12.34.56.78.", MsgBoxStyle.Exclamation, Me.Text & " Stato 3")
                        optAttivazioneOnline.Checked = False
                        optAttivazioneTel.Checked = True
                    Case Else
                        MsgBox("Si è verificato un errore sconosciuto durante l'attivazione. Chiamare il numero 02.12.34.56.78.", MsgBoxStyle.Exclamation, Me.Text & " Stato sconoscito")
                        optAttivazioneOnline.Checked = False
                        optAttivazioneTel.Checked = True
                End Select
                On Error GoTo 0

                Cursor.Current = Cursors.Default
            ElseIf optAttivazioneTel.Checked = True Then
                cmdPrev.Visible = True
                grp2.Visible = False
                grp3.Visible = True
                ' Shows the typed key and this machine's code so the user can read them to the
                ' operator.
                lblGUID.Text = txtLicenza.Text
                lblCM.Text = Licenza.CodiceMacchinaRilevato
            End If
        ElseIf grp3.Visible = True Then
            ' The operator's code must pass VerificaNumeroLicenza before it is saved. An invalid
            ' code leaves the panel open for another try.
            Licenza.NLicenza = txtCodiceLicenzaOperatore.Text
            If Licenza.VerificaNumeroLicenza = False Then
                Cursor.Current = Cursors.Default
                MsgBox("Licenza NON valida.", MsgBoxStyle.Critical, Me.Text)
            Else
                Licenza.NLicenza = txtCodiceLicenzaOperatore.Text
                Licenza.SalvaLicenza()
                Cursor.Current = Cursors.Default
                MsgBox("Codice licenza attivato.", MsgBoxStyle.Exclamation, Me.Text)
                Uscita = True
                Me.Close()
                Me.Dispose()
            End If
        End If
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Opens a link through the shell's file association. If Start throws, it retries through
    ''' rundll32 with shell32's OpenAs_RunDLL, which asks the user to pick a program. The retry sits
    ''' outside the Try, so its own failure reaches the caller.
    ''' </summary>
    Public Sub ApriLink(ByVal ILink As String)

        Dim myProcess As New System.Diagnostics.Process

        'non riesce ad aprire la pagina web
        Try
            myProcess.StartInfo.FileName = ILink
            myProcess.StartInfo.Arguments = ""
            myProcess.StartInfo.UseShellExecute = True
            myProcess.Start()
        Catch ex As Exception
            myProcess.StartInfo.FileName = "rundll32.exe"
            myProcess.StartInfo.Arguments = "shell32.dll,OpenAs_RunDLL " & ILink
            myProcess.Start()
        End Try


    End Sub

    Private Sub frmAttivazioneLicenza_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Licenza As New LicenzaImportBilanci()
        StoUscendo = False
        ' An empty license number selects purchase. A number without a GUID goes through
        ' ControlloLicenza and the evaluation-date check. A stored GUID is copied into the key box
        ' before key activation is preselected.
        Dim NumeroL As String = Licenza.RecuperaLicenza
        Dim GUID As String = Licenza.RecuperaGUID
        Dim DataAttivazione As Date
        Dim GiorniAValutazione As Int16

        If NumeroL <> "" Then
            If GUID = "" Then
                Licenza.NLicenza = NumeroL
                Licenza.ControlloLicenza()
                If Licenza.RestuisciM15GG = True Then
                    DataAttivazione = Licenza.RestituiscimDataAttivazione
                    ' Days left until the activation date plus 15. For example, activation 10 days
                    ' ago gives 5, shown as 6 because today counts. A value below 0 means expired,
                    ' and a value above 15 means the stored date is in the future.
                    GiorniAValutazione = DateDiff(DateInterval.Day, Now(), DateAdd(DateInterval.Day, 15, DataAttivazione), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                    If GiorniAValutazione < 0 Or GiorniAValutazione > 15 Then
                        GiorniAValutazione = 0
                        optTipoLicenza30.Enabled = False
                        optTipoLicenza30.Text = "Periodo di valutazione prodotto scaduta."
                    Else
                        optTipoLicenza30.Text = "Continua valutazione prodotto.  Scadenza tra " & (GiorniAValutazione + 1) & " giorni."
                    End If
                    optAttivazione.Checked = False
                    optTipoLicenza30.Checked = False
                    optAcquista.Checked = True
                End If
                ' Runs whether or not RestuisciM15GG returned True. While the trial option is
                ' still enabled, this overrides the purchase selection made above.
                If optTipoLicenza30.Enabled = True Then
                    optAttivazione.Checked = False
                    optAcquista.Checked = False
                    optTipoLicenza30.Checked = True
                Else
                    optAttivazione.Checked = False
                    optTipoLicenza30.Checked = False
                    optAcquista.Checked = True
                End If
            Else
                txtLicenza.Text = GUID
                optAcquista.Checked = False
                optTipoLicenza30.Checked = False
                optAttivazione.Checked = True
            End If
        Else
            optAttivazione.Checked = False
            optTipoLicenza30.Checked = False
            optAcquista.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Builds a trial license number from a fixed prefix, the first activation date and the machine
    ''' code, then saves it.
    ''' </summary>
    Private Sub CreaLicenza30GG()
        Dim dbdati1 As String
        Dim AttivazioneDB As String
        Dim myCon As ADODB.Connection
        Dim LO1(15) As String
        Dim DataCorrente As String = ""
        Dim MaceC As String
        Dim CodNumLic As String
        Dim SN As String
        Dim strData As String
        Dim d, i As Integer
        Dim DataAttivazione As String
        Dim sCon As String
        Dim myRs As ADODB.Recordset
        Dim NumeroDecimale As String
        Dim NumeroEsadecimale As String
        Dim Licenza As New LicenzaImportBilanci()
        Dim percorso As String

        ' Only the first six entries are read, forming the prefix 919999.
        For i = 1 To 14
            LO1(i) = "9"
        Next i
        LO1(2) = "1"


        percorso = My.Application.Info.DirectoryPath & "\"
        ' Today's short date with slashes removed is the default, so its digits follow the
        ' regional date format. For example, 25/03/2024 gives 25032024.
        DataAttivazione = Replace(FormatDateTime(Now, DateFormat.ShortDate), "/", "")

        sCon = GetSetting("Importbilanci", "Costanti", "Connessione", "")
        myCon = New ADODB.Connection
        myRs = New ADODB.Recordset
        ' With no stored setting, a default path under the common application data folder is
        ' saved. The database is opened only if that file exists. Otherwise sCon stays empty, the
        ' database step is skipped and today's date is used.
        If Len(sCon) = 0 Then
            dbdati1 = GetSetting("Importbilanci", "Costanti", "Connessione", "")
            If Trim(dbdati1) = "" Then
                dbdati1 = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                dbdati1 = dbdati1 & "\ZallaFen\Gestioneimportbilanci\archivio.mdb"
                SaveSetting("Importbilanci", "Costanti", "Connessione", dbdati1)
            End If
            If System.IO.File.Exists(dbdati1) Then
                sCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dbdati1 & ";Mode=ReadWrite|Share Deny None;Persist Security Info=False;Jet OLEDB:Database Password=<DB_PASSWORD>;"
                myCon.ConnectionString = sCon
            Else
                MsgBox("Imossibile trovare il database archivio.mdb", MsgBoxStyle.Critical, "Controllo:")
            End If
        Else
            sCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sCon & "\archivio.mdb;Mode=ReadWrite|Share Deny None;Persist Security Info=False;Jet OLEDB:Database Password=<DB_PASSWORD>;"
        End If
        If sCon <> "" Then

            myCon.ConnectionString = sCon
            myCon.Open("", "", "", -1)
            ' An existing row supplies the original activation date, so generating the trial again
            ' keeps the first start date. An empty table gets a row stamped now.
            myRs.Open("SELECT AttivazioneDB FROM AttivazioneDB", myCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
            If myRs.EOF = False Then
                If Not IsDBNull(myRs.Fields("AttivazioneDB").Value) Then
                    DataAttivazione = Replace(FormatDateTime(CDate(myRs.Fields("AttivazioneDB").Value), DateFormat.ShortDate), "/", "")
                End If
            Else
                myRs.AddNew()
                myRs.Fields("AttivazioneDB").Value = Now()
                myRs.Update()
                DataAttivazione = Replace(FormatDateTime(CDate(myRs.Fields("AttivazioneDB").Value), DateFormat.ShortDate), "/", "")
            End If
            myRs.Close()
            myCon.Close()
            myCon = Nothing
            myRs = Nothing
        End If

        CodNumLic = ""
        For d = 1 To 6
            CodNumLic = CodNumLic & LO1(d)
        Next
        ' For example, prefix 919999 and date 25032024 give 91999925032024.
        CodNumLic = CodNumLic & DataAttivazione

        MaceC = Licenza.CodiceMacchinaRilevato()

        ' The machine code is read as hexadecimal and its last 14 decimal digits are kept. A
        ' shorter result is padded on the right with zeros, so 12345 becomes 12345000000000.
        MaceC = Hex2Dec(MaceC)
        SN = Strings.Right(MaceC, 14)

        For d = 1 To 14 - Len(SN)
            SN = SN & "0"
        Next d
        ' The two numbers and a fixed constant are added as Doubles. Hex rounds the sum to an
        ' integer, and its hex text becomes the license number.
        strData = CDbl(SN) + CDbl(CodNumLic) + 12021971
        strData = Hex(strData)
        Licenza.NLicenza = strData
        Licenza.SalvaLicenza()
    End Sub

    ''' <summary>
    ''' Reads the string left to right, multiplying the total by 16 and adding each character's
    ''' position in 0-9A-F. For example, 1F gives 1*16+15 = 31. Lowercase letters and other
    ''' characters are not found and add -1.
    ''' </summary>
    Private Function Hex2Dec(ByVal numero) As String
        Dim a
        Dim res
        Dim Valore As Object = 0
        For a = 1 To Len(numero)
            Valore = Valore * 16
            res = Mid(numero, a, 1)
            Valore = Valore + InStr("0123456789ABCDEF", res) - 1
        Next
        Return Valore
    End Function

    ''' <summary>
    ''' Steps back one panel. From grp2 it returns to the first panel and hides itself, since no
    ''' earlier panel exists.
    ''' </summary>
    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        If grp3.Visible = True Then
            grp3.Visible = False
            grp1.Visible = False
            grp2.Visible = True
        ElseIf grp2.Visible = True Then
            grp3.Visible = False
            cmdPrev.Visible = False
            grp1.Visible = True
            grp2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Leaves without a valid license, using the same flags as the purchase path.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        StoUscendo = True
        Uscita = True
        LicenzaCorretta = False
        Me.Close()
        Me.Dispose()
    End Sub
End Class
