' Skins the application with SkinCrafter before the form's controls are built, using the skin file
' named by SkinInfo under HKCU\SOFTWARE\OWL2. It then hides itself and shows Form1 on the first
' Timer2 tick. When no name is stored, it applies the default skin and writes the first-run
' values.
Imports DMSoft
Imports Microsoft.Win32
Public NotInheritable Class SS1
    Public Skinob As New SkinCrafter
    Dim appstart As String = Application.StartupPath
    Sub New()
        SkinCrafter.Init()

        Skinob = New SkinCrafter
        Skinob.InitLicenKeys( _
         "Jane Sample", _
         "", _
         "jane.sample@mail.example", _
         "YOUR_SKINCRAFTER_LICENSE_KEY")
        Skinob.InitDecoration(True) ' True if you want borders 

        Try
            Dim SkinString As String = String.Empty
            Dim regkey As Microsoft.Win32.RegistryKey
            regkey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", False)
            ' A missing value yields Nothing, which VB compares equal to "", so it takes the
            ' default branch. A missing key leaves regkey Nothing, which throws into the Catch.
            SkinString = CType(regkey.GetValue("SkinInfo"), String)
            regkey.Close()
            If SkinString = "" Then
                Skinob.LoadSkinFromFile(appstart & "\Skin\Default.skf")
                Skinob.ApplySkin()
                Dim regkeyt As Microsoft.Win32.RegistryKey
                regkeyt = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", True)
                regkeyt.SetValue("SkinInfo", "Default.skf")
                regkeyt.SetValue("Restart", "0")
                regkeyt.SetValue("Trial", "OFF")
                regkeyt.Close()
            Else
                Skinob.LoadSkinFromFile(appstart & "\Skin\" & SkinString)
                Skinob.ApplySkin()
            End If

        Catch

            Skinob.LoadSkinFromFile(appstart & "\Skin\Default.skf")
            Skinob.ApplySkin()
        End Try
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Stopping the timer first keeps the hand-off from repeating.
        Timer2.Enabled = False
        Me.Hide()
        Form1.Show()
    End Sub

End Class
