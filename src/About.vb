''' <summary>
''' Help > About: the program's title, version and description.
''' </summary>
Public Class About
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblinfo As New System.Windows.Forms.Label
    Friend WithEvents btnok As New System.Windows.Forms.Button

    Public Sub New()
        ' Two vbLf characters put a blank line between the title, the version line and the
        ' description.
        lblinfo.Text = My.Application.Info.Title & vbLf & vbLf & "Version " & My.Application.Info.Version.ToString() & vbLf & vbLf & My.Application.Info.Description
        lblinfo.Location = New Point(12, 12)
        lblinfo.Size = New Size(320, 90)
        btnok.Text = "OK"
        btnok.Location = New Point(257, 110)
        ' When the form is shown with ShowDialog, clicking OK closes it and ShowDialog returns OK,
        ' even without the Click handler.
        btnok.DialogResult = DialogResult.OK
        Me.Controls.AddRange(New Control() {lblinfo, btnok})
        ' Pressing Enter clicks OK.
        Me.AcceptButton = btnok
        Me.ClientSize = New Size(345, 145)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "About " & My.Application.Info.Title
    End Sub

    ''' <summary>
    ''' Close also ends the form when it was opened with Show rather than ShowDialog.
    ''' </summary>
    Private Sub btnok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click
        Me.Close()
    End Sub
End Class
