' Fills a company combo box from the Aziende table when the form loads, then shows the data linked
' to the company the user picks. Load calls CaricaLoad, which adds one "code - name" entry per
' row. Picking an entry raises SelectedIndexChanged, which parses the code back out of that text.
' It then queries StudiJaldarel, PDCEsterno, PDCJaldarel and BilancioJaldarelIndice through the
' shared connection Base, and sets udBilancio before calling CercaBilancio. Every handler sends
' errors to GestioneErrore and then resumes at the following statement.
Option Strict Off
Option Explicit On
Partial Public Class frmRiclBilancio
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Declared WithEvents so that Handles clauses such as the one on
    ''' cmbAzienda.SelectedIndexChanged can bind to these controls.
    ''' </summary>
    Public WithEvents lblCF As System.Windows.Forms.Label
    Public WithEvents lblPIVA As System.Windows.Forms.Label
    Public WithEvents _Label8_3 As System.Windows.Forms.Label
    Public WithEvents _Label8_4 As System.Windows.Forms.Label
    Public WithEvents lblSbilancio3 As System.Windows.Forms.Label
    Public WithEvents lblSbilancio2 As System.Windows.Forms.Label
    Public WithEvents lblSbilancio1 As System.Windows.Forms.Label
    Public WithEvents lblSbilancio0 As System.Windows.Forms.Label
    Public WithEvents ToolTip As System.Windows.Forms.ToolTip
    Public WithEvents lblPDCJaldarel1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents _lstvDatabase_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_5 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_6 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
    Public WithEvents lblStudio0 As System.Windows.Forms.Label
    Public WithEvents lblStudio1 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtBilancio1 As System.Windows.Forms.TextBox
    Public WithEvents lblPDCJaldarel0 As System.Windows.Forms.Label
    Public WithEvents optScelta1 As System.Windows.Forms.RadioButton
    Public WithEvents optScelta0 As System.Windows.Forms.RadioButton
    Public WithEvents lblPDCEsterno0 As System.Windows.Forms.Label
    Public WithEvents lblPDCEsterno1 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents _lstvDatabase_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lstvDatabase_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents lstvDatabase As System.Windows.Forms.ListView
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each entry has the form "code - name", as built by CaricaLoad, and the selection handler
    ''' relies on that shape.
    ''' </summary>
    Public WithEvents cmbAzienda As System.Windows.Forms.ComboBox
