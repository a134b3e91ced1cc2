Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.Web
Imports System.Web.Script.Serialization
Imports Microsoft.Win32
Imports Microsoft.WindowsAPICodePack.Shell

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Thread callbacks and their UI-thread delegates"
    ' Work queued on the thread pool adds its controls on the UI thread through these.
    Delegate Sub UpdateItemsDelegate(ByVal item1 As ListViewItem)
    Delegate Sub UpdateLabelDelegate(ByVal label As System.Windows.Forms.Label)
    Delegate Sub UpdatePictureBoxDelegate(ByVal image As PictureBox)
    Delegate Sub UpdatePictureBoxMetaData(ByVal image As PictureBox)
    Delegate Sub UpdatePictureBoxInternet(ByVal image As PictureBox)
    Delegate Sub UpdateDBLabel1(ByVal DBlabel1 As System.Windows.Forms.Label)

    Public Sub updateinternetmetadata(ByVal image As PictureBox)
        foundmov.Controls.Add(image)
    End Sub

    ' Convert list fill (dodrop).
    Private Sub fill_convert_list(ByVal state As Object)
        droporgfiles()
    End Sub

    ' Cover thumbnails (thumb_load), after the panel was cleared.
    Private Sub ArtMetaArchivistSub(ByVal state As Object)
        Lthumb()
    End Sub

    ' Cover thumbnails appended to what is shown: the panel is not cleared.
    Private Sub Appendthumb_load(ByVal state As Object)
        Lthumb()
    End Sub

    ' Search for files: the chosen folder's files go into the database.
    Private Sub insert_into_files(ByVal state As Object)
        FindInsert()
    End Sub

    ' The found images in holdarray are shown again in artwork, counted afresh against the demo limit.
    Private Sub show_found_images(ByVal state As Object)
        artcount = 0
        BackgroundWorker4_DoWork(Me, Nothing)
    End Sub

    ' The online look-up of LookupName for the clicked media file.
    Private Sub lookup_online(ByVal state As Object)
        GetAppleJSON()
    End Sub
#End Region

#Region "Save pipeline"
    ' Lines of processarray that AtomicParsley has finished, read by PTimer.
    Dim savedone As Integer = 0

    ' Runs AtomicParsley with each line SAVE queued, one file at a time, until Cancel is asked for.
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        savedone = 0
        For i As Integer = 0 To processarray.Count - 1
            If BackgroundWorker1.CancellationPending Then
                e.Cancel = True
                Exit For
            End If
            If livestatus.InvokeRequired Then
                livestatus.Invoke(New Action(Of Integer)(AddressOf showsaving), New Object() {i})
            Else
                showsaving(i)
            End If
            Dim p As New Process
            With p
                .StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                .StartInfo.CreateNoWindow = True
                .StartInfo.UseShellExecute = False
                .StartInfo.FileName = "atomicparsley"
                .StartInfo.Arguments = CStr(processarray(i))
                .Start()
                .WaitForExit()
            End With
            savedone = i + 1
        Next
    End Sub

    ' The live labels for line i of processarray: its file, its place, the next file, what it writes.
    Private Sub showsaving(ByVal i As Integer)
        Dim line As String = CStr(processarray(i))
        mfilename.Text = Path.GetFileName(Split(line, Chr(34))(1))
        countdown.Text = CStr(i + 1) & " of " & CStr(processarray.Count)
        If i + 1 < processarray.Count Then upnext.Text = Path.GetFileName(Split(CStr(processarray(i + 1)), Chr(34))(1)) Else upnext.Text = "Last Item."
        Dim art() As String = Split(line, " --artwork " & Chr(34))
        If art.Length > 1 Then
            wartwork.Text = "Yes"
            currentpic.ImageLocation = Split(art(1), Chr(34))(0)
        Else
            wartwork.Text = "No"
        End If
        If InStr(Replace(Replace(line, " --artwork", ""), " --overWrite", ""), " --") > 0 Then wmetadata.Text = "Yes" Else wmetadata.Text = "No"
    End Sub

    Private Sub PTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PTimer.Tick
        ProgressBar.Maximum = processarray.Count
        ProgressBar.Value = Math.Min(savedone, ProgressBar.Maximum)
        If processarray.Count > 0 Then lblpercent.Text = CStr(Math.Round(100 * savedone / processarray.Count)) & " %"
    End Sub

    Private Sub btncancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncancel.Click
        BackgroundWorker1.CancelAsync()
        Label21.Visible = True
    End Sub

    ' The save is over: the status panel goes, the pending art and marks are cleared with their
    ' borders, and in demo mode the cover saves are counted against the demo's limit.
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        PTimer.Enabled = False
        livestatus.Visible = False
        Label21.Visible = False
        lblpercent.Text = ""
        resetstats()
        If nag Then
            Dim rk As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", True)
            rk.SetValue("DayCount", CInt(rk.GetValue("DayCount")) + holdart.Count)
            rk.Close()
        End If
        holdart.Clear()
        holdmeta.Clear()
        addborder.Clear()
        FL.Refresh()
        thumb_pic.Controls.Clear()
        markedon1.Visible = False
        BTN_MARK1.Visible = True : BTN_MARK2.Visible = True
        GBINFO.Enabled = True : GBVIDEO.Enabled = True
        stopworking = False
    End Sub
