' Tags each media file listed in holdart with its artwork and any matching metadata row from
' holdmeta, then does the same for metadata rows that have no artwork. MP3 files are tagged
' in-process through Musicinfo (UltraID3): first on a temp copy, which is then swapped in for the
' original through a GUID-named rename. Other files get a quoted command-line argument string
' appended to processarray. Rows from holdmeta that are used in the first pass are removed, so the
' second pass sees only what is left. Unless killjob was raised, the end of SAVE starts PTimer and
' BackgroundWorker1.
Imports System.Threading
Imports System.Drawing.Image
Imports System.Net
Imports System.io
Imports System.Text

Imports System.Management
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports HundredMilesSoftware.UltraID3Lib

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' Store the ID3Frame objects for the Picture Frames here.



    Public Sub SAVE()
        ' processarray only ever gets strings appended below, so clearing it first keeps argument
        ' strings from an earlier SAVE out of this run.
        processarray.Clear()
        stopworking = True
        Dim writescString As String = String.Empty

        Dim x As Integer
        ' Each holdart entry is "image|mediafile": items(0) is a URL or local image path and
        ' items(1) is the full path of the file to tag.
        For Each l As Object In holdart
            resetstats()

            ' x is the 1-based position of the current entry, and it feeds both the countdown
            ' label and the look-ahead at the next entry.
            x = x + 1
            Dim items() As String = Split(CStr(l), "|")

            Dim clientimg As New System.Net.WebClient

            ' The temp file name is whatever follows the last "/". For example,
            ' ".../art/cover.jpg" gives temploc & "cover.jpg". A value with no "/" makes
            ' LastIndexOf return -1, so the whole string is appended.
            tempimageloc = temploc & items(0).Substring(items(0).LastIndexOf("/") + 1, items(0).Length - items(0).LastIndexOf("/") - 1)


            Try

                clientimg.DownloadFile(Trim(items(0)), tempimageloc)
                clientimg.Dispose()
            Catch
                clientimg.Dispose()
                ' If the download fails, items(0) is used as a local image path. If no file exists
                ' there either, appstart\blank.jpg is used instead, so the later ReadAllBytes
                ' calls always get a path.
                tempimageloc = items(0)
                If FileIO.FileSystem.FileExists(items(0)) = False Then
                    tempimageloc = appstart & "\blank.jpg"
                End If
            End Try


            'add line to file for writing
            'make array of files along with metadata

            Dim ft As String = LCase(Mid(items(1), items(1).LastIndexOf(".") + 2, 3))

            If ft = "mp3" Then
                'do special mp3 artwork handling code here

                If livestatus.Visible = False Then
                    livestatus.Visible = True

                End If


                ' Pictures are made from the file's bytes, so the file stays free for the next
                ' download into the same name.
                currentpic.Image = New Bitmap(New MemoryStream(IO.File.ReadAllBytes(tempimageloc)))
                currentpic.ImageLocation = tempimageloc

                mfilename.Text = items(1).Substring(items(1).LastIndexOf("\") + 1, items(1).Length - items(1).LastIndexOf("\") - 1)
                ' With exactly one entry the label reads "1 of 1". Otherwise it reads "x of
                ' total".
                If holdart.Count - 1 = 0 Then
                    countdown.Text = "1 of 1"
                Else
                    countdown.Text = CStr(x) & " of " & CStr(holdart.Count)
                End If

                wmetadata.Text = ""
                wartwork.Text = "Yes"

                Try
                    ' Because x is already 1-based, holdart(x) is the next entry in 0-based terms.
                    ' On the last entry the index is out of range, and the Catch shows "Last
                    ' Item.".
                    upnext.Text = holdart(x).Substring(holdart(x).LastIndexOf("\") + 1, holdart(x).Length - holdart(x).LastIndexOf("\") - 1)
                Catch

                    upnext.Text = "Last Item."

                End Try

                Try

                    ' Tags are read from a copy in temploc, not from the original, and the later
                    ' Write goes to that copy. The original is replaced only after the write step.
                    FileIO.FileSystem.CopyFile(items(1), (temploc & FileIO.FileSystem.GetName(items(1))), True)
                    Musicinfo.Read(temploc & FileIO.FileSystem.GetName(items(1)))


                Catch ex As Exception
                    MsgBox("Following Error for file : " & items(1) & " IS " & ex.Message & ", please correct.  Continuing", MsgBoxStyle.Exclamation, "Read Error")
                End Try


                Dim i As Integer

                ' The loop walks backwards so that RemoveAt does not shift the frames still to be
                ' checked. This drops every existing picture frame before the new cover is added.
                For i = Musicinfo.ID3v23Tag.Frames.Count - 1 To 0 Step -1


                    Try
                        If Musicinfo.ID3v23Tag.Frames(i).FrameType = FrameTypes.Picture Then

                            Musicinfo.ID3v23Tag.Frames.RemoveAt(i)

                        End If

                    Catch

                    End Try

                Next i

                ' ID3v2 allows multiple images in a tag, typically with different 
                ' picture types - e.g. front cover and back cover. To address this,
                ' UltraID3 can store multiple picture frames in a tag. One property
                ' involved with this is the Type property, which is an enumeration
                ' called PictureTypes.

                ' Declare a new instance of a ID3PictureFrame object. 
                Dim pframe As New ID3PictureFrame

                ' Open a pre-existing image file (in this case, a jpeg file).
                Dim img As Image = Image.FromStream(New MemoryStream(IO.File.ReadAllBytes(tempimageloc)))
                ' Set the Picture property to a Bitmap object.
                With pframe
                    ' The image comes from a byte copy as well, so tempimageloc is not held open
                    ' by the frame.
                    .Picture = img

                    ' Set the type of this particular frame.
                    .Type = CType(0, PictureTypes)

                    ' In order to set the description, we have to typecast to the 
                    ' ID3MIMETypeEncodingDescFrame class since the Description property
                    ' is part of the properties of that class and not specific to the 
                    ' ID3PictureFrame class.
                    DirectCast(pframe, ID3MIMETypeEncodingDescFrame).Description = _
                                "http://www.coverstudio.example"

                    ' Also typecast the the TextEncodingType enumeration.
                    DirectCast(pframe, ID3MIMETypeEncodingDescFrame).TextEncodingType = _
                                CType(1, TextEncodingTypes)

                End With

                Musicinfo.ID3v23Tag.Frames.Add(pframe)

                ' After the removals above, the picture frames collected here are expected to be
                ' just pframe. They are kept in m_PictureFrames and written back as the tag's
                ' picture set.
                m_PictureFrames = Musicinfo.ID3v23Tag.Frames.GetFrames(MultipleInstanceFrameTypes.Picture)
                Musicinfo.ID3v23Tag.Frames.ReplaceFrames(m_PictureFrames, FrameTypes.Picture)

                Dim metapull As Integer = 0

                Dim i2 As Integer
                For i2 = 0 To holdmeta.Count - 1

                    ' A metadata row belongs to this file when it contains "MARK|" followed by the
                    ' file's path. Field 1 is the path, and fields 2 to 18 are title, artist,
                    ' year, album artist, track, album, disk, grouping, bpm, composer, comment,
                    ' genre, TV show, season, episode, episode number and description.
                    If holdmeta(i2).contains("MARK|" & items(1)) Then
                        wmetadata.Text = "Yes"

                        Dim metfields() As String = Split(CStr(holdmeta(i2)), "|")

                        With Musicinfo.ID3v23Tag
                            .WriteFlag = True

                            ' Only album, artist, comments, genre, title, track and year are
                            ' written to the ID3 tag. The remaining metadata fields are used only
                            ' on the command-line path.
                            .Album = UltraID3.GetCustomEncodedText(metfields(7).Trim, Encoding.GetEncoding(1257), Encoding.GetEncoding(28591))
                            .Artist = metfields(3).Trim
                            .Comments = metfields(12).Trim
                            .Genre = metfields(13).Trim
                            .Title = metfields(2).Trim

                            Try

                                If metfields(6) <> "" Then

                                    ' A value like "3 of 12" splits on "of" into "3 " and " 12",
                                    ' which set TrackNum 3 and TrackCount 12. If a conversion
                                    ' fails, the Catch skips whatever was not yet assigned.
                                    If InStr(metfields(6), "of") > 0 Then
                                        Dim trackparts() As String = Split(metfields(6), "of")
                                        .TrackNum = CType(trackparts(0), Short)
                                        .TrackCount = CType(trackparts(1), Short)
                                    Else
                                        .TrackNum = CType(metfields(6), Short)
                                    End If
                                End If
                            Catch

                            End Try

                            Try
                                If metfields(4) <> "" Then

                                    ' Year is stored as a Short. Text that does not convert is
                                    ' skipped silently by the Catch.
                                    .Year = CType(metfields(4), Short)
                                End If
                            Catch

                            End Try


                        End With
                        ' Removing the row stops the second pass after gotoJumpJump from tagging
                        ' this file again. Exit For follows straight away, so the removal does not
                        ' disturb the loop index.
                        holdmeta.RemoveAt(i2)
                        Try
                            Musicinfo.Write()
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical, "Write Error")
                        End Try


                        metapull = 1
                        Exit For
                    End If

                Next

                Try
                    ' metapull stays 0 when no metadata row matched, so the temp copy is still
                    ' written with just the new artwork.
                    If metapull = 0 Then
                        Musicinfo.Write()
                    End If

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "Write Error")
                End Try

                'gimme a MP3 guid
                'rename file new guid
                'copy temp file to location
                'delete renamed temp file
                Dim g As System.Guid = Guid.NewGuid
                Dim sGuid As String = g.ToString()
                ' This keeps the original's folder, including its trailing separator, and gives
                ' the file a fresh GUID name. For example, "D:\Music\song.mp3" becomes "D:\Music\"
                ' & sGuid & ".mp3", which is the file that RenameFile below produces.
                Dim renamedoriginal As String = Mid(items(1), 1, items(1).LastIndexOf(IO.Path.DirectorySeparatorChar) + 1) & sGuid.ToString & ".mp3"
                Try

                    ' The original is first renamed to a GUID name in the same folder, then
                    ' replaced by the tagged copy, and then the renamed original is deleted. The
                    ' original stays on disk until the copy has been made. If the copy can't take
                    ' its place, the original gets its name back and the error is shown.
                    FileIO.FileSystem.RenameFile(items(1), sGuid.ToString & ".mp3")
                    FileIO.FileSystem.CopyFile(temploc & FileIO.FileSystem.GetName(items(1)), items(1), True)
                    FileIO.FileSystem.DeleteFile(renamedoriginal, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)

                Catch ex As Exception
                    If Not FileIO.FileSystem.FileExists(items(1)) Then FileIO.FileSystem.RenameFile(renamedoriginal, FileIO.FileSystem.GetName(items(1)))
                    MsgBox("Following Error for file : " & items(1) & " IS " & ex.Message & ", please correct.  Continuing", MsgBoxStyle.Exclamation, "Write Error")
                End Try

                ' The jump skips building a command line, because the MP3 has already been written
                ' in-process.
                GoTo skipmp3

            End If

            ' Non-MP3 files get one argument string: the quoted path, an option clearing all
            ' artwork, then the new image, and then one option for each non-empty metadata field.
            writescString = QuoteArgument(items(1)) & " --artwork REMOVE_ALL"
            writescString = writescString & " --artwork " & QuoteArgument(tempimageloc)

            'now loop through and check if ID's are there

            Dim i_marker As Integer
            ' This pass uses the same "MARK|" & path match as the MP3 branch, and at most one row
            ' is applied per file.
            For i_marker = 0 To holdmeta.Count - 1

                If holdmeta(i_marker).contains("MARK|" & items(1)) Then

                    Dim metfields() As String = Split(CStr(holdmeta(i_marker)), "|")

                    If metfields(2) <> "" Then
                        writescString = writescString & " --title " & QuoteArgument(metfields(2).Trim)
                    End If

                    If metfields(3) <> "" Then
                        writescString = writescString & " --artist " & QuoteArgument(metfields(3).Trim)
                    End If

                    If metfields(4) <> "" Then
                        writescString = writescString & " --year " & QuoteArgument(metfields(4).Trim)
                    End If


                    If metfields(5) <> "" Then
                        writescString = writescString & " --albumArtist " & QuoteArgument(metfields(5).Trim)
                    End If


                    If metfields(6) <> "" Then
                        Try
                            If InStr(metfields(6), "of") > 0 Then
                                Dim trackparts() As String = Split(metfields(6), "of")
                                ' "3 of 12" becomes "3/12" in this pass, unlike the separate
                                ' number and count used by the MP3 branch.
                                writescString = writescString & " --tracknum " & QuoteArgument(trackparts(0).Trim & "/" & trackparts(1).Trim)

                            Else
                                writescString = writescString & " --tracknum " & QuoteArgument(metfields(6).Trim)
                            End If

                        Catch

                        End Try

                    End If


                    If metfields(7) <> "" Then
                        writescString = writescString & " --album " & QuoteArgument(metfields(7).Trim)
                    End If


                    If metfields(8) <> "" Then
                        Try

                            If InStr(metfields(8), "of") > 0 Then
                                Dim diskparts() As String = Split(metfields(8), "of")
                                writescString = writescString & " --disk " & QuoteArgument(diskparts(0).Trim & "/" & diskparts(1).Trim)

                            Else
                                writescString = writescString & " --disk " & QuoteArgument(metfields(8).Trim)

                            End If

                        Catch

                        End Try

                    End If


                    ' Fields 9 to 18 are passed untrimmed, while fields 2 to 8 above are trimmed.
                    If metfields(9) <> "" Then
                        writescString = writescString & " --grouping " & QuoteArgument(metfields(9))
                    End If
                    If metfields(10) <> "" Then
                        writescString = writescString & " --bpm " & QuoteArgument(metfields(10))
                    End If

                    If metfields(11) <> "" Then
                        writescString = writescString & " --composer " & QuoteArgument(metfields(11))
                    End If


                    If metfields(12) <> "" Then
                        writescString = writescString & " --comment " & QuoteArgument(metfields(12))
                    End If


                    If metfields(13) <> "" Then
                        writescString = writescString & " --genre " & QuoteArgument(metfields(13))
                    End If

                    If metfields(14) <> "" Then
                        writescString = writescString & " --TVShowName " & QuoteArgument(metfields(14))
                    End If

                    If metfields(15) <> "" Then
                        writescString = writescString & " --TVSeasonNum " & QuoteArgument(metfields(15))
                    End If


                    If metfields(16) <> "" Then
                        writescString = writescString & " --TVEpisode " & QuoteArgument(metfields(16))
                    End If

                    If metfields(17) <> "" Then
                        writescString = writescString & " --TVEpisodeNum " & QuoteArgument(metfields(17))
                    End If

                    If metfields(18) <> "" Then

                        writescString = writescString & " --description " & QuoteArgument(metfields(18))
                    End If

                    ' The row is removed for the same reason as in the MP3 branch: so the second
                    ' pass does not queue it again.
                    holdmeta.RemoveAt(i_marker)
                    Exit For

                End If

            Next

            writescString = writescString & " --overWrite"
            ' The finished argument string is only queued in processarray here. Nothing in SAVE
            ' runs it.
            processarray.Add(writescString)
skipmp3:
            writescString = ""
            ' killjob ends the artwork loop early. The code after gotoJumpJump then leaves at its
            ' first marked row, and JumpEnd does not start the worker.
            If killjob = True Then
                GoTo gotoJumpJump

            End If


        Next

gotoJumpJump:

        'added for edit items with no artwork
        'read from array
        'if marker = true write
        'else grab fields and add to task list
        'split into items
        If holdmeta.Count > 0 Then

            Dim ix As Integer
            ' What remains in holdmeta are rows that had no artwork entry. The loop bound is fixed
            ' at the start, and nothing is removed from holdmeta inside this loop.
            For ix = 0 To holdmeta.Count - 1

                resetstats()

                'check for marker
                If holdmeta(ix).contains("MARK|") Then
                    If livestatus.Visible = False Then
                        livestatus.Visible = True

                    End If

                    If killjob = True Then
                        GoTo JumpEnd

                    End If

                    Dim metfields() As String = Split(CStr(holdmeta(ix)), "|")

                    Dim fcheck As String
                    ' The file type is taken the same way as above, this time from field 1 of the
                    ' metadata row.
                    fcheck = LCase(Mid(metfields(1), metfields(1).LastIndexOf(".") + 2, 3))
                    If fcheck = "mp3" Then
                        currentpic.ImageLocation = ""

                        mfilename.Text = metfields(1).Substring(metfields(1).LastIndexOf("\") + 1, metfields(1).Length - metfields(1).LastIndexOf("\") - 1)

                        If holdmeta.Count - 1 = 0 Then
                            ' The countdown uses ix + 1 because ix is 0-based.
                            countdown.Text = CStr(ix + 1) & " of 1"
                        Else
                            countdown.Text = CStr(ix + 1) & " of " & CStr(holdmeta.Count)
                        End If

                        wmetadata.Text = "Yes"
                        wartwork.Text = "No"

                        Try
                            ' holdmeta(ix + 1) looks ahead one row. On the last row it is out of
                            ' range, and the label falls back to "Last Item.".
                            upnext.Text = holdmeta(ix + 1).Substring(holdmeta(ix + 1).LastIndexOf("\") + 1, holdmeta(ix + 1).Length - holdmeta(ix + 1).LastIndexOf("\") - 1)
                        Catch

                            upnext.Text = "Last Item."

                        End Try


                        ' In this pass the MP3 is read and written in place. There is no temp copy
                        ' or GUID swap, and the artwork is not touched.
                        Musicinfo.Read(metfields(1))


                        With Musicinfo.ID3v23Tag
                            .WriteFlag = True

                            .Album = UltraID3.GetCustomEncodedText(metfields(7).Trim, Encoding.GetEncoding(1257), Encoding.GetEncoding(28591))
                            .Artist = metfields(3).Trim
                            .Comments = metfields(12).Trim
                            .Genre = metfields(13).Trim
                            .Title = metfields(2).Trim

                            Try

                                If metfields(6) <> "" Then

                                    If InStr(metfields(6), "of") > 0 Then
                                        Dim trackparts() As String = Split(metfields(6), "of")
                                        .TrackNum = CType(trackparts(0), Short)
                                        .TrackCount = CType(trackparts(1), Short)
                                    Else
                                        .TrackNum = CType(metfields(6), Short)
                                    End If
                                End If
                            Catch

                            End Try

                            Try
                                If metfields(4) <> "" Then

                                    .Year = CType(metfields(4), Short)
                                End If
                            Catch

                            End Try

                        End With

                        Try
                            Musicinfo.Write()

                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical, "Write Error")
                        End Try

                        ' After the in-place write, the jump skips building a command line and
                        ' goes straight to hiding livestatus.
                        GoTo JumpEnd2

                    End If


                    ' The argument string is built like the one in the first pass but has no
                    ' artwork options, so existing artwork is left as it is.
                    writescString = QuoteArgument(metfields(1))

                    'now loop through and check if ID's are there


                    If metfields(2) <> "" Then
                        writescString = writescString & " --title " & QuoteArgument(metfields(2).Trim)
                    End If

                    If metfields(3) <> "" Then
                        writescString = writescString & " --artist " & QuoteArgument(metfields(3).Trim)
                    End If

                    If metfields(4) <> "" Then
                        writescString = writescString & " --year " & QuoteArgument(metfields(4).Trim)
                    End If


                    If metfields(5) <> "" Then
                        writescString = writescString & " --albumArtist " & QuoteArgument(metfields(5).Trim)
                    End If


                    If metfields(6) <> "" Then
                        Try
                            If InStr(metfields(6), "of") > 0 Then
                                Dim trackparts() As String = Split(metfields(6), "of")
                                writescString = writescString & " --tracknum " & QuoteArgument(trackparts(0).Trim & "/" & trackparts(1).Trim)

                            Else
                                writescString = writescString & " --tracknum " & QuoteArgument(metfields(6).Trim)
                            End If

                        Catch

                        End Try


                    End If


                    If metfields(7) <> "" Then
                        writescString = writescString & " --album " & QuoteArgument(metfields(7).Trim)
                    End If


                    If metfields(8) <> "" Then
                        Try
                            If InStr(metfields(8), "of") > 0 Then
                                Dim diskparts() As String = Split(metfields(8), "of")
                                writescString = writescString & " --disk " & QuoteArgument(diskparts(0).Trim & "/" & diskparts(1).Trim)
                            Else
                                writescString = writescString & " --disk " & QuoteArgument(metfields(8).Trim)
                            End If
                        Catch

                        End Try


                    End If

                    If metfields(9) <> "" Then
                        writescString = writescString & " --grouping " & QuoteArgument(metfields(9))
                    End If
                    If metfields(10) <> "" Then
                        writescString = writescString & " --bpm " & QuoteArgument(metfields(10))
                    End If

                    If metfields(11) <> "" Then
                        writescString = writescString & " --composer " & QuoteArgument(metfields(11))
                    End If


                    If metfields(12) <> "" Then
                        writescString = writescString & " --comment " & QuoteArgument(metfields(12))
                    End If


                    If metfields(13) <> "" Then
                        writescString = writescString & " --genre " & QuoteArgument(metfields(13))
                    End If

                    If metfields(14) <> "" Then
                        writescString = writescString & " --TVShowName " & QuoteArgument(metfields(14))
                    End If

                    If metfields(15) <> "" Then
                        writescString = writescString & " --TVSeasonNum " & QuoteArgument(metfields(15))
                    End If


                    If metfields(16) <> "" Then
                        writescString = writescString & " --TVEpisode " & QuoteArgument(metfields(16))
                    End If

                    If metfields(17) <> "" Then
                        writescString = writescString & " --TVEpisodeNum " & QuoteArgument(metfields(17))
                    End If

                    If metfields(18) <> "" Then

                        writescString = writescString & " --description " & QuoteArgument(metfields(18))
                    End If


                    writescString = writescString & " --overWrite"


                    processarray.Add(writescString)

                    writescString = ""


' Both the MP3 branch and the queued-command branch reach this label and hide livestatus after
' each marked row.
JumpEnd2:
                    livestatus.Visible = False

                End If

            Next

        End If


JumpEnd:

        ' A cancelled run only resets killjob, which leaves it ready for the next SAVE, and it
        ' starts nothing. RunWorkerAsync throws if BackgroundWorker1 is already busy.
        If killjob = True Then

            killjob = False
        Else
            Label21.Visible = False
            livestatus.Visible = True
            ProgressBar.Maximum = 0
            PTimer.Enabled = True
            BackgroundWorker1.RunWorkerAsync()


        End If

    End Sub

    ''' <summary>
    ''' This quotes one value for a Windows command line so that it is parsed back as a single
    ''' argument. A run of backslashes is doubled only when a quote follows it, and it stays as it
    ''' is before any other character. For example, a"b gives "a\"b", a\"b gives "a\\\"b", and
    ''' C:\Dir\ gives "C:\Dir\\" so that the closing quote is not escaped.
    ''' </summary>
    Private Shared Function QuoteArgument(ByVal value As String) As String
        Dim sb As New StringBuilder()
        sb.Append(""""c)
        Dim backslashes As Integer = 0
        For Each c As Char In value
            If c = "\"c Then
                backslashes += 1
            ElseIf c = """"c Then
                ' For n backslashes before a quote, 2n + 1 are written: 2n stand for the
                ' backslashes themselves and one escapes the quote.
                sb.Append("\"c, backslashes * 2 + 1)
                sb.Append(c)
                backslashes = 0
            Else
                sb.Append("\"c, backslashes)
                sb.Append(c)
                backslashes = 0
            End If
        Next
        ' Trailing backslashes come right before the closing quote, so they are doubled to keep
        ' that quote from being escaped.
        sb.Append("\"c, backslashes * 2)
        sb.Append(""""c)
        Return sb.ToString()
    End Function


End Class
