' Drives the convert tab: it fills a list view with media files, lets the user pick an output
' format and extra switches, and runs ffmpeg on one list row at a time. Rows come from
' droporgfiles, which may run on a pool thread and hands each row to the UI thread. populatelist
' fills the format and switch boxes from ffmpeg's own output and from a "|"-separated registry
' value. Convert_Video_Click validates the inputs and then calls DoConvert. DoConvert reads the
' shared filecount index and starts ffmpeg in the shared READconsoleApp process.
Imports System.IO
Imports System.Threading
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Movie Control"

    ''' <summary>
    ''' Uses the first selected row only. It rebuilds the full path from the folder, title and
    ''' extension columns, then fills the width and height boxes from GetMediaInfo codes 285 and
    ''' 283. If no row is selected, selectedfile stays empty but may still be passed to AcoustID
    ''' below.
    ''' </summary>
    Private Sub DropMediaLV_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DropMediaLV.SelectedIndexChanged
        Dim selectedfile As String = String.Empty


        For x As Integer = 0 To Me.DropMediaLV.Items.Count - 1
            If Me.DropMediaLV.Items(x).Selected = True Then
                ' Columns 1, 0 and 3 hold the folder, the name without extension and the dotted
                ' extension. For example, "C:\clips" & "\" & "trip" & ".mp4" gives back
                ' "C:\clips\trip.mp4".
                selectedfile = Me.DropMediaLV.Items(x).SubItems(1).Text & "\" & Me.DropMediaLV.Items(x).SubItems(0).Text & Me.DropMediaLV.Items(x).SubItems(3).Text
                txtVideoW.Text = GetMediaInfo(selectedfile, 285)
                txtVideoH.Text = GetMediaInfo(selectedfile, 283)
                ' Val yields 0 for a blank or non-numeric box, so gblwidth and gblheight become 0
                ' rather than raising an error.
                gblwidth = CInt(Val(txtVideoW.Text))
                gblheight = CInt(Val(txtVideoH.Text))
                VideoAspect.Checked = False
                ' Caps the aspect control at the source width, so it can never be set wider than
                ' the selected video.
                VideoAspectWH.Maximum = gblwidth
                VideoAspectWH.Minimum = 0
                Exit For
            End If
        Next

        ' The tag fields are emptied first so values from a previously selected file don't remain
        ' when the lookup gives nothing.
        If AFI_ONOFF.Checked = True Then
            AFI_ALBUM.Text = ""
            AFI_ALBUMARTIST.Text = ""
            AFI_DESC.Text = ""
            AFI_GENRE.Text = ""
            AFI_IMAGE.Image = Nothing
            AFI_NAME.Text = ""
            AFI_TRACK.Text = ""
            AFI_YEAR.Text = ""
            ' AudioID is True only while the AcoustID call runs and is reset straight after it.
            AudioID = True
            AcoustID(selectedfile)
            AudioID = False
        End If

    End Sub
    Private Sub DropMediaLV_DoubleClick(sender As Object, e As EventArgs) Handles DropMediaLV.DoubleClick
        PlaySourceFileToolStripMenuItem1_Click(sender, e)
    End Sub
    Private Sub PlaySourceFileToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PlaySourceFileToolStripMenuItem1.Click
        Dim selectedfile As String
        For x As Integer = 0 To Me.DropMediaLV.Items.Count - 1
            If Me.DropMediaLV.Items(x).Selected = True Then
                selectedfile = Me.DropMediaLV.Items(x).SubItems(1).Text & "\" & Me.DropMediaLV.Items(x).SubItems(0).Text & Me.DropMediaLV.Items(x).SubItems(3).Text
                Try
                    ' Quotes the path so folders with spaces survive the command line. Any failure
                    ' to launch ffplay is swallowed silently.
                    Shell("ffplay.exe " & Chr(34) & selectedfile & Chr(34), AppWinStyle.MinimizedFocus)
                Catch
                End Try
                Exit For
            End If
        Next
    End Sub
    Public Sub dodrop()
        Try
            ' The list is filled on a pool thread; the caller then sleeps 50 ms.
            ThreadPool.QueueUserWorkItem(New WaitCallback(AddressOf fill_convert_list), "Archivist")
            Thread.Sleep(50)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Collects paths from one of three sources, chosen by fillarray. "DROP" uses the dropped-file
    ''' list, "LOAD" uses dirthm and its direct subfolders, and any other value uses checked
    ''' thumbnails, where each control's Name is taken as the path. It then adds one row per file in
    ''' sorted order.
    ''' </summary>
    Public Sub droporgfiles()
        Dim DIRwork As New ArrayList
        Dim filesdir As String
        Dim inum As Integer
        If fillarray = "DROP" Then
            DIRwork.AddRange(directfileDropView)
        ElseIf fillarray = "LOAD" Then
            ' Clearing FinalConvert happens only in the LOAD case; the other sources leave it as
            ' it is.
            FinalConvert.Controls.Clear()
            DIRwork.AddRange(Directory.GetFiles(dirthm))
            ' A subfolder that can't be listed is skipped.
            For Each filesdir In Directory.GetDirectories(dirthm)
                Try
                    DIRwork.AddRange(Directory.GetFiles(filesdir))
                Catch
                End Try
            Next
        Else
            For inum = 0 To FoundMediaTN.Controls.Count - 1
                Try
                    ' A thumbnail counts only if its first child is a checked CheckBox. Controls
                    ' without children throw and are skipped by the Catch.
                    If TypeOf FoundMediaTN.Controls(inum).Controls(0) Is CheckBox AndAlso CType(FoundMediaTN.Controls(inum).Controls(0), CheckBox).Checked Then
                        DIRwork.Add(FoundMediaTN.Controls(inum).Name)
                    End If
                Catch
                End Try
            Next
        End If
        DIRwork.Sort()
        For Each fileItem As Object In DIRwork
            Dim cbsource As String
            Dim cbext As String
            Dim cbtitle As String
            Dim cbdimensions As String
            Dim cbresolution As String
            Dim cbsize As String
            Dim rootpath As String
            Try

                Dim selectedfile As String = CStr(fileItem)
                cbext = FileIO.FileSystem.GetFileInfo(selectedfile).Extension.ToLower
                rootpath = FileIO.FileSystem.GetFileInfo(selectedfile).DirectoryName
                cbtitle = Path.GetFileName(selectedfile)
                ' Cuts at the last dot, so "a.b.mp4" gives the title "a.b". A name with no dot
                ' makes Substring throw, and the Catch below skips that file.
                cbtitle = cbtitle.Substring(0, cbtitle.LastIndexOf("."))
                cbsize = GetMediaInfo(selectedfile, 1)

                cbresolution = GetMediaInfo(selectedfile, 27)

                Dim videowidth As String = GetMediaInfo(selectedfile, 285)
                Dim videoheight As String = GetMediaInfo(selectedfile, 283)

                cbdimensions = ""
                ' Dimensions stay blank when no width is reported; otherwise they read like "1920
                ' x 1080".
                If videowidth <> "" Then
                    cbdimensions = videowidth & " x " & videoheight
                End If

                cbsource = ""
                Dim cbvol As String = ""
                Dim cbheart As String = ""
                Dim cbSource2THM As String = ""
                Dim cbburn As String = ""
                ' Column order is fixed and other methods rely on it. Columns 0 to 4 hold title,
                ' folder, resolution, extension and size. Column 5 receives the destination and
                ' column 6 the format, both written later by DoConvert, and column 10 holds the
                ' dimensions.
                Dim itemNew2 As New ListViewItem(cbtitle)
                itemNew2.SubItems.Add(rootpath)
                itemNew2.SubItems.Add(cbresolution)
                itemNew2.SubItems.Add(cbext)
                itemNew2.SubItems.Add(cbsize)
                itemNew2.SubItems.Add(cbsource)
                itemNew2.SubItems.Add(cbvol)
                itemNew2.SubItems.Add(cbheart)
                itemNew2.SubItems.Add(cbSource2THM)
                itemNew2.SubItems.Add(cbburn)
                itemNew2.SubItems.Add(cbdimensions)


                ' When called from the pool thread, the row is marshalled to the UI thread through
                ' UpdateItems. Adding it directly would touch the control from the wrong thread.
                If DropMediaLV.InvokeRequired Then
                    Dim d As New UpdateItemsDelegate(AddressOf UpdateItems)
                    Me.DropMediaLV.Invoke(d, New Object() {itemNew2})
                Else
                    DropMediaLV.Items.AddRange(New ListViewItem() {itemNew2})
                End If
                ' A pause request stops the fill after the current row and clears the flag, so the
                ' next fill starts normally.
                If pause = True Then
                    pause = False
                    Exit Sub
                End If

            Catch ex As Exception

            End Try
        Next
    End Sub
    Private Sub UpdateItems(ByVal item1 As ListViewItem)
        DropMediaLV.Items.AddRange(New ListViewItem() {item1})
    End Sub
    ''' <summary>
    ''' Rebuilds both combo boxes. Format names come from the standard output of "ffmpeg -formats",
    ''' and the switch presets come from the "Switches" registry value split on "|".
    ''' </summary>
    Public Sub populatelist()
        Dim ConsoleApp As Process
        Dim FFMPEGstr As String = "ffmpeg.exe"
        ConsoleApp = New Process
        With ConsoleApp
            .StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            .StartInfo.CreateNoWindow = True
            .StartInfo.UseShellExecute = False
            .StartInfo.RedirectStandardOutput = True
            .StartInfo.FileName = FFMPEGstr
            .StartInfo.Arguments = "-formats"
            .Start()
        End With


        Dim rawdata As String = ConsoleApp.StandardOutput.ReadToEnd
        ConsoleApp.Dispose()
        Dim sepdata() As String
        sepdata = Split(rawdata, vbLf)
        Dim formatcount As Integer
        Dim formatname As String
        ' The list is filled afresh, keeping the chosen format.
        Dim chosenformat As Object = MediaFormat.SelectedItem
        MediaFormat.Items.Clear()
        ' Starts at index 4, so the first four output lines are never offered. Mid from position 5
        ' drops the first four characters of every line.
        For formatcount = 4 To sepdata.Length - 1
            Try
                formatname = Mid(sepdata(formatcount), 5, sepdata(formatcount).Length)
                ' Prefixing "mkv  " makes "mkv" the first word. DoConvert uses that first word as
                ' the output extension, so a Matroska entry produces ".mkv" files.
                If Microsoft.VisualBasic.Left(formatname, 4) = "matr" Then
                    formatname = "mkv  " + formatname
                End If
                If Microsoft.VisualBasic.Left(formatname, 3) = "asf" Then
                    formatname = formatname + "/WMV"
                End If
                MediaFormat.Items.Add(Trim(Replace(formatname, vbLf, "")))
            Catch
            End Try
        Next
        MediaFormat.SelectedItem = chosenformat
        Dim RRvalue2 As String = String.Empty
        Dim regkeys2 As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", False)
        RRvalue2 = CStr(regkeys2.GetValue("Switches"))
        regkeys2.Close()
        CONSwitch.Items.Clear()
        ' The stored string begins with "|", so splitting gives an empty first entry that stands
        ' for no extra switch.
        Dim sepswitch() As String = Split(RRvalue2, "|")
        Dim switchstr As String
        For Each switchstr In sepswitch
            CONSwitch.Items.Add(switchstr)
        Next
    End Sub
    Private Sub CONSwitch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CONSwitch.SelectedIndexChanged
        FFMPEGSwitch.Text = CStr(CONSwitch.SelectedItem)
        ' Unticking saveswitch stops a preset that is already stored from being appended again on
        ' the next conversion.
        saveswitch.Checked = False
    End Sub
    Private Sub ClearSwitch_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ClearSwitch.LinkClicked
        Dim regKey As RegistryKey
        regKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", True)
        ' Overwrites the stored presets with the three defaults. The leading "|" keeps the empty
        ' first entry.
        regKey.SetValue("Switches", "|-vf " & Chr(34) & "transpose=2,transpose=2" & Chr(34) & "|-vf " & Chr(34) & "transpose=1" & Chr(34) & "|-vf format=gray")
        regKey.Close()
        FFMPEGSwitch.Text = ""
        CONSwitch.SelectedIndex = 0
        populatelist()
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        folder.Description = "Select destination folder"
        If folder.ShowDialog <> DialogResult.Cancel Then mdestfolder.Text = folder.SelectedPath
    End Sub
    Private Sub MediaFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MediaFormat.SelectedIndexChanged
        ' Re-enables the button that the missing-format check below disables.
        Convert_Video.Enabled = True
    End Sub
    Private Sub Convert_Video_Click(sender As Object, e As EventArgs) Handles Convert_Video.Click
        If nag Then
            MsgBox("This is a limited use of the product." & vbLf & vbLf & "CONVERT will only process for a minute." & vbLf & vbLf & "To remove this limitation, please register.", MsgBoxStyle.Information, "DEMO - Register Product - DEMO ")
        End If
        ' When ticked, the current switch text is appended to the registry list, and the combo box
        ' is reloaded through populatelist.
        If saveswitch.Checked = True Then
            Dim regkeys As RegistryKey
            Dim regkeys2 As RegistryKey
            Dim RRvalue As String = String.Empty
            regkeys2 = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", False)
            RRvalue = CStr(regkeys2.GetValue("Switches"))
            regkeys2.Close()
            RRvalue = RRvalue & "|" & FFMPEGSwitch.Text
            Replace(RRvalue, Chr(34), Chr(34) & Chr(34))
            regkeys = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", True)
            regkeys.SetValue("Switches", RRvalue)
            regkeys.Close()
            populatelist()
        End If
        If badreg = True Then Exit Sub
        ' Index 0 is rejected as well as -1, so the first listed format can never be chosen for
        ' conversion.
        If MediaFormat.SelectedIndex <= 0 Then
            MsgBox("Please select a format to convert to.", MsgBoxStyle.Exclamation, "No Format Selected")
            Convert_Video.Enabled = False
            Exit Sub
        End If
        ' Order matters here: valSTART sets videoerr and is checked at once. valEND resets
        ' videoerr before its own checks, and DoConvert tests it again on entry.
        valSTART()
        If videoerr = True Then Exit Sub
        valEND()
        If DropMediaLV.Items.Count > 0 Then DoConvert()
    End Sub
    Private Sub LinkLabel1_LinkClicked_1(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("https://ffmpeg.org/ffmpeg.html")
    End Sub
    ''' <summary>
    ''' Converts the row at the shared index filecount. An index past the last row throws in the
    ''' Try, and the Catch then resets filecount and the stopwatch, which ends the batch.
    ''' </summary>
    Public Sub DoConvert()
        If videoerr = True Then Exit Sub
        If pause = True Then
            pause = False
            readoutput.Enabled = False
            Exit Sub
        End If
        Try
            readName = DropMediaLV.Items(filecount).SubItems(0).Text
            readsource = DropMediaLV.Items(filecount).SubItems(1).Text
            readtype = DropMediaLV.Items(filecount).SubItems(3).Text
            readpath = String.Empty
            ' With no destination folder chosen, output is written next to the source file.
            If mdestfolder.Text = "" Then
                readpath = readsource
            Else
                readpath = mdestfolder.Text
            End If
            formatread = Split(CStr(MediaFormat.SelectedItem), " ")
            formatval = Trim(formatread(0))
            DropMediaLV.Items(filecount).SubItems(5).Text = readpath
            DropMediaLV.Items(filecount).SubItems(6).Text = formatval
            readoutput.Enabled = True
        Catch
            filecount = 0
            stopWatch.Reset()
            stopWatch.Stop()
            Exit Sub
        End Try
        Dim CMDSTR_AVCONVERT As String = String.Empty
        Dim FFMPEGPARM4 As String = String.Empty
        Dim FFMPEGPARM5 As String = String.Empty
        If txtVideoW.Text <> "" And txtVideoH.Text <> "" Then
            FFMPEGPARM4 = FFMPEGPARM4 & " -s " & txtVideoW.Text & "x" & txtVideoH.Text
        End If
        If MediaMaxOut.Text <> "" Then
            ' The box is taken as megabytes: entering 25 passes "-fs 25000000".
            FFMPEGPARM4 = FFMPEGPARM4 & " -fs " & Val(MediaMaxOut.Text) * 1000000
        End If
        If VideoStartT.Text <> "" Then
            ' -ss is kept separate because it is placed before -i in the command; every other
            ' option follows the input.
            FFMPEGPARM5 = " -ss " & VideoStartT.Text
        End If
        If VideoEndT.Text <> "" Then
            FFMPEGPARM4 = FFMPEGPARM4 & " -t " & VideoEndT.Text
        End If
        ' In the limited mode, any user times are replaced so only the first minute (00:00:00 plus
        ' 00:01:00) is processed.
        If nag = True Then
            FFMPEGPARM5 = " -ss 00:00:00 "
            FFMPEGPARM4 = FFMPEGPARM4 & " -t 00:01:00 "
        End If
        Select Case formatval
            Case "h264"
            Case "mkv"
        End Select
        If FFMPEGSwitch.Text <> "" Then
            FFMPEGPARM4 = FFMPEGPARM4 & " " & FFMPEGSwitch.Text
        End If
        ' For example, start 00:00:30, size 640x480 and format mkv give: -ss 00:00:30 -i
        ' "C:\clips\trip.mp4" -y -qscale 1 -s 640x480 "C:\clips\trip.mkv".
        CMDSTR_AVCONVERT = FFMPEGPARM5 & " -i " & Chr(34) & readsource & "\" & readName & readtype & Chr(34) & " -y -qscale 1 " & FFMPEGPARM4 & " " & Chr(34) & readpath & "\" & readName & "." & formatval & Chr(34)
        Try
            Dim ConsoleEXE As String = String.Empty
            ConsoleEXE = "ffmpeg.exe"
            With READconsoleApp
                .StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                .StartInfo.CreateNoWindow = True
                .StartInfo.UseShellExecute = False
                .StartInfo.RedirectStandardOutput = True
                .StartInfo.FileName = ConsoleEXE
                .StartInfo.Arguments = CMDSTR_AVCONVERT
                .Start()
            End With
            ' The stopwatch starts only after the process launches; a launch failure is swallowed
            ' and leaves it stopped.
            stopWatch.Start()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' An empty box skips the checks entirely. Otherwise the text must split on ":" into at least
    ''' three parts, with hours from 0 to 12 and minutes and seconds from 0 to 59. Text like "1:30"
    ''' has no third part, so indexing throws and the Catch shows the general format message. Val
    ''' turns non-numeric parts into 0, so they pass.
    ''' </summary>
    Public Sub valSTART()
        videoerr = False
        If InStr(VideoStartT.Text, ":") = 0 And VideoStartT.Text = "" Then
            Exit Sub
        End If
        Try
            Dim timerstart() As String
            timerstart = Split(VideoStartT.Text, ":")
            If Val(timerstart(0)) > 12 Or Val(timerstart(0)) < 0 Then
                MsgBox("Invalid Hour - Start Time Format is hh:mm:ss")
                videoerr = True
                Exit Sub
            End If
            If Val(timerstart(1)) > 59 Or Val(timerstart(1)) < 0 Then
                MsgBox("Invalid Minute - Start Time Format is hh:mm:ss")
                videoerr = True
                Exit Sub
            End If
            If Val(timerstart(2)) > 59 Or Val(timerstart(2)) < 0 Then
                MsgBox("Invalid Second - Start Time Format is hh:mm:ss")
                videoerr = True
                Exit Sub
            End If
            ' A start time is accepted only together with a duration, because DoConvert passes
            ' both.
            If VideoStartT.Text <> "" And VideoEndT.Text = "" Then
                MsgBox("Need Duration Time")
                videoerr = True
                Exit Sub
            End If
        Catch
            MsgBox("Start Time Format is hh:mm:ss")
            videoerr = True
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors valSTART for the duration box, using the same ranges. A duration also requires a
    ''' start time.
    ''' </summary>
    Public Sub valEND()
        videoerr = False
        If InStr(VideoEndT.Text, ":") = 0 And VideoEndT.Text = "" Then
            Exit Sub
        End If
        Try
            Dim timerend() As String
            timerend = Split(VideoEndT.Text, ":")
            If Val(timerend(0)) > 12 Or Val(timerend(0)) < 0 Then
                MsgBox("Invalid Hour - Duration Time Format is hh:mm:ss")
                videoerr = True
                Exit Sub
            End If
            If Val(timerend(1)) > 59 Or Val(timerend(1)) < 0 Then
                MsgBox("Invalid Minute - Duration Time Format is hh:mm:ss")
                videoerr = True
                Exit Sub
            End If
            If Val(timerend(2)) > 59 Or Val(timerend(2)) < 0 Then
                MsgBox("Invalid Second - Duration Time Format is hh:mm:ss")
                videoerr = True
                Exit Sub
            End If
            If VideoEndT.Text <> "" And VideoStartT.Text = "" Then
                MsgBox("Need Start Time")
                videoerr = True
                Exit Sub
            End If
        Catch
            MsgBox("Duration Time Format is hh:mm:ss")
            videoerr = True
            Exit Sub
        End Try
    End Sub

#End Region

End Class
