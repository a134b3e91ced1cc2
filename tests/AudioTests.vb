''' <summary>Audio identification through fpcalc and the web stand-in, and the update check's FTP site.</summary>
Public Class AudioTests
    Private Shared Function Tunes(ByVal name As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "audiotests", name)
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Program.MakeMedia(Path.Combine(folder, "first song.mp3"), "anoisesrc=d=4:seed=1")
        Program.MakeMedia(Path.Combine(folder, "second.m4a"), "anoisesrc=d=5:seed=2")
        Return folder
    End Function

    <Fact>
    Public Sub AudioFileIdentifierFillsItsFieldsOnlyWhenOn()
        Dim app As New Program()
        app.SetField("dirthm", Tunes("afi"))
        app.SetField("fillarray", "LOAD")
        app.Form.dodrop()
        app.WaitFor(Function() app.Form.DropMediaLV.Items.Count = 2)
        Dim song As ListViewItem = app.Form.DropMediaLV.Items.Cast(Of ListViewItem)().Single(Function(r) r.Text = "first song")
        ' Reading Handle makes the list view create its window; the selections below are expected
        ' to reach the form's selection handling, which needs that window.
        Assert.NotEqual(IntPtr.Zero, app.Form.DropMediaLV.Handle)

        ' With the switch off, selecting the song must leave the identifier's fields empty;
        ' deselecting afterwards makes the next selection a real change.
        app.Form.AFI_ONOFF.Checked = False
        Assert.Equal("OFF", app.Form.AFI_ONOFF.Text)
        song.Selected = True
        Assert.Equal("", app.Form.AFI_NAME.Text)
        song.Selected = False

        app.Form.AFI_ONOFF.Checked = True
        Assert.Equal("ON", app.Form.AFI_ONOFF.Text)
        song.Selected = True
        Assert.StartsWith("Song ", app.Form.AFI_NAME.Text)
        Assert.Equal({"Band 4s", "Band 4s Collection"}, {app.Form.AFI_ALBUMARTIST.Text, app.Form.AFI_ALBUM.Text})
        Assert.Matches("^\d\d$", app.Form.AFI_TRACK.Text)
        Assert.Matches("^(19|20)\d\d$", app.Form.AFI_YEAR.Text)
        Assert.Matches("^[A-Z]", app.Form.AFI_GENRE.Text)
        Assert.Equal(app.Form.AFI_NAME.Text & " by Band 4s.", app.Form.AFI_DESC.Text)
        Assert.Equal(300, app.Form.AFI_IMAGE.Image.Width)
    End Sub

    <Fact>
    Public Sub ClickingAnAudioSuggestionFillsTheFieldsAndShowsItsPicture()
        Dim app As New Program()
        Dim song As String = Path.Combine(Tunes("click"), "first song.mp3")
        ' Thumb_Click reads the file path from the sender's Name, so a bare PictureBox named after
        ' the file acts as the clicked thumbnail.
        app.Call("Thumb_Click", New PictureBox With {.Name = song}, EventArgs.Empty)
        Dim suggestion As Control = Assert.Single(app.Form.foundmov.Controls.Cast(Of Control)())
        app.Call("Image_Thumb_Click", suggestion, EventArgs.Empty)
        Assert.StartsWith("Song ", app.Form.M_Name.Text)
        Assert.Equal({"Band 4s", "Band 4s", "Band 4s Collection"}, {app.Form.M_Artist.Text, app.Form.M_Album_Artist.Text, app.Form.M_Album.Text})
        Dim picture As Control = Assert.Single(app.Form.foundmov.Controls.Cast(Of Control)())
        ' Once the suggestion is picked, foundmov holds only its picture, named by its escaped
        ' Last.fm address.
        Assert.StartsWith("http://userserve-ak.last.fm/serve/300x300/Band%204s", picture.Name)
    End Sub

    <Fact>
    Public Sub AutoCoverGivesEachAudioFileItsPictureAndFields()
        Dim app As New Program()
        Dim folder As String = Tunes("auto")
        Dim art As List(Of String) = LookupTests.AutoCover(app, folder, "CoverOnlyToolStripMenuItem_Click").Cast(Of String)().ToList()
        ' Each holdart entry pairs an address with a file path and ends in the path. The escaped
        ' "Band 5s - Song " shows that the 5-second file's artist and title went into the picture
        ' address.
        Assert.Contains("http://userserve-ak.last.fm/serve/300x300/Band%205s%20-%20Song%20", art.First(Function(a) a.EndsWith("second.m4a")))
        Dim meta As List(Of String) = CType(app.Field("holdmeta"), System.Collections.ArrayList).Cast(Of String)().ToList()
        ' The genre comes from Pick("Band 5s", 6). The running sum ends at 25863, and 25863 mod 6
        ' = 3 picks "hip-hop", shown here as "Hip-Hop".
        Assert.Contains(meta, Function(m) m.StartsWith("MARK|" & Path.Combine(folder, "second.m4a") & "|Song ") AndAlso m.Contains("|Band 5s|") AndAlso m.Contains("|Hip-Hop|"))
        Assert.Equal(2, art.Count)

        app.Call("ToolStripMenuItem2_Click_1", Nothing, EventArgs.Empty)
        ' stopworking stays true while the save runs, so the tags are read only after it ends.
        app.WaitFor(Function() Not CBool(app.Field("stopworking")))
        Using tagged As TagLib.File = TagLib.File.Create(Path.Combine(folder, "first song.mp3"))
            Assert.StartsWith("Song ", tagged.Tag.Title)
            Assert.Equal("Band 4s Collection", tagged.Tag.Album)
            Assert.Single(tagged.Tag.Pictures)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateCheckOffersTheNewerVersionOnlyWhenTheSiteAnswers()
        Dim app As New Program() With {.Reply = DialogResult.No}
        app.Form.updatechk()
        ' With no site answering, the check shows no message at all.
        Assert.Empty(app.Messages)

        Dim site As String = Path.Combine(Program.Folder, "..", "..", "..", "..", "stubs", "ftp")
        ' The FTP site served from stubs/ftp lives only inside this block. The 1.5-second sleep
        ' gives it time to start listening, and Kill in Finally stops it even if updatechk throws.
        Using ftp As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p 21 -u ""<FTP_USER>"" -P ""<FTP_PASSWORD>"" -d """ & site & """") With {.UseShellExecute = False, .RedirectStandardError = True})
            Try
                Threading.Thread.Sleep(1500)
                app.Form.updatechk()
            Finally
                ftp.Kill()
            End Try
        End Using
        Assert.Contains(app.Messages, Function(m) m.Contains("Your current version is 3.9 the new version is 4.0"))
    End Sub
End Class