#End Region

    Private Sub cmbAzienda_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbAzienda.SelectedIndexChanged

        Dim rsAzi As New ADODB.Recordset
        Dim rs As New ADODB.Recordset

        On Error GoTo errori
        ' Empty text skips all lookups, so every label keeps the values of the previous selection.
        If Len(cmbAzienda.Text) > 0 Then
            lstvDatabase.Items.Clear()
            ' The code is the trimmed text before the first hyphen: "A01 - Rossi" gives InStr 5,
            ' Left of 4 characters "A01 ", then Trim gives "A01".
            rsAzi.Open("SELECT * FROM [Aziende] WHERE [CodAzienda]='" & FmtSQLPar(Trim(Strings.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))) & "'", Base, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsAzi.EOF Then
                ' Aziende columns are read by position: 0 for this lookup, 6 and 5 for the two
                ' chart lookups, 3 and 4 for the tax labels. Reordering the table's columns
                ' changes what is shown.
                rs.Open("SELECT * FROM [StudiJaldarel] WHERE [Codice] = '" & FmtSQLPar(rsAzi.Fields(0).Value & "") & "'", Base, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                ' When no row matches, the labels are cleared, so none keeps the text of the
                ' previously selected company.
                If Not rs.EOF Then
                    ' Option Strict Off lets the field values be assigned to Text without explicit
                    ' conversion.
                    lblStudio0.Text = rs.Fields(0).Value
                    lblStudio1.Text = rs.Fields(1).Value
                Else
                    lblStudio0.Text = ""
                    lblStudio1.Text = ""
                End If
                ' The same variable is closed and replaced by a fresh Recordset before each new
                ' query, because an open Recordset cannot be reopened.
                rs.Close()
                rs = Nothing
                rs = New ADODB.Recordset
                rs.Open("SELECT * FROM [PDCEsterno] WHERE [Codice] = '" & FmtSQLPar(rsAzi.Fields(6).Value & "") & "'", Base, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rs.EOF Then
                    lblPDCEsterno0.Text = rs.Fields(0).Value
                    lblPDCEsterno1.Text = rs.Fields(1).Value
                Else
                    lblPDCEsterno0.Text = ""
                    lblPDCEsterno1.Text = ""
                End If
                rs.Close()
                rs = Nothing
                rs = New ADODB.Recordset
                rs.Open("SELECT * FROM [PDCJaldarel] WHERE [Codice] = '" & FmtSQLPar(rsAzi.Fields(5).Value & "") & "'", Base, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rs.EOF Then
                    lblPDCJaldarel0.Text = rs.Fields(0).Value
                    lblPDCJaldarel1.Text = rs.Fields(1).Value
                Else
                    lblPDCJaldarel0.Text = ""
                    lblPDCJaldarel1.Text = ""
                End If
                rs.Close()
                rs = Nothing
                rs = New ADODB.Recordset
                'Verifica numerazione Bilanci pregressi(in importazione)
                rs.Open("SELECT * FROM [BilancioJaldarelIndice] WHERE [Azienda] ='" & FmtSQLPar(Trim(Strings.Left(cmbAzienda.Text, InStr(1, cmbAzienda.Text, "-") - 1))) & "' ORDER BY [NIndiceBil]", Base, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rs.EOF Then
                    ' Rows are ordered by NIndiceBil, so the last row holds the highest number.
                    ' For indexes 1, 2 and 3, both Maximum and Value become 4, which offers the
                    ' next free number while still allowing earlier ones.
                    rs.MoveLast()
                    ' Maximum is raised before Value is set, because NumericUpDown rejects a value
                    ' above its current maximum.
                    udBilancio.Maximum = CStr(rs.Fields("NIndiceBil").Value + 1)
                    udBilancio.Value = rs.Fields("NIndiceBil").Value + 1
                Else
                    ' A company with no stored balances starts numbering at 1.
                    udBilancio.Maximum = 1
                    udBilancio.Value = 1
                End If
                ' ValueChanged does not fire when the number is the one already shown.
                CercaBilancio()
                rs.Close()
                rs = Nothing
                rs = New ADODB.Recordset

                lblCF.Text = rsAzi.Fields(3).Value
                lblPIVA.Text = rsAzi.Fields(4).Value
                rsAzi.Close()
                rsAzi = Nothing
                rs = Nothing
            Else
                ' With no matching company row, only the recordset is closed, and every label
                ' keeps its earlier text.
                rsAzi.Close()
            End If
        End If
        Exit Sub
errori:
        ' Resume Next continues after the failing statement, so a failed query can leave some
        ' labels updated and others not.
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    Private Sub CaricaLoad()
        Dim rsAzi As New ADODB.Recordset
        On Error GoTo errori

        'CARICA LE AZIENDE
        cmbAzienda.Items.Clear()
        rsAzi.Open("SELECT * FROM [Aziende] ORDER BY [CodAzienda]", Base, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rsAzi.EOF
            ' This builds the "code - name" text that the selection handler later splits at the
            ' first hyphen.
            cmbAzienda.Items.Add(rsAzi.Fields(1).Value & " - " & rsAzi.Fields(2).Value)
            rsAzi.MoveNext()
        Loop
        rsAzi.Close()
        ' With exactly one company, it is selected automatically. That raises
        ' SelectedIndexChanged, so its details are filled in without any user action.
        If cmbAzienda.Items.Count = 1 Then cmbAzienda.SelectedIndex = 0

        Exit Sub
errori:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

    Private Sub frmRiclBilancio_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load

        On Error GoTo errori

        ' All loading happens in CaricaLoad, so the combo box is filled before the user can make a
        ' choice.
        CaricaLoad()

        Exit Sub
errori:
        GestioneErrore(Err.Number, Err.Description, Me.Text, False)
        Resume Next
    End Sub

End Class
