' Tracks one file conversion at a time and then loads media thumbnails into the form's panels. A
' repeating timer tick reads the current output file's size and the stopwatch to fill the progress
' columns of row filecount in DropMediaLV. When the converter process exits, the tick adds a
' playable thumbnail to FinalConvert, moves filecount to the next row and calls DoConvert unless a
' pause was requested. The menu handlers and thumb_load share the fields selectedpath, bulk,
' stopworking and the thumb settings, which a thread-pool worker reads after thumb_load has
' cleared the panels. Other handlers fill the format list from ffmpeg and keep the width and
' height boxes at the source aspect ratio.
#Region "Imports"
Imports System.IO
Imports System.Threading
Imports Microsoft.WindowsAPICodePack.Shell

#End Region

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Updates"

    ''' <summary>
    ''' Runs on every readoutput tick while a conversion runs; the output and source paths are
    ''' rebuilt each time from readpath, readName, formatval, readsource and readtype, so these must
    ''' describe the file in row filecount.
    ''' </summary>
    Private Sub readoutput_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles readoutput.Tick

        Dim elapsed As TimeSpan
        Dim readconvertpath As String = readpath & "\" & readName & "." & formatval
        Dim origfilepath As String = readsource & "\" & readName & readtype
        Dim conversion As Double

        Dim elapsedTime As String
        Dim filesizez As Long
        Dim originalfilesizez As Long
        Try
            ' The output file may not exist yet on early ticks; its size then counts as 0.
            filesizez = FileIO.FileSystem.GetFileInfo(readconvertpath).Length
        Catch
            filesizez = 0
        End Try
        Dim taper As Double
        Try
            ' A failure here, such as a missing source file, leaves columns 7 and 8 unchanged for
            ' this tick.
            originalfilesizez = FileIO.FileSystem.GetFileInfo(origfilepath).Length
            DropMediaLV.Items(filecount).SubItems(7).Text = GetMediaInfo(readconvertpath, 1)
            ' Example: a 200 MB source with 50 MB written gives taper 0.75, conversion 75, and
            ' column 8 shows "25 %".
            taper = (originalfilesizez - filesizez) / originalfilesizez
            conversion = Math.Round(taper * 100)
            DropMediaLV.Items(filecount).SubItems(8).Text = (100 - conversion).ToString & " %"
        Catch
        End Try
        ' Format and display the TimeSpan value.
        elapsed = stopWatch.Elapsed
        ' Milliseconds is divided by 10 to show hundredths, e.g. 1 h 2 min 3 s 450 ms gives
        ' "01:02:03.45".
        elapsedTime = String.Format("{0:00}:{1:00}:{2:00}.{3:00}", elapsed.Hours, elapsed.Minutes, elapsed.Seconds, elapsed.Milliseconds / 10)

        DropMediaLV.Items(filecount).SubItems(9).Text = (elapsedTime)

        ' Until the converter exits, the tick only refreshes the columns; after it exits, the
        ' stopwatch is cleared so the next file is timed from zero.
        If READconsoleApp.HasExited Then
            readoutput.Enabled = False
            stopWatch.Reset()
            stopWatch.Stop()
            Try
                ' The output's shell thumbnail, with a reflection drawn, becomes a 100x150 box
                ' whose Name is the output path; NewFilePlay_Click later reads that Name to play
                ' the file.
                Using thumbFile As ShellFile = ShellFile.FromFilePath(readconvertpath)

                    Dim NewPicBoxZ As New PictureBox
                    NewPicBoxZ.Name = readconvertpath
                    NewPicBoxZ.Size = New System.Drawing.Size(100, 150)
                    NewPicBoxZ.SizeMode = PictureBoxSizeMode.Zoom
                    NewPicBoxZ.Image = DrawReflection(thumbFile.Thumbnail.MediumBitmap, Color.White)
                    Select Case Path.GetExtension(readconvertpath)
                        ' Only MP4- and MPEG-family outputs get the ConvertMenu context menu and a
                        ' pre-checked box; other formats get a shorter tooltip but can still be
                        ' played.
                        Case ".mp4", ".m4v", ".mp3", ".m4a", ".m4b", ".m4p", _
                        ".mpg", ".mpeg", ".mp1", ".mp2", ".m1v", ".m1a", ".m2a", ".mpa", ".mpv", ".m4p"
                            FinalConvert.ContextMenuStrip = ConvertMenu
                            FinalConvert.ContextMenuStrip.Enabled = True
                            Dim PlaceCheckBox As New CheckBox
                            PlaceCheckBox.Checked = True
                            PlaceCheckBox.BackColor = Color.Transparent
                            PlaceCheckBox.Location = New System.Drawing.Point(5, 2)
                            PlaceCheckBox.Size = New System.Drawing.Size(15, 15)
                            NewPicBoxZ.Controls.Add(PlaceCheckBox)
                            ' Controls(0) is the check box added just above, so it carries the
                            ' same output path as its picture box.
                            NewPicBoxZ.Controls(0).Name = readconvertpath
                            ' The size line reuses the column 8 percentage, and the "Duration"
                            ' text comes from GetMediaInfo with 27.
                            thumb_tip.SetToolTip(NewPicBoxZ, readName & "." & formatval & vbLf & "Size: " & DropMediaLV.Items(filecount).SubItems(8).Text & " of original" & vbLf & "Duration: " & GetMediaInfo(readconvertpath, 27) & vbLf & vbLf & "-Double Click to Play" & vbLf & vbLf & _
            "-Right Click to copy checked to Cover")
                            AddHandler NewPicBoxZ.DoubleClick, AddressOf NewFilePlay_Click
                        Case Else
                            thumb_tip.SetToolTip(NewPicBoxZ, readName & "." & formatval & vbLf & "Size: " & DropMediaLV.Items(filecount).SubItems(8).Text & " of original" & vbLf & "Duration: " & GetMediaInfo(readconvertpath, 27) & vbLf & vbLf & "-Double Click to Play")
                            AddHandler NewPicBoxZ.DoubleClick, AddressOf NewFilePlay_Click
                    End Select
                    FinalConvert.Controls.Add(NewPicBoxZ)

                End Using
            Catch
                ' No thumbnail for this row (its output was not made); the next row follows.
                stopWatch.Reset()
                stopWatch.Stop()
            End Try
            ' filecount advances whether or not a thumbnail was made, so a failed output does not
            ' stall the queue.
            filecount = filecount + 1
            ' pause is only checked when a file finishes, so a pause takes effect between files;
            ' the flag is cleared here.
            If pause = True Then
                pause = False
                readoutput.Enabled = False
            Else
                ' readoutput is already disabled at this point, so ticks resume only if DoConvert
                ' enables it again.
                DoConvert()
            End If
        End If
    End Sub


#End Region
#Region "Menus"

    Private Sub CopySelectedToCoverToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopySelectedToCoverToolStripMenuItem.Click
        ToolStripMenuItem2.Enabled = False
        ' List type 4 makes thumb_load switch to the first tab before loading; coverover is set
        ' only after the load has been queued.
        thumb_load(selectedpath, "MB", 4)
        coverover = True
    End Sub

#End Region
#Region "Conversion"
    Private Sub VideoAspectWH_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VideoAspectWH.Scroll
        ' Moving the slider subtracts its value from the source width; e.g. with a 1920x1080
        ' source and value 640, the width is 1280 and the height is 0.5625 x 1280 = 720.
        txtVideoW.Text = CStr(gblwidth - VideoAspectWH.Value)
        Dim tempn As Integer = Val(gblheight / gblwidth) * Val(txtVideoW.Text)
        txtVideoH.Text = CStr(tempn)
    End Sub
    Private Sub VideoAspect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VideoAspect.CheckedChanged
        Try
            ' Checking the box keeps the typed width and recomputes the height; unchecking
            ' restores the source size and locks the slider. Any error is ignored.
            If VideoAspect.Checked = True Then
                Dim tempn As Integer = Val(gblheight / gblwidth) * Val(txtVideoW.Text)
                txtVideoH.Text = CStr(tempn)
                VideoAspectWH.Enabled = True
            Else
                txtVideoH.Text = gblheight.ToString
                txtVideoW.Text = gblwidth.ToString
                VideoAspectWH.Enabled = False
            End If
        Catch
        End Try
    End Sub
#End Region
#Region "View"
#Region "Browse"
    Public Sub NewFilePlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If stopworking = True Then Exit Sub
        Try
            ' The path is wrapped in quote characters (Chr(34)) so paths with spaces reach ffplay
            ' as one argument; a failed launch is ignored.
            Shell("ffplay.exe " & Chr(34) & CType(sender, PictureBox).Name & Chr(34), AppWinStyle.MinimizedFocus)
        Catch
        End Try
    End Sub


#End Region
#End Region
#Region "Media"
#Region "ListBoxes"
    Private Sub ColumnClick(ByVal o As Object, _
            ByVal e As ColumnClickEventArgs) Handles DropMediaLV.ColumnClick
        ' A new comparer is set on every header click; setting ListViewItemSorter sorts the list
        ' by that column at once.
        DropMediaLV.ListViewItemSorter = New ListViewItemComparer(e.Column)

    End Sub

#End Region
#Region "Media Filters"

    Private Sub commonfilter_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles commonfilter.LinkClicked
        ' Clicking the link switches between two lists and flips its text, so the text shows the
        ' list the next click will give.
        MediaFormat.Items.Clear()
        If commonfilter.Text = "Common Formats" Then
            Dim str As String = "ffmpeg.exe"
            Dim oProcess As New Process()
            With oProcess
                .StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                .StartInfo.CreateNoWindow = True
                .StartInfo.UseShellExecute = False
                .StartInfo.RedirectStandardOutput = True
                .StartInfo.FileName = str
                .StartInfo.Arguments = "-formats"
                .Start()
            End With
            ' ReadToEnd returns once ffmpeg closes its output, so the full list is read before the
            ' process object is disposed.
            Dim sOutput As String = oProcess.StandardOutput.ReadToEnd()
            oProcess.Dispose()
            Dim lines() As String = Split(sOutput, vbLf)

            Dim tempLine As String
            Dim tempLineLeft4 As String
            Dim i As Integer

            ' The first four lines are skipped; from each later line, Mid drops the first four
            ' characters, leaving the format name first, e.g. " DE avi    AVI ..." becomes "avi
            ' AVI ...".
            For i = 4 To lines.Length - 1
                tempLine = Mid(lines(i), 5, lines(i).Length)
                tempLineLeft4 = Strings.Left(tempLine, 4)
                ' Only the first four characters are compared, so "matroska" matches as "matr",
                ' and longer names that start with a listed entry also match.
                Select Case Trim(tempLineLeft4)
                    Case "3g2", "3gp", "asf", "au", "avi", "flic", "flv", "gif", "h264", _
                    "ipod", "m4v", "matr", "mov", "mp2", "mp3", "mp4", "m4a", "mp", "mpeg", _
                    "ogg", "oga", "opus", "vob", "wav", "webm"
                        ' "asf" lines get "/WMV" added, and "matr" lines get an "mkv" prefix so
                        ' that the entry is listed by that name.
                        If Strings.Left(tempLine, 3) = "asf" Then
                            tempLine = tempLine & "/WMV"
                        End If
                        If Strings.Left(tempLine, 4) = "matr" Then
                            tempLine = ("mkv  " & tempLine)
                        End If
                        MediaFormat.Items.Add(Trim(Replace(tempLine, vbLf, "")))
                    Case Else
                End Select
            Next i
            commonfilter.Text = "All Formats"
        Else
            MediaFormat.Items.Clear()
            Dim str As String = "ffmpeg.exe"
            Dim oProcess As New Process()
            With oProcess
                .StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                .StartInfo.CreateNoWindow = True
                .StartInfo.UseShellExecute = False
                .StartInfo.RedirectStandardOutput = True
                .StartInfo.FileName = str
                .StartInfo.Arguments = "-formats"
                .Start()
            End With
            Dim sOutput As String = oProcess.StandardOutput.ReadToEnd()
            oProcess.Dispose()
            Dim lines() As String = Split(sOutput, vbLf)

            Dim tempLine As String
            Dim i As Integer

            ' Same parsing as above, but every line is added without the name filter.
            For i = 4 To lines.Length - 1
                tempLine = Mid(lines(i), 5, lines(i).Length)
                If Strings.Left(tempLine, 4) = "matr" Then
                    tempLine = ("mkv  " & tempLine)
                End If
                If Strings.Left(tempLine, 3) = "asf" Then
                    tempLine = tempLine & "/WMV"
                End If
                MediaFormat.Items.Add(Trim(Replace(tempLine, vbLf, "")))
            Next i
            commonfilter.Text = "Common Formats"
        End If

    End Sub
#End Region
#End Region
#Region "Browse"
    Private Sub Updatelabel(ByVal label As System.Windows.Forms.Label)
        ' Appends to FL, so thumbnails appear in the order they arrive.
        FL.Controls.Add(label)

    End Sub

    Private Sub UpdatePictureBox(ByVal image As PictureBox)
        FL.Controls.Add(image)
    End Sub


    ' A search's result is shown only while SQLBUILD still holds that search's query, so a search
    ' that a newer one has replaced adds nothing after the panels were cleared.
    Private Sub UpdatePictureBoxSearch(ByVal image As PictureBox)
        If image.Tag Is SQLBUILD Then FoundMediaTN.Controls.Add(image)
    End Sub
    Private Sub UpdatePictureBoxSearchMini(ByVal image As PictureBox)
        ' Same rule as the search panel above. Is compares references, so an equal but separate
        ' string does not pass.
        If image.Tag Is SQLBUILD Then FlowQuick.Controls.Add(image)
    End Sub

    Private Sub StartToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartToolStripMenuItem.Click
        If stopworking = True Then Exit Sub
        folder.Description = "Select Video/Audio directory.  Will also load subdirectories."
        ' Cancelling the dialog changes nothing. Otherwise the path is stored, and the current tab
        ' chooses between a thumbnail load ("M", type 1) and a drop load through dodrop; other
        ' tabs only keep the new path.
        If folder.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            refresh.Enabled = True
            BTN_MARK1.Enabled = True
            bulk = False
            selectedpath = folder.SelectedPath
            dirthm = selectedpath
            If TabControler.SelectedIndex = 0 Then
                ToolStripMenuItem2.Enabled = False
                thumb_load(selectedpath, "M", 1)
                bulk = False
            ElseIf TabControler.SelectedIndex = 1 Then
                fillarray = "LOAD"
                ToolStripMenuItem2.Enabled = False
                dodrop()
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub
#Region "Cover Art"

    ''' <summary>
    ''' There are three cases. A stored path with an empty FL panel reloads that folder in bulk
    ''' mode. A filled panel collects the non-empty control names into BulkTempHold and loads
    ''' "BULK". Neither asks for a folder first.
    ''' </summary>
    Private Sub BulkToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BulkToolStripMenuItem.Click
        thumb_pic.ImageLocation = ""
        BulkTempHold.Clear()
        If selectedpath <> "" And FL.Controls.Count = 0 Then
            ToolStripMenuItem2.Enabled = True
            BTN_MARK1.Enabled = False
            bulk = True
            Try
                ' Removes the first child of thumb_pic if it has one; an empty collection throws,
                ' which is ignored.
                thumb_pic.Controls.RemoveAt(0)
            Catch

            End Try
            thumb_load(selectedpath, "MB", 1)
        ElseIf FL.Controls.Count > 0 Then
            bulk = True
            For count As Integer = 0 To FL.Controls.Count - 1
                If FL.Controls.Item(count).Name <> "" Then
                    BulkTempHold.Add(FL.Controls.Item(count).Name)
                End If
            Next
            ToolStripMenuItem2.Enabled = True
            ' "BULK" makes thumb_load force list type 5, so the worker uses BulkTempHold instead
            ' of a folder.
            thumb_load("BULK", "MB", 5)
        Else
            ToolStripMenuItem2.Enabled = True
            folder.Description = "Select video/audio directory.  Will also load subdirectories."
            If folder.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                bulk = True
                Try
                    thumb_pic.Controls.RemoveAt(0)
                Catch
                End Try
                selectedpath = folder.SelectedPath
                thumb_load(selectedpath, "MB", 1)
            Else
                Exit Sub
            End If

        End If
    End Sub

