' Builds an export archive from the balance rows listed in lstvDatabase. For each nonzero amount
' the code writes a balancing pair of D and A movement records into MOVIM.txt, and it writes one
' company record into AZIEURO.txt, both through an ODBC text-file connection on CartellaDtb. Fixed
' values come from the first row of the Costanti table and each causale code from CausaliJaldarel,
' both read through Base. Costanti.TipoExportSA chooses one pass over list column 5 or three
' passes over columns 2, 3 and 4, the first of which uses the opening causali. Afterwards the
' files are renamed without extension, copied into a temp AbacoApp folder and packed into s2s.fcp
' by gzcpio32.exe through a generated batch file, and the archive is copied to a folder the user
' picks.
Imports CrystalDecisions.CrystalReports.Engine
Imports Janus.Windows.GridEX
Imports ADODB
Imports Janus.Data
Imports Janus.Windows.CalendarCombo
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmRiclBilancio
  Inherits System.Windows.Forms.Form

#Region "Funzioni"

  ''' <summary>
  ''' Runs the whole export on the UI thread and calls Application.DoEvents in its loops and waits.
  ''' Besides the list and the Costanti row, it reads lblCF, lblPIVA and cmbAzienda, whose values go
  ''' into every record, so they must be filled before the call. It stops early with a message when
  ''' Costanti is empty, when a causale lookup finds no row, or when the archive does not appear
  ''' within 30 seconds.
  ''' </summary>
  Private Sub Esporta()
    Dim Data As String
    ' Registration number written into field 7 of both rows of a pair. It grows by one per list
    ' item and per pass, also for zero items, so the numbers can have gaps. As a Short it
    ' overflows past 32767, and that error goes to errori; in the three-pass mode this happens
    ' from 10923 list items on.
    Dim NrRiga As Short
    ' Loop index over lstvDatabase.Items, reused by every pass; the coprotriga field is written as
    ' the constants 001 and 002, not from this variable.
    Dim ProtRiga As Short
    ' Cursor on an output text file: first MOVIM.txt, then, after it is closed, AZIEURO.txt.
    Dim RcMovim As Recordset
    ' Given a new Recordset for each record, fetches one causale code by Tipo, and is closed
    ' again.
    Dim RsCausale As Recordset
    Dim Costanti As Recordset
    ' Its DBQ and DefaultDir are both CartellaDtb, so each file in that folder can be opened by
    ' name as a table.
    Dim Connessione As New Connection
    ' The user's temp folder, where the archive is built.
    Dim Cartella As String

    ' These first instances are replaced further down: Costanti before it is opened, and RsCausale
    ' before each lookup.
    RcMovim = New Recordset
    Costanti = New Recordset
    RsCausale = New Recordset

    ' Any runtime error from here on is reported by errori, which then ends the export.
    On Error GoTo errori

    ' Both the extensionless and the .txt names are removed, because a completed run leaves the
    ' files renamed without extension, in lower case, in CartellaDtb.
    If VerifyFile(CartellaDtb & "\movim") = True Then
      Kill(CartellaDtb & "\movim")
    End If
    If VerifyFile(CartellaDtb & "\MOVIM.txt") = True Then
      Kill(CartellaDtb & "\MOVIM.txt")
    End If

    If VerifyFile(CartellaDtb & "\azieuro") = True Then
      Kill(CartellaDtb & "\azieuro")
    End If
    If VerifyFile(CartellaDtb & "\AZIEURO.txt") = True Then
      Kill(CartellaDtb & "\AZIEURO.txt")
    End If

    ' Each output file starts as a copy of CartellaDtb\Empty, so the text driver has an existing
    ' file to open. The positions Fields(0) to Fields(27) used below must match the columns the
    ' driver reports for MOVIM.txt. If Empty is missing, FileCopy raises an error and errori ends
    ' the export before anything is opened.
    FileCopy(CartellaDtb & "\Empty", CartellaDtb & "\MOVIM.txt")
    FileCopy(CartellaDtb & "\Empty", CartellaDtb & "\AZIEURO.txt")

    With Connessione
      ' Mode=ReadWrite asks for write access, which the AddNew and Update calls on the text files
      ' need.
      .ConnectionString = "Provider=MSDASQL.1;Persist Security Info=False;Data Source=Text Files;Mode=ReadWrite;Extend Properties= DSN=Text Files;DBQ=" & _
      CartellaDtb & ";DefaultDir=" & CartellaDtb & ""
    End With
    ' Both output files are written through this one connection, which stays open until both are
    ' complete.
    Connessione.Open("", "", "", -1)
    ' The file name is the source, with adCmdUnspecified, so the provider opens it as a table; the
    ' keyset cursor and optimistic lock give an updatable recordset for AddNew.
    RcMovim.Open("MOVIM.txt", Connessione, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)

    With pgbTempo
      ' One step per list item plus one, starting at 1. Example: with 4 items Maximum is 5, and
      ' the single pass ends at 1+4 = 5. The three-pass branch triples Maximum to 15 and ends at
      ' 1+12 = 13.
      .Maximum = lstvDatabase.Items.Count + 1
      .Minimum = 0
      .Value = 1
    End With

    NrRiga = 1
    Costanti = New Recordset
    ' Only the first Costanti row is used, and its fields are read by position. Field 0 is the
    ' counterpart account. Fields 1 and 2 are copied into fields 3 and 4 of every record. Fields 3
    ' and 4 are two account codes that get the suffix in field 5 and their own causali.
    Costanti.Open("SELECT * FROM [Costanti]", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
    If Not Costanti.EOF Then
      ' Every record of the run carries this same date text: a two-digit year, then month, then
      ' day.
      If Not IsDBNull(Costanti.Fields("DataRegistrazione").Value) Then
        Data = Format(Costanti.Fields("DataRegistrazione").Value, "yyMMdd")
      Else
        ' Fallback: the 30th of December of the year before the current one. The literal is read
        ' day first, so CDate needs a culture whose dates put the day before the month; otherwise
        ' the conversion raises an error and errori ends the export.
        Data = Format(CDate("30/12/" & Year(Now) - 1), "yyMMdd")
      End If

      ' "S" chooses a single pass over list column 5, and any other value chooses the three-pass
      ' layout. In each pass, every nonzero item writes one D row (coprotriga 001) and one A row
      ' (002). Both rows have the same registration number and the same absolute amount, so each
      ' pair balances.
      If Costanti.Fields("TipoExportSA").Value = "S" Then
        For ProtRiga = 0 To lstvDatabase.Items.Count - 1
          ' The column text is compared with 0 through an implicit numeric conversion, so it must
          ' hold a number; empty or non-numeric text raises an error that ends the export. An item
          ' equal to zero writes nothing but still uses up a registration number.
          If lstvDatabase.Items(ProtRiga).SubItems(5).Text <> 0 Then
            ' AddNew opens a buffer row. deazienda takes up to 30 characters after the first
            ' hyphen in cmbAzienda, trimmed, so "0012 - ALFA SRL" gives "ALFA SRL". Text without a
            ' hyphen is taken from its first character, because InStr then returns 0.
            RcMovim.AddNew()
            ' coesercizio
            RcMovim.Fields(0).Value = lblCF.Text
            ' coazienda
            RcMovim.Fields(1).Value = lblPIVA.Text
            ' deazienda
            RcMovim.Fields(2).Value = Trim(Mid(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") + 1, 30))
            ' cosottaz
            RcMovim.Fields(3).Value = Costanti.Fields(1).Value
            ' cocontatz
            RcMovim.Fields(4).Value = Costanti.Fields(2).Value
            ' cotipocontaz
            RcMovim.Fields(5).Value = "P"
            ' coflunico
            RcMovim.Fields(6).Value = "N"
            ' conumregcont
            RcMovim.Fields(7).Value = VB6.Format(CStr(NrRiga), "0000000")
            ' coprotriga
            RcMovim.Fields(8).Value = VB6.Format(CStr(1), "000")
            ' codatareg
            RcMovim.Fields(9).Value = Data
            ' coconto of the D row. A positive amount puts the item's own account here and the
            ' Costanti field 0 account on the A row; a negative amount swaps them. Zero items were
            ' skipped above, so this Else branch handles negative amounts only.
            If lstvDatabase.Items(ProtRiga).SubItems(5).Text > 0 Then
              ' The match uses the list text with its dots, so Costanti fields 3 and 4 must be
              ' stored in the same dotted form; dots are removed only when writing. Example: item
              ' "04.01.001" equal to field 3, with "X" in field 5, gives "0401001X".
              If lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(3).Value Or lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(4).Value Then
                RcMovim.Fields(10).Value = Replace(lstvDatabase.Items(ProtRiga).Text, ".", "") & Costanti.Fields(5).Value ' coconto
              Else
                RcMovim.Fields(10).Value = Replace(lstvDatabase.Items(ProtRiga).Text, ".", "") ' coconto
              End If

            Else
              ' The counterpart account from Costanti field 0 also loses its dots; it never gets
              ' the field 5 suffix.
              RcMovim.Fields(10).Value = Replace(Costanti.Fields(0).Value, ".", "") ' coconto
            End If
            ' cocontresp
            RcMovim.Fields(11).Value = "01"
            ' chgrupconten
            RcMovim.Fields(12).Value = "01"
            ' cinumdocum
            RcMovim.Fields(13).Value = "0000000"
            ' comeseregist
            RcMovim.Fields(14).Value = "0"
            ' cotiporig
            RcMovim.Fields(15).Value = "R"
            ' corestodicpn
            RcMovim.Fields(16).Value = "000"

            ' The causale follows the same side rule as coconto. When the item's account is on
            ' this row, Tipo depends on the item: the Cliente variant for field 3, the Fornitore
            ' variant for field 4, plain Dare otherwise. When it is not on this row, plain Dare is
            ' used.
            If lstvDatabase.Items(ProtRiga).SubItems(5).Text > 0 Then
              If lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(3).Value Then
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Dare Cliente'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              ElseIf lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(4).Value Then
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Dare Fornitore'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              Else
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Dare'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              End If
            Else
              RsCausale = New Recordset
              RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Dare'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
            End If
            ' Only the first matching row is read. Its first field, prefixed with "00", becomes
            ' cocausale: for example "15" gives "0015".
            If RsCausale.EOF = False Then
              RcMovim.Fields(17).Value = "00" & RsCausale.Fields(0).Value   ' cocausale 
            Else
              ' A Tipo with no row ends the export here. The rows already written stay in
              ' CartellaDtb\MOVIM.txt, and no archive is built.
              MsgBox("La tabella causali non risulta essere compilata correttamente. La procedura viene interrotta.", MsgBoxStyle.Critical, "Controllo")
              Exit Sub
            End If
            RsCausale.Close()
            RsCausale = Nothing
            ' coregiva
            RcMovim.Fields(18).Value = "0"
            ' cocodval
            RcMovim.Fields(19).Value = "P"
            ' coimpreg
            If lstvDatabase.Items(ProtRiga).SubItems(5).Text > 0 Then
              ' coimpreg is the absolute amount in cents, padded with zeros to 13 digits. 1234.56
              ' becomes 123456, written "0000000123456"; -80 becomes -8000, is multiplied by -1
              ' and is written "0000000008000". The pattern has no decimal places, so a fraction
              ' of a cent is rounded away.
              RcMovim.Fields(20).Value = VB6.Format(CStr(lstvDatabase.Items(ProtRiga).SubItems(5).Text * 100), "0000000000000")
            Else
              RcMovim.Fields(20).Value = VB6.Format(CStr((lstvDatabase.Items(ProtRiga).SubItems(5).Text * 100) * -1), "0000000000000")
            End If
            ' Field 21 holds the side, D here and A on the second row. Fields 22 to 27 are fixed
            ' fillers whose lengths the literals set, for example 30 spaces in field 22 and 20 in
            ' field 27.
            RcMovim.Fields(21).Value = "D"
            RcMovim.Fields(22).Value = "                              "
            RcMovim.Fields(23).Value = "000000"
            RcMovim.Fields(24).Value = "       "
            RcMovim.Fields(25).Value = " "
            RcMovim.Fields(26).Value = " "
            RcMovim.Fields(27).Value = "                    "
            ' Update writes the D row to the file before the next AddNew starts the A row; the
            ' pair shares field 7 and differs in field 8.
            RcMovim.Update()


            ' The A row repeats the header fields with coprotriga 002 and puts the accounts the
            ' other way round.
            RcMovim.AddNew()
            ' coesercizio
            RcMovim.Fields(0).Value = lblCF.Text
            ' coazienda
            RcMovim.Fields(1).Value = lblPIVA.Text
            ' deazienda
            RcMovim.Fields(2).Value = Trim(Mid(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") + 1, 30))
            ' cosottaz
            RcMovim.Fields(3).Value = Costanti.Fields(1).Value
            ' cocontatz
            RcMovim.Fields(4).Value = Costanti.Fields(2).Value
            ' cotipocontaz
            RcMovim.Fields(5).Value = "P"
            ' coflunico
            RcMovim.Fields(6).Value = "N"
            ' conumregcont
            RcMovim.Fields(7).Value = VB6.Format(CStr(NrRiga), "0000000")
            ' coprotriga
            RcMovim.Fields(8).Value = VB6.Format(CStr(2), "000")
            ' codatareg
            RcMovim.Fields(9).Value = Data
            ' Mirror of the D row test: the item's account comes here when the amount is negative,
            ' otherwise the Costanti field 0 account does.
            If lstvDatabase.Items(ProtRiga).SubItems(5).Text <= 0 Then
              If lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(3).Value Or lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(4).Value Then
                RcMovim.Fields(10).Value = Replace(lstvDatabase.Items(ProtRiga).Text, ".", "") & Costanti.Fields(5).Value ' coconto
              Else
                RcMovim.Fields(10).Value = Replace(lstvDatabase.Items(ProtRiga).Text, ".", "") ' coconto
              End If
            Else
              RcMovim.Fields(10).Value = Replace(Costanti.Fields(0).Value, ".", "") ' coconto
            End If
            ' cocontresp
            RcMovim.Fields(11).Value = "01"
            ' chgrupconten
            RcMovim.Fields(12).Value = "01"
            ' cinumdocum
            RcMovim.Fields(13).Value = "0000000"
            ' comeseregist
            RcMovim.Fields(14).Value = "0"
            ' cotiporig
            RcMovim.Fields(15).Value = "R"
            ' corestodicpn
            RcMovim.Fields(16).Value = "000"

            ' The item decides the Avere causale only when the item's account is on this row;
            ' otherwise plain Avere is used.
            If lstvDatabase.Items(ProtRiga).SubItems(5).Text <= 0 Then
              If lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(3).Value Then
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Avere Cliente'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              ElseIf lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(4).Value Then
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Avere Fornitore'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              Else
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Avere'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              End If
            Else
              RsCausale = New Recordset
              RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Avere'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
            End If
            If RsCausale.EOF = False Then
              RcMovim.Fields(17).Value = "00" & RsCausale.Fields(0).Value   ' cocausale 
            Else
              MsgBox("La tabella causali non risulta essere compilata correttamente. La procedura viene interrotta.", MsgBoxStyle.Critical, "Controllo")
              Exit Sub
            End If
            RsCausale.Close()
            RsCausale = Nothing

            ' coregiva
            RcMovim.Fields(18).Value = "0"
            ' cocodval
            RcMovim.Fields(19).Value = "P"
            ' coimpreg
            If lstvDatabase.Items(ProtRiga).SubItems(5).Text > 0 Then
              RcMovim.Fields(20).Value = VB6.Format(CStr(lstvDatabase.Items(ProtRiga).SubItems(5).Text * 100), "0000000000000")
            Else
              RcMovim.Fields(20).Value = VB6.Format(CStr((lstvDatabase.Items(ProtRiga).SubItems(5).Text * 100) * -1), "0000000000000")
            End If
            RcMovim.Fields(21).Value = "A"
            RcMovim.Fields(22).Value = "                              "
            RcMovim.Fields(23).Value = "000000"
            RcMovim.Fields(24).Value = "       "
            RcMovim.Fields(25).Value = " "
            RcMovim.Fields(26).Value = " "
            RcMovim.Fields(27).Value = "                    "
            RcMovim.Update()
          End If
          ' Incremented outside the If, so a zero item still uses up a number; each number that is
          ' written marks exactly one D/A pair.
          NrRiga = NrRiga + 1
          pgbTempo.Value = pgbTempo.Value + 1
          ' DoEvents lets the progress bar repaint and the form respond while long lists are
          ' written.
          Application.DoEvents()
        Next
      Else ' not Costanti.Fields("TipoExportSA").Value = "S"
        ' Three passes, each moving the bar one step per item.
        pgbTempo.Maximum = pgbTempo.Maximum * 3
        For ProtRiga = 0 To lstvDatabase.Items.Count - 1
          ' First pass: list column 2, built like the single pass but with the "Apertura" causali.
          If lstvDatabase.Items(ProtRiga).SubItems(2).Text <> 0 Then
            RcMovim.AddNew()
            ' coesercizio
            RcMovim.Fields(0).Value = lblCF.Text
            ' coazienda
            RcMovim.Fields(1).Value = lblPIVA.Text
            ' deazienda
            RcMovim.Fields(2).Value = Trim(Mid(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") + 1, 30))
            ' cosottaz
            RcMovim.Fields(3).Value = Costanti.Fields(1).Value
            ' cocontatz
            RcMovim.Fields(4).Value = Costanti.Fields(2).Value
            ' cotipocontaz
            RcMovim.Fields(5).Value = "P"
            ' coflunico
            RcMovim.Fields(6).Value = "N"
            ' conumregcont
            RcMovim.Fields(7).Value = VB6.Format(CStr(NrRiga), "0000000")
            ' coprotriga
            RcMovim.Fields(8).Value = VB6.Format(CStr(1), "000")
            ' codatareg
            RcMovim.Fields(9).Value = Data
            If lstvDatabase.Items(ProtRiga).SubItems(2).Text > 0 Then
              If lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(3).Value Or lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(4).Value Then
                RcMovim.Fields(10).Value = Replace(lstvDatabase.Items(ProtRiga).Text, ".", "") & Costanti.Fields(5).Value ' coconto
              Else
                RcMovim.Fields(10).Value = Replace(lstvDatabase.Items(ProtRiga).Text, ".", "") ' coconto
              End If
            Else
              RcMovim.Fields(10).Value = Replace(Costanti.Fields(0).Value, ".", "") ' coconto
            End If
            ' cocontresp
            RcMovim.Fields(11).Value = "01"
            ' chgrupconten
            RcMovim.Fields(12).Value = "01"
            ' cinumdocum
            RcMovim.Fields(13).Value = "0000000"
            ' comeseregist
            RcMovim.Fields(14).Value = "0"
            ' cotiporig
            RcMovim.Fields(15).Value = "R"
            ' corestodicpn
            RcMovim.Fields(16).Value = "000"

            ' Same side and item rules as the other passes, but Tipo takes the "Apertura" variants
            ' of the Dare causali.
            If lstvDatabase.Items(ProtRiga).SubItems(2).Text > 0 Then
              If lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(3).Value Then
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Dare Cliente Apertura'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              ElseIf lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(4).Value Then
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Dare Fornitore Apertura'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              Else
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Dare Apertura'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              End If
            Else
              RsCausale = New Recordset
              RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Dare Apertura'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
            End If
            If RsCausale.EOF = False Then
              RcMovim.Fields(17).Value = "00" & RsCausale.Fields(0).Value   ' cocausale 
            Else
              MsgBox("La tabella causali non risulta essere compilata correttamente. La procedura viene interrotta.", MsgBoxStyle.Critical, "Controllo")
              Exit Sub
            End If
            RsCausale.Close()
            RsCausale = Nothing
            ' coregiva
            RcMovim.Fields(18).Value = "0"
            ' cocodval
            RcMovim.Fields(19).Value = "P"
            ' coimpreg
            If lstvDatabase.Items(ProtRiga).SubItems(2).Text > 0 Then
              RcMovim.Fields(20).Value = VB6.Format(CStr(lstvDatabase.Items(ProtRiga).SubItems(2).Text * 100), "0000000000000")
            Else
              RcMovim.Fields(20).Value = VB6.Format(CStr((lstvDatabase.Items(ProtRiga).SubItems(2).Text * 100) * -1), "0000000000000")
            End If
            RcMovim.Fields(21).Value = "D"
            RcMovim.Fields(22).Value = "                              "
            RcMovim.Fields(23).Value = "000000"
            RcMovim.Fields(24).Value = "       "
            RcMovim.Fields(25).Value = " "
            RcMovim.Fields(26).Value = " "
            RcMovim.Fields(27).Value = "                    "
            RcMovim.Update()


            RcMovim.AddNew()
            ' coesercizio
            RcMovim.Fields(0).Value = lblCF.Text
            ' coazienda
            RcMovim.Fields(1).Value = lblPIVA.Text
            ' deazienda
            RcMovim.Fields(2).Value = Trim(Mid(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") + 1, 30))
            ' cosottaz
            RcMovim.Fields(3).Value = Costanti.Fields(1).Value
            ' cocontatz
            RcMovim.Fields(4).Value = Costanti.Fields(2).Value
            ' cotipocontaz
            RcMovim.Fields(5).Value = "P"
            ' coflunico
            RcMovim.Fields(6).Value = "N"
            ' conumregcont
            RcMovim.Fields(7).Value = VB6.Format(CStr(NrRiga), "0000000")
            ' coprotriga
            RcMovim.Fields(8).Value = VB6.Format(CStr(2), "000")
            ' codatareg
            RcMovim.Fields(9).Value = Data
            If lstvDatabase.Items(ProtRiga).SubItems(2).Text <= 0 Then
              If lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(3).Value Or lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(4).Value Then
                RcMovim.Fields(10).Value = Replace(lstvDatabase.Items(ProtRiga).Text, ".", "") & Costanti.Fields(5).Value ' coconto
              Else
                RcMovim.Fields(10).Value = Replace(lstvDatabase.Items(ProtRiga).Text, ".", "") ' coconto
              End If
            Else
              RcMovim.Fields(10).Value = Replace(Costanti.Fields(0).Value, ".", "") ' coconto
            End If
            ' cocontresp
            RcMovim.Fields(11).Value = "01"
            ' chgrupconten
            RcMovim.Fields(12).Value = "01"
            ' cinumdocum
            RcMovim.Fields(13).Value = "0000000"
            ' comeseregist
            RcMovim.Fields(14).Value = "0"
            ' cotiporig
            RcMovim.Fields(15).Value = "R"
            ' corestodicpn
            RcMovim.Fields(16).Value = "000"

            ' The Avere side of the first pass also uses the "Apertura" variants.
            If lstvDatabase.Items(ProtRiga).SubItems(2).Text <= 0 Then
              If lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(3).Value Then
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Avere Cliente Apertura'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              ElseIf lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(4).Value Then
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Avere Fornitore Apertura'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              Else
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Avere Apertura'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              End If
            Else
              RsCausale = New Recordset
              RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Avere Apertura'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
            End If
            If RsCausale.EOF = False Then
              RcMovim.Fields(17).Value = "00" & RsCausale.Fields(0).Value   ' cocausale 
            Else
              MsgBox("La tabella causali non risulta essere compilata correttamente. La procedura viene interrotta.", MsgBoxStyle.Critical, "Controllo")
              Exit Sub
            End If
            RsCausale.Close()
            RsCausale = Nothing
            ' coregiva
            RcMovim.Fields(18).Value = "0"
            ' cocodval
            RcMovim.Fields(19).Value = "P"
            ' coimpreg
            If lstvDatabase.Items(ProtRiga).SubItems(2).Text > 0 Then
              RcMovim.Fields(20).Value = VB6.Format(CStr(lstvDatabase.Items(ProtRiga).SubItems(2).Text * 100), "0000000000000")
            Else
              RcMovim.Fields(20).Value = VB6.Format(CStr((lstvDatabase.Items(ProtRiga).SubItems(2).Text * 100) * -1), "0000000000000")
            End If
            RcMovim.Fields(21).Value = "A"
            RcMovim.Fields(22).Value = "                              "
            RcMovim.Fields(23).Value = "000000"
            RcMovim.Fields(24).Value = "       "
            RcMovim.Fields(25).Value = " "
            RcMovim.Fields(26).Value = " "
            RcMovim.Fields(27).Value = "                    "
            RcMovim.Update()
          End If
          ' NrRiga is not reset between passes, so the next pass continues the numbering: with 5
          ' items the second pass starts at 6.
          NrRiga = NrRiga + 1
          pgbTempo.Value = pgbTempo.Value + 1
          Application.DoEvents()
        Next
        ' Second pass: list column 3, with the plain Dare and Avere causali and the same layout as
        ' the single pass.
        For ProtRiga = 0 To lstvDatabase.Items.Count - 1
          If lstvDatabase.Items(ProtRiga).SubItems(3).Text <> 0 Then
            RcMovim.AddNew()
            ' coesercizio
            RcMovim.Fields(0).Value = lblCF.Text
            ' coazienda
            RcMovim.Fields(1).Value = lblPIVA.Text
            ' deazienda
            RcMovim.Fields(2).Value = Trim(Mid(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") + 1, 30))
            ' cosottaz
            RcMovim.Fields(3).Value = Costanti.Fields(1).Value
            ' cocontatz
            RcMovim.Fields(4).Value = Costanti.Fields(2).Value
            ' cotipocontaz
            RcMovim.Fields(5).Value = "P"
            ' coflunico
            RcMovim.Fields(6).Value = "N"
            ' conumregcont
            RcMovim.Fields(7).Value = VB6.Format(CStr(NrRiga), "0000000")
            ' coprotriga
            RcMovim.Fields(8).Value = VB6.Format(CStr(1), "000")
            ' codatareg
            RcMovim.Fields(9).Value = Data
            If lstvDatabase.Items(ProtRiga).SubItems(3).Text > 0 Then
              If lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(3).Value Or lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(4).Value Then
                RcMovim.Fields(10).Value = Replace(lstvDatabase.Items(ProtRiga).Text, ".", "") & Costanti.Fields(5).Value ' coconto
              Else
                RcMovim.Fields(10).Value = Replace(lstvDatabase.Items(ProtRiga).Text, ".", "") ' coconto
              End If
            Else
              RcMovim.Fields(10).Value = Replace(Costanti.Fields(0).Value, ".", "") ' coconto
            End If
            ' cocontresp
            RcMovim.Fields(11).Value = "01"
            ' chgrupconten
            RcMovim.Fields(12).Value = "01"
            ' cinumdocum
            RcMovim.Fields(13).Value = "0000000"
            ' comeseregist
            RcMovim.Fields(14).Value = "0"
            ' cotiporig
            RcMovim.Fields(15).Value = "R"
            ' corestodicpn
            RcMovim.Fields(16).Value = "000"

            If lstvDatabase.Items(ProtRiga).SubItems(3).Text > 0 Then
              If lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(3).Value Then
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Dare Cliente'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              ElseIf lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(4).Value Then
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Dare Fornitore'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              Else
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Dare'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              End If
            Else
              RsCausale = New Recordset
              RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Dare'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
            End If
            ' A missing causale ends the export here too; the rows from the first pass remain in
            ' MOVIM.txt.
            If RsCausale.EOF = False Then
              RcMovim.Fields(17).Value = "00" & RsCausale.Fields(0).Value   ' cocausale 
            Else
              MsgBox("La tabella causali non risulta essere compilata correttamente. La procedura viene interrotta.", MsgBoxStyle.Critical, "Controllo")
              Exit Sub
            End If
            RsCausale.Close()
            RsCausale = Nothing
            ' coregiva
            RcMovim.Fields(18).Value = "0"
            ' cocodval
            RcMovim.Fields(19).Value = "P"
            ' coimpreg
            If lstvDatabase.Items(ProtRiga).SubItems(3).Text > 0 Then
              RcMovim.Fields(20).Value = VB6.Format(CStr(lstvDatabase.Items(ProtRiga).SubItems(3).Text * 100), "0000000000000")
            Else
              RcMovim.Fields(20).Value = VB6.Format(CStr((lstvDatabase.Items(ProtRiga).SubItems(3).Text * 100) * -1), "0000000000000")
            End If
            RcMovim.Fields(21).Value = "D"
            RcMovim.Fields(22).Value = "                              "
            RcMovim.Fields(23).Value = "000000"
            RcMovim.Fields(24).Value = "       "
            RcMovim.Fields(25).Value = " "
            RcMovim.Fields(26).Value = " "
            RcMovim.Fields(27).Value = "                    "
            RcMovim.Update()


            RcMovim.AddNew()
            ' coesercizio
            RcMovim.Fields(0).Value = lblCF.Text
            ' coazienda
            RcMovim.Fields(1).Value = lblPIVA.Text
            ' deazienda
            RcMovim.Fields(2).Value = Trim(Mid(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") + 1, 30))
            ' cosottaz
            RcMovim.Fields(3).Value = Costanti.Fields(1).Value
            ' cocontatz
            RcMovim.Fields(4).Value = Costanti.Fields(2).Value
            ' cotipocontaz
            RcMovim.Fields(5).Value = "P"
            ' coflunico
            RcMovim.Fields(6).Value = "N"
            ' conumregcont
            RcMovim.Fields(7).Value = VB6.Format(CStr(NrRiga), "0000000")
            ' coprotriga
            RcMovim.Fields(8).Value = VB6.Format(CStr(2), "000")
            ' codatareg
            RcMovim.Fields(9).Value = Data
            If lstvDatabase.Items(ProtRiga).SubItems(3).Text <= 0 Then
              If lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(3).Value Or lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(4).Value Then
                RcMovim.Fields(10).Value = Replace(lstvDatabase.Items(ProtRiga).Text, ".", "") & Costanti.Fields(5).Value ' coconto
              Else
                RcMovim.Fields(10).Value = Replace(lstvDatabase.Items(ProtRiga).Text, ".", "") ' coconto
              End If
            Else
              RcMovim.Fields(10).Value = Replace(Costanti.Fields(0).Value, ".", "") ' coconto
            End If
            ' cocontresp
            RcMovim.Fields(11).Value = "01"
            ' chgrupconten
            RcMovim.Fields(12).Value = "01"
            ' cinumdocum
            RcMovim.Fields(13).Value = "0000000"
            ' comeseregist
            RcMovim.Fields(14).Value = "0"
            ' cotiporig
            RcMovim.Fields(15).Value = "R"
            ' corestodicpn
            RcMovim.Fields(16).Value = "000"

            If lstvDatabase.Items(ProtRiga).SubItems(3).Text <= 0 Then
              If lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(3).Value Then
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Avere Cliente'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              ElseIf lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(4).Value Then
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Avere Fornitore'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              Else
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Avere'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              End If
            Else
              RsCausale = New Recordset
              RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Avere'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
            End If
            If RsCausale.EOF = False Then
              RcMovim.Fields(17).Value = "00" & RsCausale.Fields(0).Value   ' cocausale 
            Else
              MsgBox("La tabella causali non risulta essere compilata correttamente. La procedura viene interrotta.", MsgBoxStyle.Critical, "Controllo")
              Exit Sub
            End If
            RsCausale.Close()
            RsCausale = Nothing

            ' coregiva
            RcMovim.Fields(18).Value = "0"
            ' cocodval
            RcMovim.Fields(19).Value = "P"
            ' coimpreg
            If lstvDatabase.Items(ProtRiga).SubItems(3).Text > 0 Then
              RcMovim.Fields(20).Value = VB6.Format(CStr(lstvDatabase.Items(ProtRiga).SubItems(3).Text * 100), "0000000000000")
            Else
              RcMovim.Fields(20).Value = VB6.Format(CStr((lstvDatabase.Items(ProtRiga).SubItems(3).Text * 100) * -1), "0000000000000")
            End If
            RcMovim.Fields(21).Value = "A"
            RcMovim.Fields(22).Value = "                              "
            RcMovim.Fields(23).Value = "000000"
            RcMovim.Fields(24).Value = "       "
            RcMovim.Fields(25).Value = " "
            RcMovim.Fields(26).Value = " "
            RcMovim.Fields(27).Value = "                    "
            RcMovim.Update()
          End If
          NrRiga = NrRiga + 1
          pgbTempo.Value = pgbTempo.Value + 1
          Application.DoEvents()
        Next

        ' Third pass: list column 4. Here the sides are the other way round from the earlier
        ' passes. The item's account and item-based causale go on the D row when the amount is
        ' negative, and on the A row when it is positive.
        For ProtRiga = 0 To lstvDatabase.Items.Count - 1
          If lstvDatabase.Items(ProtRiga).SubItems(4).Text <> 0 Then
            RcMovim.AddNew()
            ' coesercizio
            RcMovim.Fields(0).Value = lblCF.Text
            ' coazienda
            RcMovim.Fields(1).Value = lblPIVA.Text
            ' deazienda
            RcMovim.Fields(2).Value = Trim(Mid(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") + 1, 30))
            ' cosottaz
            RcMovim.Fields(3).Value = Costanti.Fields(1).Value
            ' cocontatz
            RcMovim.Fields(4).Value = Costanti.Fields(2).Value
            ' cotipocontaz
            RcMovim.Fields(5).Value = "P"
            ' coflunico
            RcMovim.Fields(6).Value = "N"
            ' conumregcont
            RcMovim.Fields(7).Value = VB6.Format(CStr(NrRiga), "0000000")
            ' coprotriga
            RcMovim.Fields(8).Value = VB6.Format(CStr(1), "000")
            ' codatareg
            RcMovim.Fields(9).Value = Data
            ' Example: -50 in column 4 puts the item's account on this D row and the Costanti
            ' field 0 account on the A row, both with amount "0000000005000".
            If lstvDatabase.Items(ProtRiga).SubItems(4).Text <= 0 Then
              If lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(3).Value Or lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(4).Value Then
                RcMovim.Fields(10).Value = Replace(lstvDatabase.Items(ProtRiga).Text, ".", "") & Costanti.Fields(5).Value ' coconto
              Else
                RcMovim.Fields(10).Value = Replace(lstvDatabase.Items(ProtRiga).Text, ".", "") ' coconto
              End If
            Else
              RcMovim.Fields(10).Value = Replace(Costanti.Fields(0).Value, ".", "") ' coconto
            End If
            ' cocontresp
            RcMovim.Fields(11).Value = "01"
            ' chgrupconten
            RcMovim.Fields(12).Value = "01"
            ' cinumdocum
            RcMovim.Fields(13).Value = "0000000"
            ' comeseregist
            RcMovim.Fields(14).Value = "0"
            ' cotiporig
            RcMovim.Fields(15).Value = "R"
            ' corestodicpn
            RcMovim.Fields(16).Value = "000"

            If lstvDatabase.Items(ProtRiga).SubItems(4).Text <= 0 Then
              If lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(3).Value Then
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Dare Cliente'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              ElseIf lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(4).Value Then
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Dare Fornitore'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              Else
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Dare'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              End If
            Else
              RsCausale = New Recordset
              RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Dare'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
            End If
            If RsCausale.EOF = False Then
              RcMovim.Fields(17).Value = "00" & RsCausale.Fields(0).Value   ' cocausale
            Else
              MsgBox("La tabella causali non risulta essere compilata correttamente. La procedura viene interrotta.", MsgBoxStyle.Critical, "Controllo")
              Exit Sub
            End If
            RsCausale.Close()
            RsCausale = Nothing
            ' coregiva
            RcMovim.Fields(18).Value = "0"
            ' cocodval
            RcMovim.Fields(19).Value = "P"
            ' coimpreg
            If lstvDatabase.Items(ProtRiga).SubItems(4).Text > 0 Then
              RcMovim.Fields(20).Value = VB6.Format(CStr(lstvDatabase.Items(ProtRiga).SubItems(4).Text * 100), "0000000000000")
            Else
              RcMovim.Fields(20).Value = VB6.Format(CStr((lstvDatabase.Items(ProtRiga).SubItems(4).Text * 100) * -1), "0000000000000")
            End If
            RcMovim.Fields(21).Value = "D"
            RcMovim.Fields(22).Value = "                              "
            RcMovim.Fields(23).Value = "000000"
            RcMovim.Fields(24).Value = "       "
            RcMovim.Fields(25).Value = " "
            RcMovim.Fields(26).Value = " "
            RcMovim.Fields(27).Value = "                    "
            RcMovim.Update()


            RcMovim.AddNew()
            ' coesercizio
            RcMovim.Fields(0).Value = lblCF.Text
            ' coazienda
            RcMovim.Fields(1).Value = lblPIVA.Text
            ' deazienda
            RcMovim.Fields(2).Value = Trim(Mid(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") + 1, 30))
            ' cosottaz
            RcMovim.Fields(3).Value = Costanti.Fields(1).Value
            ' cocontatz
            RcMovim.Fields(4).Value = Costanti.Fields(2).Value
            ' cotipocontaz
            RcMovim.Fields(5).Value = "P"
            ' coflunico
            RcMovim.Fields(6).Value = "N"
            ' conumregcont
            RcMovim.Fields(7).Value = VB6.Format(CStr(NrRiga), "0000000")
            ' coprotriga
            RcMovim.Fields(8).Value = VB6.Format(CStr(2), "000")
            ' codatareg
            RcMovim.Fields(9).Value = Data
            ' For a positive column 4 amount the item's account and its Avere causale go on this A
            ' row, and the D row holds the counterpart.
            If lstvDatabase.Items(ProtRiga).SubItems(4).Text > 0 Then
              If lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(3).Value Or lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(4).Value Then
                RcMovim.Fields(10).Value = Replace(lstvDatabase.Items(ProtRiga).Text, ".", "") & Costanti.Fields(5).Value ' coconto
              Else
                RcMovim.Fields(10).Value = Replace(lstvDatabase.Items(ProtRiga).Text, ".", "") ' coconto
              End If
            Else
              RcMovim.Fields(10).Value = Replace(Costanti.Fields(0).Value, ".", "") ' coconto
            End If
            ' cocontresp
            RcMovim.Fields(11).Value = "01"
            ' chgrupconten
            RcMovim.Fields(12).Value = "01"
            ' cinumdocum
            RcMovim.Fields(13).Value = "0000000"
            ' comeseregist
            RcMovim.Fields(14).Value = "0"
            ' cotiporig
            RcMovim.Fields(15).Value = "R"
            ' corestodicpn
            RcMovim.Fields(16).Value = "000"

            If lstvDatabase.Items(ProtRiga).SubItems(4).Text > 0 Then
              If lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(3).Value Then
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Avere Cliente'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              ElseIf lstvDatabase.Items(ProtRiga).Text = Costanti.Fields(4).Value Then
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Avere Fornitore'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              Else
                RsCausale = New Recordset
                RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Avere'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
              End If
            Else
              RsCausale = New Recordset
              RsCausale.Open("SELECT * FROM [CausaliJaldarel] WHERE [Tipo]='Avere'", Base, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdUnspecified)
            End If
            If RsCausale.EOF = False Then
              RcMovim.Fields(17).Value = "00" & RsCausale.Fields(0).Value   ' cocausale 
            Else
              MsgBox("La tabella causali non risulta essere compilata correttamente. La procedura viene interrotta.", MsgBoxStyle.Critical, "Controllo")
              Exit Sub
            End If
            RsCausale.Close()
            ' coregiva
            RcMovim.Fields(18).Value = "0"
            ' cocodval
            RcMovim.Fields(19).Value = "P"
            ' coimpreg
            If lstvDatabase.Items(ProtRiga).SubItems(4).Text > 0 Then
              RcMovim.Fields(20).Value = VB6.Format(CStr(lstvDatabase.Items(ProtRiga).SubItems(4).Text * 100), "0000000000000")
            Else
              RcMovim.Fields(20).Value = VB6.Format(CStr((lstvDatabase.Items(ProtRiga).SubItems(4).Text * 100) * -1), "0000000000000")
            End If
            RcMovim.Fields(21).Value = "A"
            RcMovim.Fields(22).Value = "                              "
            RcMovim.Fields(23).Value = "000000"
            RcMovim.Fields(24).Value = "       "
            RcMovim.Fields(25).Value = " "
            RcMovim.Fields(26).Value = " "
            RcMovim.Fields(27).Value = "                    "
            RcMovim.Update()
          End If
          NrRiga = NrRiga + 1
          pgbTempo.Value = pgbTempo.Value + 1
          Application.DoEvents()
        Next
      End If

      ' MOVIM.txt is closed before the same variable is reopened on AZIEURO.txt.
      RcMovim.Close()
      RcMovim = Nothing

      ' Esporto il file delle aziende

      RcMovim = New Recordset
      ' AZIEURO.txt gets one record. Its fields 0 to 4 hold the same values as fields 0 to 4 of
      ' every movement row, and field 5 is fixed to "E".
      RcMovim.Open("AZIEURO.txt", Connessione, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)
      RcMovim.AddNew()
      ' cocodazi
      RcMovim.Fields(0).Value = lblCF.Text
      ' cocodazife
      RcMovim.Fields(1).Value = lblPIVA.Text
      ' cocodvers
      RcMovim.Fields(2).Value = Trim(Mid(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") + 1, 30))
      ' codecazi
      RcMovim.Fields(3).Value = Costanti.Fields(1).Value
      ' codecvers
      RcMovim.Fields(4).Value = Costanti.Fields(2).Value
      ' cotipo
      RcMovim.Fields(5).Value = "E"
      RcMovim.Update()
      RcMovim.Close()
      ' Costanti stays open for the whole export, because every row reads from it, and is closed
      ' only once both files are complete.
      Costanti.Close()

      ' The connection is closed before the files are renamed and copied, so the driver no longer
      ' holds them.
      Connessione.Close()
      ' Creo il file FCP tramite shell
      Dim Percorso As String
      Dim FileBat As System.IO.StreamWriter

      ' GetTempPath returns the path with a trailing separator, which is why names are appended to
      ' Cartella directly.
      Cartella = System.IO.Path.GetTempPath

      ' AbacoApp is the folder the batch file hands to the packer as input; it receives the two
      ' files copied below.
      If Not System.IO.Directory.Exists(Cartella & "AbacoApp") Then
        System.IO.Directory.CreateDirectory(Cartella & "AbacoApp")
      End If
      ' Lascio l'estensione del file non posso usare
      '   il TXT perchè se  no non riconosce ilt ipo di database
      Rename(CartellaDtb & "\MOVIM.txt", CartellaDtb & "\movim")
      Rename(CartellaDtb & "\AZIEURO.txt", CartellaDtb & "\azieuro")

      ' The copies in CartellaDtb stay where they are; the next run deletes them at its start.
      FileCopy(CartellaDtb & "\movim", Cartella & "AbacoApp\movim")
      FileCopy(CartellaDtb & "\azieuro", Cartella & "AbacoApp\azieuro")

      ' Leftovers from an earlier run are removed so the new batch and packer replace them.
      If VerifyFile(Cartella & "creazip.bat") = True Then
        Kill(Cartella & "creazip.bat")
      End If

      If VerifyFile(Cartella & "gzcpio32.exe") = True Then
        Kill(Cartella & "gzcpio32.exe")
      End If

      ' An archive left by an earlier run that stopped half-way would end the wait below at once.
      If VerifyFile(Cartella & "s2s.fcp") = True Then
        Kill(Cartella & "s2s.fcp")
      End If

      ' The packer must sit in the application's folder; if it is missing, FileCopy raises an
      ' error and errori ends the export.
      Percorso = My.Application.Info.DirectoryPath & "\"

      FileCopy(Percorso & "gzcpio32.exe", Cartella & "gzcpio32.exe")

      ' False overwrites any existing batch file. The batch changes into the temp folder and runs
      ' the packer with AbacoApp as input and s2s.fcp as output, both relative to that folder.
      FileBat = New System.IO.StreamWriter(Cartella & "creazip.bat", False, System.Text.Encoding.ASCII)
      Using FileBat
        ' The path is quoted because the temp folder may contain spaces.
        FileBat.WriteLine("CD " & Chr(34) & Cartella & Chr(34))
        FileBat.WriteLine("gzcpio32.exe AbacoApp s2s.fcp")
        FileBat.Close()
      End Using
      ' Loops until the batch file is visible. It was just written and closed, so the first check
      ' normally succeeds; this loop has no time limit.
      Do
        If VerifyFile(Cartella & "creazip.bat") = True Then
          Exit Do
        End If
      Loop
      ' The code reads no result from ApriLink; it only polls for the archive below.
      ApriLink(Cartella & "creazip.bat")

      ' Polls until the archive exists, for at most 30 seconds; a packer that fails or is missing
      ' stops the export there.
      Dim Limite As Date = DateAdd(DateInterval.Second, 30, Now)
      Do
        If VerifyFile(Cartella & "s2s.fcp") = True Then
          Exit Do
        End If
        If Now > Limite Then
          MsgBox("Il file s2s.fcp non è stato creato. La procedura viene interrotta.", MsgBoxStyle.Critical, "Controllo")
          ' Leaving here skips the cleanup below, so the temp files stay until the next run
          ' deletes or overwrites them.
          Exit Sub
        End If
        ' Sleep keeps the poll from spinning, and DoEvents keeps the form painting during the
        ' wait.
        System.Threading.Thread.Sleep(100)
        Application.DoEvents()
      Loop

      Percorso = ""

      Dim SceltaCartella As New FolderBrowserDialog

      SceltaCartella.Description = "Indicare il percorso dove salvare il file"
      If SceltaCartella.ShowDialog = Windows.Forms.DialogResult.OK Then
        Percorso = SceltaCartella.SelectedPath

        ' Adds the separator only when it is missing; a drive root such as D:\ already ends with
        ' one.
        If Strings.Right(Percorso, 1) <> "\" Then
          Percorso = Percorso & "\"
        End If
        ' The message follows the copy, so a copy error is reported through errori instead.
        FileCopy(Cartella & "s2s.fcp", Percorso & "s2s.fcp")
        MsgBox("Elaborazione terminata con successo.", MsgBoxStyle.Information, Me.Text)
      Else
        ' Cancelling still runs the cleanup below, so the built archive is deleted and not kept
        ' anywhere.
        MsgBox("Operazione annullata.", MsgBoxStyle.Exclamation, "Controllo")
        Percorso = CartellaDtb
      End If

      ' Kill raises an error for a missing file; errori reports it and the export ends there.
      Kill(Cartella & "creazip.bat")
      ' The packer and the batch are removed with the archive; each run copies or writes them
      ' again.
      Kill(Cartella & "gzcpio32.exe")
      Kill(Cartella & "s2s.fcp")
      ' Only the two files are removed; the AbacoApp folder stays and is reused by the next run.
      Kill(Cartella & "AbacoApp\movim")
      Kill(Cartella & "AbacoApp\azieuro")

    Else
      ' With no Costanti row nothing is written, but the empty MOVIM.txt and AZIEURO.txt copies
      ' stay in CartellaDtb.
      Costanti.Close()
      MsgBox("Dati costanti inesistenti.", MsgBoxStyle.Exclamation, "Controllo Costanti")
    End If
    ' Normal end: without this line execution would run on into the error handler.
    Exit Sub
errori:
    ' The export ends at the first error, so no archive is made from incomplete files.
    Cursor.Current = Cursors.Default
    ' Err still holds the number and text of the statement that failed, and these are passed to
    ' GestioneErrore with the form's title.
    GestioneErrore(Err.Number, Err.Description, Me.Text, False)
    Exit Sub
  End Sub

#End Region

End Class
