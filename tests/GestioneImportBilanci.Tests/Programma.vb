Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Threading
Imports GestioneImportBilanci
Imports RegistrazioneImportBilanci

''' <summary>
''' Starts the program as its users do, behind the licence check: the splash frmStart, the
''' activation dialog (where the trial is chosen), then the main window; and reaches the forms
''' through the main window's menu.
''' </summary>
Public Module Programma
    Public Cartella As String
    Public VersioneMostrata As String

    ''' <summary>Starts the program (on a new machine unless told otherwise), choosing the trial, and returns its main window.</summary>
    Public Function Avvia(Optional nuovaMacchina As Boolean = True) As frmBilanci
        If nuovaMacchina Then Cartella = NewMachine()
        Dim scelta As New Thread(AddressOf ScegliProva) With {.IsBackground = True}
        scelta.Start()
        Dim splash As New frmStart
        splash.Show()
        scelta.Join()
        VersioneMostrata = Ctl(Of Label)(splash, "lblVerN").Text
        Clic(splash)
        Return OpenForm(Of frmBilanci)()
    End Function

    ' What the user does in the activation dialog of a new machine: the trial, then "Avanti >>".
    Private Sub ScegliProva()
        Do
            Thread.Sleep(50)
            Try
                Dim dialogo As Form = Application.OpenForms.OfType(Of frmAttivazioneLicenza)().FirstOrDefault(Function(f) f.Visible AndAlso f.IsHandleCreated)
                If dialogo IsNot Nothing Then
                    ' Lets the dialog's own thread finish its Load (which picks the option) first.
                    Thread.Sleep(300)
                    OnUi(dialogo, Sub()
                                      Ctl(Of RadioButton)(dialogo, "optTipoLicenza30").Checked = True
                                      Ctl(Of Button)(dialogo, "cmdNext").PerformClick()
                                  End Sub)
                    Exit Do
                End If
            Catch ex As InvalidOperationException
            End Try
        Loop
    End Sub

    ''' <summary>A mouse click on the bare form, which raises Click and MouseClick as on screen.</summary>
    Public Sub Clic(f As Form)
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        GetType(Control).GetMethod("OnClick", flags).Invoke(f, {EventArgs.Empty})
        GetType(Control).GetMethod("OnMouseClick", flags).Invoke(f, {New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0)})
    End Sub

    ''' <summary>The program's module field of that name (Base, CartellaDtb, ...).</summary>
    Public Function Modulo(nome As String) As Object
        Return GetType(frmStart).Assembly.GetType("GestioneImportBilanci.basModulo").GetField(nome).GetValue(Nothing)
    End Function

    ''' <summary>The menu or toolbar items of the main window whose caption (without "&amp;") is the given one.</summary>
    Public Function Voci(principale As Form, testo As String) As List(Of ToolStripItem)
        Dim trovate As New List(Of ToolStripItem)
        Dim visita As Action(Of ToolStripItemCollection) = Nothing
        visita = Sub(items)
                     For Each item As ToolStripItem In items
                         If item.Text.Replace("&", "") = testo Then trovate.Add(item)
                         If TypeOf item Is ToolStripMenuItem Then visita(CType(item, ToolStripMenuItem).DropDownItems)
                     Next
                 End Sub
        For Each barra As ToolStrip In principale.Controls.OfType(Of ToolStrip)()
            visita(barra.Items)
        Next
        Return trovate
    End Function

    <DllImport("libc")>
    Private Function dup(fd As Integer) As Integer
    End Function

    <DllImport("libc")>
    Private Function dup2(fd As Integer, fd2 As Integer) As Integer
    End Function

    ' What the shell's "Open with" stand-in says it was asked to open (on the standard error).
    Private Function Aperti(uscita As String) As String()
        Return File.ReadAllLines(uscita).Where(Function(l) l.StartsWith("rundll32: open with: ")).Select(Function(l) l.Substring(21)).ToArray()
    End Function

    ''' <summary>Does the actions in turn, each until the shell's "Open with" stand-in has answered; returns what it was asked to open.</summary>
    Public Function ApertiCon(ParamArray azioni() As Action) As String()
        Dim uscita As String = Path.Combine(Cartella, "shell.txt")
        Dim salvato As Integer = dup(2)
        Using f As New FileStream(uscita, FileMode.Create, FileAccess.Write)
            dup2(f.SafeFileHandle.DangerousGetHandle().ToInt32(), 2)
        End Using
        Try
            For Each azione As Action In azioni
                Dim prima As Integer = Aperti(uscita).Length
                azione()
                WaitFor(Function() Aperti(uscita).Length > prima)
            Next
        Finally
            dup2(salvato, 2)
        End Try
        Return Aperti(uscita)
    End Function

    ''' <summary>A new connection on a database of the data folder.</summary>
    Public Function Archivio(Optional file As String = "archivio.mdb") As ADODB.Connection
        Dim cn As New ADODB.Connection
        cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Cartella & "\" & file & ";")
        Return cn
    End Function

    ''' <summary>Adds one row to a table of archivio.mdb, its values in column order.</summary>
    Public Sub Aggiungi(tabella As String, ParamArray valori() As Object)
        Dim cn = Archivio()
        Dim rs As New ADODB.Recordset
        rs.Open(tabella, cn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
        rs.AddNew()
        For i As Integer = 0 To valori.Length - 1
            rs.Fields(i).Value = valori(i)
        Next
        rs.Update()
        rs.Close()
        cn.Close()
    End Sub

    ''' <summary>Every row of a table of the data folder as its fields joined by "|" (NULL as empty), sorted.</summary>
    Public Function Righe(tabella As String, Optional file As String = "archivio.mdb") As String()
        Dim cn = Archivio(file)
        Dim rs As New ADODB.Recordset
        Dim lette As New List(Of String)
        rs.Open(tabella, cn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, ADODB.CommandTypeEnum.adCmdTable)
        Do Until rs.EOF
            lette.Add(String.Join("|", Enumerable.Range(0, rs.Fields.Count).Select(Function(i) If(IsDBNull(rs.Fields(i).Value), "", CStr(rs.Fields(i).Value)))))
            rs.MoveNext()
        Loop
        rs.Close()
        cn.Close()
        lette.Sort(StringComparer.Ordinal)
        Return lette.ToArray()
    End Function

    ''' <summary>Once a form that meets the condition shows (a modal one too), the user does the action on it, on its thread; started before what opens it.</summary>
    Public Function Poi(condizione As Func(Of Form, Boolean), azione As Action(Of Form)) As Thread
        Dim utente As New Thread(Sub()
                                     Dim f As Form = Nothing
                                     Do While f Is Nothing
                                         Thread.Sleep(50)
                                         Try
                                             f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso condizione(x))
                                         Catch ex As InvalidOperationException
                                         End Try
                                     Loop
                                     OnUi(f, Sub() azione(f))
                                 End Sub) With {.IsBackground = True}
        utente.Start()
        Return utente
    End Function

    ''' <summary>Chooses the menu command with that caption and returns the form it opens.</summary>
    Public Function Apri(Of T As Form)(principale As Form, voce As String) As T
        Voci(principale, voce).OfType(Of ToolStripMenuItem)().First().PerformClick()
        Return OpenForm(Of T)()
    End Function
End Module
