' Stand-in for DMSoft.SkinCrafter, the skinning renderer that draws the program's windows from a .skf skin file.
' It is a plain stand-in: it keeps the skin file it was given, draws nothing and checks no licence key.
Namespace DMSoft
    Public Class SkinCrafter
        Public Shared Sub Init()
        End Sub

        Public Sub InitLicenKeys(ByVal name As String, ByVal company As String, ByVal email As String, ByVal key As String)
        End Sub

        Public Sub InitDecoration(ByVal decorate As Boolean)
        End Sub

        Public Property SkinFile As String

        Public Function LoadSkinFromFile(ByVal path As String) As Boolean
            SkinFile = path
            Return File.Exists(path)
        End Function

        Public Sub ApplySkin()
        End Sub

        Public Sub ExcludeWnd(ByVal handle As Integer, ByVal exclude As Boolean)
        End Sub
    End Class
End Namespace
