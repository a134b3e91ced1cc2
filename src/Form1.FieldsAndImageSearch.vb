' Fills the form's tag text boxes for a selected media file and runs a web image search for cover
' art. populatedata first looks for a saved pipe-delimited entry for the path in holdmeta. If none
' is found, it reads the tags itself: through Musicinfo for mp3 files, or by parsing the text
' output of an external program for other types. thumb_artwork sets lock and sends wb1 to a search
' page; wb1_DocumentCompleted scrapes .jpg links into holdarray and starts BackgroundWorker4,
' which adds a PictureBox per link to artwork. Clicking a thumbnail downloads it into thumb_pic
' with a checkbox, and checking that box records "url|selectname" in holdart and marks the
' matching FL thumbnail.
Imports System.IO
Imports EnterpriseDT.Net.Ftp
Imports System.Threading
Imports System.ComponentModel

Imports System.Data.OleDb
Imports HundredMilesSoftware.UltraID3Lib

Imports System.Management
Imports System.Net

Imports System.Data.SqlClient
Imports System.Object
Imports System.Drawing.Imaging

Imports Microsoft.WindowsAPICodePack.Shell
Imports System.Drawing.Drawing2D

Imports System.Runtime.InteropServices


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' A saved holdmeta entry wins over reading tags from the file. A saved entry locks the info
    ''' group and shows the marked indicator. Tags read from the file leave the info group editable
    ''' and show the mark buttons.
    ''' </summary>
    Public Sub populatedata(ByVal MEDIAselectname As String)
        ' Try to populate from "MARK|"
        For xxx As Integer = 0 To holdmeta.Count - 1
            ' e shifts every field index by the optional prefix. "MARK|path|f1|..." splits with
            ' path at meta(1) and f1 at meta(2), so e stays 0. "path|f1|..." has f1 at meta(1), so
            ' e = -1. Either way the entry needs at least 17 fields after the path, or indexing
            ' past the end throws.
            Dim e As Integer = 0
            If InStr(holdmeta(xxx), "MARK|") = 0 Then
                e = -1
            End If

            ' The entry whose path field, after any "MARK|", is this path.
            If InStr(holdmeta(xxx), "MARK|" & MEDIAselectname & "|") = 1 Or InStr(holdmeta(xxx), MEDIAselectname & "|") = 1 Then

                clearfields()
                ' The pipe after the path in the match above keeps a path from matching a longer
                ' one that begins with it, such as "a.mp3" against "a.mp34|".
                Dim meta() As String = Split(holdmeta(xxx), "|")
                media_fields(meta(2 + e), meta(3 + e), meta(4 + e), meta(5 + e), meta(6 + e), meta(7 + e), meta(8 + e), meta(9 + e), meta(10 + e), meta(11 + e), meta(12 + e), meta(13 + e), meta(14 + e), meta(15 + e), meta(16 + e), meta(17 + e), meta(18 + e))
                ' Marked state: the entry's values are shown read-only, and the mark button is
                ' hidden because the file is already marked.
                markedon1.Enabled = True
                markedon1.Visible = True
                BTN_MARK1.Visible = False
                GBINFO.Enabled = False
                GBVIDEO.Enabled = True
                Exit Sub
            End If
        Next

        ' LastIndexOf is 0-based and Mid is 1-based, so +2 starts just after the dot. "a.mp3"
        ' gives index 1, start 3, "mp3"; "MP3" is taken in lower case.
        Dim filetype As String = LCase(Mid(MEDIAselectname, MEDIAselectname.LastIndexOf(".") + 2, 3))
        ' With no dot, LastIndexOf gives -1, Mid starts at 1, and the first three characters of
        ' the path are tested instead.
        If filetype = "mp3" Then
            clearfields()
            ' A failed read is ignored, and the tag properties below are still read from
            ' Musicinfo.
            Try
                Musicinfo.Read(MEDIAselectname)

            Catch
            End Try

            Dim a_al As String = Musicinfo.Album    '.........ALBUM
            Dim a_ar As String = Musicinfo.Artist    '..........ARTIST
            Dim a_ge As String = Musicinfo.Genre    '..........GENRE
            Dim a_ti As String = Musicinfo.Title    '...........TITLE
            Dim a_ye As String
            ' If reading Year throws, the year box is left empty rather than aborting the fill.
            Try
                a_ye = Musicinfo.Year
            Catch
                a_ye = ""
            End Try

            Dim a_trc As String = String.Empty
            Try
                ' Single-digit track numbers are zero-padded: "7" becomes "07", while "12" stays
                ' "12".
                If Len(Trim(Musicinfo.TrackNum)) = 1 Then
                    a_trc = "0" & Trim(Musicinfo.TrackNum)
                Else
                    a_trc = Trim(Musicinfo.TrackNum)
                End If
            Catch
                a_trc = ""
            End Try


            Dim a_trs As String = String.Empty

            Try
                ' The count gets the same padding, so track 7 of 9 becomes "07" & " of 09", giving
                ' "07 of 09". If either property throws, only that part is blanked.
                If Len(Trim(Musicinfo.TrackCount)) = 1 Then
                    a_trs = " of 0" & Trim(Musicinfo.TrackCount)
                Else
                    a_trs = " of " & Trim(Musicinfo.TrackCount)
                End If
            Catch
                a_trs = ""
            End Try


            Dim a_com As String = Musicinfo.Comments  '..COMMENTS

            ' Arguments follow media_fields' parameter order. The artist value fills both the
            ' artist and album-artist slots, and the fields not read from the mp3 tag are passed
            ' empty.
            media_fields(a_ti, a_ar, a_ye, a_ar, a_trc & a_trs, a_al, "", "", "", "", a_com, a_ge, "", "", "", "", "")

        Else

            clearfields()

            ' The external program is run hidden with the quoted path and "-t". Quoting keeps a
            ' path with spaces as one argument, and stdout is redirected so it can be read below.
            Dim audfind As String = "atomicparsley"
            Dim p As New Process
            With p
                .StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                .StartInfo.CreateNoWindow = True
                .StartInfo.UseShellExecute = False

                .StartInfo.RedirectStandardOutput = True
                .StartInfo.FileName = audfind
                .StartInfo.Arguments = Chr(34) & MEDIAselectname & Chr(34) & " -t"

                .Start()
            End With

            ' ReadToEnd blocks until the program closes its output. Splitting on "Atom" yields one
            ' piece per reported tag. In each piece the value starts after "contains:":
            ' LastIndexOf gives the 0-based index i, Mid's 1-based start i+1 plus the 9 characters
            ' of "contains:" plus 1 for the space gives i+11. Len(piece) over-asks, which Mid
            ' clamps, and Trim drops the line break.
            Dim pout() As String = Split(p.StandardOutput.ReadToEnd, "Atom")
            p.Dispose()
            For Each piece As String In pout
                If InStr(piece, "Â©nam"" contains:") > 0 Then
                    M_Name.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If
                If InStr(piece, "Â©ART"" contains:") > 0 Then
                    M_Artist.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If
                If InStr(piece, "aART"" contains:") > 0 Then
                    M_Album_Artist.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If
                If InStr(piece, "Â©alb"" contains:") > 0 Then
                    M_Album.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If
                If InStr(piece, "Â©gen"" contains:") > 0 Then
                    M_Genre.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If
                If InStr(piece, "trkn"" contains:") > 0 Then
                    M_Track1.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If
                If InStr(piece, "disk"" contains:") > 0 Then
                    M_Disk1.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If
                If InStr(piece, "Â©day"" contains:") > 0 Then
                    M_Year.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If
                If InStr(piece, "desc"" contains:") > 0 Then
                    M_Description.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If
                ' Both description tags write M_Description, so whichever appears later in the
                ' output is the one kept.
                If InStr(piece, "ldes"" contains:") > 0 Then
                    M_Description.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If
                If InStr(piece, "tvsh"" contains:") > 0 Then
                    M_Show.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If
                If InStr(piece, "tven"" contains:") > 0 Then
                    M_EpisodeID.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If
                If InStr(piece, "tvsn"" contains:") > 0 Then
                    M_SeasonNum.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If
                If InStr(piece, "tves"" contains:") > 0 Then
                    M_EpisodeNum.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If
                If InStr(piece, "Â©wrt"" contains:") > 0 Then
                    M_Composer.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If
                If InStr(piece, "Â©grp"" contains:") > 0 Then
                    M_Grouping.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If
                If InStr(piece, "Â©cmt"" contains:") > 0 Then
                    M_Comments.Text = Trim(Mid(piece, piece.LastIndexOf("contains:") + 11, Len(piece)))
                End If


            Next
            ' Unmarked state: both mark buttons are shown and the info group is editable.
            markedon1.Visible = False
            markedon1.Enabled = False
            BTN_MARK1.Visible = True
            BTN_MARK2.Visible = True
            GBINFO.Enabled = True
            GBVIDEO.Enabled = True

        End If

    End Sub
   
    ''' <summary>
    ''' The parameters are untyped, so any value is assigned to Text. Callers must pass all 17
    ''' values in this exact order, and the saved holdmeta fields are laid out in the same order.
    ''' </summary>
    Public Sub media_fields(ByVal name, ByVal artist, ByVal year, ByVal album_artist, ByVal track1, ByVal album, ByVal disk1, ByVal grouping, ByVal bpm, ByVal composer, ByVal comments, ByVal genre, ByVal show, ByVal seasonnum, ByVal episodeid, ByVal episodenum, ByVal description)

        M_Name.Text = name
        M_Artist.Text = artist
        M_Year.Text = year
        M_Album_Artist.Text = album_artist
        M_Album.Text = album

        M_Track1.Text = track1
        M_Album.Text = album

        M_Disk1.Text = disk1
        M_Grouping.Text = grouping
        M_BPM.Text = bpm
        M_Composer.Text = composer
        M_Comments.Text = comments

        M_Genre.Text = genre
        M_Show.Text = show
        M_SeasonNum.Text = seasonnum
        M_EpisodeID.Text = episodeid
        M_EpisodeNum.Text = episodenum
        M_Description.Text = description


    End Sub

    ''' <summary>
    ''' Every tag box is emptied, M_BPM included; any error part-way leaves the rest as they were.
    ''' </summary>
    Public Sub clearfields()

        Try
            M_Name.Text = String.Empty
            M_Artist.Text = String.Empty
            M_Year.Text = String.Empty
            M_Album_Artist.Text = String.Empty
            M_Album.Text = String.Empty

            M_Track1.Text = String.Empty
            M_Album.Text = String.Empty

            M_Disk1.Text = String.Empty
            M_Grouping.Text = String.Empty
            M_BPM.Text = String.Empty
            M_Composer.Text = String.Empty
            M_Comments.Text = String.Empty

            M_Genre.Text = String.Empty
            M_Show.Text = String.Empty
            M_SeasonNum.Text = String.Empty
            M_EpisodeID.Text = String.Empty
            M_EpisodeNum.Text = String.Empty
            M_Description.Text = String.Empty
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Escape only raises the shared pause flag; the key is marked handled so it goes no further.
    ''' </summary>
    Private Sub pause_load(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            pause = True

        End If

    End Sub
    ''' <summary>
    ''' All three art-type radios rerun the search with an empty name, so thumb_artwork derives the
    ''' query from selectname with the newly chosen suffix.
    ''' </summary>
    Private Sub Movieart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Movieart.CheckedChanged
        Try
            thumb_artwork("")
        Catch
        End Try

    End Sub
    Private Sub dvdart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dvdart.CheckedChanged
        Try
            thumb_artwork("")
        Catch
        End Try


    End Sub
    Private Sub Albumart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Albumart.CheckedChanged
        Try
            thumb_artwork("")
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Starts the cover-art search; the results arrive later in wb1_DocumentCompleted. lock = True
    ''' marks that the next completed page belongs to this search. holdarray is emptied so links
    ''' from an earlier search are not mixed in.
    ''' </summary>
    Public Sub thumb_artwork(ByVal name As String)
        If stopworking = True Then Exit Sub

        Try
            'CHANGE SEARCH TO ALBUM/MOVIE PER CHECKED RADIO
            lock = True

            Dim end1 As String = ""
            holdarray.Clear()
            ' The checks run in order, so if more than one were set the later one (album over DVD
            ' over movie) would win.
            If Movieart.Checked = True Then end1 = " Movie Poster"
            If dvdart.Checked = True Then end1 = " DVD Cover"
            If Albumart.Checked = True Then end1 = " Album Cover"

            ' An empty name means use the selected file. For example, "C:\x\Alien.avi" with
            ' Movieart checked gives "Alien Movie Poster". A file name with no dot makes Substring
            ' throw, which is caught, and no search is made.
            If name = "" Then
                name = selectname
                name = Path.GetFileName(name)
                name = name.Substring(0, name.LastIndexOf(".")) & end1
            Else
                name = name & end1

            End If
            Dim end2 As String = "aq=f&aqi=&aql=&oq="

           

            ' UrlEncode turns spaces and symbols into query-safe text, so "Alien Movie Poster" is
            ' sent as "Alien+Movie+Poster".
            Dim strurl As String = "http://www.google.com/search?hl=en&biw=1107&bih=796&gbv=2&tbm=isch&sa=1&q=" & System.Web.HttpUtility.UrlEncode(name) & "&" & end2
            wb1.Navigate(strurl)
            ' Navigate returns before the page loads, so the old thumbnails are cleared here while
            ' the new ones are built after the load event.
            artwork.Controls.Clear()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Page loads are ignored unless thumb_artwork has set lock. The page text is split on the
    ''' quoted "ou": key. A piece that starts with http and contains .jpg holds an image link ending
    ''' at the next double quote, and the first element of splitting on quotes is that link.
    ''' </summary>
    Private Sub wb1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wb1.DocumentCompleted
        If lock = False Then Exit Sub



        Dim downloadstring As String = wb1.DocumentText

        Dim lookfor As String = Chr(34) & "ou" & Chr(34) & ":" & Chr(34)

        Dim holdnow() As String = Split(downloadstring, lookfor)
        For x = 0 To holdnow.Length - 1
            If holdnow(x).StartsWith("http") And holdnow(x).Contains(".jpg") Then
                Dim ff() As String = Split(holdnow(x), Chr(34))
                holdarray.Add(ff(0))

            End If
        Next

        ' In autocoverart mode the links are left in holdarray and lock stays set; no thumbnails
        ' are built.
        If autocoverart Then Exit Sub

        Try
            ' artcount is reset so the demo limit counts per search. RunWorkerAsync throws while
            ' the worker is still busy; that is caught and this page gets no thumbnails. lock is
            ' then cleared so further loads of the page are ignored until the next search.
            artcount = 0
            BackgroundWorker4.RunWorkerAsync()

        Catch
        End Try

        lock = False
        Exit Sub

    End Sub
    ''' <summary>
    ''' Runs on the worker thread. For each link it builds a 150x200 zoomed PictureBox whose Name
    ''' holds the link, so the click handler can download the full image. artcount rises before the
    ''' check, so with nag set the 11th link stops the loop after 10 thumbnails.
    ''' </summary>
    Private Sub BackgroundWorker4_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker4.DoWork
        Dim PIC As PictureBox
        Dim expicname As String
        Try

            For i As Integer = 0 To holdarray.Count - 1
                artcount += 1
                If artcount = 11 And nag = True Then
                    artcount = 0
                    BackgroundWorker4.CancelAsync()
                    Exit Sub
                End If

                expicname = holdarray(i)
                PIC = New PictureBox()
                Try

                    ' ImageLocation makes the PictureBox load the image from the link itself.
                    PIC.ImageLocation = expicname
                    PIC.SizeMode = PictureBoxSizeMode.Zoom
                    PIC.Name = expicname

                    PIC.Size = New Size(150, 200)
                    PIC.SizeMode = PictureBoxSizeMode.Zoom

                    thumb_tip.SetToolTip(PIC, "-Click to select this Cover Art" & vbLf & vbLf & "-Double Click for Full Image")
                    AddHandler PIC.DoubleClick, AddressOf Thumb_DoubleClick
                    AddHandler PIC.Click, AddressOf Image_Thumb_Click

                    ' artwork belongs to the UI thread, so from the worker the add is marshalled
                    ' through Invoke to updateinternetpicture.
                    If artwork.InvokeRequired Then
                        Dim d As New UpdatePictureBoxInternet(AddressOf updateinternetpicture)
                        artwork.Invoke(d, New Object() {PIC})

                    Else

                        artwork.Controls.Add(PIC)

                    End If


                     
                    GC.Collect()

                Catch ex As Exception

                End Try

            Next
        Catch
            ' Any failure outside the per-image Try empties holdarray.
            holdarray.Clear()
        End Try

    End Sub
    ''' <summary>
    ''' Runs on the UI thread once DoWork returns. In demo mode the register prompt appears after
    ''' every search, whether or not the 10-image limit was reached. Yes opens buysite.
    ''' </summary>
    Private Sub BackgroundWorker4_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker4.RunWorkerCompleted
        If nag Then
            If MsgBox("10 images during FREE DEMO." & vbLf & vbLf & "To remove this limitation please register." & vbLf & vbLf & "Would you like to register now?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "FREE DEMO - Register Product - ") = vbYes Then
                System.Diagnostics.Process.Start(buysite)

            End If

        End If
        GC.Collect()
    End Sub
    Public Sub addwebart()
    End Sub
    ''' <summary>
    ''' Invoke target: adds the thumbnail to artwork on the UI thread.
    ''' </summary>
    Public Sub updateinternetpicture(ByVal image As PictureBox)
        artwork.Controls.Add(image)
    End Sub
    ''' <summary>
    ''' Shows the chosen image full size in thumb_pic. Child controls are removed from the end, so
    ''' the remaining indexes stay valid. A pending directfile(0) is used first and then consumed by
    ''' resetting it. If directfile cannot be read, or the slot is empty, the clicked PictureBox's
    ''' Name is used.
    ''' </summary>
    Private Sub Image_Thumb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If stopworking Then Exit Sub
        Dim ctlindex As Integer
        Try
            For ctlindex = thumb_pic.Controls.Count - 1 To 0 Step -1
                thumb_pic.Controls.RemoveAt(ctlindex)
            Next
        Catch
        End Try

        Dim imagename As String = ""
        Try
            If directfile(0) <> "" Then
                imagename = directfile(0)

            End If
            directfile(0) = ""

        Catch
            imagename = CType(sender, PictureBox).Name
        End Try

        If imagename = "" Then imagename = CType(sender, PictureBox).Name

        thumb_pic.SizeMode = PictureBoxSizeMode.Zoom

        ' The whole image is downloaded and decoded from a MemoryStream that stays open, as a
        ' Bitmap built from a stream requires. ImageLocation keeps the source, which add_webimage
        ' later saves. If the download fails, no checkbox is added.
        Try
            Dim ThumbClient As New WebClient()
            Dim ThumbData As Byte() = ThumbClient.DownloadData(imagename)
            Dim ThumbStream1 As New System.IO.MemoryStream(ThumbData)
            thumb_pic.Image = New System.Drawing.Bitmap(ThumbStream1)
            thumb_pic.ImageLocation = imagename

            Dim xb As New CheckBox
            xb.Checked = False
            xb.Location = New Point(10, 5)
            xb.BackColor = Color.Transparent
            xb.Size = New Size(10, 10)
            thumb_tip.SetToolTip(xb, "Check to Save ")

            AddHandler xb.Click, AddressOf add_webimage

            ' In bulk mode no save checkbox is offered.
            If bulk = False Then thumb_pic.Controls.Add(xb)

        Catch
        End Try

        ' For an audio path, AudioID is reset and AcoustID is called with the path.
        If LCase(Path.GetExtension(imagename)) = ".mp3" Or LCase(Path.GetExtension(imagename)) = ".m4a" Then

            AudioID = False
            AcoustID(imagename)

        End If

        Exit Sub
    End Sub
    ''' <summary>
    ''' Keeps one chosen art link per selected file in holdart, as "imagelocation|selectname".
    ''' Unchecking removes the exact entry and repaints the FL thumbnail named selectname with a
    ''' white border. Checking first drops every entry containing selectname, then adds the new one
    ''' and draws a red border.
    ''' </summary>
    Private Sub add_webimage(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim checkedstate As Boolean = True
        Dim ischecked As Boolean = CType(sender, CheckBox).Checked
        Dim artindex As Integer, ctlindex As Integer
        Dim borderrect As Rectangle

        If ischecked = False Then
            For n As Integer = holdart.Count - 1 To 0 Step -1
                If holdart(n) = thumb_pic.ImageLocation & "|" & selectname Then
                    holdart.RemoveAt(n)
                End If
                For o As Integer = FL.Controls.Count - 1 To 0 Step -1
                    If FL.Controls(o).Name = selectname Then
                        Try
                            ' Lines drawn through CreateGraphics last only until the control next
                            ' repaints. The thumbnail's index is kept in addborder while it is
                            ' marked and taken out here.
                            addborder.Remove(o)
                            Dim clearrect As Rectangle
                            Dim markedpic As PictureBox = CType(FL.Controls(o), PictureBox)
                            clearrect = markedpic.ClientRectangle
                            clearrect.Inflate(0, 0)
                            ControlPaint.DrawBorder(markedpic.CreateGraphics(), clearrect, Color.White, ButtonBorderStyle.Solid)
                        Catch
                        End Try
                        Exit For
                    End If
                Next
            Next
        ElseIf ischecked = checkedstate Then
            Try
                For artindex = holdart.Count - 1 To 0 Step -1
                    ' A substring test: any entry whose text contains the selected path is
                    ' removed, so the file ends with one art entry.
                    If InStr(holdart(artindex), selectname) > 0 Then
                        holdart.RemoveAt(artindex)
                    End If
                Next
            Catch
            End Try

            holdart.Add(thumb_pic.ImageLocation & "|" & selectname)
            ' With at least one art choice recorded, the menu item is enabled.
            ToolStripMenuItem2.Enabled = True

            For ctlindex = 0 To FL.Controls.Count - 1
                If FL.Controls(ctlindex).Name = selectname Then
                    borderrect = CType(FL.Controls(ctlindex), PictureBox).ClientRectangle
                    borderrect.Inflate(0, 0)
                    ControlPaint.DrawBorder(CType(FL.Controls(ctlindex), PictureBox).CreateGraphics(), borderrect, Color.Red, ButtonBorderStyle.Solid)
                    ' The marked thumbnail's FL index is recorded, and the loop stops at the first
                    ' control with this name.
                    addborder.Add(ctlindex)
                    Exit For
                End If
            Next
        End If

    End Sub


End Class
