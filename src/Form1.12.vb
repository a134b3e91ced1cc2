Imports System.Threading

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
