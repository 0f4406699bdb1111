' Holds state shared across the program: the ADODB connection, the print settings read by the
' preview form, and the database folder. It also holds helpers for quoting SQL text, converting
' numbers, opening files through the shell, waiting, pointing Crystal reports at stArchivio.mdb,
' and describing semicolon-delimited text files for import. AttivaStampa stores its arguments in
' the module fields before showing the print form. ListViewColumnSorter orders ListView rows by
' the text of one column.
Imports ADODB
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO

Module basModulo

    ''' <summary>
    ''' Shared by every ADODB query here, including the update check; it must be open before those
    ''' run.
    ''' </summary>
    Public Base As New Connection
    Public VersioneDemo As String
    Public NomeFileReport As String
    Public Anteprima As Boolean
    Public Nomestampa As String
    Public NumeroCopie As Short
    ''' <summary>
    ''' Paths are built by appending "\" and a file name, so the folder is kept without a trailing
    ''' backslash.
    ''' </summary>
    Public CartellaDtb As String
    Public ConnessioneVista As String
    Public RiclBVIConto As String
    Public RiclBVIDescrizione As String
    Public RiclBVIApertura As String
    Public RiclBVIDare As String
    Public RiclBVIAvere As String
    Public RiclBVISaldo As String

    'Restituisce il percorso della cartella Temp
    Declare Function GetTempPath Lib "kernel32" Alias "GetTempPathA" _
        (ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer

    'sostituisce gli apici singoli con l'apice doppio perchè non danno problemi con il db access'
    Public Function FmtSQLPar(ByRef Par As String) As String

        Dim i As Short

        i = 1
        Do While i <= Len(Par)
            If Mid(Par, i, 1) = "'" Then
                ' Par is ByRef, so the caller's string is changed too. Skipping the inserted quote
                ' stops it being doubled again: "l'anno" becomes "l''anno".
                Par = Left(Par, i) & "'" & Mid(Par, i + 1)
                i = i + 1
            End If
            i = i + 1
        Loop

        FmtSQLPar = Par

    End Function

    Public Function VarToDouble(ByRef Valore As Object) As Double
        'Converte un valore numerico senza separatore
        'delle migliaia nel tipo Double

        Dim f As String, ValoreTesto As String

        f = "0." & New String("0"c, 2)
        ValoreTesto = Format(Valore, f)
        ' Format rounds to two decimals and Round then keeps two, e.g. 12.5 gives "12.50" and then
        ' 12.5.
        VarToDouble = Math.Round(CDbl(ValoreTesto) * 100.0#) / 100.0#

    End Function

    'restituisce il formato americano con il decimale il punto e non la virgola
    Public Function ItaToAng(ByRef Valore As String) As String

        ' Every comma is replaced, e.g. "1234,56" becomes "1234.56". The argument is ByRef and is
        ' changed in place.
        If InStr(1, Valore, ",") <> 0 Then
            Valore = Replace(Valore, ",", ".")
        End If

        ItaToAng = Valore

    End Function

    'controlla che un file esista
    Public Function VerifyFile(ByVal filename As String) As Boolean

        ' Any exception also gives False, so a caller cannot tell an error from a missing file.
        Try
            If System.IO.File.Exists(filename) Then
                Return True
            End If
            Return False
        Catch x As Exception
            Return False
        End Try

    End Function

    Public Sub ApriLink(ByVal ILink As String)

        Dim myProcess As New Process

        Try

            ' With UseShellExecute, an executable runs directly and other files open with their
            ' associated program. If Start throws, the Open With dialog is shown instead. The
            ' second Start is outside the Try, so its errors reach the caller.
            myProcess.StartInfo.FileName = ILink
            myProcess.StartInfo.Arguments = ""
            myProcess.StartInfo.UseShellExecute = True
            myProcess.Start()

        Catch ex As Exception
            ' There was no default program already associated with 
            ' an extension, or there was a problem launching the program

            myProcess.StartInfo.FileName = "rundll32.exe"
            myProcess.StartInfo.Arguments = "shell32.dll,OpenAs_RunDLL """ & ILink & """"
            myProcess.Start()

        End Try

    End Sub

    Public Sub AttivaStampa(ByVal NomeFileReportSt As String, ByVal AnteprimaSt As Boolean, ByVal NomeStampaSt As String, ByVal NumeroCopieSt As Integer, ByVal VersioneDemoSt As Boolean, ByVal StringaQSt As String)

        'Setto i valori in base ai quali il report funzionerà'
        VersioneDemo = VersioneDemoSt
        ' The form is shown modeless, so this returns at once. The form works from these module
        ' fields, not from arguments.
        NomeFileReport = NomeFileReportSt
        Anteprima = AnteprimaSt
        Nomestampa = NomeStampaSt
        NumeroCopie = NumeroCopieSt

        'Carica il form che funziona da gestore di stampa'
        Dim frmStampa As New frmAnterpimaStampa

        frmStampa.Show()
        frmStampa.BringToFront()

    End Sub

    Public Sub Aspetta(ByVal Secondi As Double)
        Dim Ora_attuale As Date
        Dim Ora_secondi_fa As Date

        ' This is a busy loop on the calling thread that keeps the wait cursor until the formatted
        ' long time passes the target time.
        Ora_attuale = Now()

        Ora_secondi_fa = DateAdd("s", Secondi, Ora_attuale)
        Do While (FormatDateTime(Now, DateFormat.LongTime) _
                  <= FormatDateTime(Ora_secondi_fa, DateFormat.LongTime))

            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Loop
    End Sub

    Public Sub CollegaReportAlDatabase(ByVal Report As ReportDocument)

        Dim MyTableLogOnInfo As New TableLogOnInfo
        Dim i As Short

        Dim password As String = ""
        ' The same admin logon with an empty password, and the database file in CartellaDtb, is
        ' applied to each table of the report.
        Dim server As String = CartellaDtb & "\stArchivio.mdb"
        Dim database As String = "stArchivio.mdb"
        MyTableLogOnInfo.ConnectionInfo.UserID = "admin"
        MyTableLogOnInfo.ConnectionInfo.Password = password
        MyTableLogOnInfo.ConnectionInfo.ServerName = server
        MyTableLogOnInfo.ConnectionInfo.DatabaseName = database
        For i = 0 To Report.Database.Tables.Count - 1
            Report.Database.Tables(i).ApplyLogOnInfo(MyTableLogOnInfo)
        Next

    End Sub

    Public Function CreateSchemaFile(ByVal sPath As String, ByVal sFileName As String, ByVal iNCampi As Integer) As Boolean

        ' Create or overwrite the file. 
        Using SW As New StreamWriter(sPath & "schema.ini")

            SW.WriteLine("[" & sFileName & "]")
            SW.WriteLine("ColNameHeader = False")
            SW.WriteLine("CharacterSet = ANSI")
            SW.WriteLine("Format = Delimited(;)")
            SW.WriteLine("MaxScanRows = 0")

            ' Every column is declared as text with a generic name, e.g. iNCampi = 3 gives Col1 to
            ' Col3. MaxScanRows = 0 makes the driver scan all rows.
            For CicC As Integer = 0 To iNCampi - 1
                SW.WriteLine("Col" & Format(CicC + 1, "") & "=Col" & Format(CicC + 1, "") & "  Text")
            Next

            CreateSchemaFile = True

            SW.Close()

        End Using

    End Function

End Module

''' <summary>
''' Compares the SubItem text of SortColumn case-insensitively, so "10" sorts before "9". An Order
''' of None makes every pair equal.
''' </summary>
Public Class ListViewColumnSorter
    Implements IComparer

    Private ColumnToSort As Integer
    Private OrderOfSort As SortOrder
    Private ObjectCompare As CaseInsensitiveComparer

    Public Sub New()
        ColumnToSort = 0
        OrderOfSort = SortOrder.None
        ObjectCompare = New CaseInsensitiveComparer()
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        Dim compareResult As Integer
        Dim listviewX As ListViewItem
        Dim listviewY As ListViewItem

        ' Any exception, such as a row with fewer subitems than SortColumn needs, is swallowed and
        ' the function returns 0.
        Try

            listviewX = CType(x, ListViewItem)
            listviewY = CType(y, ListViewItem)

            compareResult = ObjectCompare.Compare(listviewX.SubItems(ColumnToSort).Text, _
                                                  listviewY.SubItems(ColumnToSort).Text)
            If OrderOfSort = SortOrder.Ascending Then

                Return compareResult

            ElseIf OrderOfSort = SortOrder.Descending Then

                Return (-compareResult)

            Else
                Return 0

            End If

        Catch ex As Exception

        End Try

    End Function

    Public Property SortColumn() As Integer
        Set(ByVal Value As Integer)
            ' Setting the column does not re-sort anything; the list has to be sorted again.
            ColumnToSort = Value
        End Set
        Get
            Return ColumnToSort
        End Get
    End Property

    Public Property Order() As SortOrder
        Set(ByVal Value As SortOrder)
            OrderOfSort = Value
        End Set
        Get
            Return OrderOfSort
        End Get
    End Property

End Class 'ListViewColumnSorter
