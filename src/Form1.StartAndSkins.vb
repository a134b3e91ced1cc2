' Starts the main window, skins it with SkinCrafter from a choice stored in the registry, and
' handles drag and drop, the skin menu and a few toggles. The constructor reads SkinInfo under the
' current user's OWL2 key before InitializeComponent runs, falling back to Default.skf. Form1_Load
' then creates that key with defaults on a first run, runs the start-up checks and builds the skin
' menu through GetSkin. Picking a skin in that menu (skinclick) unpacks it, writes SkinInfo and
' Restart=1, sets restartApp and restarts the application. Because restartApp is set, Form1_close
' skips its forced exit, and the next Form1_Load shows a one-time confirmation and resets Restart
' to 0.
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Threading
Imports System.Management
Imports Microsoft.Win32
Imports HundredMilesSoftware.UltraID3Lib
Imports EnterpriseDT.Net.Ftp
Imports System.Text.Encoding
Imports System.ComponentModel
Imports System.net.mime
Imports System.Data.SqlClient
Imports Microsoft.WindowsAPICodePack.Shell

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "VARIABLES, ARRAYS, OBJECTS"
    Dim thumb_tip As New System.Windows.Forms.ToolTip
    Dim selectedpath As String = String.Empty
    Dim thumb_tip2 As New System.Windows.Forms.ToolTip
    Dim folder As New FolderBrowserDialog
    Dim pause As Boolean = False
    Dim lock As Boolean = False
    Dim ftp As New FTPClient
    Dim killjob As Boolean = False
    Dim selectname As String = String.Empty
    Dim holdart As New System.Collections.ArrayList
    Dim holdmeta As New System.Collections.ArrayList
    Dim processarray As New System.Collections.ArrayList
    Dim holdarray As New System.Collections.ArrayList
    Dim contents As New System.Collections.ArrayList
    Dim Musicinfo As New UltraID3
    ''' <summary>
    ''' Folder for temporary images under the start-up path, kept with a trailing separator so file
    ''' names can be appended directly; Form1_Load creates it, or empties it if it already exists.
    ''' </summary>
    Dim temploc As String = IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "temp_posters") & IO.Path.DirectorySeparatorChar
    Dim tempimageloc As String = String.Empty
    Dim appstart As String = Application.StartupPath
    Dim bulk As Boolean = False
    Dim sizethm As String = String.Empty
    Dim dirthm As String = String.Empty
    Dim listmediatype As String = String.Empty
    Dim imagehold2 As New PictureBox 'ADDED ON v3.7.4 TO GET BY PASS THE BAD IMAGE ON FTP ERROR
    Dim previewlinkmedia As String = String.Empty 'ADDED ON v3.7.8 - PASSWORD SECURITY MEASURES
    ''' <summary>
    ''' Read by GetSkin, which locks skins past the fourth, and by Form1_close, which opens buysite;
    ''' in both places it is read only after nagscreen has run.
    ''' </summary>
    Dim nag As Boolean = False
    Dim daystobuy As Boolean = True
    ''' <summary>
    ''' Opened when the form closes with nag set, unless a skin restart is under way.
    ''' </summary>
    Dim buysite As String = "http://www.vendor.example/avcoverartist"
    Dim currentfilesize As UInt64 = 0 'CURRENT FILE SIZE - USED ON CONVERT
    Dim maxdaycount As Integer = 20
    Dim progressfile As String = String.Empty 'ADDED ON v3.9.5 BUY NOW MODIFIED BUY NOW
    Dim convertad As Boolean = False 'ADDED ON v3.9.5
    Dim stopworking As Boolean = False
    Dim addborder As New ArrayList
    Dim autocoverart As Boolean = False
    Dim LookupName As String = String.Empty ' USED FOR ARTIST ID LOOKUP
    Dim TI As String = String.Empty
    Dim TIprev As String = String.Empty
    Dim holdtrail As Integer = 0
    Dim filecount As Integer = 0
    ''' <summary>
    ''' Set only by skinclick, just before Application.Restart; while True, Form1_close neither
    ''' opens buysite nor kills the process, so the restart can start the new instance.
    ''' </summary>
    Dim restartApp As Boolean = False
    Dim readpath As String = String.Empty
    Dim READconsoleApp As New Process
    Dim stopWatch As New Stopwatch
    Dim holdgb As New ArrayList
    Dim searchchkOnly As Boolean = False
    Dim searchchkALL As Boolean = False
    ''' <summary>
    ''' Set to the "DROP" marker when media is dropped on DropMediaLV, before dodrop runs.
    ''' </summary>
    Dim fillarray As String = String.Empty
    Dim DB_filecont As New ArrayList() ' DB ARRAY OBJ
    Dim SQLBUILD As String = String.Empty
    Dim BulkTempHold As New ArrayList
    Dim badreg As Boolean = False
    ''' <summary>
    ''' Switched on and off by the AFI_ONOFF toggle and forced False when the tab control is clicked
    ''' on its first tab.
    ''' </summary>
    Private AudioID As Boolean = False
    Private AutoAudio As Boolean = False
    Private AutoAudioImage As String = String.Empty
    Private AA_AlbumArtist As String = String.Empty
    Private AA_Name As String = String.Empty
    ''' <summary>
    ''' This first instance is replaced in New once SkinCrafter.Init has run.
    ''' </summary>
    Private Skinob As DMSoft.SkinCrafter = New DMSoft.SkinCrafter()
    Private artcount As Integer = 0
    Private coverover As Boolean = False
    Private covermetadata As Boolean = False

#End Region

#Region "FORM NAVIGATION - HELP ABOUT ADMIN"

    Public Sub New()

        ' Init runs first; then a new SkinCrafter instance gets its licence and window decoration
        ' set up before any skin is loaded, all ahead of InitializeComponent.
        DMSoft.SkinCrafter.Init()
        Skinob = New DMSoft.SkinCrafter
        Skinob.InitLicenKeys("Licensee Name", "", "licensee@example.com", "YOUR_SKINCRAFTER_LICENSE_KEY")
        Skinob.InitDecoration(True)
        Try
            Dim SkinString As String = String.Empty
            ' On a first run the key does not exist yet because Form1_Load creates it later, so
            ' OpenSubKey returns Nothing, GetValue throws and the Catch applies Default.skf; the
            ' same fallback covers any other failure in this block.
            Dim rk As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", False)
            SkinString = rk.GetValue("SkinInfo")
            rk.Close()
            ' A missing or empty SkinInfo value (Nothing compares equal to "" in VB) applies
            ' Default.skf and writes SkinInfo, Restart and Trial, so later runs take the Else
            ' branch.
            If SkinString = "" Then
                Skinob.LoadSkinFromFile(appstart + "\Skin\Default.skf")
                Skinob.ApplySkin()
                Dim rk2 As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", True)
                rk2.SetValue("SkinInfo", "Default.skf")
                rk2.SetValue("Restart", "0")
                rk2.SetValue("Trial", "OFF")
                rk2.Close()
            Else
                ' SkinInfo holds a file name with its extension, such as Default.skf, looked up in
                ' the Skin folder.
                Skinob.LoadSkinFromFile(appstart + "\Skin\" + SkinString)
                Skinob.ApplySkin()
            End If
        Catch
            Skinob.LoadSkinFromFile(appstart + "\Skin\Default.skf")
            Skinob.ApplySkin()
        End Try
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = My.Application.Info.Title() & "    v" & My.Application.Info.Version.Major() & "." & My.Application.Info.Version.Minor()

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the skin from being drawn over these two panels and the artwork control.
        Skinob.ExcludeWnd(SplitContainer5.Panel1.Handle.ToInt32, True)
        Skinob.ExcludeWnd(SplitContainer4.Panel1.Handle.ToInt32, True)
        Skinob.ExcludeWnd(artwork.Handle.ToInt32, True)
        Dim rk As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", True)

        ' First run only: creates the key and seeds the trial dates (StopDate is seven days after
        ' InstallDate, both written as MM-dd-yyyy), the counters, the skin values and the Switches
        ' string, whose entries each start with a | character.
        If rk Is Nothing Then
            rk = Registry.CurrentUser.CreateSubKey("SOFTWARE\\OWL2")
            rk.SetValue("InstallDate", Format(Now(), "MM-dd-yyyy"))
            rk.SetValue("StopDate", Format(Now().AddDays(7), "MM-dd-yyyy"))
            rk.SetValue("DayCount", 0)
            rk.SetValue("DayCountDate", Format(Now(), "MM-dd-yyyy"))
            rk.SetValue("TotalCount", 0)
            rk.SetValue("BuyCode", "")
            rk.SetValue("BuyDate", "")
            rk.SetValue("BuyInfo", "")
            rk.SetValue("SkinInfo", "Default.skf")
            rk.SetValue("Restart", "0")
            rk.SetValue("Trial", "ON")
            rk.SetValue("Switches", "|-vf ""transpose=2,transpose=2""|-vf ""transpose=1""|-vf format=gray")
            rk.Close()
        End If

        ' GetSkin runs after nagscreen, so the nag value it reads is the one left by that call.
        checkregistered()

        nagscreen()
        updatechk()
        populatelist()
        populateDB()
        GetSkin()

        Dim installnet As Boolean = False
        ' installnet becomes True if any string from ezencrypt.version() contains one of the
        ' listed tokens anywhere, so "v4.5" already matches "v4"; if none matches, the user is
        ' offered the .NET 3.5 installer download.
        For Each f As String In ezencrypt.version()
            If InStr(f, "v3.5") > 0 Then installnet = True
            If InStr(f, "v4") > 0 Then installnet = True
            If InStr(f, "v4.5") > 0 Then installnet = True
            If InStr(f, "v5") > 0 Then installnet = True
            If InStr(f, "v5.5") > 0 Then installnet = True
            If InStr(f, "v6") > 0 Then installnet = True
        Next
        If installnet = False Then
            Dim installreply As Integer = MsgBox("It is recommended that you install .NET framework 3.5 or later." & vbLf & "Click Yes to download installer file.", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Install .NET Framework")
            If installreply = vbYes Then System.Diagnostics.Process.Start("http://www.vendor.example/redistributables/dotNetFx35setup.exe") Else MsgBox("Applicatioin may not function properly.", MsgBoxStyle.Exclamation, "Warning")
        End If

        Me.WindowState = FormWindowState.Maximized
        FL.AllowDrop = True : TabControler.AllowDrop = True : thumb_pic.AllowDrop = True
        thumb_tip.IsBalloon = True
        thumb_pic.ContextMenuStrip = editmedia
        AddHandler thumb_pic.DragEnter, AddressOf Picture_dragenter
        ' The temp folder is created if it is missing, otherwise emptied; a failed delete ends the
        ' loop silently and leaves the remaining files in place.
        If FileIO.FileSystem.DirectoryExists(temploc) = False Then
            FileIO.FileSystem.CreateDirectory(temploc)
        Else
            Try
                Dim tempfilecont As New ArrayList(IO.Directory.GetFiles(temploc))
                For Each file In tempfilecont
                    FileIO.FileSystem.DeleteFile(file, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                Next
            Catch
            End Try
        End If

        'UPDATE AFTER OWL APPLICATION SKIN CHANGE
        Dim RESTARTcheck As String = String.Empty
        ' Restart is set to "1" only by skinclick; resetting it to "0" here makes the confirmation
        ' appear once per skin change.
        Dim rk2 As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", False)
        RESTARTcheck = rk2.GetValue("Restart")
        rk2.Close()
        If RESTARTcheck = "1" Then
            Dim rk3 As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", True)
            rk3.SetValue("Restart", "0")
            rk3.Close()

            MsgBox("New application skin has been successfully applied.", MsgBoxStyle.Information, "In New Skin")
        End If

        'TOOLTIP - TEXT OVERFLOW
        thumb_tip.SetToolTip(FL, "Drag and Drop your mpeg media files here")
        thumb_tip.SetToolTip(thumb_pic, "Drag and Drop an image here .jpg OR .png")
        thumb_tip.SetToolTip(DropMediaLV, "Drag and Drop video or audio files here")

    End Sub


    Private Sub Form1_close(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.FormClosed

        ' checkregistered and nagscreen run again so that nag is current before deciding whether
        ' to open buysite.
        checkregistered()
        nagscreen()

        If nag And restartApp = False Then Process.Start(buysite)

        ' Skipped during a skin restart, because killing the process here would stop
        ' Application.Restart from launching the new instance.
        If restartApp = False Then Process.GetCurrentProcess().Kill() 'FORCE CLOSE ALL PROCESSING JOBS
    End Sub

    Private Sub SupportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupportToolStripMenuItem.Click

        Process.Start("http://vendor.example/avcoverartist/support.aspx")
    End Sub

    Private Sub tabcontrol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControler.Click
        ' Clicking the tab control while the first tab is selected clears AudioID.
        If TabControler.SelectedIndex = 0 Then AudioID = False
    End Sub

    ''' <summary>
    ''' USED FOR THUMB IMAGE DRAG N DROP
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Picture_dragenter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles thumb_pic.DragEnter, FL.DragEnter, DropMediaLV.DragEnter
        ' Shared by thumb_pic, FL and DropMediaLV; only file drops get the Move effect, other data
        ' keeps the default effect and is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Move
        End If
    End Sub
#End Region

#Region "DRAG AND DROP FEATURE ADDITIONS"
    ' DRAG N DROP IMAGE - INITIATE MENU FOR PICTUREBOX DRAG N DROP IMAGE ON 1ST TAB
    ' DRAG N DROP MEDIA TO MEDIA BROWSER -LOAD AND POPULATE MEDIA BROWSER
    ' IMAGE CLEAR WHEN MEDIA BROWSING

    'DRAG AND DROP FOR THUMBMEDIA PICTUREIMAGE
    Private Sub Picture_dragdrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles thumb_pic.DragDrop

        directfile = e.Data.GetData(DataFormats.FileDrop) 'THIS GETS THE FILENAME AND LOCATION FROM THE EXPLORER
        ' Only the first dropped file is tested: its extension, in any letter case.
        If LCase(Path.GetExtension(directfile(0))) = ".jpg" Or LCase(Path.GetExtension(directfile(0))) = ".png" Or LCase(Path.GetExtension(directfile(0))) = ".jpeg" Then Image_Thumb_Click(sender, e) Else MsgBox("Only .jpg or .png files allowed.", MsgBoxStyle.Exclamation, "Bad Image Type")

    End Sub

    ' DRAG AND DROP FOR MEDIA FILES - MEDIA BROWSER FLISTVIEW
    Private Sub FL_dragdrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FL.DragDrop

        ' The dropped paths stay in directfileFL and selectedpath becomes the "DROP" marker passed
        ' to thumb_load; ToolStripMenuItem2 is disabled and FL's hint tooltip cleared first.
        directfileFL = e.Data.GetData(DataFormats.FileDrop) 'THIS GETS THE FILENAME AND LOCATION FROM THE EXPLORER
        selectedpath = "DROP"
        ToolStripMenuItem2.Enabled = False
        thumb_tip.SetToolTip(FL, "")
        thumb_load(selectedpath, "M", 2)
    End Sub

    ' DRAG AND DROP MEDIA TO CONVERT LISTVIEW
    Private Sub DropListView_dragdrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DropMediaLV.DragDrop

        ' The dropped paths go into directfileDropView and FinalConvert's controls are cleared
        ' before dodrop runs with fillarray set to "DROP".
        directfileDropView = e.Data.GetData(DataFormats.FileDrop)
        FinalConvert.Controls.Clear()
        fillarray = "DROP"
        ToolStripMenuItem2.Enabled = False
        thumb_tip.SetToolTip(DropMediaLV, "")
        dodrop()
    End Sub

#End Region

#Region "MEDIA/IMAGE LISTVIEW SELECTION & ADMIN"

    ' INPUTS SKIN OPTIONS UNDER MENU OPTION
    Public Sub GetSkin()

        ' Adds one menu item per file in Skin\SkinList under ToolStripMenuItem1; each call
        ' appends, so calling it twice lists every skin twice.
        Dim SkinString As String = String.Empty
        Dim rk As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", False)
        SkinString = rk.GetValue("SkinInfo")
        rk.Close()

        Dim c As Integer = 0
        For Each f As String In IO.Directory.GetFiles(appstart + "\Skin\SkinList")
            Dim stripP As New ToolStripMenuItem()
            stripP.Text = FileIO.FileSystem.GetName(f)
            stripP.Name = FileIO.FileSystem.GetName(f)
            ' GetName keeps any extension, and SkinInfo is compared with the name plus ".skf", so
            ' a list file named Blue matches SkinInfo Blue.skf; that current skin is shown checked
            ' and disabled so it cannot be picked again.
            If SkinString = stripP.Name + ".skf" Then
                stripP.Checked = True
                stripP.Enabled = False
            End If
            ' c counts items from 1, so under nag the first four items stay usable and the fifth
            ' onward are disabled and marked "- OFF DEMO", in the order GetFiles returns them.
            c += 1
            If nag And c > 4 Then
                stripP.Text = stripP.Text + " - OFF DEMO"
                stripP.Enabled = False
            End If

            ' Every item shares skinclick, which takes the skin name from the item's Name.
            AddHandler stripP.Click, AddressOf skinclick
            Me.ToolStripMenuItem1.DropDownItems.Add(stripP)
        Next
    End Sub


    Sub skinclick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim message As String = DirectCast(sender, ToolStripMenuItem).Name
        ' The MsgBox style flags are added together into one value: Yes and No, with a question mark.
        Dim skinreply As Integer = MsgBox("Are you sure?  " + vbLf + vbLf + _
                                              "This will change the skin (look and feel) of the application to " + message + vbLf + vbLf + _
                                              "Note: This action will restart the application! Complete any unfinished process before proceeding.", _
                                               vbYesNo + vbQuestion, "Confirm New Skin")
        If skinreply = vbYes Then

            'DELETE THE SKIN DIRECTORY
            Dim container As String = appstart + "\Skin"
            ' Every .skf in the Skin folder is removed first, including the skin in use; an error
            ' ends the loop and is ignored.
            Try
                For Each file In IO.Directory.GetFiles(container, "*.skf")
                    IO.File.Delete(file)
                Next
            Catch
            End Try

            ' The Shell.Application COM object is late bound through Object, so NameSpace and
            ' CopyHere are resolved at run time.
            Dim SApp As Object = CreateObject("Shell.Application")
            Dim fol As Object = SApp.NameSpace(appstart + "\Skin")
            Dim rar As Object
            ' The skin archive is renamed to .zip so the Windows shell opens it as a zipped
            ' folder. CopyHere option 4 hides the progress dialog. The file is renamed back to
            ' av.dll once the chosen skin is out, so it sits under its usual name on the next switch.
            Rename(appstart + "\av.dll", appstart + "\av.zip")

            rar = SApp.NameSpace(appstart + "\av.zip")
            fol.CopyHere(rar.Items, 4)
            ' CopyHere returns while the shell may still be unpacking, so the chosen skin is waited
            ' for (ten seconds at most) before the archive is renamed back.
            SpinWait.SpinUntil(Function() IO.File.Exists(appstart + "\Skin\" + message + ".skf"), 10000)

            Rename(appstart + "\av.zip", appstart + "\av.dll")


            container = appstart + "\Skin"
            'DELETE THE SKIN DIRECTORY
            Try
                ' After unpacking, every .skf except the chosen one is deleted again, so if all
                ' the deletes succeed only that skin remains in the Skin folder.
                For Each file In IO.Directory.GetFiles(container, "*.skf")
                    If FileIO.FileSystem.GetName(file) <> message + ".skf" Then IO.File.Delete(file)
                Next
            Catch
            End Try

            ' SkinInfo gets the chosen file name, which New reads on the next start; Restart=1
            ' makes the next Form1_Load show the confirmation, and restartApp stops Form1_close
            ' from killing the process before the restart.
            Dim rkey As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\OWL2", True)
            rkey.SetValue("SkinInfo", message + ".skf")
            rkey.SetValue("Restart", "1")
            rkey.Close()
            restartApp = True
            Application.Restart()
        End If
    End Sub


    Private Sub MNUCLEAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNUCLEAR.Click ' CLEARS THE FILE MEDIA
        DropMediaLV.Items.Clear() ' CLEARS LISTVIEW
        ' FinalConvert may have no ContextMenuStrip; the resulting NullReferenceException is
        ' swallowed so the clear below still runs.
        Try
            FinalConvert.ContextMenuStrip.Enabled = False
        Catch
        End Try
        FinalConvert.Controls.Clear()


    End Sub


    Private Sub AFI_ONOFF_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AFI_ONOFF.CheckedChanged
        ' The text decides the new state: "ON" flips to "OFF" with Checked and AudioID False, and
        ' anything else flips to "ON" with both True; for example, starting at "OFF", a user check
        ' gives "ON" and AudioID True, and unchecking again gives "OFF" and False.
        If AFI_ONOFF.Text = "ON" Then AFI_ONOFF.Text = "OFF" : AFI_ONOFF.Checked = False : AudioID = False Else AFI_ONOFF.Text = "ON" : AFI_ONOFF.Checked = True : AudioID = True
    End Sub


#End Region


End Class
