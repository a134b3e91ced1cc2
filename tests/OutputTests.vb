Imports Microsoft.Win32

''' <summary>The Convert tab's output settings: formats, switches, size, start and duration, the demo's limit.</summary>
Public Class OutputTests
    ''' <summary>
    ''' The saved switches form one string, with each entry preceded by "|".
    ''' </summary>
    Private Shared Function Switches() As String
        Return CStr(Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2").GetValue("Switches"))
    End Function

    <Fact>
    Public Sub FormatListsAndSavedSwitches()
        ' firstRun clears the settings and copies the shipped catalogue, so the format list and
        ' the switches start from their defaults.
        Dim app As New Program(firstRun:=True)
        app.Form.Show()
        Dim all As Integer = app.Form.MediaFormat.Items.Count
        ' The first click narrows the list to common formats and changes the link to offer "All
        ' Formats". The range check proves the list shrank yet kept at least ten entries, and the
        ' second click restores every format.
        app.Call("commonfilter_LinkClicked", Nothing, Nothing)
        Assert.Equal("All Formats", app.Form.commonfilter.Text)
        Assert.InRange(app.Form.MediaFormat.Items.Count, 10, all - 1)
        Assert.Contains(app.Form.MediaFormat.Items.Cast(Of String)(), Function(f) f.StartsWith("mkv  matroska "))
        Assert.DoesNotContain(app.Form.MediaFormat.Items.Cast(Of String)(), Function(f) f.StartsWith("wtv "))
        app.Call("commonfilter_LinkClicked", Nothing, Nothing)
        Assert.Equal(all, app.Form.MediaFormat.Items.Count)

        app.Form.FFMPEGSwitch.Text = "-an"
        app.Form.saveswitch.Checked = True
        ' With index 0 chosen, the convert stops with the format message. The typed switch is
        ' still saved to the registry and added to the list.
        app.Form.MediaFormat.SelectedIndex = 0
        app.Call("Convert_Video_Click", Nothing, EventArgs.Empty)
        Assert.EndsWith("|-an", Switches())
        Assert.Contains("-an", app.Form.CONSwitch.Items.Cast(Of String)())
        Assert.Contains(app.Messages, Function(m) m.Contains("Please select a format to convert to."))

        app.Call("ClearSwitch_LinkClicked", Nothing, Nothing)
        ' Clearing restores the three default switches, leaves one more list item than switches,
        ' and empties the switch box.
        Assert.Equal("|-vf ""transpose=2,transpose=2""|-vf ""transpose=1""|-vf format=gray", Switches())
        Assert.Equal(4, app.Form.CONSwitch.Items.Count)
        Assert.Equal("", app.Form.FFMPEGSwitch.Text)
        app.Form.Hide()
    End Sub

    <Fact>
    Public Sub StartAndDurationMustBeTimesAndComeTogether()
        Dim app As New Program()
        ' refused sets both times and runs valSTART, then runs valEND only if the start passed. It
        ' returns the one message shown when videoerr is set, and "" otherwise.
        Dim refused = Function(start As String, duration As String) As String
                          app.Form.VideoStartT.Text = start
                          app.Form.VideoEndT.Text = duration
                          app.Messages.Clear()
                          app.Form.valSTART()
                          If Not CBool(app.Field("videoerr")) Then app.Form.valEND()
                          Return If(CBool(app.Field("videoerr")), app.Messages.Single(), "")
                      End Function
        Assert.Equal("", refused("00:00:05", "00:01:00"))
        ' Both fields empty is allowed; either one without the other is refused.
        Assert.Equal("", refused("", ""))
        ' Hours above 12, a minute of 60 and a second of 75 are refused, while "5" fails the
        ' hh:mm:ss shape itself.
        Assert.EndsWith("Invalid Hour - Start Time Format is hh:mm:ss", refused("13:00:00", "00:01:00"))
        Assert.EndsWith("Invalid Minute - Start Time Format is hh:mm:ss", refused("00:60:00", "00:01:00"))
        Assert.EndsWith("Start Time Format is hh:mm:ss", refused("5", "00:01:00"))
        Assert.EndsWith("Need Duration Time", refused("00:00:05", ""))
        Assert.EndsWith("Invalid Second - Duration Time Format is hh:mm:ss", refused("00:00:05", "00:00:75"))
        Assert.EndsWith("Need Start Time", refused("", "00:01:00"))
    End Sub

    <Fact>
    Public Sub SizeKeepsTheAspectAndTheDemoConvertsOneMinute()
        Dim app As New Program()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "outputtests")
        Program.MakeMedia(Path.Combine(folder, "clip.mp4"), "testsrc=d=1:s=320x240")
        app.SetField("dirthm", folder)
        app.SetField("fillarray", "LOAD")
        app.Form.dodrop()
        app.WaitFor(Function() app.Form.DropMediaLV.Items.Count = 1)
        ' Reading Handle creates the list view's window, so selecting the item below reaches the
        ' form's selection handling.
        Assert.NotEqual(IntPtr.Zero, app.Form.DropMediaLV.Handle)
        app.Form.DropMediaLV.Items(0).Selected = True
        app.Form.txtVideoW.Text = "160"
        app.Form.VideoAspect.Checked = True
        ' Keeping the aspect of the 320x240 clip, a width of 160 gives a height of 120.
        Assert.Equal("120", app.Form.txtVideoH.Text)
        app.Form.VideoAspectWH.Value = 80
        app.Call("VideoAspectWH_Scroll", app.Form.VideoAspectWH, New ScrollEventArgs(ScrollEventType.ThumbPosition, 80))
        ' The slider sets a size that still keeps 4:3, and unticking the aspect returns the clip's
        ' own size.
        Assert.Equal({"240", "180"}, {app.Form.txtVideoW.Text, app.Form.txtVideoH.Text})
        app.Form.VideoAspect.Checked = False
        Assert.Equal({"320", "240"}, {app.Form.txtVideoW.Text, app.Form.txtVideoH.Text})

        ' With nag True the form runs as a demo, which cuts the conversion to one minute: start
        ' 00:00:00, duration 00:01:00.
        app.SetField("nag", True)
        app.Form.mdestfolder.Text = Directory.CreateDirectory(Path.Combine(folder, "out")).FullName
        ' Each item is a format name padded with spaces and followed by its description. The blank
        ' item at index 0 puts the avi line at index 1.
        app.Form.MediaFormat.Items.AddRange({"", "avi             AVI (Audio Video Interleaved)"})
        app.Form.MediaFormat.SelectedIndex = 1
        app.Call("Convert_Video_Click", Nothing, EventArgs.Empty)
        ' READconsoleApp holds the encoder process that the convert started.
        Dim encoder As Process = CType(app.Field("READconsoleApp"), Process)
        Assert.StartsWith(" -ss 00:00:00  -i ", encoder.StartInfo.Arguments)
        Assert.Contains(" -t 00:01:00 ", encoder.StartInfo.Arguments)
        Assert.Contains(app.Messages, Function(m) m.Contains("CONVERT will only process for a minute."))
        ' The output file is checked only once FinalConvert shows one entry.
        app.WaitFor(Function() app.Form.FinalConvert.Controls.Count = 1)
        Assert.True(File.Exists(Path.Combine(folder, "out", "clip.avi")))
    End Sub
End Class
