' Shows which external accounts of a company still lack a match. Loading fills a combo with
' companies. Choosing one looks up its studio and its two charts of accounts and writes their code
' and description into the paired labels. Button 0 uses those label codes as query keys to list
' the external accounts with no row in Abbinamenti, and button 1 prints that list. The labels and
' the list view are the only state passed between handlers, so a company must be chosen before
' checking and a check must run before printing.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports ADODB
Public Class frmVerAbbinamenti
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Created in the constructor and attached to lstvDatabase, so every Sort call goes through it;
    ''' the column-click handler only changes its column and direction.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    Private Sub CaricaLoad()
        On Error GoTo errBeep
        Dim RsAziende As New ADODB.Recordset

        lstvDatabase.Items.Clear()
        cmbAzienda.Items.Clear()

        ' The Recordset is opened on a bare table name with a WHERE or ORDER BY suffix, the same
        ' pattern every query in this form uses.
        RsAziende.Open("[Aziende] ORDER BY [CodAzienda]", Base, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        While Not RsAziende.EOF()
            ' Combo entries take the form "code - name", which the selection handler splits back
            ' at the first hyphen to get the code.
            cmbAzienda.Items.Add(RsAziende.Fields(1).Value & " - " & RsAziende.Fields(2).Value)
            RsAziende.MoveNext()
        End While
        RsAziende.Close()

        ' With a single company, selecting it here raises SelectedIndexChanged at once, so the
        ' labels fill without user action.
        If cmbAzienda.Items.Count = 1 Then cmbAzienda.SelectedIndex = 0

        Exit Sub
errBeep:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        ' The error is reported and loading stops, so a failed query is not read in a loop.
        Exit Sub

    End Sub

    Private Sub frmVerAbbinamenti_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo errBeep

        CaricaLoad()
        Exit Sub
errBeep:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        ' Resume Next continues after the call, so the form still opens with whatever was loaded.
        Resume Next
    End Sub

    Private Function SqlText(ByVal Value As Object) As String
        ' Appending an empty string turns the value into text, and each single quote is doubled,
        ' so O'Neil becomes O''Neil inside a quoted SQL literal.
        Return Replace(Value & "", "'", "''")
    End Function

    Private Sub cmbAzienda_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbAzienda.SelectedIndexChanged
        Dim RsAzienda As New ADODB.Recordset
        Dim RsStudio As New ADODB.Recordset
        Dim RsPDCEsterno As New ADODB.Recordset
        Dim RsPDCJaldarel As New ADODB.Recordset

        On Error GoTo errBeep
        ' All labels are cleared first so a company with no match in a lookup table shows blanks
        ' rather than the previous company's values.
        lstvDatabase.Items.Clear()
        lblStudio(0).Text = ""
        lblStudio(1).Text = ""
        lblPDCEsterno(0).Text = ""
        lblPDCEsterno(1).Text = ""
        lblPDCJaldarel(0).Text = ""
        lblPDCJaldarel(1).Text = ""

        If Len(cmbAzienda.Text) > 0 Then
            ' The code is the text before the first hyphen, trimmed: "A01 - Rossi" gives InStr 5,
            ' Left of 4 characters "A01 ", then "A01".
            RsAzienda.Open("[Aziende] WHERE [CodAzienda]='" & FmtSQLPar(Trim(VB.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))) & "'", Base, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

            If Not RsAzienda.EOF Then
                RsStudio = New ADODB.Recordset
                ' Company field 0 keys the studio, field 6 the external chart and field 5 the
                ' internal chart; in each label pair, index 0 gets the code and index 1 the
                ' description.
                RsStudio.Open("[StudiJaldarel] WHERE [Codice] = '" & SqlText(RsAzienda.Fields(0).Value) & "'", Base, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

                If Not RsStudio.EOF Then
                    lblStudio(0).Text = RsStudio.Fields(0).Value
                    lblStudio(1).Text = RsStudio.Fields(1).Value
                End If
                RsStudio.Close()

                RsPDCEsterno = New ADODB.Recordset
                RsPDCEsterno.Open("[PDCEsterno] WHERE [Codice] = '" & SqlText(RsAzienda.Fields(6).Value) & "'", Base, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

                If Not RsPDCEsterno.EOF Then
                    lblPDCEsterno(0).Text = RsPDCEsterno.Fields(0).Value
                    lblPDCEsterno(1).Text = RsPDCEsterno.Fields(1).Value
                End If
                RsPDCEsterno.Close()

                RsPDCJaldarel = New ADODB.Recordset
                RsPDCJaldarel.Open("[PDCJaldarel] WHERE [Codice] = '" & SqlText(RsAzienda.Fields(5).Value) & "'", Base, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

                If Not RsPDCJaldarel.EOF Then
                    lblPDCJaldarel(0).Text = RsPDCJaldarel.Fields(0).Value
                    lblPDCJaldarel(1).Text = RsPDCJaldarel.Fields(1).Value
                End If
                RsPDCJaldarel.Close()
            End If
            RsAzienda.Close()
        End If

        RsAzienda = Nothing
        RsStudio = Nothing
        RsPDCEsterno = Nothing
        RsPDCJaldarel = Nothing
        Exit Sub
errBeep:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        ' Resume Next skips only the failing statement, so the remaining lookups still run and
        ' fill their labels.
        Resume Next

    End Sub
    Private Sub cmdComando_Click(ByVal Index As Short)
        Dim objx As ListViewItem
        Dim RsContiEsterno As New ADODB.Recordset
        Dim RsAbbinamenti As New ADODB.Recordset
        Dim Contr As Boolean

        On Error GoTo errBeep

        Select Case Index
            Case 0
                ' Contr stays True only when no unmatched account is found, including when the
                ' external chart has no accounts, and then triggers the message below.
                Contr = True
                lstvDatabase.Items.Clear()
                Me.Cursor = Cursors.WaitCursor

                RsContiEsterno.Open("[ContiEsterno] WHERE [CodPDC]='" & SqlText(Trim(lblPDCEsterno(0).Text)) & "'", Base, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

                While Not RsContiEsterno.EOF
                    RsAbbinamenti = New ADODB.Recordset
                    ' One query per external account: an account counts as matched only if a row
                    ' has the same studio, internal chart, external chart and account code, taken
                    ' from the labels and field 1.
                    RsAbbinamenti.Open("[Abbinamenti] WHERE [CodStudioJaldarel]='" & SqlText(lblStudio(0).Text) & "' AND [CodPDCJaldarel] ='" & SqlText(lblPDCJaldarel(0).Text) & "' AND [CodPDCEsterno]='" & SqlText(lblPDCEsterno(0).Text) & "' AND [ContiEsterno]='" & SqlText(RsContiEsterno.Fields(1).Value) & "'", Base, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                    If RsAbbinamenti.EOF Then
                        objx = New ListViewItem
                        objx.Text = RsContiEsterno.Fields(1).Value
                        ' A null description still adds an empty subitem, so every row has
                        ' SubItems(1), which Stampa reads for each line.
                        If Not IsDBNull(RsContiEsterno.Fields(2).Value) Then
                            objx.SubItems.Add(RsContiEsterno.Fields(2).Value)
                        Else
                            objx.SubItems.Add("")
                        End If
                        lstvDatabase.Items.Add(objx)
                        Contr = False
                    End If
                    RsAbbinamenti.Close()
                    RsAbbinamenti = Nothing
                    RsContiEsterno.MoveNext()
                End While
                RsContiEsterno.Close()
                RsContiEsterno = Nothing
                If Contr Then MsgBox("Non esistono conti non abbinati.", MsgBoxStyle.Information, "Controllo")
                Me.Cursor = Cursors.Default

            Case 1
                Stampa()
            Case 3
                Me.Close()
                Me.Dispose()
        End Select
        Exit Sub
errBeep:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        ' The error jump skips the normal cursor reset, so it is restored here.
        Me.Cursor = Cursors.Default
        Exit Sub
    End Sub
    Private Sub Stampa()
        Dim StrOut As StreamWriter
        Dim y As Short
        On Error GoTo errBeep
        ' Any earlier report is removed so the file holds only this run's list.
        If VerifyFile(CartellaDtb & "\VerAbbinamenti.txt") Then Kill(CartellaDtb & "\VerAbbinamenti.txt")

        StrOut = File.CreateText(CartellaDtb & "\VerAbbinamenti.txt")

        StrOut.WriteLine("                                ")
        StrOut.WriteLine("                                ")
        StrOut.WriteLine("________________________________")
        StrOut.WriteLine("                                ")
        StrOut.WriteLine("Conti Non Abbinati              ")
        StrOut.WriteLine("________________________________")
        StrOut.WriteLine("Azienda: " & cmbAzienda.Text)
        StrOut.WriteLine("Studio: " & lblStudio(0).Text & " - " & lblStudio(1).Text)
        StrOut.WriteLine("PDC B.Point: " & lblPDCJaldarel(0).Text & " - " & lblPDCJaldarel(1).Text)
        StrOut.WriteLine("PDC Esterno: " & lblPDCEsterno(0).Text & " - " & lblPDCEsterno(1).Text)
        StrOut.WriteLine("                                ")

        ' Rows are written in the list view's current order, so a column sort made by the user
        ' carries into the report.
        For y = 0 To lstvDatabase.Items.Count - 1
            StrOut.WriteLine(lstvDatabase.Items(y).Text & " - " & lstvDatabase.Items(y).SubItems(1).Text)
        Next
        StrOut.Flush()
        StrOut.Close()

        ' ApriLink is called only if the file exists after writing.
        If VerifyFile(CartellaDtb & "\VerAbbinamenti.txt") Then ApriLink(CartellaDtb & "\VerAbbinamenti.txt")
        Exit Sub
errBeep:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        ' Resume Next lets a failed write skip one line and carry on to the rest of the report.
        Resume Next
    End Sub


    ''' <summary>
    ''' Clicking the sorted column again flips its direction; for example, an ascending sort on
    ''' column 1 becomes descending, while clicking column 0 switches to it in ascending order.
    ''' </summary>
    Private Sub lstvDatabase_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvDatabase.ColumnClick

        ' Se si è cliccato sulla stessa colonna cliccata in precedenza
        ' allora inverte l'ordinamento
        If e.Column = lvwColumnSorter.SortColumn Then
            If lvwColumnSorter.Order = SortOrder.Ascending Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If

        Else
            ' Imposta il numero di colonna da ordinare
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        ' Effettua l'ordinamento
        lstvDatabase.Sort()

    End Sub


    Public Sub New()
        MyBase.New()

        'Chiamata necessaria per Progettazione Windows Form.
        InitializeComponent()

        ' Create an instance of a ListView column sorter and assign it to the ListView control.
        lvwColumnSorter = New ListViewColumnSorter()
        ' Setting ListViewItemSorter makes the ListView compare rows with this object whenever it
        ' sorts.
        Me.lstvDatabase.ListViewItemSorter = lvwColumnSorter

    End Sub

    ''' <summary>
    ''' The three buttons map to indexes 0, 1 and 3 of cmdComando_Click; no button passes 2, and no
    ''' case handles it.
    ''' </summary>
    Private Sub cmdComando0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando0.Click
        Call cmdComando_Click(0)
    End Sub

    Private Sub cmdComando1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando1.Click
        Call cmdComando_Click(1)
    End Sub

    Private Sub cmdComando3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComando3.Click
        Call cmdComando_Click(3)
    End Sub
End Class
