Imports System.Runtime.InteropServices
Imports System.Net
Imports System.Text
Imports System.IO
Imports Microsoft.Win32
Imports System.Text.RegularExpressions
Imports System.Web
Imports Microsoft.WindowsAPICodePack.Shell
Imports System.Media
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Internet"


    ''' <summary>
    ''' Downloads the text at url as UTF-8 and pulls each field out by splitting on literal tag
    ''' text, not by parsing XML. AudioID and AutoAudio choose where results go: both False fills
    ''' the M_ fields, foundmov and thumb_pic; AudioID True with AutoAudio False fills the AFI_
    ''' fields; AutoAudio True fills local Meta strings that go into holdmeta at the end. Each field
    ''' has its own Try, so a missing tag affects only that field. The result is always Nothing, and
    ''' a failed request is not caught here.
    ''' </summary>
    Public Function xmlreadmore(ByVal url)
        Dim request As System.Net.WebRequest = WebRequest.Create(url)
        Dim reponse As WebResponse = request.GetResponse
        Dim resStream As Stream = reponse.GetResponseStream
        Dim encode As System.Text.Encoding = System.Text.Encoding.GetEncoding("utf-8")
        Dim rea As New StreamReader(resStream, encode)
        Dim xmlstring As String = rea.ReadToEnd()
        rea.Close()
        request.Abort()
        reponse.Close()
        Dim gotimage1 As String()
        ' Element 1 is the text after the first extralarge image tag, and the split at "</image>"
        ' leaves only the image URL in element 0. With no such tag, gotimage1 has one element,
        ' indexing it throws, and the outer Catch clears AutoAudioImage in the AutoAudio pass.
        gotimage1 = Split(xmlstring, "image size=""extralarge"">")
        Try
            Dim gotimage11 As String()
            gotimage11 = Split(gotimage1(1), "</image>")
            If AutoAudio = True Then AutoAudioImage = gotimage11(0)

            ' Download and bitmap failures are caught here, so they never reach the outer Catch
            ' that clears AutoAudioImage.
            Try
                Try
                    Dim ctlindex As Integer
                    ' AutoCover's pass runs off the UI thread and leaves the big picture as it is.
                    For ctlindex = thumb_pic.Controls.Count - 1 To 0 Step -1
                        ' The loop walks backwards so RemoveAt does not shift indexes still to be
                        ' visited. The flag test sits inside the loop, so when either flag is set
                        ' the loop runs but removes nothing.
                        If AudioID = False And AutoAudio = False Then thumb_pic.Controls.RemoveAt(ctlindex)
                    Next
                Catch
                End Try
                If AudioID = False And AutoAudio = False Then

                    ' Only the main pass replaces the earlier suggestion preview and any checkbox
                    ' on the big picture before adding the new one.
                    foundmov.Controls.Clear()
                    thumb_pic.Controls.Clear()

                    Dim PicCatch As New PictureBox

                    Dim myWebClient As New WebClient
                    ' In the main pass the same image is downloaded twice: once here for the
                    ' reflected preview and again below for AFI_IMAGE.
                    Dim myImageBuffer() As Byte = myWebClient.DownloadData(gotimage11(0))

                    PicCatch.Image = DrawReflection(New Bitmap(New IO.MemoryStream(myImageBuffer)), Color.Black)

                    ' The image URL is kept in Name, in the same way thumbnails keep their file
                    ' path there.
                    PicCatch.Name = gotimage11(0)
                    PicCatch.SizeMode = PictureBoxSizeMode.Zoom
                    PicCatch.Size = New Size(150, 200)
                    thumb_tip.SetToolTip(PicCatch, "Click to Select Reference Image")

                    AddHandler PicCatch.Click, AddressOf Image_Thumb_Click


                    ' This may run on a pool thread, so the preview is added through Invoke when
                    ' required.
                    If foundmov.InvokeRequired Then
                        Dim d As New UpdatePictureBoxMetaData(AddressOf updateinternetmetadata)
                        foundmov.Invoke(d, New Object() {PicCatch})
                    Else
                        foundmov.Controls.Add(PicCatch)
                    End If

                End If

                ' AFI_IMAGE is filled whenever AutoAudio is False, which includes the main pass as
                ' well as the AudioID pass.
                If AutoAudio = False Then
                    Dim myWebClient As New WebClient
                    Dim myImageBuffer() As Byte = myWebClient.DownloadData(gotimage11(0))
                    Dim myMemoryStream As New MemoryStream(myImageBuffer)
                    AFI_IMAGE.Image = New Bitmap(myMemoryStream)
                    AFI_IMAGE.Name = gotimage11(0)
                    AFI_IMAGE.SizeMode = PictureBoxSizeMode.Zoom
                    thumb_tip.SetToolTip(AFI_IMAGE, "Suggested Image")

                End If

            Catch

            End Try
        Catch
            If AutoAudio = True Then AutoAudioImage = ""

        End Try
        Dim Metalbum As String = String.Empty
        Try
            Dim gotalbum1 As String()
            ' Takes the text between the first "<title>" and the next "</title>"; for
            ' "<title>Night Songs</title>" the album is "Night Songs". A missing tag leaves the
            ' album unchanged.
            gotalbum1 = Split(xmlstring, "<title>")
            Dim gotalbum11 As String()
            gotalbum11 = Split(gotalbum1(1), "</title>")
            If AudioID = False And AutoAudio = False Then
                M_Album.Text = gotalbum11(0)

            ElseIf AutoAudio = False Then
                AFI_ALBUM.Text = gotalbum11(0)
            Else
                Metalbum = gotalbum11(0)
            End If
        Catch
        End Try
        Dim Metatrack As String = String.Empty
        Try

            Dim gottrack1 As String()
            ' After splitting on the attribute name, the quote split leaves an empty element 0 and
            ' the value in element 1. For album position="3" the track becomes "03"; values of two
            ' or more characters are kept as they are.
            gottrack1 = Split(xmlstring, "album position=")
            Dim gottrack11 As String()
            gottrack11 = Split(gottrack1(1), """")
            If Len(gottrack11(1)) = 1 Then
                gottrack11(1) = "0" + gottrack11(1)
            End If

            If AudioID = False And AutoAudio = False Then
                M_Track1.Text = gottrack11(1)

            ElseIf AutoAudio = False Then
                AFI_TRACK.Text = gottrack11(1)
            Else
                Metatrack = gottrack11(1)
            End If

        Catch
        End Try
        Dim Metagenre As String = String.Empty
        Try
            Dim gotgenre1 As String()
            ' Takes the text from the first "<tag>" to the first "</name>", then removes "<name>"
            ' and trims. For "<tag>\n<name>hip-hop</name>" the genre is "hip-hop".
            gotgenre1 = Split(xmlstring, "<tag>")
            Dim gotgenre11 As String()
            gotgenre11 = Split(gotgenre1(1), "</name>")
            If AudioID = False And AutoAudio = False Then
                M_Genre.Text = Replace(gotgenre11(0), "<name>", "").Trim()
            ElseIf AutoAudio = False Then
                AFI_GENRE.Text = Replace(gotgenre11(0), "<name>", "").Trim()
            Else
                Metagenre = Replace(gotgenre11(0), "<name>", "").Trim()
            End If
            Dim genresplit As Integer = 0
            ' The test looks at all three targets, so text already held by another target's field
            ' can also send this pass through the split branch.
            If InStr(M_Genre.Text, "-") > 0 Or InStr(AFI_GENRE.Text, "-") > 0 Or InStr(Metagenre, "-") > 0 Then

                genresplit = 1
                Dim gotgenre12 As String()

                ' The genre of the field this look-up fills is split, as in the branches below.
                If AudioID = False And AutoAudio = False Then
                    gotgenre12 = Split(M_Genre.Text, "-")
                ElseIf AutoAudio = False Then
                    gotgenre12 = Split(AFI_GENRE.Text, "-")
                Else
                    gotgenre12 = Split(Metagenre, "-")
                End If

                ' One part means this target's genre has no dash, so only the first letter is
                ' raised and the rest lowered. Two parts are each capitalized, so "hip-hop"
                ' becomes "Hip-Hop". Three or more parts fall through this block unchanged.
                If gotgenre12.Length = 1 Then

                    If AudioID = False And AutoAudio = False Then
                        M_Genre.Text = (Mid(M_Genre.Text, 1, 1).ToUpper & Mid(M_Genre.Text, 2, Len(M_Genre.Text)).ToLower)

                    ElseIf AutoAudio = False Then
                        AFI_GENRE.Text = (Mid(AFI_GENRE.Text, 1, 1).ToUpper & Mid(AFI_GENRE.Text, 2, Len(AFI_GENRE.Text)).ToLower)

                    Else
                        Metagenre = (Mid(Metagenre, 1, 1).ToUpper & Mid(Metagenre, 2, Len(Metagenre)).ToLower)

                    End If

                End If


                If gotgenre12.Length = 2 Then
                    If AudioID = False And AutoAudio = False Then
                        M_Genre.Text = Mid(gotgenre12(0), 1, 1).ToUpper & Mid(gotgenre12(0), 2, Len(gotgenre12(0))).ToLower & "-" & Mid(gotgenre12(1), 1, 1).ToUpper & Mid(gotgenre12(1), 2, Len(gotgenre12(1))).ToLower
                    ElseIf AutoAudio = False Then
                        AFI_GENRE.Text = Mid(gotgenre12(0), 1, 1).ToUpper & Mid(gotgenre12(0), 2, Len(gotgenre12(0))).ToLower & "-" & Mid(gotgenre12(1), 1, 1).ToUpper & Mid(gotgenre12(1), 2, Len(gotgenre12(1))).ToLower
                    Else
                        Metagenre = Mid(gotgenre12(0), 1, 1).ToUpper & Mid(gotgenre12(0), 2, Len(gotgenre12(0))).ToLower & "-" & Mid(gotgenre12(1), 1, 1).ToUpper & Mid(gotgenre12(1), 2, Len(gotgenre12(1))).ToLower

                    End If

                End If


            End If


            ' This runs on the text the dash block left behind. For "hip-hop soul" the dash block
            ' gives "Hip-Hop soul", and splitting that on the space gives "Hip-hop Soul", because
            ' the rest of the first part is lowered again.
            If InStr(M_Genre.Text, " ") > 0 Or InStr(AFI_GENRE.Text, " ") > 0 Or InStr(Metagenre, " ") > 0 Then

                genresplit = 1
                Dim gotgenre12 As String()

                If AudioID = False And AutoAudio = False Then



                    gotgenre12 = Split(M_Genre.Text, " ")
                ElseIf AutoAudio = False Then


                    gotgenre12 = Split(AFI_GENRE.Text, " ")
                Else
                    gotgenre12 = Split(Metagenre, " ")
                End If


                If gotgenre12.Length = 1 Then

                    If AudioID = False And AutoAudio = False Then
                        M_Genre.Text = (Mid(M_Genre.Text, 1, 1).ToUpper & Mid(M_Genre.Text, 2, Len(M_Genre.Text)).ToLower)


                    ElseIf AutoAudio = False Then
                        AFI_GENRE.Text = (Mid(AFI_GENRE.Text, 1, 1).ToUpper & Mid(AFI_GENRE.Text, 2, Len(AFI_GENRE.Text)).ToLower)

                    Else
                        Metagenre = (Mid(Metagenre, 1, 1).ToUpper & Mid(Metagenre, 2, Len(Metagenre)).ToLower)

                    End If

                End If

                If gotgenre12.Length = 2 Then
                    If AudioID = False And AutoAudio = False Then
                        M_Genre.Text = Mid(gotgenre12(0), 1, 1).ToUpper & Mid(gotgenre12(0), 2, Len(gotgenre12(0))).ToLower & " " & Mid(gotgenre12(1), 1, 1).ToUpper & Mid(gotgenre12(1), 2, Len(gotgenre12(1))).ToLower
                    ElseIf AutoAudio = False Then
                        AFI_GENRE.Text = Mid(gotgenre12(0), 1, 1).ToUpper & Mid(gotgenre12(0), 2, Len(gotgenre12(0))).ToLower & " " & Mid(gotgenre12(1), 1, 1).ToUpper & Mid(gotgenre12(1), 2, Len(gotgenre12(1))).ToLower
                    Else
                        Metagenre = Mid(gotgenre12(0), 1, 1).ToUpper & Mid(gotgenre12(0), 2, Len(gotgenre12(0))).ToLower & " " & Mid(gotgenre12(1), 1, 1).ToUpper & Mid(gotgenre12(1), 2, Len(gotgenre12(1))).ToLower
                    End If

                End If


            End If
            ' A genre with neither dash nor space is recased as one word, so "ROCK" becomes
            ' "Rock".
            If genresplit = 0 Then

                If AudioID = False And AutoAudio = False Then
                    M_Genre.Text = Mid(M_Genre.Text, 1, 1).ToUpper & Mid(M_Genre.Text, 2, Len(M_Genre.Text)).ToLower
                ElseIf AutoAudio = False Then
                    AFI_GENRE.Text = Mid(AFI_GENRE.Text, 1, 1).ToUpper & Mid(AFI_GENRE.Text, 2, Len(AFI_GENRE.Text)).ToLower

                Else
                    Metagenre = Mid(Metagenre, 1, 1).ToUpper & Mid(Metagenre, 2, Len(Metagenre)).ToLower

                End If

            End If

            ' An empty genre becomes "Other". The Catch below does the same when no "<tag>" is
            ' found.
            If AudioID = False And AutoAudio = False Then
                If M_Genre.Text = "" Then M_Genre.Text = "Other"
            ElseIf AutoAudio = False Then
                If AFI_GENRE.Text = "" Then AFI_GENRE.Text = "Other"
            Else
                If Metagenre = "" Then Metagenre = "Other"
            End If


        Catch
            If AudioID = False And AutoAudio = False Then
                M_Genre.Text = "Other"
            ElseIf AutoAudio = False Then
                AFI_GENRE.Text = "Other"
            Else
                Metagenre = "Other"
            End If

        End Try
        Dim Metayear As String = String.Empty
        Try
            Dim gotyear1 As String()
            ' The published text is trimmed and split on spaces. A single word is used as the
            ' year; otherwise the fourth word is used. Two or three words make index 3 throw, and
            ' the inner Catch leaves the year unchanged.
            gotyear1 = Split(xmlstring, "<published>")
            Dim gotyear12 As String()
            gotyear12 = Split(gotyear1(1), "</published>")
            Try
                Dim gotyear13 As String()
                gotyear13 = Split(gotyear12(0).Trim, " ")
                If AudioID = False And AutoAudio = False Then
                    If gotyear13.Length = 1 Then
                        M_Year.Text = gotyear13(0)
                    Else
                        M_Year.Text = gotyear13(3)
                    End If
                ElseIf AutoAudio = False Then
                    If gotyear13.Length = 1 Then
                        AFI_YEAR.Text = gotyear13(0)
                    Else
                        AFI_YEAR.Text = gotyear13(3)
                    End If
                Else
                    If gotyear13.Length = 1 Then
                        Metayear = gotyear13(0)
                    Else
                        Metayear = gotyear13(3)
                    End If


                End If
            Catch

            End Try
        Catch
        End Try
        Dim Metacom As String = String.Empty
        Try

            Dim descr As String()
            ' The description is the text between the first "<![CDATA[" and the next "]]". It is
            ' HTML-decoded, and then tags are removed, so "&lt;b&gt;Hi&lt;/b&gt;" becomes
            ' "<b>Hi</b>" and then "Hi". Any failure empties the target.
            descr = Split(xmlstring, "<![CDATA[")
            Dim descr1 As String()
            descr1 = Split(descr(1), "]]")

            Dim descr11 As String = System.Web.HttpUtility.HtmlDecode(descr1(0))
            If AudioID = False And AutoAudio = False Then
                M_Comments.Text = (Regex.Replace(descr11, "<[^>]*>", ""))
            ElseIf AutoAudio = False Then
                AFI_DESC.Text = (Regex.Replace(descr11, "<[^>]*>", ""))
            Else
                Metacom = (Regex.Replace(descr11, "<[^>]*>", ""))
            End If
        Catch
            If AudioID = False And AutoAudio = False Then
                M_Comments.Text = ""
            ElseIf AutoAudio = False Then
                AFI_DESC.Text = ""
            Else
                Metacom = ""
            End If

        End Try

        If AutoAudio = True Then
            ' Builds one pipe-joined record of 19 fields: the "MARK" marker, selectname, AA_Name,
            ' year at index 4, AA_AlbumArtist, track, album, description at index 12 and genre at
            ' index 13, with the other fields empty. Values are joined without escaping, so these
            ' positions hold only while no value contains "|".
            holdmeta.Add("MARK|" + selectname + "|" + AA_Name + "||" + Metayear + "|" + AA_AlbumArtist + "|" + Metatrack + "|" + Metalbum + "|||||" + Metacom + "|" + Metagenre + "|||||")

        End If
        Return Nothing

    End Function


#End Region


    ''' <summary>
    ''' Clears the artwork panel and runs show_found_images on a thread-pool thread. The handler
    ''' itself returns after a 50 ms sleep, and any failure to queue the work is swallowed.
    ''' </summary>
    Private Sub previewpic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            artwork.Controls.Clear()

            System.Threading.ThreadPool.QueueUserWorkItem(New System.Threading.WaitCallback(AddressOf show_found_images), "Archivist")

            System.Threading.Thread.Sleep(50)

        Catch
        End Try


    End Sub


    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click


        Dim SaveFileDialog1 As New SaveFileDialog()
        SaveFileDialog1.Filter = "JPG files (*.jpg)|*.jpg"


    End Sub


    ''' <summary>
    ''' Runs only when nag is True, which checkregistered sets. The remaining count is maxdaycount
    ''' minus the DayCount value under the current user's SOFTWARE\OWL2 key; for example, 10 minus 7
    ''' reports 3 COVER saves left. At zero or below it opens the register form, opens buysite, and
    ''' sets stopworking, which makes the thumbnail click handlers do nothing, along with badreg.
    ''' </summary>
    Public Sub nagscreen()

        If nag = True Then

            Me.Text = My.Application.Info.Title & "  v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " ** DEMO **"

            Dim regbuy As RegistryKey
            Dim gotit As Integer = 0
            ' -- open current user regsitry then reg subkey named OWL
            regbuy = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", False)
            '  -- get the registry value from the key
            gotit = regbuy.GetValue("DayCount")
            ' -- close the key
            regbuy.Close()


            If Int(maxdaycount - gotit) <= 0 Then
                MsgBox("We hope you have enjoyed using this product." & vbLf & vbLf & "Unfortunately your FREE DEMO is over." & vbLf & vbLf & "If you would like to continue using this product, please register.", MsgBoxStyle.Exclamation, "FREE DEMO OVER - Please Register.")

                register.Show()

                stopworking = True
                badreg = True
                Process.Start(buysite)
            Else

                MsgBox("This is a limited use of the product." & vbLf & vbLf & "You have " & maxdaycount - gotit & " COVER saves left to evaluate." & vbLf & vbLf & "To remove this limitation, please register.", MsgBoxStyle.Information, "DEMO - Register Product - DEMO")


            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets nag, which nagscreen then acts on. With a BuyCode present, it requests the
    ''' authentication page with the key and the machine name appended, with no separator between
    ''' them. nag becomes False only if the reply contains "--KEYTAKEN--". A failed request shows
    ''' its message and leaves sitecontent empty, so nag becomes True, as it also does when no key
    ''' is stored.
    ''' </summary>
    Public Sub checkregistered()
        '  - check if we match buycode by pinging buyer site with inc code
        Dim key As String = String.Empty
        Dim regbuy As RegistryKey
        Dim mydocpath As String = String.Empty
        ' -- open current user regsitry then reg subkey named OWL
        regbuy = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", False)
        '  -- get the registry value from the key, store in mydocpath
        key = regbuy.GetValue("BuyCode")
        mydocpath = regbuy.GetValue("BuyInfo")
        '' -- close the key
        regbuy.Close()

        If key <> Nothing Then
            Dim req1 As String = String.Empty
            req1 = "http://www.coverapp.example/avcoverartist/authen/default.aspx?key=" & key & System.Environment.MachineName

            Dim sitecontent As String = String.Empty
            Try
                Dim request As System.Net.WebRequest = WebRequest.Create(req1)
                Dim reponse As WebResponse = request.GetResponse
                Dim resStream As Stream = reponse.GetResponseStream
                ' Encoding.GetEncoding(0) yields the system's default ANSI code page, not UTF-8 as
                ' used in xmlreadmore.
                Dim encode As System.Text.Encoding = System.Text.Encoding.GetEncoding(0)
                Dim rea As New StreamReader(resStream, encode)
                sitecontent = rea.ReadToEnd()
                rea.Close()
                request.Abort()
                reponse.Close()
            Catch ex As Exception
                MsgBox(ex.Message)

            End Try

            If InStr(sitecontent, "--KEYTAKEN--") > 0 Then
                nag = False

            Else

                nag = True
            End If
        Else
            nag = True
        End If

    End Sub


    Private Sub RegisterToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem1.Click

        register.Show()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        About.Show()

    End Sub

    ''' <summary>
    ''' Logs in to the update server in passive binary mode and lists the update folder. An update
    ''' is offered only when a .txt entry names a higher version and setup.exe is also present. Any
    ''' failure leads to a best-effort Quit, with errors swallowed, so the check never stops the
    ''' caller.
    ''' </summary>
    Public Sub updatechk()

        Dim updateav As Boolean
        Try


            ftp.RemoteHost = "ftp.coverapp.example"
            ftp.Connect()
            ftp.Login("<FTP_USER>", "<FTP_PASSWORD>")
            ftp.ConnectMode = EnterpriseDT.Net.Ftp.FTPConnectMode.PASV
            ftp.TransferType = EnterpriseDT.Net.Ftp.FTPTransferType.BINARY
            ftp.ChDir("avcoverartist/UpdatesLIC")

            Dim currver As String = Trim((My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor))
            Dim ftpdir As String() = ftp.Dir

            Dim updateout As String = String.Empty


            For i As Integer = 0 To ftpdir.Length - 1
                If ftpdir(i).Contains(".txt") Then
                    ' Only a version above the current one is offered, wherever it is listed.
                    If Val(Mid(ftpdir(i), 1, Len(ftpdir(i)) - 4)) > Val(currver) Then
                        ' When several listed versions are higher, the last one in listing order
                        ' is the version shown.
                        updateout = Mid(ftpdir(i), 1, Len(ftpdir(i)) - 4)
                        updateav = True
                    End If

                End If

            Next

            If ftp.Exists("setup.exe") And updateav = True Then
                Dim popup As Integer
                popup = MsgBox("There is a new version of The Archivist (formaly A/V Cover Artist)." & vbLf & vbLf & "Your current version is " & currver & " the new version is " & updateout & vbLf & "Would you like to update?" & vbLf & vbLf & "Clicking Yes will close the application and start the update download via your browser." & vbLf & vbLf & "Click Run from your browser to install.", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "New Version : " & currver & " --> " & updateout)
                ' On Yes the download opens in the browser and the application kills its own
                ' process at once, so nothing after this line runs.
                If popup = vbYes Then
                    Process.Start(buysite + "/UpdatesLIC/setup.exe")
                    System.Diagnostics.Process.GetCurrentProcess.Kill()
                End If
            End If
            ftp.Quit()
        Catch
            Try
                ftp.Quit()
            Catch

            End Try
        End Try


    End Sub


    ''' <summary>
    ''' Asks the Windows shell, through late-bound Shell.Application COM, for detail column minfo of
    ''' the file, as text. Lthumb labels columns 1 and 27 as size and duration in its tooltips. A
    ''' path that does not exist returns "".
    ''' </summary>
    Public Function GetMediaInfo(ByVal MovieFullPath As String, ByVal minfo As Integer) As String
        If File.Exists(MovieFullPath) Then

            Dim ShellObj = CreateObject("Shell.Application")
            Dim DirectoryObj = ShellObj.Namespace(Path.GetDirectoryName(MovieFullPath))
            Dim FileObj = DirectoryObj.ParseName(Path.GetFileName(MovieFullPath))

            Return DirectoryObj.GetDetailsOf(FileObj, minfo).ToString

        Else
            Return ""
        End If

    End Function


End Class
