' Builds a gallery of media thumbnails and responds to clicks on them. Lthumb gathers file paths
' from one of five sources chosen by listmediatype and sorts them. For each supported audio or
' video extension it adds a reflected shell thumbnail to FL, preceded by a letter heading whenever
' the file name's first letter changes. Each thumbnail's Name holds its full path, which the click
' handlers use to play the file or to show large artwork and metadata in thumb_pic and foundmov.
' The holdart list, whose entries have the form location|path, links media paths to artwork
' locations and is read both when marking thumbnails and when choosing where a clicked item's
' image comes from.
Imports System.Net
Imports System.IO
Imports System.Web
Imports HundredMilesSoftware.UltraID3Lib
Imports System.Management
Imports System.Threading
Imports AvcoverartWebService
Imports Microsoft.WindowsAPICodePack.Shell
Imports System.Runtime.InteropServices
Imports System.Object
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Can run from a worker thread: every change to FL goes through Invoke when InvokeRequired is
    ''' true. An exception outside the per-file loop ends the load silently, while one inside the
    ''' loop only skips that file.
    ''' </summary>
    Sub Lthumb()
        Try

            ' Collects full file paths from the source chosen by listmediatype; a value outside 1
            ' to 5 leaves the list empty, so nothing is shown.
            Dim FLList As New ArrayList

            Dim dirArr() As String
            If listmediatype = 1 Then
                ' Source 1 takes dirthm's own files plus those of its direct subfolders, one level
                ' deep only.
                FLList.AddRange(IO.Directory.GetFiles(dirthm))

                dirArr = Directory.GetDirectories(dirthm)
                Dim subfolder As String
                ' A subfolder that can't be listed is skipped.
                For Each subfolder In dirArr
                    Try
                        FLList.AddRange(IO.Directory.GetFiles(subfolder))
                    Catch
                    End Try
                Next
            End If

            If listmediatype = 2 Then
                FLList.AddRange(directfileFL)
            End If

            If listmediatype = 3 Then
                Dim a As Integer
                ' Sources 3 and 4 take the Name of each child control whose first inner control is
                ' a checked CheckBox; a child with no inner controls throws and is skipped by the
                ' empty Catch.
                For a = 0 To FoundMediaTN.Controls.Count - 1
                    Try
                        If TypeOf FoundMediaTN.Controls.Item(a).Controls.Item(0) Is CheckBox Then
                            If CType(FoundMediaTN.Controls.Item(a).Controls.Item(0), CheckBox).Checked Then
                                FLList.Add(FoundMediaTN.Controls.Item(a).Name)
                            End If
                        End If
                    Catch

                    End Try
                Next
            End If

            If listmediatype = 4 Then
                Dim a As Integer
                For a = 0 To FinalConvert.Controls.Count - 1
                    Try
                        If TypeOf FinalConvert.Controls.Item(a).Controls.Item(0) Is CheckBox Then
                            If CType(FinalConvert.Controls.Item(a).Controls.Item(0), CheckBox).Checked Then
                                FLList.Add(FinalConvert.Controls.Item(a).Name)
                            End If
                        End If
                    Catch

                    End Try
                Next

            End If

            If listmediatype = 5 Then
                Dim a As Integer
                ' Entries are copied as they are, with no duplicate removal, and the same holds
                ' for the other sources.
                For a = 0 To BulkTempHold.Count - 1
                    FLList.Add(BulkTempHold(a))
                Next
            End If

            ' Sorting is by full path, so with paths from several folders the same first letter
            ' can appear again later as a new heading.
            FLList.Sort()


            Dim counter As Integer = 0

            Dim firstletter As String = String.Empty
            Dim lastletter As String = String.Empty

            Dim mitype As String

            ' Each path is handled in its own Try, so a missing file, an unreadable thumbnail or
            ' an empty name skips just that entry.
            For Each a1 In FLList

                Try
                    mitype = FileIO.FileSystem.GetFileInfo(a1).Extension.ToLower

                    ' Only these extensions get a thumbnail; any other extension sets convertad
                    ' instead.
                    If mitype = ".mp4" Or mitype = ".m4v" Or mitype = ".mp3" Or _
                        mitype = ".m4a" Or mitype = ".m4b" Or mitype = ".m4p" Or _
                        mitype = ".mpg" Or mitype = ".mpeg" Or mitype = ".mp1" Or _
                        mitype = ".mp2" Or mitype = ".m1v" Or mitype = ".m1a" Or _
                        mitype = ".m2a" Or mitype = ".mpa" Or mitype = ".mpv" Or _
                        mitype = ".m4p" Then

                        Dim pic As New PictureBox
                        Dim heading As New Label
                        Dim slabel As New Font("Sans Serif", 16, FontStyle.Italic)
                        heading.Font = slabel
                        heading.ForeColor = Color.Black
                        heading.AutoSize = True

                        ' Headings compare the upper-cased first character of the file name, not
                        ' the path: for example, a.mp4 then Apple.mp4 share the heading "- A -",
                        ' and a later b.mp4 adds "- B -".
                        firstletter = a1
                        firstletter = System.IO.Path.GetFileName(firstletter)
                        firstletter = firstletter.Substring(0, 1).ToUpper

                        If lastletter <> firstletter Then
                            heading.Text = "- " & firstletter.ToUpper & " -"

                            If FL.InvokeRequired Then
                                Dim d As New UpdateLabelDelegate(AddressOf Updatelabel)
                                FL.Invoke(d, New Object() {heading})
                            Else
                                FL.Controls.Add(heading)

                            End If

                            lastletter = firstletter

                        End If


                        ' The ShellFile is disposed in the Finally whether or not the PictureBox
                        ' is built and added.
                        Dim HoldFI As ShellFile = ShellFile.FromFilePath(a1)
                        Try
                            Dim fNamethm As String = Path.GetFileName(a1)
                            pic.SizeMode = PictureBoxSizeMode.AutoSize
                            pic.Image = DrawReflection(HoldFI.Thumbnail.MediumBitmap, Color.White)
                            pic.Name = a1
                            ' The tooltip shows the file name, then the values GetMediaInfo
                            ' returns for codes 1 and 27 under the Size and Duration labels, then
                            ' usage hints.
                            thumb_tip.SetToolTip(pic, fNamethm & vbLf & "Size: " & GetMediaInfo(a1, 1) & vbLf & _
                                "Duration: " & GetMediaInfo(a1, 27) & vbLf & vbLf & "-Double Click to Play" & vbLf & vbLf & "-Right Click for More...")
                            ' Both handlers read the file path back from pic.Name.
                            AddHandler pic.DoubleClick, AddressOf Thumb_DoubleClick
                            AddHandler pic.Click, AddressOf Thumb_Click
                            counter += 1
                            ' Outside bulk mode, a checked, disabled radio button in the corner
                            ' marks files that have an artwork entry in holdart, matched on the
                            ' second |-separated field. In bulk mode each thumbnail gets a
                            ' checkbox instead, which starts checked only when sizethm is "MB".
                            If bulk = False Then
                                Dim navart As New RadioButton

                                For Each itm In holdart
                                    Dim splart() As String = Split(itm, "|")
                                    If splart(1) = a1 Then
                                        navart.Checked = True
                                        navart.Enabled = False
                                        navart.BackColor = Color.Transparent
                                        navart.Location = New Point(5, 0)
                                        pic.Controls.Add(navart)
                                    Else
                                    End If
                                Next


                            Else

                                Dim checkboxes As New CheckBox
                                If sizethm = "MB" Then
                                    checkboxes.Checked = True
                                End If
                                checkboxes.BackColor = Color.Transparent
                                checkboxes.Location = New Point(5, 0)
                                checkboxes.Size = New Size(15, 15)
                                pic.Controls.Add(checkboxes)


                            End If

                            ' Adding the thumbnail is marshalled to the UI thread the same way as
                            ' the heading.
                            If FL.InvokeRequired Then

                                Dim d As New UpdatePictureBoxDelegate(AddressOf UpdatePictureBox)
                                FL.Invoke(d, New Object() {pic})
                            Else

                                FL.Controls.Add(pic)


                            End If
                        Finally
                            If HoldFI IsNot Nothing Then HoldFI.Dispose()
                        End Try

                        ' pause is tested only after a thumbnail has been added, so a stop request
                        ' takes effect after the next supported file. The flag is cleared here so
                        ' the next load is not stopped at once.
                        If pause Then
                            pause = False
                            Exit Sub
                        End If

                    Else
                        ' convertad is set whenever any listed file has an unsupported extension;
                        ' this method never resets it.
                        convertad = True

                    End If

                Catch
                End Try

            Next


        Catch ex As Exception
        End Try

    End Sub

    Private Sub StopLoadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopLoadToolStripMenuItem.Click
        ' Only raises the flag; Lthumb notices it after adding its next thumbnail.
        pause = True
    End Sub

    Private Sub Thumb_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        If stopworking = False Then
            Try
                ' Opens the path stored in the PictureBox's Name with the program associated with
                ' it; failures are ignored, and nothing happens while stopworking is true.
                Process.Start(CType(sender, PictureBox).Name)
            Catch

            End Try
        End If
    End Sub

    Private Sub SaveImageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveImageToolStripMenuItem.Click
        ' Writes whatever thumb_pic currently shows as JPEG; if there is no image or the save
        ' fails, the exception is swallowed.
        Dim SFD As New SaveFileDialog
        SFD.Filter = "JPG files (*.jpg)|*.jpg"
        If SFD.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            Try
                thumb_pic.Image.Save(SFD.FileName, Imaging.ImageFormat.Jpeg)
            Catch ex As Exception
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Shows the clicked item's artwork and metadata. The image source is chosen in two steps:
    ''' first whether holdart has an entry for the path, then whether the file is .mp3 or .m4a.
    ''' </summary>
    Private Sub Thumb_Click(ByVal sender As Object, ByVal e As EventArgs)
        If stopworking = False Then

            foundmov.Controls.Clear()
            clearfields()
            namelookup.Enabled = True
            selectname = CType(sender, PictureBox).Name

            Dim done As Boolean = False

            Dim artlocation As String = ""

            ' The first match wins: termsp(0) is the artwork location and termsp(1) the media
            ' path.
            For xy As Integer = 0 To holdart.Count - 1
                Dim termsp() As String = Split(holdart.Item(xy), "|")
                If termsp(1) = selectname Then
                    done = True
                    artlocation = termsp(0)
                    Exit For
                Else

                End If
            Next


            ' With no artwork entry, the shell's extra-large thumbnail is shown.
            If done = False Then
                Try
                    Dim HoldFI As ShellFile = ShellFile.FromFilePath(selectname)
                    Try
                        thumb_tip.SetToolTip(thumb_pic, "" & selectname)
                        thumb_pic.Image = HoldFI.Thumbnail.ExtraLargeBitmap
                        thumb_pic.SizeMode = PictureBoxSizeMode.Zoom

                        ' The file's extension decides, in any letter case.
                        If LCase(Path.GetExtension(selectname)) = ".mp3" Or LCase(Path.GetExtension(selectname)) = ".m4a" Then
                            ' For mp3 and m4a, name lookup is disabled and a reflected copy is
                            ' offered in foundmov; clicking that copy goes to Image_Thumb_Click.
                            namelookup.Enabled = False

                            Dim PBVC As New PictureBox

                            PBVC.Image = DrawReflection(HoldFI.Thumbnail.ExtraLargeBitmap, Color.Black)
                            PBVC.Name = selectname
                            PBVC.SizeMode = PictureBoxSizeMode.Zoom
                            PBVC.Size = New Size(150, 200)

                            thumb_tip.SetToolTip(PBVC, "Click to get Suggested Image and Metadata")
                            AddHandler PBVC.Click, AddressOf Image_Thumb_Click


                            If foundmov.InvokeRequired Then
                                Dim d As New UpdatePictureBoxMetaData(AddressOf updateinternetmetadata)
                                foundmov.Invoke(d, New Object() {PBVC})
                            Else
                                foundmov.Controls.Add(PBVC)

                            End If

                        End If
                        Try
                            thumb_pic.Controls.Clear()

                        Catch

                        End Try

                    Finally
                        If HoldFI IsNot Nothing Then HoldFI.Dispose()
                    End Try
                Catch
                End Try

                thumb_artwork("")

            Else

                ' With an artwork entry, the image bytes are fetched from artlocation with
                ' WebClient, and one buffer feeds both the reflected copy and thumb_pic.
                If LCase(Path.GetExtension(selectname)) = ".mp3" Or LCase(Path.GetExtension(selectname)) = ".m4a" Then
                    Try
                        namelookup.Enabled = False
                        Dim PBVC As New PictureBox

                        Dim ImageByte() As Byte
                        Dim WC As New WebClient
                        ImageByte = WC.DownloadData(artlocation)
                        Dim MeS As New MemoryStream(ImageByte)

                        PBVC.Image = DrawReflection(New Bitmap(MeS), Color.Black)
                        PBVC.Name = selectname
                        PBVC.SizeMode = PictureBoxSizeMode.Zoom
                        PBVC.Size = New Size(150, 200)
                        thumb_tip.SetToolTip(PBVC, "Click to Select this or Other Images and Metadata")
                        ' The first bitmap has read the stream to its end.
                        MeS.Position = 0
                        thumb_pic.Image = New Bitmap(MeS)
                        thumb_pic.SizeMode = PictureBoxSizeMode.Zoom
                        ' The checked checkbox on thumb_pic is wired to add_webimage.
                        Dim checkboxes As New CheckBox
                        checkboxes.Checked = True
                        checkboxes.BackColor = Color.Transparent
                        checkboxes.Location = New Point(10, 5)
                        checkboxes.Size = New Size(15, 15)
                        thumb_pic.Controls.Add(checkboxes)
                        AddHandler checkboxes.Click, AddressOf add_webimage


                        AddHandler PBVC.Click, AddressOf Image_Thumb_Click
                        If foundmov.InvokeRequired Then
                            Dim d As New UpdatePictureBoxMetaData(AddressOf updateinternetmetadata)
                            foundmov.Invoke(d, New Object() {PBVC})
                        Else
                            foundmov.Controls.Add(PBVC)

                        End If
                        thumb_artwork("")

                    Catch d As Exception
                        ' Image from file
                        thumb_pic.Controls.Clear()
                        foundmov.Controls.Clear()
                        clearfields()

                        Try
                            Dim HoldFI As ShellFile = ShellFile.FromFilePath(selectname)
                            Try
                                thumb_tip.SetToolTip(thumb_pic, "" & selectname)
                                thumb_pic.Image = HoldFI.Thumbnail.ExtraLargeBitmap
                                thumb_pic.SizeMode = PictureBoxSizeMode.Zoom
                            Finally
                                If HoldFI IsNot Nothing Then HoldFI.Dispose()
                            End Try
                        Catch
                        End Try
                    End Try


                Else
                    ' For other file types only thumb_pic gets the downloaded image and its
                    ' checkbox. A failure after the controls are cleared leaves whatever image
                    ' thumb_pic already had.
                    Try
                        thumb_pic.Controls.Clear()
                        namelookup.Enabled = True
                        thumb_tip.SetToolTip(thumb_pic, "-Right Click to Save this image to file.")
                        Dim ImageByte() As Byte
                        Dim WC As New WebClient
                        ImageByte = WC.DownloadData(artlocation)
                        Dim MeS As New MemoryStream(ImageByte)


                        thumb_pic.Image = New Bitmap(MeS)
                        thumb_pic.SizeMode = PictureBoxSizeMode.Zoom


                        Dim checkboxes As New CheckBox
                        checkboxes.Checked = True
                        checkboxes.BackColor = Color.Transparent
                        checkboxes.Location = New Point(10, 5)
                        checkboxes.Size = New Size(15, 15)
                        thumb_pic.Controls.Add(checkboxes)
                        AddHandler checkboxes.Click, AddressOf add_webimage

                        thumb_artwork("")

                    Catch
                    End Try


                End If

            End If

            ' Fields are cleared again after the image steps and then refilled for the selected
            ' file by populatedata.
            clearfields()

            populatedata(selectname)

            ' Audio files stop here; other files go on to an online lookup.
            If LCase(Path.GetExtension(selectname)) = ".mp3" Or LCase(Path.GetExtension(selectname)) = ".m4a" Then Exit Sub

            LookupName = selectname
            LookupName = IO.Path.GetFileName(selectname)
            ' The lookup name is the file name without its last extension, for example "My
            ' Movie.part1.mp4" gives "My Movie.part1".
            LookupName = LookupName.Substring(0, LookupName.LastIndexOf("."))

            foundmov.Controls.Clear()
            Try

                ' lookup_online runs on a thread-pool thread with the string "Archivist" as its
                ' state. The click returns after a 50 ms pause without waiting for the lookup to
                ' finish.
                ThreadPool.QueueUserWorkItem(AddressOf lookup_online, "Archivist")
                System.Threading.Thread.Sleep(50)

            Catch

            End Try

        End If
    End Sub

End Class
