''' <summary>The Search tab: the catalogue filled from a folder, filtered, shown, copied and kept.</summary>
Public Class SearchTests
    ''' <summary>
    ''' Built once, when the class is first used, so every test below catalogues the same four
    ''' files.
    ''' </summary>
    Private Shared ReadOnly media As String = MakeFolder()

    Private Shared Function MakeFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "searchtests")
        ' The folder is removed before it is rebuilt, so only these four files are in it and the
        ' counts of 3 below hold.
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        ' The genre, date and comment tags fill the genre, year and rated lists; the "(PG-13)" at
        ' the start of the comment is what the rated list and the rated detail show.
        Program.MakeMedia(Path.Combine(folder, "Drama One.mp4"), "testsrc=d=1:s=320x240", "sine=d=1", "-metadata genre=Drama -metadata date=2005 -metadata ""comment=(PG-13) A story of ships""")
        Program.MakeMedia(Path.Combine(folder, "Comedy Two.mp4"), "testsrc=d=1:s=160x120", "sine=d=1", "-metadata genre=Comedy -metadata date=2010 -metadata ""comment=A funny tale""")
        ' Audio only, with no comment tag, and a name that carries an ampersand and an apostrophe.
        Program.MakeMedia(Path.Combine(folder, "Tom & Jerry's song.mp3"), "sine=d=1", "-metadata genre=Rock -metadata date=1999")
        ' A file that isn't media, handed to the catalogue with the rest and expected to be left
        ' out of it.
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "not media")
        Return folder
    End Function

    ' A catalogue of the folder, made as Search for files makes it, after Clear Database.
    Private Shared Function Catalogue() As Program
        ' Yes answers the question Clear Database asks, so the catalogue starts empty; the last
        ' test shows No keeps it.
        Dim app As New Program() With {.Reply = DialogResult.Yes}
        app.Call("Button7_Click", Nothing, EventArgs.Empty)
        ' All four paths go in, notes.txt included; insert_into_files stores only the three media
        ' files.
        app.SetField("DB_filecont", New System.Collections.ArrayList(Directory.GetFiles(media)))
        app.Call("insert_into_files", "Archivist")
        ' Fills the filter lists and the counts from what was stored.
        app.Form.populateDB()
        ' The listing's searches, each queued on the thread pool, run before the next choice.
        app.Wait(300)
        Return app
    End Function

    Private Shared Function Results(ByVal app As Program, ByVal count As Integer) As List(Of Control)
        ' Waits until the results panel holds exactly count entries, then waits a little more so a
        ' late search can still change it before it is read.
        app.WaitFor(Function() app.Form.FoundMediaTN.Controls.Count = count)
        app.Wait(200)
        Return app.Form.FoundMediaTN.Controls.Cast(Of Control)().ToList()
    End Function

    ' One choice at a time, as a user makes them: each change runs the search.
    Private Shared Sub Choose(ByVal app As Program, ByVal box As ComboBox, ByVal item As String)
        ' Setting SelectedItem raises the change that runs the search; the pause lets that search
        ' finish.
        box.SelectedItem = item
        app.Wait(300)
    End Sub

    Private Shared Function Find(ByVal app As Program, ByVal words As String, ByVal count As Integer) As List(Of Control)
        app.Form.SearchDBD.Text = words
        app.Call("BTNSEARCH_Click", Nothing, EventArgs.Empty)
        Return Results(app, count)
    End Function

    <Fact>
    Public Sub SearchForFilesStoresEachMediaFileAndCountsThem()
        Dim app As Program = Catalogue()
        ' The files found, files searched and catalogue counts are all 3, because notes.txt was
        ' not stored.
        Assert.Equal({"3", "3", "3"}, {app.Form.filesfound.Text, app.Form.fsearched.Text, app.Form.lbldbcount.Text})
        ' Genres are sorted before comparing, since their order isn't checked; years are expected
        ' ascending, after the blank entry.
        Assert.Equal({"", "Comedy", "Drama", "Rock"}, app.Form.CBGenre.Items.Cast(Of String)().OrderBy(Function(g) g))
        Assert.Equal({"", "1999", "2005", "2010"}, app.Form.CBYear.Items.Cast(Of String)())
        Assert.Contains("PG-13", app.Form.CBRated.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub FiltersListOnlyTheMatchingFiles()
        Dim app As Program = Catalogue()
        Choose(app, app.Form.CBGenre, "Drama")
        Assert.Equal({Path.Combine(media, "Drama One.mp4")}, Results(app, 1).Select(Function(r) r.Name))
        Assert.Single(app.Form.FlowQuick.Controls)
        ' Words narrow the chosen filters: a word's match alone doesn't list a file.
        Assert.Equal({Path.Combine(media, "Drama One.mp4")}, Find(app, "One, Two", 1).Select(Function(r) r.Name))
        ' The words are cleared so they don't narrow the filter choices that follow.
        app.Form.SearchDBD.Text = ""

        Choose(app, app.Form.CBGenre, "")
        Choose(app, app.Form.CBYear, "2005")
        Choose(app, app.Form.CBRELEASEDAMT, ">")
        ' Year 2005 with ">" leaves only Comedy Two (2010): Drama One (2005) shows the comparison
        ' is strict, and the song (1999) falls below it.
        Assert.Equal({Path.Combine(media, "Comedy Two.mp4")}, Results(app, 1).Select(Function(r) r.Name))

        Choose(app, app.Form.CBRELEASEDAMT, "")
        Choose(app, app.Form.CBYear, "")
        ' With no filter chosen, "funny" matches only Comedy Two's comment.
        Assert.Equal({Path.Combine(media, "Comedy Two.mp4")}, Find(app, "funny", 1).Select(Function(r) r.Name))
        ' Comma-separated words are alternatives here: "ships" finds Drama One by its comment and
        ' "Comedy" finds Comedy Two, giving 2.
        Assert.Equal(2, Find(app, "ships, Comedy", 2).Count)
    End Sub

    <Fact>
    Public Sub RefreshingWithSearchWordsListsEachResultOnce()
        Dim app As Program = Catalogue()
        app.Form.SearchDBD.Text = "mp"
        ' Refreshes the catalogue while words are set.
        app.Call("Button4_Click", Nothing, EventArgs.Empty)
        Results(app, 3)
        ' Long enough for every queued search to finish; the count must still be 3, not a multiple
        ' of it.
        app.Wait(3000)
        Assert.Equal(3, app.Form.FoundMediaTN.Controls.Count)
    End Sub

    <Fact>
    Public Sub EverySizeIsListedAndFindsItsFile()
        Dim app As Program = Catalogue()
        ' Made outside the shared folder, so other tests' catalogues don't include it.
        Dim big As String = Program.MakeMedia(Path.Combine(Path.GetTempPath(), "searchsizes", "Big.mp4"), "testsrc=d=1:s=160x120", "-movflags +faststart")
        Using grow As New FileStream(big, FileMode.Open)
            ' Extends the file to 3,000,000,000 bytes, a length past Integer.MaxValue
            ' (2,147,483,647).
            grow.SetLength(3000000000L)
        End Using
        ' Only the big file is added, on top of the three already stored; Button4 then refreshes
        ' the lists.
        app.SetField("DB_filecont", New System.Collections.ArrayList({big}))
        app.Call("insert_into_files", "Archivist")
        app.Call("Button4_Click", Nothing, EventArgs.Empty)
        app.Wait(300)
        Dim sizes As List(Of String) = app.Form.CBGB.Items.Cast(Of String)().ToList()
        ' Four files, each with its own size, plus the blank entry.
        Assert.Equal(5, sizes.Count)
        ' 3,000,000,000 / 1024³ ≈ 2.794, shown as "2.79 GB" and listed last.
        Assert.Equal("2.79 GB", sizes.Last())
        For Each size As String In sizes.Skip(1)
            Choose(app, app.Form.CBGB, size)
            Dim shown As String = Results(app, 1).Single().Name
            ' Each size entry lists one file, and that file's length formats back to the same
            ' text.
            Assert.Equal(size, Form1.FormatFileSize(New FileInfo(shown).Length))
        Next
    End Sub

    <Fact>
    Public Sub CheckboxesShowSelectAllAndGo()
        Dim app As Program = Catalogue()
        app.Form.SearchDBD.Text = "mp"
        app.Call("ToolStripMenuItem10_Click", Nothing, EventArgs.Empty)
        Dim shown As List(Of Control) = Results(app, 3)
        ' Each result's first child control is its checkbox, and they start unchecked.
        Assert.All(shown, Sub(r) Assert.False(CType(r.Controls(0), CheckBox).Checked))
        app.Call("ToolStripMenuItem6_Click", Nothing, EventArgs.Empty)
        Assert.All(Results(app, 3), Sub(r) Assert.True(CType(r.Controls(0), CheckBox).Checked))
        app.Call("ToolStripMenuItem7_Click", Nothing, EventArgs.Empty)
        ' After this menu item, the results carry no child controls at all.
        Assert.All(Results(app, 3), Sub(r) Assert.Empty(r.Controls))
    End Sub

    <Fact>
    Public Sub ClickingAResultShowsItsFileDetails()
        Dim app As Program = Catalogue()
        Dim drama As Control = Find(app, "ships", 1).Single()
        ' The result itself is the sender; the details below are for its file, whose path is its
        ' Name.
        app.Call("Show_Thumb_Click", drama, EventArgs.Empty)
        Assert.Equal({"Drama One.mp4", "Drama", "2005", "PG-13", "00:00:01", "320 x 240", "(PG-13) A story of ships"},
                     {app.Form.SEtitle.Text, app.Form.SEgenre.Text, app.Form.SEreleased.Text, app.Form.SErated.Text, app.Form.SEruntime.Text, app.Form.SEwh.Text, app.Form.SEdecription.Text})
        ' The size is checked only by its form, in KB, since the encoded length isn't fixed.
        Assert.Matches("^\d+(\.\d+)? KB$", app.Form.SEsize.Text)
        Assert.Equal(drama.Name, app.Form.lblhideplay.Text)
        ' The review link ends with the title, without its extension.
        Assert.EndsWith("search=Drama One", app.Form.lblhidereview.Text)
        Assert.NotNull(app.Form.FoundMovieImg.Image)
    End Sub

    <Fact>
    Public Sub SelectedResultsGoToCoverAndConvertAsNewOrAppendedLists()
        Dim app As Program = Catalogue()
        app.Form.SearchDBD.Text = "mp"
        app.Call("ToolStripMenuItem6_Click", Nothing, EventArgs.Empty)
        Dim shown As List(Of Control) = Results(app, 3)
        ' Unchecks the song, so only the two videos stay selected.
        CType(shown.Single(Function(r) r.Name.EndsWith("song.mp3")).Controls(0), CheckBox).Checked = False

        ' New then Append each add both selected files, giving 4 thumbnails with no song among
        ' them.
        app.Call("NewSetToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        app.Call("AppendSetToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        app.WaitFor(Function() app.Form.FL.Controls.OfType(Of PictureBox)().Count() = 4)
        Assert.Equal(4, app.Form.FL.Controls.OfType(Of PictureBox)().Count())
        Assert.DoesNotContain(app.Form.FL.Controls.Cast(Of Control)(), Function(t) t.Name.EndsWith("song.mp3"))

        ' The same pair on the Convert list gives two rows per video, titled without the
        ' extension.
        app.Call("NewSetToolStripMenuItem1_Click", Nothing, EventArgs.Empty)
        app.Call("AppendSetToolStripMenuItem1_Click", Nothing, EventArgs.Empty)
        app.WaitFor(Function() app.Form.DropMediaLV.Items.Count = 4)
        Assert.Equal({"Comedy Two", "Comedy Two", "Drama One", "Drama One"}, app.Form.DropMediaLV.Items.Cast(Of ListViewItem)().Select(Function(r) r.Text).OrderBy(Function(t) t))
    End Sub

    <Fact>
    Public Sub RemoveCleanClearAndCompactChangeTheCatalogue()
        Dim app As Program = Catalogue()
        app.Form.SearchDBD.Text = "mp"
        app.Call("ToolStripMenuItem10_Click", Nothing, EventArgs.Empty)
        CType(Results(app, 3).Single(Function(r) r.Name.EndsWith("song.mp3")).Controls(0), CheckBox).Checked = True
        ' Removes the checked song from the catalogue, so the count drops from 3 to 2.
        app.Call("ToolStripMenuItem11_Click", Nothing, EventArgs.Empty)
        Assert.Equal("2", app.Form.lbldbcount.Text)
        app.Wait(300)

        Dim gone As String = Path.Combine(media, "Comedy Two.mp4")
        ' While its file is missing, Clean Database drops Comedy Two's entry; the Finally puts the
        ' file back for the other tests, even if the call throws.
        File.Move(gone, gone & ".away")
        Try
            app.Call("Button5_Click", Nothing, EventArgs.Empty)
        Finally
            File.Move(gone & ".away", gone)
        End Try
        Assert.Equal("1", app.Form.lbldbcount.Text)
        ' The file-name list keeps its blank entry and the one file left.
        Assert.Equal({"", "Drama One.mp4"}, app.Form.CBFilename.Items.Cast(Of String)())

        app.Call("Button6_Click", Nothing, EventArgs.Empty)
        Assert.Equal("1", app.Form.lbldbcount.Text)
        ' Compacting keeps the count and leaves no compact copy of the database behind.
        Assert.False(File.Exists(Path.Combine(Program.Folder, "DataBase", "VideoAudioMdata_compact.mdb")))

        app.Reply = DialogResult.No
        app.Call("Button7_Click", Nothing, EventArgs.Empty)
        Assert.Equal("1", app.Form.lbldbcount.Text)
        app.Reply = DialogResult.Yes
        app.Call("Button7_Click", Nothing, EventArgs.Empty)
        Assert.Equal("0", app.Form.lbldbcount.Text)
    End Sub
End Class
