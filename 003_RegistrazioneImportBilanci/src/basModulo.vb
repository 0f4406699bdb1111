Module basModulo
    ''' <summary>
    ''' Module-level state shared by the class and the dialogs. It holds the days left as set by
    ''' ControlloAttivazione.
    ''' </summary>
    Public GiorniRinnovo As Short
    Public Uscita As Boolean = False
    Public LicenzaCorretta As Boolean = False
    Public StoUscendo As Boolean = False

    Public Sub ApriLink(ByVal ILink As String)
        Dim myprocess As New Process()

        Try
            myprocess.StartInfo.FileName = ILink
            myprocess.StartInfo.Arguments = ""
            myprocess.StartInfo.UseShellExecute = True 'this does the trick
            myprocess.Start()
        Catch ex As Exception
            'this method is a tad safer, but doesn't work in 'send to' function
            myprocess.StartInfo.FileName = "rundll32.exe"
            ' When the direct start throws, the link goes to the shell's "Open with" dialog
            ' instead.
            myprocess.StartInfo.Arguments = "shell32.dll,OpenAs_RunDLL " & ILink
            myprocess.Start()
        End Try
    End Sub

End Module
