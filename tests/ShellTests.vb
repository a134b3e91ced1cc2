Imports System.Drawing

''' <summary>Cover and Convert tabs over the shell's stand-ins: thumbnails, file details, conversion.</summary>
Public Class ShellTests
    ''' <summary>
    ''' Built once, for the whole class; the folder is not cleared first.
    ''' </summary>
    Private Shared ReadOnly media As String = MakeFolder()

    Private Shared Function MakeFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "shelltests")
        Program.MakeMedia(Path.Combine(folder, "Alpha Movie.mp4"), "testsrc=d=2:s=320x240", "sine=d=2")
        ' In a subfolder, so the loads below show whether subfolders are read.
        Program.MakeMedia(Path.Combine(folder, "sub", "beta.mp4"), "testsrc=d=2:s=160x120", "sine=d=2")
        Program.MakeMedia(Path.Combine(folder, "song.mp3"), "sine=d=2")
        ' Not media: thumbnail loads leave it out, but the Convert list takes it as a row.
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "not media")
        Return folder
    End Function

    Private Shared Function Thumbnails(ByVal app As Program) As List(Of Control)
        ' The cover panel holds both letter headings (labels) and thumbnails (picture boxes).
        Return app.Form.FL.Controls.Cast(Of Control)().ToList()
    End Function

    <Fact>
    Public Sub LoadMediaShowsThumbnailsUnderLetterHeadings()
        Dim app As New Program()
        app.Form.thumb_load(media, "M", 1)
        ' The load runs in the background, so the test waits for all three thumbnails.
        app.WaitFor(Function() Thumbnails(app).OfType(Of PictureBox)().Count() = 3)
        Dim shown As List(Of Control) = Thumbnails(app)
        ' A heading is added each time a first letter appears: Alpha gives A, song gives S, then
        ' the subfolder's beta gives B.
        Assert.Equal({"- A -", "- S -", "- B -"}, shown.OfType(Of Label)().Select(Function(l) l.Text))
        Dim alpha As PictureBox = shown.OfType(Of PictureBox)().First()
        Assert.Equal(Path.Combine(media, "Alpha Movie.mp4"), alpha.Name)
        Dim tip As String = CType(app.Field("thumb_tip"), ToolTip).GetToolTip(alpha)
        Assert.Contains("Duration: 00:00:02", tip)
        Assert.Matches("Size: \d+ KB", tip)
    End Sub

    <Fact>
    Public Sub DroppedFilesAreShownOnTheCoverAndConvertLists()
        Dim app As New Program()
        Dim dropped() As String = {Path.Combine(media, "song.mp3"), Path.Combine(media, "notes.txt")}
        Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, dropped), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move)
        app.Call("FL_dragdrop", app.Form.FL, drop)
        app.Call("DropListView_dragdrop", app.Form.DropMediaLV, drop)
        ' From the same drop, the cover takes only the song while the Convert list takes both
        ' files.
        app.WaitFor(Function() Thumbnails(app).OfType(Of PictureBox)().Count() = 1 AndAlso app.Form.DropMediaLV.Items.Count = 2)
        Assert.Equal({"- S -", dropped(0)}, Thumbnails(app).Select(Function(t) If(TypeOf t Is Label, t.Text, t.Name)))
        ' Rows are titled with the file name, without its extension.
        Assert.Equal({"notes", "song"}, app.Form.DropMediaLV.Items.Cast(Of ListViewItem)().Select(Function(r) r.Text))
    End Sub

    <Fact>
    Public Sub StopMediaLoadEndsTheLoadAfterTheCurrentThumbnail()
        Dim app As New Program()
        app.SetField("dirthm", media)
        app.SetField("listmediatype", "1")
        ' Stop is asked for before the load starts; Lthumb still loads one thumbnail, then ends
        ' and resets pause to False.
        app.Call("StopLoadToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        app.Call("Lthumb")
        Assert.Single(Thumbnails(app).OfType(Of PictureBox)())
        Assert.False(CBool(app.Field("pause")))
    End Sub

    <Fact>
    Public Sub ClickingAThumbnailShowsItsLargePicture()
        Dim app As New Program()
        ' Thumb_Click reads the path from the sender's Name, so a bare picture box is enough.
        Dim clip As New PictureBox With {.Name = Path.Combine(media, "Alpha Movie.mp4")}
        app.Call("Thumb_Click", clip, EventArgs.Empty)
        ' The large picture has the video's own frame size.
        Assert.Equal(New Size(320, 240), app.Form.thumb_pic.Image.Size)
    End Sub

    <Fact>
    Public Sub FileDetailsComeFromTheFile()
        Dim app As New Program()
        Dim clip As String = Path.Combine(media, "Alpha Movie.mp4")
        ' Each index asks for one detail of the file; the expected values follow from how the clip
        ' was made (2 seconds, 320x240).
        Assert.Equal("Alpha Movie.mp4", app.Form.GetMediaInfo(clip, 0))
        Assert.Equal("00:00:02", app.Form.GetMediaInfo(clip, 27))
        Assert.Equal("320", app.Form.GetMediaInfo(clip, 285))
        Assert.Equal("240", app.Form.GetMediaInfo(clip, 283))
        Assert.Equal("25 frames/second", app.Form.GetMediaInfo(clip, 284))
        Assert.EndsWith("kbps", app.Form.GetMediaInfo(clip, 282))
        Dim song As String = Path.Combine(media, "song.mp3")
        Assert.EndsWith("kbps", app.Form.GetMediaInfo(song, 28))
        ' For the audio-only song, this index gives an empty string, and so does a file that
        ' doesn't exist.
        Assert.Equal("", app.Form.GetMediaInfo(song, 282))
        Assert.Equal("", app.Form.GetMediaInfo(Path.Combine(media, "none.mp4"), 0))
    End Sub

    Private Shared Function Rows(ByVal app As Program, ByVal count As Integer) As List(Of ListViewItem)
        app.WaitFor(Function() app.Form.DropMediaLV.Items.Count = count)
        Return app.Form.DropMediaLV.Items.Cast(Of ListViewItem)().ToList()
    End Function

    <Fact>
    Public Sub ConvertListFillsRowsAndSortsByTheClickedColumn()
        Dim app As New Program()
        app.SetField("dirthm", media)
        ' With fillarray set to "LOAD", dodrop fills rows from dirthm, subfolder included: three
        ' media files and notes.txt make 4.
        app.SetField("fillarray", "LOAD")
        app.Form.dodrop()
        Dim filled As List(Of ListViewItem) = Rows(app, 4)
        Dim alpha As ListViewItem = filled.Single(Function(r) r.Text = "Alpha Movie")
        Assert.Equal({"Alpha Movie", media, "00:00:02", ".mp4"}, alpha.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Take(4).Select(Function(s) s.Text))
        Assert.Equal("320 x 240", alpha.SubItems(10).Text)
        ' Sub-item 10 holds the frame size, which is empty for audio.
        Assert.Equal("", filled.Single(Function(r) r.Text = "song").SubItems(10).Text)

        ' Reading Handle makes the list create its window before the column click.
        Assert.NotEqual(IntPtr.Zero, app.Form.DropMediaLV.Handle)
        app.Call("ColumnClick", app.Form.DropMediaLV, New ColumnClickEventArgs(3))
        ' Clicking column 3 sorts by extension, ascending.
        Assert.Equal({".mp3", ".mp4", ".mp4", ".txt"}, app.Form.DropMediaLV.Items.Cast(Of ListViewItem)().Select(Function(r) r.SubItems(3).Text))

        ' Selecting a row copies its frame size into the width and height boxes.
        alpha.Selected = True
        Assert.Equal("320", app.Form.txtVideoW.Text)
        Assert.Equal("240", app.Form.txtVideoH.Text)
    End Sub

    <Fact>
    Public Sub ConvertMakesEachRowsFileInTheDestination()
        Dim app As New Program()
        Dim destination As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "shelltests-out")).FullName
        app.SetField("dirthm", Path.Combine(media, "sub"))
        app.SetField("fillarray", "LOAD")
        app.Form.dodrop()
        ' A row that can't be converted in between: the rows after it are still converted.
        app.Call("DropListView_dragdrop", app.Form.DropMediaLV, New DragEventArgs(New DataObject(DataFormats.FileDrop, {Path.Combine(media, "notes.txt")}), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move))
        ' Waiting between steps fixes the row order: beta, notes.txt, then beta again.
        Rows(app, 2)
        app.SetField("fillarray", "LOAD")
        app.Form.dodrop()
        Rows(app, 3)
        app.Form.mdestfolder.Text = destination
        ' A format entry's text starts with the extension, then its description.
        app.Form.MediaFormat.Items.AddRange({"", "mp4             MP4 (MPEG-4 Part 14)"})
        app.Form.MediaFormat.SelectedIndex = 1
        app.Form.txtVideoW.Text = "80"
        app.Form.txtVideoH.Text = "60"
        app.Form.VideoStartT.Text = "00:00:00"
        app.Form.VideoEndT.Text = "00:00:01"
        app.Call("Convert_Video_Click", Nothing, EventArgs.Empty)
        ' One entry per converted file: the two beta rows, while notes.txt is skipped and the rows
        ' after it still run.
        app.WaitFor(Function() app.Form.FinalConvert.Controls.Count = 2)
        Dim made As String = Path.Combine(destination, "beta.mp4")
        Assert.Equal("80", app.Form.GetMediaInfo(made, 285))
        Assert.Equal("00:00:01", app.Form.GetMediaInfo(made, 27))
        ' The third row, the second beta, shows the destination, a percentage and a time.
        Dim row As ListViewItem = app.Form.DropMediaLV.Items(2)
        Assert.Equal(destination, row.SubItems(5).Text)
        Assert.Matches("^\d+ %$", row.SubItems(8).Text)
        Assert.Matches("^00:00:\d\d\.\d\d$", row.SubItems(9).Text)
        Assert.Equal(2, app.Form.FinalConvert.Controls.Count)
        Assert.Equal(destination & "\beta.mp4", app.Form.FinalConvert.Controls(0).Name)
    End Sub
End Class
