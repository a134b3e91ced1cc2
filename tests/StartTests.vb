Imports Microsoft.Win32

Public Class StartTests
    <Fact>
    Public Sub FirstStartWritesTheDefaultsAndRunsAsDemo()
        ' First run: the defaults are written when the form starts.
        Dim app As New Program(firstRun:=True)
        app.Form.Show()

        ' The defaults land under the current user's key: trial on, the default skin and a day
        ' count of 0.
        Dim rk As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2")
        Assert.Equal("ON", rk.GetValue("Trial"))
        Assert.Equal("Default.skf", rk.GetValue("SkinInfo"))
        Assert.Equal(0, rk.GetValue("DayCount"))
        Assert.EndsWith("** DEMO **", app.Form.Text)
        ' A demo start tells how many cover saves are left and shows no .NET message.
        Assert.Contains(app.Messages, Function(m) m.Contains("You have 20 COVER saves left"))
        Assert.DoesNotContain(app.Messages, Function(m) m.Contains(".NET"))

        Dim formats As ComboBox = app.Form.MediaFormat
        Assert.Contains("mp4", formats.Items.Cast(Of String)().Select(Function(s) s.Split(" "c)(0)))
        Dim skins = app.Form.ToolStripMenuItem1.DropDownItems.Cast(Of ToolStripItem)().ToList()
        Assert.Equal({"Blue", "Default", "Emerald", "Graphite", "Silver"}, skins.Select(Function(s) s.Name).OrderBy(Function(s) s))
        ' The fifth skin in menu order is marked as off in the demo.
        Assert.EndsWith(" - OFF DEMO", skins(4).Text)
        ' Default, the skin in use, is disabled in the menu.
        Assert.False(skins.Single(Function(s) s.Name = "Default").Enabled)
        Assert.Equal("0", app.Form.lbldbcount.Text)
        app.Form.Hide()
    End Sub
End Class
