Imports System.IO
Imports System.Threading
Imports Microsoft.Win32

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
    Private Sub UpdateStatus(ByVal state As Object)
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

    ' The found images in holdarray are shown again in artwork.
    Private Sub ThreadProc(ByVal state As Object)
        BackgroundWorker4_DoWork(Me, Nothing)
    End Sub

    ' The online look-up of LookupName for the clicked media file.
    Private Sub f(ByVal state As Object)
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
    Public Sub GetAppleJSON()
    End Sub

    Public Sub AcoustID(ByVal MediaFile As String)
    End Sub
#End Region

#Region "Search tab"
    Private Sub Show_Thumb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
#End Region

End Class