#End Region

#Region "Online look-ups"
    ' The answer of a web service that speaks JSON, as dictionaries and arrays.
    Private Function ReadJSON(ByVal url As String) As Object
        Dim client As New WebClient
        client.Encoding = System.Text.Encoding.UTF8
        Return New JavaScriptSerializer().DeserializeObject(client.DownloadString(url))
    End Function

    ' Looks LookupName up among the movies of the iTunes Search API. For AutoCover's Covers and
    ' Metadata the best result is marked for the file being covered; otherwise it fills the fields and
    ' every result's poster is offered in foundmov.
    Public Sub GetAppleJSON()
        Dim results() As Object
        Try
            results = ReadJSON("http://itunes.apple.com/search?term=" & HttpUtility.UrlEncode(LookupName) & "&media=movie&entity=movie&limit=10")("results")
        Catch
            Exit Sub
        End Try
        If results.Length = 0 Then Exit Sub

        Dim best As Dictionary(Of String, Object) = results(0)
        Dim name As String = JSONText(best, "trackName")
        Dim director As String = JSONText(best, "artistName")
        Dim year As String = Microsoft.VisualBasic.Left(JSONText(best, "releaseDate"), 4)
        Dim genre As String = JSONText(best, "primaryGenreName")
        Dim description As String = JSONText(best, "longDescription")
        Dim comments As String = JSONText(best, "shortDescription")
        If JSONText(best, "contentAdvisoryRating") <> "" Then comments = "(" & JSONText(best, "contentAdvisoryRating") & ") " & comments

        If covermetadata Then
            holdmeta.Add("MARK|" + selectname + "|" & name & "|" & director & "|" & year & "||||||||" & comments & "|" & genre & "|||||" & description)
            Exit Sub
        End If

        ' The fields take the found title, which then has reviews to look up.
        Dim fill As MethodInvoker = Sub()
                                        media_fields(name, director, year, "", "", "", "", "", "", "", comments, genre, "", "", "", "", description)
                                        reviews.Enabled = True
                                    End Sub
        If M_Name.InvokeRequired Then M_Name.Invoke(fill) Else fill()

        For Each movie As Dictionary(Of String, Object) In results
            Try
                Dim poster As String = Replace(JSONText(movie, "artworkUrl100"), "100x100", "600x600")
                Dim PicCatch As New PictureBox
                PicCatch.Image = DrawReflection(New Bitmap(New MemoryStream(New WebClient().DownloadData(poster))), Color.Black)
                PicCatch.Name = poster
                PicCatch.SizeMode = PictureBoxSizeMode.Zoom
                PicCatch.Size = New Size(150, 200)
                thumb_tip.SetToolTip(PicCatch, JSONText(movie, "trackName") & vbLf & vbLf & "-Click to select this Cover Art")
                AddHandler PicCatch.Click, AddressOf Image_Thumb_Click
                If foundmov.InvokeRequired Then
                    Dim d As New UpdatePictureBoxMetaData(AddressOf updateinternetmetadata)
                    foundmov.Invoke(d, New Object() {PicCatch})
                Else
                    foundmov.Controls.Add(PicCatch)
                End If
            Catch
            End Try
        Next
    End Sub

    Private Shared Function JSONText(ByVal item As Dictionary(Of String, Object), ByVal key As String) As String
        If item.ContainsKey(key) AndAlso item(key) IsNot Nothing Then Return CStr(item(key))
        Return ""
    End Function

    ' Identifies an audio file by its acoustic fingerprint (fpcalc) at AcoustID, then reads the track's
    ' album, genre, year, description and picture through xmlreadmore. The title and artist go to the
    ' AutoCover values, the Audio File Identifier or the metadata fields, as the caller set it up.
    Public Sub AcoustID(ByVal MediaFile As String)
        Try
            Dim duration As String = String.Empty
            Dim fingerprint As String = String.Empty
            Dim p As New Process
            With p
                .StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                .StartInfo.CreateNoWindow = True
                .StartInfo.UseShellExecute = False
                .StartInfo.RedirectStandardOutput = True
                .StartInfo.FileName = "fpcalc.exe"
                .StartInfo.Arguments = Chr(34) & MediaFile & Chr(34)
                .Start()
            End With
            For Each line As String In Split(p.StandardOutput.ReadToEnd, vbLf)
                If line.StartsWith("DURATION=") Then duration = Trim(Mid(line, 10))
                If line.StartsWith("FINGERPRINT=") Then fingerprint = Trim(Mid(line, 13))
            Next
            p.WaitForExit()

            Dim recording As Object = ReadJSON("http://api.acoustid.org/v2/lookup?client=<ACOUSTID_API_KEY>&meta=recordings&duration=" & duration & "&fingerprint=" & fingerprint)("results")(0)("recordings")(0)
            Dim title As String = recording("title")
            Dim artist As String = recording("artists")(0)("name")
            If AutoAudio Then
                AA_Name = title
                AA_AlbumArtist = artist
            ElseIf AudioID Then
                AFI_NAME.Text = title
                AFI_ALBUMARTIST.Text = artist
            Else
                M_Name.Text = title
                M_Artist.Text = artist
                M_Album_Artist.Text = artist
            End If
            xmlreadmore("http://ws.audioscrobbler.com/2.0/?method=track.getInfo&api_key=<LASTFM_API_KEY>&artist=" & HttpUtility.UrlEncode(artist) & "&track=" & HttpUtility.UrlEncode(title))
        Catch
        End Try
    End Sub

    ' The Search button beside the fields looks up the name in the Name field.
    Private Sub namelookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles namelookup.Click
        foundmov.Controls.Clear()
        Try
            ThreadPool.QueueUserWorkItem(AddressOf lookup_online, "Archivist")
            Thread.Sleep(50)
        Catch
        End Try
    End Sub

    Private Sub M_Name_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Name.TextChanged
        LookupName = M_Name.Text
    End Sub

    Private Sub reviews_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reviews.Click
        System.Diagnostics.Process.Start("http://www.rottentomatoes.com/search/?search=" & LookupName)
    End Sub
