' Provides bitmap effects and size formatting, alongside two background jobs run by the form. The
' cover job runs on BackgroundWorker3 over the thumbnails in FL.Controls. It looks up artwork for
' each file, adds "image|path" entries to holdart, and draws a red border on matched thumbnails
' through the UI thread. The catalogue job starts from a folder choice that fills and sorts
' DB_filecont. FindInsert then walks that list, adds new rows to the AVCOVERMETADATA table of the
' Access database under appstart, and sends progress text to the form's labels through the
' updateDBlabel helpers. Both loops stop early when the shared pause flag is set, and both clear
' it themselves.
Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a new bitmap 1.5 times as tall as img, with the image itself on top and a fading
    ''' upside-down copy below it. img must be a Bitmap, because it is assigned to a Bitmap variable
    ''' before drawing. The reflection is built in a separate transparent bitmap, so only pixels
    ''' that are given an alpha reach the canvas.
    ''' </summary>
    Public Function DrawReflection(ByVal img As Image, ByVal Rcolor As Color)


        ' Only the upper half of the flipped copy fits below the original, because the canvas is
        ' img.Height * 1.5 tall. The rest is clipped when ReflectionImage is drawn at y =
        ' img.Height.
        Dim resized As New Bitmap(img.Width, CInt(img.Height * 1.5), System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
        Dim b As New LinearGradientBrush(New Rectangle(0, 0, (img.Width) + 10, Me.Height), Color.Transparent, Rcolor, LinearGradientMode.Vertical)
        Dim g As Graphics = Graphics.FromImage(resized)
        Dim imgBitmap As Bitmap = img
        g.DrawImage(imgBitmap, 0, 0, img.Width, img.Height)

        Dim ReflectionMapImage As New Bitmap(img, img.Size)
        ' Flipping vertically puts the original's bottom row at y = 0, so the rows nearest the
        ' original are the most opaque.
        ReflectionMapImage.RotateFlip(RotateFlipType.RotateNoneFlipY)

        Dim ReflectionImage As New Bitmap(ReflectionMapImage.Width, ReflectionMapImage.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)

        ' Only rows up to half the height are processed. Rows past that stay fully transparent,
        ' which matches the part of the copy that fits on the canvas.
        For y As Integer = 0 To ReflectionMapImage.Height / 2

            Dim percent As Integer
            ' Opacity falls linearly with y, is then shifted down by 150 and clamped. For a height
            ' of 100, y = 0 gives 255 - 150 = 105, and y = 41 gives 150 - 150 = 0, so the
            ' reflection is already invisible a little before half its height.
            percent = 255 / ReflectionMapImage.Height * (ReflectionMapImage.Height - y)
            percent = percent - 150
            If percent < 0 Then percent = 0 'make sure the values are between 0 and 255
            If percent > 255 Then percent = 255
            For x As Integer = 0 To ReflectionMapImage.Width - 1
                Dim cReflectionColor As Color = ReflectionMapImage.GetPixel(x, y)
                ' Fully transparent source pixels are left untouched, so they stay transparent in
                ' ReflectionImage.
                If cReflectionColor.A <> 0 Then
                    Dim alpha As Integer
                    ' The source alpha is scaled by the row's opacity. With percent 105, an opaque
                    ' pixel gets alpha 105 and a pixel with alpha 128 gets about 53.
                    alpha = percent / 255 * cReflectionColor.A
                    ReflectionImage.SetPixel(x, y, Color.FromArgb(alpha, cReflectionColor.R, cReflectionColor.G, cReflectionColor.B))
                End If
            Next
        Next
        g.DrawImage(ReflectionImage, 0, img.Height)
        ' The graphics, the brush and the two temporary bitmaps are released here; only resized is
        ' handed to the caller.
        g.Dispose()
        b.Dispose()
        ReflectionMapImage.Dispose()
        ReflectionImage.Dispose()
        Return resized
    End Function

    ''' <summary>
    ''' Returns a grey copy of the image; the input is never changed, because all writing happens on
    ''' a clone and a second clone is returned. The input must be a Bitmap. Each pixel becomes 0.299
    ''' R + 0.587 G + 0.114 B, so (200, 100, 50) gives 59.8 + 58.7 + 5.7 = 124.2, stored as 124 in
    ''' all three channels. Color.FromArgb with three values makes every output pixel opaque, so
    ''' transparency is lost.
    ''' </summary>
    Public Function SetGrayscale(ByVal _currentBitmap As Image) As Image

        Dim _newBitmap As Bitmap = _currentBitmap
        Dim _tmpBitmap As Bitmap = _newBitmap.Clone
        For x As Integer = 0 To _tmpBitmap.Width - 1
            For y As Integer = 0 To _tmpBitmap.Height - 1
                ' color
                Dim _pixelColor As Color = _tmpBitmap.GetPixel(x, y)
                ' mid color
                Dim _midColor As Byte = CByte(((0.299 * _pixelColor.R) + (0.587 * _pixelColor.G) + (0.114 * _pixelColor.B)))
                ' new color
                Dim _newColor As Color = Color.FromArgb(_midColor, _midColor, _midColor)
                ' set
                _tmpBitmap.SetPixel(x, y, _newColor)
            Next
        Next
        _currentBitmap = _tmpBitmap.Clone
        Return _currentBitmap
    End Function
    ''' <summary>
    ''' Returns a clone with brightness added to each of R, G and B; the input is left as it is and
    ''' must be a Bitmap. As in SetGrayscale, every result pixel is fully opaque.
    ''' </summary>
    Public Function SetBrightness(ByVal _currentBitmap As Image, ByVal brightness As Integer) As Image

        Dim _newBitmap As Bitmap = _currentBitmap
        Dim _tmpBitmap As Bitmap = _newBitmap.Clone

        ' The offset is limited to -255..255, so any larger value acts like 255 and turns every
        ' channel to 255.
        If brightness < -255 Then brightness = -255
        If brightness > 255 Then brightness = 255

        For x As Integer = 0 To _tmpBitmap.Width - 1
            For y As Integer = 0 To _tmpBitmap.Height - 1
                ' pixel
                Dim _pixelColor As Color = _tmpBitmap.GetPixel(x, y)

                ' color
                Dim _R, _G, _B As Integer
                ' Each channel is clamped after the shift: a sum below 0 becomes 1 and a sum above
                ' 255 becomes 255. With brightness 40, (230, 100, 0) gives (255, 140, 40); with
                ' -50, (30, 80, 200) gives (1, 30, 150).
                _R = _pixelColor.R + brightness
                _G = _pixelColor.G + brightness
                _B = _pixelColor.B + brightness

                ' values
                If _R < 0 Then _R = 1
                If _R > 255 Then _R = 255
                If _G < 0 Then _G = 1
                If _G > 255 Then _G = 255
                If _B < 0 Then _B = 1
                If _B > 255 Then _B = 255

                ' set
                _tmpBitmap.SetPixel(x, y, Color.FromArgb(_R, _G, _B))
            Next
        Next

        _currentBitmap = _tmpBitmap.Clone

        Return _currentBitmap
    End Function
    ''' <summary>
    ''' The kept digits are cut, not rounded, so 1999999 (7 characters) gives "1 MB". Units step by
    ''' powers of ten: 999999 gives "999 KB" and 1000000 gives "1 MB".
    ''' </summary>
    Function formatsize(ByVal size As Double)
        Dim sizeint As String
        sizeint = CType(size, String)
        Dim sizestring As String
        sizestring = ""
        ' The unit comes from the number of characters in the number's text, keeping its leading
        ' digits. 23456789 (8 characters) gives "23 MB" and 123456 gives "123 KB". Any other length
        ' returns "", including values whose text is lengthened by a decimal part.
        Select Case sizeint.Length
            Case (6) : sizestring = Microsoft.VisualBasic.Left(sizeint, 3) + " KB"
            Case (7) : sizestring = Microsoft.VisualBasic.Left(sizeint, 1) + " MB"
            Case (8) : sizestring = Microsoft.VisualBasic.Left(sizeint, 2) + " MB"
            Case (9) : sizestring = Microsoft.VisualBasic.Left(sizeint, 3) + " MB"
            Case (10) : sizestring = Microsoft.VisualBasic.Left(sizeint, 1) + " GB"
            Case (11) : sizestring = Microsoft.VisualBasic.Left(sizeint, 2) + " GB"
            Case (12) : sizestring = Microsoft.VisualBasic.Left(sizeint, 3) + " GB"
        End Select
        Return sizestring
    End Function
    ''' <summary>
    ''' Divides by 1024 until the value is 1024 or less, rounding to two decimals after every
    ''' division and stepping through B, KB, MB and GB. 1536 gives "1.5 KB". 1024 stays "1024 B"
    ''' because the test is strictly greater. 5368709120 goes to 5242880, then 5120, then "5 GB".
    ''' </summary>
    Shared Function FormatFileSize(ByVal FileSizeBytes As Long) As String
        Dim Identifiers As String() = New String(3) {"B", "KB", "MB", "GB"}
        Dim UnitBytes As Decimal = FileSizeBytes
        Dim CurIdentifierIndex As Integer = 0

        While UnitBytes > 1024
            UnitBytes = UnitBytes / 1024
            UnitBytes = Decimal.Round(UnitBytes, 2)
            CurIdentifierIndex += 1
            ' The loop stops once the index reaches GB, so sizes of 1024 GB and more stay in GB
            ' with a larger number and never run past the array.
            If CurIdentifierIndex >= Identifiers.Length - 1 Then
                Exit While
            End If
        End While
        Return UnitBytes.ToString() & " " & Identifiers(CurIdentifierIndex)
    End Function
    ''' <summary>
    ''' Switches to the first tab and starts the cover lookup without metadata. Nothing starts while
    ''' stopworking is True, and RunWorkerAsync throws if BackgroundWorker3 is still busy.
    ''' </summary>
    Private Sub CoverOnlyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoverOnlyToolStripMenuItem.Click
        TabControler.SelectTab(0)
        If stopworking = False Then
            ToolStripMenuItem2.Enabled = False

            BackgroundWorker3.RunWorkerAsync()

        End If

    End Sub
    ''' <summary>
    ''' Works like the cover-only item, but sets covermetadata so that DoWork also runs the metadata
    ''' lookup for each matched file.
    ''' </summary>
    Private Sub CoverAndMetadataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CoverAndMetadataToolStripMenuItem.Click
        TabControler.SelectTab(0)

        covermetadata = True
        If stopworking = False Then
            ToolStripMenuItem2.Enabled = False
            BackgroundWorker3.RunWorkerAsync()

        End If
    End Sub
    ''' <summary>
    ''' Runs on the worker's thread, once per AutoCover; the borders of matched thumbnails are
    ''' drawn on the UI thread.
    ''' </summary>
    Private Sub BackgroundWorker3_DoWork(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackgroundWorker3.DoWork
        ' i indexes FL.Controls directly, and the border lambdas read the same control by i.
        ' Invoke waits for the lambda to finish, so i has not moved on when it is used.
        For i = 0 To FL.Controls.Count - 1
            ' pause is shared with FindInsert; it is reset here so that a later run is not stopped
            ' at once.
            If pause = True Then
                pause = False
                Exit For
            End If
            ' Only controls whose Text has no "-" are processed; for those, the control's Name
            ' serves as the file path.
            If InStr(FL.Controls.Item(i).Text, "-") = 0 Then
                selectname = FL.Controls.Item(i).Name
                ' The extension test is case-insensitive, so ".MP3" and ".M4a" also take the audio
                ' path.
                If LCase(Path.GetExtension(selectname)) = ".mp3" Or LCase(Path.GetExtension(selectname)) = ".m4a" Then
                    AutoAudio = True
                    AcoustID(selectname)
                    ' After AcoustID returns, the shared fields AutoAudioImage, AA_Name and
                    ' AA_AlbumArtist decide whether the file counts as matched; any one of them
                    ' being non-empty is enough.
                    If AutoAudioImage <> "" Or AA_Name <> "" Or AA_AlbumArtist <> "" Then

                        ' Entries in holdart are "image|path" strings. For audio, the image part
                        ' can be empty when only a name or album artist was found.
                        holdart.Add(AutoAudioImage & "|" & selectname)
                        Dim rectangle As System.Drawing.Rectangle
                        rectangle = CType(FL.Controls.Item(i), PictureBox).ClientRectangle
                        rectangle.Inflate(0, 0)
                        ' Drawing must happen on the UI thread, so it goes through FL.Invoke.
                        ' CreateGraphics paints straight onto the control and the drawing is not
                        ' kept, so the next repaint removes it; addborder records the index of
                        ' each marked control.
                        FL.Invoke(New MethodInvoker(Sub()
                                                        Using border As Graphics = CType(FL.Controls.Item(i), PictureBox).CreateGraphics
                                                            ControlPaint.DrawBorder(border, rectangle, Color.Red, ButtonBorderStyle.Solid)
                                                        End Using
                                                    End Sub))
                        addborder.Add(i)
                    End If
                    ' The shared audio fields are cleared after every audio file, so the next
                    ' file's match test starts from empty values.
                    AutoAudio = False
                    AutoAudioImage = ""
                    AA_Name = ""
                    AA_AlbumArtist = ""
                Else
                    ' Films and all other extensions go through three page downloads, and each
                    ' step cuts the next link out of the returned HTML.
                    Dim title As String = selectname
                    title = System.IO.Path.GetFileName(title)
                    ' Removes only the last extension, so "Film.Part1.avi" becomes "Film.Part1".
                    ' The name must contain a ".", because LastIndexOf returns -1 otherwise and
                    ' Substring then throws.
                    title = title.Substring(0, title.LastIndexOf("."))


                    ''''IMDB COVERS
                    Dim movielink As String = "http://www.imdb.com/find?ref_=nv_sr_fn&q=" + System.Web.HttpUtility.UrlEncode(title) + "&s=all"

                    Dim httpimdb As System.Net.WebRequest
                    Dim imdbresp As System.Net.WebResponse
                    Dim stream As Stream
                    Dim enc As System.Text.Encoding
                    Dim read As System.IO.StreamReader
                    Dim getimdb As String

                    ' This first request and its read sit outside the Try, so a network failure
                    ' here leaves DoWork altogether instead of skipping one file.
                    httpimdb = System.Net.WebRequest.Create(movielink)
                    imdbresp = httpimdb.GetResponse
                    stream = imdbresp.GetResponseStream
                    enc = System.Text.Encoding.GetEncoding("utf-8")
                    read = New System.IO.StreamReader(stream, enc)
                    getimdb = read.ReadToEnd
                    read.Close()
                    httpimdb.Abort()
                    imdbresp.Close()
                    ' Any exception from here on is swallowed, and the file simply gets no cover.
                    ' One example is a missing marker that leaves a split array with one element.
                    Try


                        Dim splitimdb As String() 'enclosing tag for frame
                        Dim Titles As String
                        Titles = "</a>Titles</h3>"
                        ' Split with CompareMethod.Binary matches the marker case-sensitively.
                        ' Element 1 is the text after the first occurrence, so the page must
                        ' contain the marker.
                        splitimdb = Split(getimdb, Titles, , CompareMethod.Binary)


                        Dim extractimdb As String() 'pic & url tags
                        ' The first "a href=" after the marker starts the top result's link, which
                        ' ends at "><img". From a fragment such as a href="/title/abc/" ><img, the
                        ' quotes are removed and the text is trimmed to /title/abc/, which is then
                        ' prefixed with the site's root.
                        extractimdb = Split(splitimdb(1), "a href=", , CompareMethod.Binary)
                        Dim mymovieatag As String() 'extract the url from the flanking tags
                        mymovieatag = Split(extractimdb(1), "><img", , CompareMethod.Binary)
                        Dim myFinalimdb_atag As String = "http://www.imdb.com" + Trim(Replace(mymovieatag(0), """", ""))

                        Dim MainURL As String
                        MainURL = myFinalimdb_atag
                        Dim enc1 As System.Text.Encoding
                        Dim read1 As System.IO.StreamReader
                        Dim getdoc1 As String

                        ' Second page: the link after the first div of class "poster" is cut out
                        ' the same way, this time ending at "> <img alt".
                        Dim httparticle As WebRequest = WebRequest.Create(MainURL)
                        Dim myResponse As WebResponse = httparticle.GetResponse()
                        stream = myResponse.GetResponseStream()
                        enc1 = System.Text.Encoding.GetEncoding("utf-8")
                        read1 = New System.IO.StreamReader(stream, enc1)
                        getdoc1 = read1.ReadToEnd
                        read1.Close()
                        httparticle.Abort()
                        myResponse.Close()


                        Dim divfinder1 As String
                        divfinder1 = "div class=""poster"""

                        Dim splitimdb1 As String() 'enclosing tag for frame
                        splitimdb1 = Split(getdoc1, divfinder1, , CompareMethod.Binary)

                        Dim extractimdb1 As String() 'pic & url tags
                        extractimdb1 = Split(splitimdb1(1), "a href=", , CompareMethod.Binary)
                        Dim mymovieatag1 As String() 'extract the url from the flanking tags
                        mymovieatag1 = Split(extractimdb1(1), "> <img alt", , CompareMethod.Binary)
                        Dim myFinalimdb_atag1 As String = "http://www.imdb.com" + Trim(Replace(mymovieatag1(0), """", ""))


                        Dim secondURL As String
                        secondURL = myFinalimdb_atag1
                        Dim enc2 As System.Text.Encoding
                        Dim read2 As System.IO.StreamReader
                        Dim getdoc2 As String

                        ' Third page: the image source follows the first "src=" after
                        ' class="cursor-default".
                        Dim httpart2 As WebRequest = WebRequest.Create(secondURL)
                        Dim Response2 As WebResponse = httpart2.GetResponse()
                        stream = Response2.GetResponseStream()
                        enc2 = System.Text.Encoding.GetEncoding("utf-8")
                        read2 = New System.IO.StreamReader(stream, enc2)
                        getdoc2 = read2.ReadToEnd
                        read2.Close()
                        httpart2.Abort()
                        Response2.Close()

                        Dim imgfinder As String 'do not change location tag in page
                        imgfinder = ("class=""cursor-default""")

                        Dim splitimdb2 As String() 'enclosing tag for frame
                        splitimdb2 = Split(getdoc2, imgfinder, , CompareMethod.Binary)

                        Dim extractimdb2 As String() 'pic & url tags
                        extractimdb2 = Split(splitimdb2(1), "src=", , CompareMethod.Binary)

                        ' Only a source containing "http:" is accepted. A relative path, or one
                        ' starting with "https:", does not contain it, so no entry is added and
                        ' the thumbnail is not marked.
                        If extractimdb2(1).Contains("http:") = True Then
                            Dim mymovie2 As String() 'extract the url from the flanking tags
                            ' The URL runs up to the tag's closing "/>". Quotes and surrounding
                            ' spaces are removed before it is stored with the file path.
                            mymovie2 = Split(extractimdb2(1), "/>", , CompareMethod.Binary)
                            holdart.Add(Trim(Replace(mymovie2(0), """", "")) & "|" & selectname)
                            ' The metadata step runs only when the cover-and-metadata item started
                            ' the run, and only for files whose cover was found.
                            If covermetadata = True Then
                                LookupName = title
                                GetAppleJSON()
                            End If
                            Dim rectangle As System.Drawing.Rectangle
                            rectangle = CType(FL.Controls.Item(i), PictureBox).ClientRectangle
                            rectangle.Inflate(0, 0)
                            FL.Invoke(New MethodInvoker(Sub()
                                                            Using border As Graphics = CType(FL.Controls.Item(i), PictureBox).CreateGraphics
                                                                ControlPaint.DrawBorder(border, rectangle, Color.Red, ButtonBorderStyle.Solid)
                                                            End Using
                                                        End Sub))
                            addborder.Add(i)
                        End If
                    Catch
                    End Try
                End If
            End If
        Next
        ' Cleared on every exit from the loop, including a pause, so a later cover-only run does
        ' not fetch metadata.
        covermetadata = False

    End Sub

    ''' <summary>
    ''' These helpers are the Invoke targets for the catalogue worker. The worker builds a Label
    ''' only to carry a string, and the helper copies that text onto a form control on the UI
    ''' thread. updateDBlabel also puts the text in a tooltip, so a long path can be read in full.
    ''' </summary>
    Sub updateDBlabel(ByVal DBlabel1 As Label)
        dirfilelist.Text = DBlabel1.Text
        thumb_tip.SetToolTip(dirfilelist, DBlabel1.Text)
    End Sub
    Sub updateDBlabel2(ByVal DBlabel1 As Label)
        filesfound.Text = DBlabel1.Text
    End Sub
    Sub updateDBlabel3(ByVal DBlabel1 As Label)
        fsearched.Text = DBlabel1.Text
    End Sub
    Sub updateDBlabel4(ByVal DBlabel1 As Label)
        lbldbcount.Text = DBlabel1.Text
    End Sub

    ''' <summary>
    ''' Does nothing when badreg is True. The progress labels are cleared before the dialog opens,
    ''' so they stay empty if it is cancelled.
    ''' </summary>
    Private Sub Button2_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If badreg = True Then
            Exit Sub
        End If
        filesfound.Text = ""
        dirfilelist.Text = ""
        fsearched.Text = ""
        folder.Description = "Select directory to read...(sub directories)"
        If folder.ShowDialog = DialogResult.Cancel Then
            Exit Sub
        Else
            Dim folderName As String
            ' Only the selected folder and its direct subfolders are read. DB_filecont is not
            ' cleared, so running again adds the same paths again. A subfolder that can't be
            ' listed is skipped.
            DB_filecont.AddRange(System.IO.Directory.GetFiles(folder.SelectedPath))
            For Each folderName In System.IO.Directory.GetDirectories(folder.SelectedPath)
                Try
                    DB_filecont.AddRange(System.IO.Directory.GetFiles(folderName))
                Catch
                End Try
            Next
            ' In the demo mode marked by nag, this notice is shown before any work starts. The
            ' actual stop happens in FindInsert once the table holds 24 rows.
            If nag = True Then
                MsgBox("This is a limited use of the product." & vbLf _
                       & vbLf & "SEARCH will only process 25 entries." & _
                       vbLf & vbLf & "To remove this limitation, please register.", MsgBoxStyle.Information, "DEMO - Register Product - DEMO ")
            End If

            ' Sorting puts the collected paths in alphabetical order, which is the order
            ' FindInsert walks them.
            DB_filecont.Sort()

            Try
                ' The work runs on a thread-pool thread, so the click handler returns at once and
                ' progress reaches the form only through Invoke. This Try covers only the queuing,
                ' not exceptions raised later on the pool thread.
                ThreadPool.QueueUserWorkItem(AddressOf insert_into_files, "Archivist") 'new thread
                Thread.Sleep(50)

            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Walks DB_filecont with one open connection and adds a row for each media file whose path is
    ''' not in AVCOVERMETADATA yet. A file is considered only when GetMediaInfo returns text for
    ''' field 28 or field 282; files with both empty are neither inserted nor counted. After each
    ''' insert it updates the found counter and checks the demo limit, and each considered file
    ''' advances the searched counter unless that limit ends the loop.
    ''' </summary>
    Sub FindInsert()
        ' The Jet 4.0 provider opens the .mdb file in the DataBase folder under appstart;
        ' rowcounter builds the same connection string again.
        Dim strConnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appstart & "\DataBase\VideoAudioMdata.mdb"
        Dim cn As New OleDbConnection(strConnection)
        Dim cmd As OleDbCommand
        Dim cmd1 As OleDbCommand
        Dim FilesFoundCounter As Integer
        FilesFoundCounter = 0
        Dim FilesSearchedCounter As Integer
        FilesSearchedCounter = 0

        cn.Open()
        For Each FindLocation In DB_filecont
            ' A pause closes the connection and clears the flag before leaving. The Close after
            ' the loop then does nothing, because the connection is already closed.
            If pause = True Then
                cn.Close()
                pause = False
                Exit For
            End If

            If GetMediaInfo(FindLocation, 28) <> "" Or GetMediaInfo(FindLocation, 282) <> "" Then
                ' Duplicate check: a path already stored is skipped. Running the folder selection
                ' twice therefore adds no second row, even though the list then holds each path
                ' twice.
                cmd = New OleDbCommand("Select filelocation from AVCOVERMETADATA where filelocation = ?", cn)
                cmd.Parameters.AddWithValue("@filelocation", FindLocation)
                Dim Found As String
                ' ExecuteScalar returns Nothing when no row matches, and Visual Basic treats
                ' Nothing as equal to "", so only unknown paths are inserted.
                Found = cmd.ExecuteScalar
                If Found = "" Then
                    Dim myString() As String
                    ' The rating is the text before the first ") " of field 24, with "(" removed,
                    ' trimmed and cut to ten characters; it is kept only when field 282 has text.
                    ' "(PG-13) A story about..." gives "PG-13", and text with no ") " gives its
                    ' first ten characters.
                    myString = Split(GetMediaInfo(FindLocation, 24), ") ")
                    Dim rated As String
                    If GetMediaInfo(FindLocation, 282) <> "" Then
                        rated = Replace(Trim(myString(0)), "(", "")
                        If rated <> "" Then
                            rated = Trim(Microsoft.VisualBasic.Left(rated, 10))
                        End If
                    Else
                        rated = ""
                    End If
                    Dim wh As String = GetMediaInfo(FindLocation, 285) & " x " & GetMediaInfo(FindLocation, 283)
                    Dim sSearchscript As String
                    ' The name from field 0 without its extension; a name without "." is kept whole.
                    sSearchscript = IO.Path.GetFileNameWithoutExtension(GetMediaInfo(FindLocation, 0).ToString)
                    Dim mycmdstring As String = "INSERT INTO AVCOVERMETADATA (filename, gb, format, video_audio, director, yearmade, genre, rated, mdata_name, mdata_description, runtime, audio_bitrate, filelocation, video_datarate, frameWH, framespersec, video_totalbitrate, review) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
                    ' OleDb binds ? placeholders by position, not by name. The AddWithValue calls
                    ' must stay in the same order as the column list, and the @ names have no
                    ' effect on the binding.
                    cmd1 = New OleDbCommand(mycmdstring, cn)
                    cmd1.Parameters.AddWithValue("@filename", FileIO.FileSystem.GetName(FindLocation))
                    ' The file length is written as ten zero-padded digits, so 1234567 becomes
                    ' "0001234567". This keeps the text column sorting in size order up to
                    ' 9999999999 bytes.
                    cmd1.Parameters.AddWithValue("@gb", FileIO.FileSystem.GetFileInfo(FindLocation).Length.ToString("D10"))
                    ' Appending "" turns any Nothing result into an empty string, so every
                    ' parameter gets a value.
                    cmd1.Parameters.AddWithValue("@format", GetMediaInfo(FindLocation, 2) & "")
                    cmd1.Parameters.AddWithValue("@video_audio", "")
                    cmd1.Parameters.AddWithValue("@director", GetMediaInfo(FindLocation, 13) & "")
                    cmd1.Parameters.AddWithValue("@yearmade", GetMediaInfo(FindLocation, 15) & "")
                    cmd1.Parameters.AddWithValue("@genre", GetMediaInfo(FindLocation, 16) & "")
                    cmd1.Parameters.AddWithValue("@rated", rated & "")
                    cmd1.Parameters.AddWithValue("@mdata_name", GetMediaInfo(FindLocation, 21) & "")
                    cmd1.Parameters.AddWithValue("@mdata_description", GetMediaInfo(FindLocation, 24) & "")
                    cmd1.Parameters.AddWithValue("@runtime", GetMediaInfo(FindLocation, 27) & "")
                    cmd1.Parameters.AddWithValue("@audio_bitrate", GetMediaInfo(FindLocation, 28) & "")
                    cmd1.Parameters.AddWithValue("@filelocation", FindLocation)
                    cmd1.Parameters.AddWithValue("@video_datarate", GetMediaInfo(FindLocation, 282) & "")
                    cmd1.Parameters.AddWithValue("@frameWH", wh)
                    cmd1.Parameters.AddWithValue("@framespersec", GetMediaInfo(FindLocation, 284) & "")
                    cmd1.Parameters.AddWithValue("@video_totalbitrate", GetMediaInfo(FindLocation, 286) & "")
                    cmd1.Parameters.AddWithValue("@review", "http://www.rottentomatoes.com/search/?search=" & sSearchscript)
                    cmd1.ExecuteNonQuery()
                    FilesFoundCounter += 1
                    Dim dblabel1 As New Label
                    ' A label shows "&&" as "&".
                    dblabel1.Text = Replace(FindLocation, "&", "&&")
                    ' On a pool thread the text goes through Invoke to updateDBlabel; on the UI
                    ' thread it is set directly. The found and searched counters below follow the
                    ' same pattern.
                    If dirfilelist.InvokeRequired Then
                        Dim x As New UpdateDBLabel1(AddressOf updateDBlabel)
                        dirfilelist.Invoke(x, New Object() {(dblabel1)})
                    Else
                        dirfilelist.Text = Replace(FindLocation, "&", "&&")
                    End If

                    Dim dblabel2 As New Label
                    dblabel2.Text = FilesFoundCounter
                    If filesfound.InvokeRequired Then
                        Dim x As New UpdateDBLabel1(AddressOf updateDBlabel2)
                        filesfound.Invoke(x, New Object() {(dblabel2)})
                    Else
                        filesfound.Text = FilesFoundCounter
                    End If

                    cmd1.Dispose()
                    ' rowcounter queries the whole table and refreshes lbldbcount on each call. It
                    ' runs twice per insert here: once for the label and once for the limit test.
                    rowcounter(FilesFoundCounter)
                    ' The demo limit uses the total rows in the table, not the rows added in this
                    ' run, so with 24 rows already stored the first new insert ends the loop. The
                    ' file that triggers the stop is not added to the searched counter.
                    If rowcounter(FilesFoundCounter) >= 24 And nag = True Then
                        MsgBox("This is a limited use of the product." & vbLf _
                               & vbLf & "SEARCH will only process 25 entries." & _
                               vbLf & vbLf & "To remove this limitation, please register.", MsgBoxStyle.Information, "DEMO - Register Product - DEMO ")
                        Exit For
                    End If
                End If
                ' Counts every file that passed the field test, including those skipped because
                ' they are already stored.
                FilesSearchedCounter += 1
                Dim sdblabel3 As New Label
                sdblabel3.Text = FilesSearchedCounter
                If fsearched.InvokeRequired Then
                    Dim x As New UpdateDBLabel1(AddressOf updateDBlabel3)
                    fsearched.Invoke(x, New Object() {(sdblabel3)})
                Else
                    fsearched.Text = FilesSearchedCounter
                End If
            End If
        Next
        cn.Close()
    End Sub
    ''' <summary>
    ''' Counts the rows whose filename is not empty, shows that number in lbldbcount on the UI
    ''' thread and returns it.
    ''' </summary>
    Function rowcounter(ByVal cvalue)
        Dim strConnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appstart & "\DataBase\VideoAudioMdata.mdb"
        Dim cn As New OleDbConnection(strConnection)
        Dim cmd As OleDbCommand
        cn.Open()
        ' Count(*) always yields one row, so ExecuteScalar returns a number even for an empty
        ' table.
        cmd = New OleDbCommand("Select count(*) from AVCOVERMETADATA where filename <> ''", cn)
        Dim Count As Integer
        Count = cmd.ExecuteScalar
        cn.Close()
        cmd.Dispose()
        Dim d3blabel As New Label
        d3blabel.Text = Count
        If lbldbcount.InvokeRequired Then
            Dim x As New UpdateDBLabel1(AddressOf updateDBlabel4)
            lbldbcount.Invoke(x, New Object() {(d3blabel)})
        Else
            lbldbcount.Text = Count
        End If

        Return Count
    End Function


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        populateDB()
    End Sub
End Class
