Imports Microsoft.Win32

''' <summary>Online look-ups through the web stand-in: movie metadata, AutoCover, the licence check.</summary>
Public Class LookupTests
    Private Shared Function Videos(ByVal name As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "lookuptests", name)
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Program.MakeMedia(Path.Combine(folder, "Alpha Movie.mp4"), "testsrc=d=1:s=160x120", "sine=d=1")
        Program.MakeMedia(Path.Combine(folder, "Beta.m4v"), "testsrc=d=1:s=160x120", "sine=d=1")
        Return folder
    End Function

    <Fact>
    Public Sub ClickingAVideoLooksUpItsNameAndPressingSearchLooksUpTheNameField()
        Dim app As New Program()
        Dim clip As String = Path.Combine(Videos("click"), "Alpha Movie.mp4")
        Assert.False(app.Form.reviews.Enabled)
        app.Call("Thumb_Click", New PictureBox With {.Name = clip}, EventArgs.Empty)
        ' The search for "Alpha Movie" returns three movies: the title alone, "Alpha Movie: Alpha"
        ' and "Alpha Movie: Movie". There is one suggestion each, and the fields take the first.
        app.WaitFor(Function() app.Form.foundmov.Controls.Count = 3)
        Assert.True(app.Form.reviews.Enabled)
        Assert.Equal("Alpha Movie", app.Form.M_Name.Text)
        Assert.Equal("Director of Alpha Movie", app.Form.M_Artist.Text)
        Assert.Matches("^(19|20)\d\d$", app.Form.M_Year.Text)
        ' The comments join the rating in brackets with the short description.
        Assert.Matches("^\((G|PG|PG-13|R)\) The story of Alpha Movie\.$", app.Form.M_Comments.Text)
        Assert.Equal("http://is1.mzstatic.com/image/thumb/Alpha%20Movie/600x600bb.jpg", app.Form.foundmov.Controls(0).Name)

        app.Call("Image_Thumb_Click", app.Form.foundmov.Controls(0), EventArgs.Empty)
        ' The drawn picture takes its size from "/600x600" in the address, so a width of 600 shows
        ' that the large image was loaded, not the thumbnail.
        app.WaitFor(Function() app.Form.thumb_pic.Image.Width = 600)
        Assert.Equal(New System.Drawing.Size(600, 600), app.Form.thumb_pic.Image.Size)

        app.Form.M_Name.Text = "Gamma Ray"
        ' namelookup searches on the text in M_Name, not on the clicked file's name; "Gamma Ray"
        ' again gives three results.
        app.Call("namelookup_Click", Nothing, EventArgs.Empty)
        app.WaitFor(Function() app.Form.M_Artist.Text = "Director of Gamma Ray")
        Assert.Equal("Director of Gamma Ray", app.Form.M_Artist.Text)
        app.WaitFor(Function() app.Form.foundmov.Controls.Count = 3)
        Assert.Equal(3, app.Form.foundmov.Controls.Count)
    End Sub

    ' As a user runs it: the form loaded (its Load makes the poster folder that Save downloads into), then the media.
    Friend Shared Function AutoCover(ByVal app As Program, ByVal folder As String, ByVal menu As String) As System.Collections.ArrayList
        ' A zero DayCount keeps the demo save count under its limit for any save that follows.
        Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", True).SetValue("DayCount", 0)
        app.Form.Show()
        app.Form.thumb_load(folder, "M", 1)
        ' This waits for two thumbnails, so the folder must hold exactly two media files.
        app.WaitFor(Function() app.Form.FL.Controls.OfType(Of PictureBox)().Count() = 2)
        app.Call(menu, Nothing, EventArgs.Empty)
        app.WaitFor(Function() Not app.Form.BackgroundWorker3.IsBusy)
        ' After the worker stops, the extra half second lets its completion events run on this
        ' thread before holdart is read.
        app.Wait(500)
        ' Each entry has the form "address|file path".
        Return CType(app.Field("holdart"), System.Collections.ArrayList)
    End Function

    <Fact>
    Public Sub AutoCoverFindsAPosterForEachVideo()
        Dim app As New Program()
        Dim folder As String = Videos("covers")
        Dim art As System.Collections.ArrayList = AutoCover(app, folder, "CoverOnlyToolStripMenuItem_Click")
        ' The find page leads to the title page and then to its media page. The _poster image from
        ' that media page is the one kept, not the _small image on the find page.
        Assert.Contains("http://ia.media-imdb.com/images/M/Alpha%20Movie_poster.jpg|" & Path.Combine(folder, "Alpha Movie.mp4"), art.Cast(Of String)())
        Assert.Contains("http://ia.media-imdb.com/images/M/Beta_poster.jpg|" & Path.Combine(folder, "Beta.m4v"), art.Cast(Of String)())
        Assert.Equal(2, art.Count)
        ' Cover-only mode records no metadata, but it adds one border per file.
        Assert.Empty(CType(app.Field("holdmeta"), System.Collections.ArrayList))
        Assert.Equal(2, CType(app.Field("addborder"), System.Collections.ArrayList).Count)
    End Sub

    <Fact>
    Public Sub AutoCoverWithMetadataMarksEachFileAndSaveWritesIt()
        Dim app As New Program()
        Dim folder As String = Videos("metadata")
        AutoCover(app, folder, "CoverAndMetadataToolStripMenuItem_Click")
        Dim meta As List(Of String) = CType(app.Field("holdmeta"), System.Collections.ArrayList).Cast(Of String)().ToList()
        ' With metadata, each file gets a MARK entry holding its path, then its title, then the
        ' artist taken from the first search result.
        Assert.Contains(meta, Function(m) m.StartsWith("MARK|" & Path.Combine(folder, "Beta.m4v") & "|Beta|Director of Beta|"))

        app.Call("ToolStripMenuItem2_Click_1", Nothing, EventArgs.Empty)
        app.WaitFor(Function() Not CBool(app.Field("stopworking")))
        ' AtomicParsley -t lists the atoms written into the file, here the title, the artist and
        ' the cover.
        Using p As Process = Process.Start(New ProcessStartInfo("AtomicParsley", """" & Path.Combine(folder, "Beta.m4v") & """ -t") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim tags As String = p.StandardOutput.ReadToEnd()
            Assert.Contains("""©nam"" contains: Beta", tags)
            Assert.Contains("""©ART"" contains: Director of Beta", tags)
            Assert.Contains("""covr"" contains: 1 piece of artwork", tags)
        End Using
    End Sub

    <Fact>
    Public Sub RegisteringAnyCodeIsRefusedAndTheProgramStaysInDemo()
        Dim app As New Program()
        Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", True).SetValue("DayCount", 0)
        ' The asserts read the default Form1 instance, not app.Form.
        Dim main As Form1 = avcoverartist.My.MyProject.Forms.Form1
        Dim dialog As New register()
        dialog.txtcode.Text = "1234-ABCD"
        ' btnregister_Click is private, so it is invoked through reflection on a dialog that is
        ' never shown.
        GetType(register).GetMethod("btnregister_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dialog, {Nothing, EventArgs.Empty})
        Assert.Equal("1234-ABCD", Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2").GetValue("BuyCode"))
        Assert.True(CBool(GetType(Form1).GetField("nag", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(main)))
        Assert.EndsWith("** DEMO **", main.Text)
        Assert.Contains(app.Messages, Function(m) m.Contains("COVER saves left"))
        ' "rror" matches both "Error" and "error".
        Assert.DoesNotContain(app.Messages, Function(m) m.Contains("Exception") OrElse m.Contains("rror"))
    End Sub
End Class