#End Region

#Region "Search tab"
    ' File Details for the clicked result, read from its record; the sender's Name is the file.
    Private Sub Show_Thumb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim fileloc As String = CType(sender, PictureBox).Name
        Dim connection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appstart & "\DataBase\VideoAudioMdata.mdb")
        connection.Open()
        Dim command As New OleDb.OleDbCommand("Select * from AVCOVERMETADATA where filelocation = ?", connection)
        command.Parameters.AddWithValue("@filelocation", fileloc)
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader
        If reader.Read() Then
            If reader("mdata_name") & "" <> "" Then SEtitle.Text = reader("mdata_name") Else SEtitle.Text = reader("filename")
            SEformat.Text = reader("format") & ""
            SEsize.Text = FormatFileSize(CLng(Val(reader("gb") & "")))
            SEartist.Text = reader("director") & ""
            SErated.Text = reader("rated") & ""
            SEreleased.Text = reader("yearmade") & ""
            SEgenre.Text = reader("genre") & ""
            SEruntime.Text = reader("runtime") & ""
            SEwh.Text = reader("frameWH") & ""
            SEaudiobit.Text = reader("audio_bitrate") & ""
            SEVideodata.Text = reader("video_datarate") & ""
            SEVideototal.Text = reader("video_totalbitrate") & ""
            SEdecription.Text = reader("mdata_description") & ""
            lblhidereview.Text = reader("review") & ""
            lblhideplay.Text = fileloc
            Using thumb As ShellFile = ShellFile.FromFilePath(fileloc)
                FoundMovieImg.Image = thumb.Thumbnail.LargeBitmap
            End Using
            MoviePanel.Visible = True
        End If
        reader.Close()
        connection.Close()
        command.Dispose()
    End Sub

    Private Sub LnkPlayMovie_LinkClicked(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LnkPlayMovie.LinkClicked
        Try
            Shell("ffplay.exe " & Chr(34) & lblhideplay.Text & Chr(34), AppWinStyle.MinimizedFocus)
        Catch
        End Try
    End Sub

    Private Sub LnkReviews_LinkClicked(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LnkReviews.LinkClicked
        System.Diagnostics.Process.Start(lblhidereview.Text)
    End Sub

    ' Runs one statement with one value on the catalogue.
    Private Sub DBExecute(ByVal sql As String, ByVal value As Object)
        Dim connection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appstart & "\DataBase\VideoAudioMdata.mdb")
        connection.Open()
        Dim command As New OleDb.OleDbCommand(sql, connection)
        If value IsNot Nothing Then command.Parameters.AddWithValue("@value", value)
        command.ExecuteNonQuery()
        connection.Close()
        command.Dispose()
    End Sub

    ' Remove Selected Files: the records of the ticked results (each box's Name is its record's ID).
    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        For Each result As Control In FoundMediaTN.Controls
            If result.Controls.Count > 0 AndAlso TypeOf result.Controls(0) Is CheckBox AndAlso CType(result.Controls(0), CheckBox).Checked Then
                DBExecute("Delete from AVCOVERMETADATA where ID = ?", CLng(result.Controls(0).Name))
            End If
        Next
        populateDB()
    End Sub

    ' Clean Database: the records whose file is gone.
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim gone As New ArrayList
        Dim connection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appstart & "\DataBase\VideoAudioMdata.mdb")
        connection.Open()
        Dim command As New OleDb.OleDbCommand("Select ID, filelocation from AVCOVERMETADATA", connection)
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader
        While reader.Read()
            If Not FileIO.FileSystem.FileExists(reader("filelocation") & "") Then gone.Add(reader("ID"))
        End While
        reader.Close()
        connection.Close()
        command.Dispose()
        For Each id As Object In gone
            DBExecute("Delete from AVCOVERMETADATA where ID = ?", id)
        Next
        populateDB()
    End Sub

    ' Clear Database: every record, after a question.
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If MsgBox("This will remove every file from the database." & vbLf & vbLf & "Are you sure?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear Database") = MsgBoxResult.Yes Then
            DBExecute("Delete from AVCOVERMETADATA", Nothing)
            populateDB()
        End If
    End Sub

    ' Compact/Repair Database: the Jet engine writes a compacted copy, which takes the file's place.
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim dbfile As String = appstart & "\DataBase\VideoAudioMdata.mdb"
        Dim compacted As String = appstart & "\DataBase\VideoAudioMdata_compact.mdb"
        If File.Exists(compacted) Then File.Delete(compacted)
        Dim jro As Object = CreateObject("JRO.JetEngine")
        jro.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dbfile, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & compacted)
        File.Delete(dbfile)
        File.Move(compacted, dbfile)
        populateDB()
    End Sub
#End Region

End Class
