Imports Microsoft.Win32

''' <summary>
''' Takes the purchase code, keeps it as BuyCode under SOFTWARE\OWL2 and runs the licence check
''' again. The program stays in demo unless the licence server accepts the code.
''' </summary>
Public Class register
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblcode As New System.Windows.Forms.Label
    Friend WithEvents txtcode As New System.Windows.Forms.TextBox
    Friend WithEvents btnregister As New System.Windows.Forms.Button

    Public Sub New()
        lblcode.Text = "Purchase code:"
        lblcode.Location = New Point(12, 15)
        lblcode.AutoSize = True
        txtcode.Location = New Point(100, 12)
        txtcode.Size = New Size(220, 20)
        btnregister.Text = "Register"
        btnregister.Location = New Point(245, 45)
        Me.Controls.AddRange(New Control() {lblcode, txtcode, btnregister})
        Me.AcceptButton = btnregister
        Me.ClientSize = New Size(335, 80)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Register " & My.Application.Info.Title
    End Sub

    Private Sub btnregister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnregister.Click
        Dim rk As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", True)
        rk.SetValue("BuyCode", Trim(txtcode.Text))
        rk.SetValue("BuyDate", Format(Now(), "MM-dd-yyyy"))
        rk.Close()
        Me.Close()
        Form1.checkregistered()
        Form1.nagscreen()
    End Sub
End Class
