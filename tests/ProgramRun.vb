Imports System.Diagnostics

''' <summary>
''' Drives windows under Xvfb with xdotool as a user would: those of a program it starts, or the
''' test's own, whose modal dialogs it answers from another thread.
''' </summary>
Friend Class ProgramRun
    Implements IDisposable

    Private ReadOnly Program As Process

    Public Sub New()
    End Sub

    Public Sub New(ByVal Folder As String, ByVal Arguments As String)
        Dim Start As New ProcessStartInfo("mono", Arguments)
        Start.WorkingDirectory = Folder
        Start.UseShellExecute = False
        Program = Process.Start(Start)
    End Sub

    ''' <summary>
    ''' Starts DownloadTransactions.exe on a statement file, the way the .qfx file type opens it,
    ''' installed with the BL library in the test's folder beside its database.
    ''' </summary>
    Public Shared Function Download(ByVal Folder As String, ByVal Statement As String) As ProgramRun
        For Each FileName As String In {"DownloadTransactions.exe", "DownloadTransactions.exe.config", "BeanCounter.BL.dll"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, FileName), Path.Combine(Folder, FileName), True)
        Next
        File.WriteAllText(Path.Combine(Folder, "statement.qfx"), Statement)
        Return New ProgramRun(Folder, "DownloadTransactions.exe statement.qfx")
    End Function

    Public Function HasExited(ByVal Seconds As Integer) As Boolean
        Return Program.WaitForExit(Seconds * 1000)
    End Function

    Public Shared Function Xdotool(ByVal Arguments As String) As String
        Dim Start As New ProcessStartInfo("xdotool", Arguments)
        Start.UseShellExecute = False
        Start.RedirectStandardOutput = True
        Using Tool As Process = Process.Start(Start)
            Dim Output As String = Tool.StandardOutput.ReadToEnd
            Tool.WaitForExit()
            Return Output.Trim
        End Using
    End Function

    ''' <summary>
    ''' Waits for a window whose name starts with Name (Mono names every control's window by its
    ''' text), other than the windows listed one a line in Except.
    ''' </summary>
    Public Function WaitForWindow(ByVal Name As String, Optional ByVal Except As String = "") As String
        Dim Deadline As Date = Now.AddSeconds(60)
        Do
            Dim Found As String = Xdotool("search --name ""^" & Name & """").Split(CChar(vbLf)).FirstOrDefault(Function(Window) Window <> "" AndAlso Not Except.Split(CChar(vbLf)).Contains(Window))
            If Found IsNot Nothing Then Return Found
            Assert.False(Program IsNot Nothing AndAlso Program.HasExited, "the program ended")
            Threading.Thread.Sleep(200)
        Loop Until Now > Deadline
        Throw New TimeoutException(Name)
    End Function

    ' A window that has only just appeared can miss the keys, so they are sent again, over a
    ' cleared box, while it stays open.
    Public Sub Answer(ByVal Title As String, ByVal Text As String)
        Dim Window As String = WaitForWindow(Title)
        For Attempt As Integer = 1 To 3
            Xdotool("windowfocus --sync " & Window)
            Xdotool("key --repeat 40 BackSpace")
            Xdotool("type --delay 20 """ & Text & """")
            Xdotool("key Return")
            Threading.Thread.Sleep(1000)
            If Not Xdotool("search --name ""^" & Title & """").Split(CChar(vbLf)).Contains(Window) Then Exit For
        Next
    End Sub

    ''' <summary>Clicks at a point relative to a control's window; what is typed next goes to the control under it.</summary>
    Public Function Click(ByVal Name As String, ByVal X As Integer, ByVal Y As Integer, Optional ByVal Except As String = "") As String
        Dim Window As String = WaitForWindow(Name, Except)
        Xdotool(String.Format("mousemove --window {0} {1} {2} click 1", Window, X, Y))
        Threading.Thread.Sleep(300)
        Return Window
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Program IsNot Nothing AndAlso Not Program.HasExited Then Program.Kill()
        If Program IsNot Nothing Then Program.WaitForExit()
        Xdotool("mousemove 0 0")
    End Sub

End Class
