Imports Microsoft.Win32

Module ezencrypt

    ''' <summary>
    ''' The .NET Framework versions on this machine, each as "vN.N...": those the framework set-up
    ''' lists in the registry, and the runtime this program runs on.
    ''' </summary>
    Public Function version() As ArrayList
        Dim versions As New ArrayList
        Dim ndp As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP", False)
        If ndp IsNot Nothing Then
            For Each name As String In ndp.GetSubKeyNames()
                If name.StartsWith("v") Then versions.Add(name)
            Next
            ndp.Close()
        End If
        versions.Add("v" & Environment.Version.ToString())
        Return versions
    End Function

End Module
