Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' Shared by the VB test projects: the run has its own HOME (tests.runsettings), each test a new machine (no settings, a data folder laid out as the start command does),
''' and the message boxes a form shows are read and answered as a user would.
''' </summary>
Public Module TestSupport
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Answers As New Queue(Of DialogResult)
    Private Watcher As Thread

    ''' <summary>Clears the registry settings and lays out a new data folder; returns it.</summary>
    Public Function NewMachine() As String
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            OnUi(f, Sub() f.Dispose())
        Next
        For Each app As String In {"Importbilanci", "ImportBilanci", "ZallaFenLiveUpdate"}
            Try
                DeleteSetting(app)
            Catch ex As ArgumentException
            End Try
        Next
        Dim folder As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "dati-" & Guid.NewGuid().ToString("N"))
        Dim layout As String = Path.Combine(RepoRoot(), "002_GestioneImportBilanci", "data", "layout.sh")
        Dim p As Process = Process.Start(New ProcessStartInfo("bash", """" & layout & """ """ & folder & """") With {.UseShellExecute = False})
        p.WaitForExit()
        SaveSetting("Importbilanci", "Costanti", "Connessione", folder)
        Dim shell As String = Path.Combine(RepoRoot(), "stubs", "shell")
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(shell) Then
            Environment.SetEnvironmentVariable("PATH", shell & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
        SyncLock Answers
            Messages.Clear()
            Answers.Clear()
        End SyncLock
        Answer()
        Return folder
    End Function

    Public Function RepoRoot() As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(dir, "ImportBilanci.slnx"))
            dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return dir
    End Function

    ''' <summary>Queues the buttons to press on the next message boxes; any other box gets OK.</summary>
    Public Sub Answer(ParamArray results() As DialogResult)
        SyncLock Answers
            For Each r As DialogResult In results
                Answers.Enqueue(r)
            Next
        End SyncLock
        If Watcher Is Nothing Then
            Watcher = New Thread(AddressOf Watch) With {.IsBackground = True}
            Watcher.Start()
        End If
    End Sub

    Private Sub Watch()
        Dim textField As FieldInfo = GetType(MessageBox).GetNestedType("MessageBoxForm", BindingFlags.NonPublic).GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim seen As New HashSet(Of Form)
        Do
            Thread.Sleep(50)
            Dim forms() As Form
            Try
                forms = Application.OpenForms.Cast(Of Form)().ToArray()
            Catch ex As InvalidOperationException
                Continue Do
            End Try
            For Each f As Form In forms
                If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible AndAlso seen.Add(f) Then
                    Dim result As DialogResult = DialogResult.OK
                    SyncLock Answers
                        Messages.Add(CStr(textField.GetValue(f)))
                        If Answers.Count > 0 Then result = Answers.Dequeue()
                    End SyncLock
                    f.BeginInvoke(New MethodInvoker(Sub() f.DialogResult = result))
                End If
            Next
        Loop
    End Sub

    ''' <summary>Runs the message loop of this thread until the condition holds.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > limit Then Throw New TimeoutException("condition not met")
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>The open form of the given type, once it is shown.</summary>
    Public Function OpenForm(Of T As Form)() As T
        Dim found As T = Nothing
        WaitFor(Function()
                    found = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso f.IsHandleCreated AndAlso Not f.IsDisposed)
                    Return found IsNot Nothing
                End Function)
        ' A form shown by another thread may still be in its Load.
        If found.InvokeRequired Then Thread.Sleep(300)
        Return found
    End Function

    ''' <summary>The control of that name on the form (or in one of its containers).</summary>
    Public Function Ctl(Of T As Control)(owner As Control, name As String) As T
        Return CType(owner.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Runs the action on the thread that owns the control, as a user's input would.</summary>
    Public Sub OnUi(c As Control, action As Action)
        If c.InvokeRequired Then c.Invoke(action) Else action()
    End Sub
End Module
