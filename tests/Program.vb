Imports System.Reflection
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's own code the way the program joins it: a Form1 on this thread, its private
''' handlers called by name, and every message box it opens answered and kept for the test to read.
''' </summary>
Public Class Program
    Public ReadOnly Form As Form1
    Public ReadOnly Messages As New List(Of String)
    Private WithEvents answer As New Timer With {.Interval = 150}
    Public Property Reply As DialogResult = DialogResult.OK
    Private Shared latest As Program

    Public Sub New(Optional ByVal firstRun As Boolean = False)
        If firstRun Then
            ' As installed: no settings yet, and the empty catalogue the program ships with.
            Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\\OWL2", False)
            File.Copy(Path.Combine(Folder, "..", "..", "..", "..", "src", "DataBase", "VideoAudioMdata.mdb"), Path.Combine(Folder, "DataBase", "VideoAudioMdata.mdb"), True)
        ElseIf Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2") Is Nothing Then
            ' The demo count a first start writes, which the save reads.
            Registry.CurrentUser.CreateSubKey("SOFTWARE\\OWL2").SetValue("DayCount", 0)
        End If
        Form = New Form1()
        ' One program answers the message boxes at a time: the one made last.
        If latest IsNot Nothing Then latest.answer.Stop()
        latest = Me
        answer.Start()
    End Sub

    Public Shared ReadOnly Property Folder As String = Application.StartupPath

    ' The web stand-in, on a free local port, reached through http_proxy as the program reaches it.
    Private Shared ReadOnly web As Process = StartWeb()

    Private Shared Function StartWeb() As Process
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim port As Integer = CType(free.LocalEndpoint, Net.IPEndPoint).Port
        free.Stop()
        Dim server As String = Path.Combine(Folder, "..", "..", "..", "..", "stubs", "web", "bin", "Debug", "net48", "WebStandIn.exe")
        Dim started As Process = Process.Start(New ProcessStartInfo("mono", """" & server & """ " & port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        started.StandardOutput.ReadLine()
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & port)
        AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() started.Kill()
        Return started
    End Function

    ''' <summary>Calls a member of Form1, public or not, with the given arguments.</summary>
    Public Function [Call](ByVal name As String, ParamArray args() As Object) As Object
        Return GetType(Form1).GetMethod(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).Invoke(Form, args)
    End Function

    Public Function Field(ByVal name As String) As Object
        Return GetType(Form1).GetField(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Form)
    End Function

    Public Sub SetField(ByVal name As String, ByVal value As Object)
        GetType(Form1).GetField(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).SetValue(Form, value)
    End Sub

    ''' <summary>Lets the form's events and timers run until done is true, for 30 seconds at most.</summary>
    Public Sub WaitFor(ByVal done As Func(Of Boolean))
        For tries As Integer = 1 To 300
            Wait(100)
            If done() Then Exit For
        Next
    End Sub

    ''' <summary>Lets the form's pending events and timers run for the given time.</summary>
    Public Sub Wait(ByVal milliseconds As Integer)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Private Sub answer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answer.Tick
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If open.Modal AndAlso open IsNot Form Then
                ' Mono's message box draws its text itself and keeps it in msgbox_text.
                Dim text As FieldInfo = open.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                Messages.Add(open.Text & ": " & If(text Is Nothing, "", CStr(text.GetValue(open))))
                open.DialogResult = Reply
            End If
        Next
    End Sub

    ''' <summary>A media file made by ffmpeg from its lavfi sources, e.g. "testsrc=d=2:s=320x240", and options, e.g. "-metadata title=A".</summary>
    Public Shared Function MakeMedia(ByVal path As String, ByVal ParamArray inputs() As String) As String
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        Dim args As String = "-v quiet -y" & String.Concat(inputs.Select(Function(i) If(i.StartsWith("-"), " ", " -f lavfi -i ") & i)) & " -shortest """ & path & """"
        Using p As Process = Process.Start(New ProcessStartInfo("ffmpeg", args) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Return path
    End Function
End Class
