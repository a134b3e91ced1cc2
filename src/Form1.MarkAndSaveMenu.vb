' Marks tag edits for the chosen media file, draws red borders on listed thumbnails, and starts a
' save. Marking keeps one pipe-delimited record per file in holdmeta, built from the metadata text
' boxes and prefixed "MARK|". Unmarking strips that prefix but keeps the record, and it unlocks
' the edit controls again. The save menu item first checks a registry day count against
' maxdaycount. In bulk mode it confirms the checked thumbnails and rebuilds holdart and holdmeta
' from the shared image and fields before calling SAVE.
Imports System.IO
Imports System.Windows

Imports System.Security.Permissions
Imports Microsoft.Win32


Imports System.Web.HttpUtility
Imports System.Media
Imports System.Web
Imports System.Threading.ThreadPool
Imports System.Data.SqlClient
Imports System.Runtime.CompilerServices
Imports Microsoft.WindowsAPICodePack.Shell


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each tick redraws a red border on every control in FL named by an entry of addborder.
    ''' Drawing through CreateGraphics is not kept by the control, so the border must be repainted
    ''' each time. Failed lookups, such as a name no longer in FL, are skipped by the empty Catch.
    ''' </summary>
    Private Sub Tborder_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tborder.Tick
        Dim thumbpic As PictureBox
        For i As Integer = 0 To addborder.Count - 1
            Try
                thumbpic = FL.Controls.Item(addborder(i))
                Dim area As Rectangle = FL.Controls.Item(addborder(i)).ClientRectangle
                area.Inflate(0, 0)
                Using border As Graphics = FL.Controls.Item(addborder(i)).CreateGraphics
                    ControlPaint.DrawBorder(border, area, Color.Red, Windows.Forms.ButtonBorderStyle.Solid)
                End Using
            Catch
            End Try

        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' With search2 checked, the typed text goes to thumb_artwork; otherwise an empty string is
        ' passed.
        If search2.Checked = True Then
            thumb_artwork(txtsearch.Text)
        Else
            thumb_artwork("")
        End If

    End Sub

    Private Sub txtsearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtsearch.TextChanged
        ' Typing in the search box checks search2, so the next Button1 click searches with that
        ' text.
        search2.Checked = True
    End Sub

    Private Sub BTN_MARK1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_MARK1.Click
        markmeta()
    End Sub

    Sub markmeta()

        Try

            ' With no file chosen nothing is marked; the Catch asks for a file.
            If selectname = "" Then Throw New InvalidOperationException("No file selected")
            ToolStripMenuItem2.Enabled = True

            For i As Integer = 0 To holdmeta.Count - 1

                ' Entries are matched by their path field, after any "MARK|", and only the first
                ' match is replaced, so each file keeps one record.
                If InStr(holdmeta(i), "MARK|" & selectname & "|") = 1 Or InStr(holdmeta(i), selectname & "|") = 1 Then 'found old meta
                    holdmeta.RemoveAt(i)
                    Exit For
                End If

            Next

            ' Field order is path, name, artist, year, album artist, track, album, disk, grouping,
            ' BPM, composer, comments, genre, show, season, episode ID, episode number,
            ' description, e.g. "MARK|C:\a.mp4|Title|Artist|...".
            holdmeta.Add("MARK|" + selectname + "|" & M_Name.Text & "|" & M_Artist.Text & "|" & M_Year.Text & "|" & M_Album_Artist.Text & "|" &
                         M_Track1.Text & "|" & M_Album.Text & "|" & M_Disk1.Text & "|" & M_Grouping.Text & "|" & M_BPM.Text & "|" &
                         M_Composer.Text & "|" & M_Comments.Text & "|" & M_Genre.Text & "|" &
                         M_Show.Text & "|" & M_SeasonNum.Text & "|" & M_EpisodeID.Text & "|" & M_EpisodeNum.Text & "|" & M_Description.Text)

            ' While a file is marked, the mark buttons are hidden and both edit groups are
            ' disabled so the recorded fields stay as stored; unmarkmeta reverses this.
            markedon1.Visible = True
            markedon1.Enabled = True
            BTN_MARK1.Visible = False : BTN_MARK2.Visible = False
            GBINFO.Enabled = False : GBVIDEO.Enabled = False

        Catch
            ' Any exception in marking lands here, including the one for no chosen file.
            MsgBox("Please select a file.", MsgBoxStyle.Exclamation, "No file selected")


        End Try

    End Sub

    Private Sub markedon1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles markedon1.Click
        unmarkmeta()
    End Sub

    Sub unmarkmeta()

        Dim extdata As String = String.Empty
        For i As Integer = 0 To holdmeta.Count - 1

            ' Only a record that still starts with "MARK|" for this file is changed. If none is
            ' found, the list is left alone, but the controls below are still reset.
            If InStr(holdmeta(i), "MARK|" & selectname & "|") = 1 Then
                ' Mid from position 6 drops the five-character "MARK|" prefix, so "MARK|a.mp4|T"
                ' becomes "a.mp4|T". That record is then moved to the end of the list.
                extdata = Mid(holdmeta(i), 6, Len(holdmeta(i)))
                holdmeta.RemoveAt(i)
                holdmeta.Add(extdata)
                Exit For
            End If

        Next i

        markedon1.Visible = False
        markedon1.Enabled = False
        BTN_MARK1.Visible = True : BTN_MARK2.Visible = True
        GBINFO.Enabled = True : GBVIDEO.Enabled = True

    End Sub

    Sub resetstats()
        currentpic.ImageLocation = ""
        mfilename.Text = ""
        countdown.Text = ""
        wmetadata.Text = ""
        wartwork.Text = ""
        upnext.Text = ""
    End Sub

    Private Sub ToolStripMenuItem2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click

        Dim registeredstatus As Integer = 0
        Dim demokey As Microsoft.Win32.RegistryKey
        demokey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", False)
        registeredstatus = demokey.GetValue("DayCount")

        demokey.Close()

        ' Both conditions must hold. When they do, the killjob, stopworking and badreg flags are
        ' set and nothing is saved.
        If registeredstatus > maxdaycount And nag = True Then
            MsgBox("FREE DEMO save limit reached.  Please register to remove this limitation.", MsgBoxStyle.Exclamation, "FREE DEMO save limit reached")
            killjob = True : stopworking = True : badreg = True
            Exit Sub
        End If

        Dim artplace As String

        If bulk = True Then

            Dim checkstr As String = "BULK WARNING!  The following files will all have the same selected image and/or metadata encoded..." & vbLf & vbLf

            For i As Integer = 0 To FL.Controls.Count - 1
                Try
                    ' Only controls whose first child is a checked CheckBox are listed. Controls
                    ' without a first child raise and are skipped by the Catch, and the file name
                    ' comes from the control's Name.
                    If TypeOf FL.Controls(i).Controls(0) Is CheckBox AndAlso DirectCast(FL.Controls(i).Controls(0), CheckBox).Checked = True Then

                        artplace = FL.Controls(i).Name
                        artplace = Path.GetFileName(artplace)
                        checkstr = checkstr & artplace & ", "

                    End If
                Catch

                End Try
            Next

            checkstr = checkstr & vbLf & vbLf & "IS THIS OK?"

            Dim response As MsgBoxResult = 0
            response = MsgBox(checkstr, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, "ATTENTION")
            If response = MsgBoxResult.No Then Exit Sub

            ' Clearing first means only the checked thumbnails are saved, so earlier marks for
            ' other files are dropped. Each holdart entry is "imagepath|controlname".
            holdart.Clear() : holdmeta.Clear()
            'CHECKBOX CODE
            For i As Integer = 0 To FL.Controls.Count - 1
                Try
                    If TypeOf FL.Controls(i).Controls(0) Is CheckBox AndAlso DirectCast(FL.Controls(i).Controls(0), CheckBox).Checked = True Then
                        ' With no image chosen, the loop stops before SAVE and re-enables the save
                        ' item; entries already added stay in both lists.
                        If thumb_pic.ImageLocation <> "" Then
                            holdart.Add(thumb_pic.ImageLocation + "|" + FL.Controls(i).Name)
                            holdmeta.Add("MARK|" + FL.Controls(i).Name + "|" & M_Name.Text & "|" & M_Artist.Text & "|" & M_Year.Text & "|" & M_Album_Artist.Text & "|" &
                                                M_Track1.Text & "|" & M_Album.Text & "|" & M_Disk1.Text & "|" & M_Grouping.Text & "|" & M_BPM.Text & "|" &
                                                M_Composer.Text & "|" & M_Comments.Text & "|" & M_Genre.Text & "|" &
                                                M_Show.Text & "|" & M_SeasonNum.Text & "|" & M_EpisodeID.Text & "|" & M_EpisodeNum.Text & "|" & M_Description.Text)

                        Else 'image not selected
                            MsgBox("Please select a new poster image or drag and drop an image.", MsgBoxStyle.Exclamation, "No image selected")
                            ToolStripMenuItem2.Enabled = True
                            Exit Sub
                        End If
                    End If
                Catch

                End Try
            Next
            ' The save item stays disabled until markmeta enables it again.
            ToolStripMenuItem2.Enabled = False
            SAVE()
        Else

            ToolStripMenuItem2.Enabled = False

            ' In non-bulk mode, SAVE works on whatever holdmeta and holdart have gathered from
            ' earlier marking.
            SAVE()

        End If

    End Sub
End Class
