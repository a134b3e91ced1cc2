Imports Microsoft.Win32
Imports TagLib

''' <summary>Choosing a cover and fields for media files, and saving them: ID3 for .mp3, AtomicParsley for the rest.</summary>
Public Class SaveTests
    ''' <summary>
    ''' Deletes any earlier folder, so each test starts with an empty one, and returns its full
    ''' path.
    ''' </summary>
    Private Shared Function Folder(ByVal name As String) As String
        Dim made As String = Path.Combine(Path.GetTempPath(), "savetests", name)
        If Directory.Exists(made) Then Directory.Delete(made, True)
        Return Directory.CreateDirectory(made).FullName
    End Function

    Private Shared Function Cover(ByVal folder As String) As String
        ' Makes one 64x64 red frame, because 0.04 s is a single frame at the colour source's
        ' default rate of 25 per second. The .jpg extension makes ffmpeg save it as a JPEG.
        Return Program.MakeMedia(Path.Combine(folder, "cover.jpg"), "color=c=red:s=64x64:d=0.04")
    End Function

    Private Shared Function Song(ByVal file As String) As String
        ' ffmpeg writes the title, artist, album, date, track 7 of 12 and genre. The comment is
        ' added by TagLib afterwards, and the asserts read it as "nice".
        Program.MakeMedia(file, "sine=d=1", "-metadata title=""Song One"" -metadata artist=""Some Band"" -metadata album=""First Album"" -metadata date=2001 -metadata track=7/12 -metadata genre=Rock")
        Using tagged As TagLib.File = TagLib.File.Create(file)
            tagged.Tag.Comment = "nice"
            tagged.Save()
        End Using
        Return file
    End Function

    ' The user drops a file on the big picture: its own DragDrop event, with every handler joined to it.
    Private Shared Sub Drop(ByVal app As Program, ByVal file As String)
        ' The FileDrop data holds the one path, as a dragged file carries it. OnDragDrop is
        ' protected, so reflection calls it on thumb_pic, and the DragDrop event reaches every
        ' handler joined to it.
        Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {file}), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move)
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(app.Form.thumb_pic, {drop})
    End Sub

    ' The user drops an image on the big picture and ticks its box.
    Private Shared Sub DropCover(ByVal app As Program, ByVal image As String)
        Drop(app, image)
        ' A refused drop adds no check box, so nothing is ticked in that case.
        If app.Form.thumb_pic.Controls.Count > 0 Then
            Dim keep As CheckBox = CType(app.Form.thumb_pic.Controls(0), CheckBox)
            keep.Checked = True
            ' add_webimage is then called with the box as sender, which takes the ticked image
            ' into the next save.
            app.Call("add_webimage", keep, EventArgs.Empty)
        End If
    End Sub

    Private Shared Sub SaveAndWait(ByVal app As Program)
        ' stopworking is true while the save runs; waiting on it lets the save finish before the
        ' file is read.
        app.Call("ToolStripMenuItem2_Click_1", Nothing, EventArgs.Empty)
        app.WaitFor(Function() Not CBool(app.Field("stopworking")))
    End Sub

    <Fact>
    Public Sub DroppingOnTheBigPictureShowsAnImageAndWarnsOnceOfAnyOtherFile()
        Dim app As New Program()
        Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", True).SetValue("DayCount", 0)
        app.Form.Show()
        Dim dir As String = Folder("drop")
        ' Each image replaces the previous one, so after both drops thumb_pic still holds a single
        ' check box. Neither .jpg nor .png draws the warning.
        For Each image As String In {Cover(dir), Program.MakeMedia(Path.Combine(dir, "cover.png"), "color=c=blue:s=32x32:d=0.04")}
            Drop(app, image)
            Assert.Equal(image, app.Form.thumb_pic.ImageLocation)
            Assert.IsType(Of CheckBox)(Assert.Single(app.Form.thumb_pic.Controls.Cast(Of Control)()))
        Next
        Assert.DoesNotContain(app.Messages, Function(m) m.StartsWith("Bad Image Type"))

        Dim notes As String = Path.Combine(dir, "notes.txt")
        IO.File.WriteAllText(notes, "notes")
        Drop(app, notes)
        ' The warning appears exactly once, for the text file only.
        Assert.Single(app.Messages, Function(m) m.StartsWith("Bad Image Type: Only .jpg or .png files allowed."))
        app.Form.Hide()
    End Sub

    <Fact>
    Public Sub ClickingAnMp3ShowsItsTags()
        Dim app As New Program()
        Dim file As String = Song(Path.Combine(Folder("show"), "song.mp3"))
        app.Call("Thumb_Click", New PictureBox With {.Name = file}, EventArgs.Empty)
        ' Track 7/12 is shown as "07 of 12", and the date as the year alone.
        Assert.Equal({"Song One", "Some Band", "First Album", "2001", "07 of 12", "Rock", "nice"},
                     {app.Form.M_Name.Text, app.Form.M_Artist.Text, app.Form.M_Album.Text, app.Form.M_Year.Text, app.Form.M_Track1.Text, app.Form.M_Genre.Text, app.Form.M_Comments.Text})
    End Sub

    <Fact>
    Public Sub SavingAnMp3WritesTheCoverAndTheEditedFields()
        Dim app As New Program()
        Dim dir As String = Folder("mp3")
        Dim file As String = Song(Path.Combine(dir, "song.mp3"))
        app.Call("Thumb_Click", New PictureBox With {.Name = file}, EventArgs.Empty)
        DropCover(app, Cover(Folder("mp3cover")))
        app.Form.M_Name.Text = "New Title"
        app.Form.M_Track1.Text = "3 of 9"
        app.Form.M_Year.Text = "1999"
        ' markmeta records the edited fields in holdmeta, and the save writes what was marked.
        app.Call("markmeta")
        SaveAndWait(app)

        Using tagged As TagLib.File = TagLib.File.Create(file)
            Assert.Equal("New Title", tagged.Tag.Title)
            ' The artist and genre were not edited, so the file keeps "Some Band" and "Rock".
            Assert.Equal("Some Band", tagged.Tag.FirstPerformer)
            Assert.Equal({3UI, 9UI, 1999UI}, {tagged.Tag.Track, tagged.Tag.TrackCount, tagged.Tag.Year})
            Assert.Equal("Rock", tagged.Tag.FirstGenre)
            Dim front As IPicture = Assert.Single(tagged.Tag.Pictures)
            Assert.Equal(PictureType.FrontCover, front.Type)
            ' The stored picture is the 64-pixel cover, typed as the front cover.
            Assert.Equal(64, New System.Drawing.Bitmap(New MemoryStream(front.Data.Data)).Width)
        End Using
        ' Only song.mp3 is left in the folder, so the save leaves no other file beside it.
        Assert.Equal({"song.mp3"}, Directory.GetFiles(dir).Select(AddressOf Path.GetFileName))
    End Sub

    <Fact>
    Public Sub ReturningToAnMp3ShowsItsChosenCoverWithOneSaveBox()
        Dim app As New Program()
        Dim file As String = Song(Path.Combine(Folder("chosen"), "song.mp3"))
        app.Call("Thumb_Click", New PictureBox With {.Name = file}, EventArgs.Empty)
        DropCover(app, Cover(Folder("chosencover")))
        app.Call("Thumb_Click", New PictureBox With {.Name = file}, EventArgs.Empty)
        ' Returning to the file shows the cover chosen for it, 64 wide, rather than the file's
        ' own.
        Assert.Equal(64, app.Form.thumb_pic.Image.Width)
        Drop(app, Program.MakeMedia(Path.Combine(Folder("othercover"), "other.png"), "color=c=blue:s=32x32:d=0.04"))
        ' A further drop still leaves a single check box, not one per drop.
        Assert.IsType(Of CheckBox)(Assert.Single(app.Form.thumb_pic.Controls.Cast(Of Control)()))
    End Sub

    <Fact>
    Public Sub AnUpperCaseMp3KeepsItsTagsAndTakesTheEditedOnes()
        Dim app As New Program()
        ' The upper-case .MP3 is still read as an mp3, and its tags are shown.
        Dim file As String = Song(Path.Combine(Folder("upper"), "LOUD.MP3"))
        app.Call("Thumb_Click", New PictureBox With {.Name = file}, EventArgs.Empty)
        Assert.Equal("Song One", app.Form.M_Name.Text)
        app.Form.M_Name.Text = "Loud Song"
        app.Form.M_Year.Text = "Nineties"
        app.Call("markmeta")
        SaveAndWait(app)
        Using tagged As TagLib.File = TagLib.File.Create(file)
            Assert.Equal("Loud Song", tagged.Tag.Title)
            ' "Nineties" is not a number, so the year stays 2001 while the title changes.
            Assert.Equal(2001UI, tagged.Tag.Year)
        End Using
    End Sub

    <Fact>
    Public Sub MarkingWithNoFileChosenAsksForOne()
        Dim app As New Program()
        app.Form.M_Name.Text = "Nothing chosen"
        app.Call("markmeta")
        ' With no file chosen, marking shows the message and records nothing.
        Assert.Contains(app.Messages, Function(m) m.StartsWith("No file selected: Please select a file."))
        Assert.Empty(CType(app.Field("holdmeta"), System.Collections.ArrayList))
    End Sub

    Private Shared Function AtomTags(ByVal file As String) As String
        ' -t lists the file's tags, and the output is read to its end before the process is
        ' disposed.
        Using p As Process = Process.Start(New ProcessStartInfo("AtomicParsley", """" & file & """ -t") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return p.StandardOutput.ReadToEnd()
        End Using
    End Function

    Private Shared Function BulkLoad(ByVal app As Program, ByVal dir As String) As List(Of Control)
        ' selectedpath holds the folder the bulk load reads. The handler makes one thumbnail per
        ' file, each with a check box as its first control.
        app.SetField("selectedpath", dir)
        app.Call("BulkToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        ' This waits until there is one thumbnail per file, so the folder must hold nothing but
        ' media.
        app.WaitFor(Function() app.Form.FL.Controls.OfType(Of PictureBox)().Count() = Directory.GetFiles(dir).Length)
        Return app.Form.FL.Controls.OfType(Of PictureBox)().Cast(Of Control)().ToList()
    End Function

    <Fact>
    Public Sub BulkCoverModeWritesOneCoverAndOneSetOfFieldsIntoEveryCheckedFile()
        ' A Yes answer confirms the bulk warning.
        Dim app As New Program() With {.Reply = DialogResult.Yes}
        Dim dir As String = Folder("bulk")
        Song(Path.Combine(dir, "a.mp3"))
        Program.MakeMedia(Path.Combine(dir, "b.mp4"), "testsrc=d=1:s=160x120", "sine=d=1")
        Program.MakeMedia(Path.Combine(dir, "c.m4a"), "sine=d=1")
        Dim shown As List(Of Control) = BulkLoad(app, dir)
        ' Unticking c.m4a leaves it out of both the save and the warning's file list.
        CType(shown.Single(Function(t) t.Name.EndsWith("c.m4a")).Controls(0), CheckBox).Checked = False
        DropCover(app, Cover(Folder("bulkcover")))
        app.Form.M_Name.Text = "Same Title"
        app.Form.M_Artist.Text = "Same Artist"
        SaveAndWait(app)

        ' The warning lists the files to be written, a.mp3 and b.mp4, and not c.m4a.
        Assert.Contains(app.Messages, Function(m) m.Contains("BULK WARNING") AndAlso m.Contains("a.mp3, b.mp4,") AndAlso Not m.Contains("c.m4a"))
        Using tagged As TagLib.File = TagLib.File.Create(Path.Combine(dir, "a.mp3"))
            Assert.Equal("Same Title", tagged.Tag.Title)
            Assert.Single(tagged.Tag.Pictures)
        End Using
        Dim mp4 As String = AtomTags(Path.Combine(dir, "b.mp4"))
        Assert.Contains("""©nam"" contains: Same Title", mp4)
        Assert.Contains("""©ART"" contains: Same Artist", mp4)
        Assert.Contains("""covr"" contains: 1 piece of artwork", mp4)
        ' The unticked file keeps no trace of the new title.
        Assert.DoesNotContain("Same Title", AtomTags(Path.Combine(dir, "c.m4a")))
    End Sub

    <Fact>
    Public Sub CancelStopsTheSaveBeforeTheNextFile()
        Dim app As New Program() With {.Reply = DialogResult.Yes}
        Dim dir As String = Folder("cancel")
        For Each name As String In {"a", "b", "c", "d"}
            Program.MakeMedia(Path.Combine(dir, name & ".m4a"), "sine=d=1")
        Next
        BulkLoad(app, dir)
        DropCover(app, Cover(Folder("cancelcover")))
        app.Form.M_Name.Text = "Saved"
        app.Call("ToolStripMenuItem2_Click_1", Nothing, EventArgs.Empty)
        ' Cancel follows the start of the save at once, with no wait in between, so the save is
        ' expected to stop before it reaches d.m4a, the last file.
        app.Call("btncancel_Click", Nothing, EventArgs.Empty)
        app.WaitFor(Function() Not CBool(app.Field("stopworking")))
        ' stopworking is false once the cancelled save has stopped.
        Assert.False(CBool(app.Field("stopworking")))
        Assert.DoesNotContain("Saved", AtomTags(Path.Combine(dir, "d.m4a")))
    End Sub

    <Fact>
    Public Sub DemoSavesAreCountedAndRefusedPastTheLimit()
        Dim app As New Program()
        ' With nag True the program runs as a demo, in which each save is counted in DayCount.
        app.SetField("nag", True)
        Registry.CurrentUser.CreateSubKey("SOFTWARE\\OWL2").SetValue("DayCount", 5)
        Dim file As String = Song(Path.Combine(Folder("demo"), "song.mp3"))
        app.Call("Thumb_Click", New PictureBox With {.Name = file}, EventArgs.Empty)
        DropCover(app, Cover(Folder("democover")))
        SaveAndWait(app)
        ' One save raises the count from 5 to 6.
        Assert.Equal(6, Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2").GetValue("DayCount"))

        ' At 21 the limit is passed, so the save is refused with a message and the count stays at
        ' 21.
        Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", True).SetValue("DayCount", 21)
        DropCover(app, Cover(Folder("democover")))
        app.Call("ToolStripMenuItem2_Click_1", Nothing, EventArgs.Empty)
        Assert.Contains(app.Messages, Function(m) m.Contains("FREE DEMO save limit reached"))
        Assert.Equal(21, Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2").GetValue("DayCount"))
    End Sub
End Class