#End Region

    ''' <summary>
    ''' Stores the directory, size and list type in fields for ArtMetaArchivistSub, which runs on a
    ''' pool thread, so loading finishes after this method returns. "DROP" forces type 2 and turns
    ''' bulk off, "BULK" forces type 5, and type 4 selects the first tab.
    ''' </summary>
    Public Sub thumb_load(ByVal dir As Object, ByVal size As Object, ByVal listtype As Object)
        If stopworking = True Then Exit Sub
        Me.sizethm = size
        Me.dirthm = dir
        Me.listmediatype = listtype
        If dirthm = "DROP" Then
            bulk = False
            listmediatype = 2
        End If
        If dirthm = "BULK" Then
            listmediatype = 5
        End If
        If listmediatype = 4 Then
            TabControler.SelectTab(0)
        End If
        ' The holding lists and FL are emptied before the worker is queued, so it starts from
        ' empty collections; a failure to queue is ignored.
        addborder.Clear()
        holdart.Clear()
        holdmeta.Clear()
        FL.Controls.Clear()
        FL.Padding = New Padding(10, 0, 0, 0)
        Try
            ThreadPool.QueueUserWorkItem(New WaitCallback(AddressOf ArtMetaArchivistSub), "Archivist")
            Thread.Sleep(50)
        Catch
        End Try

    End Sub

#End Region


End Class
