Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.refresh = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BulkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.StopLoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.save2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.editmedia = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SaveImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.StartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoCoverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoverAndMetadataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoverOnlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegisterToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.PTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Tborder = New System.Windows.Forms.Timer(Me.components)
        Me.TabControler = New System.Windows.Forms.TabControl()
        Me.TabCover = New System.Windows.Forms.TabPage()
        Me.SC = New System.Windows.Forms.SplitContainer()
        Me.FL = New System.Windows.Forms.FlowLayoutPanel()
        Me.artwork = New System.Windows.Forms.FlowLayoutPanel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.dvdart = New System.Windows.Forms.RadioButton()
        Me.txtsearch = New System.Windows.Forms.TextBox()
        Me.search2 = New System.Windows.Forms.RadioButton()
        Me.search1 = New System.Windows.Forms.RadioButton()
        Me.Movieart = New System.Windows.Forms.RadioButton()
        Me.Albumart = New System.Windows.Forms.RadioButton()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.wb1 = New System.Windows.Forms.WebBrowser()
        Me.GBVIDEO = New System.Windows.Forms.GroupBox()
        Me.BTN_MARK2 = New System.Windows.Forms.Button()
        Me.M_EpisodeNum = New System.Windows.Forms.TextBox()
        Me.M_SeasonNum = New System.Windows.Forms.TextBox()
        Me.M_Description = New System.Windows.Forms.TextBox()
        Me.M_EpisodeID = New System.Windows.Forms.TextBox()
        Me.M_Show = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.livestatus = New System.Windows.Forms.Panel()
        Me.plswait = New System.Windows.Forms.Label()
        Me.lblpercent = New System.Windows.Forms.Label()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btncancel = New System.Windows.Forms.Button()
        Me.upnext = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.currentpic = New System.Windows.Forms.PictureBox()
        Me.wartwork = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.wmetadata = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.mfilename = New System.Windows.Forms.Label()
        Me.filenamemedia = New System.Windows.Forms.Label()
        Me.countdown = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.thumb_pic = New System.Windows.Forms.PictureBox()
        Me.markedon1 = New System.Windows.Forms.Label()
        Me.GBINFO = New System.Windows.Forms.GroupBox()
        Me.BTN_MARK1 = New System.Windows.Forms.Button()
        Me.reviews = New System.Windows.Forms.Button()
        Me.namelookup = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.M_Genre = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.M_BPM = New System.Windows.Forms.TextBox()
        Me.M_Disk1 = New System.Windows.Forms.TextBox()
        Me.M_Track1 = New System.Windows.Forms.TextBox()
        Me.M_Year = New System.Windows.Forms.TextBox()
        Me.M_Comments = New System.Windows.Forms.TextBox()
        Me.M_Composer = New System.Windows.Forms.TextBox()
        Me.M_Grouping = New System.Windows.Forms.TextBox()
        Me.M_Album = New System.Windows.Forms.TextBox()
        Me.M_Album_Artist = New System.Windows.Forms.TextBox()
        Me.M_Artist = New System.Windows.Forms.TextBox()
        Me.M_Name = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.foundmov = New System.Windows.Forms.FlowLayoutPanel()
        Me.TabConvert = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.DropMediaLV = New System.Windows.Forms.ListView()
        Me.MNaame = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MSource = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MDuration = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MFormat = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MDestination = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MNewFormat = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MNewSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MPercentOrg = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MWH = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CMSClear = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MNUCLEAR = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlaySourceFileToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.AFI_ONOFF = New System.Windows.Forms.CheckBox()
        Me.AFI_TRACK = New System.Windows.Forms.Label()
        Me.AFI_YEAR = New System.Windows.Forms.Label()
        Me.AFI_GENRE = New System.Windows.Forms.Label()
        Me.AFI_ALBUM = New System.Windows.Forms.Label()
        Me.AFI_ALBUMARTIST = New System.Windows.Forms.Label()
        Me.AFI_NAME = New System.Windows.Forms.Label()
        Me.AFI_IMAGE = New System.Windows.Forms.PictureBox()
        Me.AFI_DESC = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Convert_Video = New System.Windows.Forms.Button()
        Me.saveswitch = New System.Windows.Forms.CheckBox()
        Me.ClearSwitch = New System.Windows.Forms.LinkLabel()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.CONSwitch = New System.Windows.Forms.ComboBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.FFMPEGSwitch = New System.Windows.Forms.TextBox()
        Me.VideoAspectWH = New System.Windows.Forms.HScrollBar()
        Me.VideoStartT = New System.Windows.Forms.TextBox()
        Me.VideoEndT = New System.Windows.Forms.TextBox()
        Me.commonfilter = New System.Windows.Forms.LinkLabel()
        Me.VideoAspect = New System.Windows.Forms.CheckBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtVideoW = New System.Windows.Forms.TextBox()
        Me.MediaFormat = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.mdestfolder = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.MediaMaxOut = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtVideoH = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.FinalConvert = New System.Windows.Forms.FlowLayoutPanel()
        Me.TabSsearch = New System.Windows.Forms.TabPage()
        Me.GRPQuick = New System.Windows.Forms.GroupBox()
        Me.FlowQuick = New System.Windows.Forms.FlowLayoutPanel()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.lbldbcount = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.FoundMediaTN = New System.Windows.Forms.FlowLayoutPanel()
        Me.CMSSearch = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewSetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AppendSetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewSetToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AppendSetToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.label25 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.dirfilelist = New System.Windows.Forms.Label()
        Me.label26 = New System.Windows.Forms.Label()
        Me.filesfound = New System.Windows.Forms.Label()
        Me.fsearched = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.BTNSEARCH = New System.Windows.Forms.Button()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.SearchDBD = New System.Windows.Forms.TextBox()
        Me.CBRUNAMT = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.CBWH = New System.Windows.Forms.ComboBox()
        Me.CBDirector = New System.Windows.Forms.ComboBox()
        Me.CBFPS = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.CBRELEASEDAMT = New System.Windows.Forms.ComboBox()
        Me.CBFilename = New System.Windows.Forms.ComboBox()
        Me.CBSIZEAMT = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.CBFormat = New System.Windows.Forms.ComboBox()
        Me.CBRuntime = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.CBRated = New System.Windows.Forms.ComboBox()
        Me.CBYear = New System.Windows.Forms.ComboBox()
        Me.CBGenre = New System.Windows.Forms.ComboBox()
        Me.CBGB = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.MoviePanel = New System.Windows.Forms.Panel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.lblhidereview = New System.Windows.Forms.Label()
        Me.lblhideplay = New System.Windows.Forms.Label()
        Me.SEdecription = New System.Windows.Forms.TextBox()
        Me.SEVideototal = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.SEVideodata = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.SEaudiobit = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.SEwh = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.SEruntime = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.SEgenre = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.SEreleased = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.SErated = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.SEartist = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.SEsize = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.SEformat = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.SEtitle = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.FoundMovieImg = New System.Windows.Forms.PictureBox()
        Me.LnkPlayMovie = New System.Windows.Forms.LinkLabel()
        Me.LnkReviews = New System.Windows.Forms.LinkLabel()
        Me.ConvertMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopySelectedToCoverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundWorker3 = New System.ComponentModel.BackgroundWorker()
        Me.readoutput = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker4 = New System.ComponentModel.BackgroundWorker()
        Me.refresh.SuspendLayout()
        Me.save2.SuspendLayout()
        Me.editmedia.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControler.SuspendLayout()
        Me.TabCover.SuspendLayout()
        Me.SC.Panel1.SuspendLayout()
        Me.SC.Panel2.SuspendLayout()
        Me.SC.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.GBVIDEO.SuspendLayout()
        Me.livestatus.SuspendLayout()
        CType(Me.currentpic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.thumb_pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBINFO.SuspendLayout()
        Me.TabConvert.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.CMSClear.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.AFI_IMAGE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabSsearch.SuspendLayout()
        Me.GRPQuick.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.CMSSearch.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.MoviePanel.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.FoundMovieImg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ConvertMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'refresh
        '
        Me.refresh.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BulkToolStripMenuItem, Me.ToolStripSeparator2, Me.StopLoadToolStripMenuItem})
        Me.refresh.Name = "refresh"
        Me.refresh.ShowImageMargin = False
        Me.refresh.Size = New System.Drawing.Size(170, 54)
        '
        'BulkToolStripMenuItem
        '
        Me.BulkToolStripMenuItem.Name = "BulkToolStripMenuItem"
        Me.BulkToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.BulkToolStripMenuItem.Text = "Bulk Cover Mode"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(166, 6)
        '
        'StopLoadToolStripMenuItem
        '
        Me.StopLoadToolStripMenuItem.Name = "StopLoadToolStripMenuItem"
        Me.StopLoadToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.StopLoadToolStripMenuItem.Text = "Stop Media Load (ESC)"
        '
        'save2
        '
        Me.save2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3})
        Me.save2.Name = "save2"
        Me.save2.ShowImageMargin = False
        Me.save2.Size = New System.Drawing.Size(110, 26)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(109, 22)
        Me.ToolStripMenuItem3.Text = "Save Image"
        '
        'editmedia
        '
        Me.editmedia.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveImageToolStripMenuItem})
        Me.editmedia.Name = "artstrip"
        Me.editmedia.ShowImageMargin = False
        Me.editmedia.Size = New System.Drawing.Size(110, 26)
        '
        'SaveImageToolStripMenuItem
        '
        Me.SaveImageToolStripMenuItem.Name = "SaveImageToolStripMenuItem"
        Me.SaveImageToolStripMenuItem.Size = New System.Drawing.Size(109, 22)
        Me.SaveImageToolStripMenuItem.Text = "Save Image"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.White
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartToolStripMenuItem, Me.AutoCoverToolStripMenuItem, Me.ToolStripMenuItem2, Me.ToolStripMenuItem12, Me.ToolStripMenuItem1, Me.ToolStripMenuItem4, Me.RegisterToolStripMenuItem, Me.ToolStripMenuItem5})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1276, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'StartToolStripMenuItem
        '
        Me.StartToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.StartToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.StartToolStripMenuItem.Name = "StartToolStripMenuItem"
        Me.StartToolStripMenuItem.Size = New System.Drawing.Size(81, 20)
        Me.StartToolStripMenuItem.Text = "Load Media"
        '
        'AutoCoverToolStripMenuItem
        '
        Me.AutoCoverToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.AutoCoverToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CoverAndMetadataToolStripMenuItem, Me.CoverOnlyToolStripMenuItem})
        Me.AutoCoverToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.AutoCoverToolStripMenuItem.Name = "AutoCoverToolStripMenuItem"
        Me.AutoCoverToolStripMenuItem.Size = New System.Drawing.Size(76, 20)
        Me.AutoCoverToolStripMenuItem.Text = "AutoCover"
        '
        'CoverAndMetadataToolStripMenuItem
        '
        Me.CoverAndMetadataToolStripMenuItem.Name = "CoverAndMetadataToolStripMenuItem"
        Me.CoverAndMetadataToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.CoverAndMetadataToolStripMenuItem.Text = "Covers and Metadata"
        '
        'CoverOnlyToolStripMenuItem
        '
        Me.CoverOnlyToolStripMenuItem.Name = "CoverOnlyToolStripMenuItem"
        Me.CoverOnlyToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.CoverOnlyToolStripMenuItem.Text = "Covers Only"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem2.Enabled = False
        Me.ToolStripMenuItem2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripMenuItem2.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(46, 20)
        Me.ToolStripMenuItem2.Text = " Save"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(12, 20)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(41, 20)
        Me.ToolStripMenuItem1.Text = "Skin"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem4.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(22, 20)
        Me.ToolStripMenuItem4.Text = " "
        '
        'RegisterToolStripMenuItem
        '
        Me.RegisterToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RegisterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SupportToolStripMenuItem, Me.RegisterToolStripMenuItem1, Me.AboutToolStripMenuItem})
        Me.RegisterToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
        Me.RegisterToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.RegisterToolStripMenuItem.Text = "Help"
        '
        'SupportToolStripMenuItem
        '
        Me.SupportToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SupportToolStripMenuItem.Name = "SupportToolStripMenuItem"
        Me.SupportToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.SupportToolStripMenuItem.Text = "Support"
        '
        'RegisterToolStripMenuItem1
        '
        Me.RegisterToolStripMenuItem1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RegisterToolStripMenuItem1.Name = "RegisterToolStripMenuItem1"
        Me.RegisterToolStripMenuItem1.Size = New System.Drawing.Size(116, 22)
        Me.RegisterToolStripMenuItem1.Text = "Register"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(22, 20)
        Me.ToolStripMenuItem5.Text = " "
        '
        'BackgroundWorker2
        '
        Me.BackgroundWorker2.WorkerReportsProgress = True
        Me.BackgroundWorker2.WorkerSupportsCancellation = True
        '
        'PTimer
        '
        Me.PTimer.Interval = 1000
        '
        'Tborder
        '
        Me.Tborder.Enabled = True
        Me.Tborder.Interval = 50
        '
        'TabControler
        '
        Me.TabControler.AllowDrop = True
        Me.TabControler.Controls.Add(Me.TabCover)
        Me.TabControler.Controls.Add(Me.TabConvert)
        Me.TabControler.Controls.Add(Me.TabSsearch)
        Me.TabControler.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControler.Location = New System.Drawing.Point(0, 24)
        Me.TabControler.Name = "TabControler"
        Me.TabControler.SelectedIndex = 0
        Me.TabControler.Size = New System.Drawing.Size(1276, 726)
        Me.TabControler.TabIndex = 6
        '
        'TabCover
        '
        Me.TabCover.BackColor = System.Drawing.Color.White
        Me.TabCover.Controls.Add(Me.SC)
        Me.TabCover.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabCover.Location = New System.Drawing.Point(4, 22)
        Me.TabCover.Name = "TabCover"
        Me.TabCover.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCover.Size = New System.Drawing.Size(1268, 700)
        Me.TabCover.TabIndex = 0
        Me.TabCover.Text = "Co v e r"
        Me.TabCover.UseVisualStyleBackColor = True
        '
        'SC
        '
        Me.SC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SC.Location = New System.Drawing.Point(3, 3)
        Me.SC.Name = "SC"
        '
        'SC.Panel1
        '
        Me.SC.Panel1.AllowDrop = True
        Me.SC.Panel1.AutoScroll = True
        Me.SC.Panel1.BackColor = System.Drawing.Color.White
        Me.SC.Panel1.Controls.Add(Me.FL)
        '
        'SC.Panel2
        '
        Me.SC.Panel2.BackColor = System.Drawing.Color.White
        Me.SC.Panel2.Controls.Add(Me.artwork)
        Me.SC.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SC.Panel2.Tag = " "
        Me.SC.Size = New System.Drawing.Size(1262, 694)
        Me.SC.SplitterDistance = 144
        Me.SC.SplitterWidth = 1
        Me.SC.TabIndex = 1
        '
        'FL
        '
        Me.FL.AllowDrop = True
        Me.FL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FL.AutoScroll = True
        Me.FL.BackColor = System.Drawing.Color.White
        Me.FL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FL.ContextMenuStrip = Me.refresh
        Me.FL.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FL.Location = New System.Drawing.Point(0, 3)
        Me.FL.Name = "FL"
        Me.FL.Size = New System.Drawing.Size(145, 692)
        Me.FL.TabIndex = 0
        Me.FL.WrapContents = False
        '
        'artwork
        '
        Me.artwork.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.artwork.AutoScroll = True
        Me.artwork.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.artwork.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.artwork.ForeColor = System.Drawing.Color.White
        Me.artwork.Location = New System.Drawing.Point(6, 473)
        Me.artwork.Name = "artwork"
        Me.artwork.Size = New System.Drawing.Size(1102, 221)
        Me.artwork.TabIndex = 6
        Me.artwork.WrapContents = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Location = New System.Drawing.Point(5, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.White
        Me.SplitContainer1.Panel2.Controls.Add(Me.markedon1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.GBINFO)
        Me.SplitContainer1.Panel2.Controls.Add(Me.foundmov)
        Me.SplitContainer1.Size = New System.Drawing.Size(1103, 469)
        Me.SplitContainer1.SplitterDistance = 540
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.dvdart)
        Me.GroupBox1.Controls.Add(Me.txtsearch)
        Me.GroupBox1.Controls.Add(Me.search2)
        Me.GroupBox1.Controls.Add(Me.search1)
        Me.GroupBox1.Controls.Add(Me.Movieart)
        Me.GroupBox1.Controls.Add(Me.Albumart)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(0, 378)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(538, 89)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Media Type && Search"
        '
        'Button1
        '
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(437, 53)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Search"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'dvdart
        '
        Me.dvdart.AutoSize = True
        Me.dvdart.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dvdart.ForeColor = System.Drawing.Color.Black
        Me.dvdart.Location = New System.Drawing.Point(129, 19)
        Me.dvdart.Name = "dvdart"
        Me.dvdart.Size = New System.Drawing.Size(84, 17)
        Me.dvdart.TabIndex = 2
        Me.dvdart.Text = "DVD Covers"
        Me.dvdart.UseVisualStyleBackColor = False
        '
        'txtsearch
        '
        Me.txtsearch.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.txtsearch.ForeColor = System.Drawing.Color.Black
        Me.txtsearch.Location = New System.Drawing.Point(235, 55)
        Me.txtsearch.Name = "txtsearch"
        Me.txtsearch.Size = New System.Drawing.Size(196, 20)
        Me.txtsearch.TabIndex = 5
        '
        'search2
        '
        Me.search2.AutoSize = True
        Me.search2.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.search2.ForeColor = System.Drawing.Color.Black
        Me.search2.Location = New System.Drawing.Point(129, 55)
        Me.search2.Name = "search2"
        Me.search2.Size = New System.Drawing.Size(99, 17)
        Me.search2.TabIndex = 4
        Me.search2.Text = "Search by entry"
        Me.search2.UseVisualStyleBackColor = False
        '
        'search1
        '
        Me.search1.AutoSize = True
        Me.search1.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.search1.Checked = True
        Me.search1.ForeColor = System.Drawing.Color.Black
        Me.search1.Location = New System.Drawing.Point(8, 55)
        Me.search1.Name = "search1"
        Me.search1.Size = New System.Drawing.Size(115, 17)
        Me.search1.TabIndex = 3
        Me.search1.TabStop = True
        Me.search1.Text = "Search by filename"
        Me.search1.UseVisualStyleBackColor = False
        '
        'Movieart
        '
        Me.Movieart.AutoSize = True
        Me.Movieart.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Movieart.Checked = True
        Me.Movieart.ForeColor = System.Drawing.Color.Black
        Me.Movieart.Location = New System.Drawing.Point(8, 19)
        Me.Movieart.Name = "Movieart"
        Me.Movieart.Size = New System.Drawing.Size(92, 17)
        Me.Movieart.TabIndex = 0
        Me.Movieart.TabStop = True
        Me.Movieart.Text = "Movie Posters"
        Me.Movieart.UseVisualStyleBackColor = False
        '
        'Albumart
        '
        Me.Albumart.AutoSize = True
        Me.Albumart.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Albumart.ForeColor = System.Drawing.Color.Black
        Me.Albumart.Location = New System.Drawing.Point(235, 19)
        Me.Albumart.Name = "Albumart"
        Me.Albumart.Size = New System.Drawing.Size(90, 17)
        Me.Albumart.TabIndex = 1
        Me.Albumart.Text = "Album Covers"
        Me.Albumart.UseVisualStyleBackColor = False
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer2.Location = New System.Drawing.Point(0, -3)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.AutoScroll = True
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.Color.Black
        Me.SplitContainer2.Panel1.Controls.Add(Me.wb1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.GBVIDEO)
        Me.SplitContainer2.Panel1.Controls.Add(Me.livestatus)
        Me.SplitContainer2.Panel1.Controls.Add(Me.thumb_pic)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.Color.White
        Me.SplitContainer2.Panel2Collapsed = True
        Me.SplitContainer2.Size = New System.Drawing.Size(538, 378)
        Me.SplitContainer2.SplitterDistance = 110
        Me.SplitContainer2.SplitterWidth = 5
        Me.SplitContainer2.TabIndex = 1
        '
        'wb1
        '
        Me.wb1.Location = New System.Drawing.Point(331, 239)
        Me.wb1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wb1.Name = "wb1"
        Me.wb1.Size = New System.Drawing.Size(166, 110)
        Me.wb1.TabIndex = 2
        Me.wb1.Visible = False
        '
        'GBVIDEO
        '
        Me.GBVIDEO.Controls.Add(Me.BTN_MARK2)
        Me.GBVIDEO.Controls.Add(Me.M_EpisodeNum)
        Me.GBVIDEO.Controls.Add(Me.M_SeasonNum)
        Me.GBVIDEO.Controls.Add(Me.M_Description)
        Me.GBVIDEO.Controls.Add(Me.M_EpisodeID)
        Me.GBVIDEO.Controls.Add(Me.M_Show)
        Me.GBVIDEO.Controls.Add(Me.Label16)
        Me.GBVIDEO.Controls.Add(Me.Label15)
        Me.GBVIDEO.Controls.Add(Me.Label14)
        Me.GBVIDEO.Controls.Add(Me.Label13)
        Me.GBVIDEO.Controls.Add(Me.Label12)
        Me.GBVIDEO.Location = New System.Drawing.Point(22, 239)
        Me.GBVIDEO.Name = "GBVIDEO"
        Me.GBVIDEO.Size = New System.Drawing.Size(472, 242)
        Me.GBVIDEO.TabIndex = 31
        Me.GBVIDEO.TabStop = False
        Me.GBVIDEO.Visible = False
        '
        'BTN_MARK2
        '
        Me.BTN_MARK2.Location = New System.Drawing.Point(384, 211)
        Me.BTN_MARK2.Name = "BTN_MARK2"
        Me.BTN_MARK2.Size = New System.Drawing.Size(75, 23)
        Me.BTN_MARK2.TabIndex = 40
        Me.BTN_MARK2.Text = "Mark"
        Me.BTN_MARK2.UseVisualStyleBackColor = True
        '
        'M_EpisodeNum
        '
        Me.M_EpisodeNum.Location = New System.Drawing.Point(382, 45)
        Me.M_EpisodeNum.Name = "M_EpisodeNum"
        Me.M_EpisodeNum.Size = New System.Drawing.Size(77, 20)
        Me.M_EpisodeNum.TabIndex = 39
        '
        'M_SeasonNum
        '
        Me.M_SeasonNum.Location = New System.Drawing.Point(382, 13)
        Me.M_SeasonNum.Name = "M_SeasonNum"
        Me.M_SeasonNum.Size = New System.Drawing.Size(77, 20)
        Me.M_SeasonNum.TabIndex = 38
        '
        'M_Description
        '
        Me.M_Description.Location = New System.Drawing.Point(79, 80)
        Me.M_Description.Multiline = True
        Me.M_Description.Name = "M_Description"
        Me.M_Description.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.M_Description.Size = New System.Drawing.Size(380, 123)
        Me.M_Description.TabIndex = 37
        '
        'M_EpisodeID
        '
        Me.M_EpisodeID.Location = New System.Drawing.Point(79, 45)
        Me.M_EpisodeID.Name = "M_EpisodeID"
        Me.M_EpisodeID.Size = New System.Drawing.Size(194, 20)
        Me.M_EpisodeID.TabIndex = 36
        '
        'M_Show
        '
        Me.M_Show.Location = New System.Drawing.Point(79, 13)
        Me.M_Show.Name = "M_Show"
        Me.M_Show.Size = New System.Drawing.Size(194, 20)
        Me.M_Show.TabIndex = 35
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 83)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(60, 13)
        Me.Label16.TabIndex = 34
        Me.Label16.Text = "Description"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(290, 48)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(85, 13)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "Episode Number"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(59, 13)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "Episode ID"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(290, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(83, 13)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Season Number"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 13)
        Me.Label12.TabIndex = 30
        Me.Label12.Text = "Show"
        '
        'livestatus
        '
        Me.livestatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.livestatus.BackColor = System.Drawing.Color.White
        Me.livestatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.livestatus.Controls.Add(Me.plswait)
        Me.livestatus.Controls.Add(Me.lblpercent)
        Me.livestatus.Controls.Add(Me.ProgressBar)
        Me.livestatus.Controls.Add(Me.Label21)
        Me.livestatus.Controls.Add(Me.btncancel)
        Me.livestatus.Controls.Add(Me.upnext)
        Me.livestatus.Controls.Add(Me.Label22)
        Me.livestatus.Controls.Add(Me.currentpic)
        Me.livestatus.Controls.Add(Me.wartwork)
        Me.livestatus.Controls.Add(Me.Label23)
        Me.livestatus.Controls.Add(Me.wmetadata)
        Me.livestatus.Controls.Add(Me.Label20)
        Me.livestatus.Controls.Add(Me.mfilename)
        Me.livestatus.Controls.Add(Me.filenamemedia)
        Me.livestatus.Controls.Add(Me.countdown)
        Me.livestatus.Controls.Add(Me.Label17)
        Me.livestatus.ForeColor = System.Drawing.Color.Black
        Me.livestatus.Location = New System.Drawing.Point(2, 4)
        Me.livestatus.Name = "livestatus"
        Me.livestatus.Size = New System.Drawing.Size(393, 216)
        Me.livestatus.TabIndex = 1
        Me.livestatus.Visible = False
        '
        'plswait
        '
        Me.plswait.AutoSize = True
        Me.plswait.Location = New System.Drawing.Point(19, 196)
        Me.plswait.Name = "plswait"
        Me.plswait.Size = New System.Drawing.Size(122, 13)
        Me.plswait.TabIndex = 15
        Me.plswait.Text = "Processing...Please wait"
        Me.plswait.Visible = False
        '
        'lblpercent
        '
        Me.lblpercent.AutoSize = True
        Me.lblpercent.Location = New System.Drawing.Point(174, 177)
        Me.lblpercent.Name = "lblpercent"
        Me.lblpercent.Size = New System.Drawing.Size(0, 13)
        Me.lblpercent.TabIndex = 14
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(19, 175)
        Me.ProgressBar.Maximum = 0
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(148, 15)
        Me.ProgressBar.Step = 1
        Me.ProgressBar.TabIndex = 13
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Red
        Me.Label21.Location = New System.Drawing.Point(226, 193)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(130, 13)
        Me.Label21.TabIndex = 12
        Me.Label21.Text = "Preparing to cancel..."
        Me.Label21.Visible = False
        '
        'btncancel
        '
        Me.btncancel.Location = New System.Drawing.Point(229, 167)
        Me.btncancel.Name = "btncancel"
        Me.btncancel.Size = New System.Drawing.Size(129, 23)
        Me.btncancel.TabIndex = 11
        Me.btncancel.Text = "Cancel"
        Me.btncancel.UseVisualStyleBackColor = True
        '
        'upnext
        '
        Me.upnext.AutoSize = True
        Me.upnext.Location = New System.Drawing.Point(70, 151)
        Me.upnext.Name = "upnext"
        Me.upnext.Size = New System.Drawing.Size(0, 13)
        Me.upnext.TabIndex = 10
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(16, 151)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(55, 13)
        Me.Label22.TabIndex = 9
        Me.Label22.Text = "Next Up : "
        '
        'currentpic
        '
        Me.currentpic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.currentpic.ImageLocation = ""
        Me.currentpic.Location = New System.Drawing.Point(229, 33)
        Me.currentpic.Name = "currentpic"
        Me.currentpic.Size = New System.Drawing.Size(129, 114)
        Me.currentpic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.currentpic.TabIndex = 8
        Me.currentpic.TabStop = False
        '
        'wartwork
        '
        Me.wartwork.AutoSize = True
        Me.wartwork.Location = New System.Drawing.Point(111, 117)
        Me.wartwork.Name = "wartwork"
        Me.wartwork.Size = New System.Drawing.Size(0, 13)
        Me.wartwork.TabIndex = 7
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(16, 117)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(91, 13)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "Writting Artwork : "
        '
        'wmetadata
        '
        Me.wmetadata.AutoSize = True
        Me.wmetadata.Location = New System.Drawing.Point(111, 82)
        Me.wmetadata.Name = "wmetadata"
        Me.wmetadata.Size = New System.Drawing.Size(0, 13)
        Me.wmetadata.TabIndex = 5
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(16, 82)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(100, 13)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "Writting Metadata : "
        '
        'mfilename
        '
        Me.mfilename.AutoSize = True
        Me.mfilename.Location = New System.Drawing.Point(70, 15)
        Me.mfilename.Name = "mfilename"
        Me.mfilename.Size = New System.Drawing.Size(0, 13)
        Me.mfilename.TabIndex = 3
        '
        'filenamemedia
        '
        Me.filenamemedia.AutoSize = True
        Me.filenamemedia.Location = New System.Drawing.Point(16, 15)
        Me.filenamemedia.Name = "filenamemedia"
        Me.filenamemedia.Size = New System.Drawing.Size(58, 13)
        Me.filenamemedia.TabIndex = 2
        Me.filenamemedia.Text = "Filename : "
        '
        'countdown
        '
        Me.countdown.AutoSize = True
        Me.countdown.Location = New System.Drawing.Point(134, 47)
        Me.countdown.Name = "countdown"
        Me.countdown.Size = New System.Drawing.Size(0, 13)
        Me.countdown.TabIndex = 1
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 47)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(122, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Currently working on file "
        '
        'thumb_pic
        '
        Me.thumb_pic.BackColor = System.Drawing.Color.White
        Me.thumb_pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.thumb_pic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.thumb_pic.Location = New System.Drawing.Point(0, 0)
        Me.thumb_pic.Name = "thumb_pic"
        Me.thumb_pic.Size = New System.Drawing.Size(521, 481)
        Me.thumb_pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.thumb_pic.TabIndex = 0
        Me.thumb_pic.TabStop = False
        '
        'markedon1
        '
        Me.markedon1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.markedon1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.markedon1.Location = New System.Drawing.Point(474, 18)
        Me.markedon1.Name = "markedon1"
        Me.markedon1.Size = New System.Drawing.Size(30, 16)
        Me.markedon1.TabIndex = 31
        Me.markedon1.Text = "Edit"
        Me.markedon1.Visible = False
        '
        'GBINFO
        '
        Me.GBINFO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBINFO.Controls.Add(Me.BTN_MARK1)
        Me.GBINFO.Controls.Add(Me.reviews)
        Me.GBINFO.Controls.Add(Me.namelookup)
        Me.GBINFO.Controls.Add(Me.Label9)
        Me.GBINFO.Controls.Add(Me.M_Genre)
        Me.GBINFO.Controls.Add(Me.Label19)
        Me.GBINFO.Controls.Add(Me.M_BPM)
        Me.GBINFO.Controls.Add(Me.M_Disk1)
        Me.GBINFO.Controls.Add(Me.M_Track1)
        Me.GBINFO.Controls.Add(Me.M_Year)
        Me.GBINFO.Controls.Add(Me.M_Comments)
        Me.GBINFO.Controls.Add(Me.M_Composer)
        Me.GBINFO.Controls.Add(Me.M_Grouping)
        Me.GBINFO.Controls.Add(Me.M_Album)
        Me.GBINFO.Controls.Add(Me.M_Album_Artist)
        Me.GBINFO.Controls.Add(Me.M_Artist)
        Me.GBINFO.Controls.Add(Me.M_Name)
        Me.GBINFO.Controls.Add(Me.Label11)
        Me.GBINFO.Controls.Add(Me.Label10)
        Me.GBINFO.Controls.Add(Me.Label8)
        Me.GBINFO.Controls.Add(Me.Label7)
        Me.GBINFO.Controls.Add(Me.Label6)
        Me.GBINFO.Controls.Add(Me.Label5)
        Me.GBINFO.Controls.Add(Me.Label4)
        Me.GBINFO.Controls.Add(Me.Label3)
        Me.GBINFO.Controls.Add(Me.Label2)
        Me.GBINFO.Controls.Add(Me.Label1)
        Me.GBINFO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GBINFO.Location = New System.Drawing.Point(5, 3)
        Me.GBINFO.Name = "GBINFO"
        Me.GBINFO.Size = New System.Drawing.Size(463, 368)
        Me.GBINFO.TabIndex = 30
        Me.GBINFO.TabStop = False
        '
        'BTN_MARK1
        '
        Me.BTN_MARK1.Location = New System.Drawing.Point(25, 341)
        Me.BTN_MARK1.Name = "BTN_MARK1"
        Me.BTN_MARK1.Size = New System.Drawing.Size(75, 23)
        Me.BTN_MARK1.TabIndex = 64
        Me.BTN_MARK1.Text = "Save to File"
        Me.BTN_MARK1.UseVisualStyleBackColor = True
        '
        'reviews
        '
        Me.reviews.Enabled = False
        Me.reviews.Location = New System.Drawing.Point(334, 10)
        Me.reviews.Name = "reviews"
        Me.reviews.Size = New System.Drawing.Size(75, 23)
        Me.reviews.TabIndex = 65
        Me.reviews.Text = "Reviews"
        Me.reviews.UseVisualStyleBackColor = True
        '
        'namelookup
        '
        Me.namelookup.Location = New System.Drawing.Point(270, 12)
        Me.namelookup.Name = "namelookup"
        Me.namelookup.Size = New System.Drawing.Size(49, 23)
        Me.namelookup.TabIndex = 64
        Me.namelookup.Text = "Search"
        Me.namelookup.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(293, 74)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "Track"
        '
        'M_Genre
        '
        Me.M_Genre.Location = New System.Drawing.Point(95, 125)
        Me.M_Genre.Name = "M_Genre"
        Me.M_Genre.Size = New System.Drawing.Size(174, 20)
        Me.M_Genre.TabIndex = 58
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(22, 132)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(36, 13)
        Me.Label19.TabIndex = 55
        Me.Label19.Text = "Genre"
        '
        'M_BPM
        '
        Me.M_BPM.Location = New System.Drawing.Point(335, 165)
        Me.M_BPM.Name = "M_BPM"
        Me.M_BPM.Size = New System.Drawing.Size(76, 20)
        Me.M_BPM.TabIndex = 54
        Me.M_BPM.Visible = False
        '
        'M_Disk1
        '
        Me.M_Disk1.Location = New System.Drawing.Point(335, 141)
        Me.M_Disk1.Name = "M_Disk1"
        Me.M_Disk1.Size = New System.Drawing.Size(76, 20)
        Me.M_Disk1.TabIndex = 50
        Me.M_Disk1.Visible = False
        '
        'M_Track1
        '
        Me.M_Track1.Location = New System.Drawing.Point(334, 71)
        Me.M_Track1.Name = "M_Track1"
        Me.M_Track1.Size = New System.Drawing.Size(76, 20)
        Me.M_Track1.TabIndex = 48
        '
        'M_Year
        '
        Me.M_Year.Location = New System.Drawing.Point(334, 41)
        Me.M_Year.Name = "M_Year"
        Me.M_Year.Size = New System.Drawing.Size(76, 20)
        Me.M_Year.TabIndex = 47
        '
        'M_Comments
        '
        Me.M_Comments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.M_Comments.Location = New System.Drawing.Point(25, 184)
        Me.M_Comments.Multiline = True
        Me.M_Comments.Name = "M_Comments"
        Me.M_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.M_Comments.Size = New System.Drawing.Size(384, 153)
        Me.M_Comments.TabIndex = 46
        '
        'M_Composer
        '
        Me.M_Composer.Location = New System.Drawing.Point(295, 167)
        Me.M_Composer.Name = "M_Composer"
        Me.M_Composer.Size = New System.Drawing.Size(174, 20)
        Me.M_Composer.TabIndex = 45
        Me.M_Composer.Visible = False
        '
        'M_Grouping
        '
        Me.M_Grouping.Location = New System.Drawing.Point(275, 132)
        Me.M_Grouping.Name = "M_Grouping"
        Me.M_Grouping.Size = New System.Drawing.Size(174, 20)
        Me.M_Grouping.TabIndex = 44
        Me.M_Grouping.Visible = False
        '
        'M_Album
        '
        Me.M_Album.Location = New System.Drawing.Point(95, 97)
        Me.M_Album.Name = "M_Album"
        Me.M_Album.Size = New System.Drawing.Size(174, 20)
        Me.M_Album.TabIndex = 43
        '
        'M_Album_Artist
        '
        Me.M_Album_Artist.Location = New System.Drawing.Point(95, 71)
        Me.M_Album_Artist.Name = "M_Album_Artist"
        Me.M_Album_Artist.Size = New System.Drawing.Size(174, 20)
        Me.M_Album_Artist.TabIndex = 42
        '
        'M_Artist
        '
        Me.M_Artist.Location = New System.Drawing.Point(95, 42)
        Me.M_Artist.Name = "M_Artist"
        Me.M_Artist.Size = New System.Drawing.Size(174, 20)
        Me.M_Artist.TabIndex = 41
        '
        'M_Name
        '
        Me.M_Name.Location = New System.Drawing.Point(95, 12)
        Me.M_Name.Name = "M_Name"
        Me.M_Name.Size = New System.Drawing.Size(174, 20)
        Me.M_Name.TabIndex = 40
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(299, 172)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(30, 13)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "BPM"
        Me.Label11.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(293, 144)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(28, 13)
        Me.Label10.TabIndex = 38
        Me.Label10.Text = "Disk"
        Me.Label10.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(293, 45)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 13)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "Year"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 165)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Description"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(332, 167)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Composer"
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(22, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 13)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Album"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(22, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Album Artist"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(92, 132)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Grouping"
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(22, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Director"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Name"
        '
        'foundmov
        '
        Me.foundmov.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.foundmov.AutoScroll = True
        Me.foundmov.BackColor = System.Drawing.Color.White
        Me.foundmov.Location = New System.Drawing.Point(14, 377)
        Me.foundmov.Name = "foundmov"
        Me.foundmov.Size = New System.Drawing.Size(532, 86)
        Me.foundmov.TabIndex = 63
        '
        'TabConvert
        '
        Me.TabConvert.BackColor = System.Drawing.Color.White
        Me.TabConvert.Controls.Add(Me.SplitContainer3)
        Me.TabConvert.Location = New System.Drawing.Point(4, 22)
        Me.TabConvert.Name = "TabConvert"
        Me.TabConvert.Padding = New System.Windows.Forms.Padding(3)
        Me.TabConvert.Size = New System.Drawing.Size(1268, 700)
        Me.TabConvert.TabIndex = 1
        Me.TabConvert.Text = "C o n v e r t"
        Me.TabConvert.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.DropMediaLV)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer3.Size = New System.Drawing.Size(1262, 694)
        Me.SplitContainer3.SplitterDistance = 410
        Me.SplitContainer3.TabIndex = 0
        '
        'DropMediaLV
        '
        Me.DropMediaLV.AllowColumnReorder = True
        Me.DropMediaLV.AllowDrop = True
        Me.DropMediaLV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DropMediaLV.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.MNaame, Me.MSource, Me.MDuration, Me.MFormat, Me.MSize, Me.MDestination, Me.MNewFormat, Me.MNewSize, Me.MPercentOrg, Me.MTime, Me.MWH})
        Me.DropMediaLV.ContextMenuStrip = Me.CMSClear
        Me.DropMediaLV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DropMediaLV.FullRowSelect = True
        Me.DropMediaLV.GridLines = True
        Me.DropMediaLV.Location = New System.Drawing.Point(0, 0)
        Me.DropMediaLV.MultiSelect = False
        Me.DropMediaLV.Name = "DropMediaLV"
        Me.DropMediaLV.Size = New System.Drawing.Size(1262, 410)
        Me.DropMediaLV.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.DropMediaLV.TabIndex = 4
        Me.DropMediaLV.UseCompatibleStateImageBehavior = False
        Me.DropMediaLV.View = System.Windows.Forms.View.Details
        '
        'MNaame
        '
        Me.MNaame.Text = "Name"
        Me.MNaame.Width = 174
        '
        'MSource
        '
        Me.MSource.Text = "Source"
        Me.MSource.Width = 193
        '
        'MDuration
        '
        Me.MDuration.Text = "Duration"
        Me.MDuration.Width = 105
        '
        'MFormat
        '
        Me.MFormat.Text = "Format"
        Me.MFormat.Width = 82
        '
        'MSize
        '
        Me.MSize.Text = "Size"
        '
        'MDestination
        '
        Me.MDestination.Text = "Destination"
        Me.MDestination.Width = 228
        '
        'MNewFormat
        '
        Me.MNewFormat.Text = "New Format"
        Me.MNewFormat.Width = 86
        '
        'MNewSize
        '
        Me.MNewSize.Text = "New Size"
        Me.MNewSize.Width = 68
        '
        'MPercentOrg
        '
        Me.MPercentOrg.Text = "% of Original"
        Me.MPercentOrg.Width = 75
        '
        'MTime
        '
        Me.MTime.Text = "Time Elapsed"
        Me.MTime.Width = 90
        '
        'MWH
        '
        Me.MWH.Text = "Original W x H"
        Me.MWH.Width = 94
        '
        'CMSClear
        '
        Me.CMSClear.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUCLEAR, Me.PlaySourceFileToolStripMenuItem1})
        Me.CMSClear.Name = "CMSClear"
        Me.CMSClear.ShowImageMargin = False
        Me.CMSClear.Size = New System.Drawing.Size(132, 48)
        '
        'MNUCLEAR
        '
        Me.MNUCLEAR.Name = "MNUCLEAR"
        Me.MNUCLEAR.Size = New System.Drawing.Size(131, 22)
        Me.MNUCLEAR.Text = "Clear"
        '
        'PlaySourceFileToolStripMenuItem1
        '
        Me.PlaySourceFileToolStripMenuItem1.Name = "PlaySourceFileToolStripMenuItem1"
        Me.PlaySourceFileToolStripMenuItem1.Size = New System.Drawing.Size(131, 22)
        Me.PlaySourceFileToolStripMenuItem1.Text = "Play Source File"
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.AutoScroll = True
        Me.SplitContainer4.Panel1.Controls.Add(Me.GroupBox8)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer4.Size = New System.Drawing.Size(1262, 280)
        Me.SplitContainer4.SplitterDistance = 83
        Me.SplitContainer4.TabIndex = 0
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.AFI_ONOFF)
        Me.GroupBox8.Controls.Add(Me.AFI_TRACK)
        Me.GroupBox8.Controls.Add(Me.AFI_YEAR)
        Me.GroupBox8.Controls.Add(Me.AFI_GENRE)
        Me.GroupBox8.Controls.Add(Me.AFI_ALBUM)
        Me.GroupBox8.Controls.Add(Me.AFI_ALBUMARTIST)
        Me.GroupBox8.Controls.Add(Me.AFI_NAME)
        Me.GroupBox8.Controls.Add(Me.AFI_IMAGE)
        Me.GroupBox8.Controls.Add(Me.AFI_DESC)
        Me.GroupBox8.Controls.Add(Me.Label60)
        Me.GroupBox8.Controls.Add(Me.Label58)
        Me.GroupBox8.Controls.Add(Me.Label56)
        Me.GroupBox8.Controls.Add(Me.Label54)
        Me.GroupBox8.Controls.Add(Me.Label52)
        Me.GroupBox8.Controls.Add(Me.Label50)
        Me.GroupBox8.Location = New System.Drawing.Point(3, 2)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(1262, 100)
        Me.GroupBox8.TabIndex = 7
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Audio File Identifier"
        '
        'AFI_ONOFF
        '
        Me.AFI_ONOFF.AutoSize = True
        Me.AFI_ONOFF.Checked = True
        Me.AFI_ONOFF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AFI_ONOFF.Location = New System.Drawing.Point(15, 22)
        Me.AFI_ONOFF.Name = "AFI_ONOFF"
        Me.AFI_ONOFF.Size = New System.Drawing.Size(42, 17)
        Me.AFI_ONOFF.TabIndex = 16
        Me.AFI_ONOFF.Text = "ON"
        Me.AFI_ONOFF.UseVisualStyleBackColor = True
        '
        'AFI_TRACK
        '
        Me.AFI_TRACK.AutoSize = True
        Me.AFI_TRACK.Location = New System.Drawing.Point(478, 76)
        Me.AFI_TRACK.Name = "AFI_TRACK"
        Me.AFI_TRACK.Size = New System.Drawing.Size(0, 13)
        Me.AFI_TRACK.TabIndex = 15
        '
        'AFI_YEAR
        '
        Me.AFI_YEAR.AutoSize = True
        Me.AFI_YEAR.Location = New System.Drawing.Point(478, 49)
        Me.AFI_YEAR.Name = "AFI_YEAR"
        Me.AFI_YEAR.Size = New System.Drawing.Size(0, 13)
        Me.AFI_YEAR.TabIndex = 14
        '
        'AFI_GENRE
        '
        Me.AFI_GENRE.AutoSize = True
        Me.AFI_GENRE.Location = New System.Drawing.Point(478, 23)
        Me.AFI_GENRE.Name = "AFI_GENRE"
        Me.AFI_GENRE.Size = New System.Drawing.Size(0, 13)
        Me.AFI_GENRE.TabIndex = 13
        '
        'AFI_ALBUM
        '
        Me.AFI_ALBUM.AutoSize = True
        Me.AFI_ALBUM.Location = New System.Drawing.Point(151, 75)
        Me.AFI_ALBUM.Name = "AFI_ALBUM"
        Me.AFI_ALBUM.Size = New System.Drawing.Size(0, 13)
        Me.AFI_ALBUM.TabIndex = 12
        '
        'AFI_ALBUMARTIST
        '
        Me.AFI_ALBUMARTIST.AutoSize = True
        Me.AFI_ALBUMARTIST.Location = New System.Drawing.Point(151, 48)
        Me.AFI_ALBUMARTIST.Name = "AFI_ALBUMARTIST"
        Me.AFI_ALBUMARTIST.Size = New System.Drawing.Size(0, 13)
        Me.AFI_ALBUMARTIST.TabIndex = 11
        '
        'AFI_NAME
        '
        Me.AFI_NAME.AutoSize = True
        Me.AFI_NAME.Location = New System.Drawing.Point(151, 22)
        Me.AFI_NAME.Name = "AFI_NAME"
        Me.AFI_NAME.Size = New System.Drawing.Size(0, 13)
        Me.AFI_NAME.TabIndex = 10
        '
        'AFI_IMAGE
        '
        Me.AFI_IMAGE.Location = New System.Drawing.Point(607, 10)
        Me.AFI_IMAGE.Name = "AFI_IMAGE"
        Me.AFI_IMAGE.Size = New System.Drawing.Size(156, 85)
        Me.AFI_IMAGE.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.AFI_IMAGE.TabIndex = 9
        Me.AFI_IMAGE.TabStop = False
        '
        'AFI_DESC
        '
        Me.AFI_DESC.HideSelection = False
        Me.AFI_DESC.Location = New System.Drawing.Point(769, 10)
        Me.AFI_DESC.Multiline = True
        Me.AFI_DESC.Name = "AFI_DESC"
        Me.AFI_DESC.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.AFI_DESC.Size = New System.Drawing.Size(394, 89)
        Me.AFI_DESC.TabIndex = 7
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(424, 76)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(35, 13)
        Me.Label60.TabIndex = 5
        Me.Label60.Text = "Track"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(424, 49)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(29, 13)
        Me.Label58.TabIndex = 4
        Me.Label58.Text = "Year"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(424, 23)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(36, 13)
        Me.Label56.TabIndex = 3
        Me.Label56.Text = "Genre"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(74, 75)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(36, 13)
        Me.Label54.TabIndex = 2
        Me.Label54.Text = "Album"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(74, 48)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(62, 13)
        Me.Label52.TabIndex = 1
        Me.Label52.Text = "Album Artist"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(74, 22)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(35, 13)
        Me.Label50.TabIndex = 0
        Me.Label50.Text = "Name"
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.AutoScroll = True
        Me.SplitContainer5.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer5.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.SplitContainer5.Panel1.Controls.Add(Me.GroupBox2)
        Me.SplitContainer5.Panel1.ForeColor = System.Drawing.Color.Black
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.FinalConvert)
        Me.SplitContainer5.Size = New System.Drawing.Size(1262, 193)
        Me.SplitContainer5.SplitterDistance = 717
        Me.SplitContainer5.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Convert_Video)
        Me.GroupBox2.Controls.Add(Me.saveswitch)
        Me.GroupBox2.Controls.Add(Me.ClearSwitch)
        Me.GroupBox2.Controls.Add(Me.Label48)
        Me.GroupBox2.Controls.Add(Me.CONSwitch)
        Me.GroupBox2.Controls.Add(Me.LinkLabel1)
        Me.GroupBox2.Controls.Add(Me.Label46)
        Me.GroupBox2.Controls.Add(Me.FFMPEGSwitch)
        Me.GroupBox2.Controls.Add(Me.VideoAspectWH)
        Me.GroupBox2.Controls.Add(Me.VideoStartT)
        Me.GroupBox2.Controls.Add(Me.VideoEndT)
        Me.GroupBox2.Controls.Add(Me.commonfilter)
        Me.GroupBox2.Controls.Add(Me.VideoAspect)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.txtVideoW)
        Me.GroupBox2.Controls.Add(Me.MediaFormat)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.mdestfolder)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.MediaMaxOut)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.txtVideoH)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(711, 225)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Output Settings"
        '
        'Convert_Video
        '
        Me.Convert_Video.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Convert_Video.Enabled = False
        Me.Convert_Video.Location = New System.Drawing.Point(630, 200)
        Me.Convert_Video.Name = "Convert_Video"
        Me.Convert_Video.Size = New System.Drawing.Size(75, 20)
        Me.Convert_Video.TabIndex = 17
        Me.Convert_Video.Text = "Convert"
        Me.Convert_Video.UseVisualStyleBackColor = True
        '
        'saveswitch
        '
        Me.saveswitch.AutoSize = True
        Me.saveswitch.Location = New System.Drawing.Point(494, 161)
        Me.saveswitch.Name = "saveswitch"
        Me.saveswitch.Size = New System.Drawing.Size(141, 17)
        Me.saveswitch.TabIndex = 37
        Me.saveswitch.Text = "Save Switch on Convert"
        Me.saveswitch.UseVisualStyleBackColor = True
        '
        'ClearSwitch
        '
        Me.ClearSwitch.AutoSize = True
        Me.ClearSwitch.Location = New System.Drawing.Point(608, 125)
        Me.ClearSwitch.Name = "ClearSwitch"
        Me.ClearSwitch.Size = New System.Drawing.Size(31, 13)
        Me.ClearSwitch.TabIndex = 36
        Me.ClearSwitch.TabStop = True
        Me.ClearSwitch.Text = "Clear"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(491, 124)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(106, 13)
        Me.Label48.TabIndex = 35
        Me.Label48.Text = "Switches Entered"
        '
        'CONSwitch
        '
        Me.CONSwitch.FormattingEnabled = True
        Me.CONSwitch.Location = New System.Drawing.Point(494, 139)
        Me.CONSwitch.Name = "CONSwitch"
        Me.CONSwitch.Size = New System.Drawing.Size(175, 21)
        Me.CONSwitch.TabIndex = 34
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(365, 126)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(62, 13)
        Me.LinkLabel1.TabIndex = 33
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "References"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(140, 126)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(219, 13)
        Me.Label46.TabIndex = 32
        Me.Label46.Text = "Additional Output Switches (Optional)"
        '
        'FFMPEGSwitch
        '
        Me.FFMPEGSwitch.Location = New System.Drawing.Point(143, 140)
        Me.FFMPEGSwitch.Name = "FFMPEGSwitch"
        Me.FFMPEGSwitch.Size = New System.Drawing.Size(321, 20)
        Me.FFMPEGSwitch.TabIndex = 31
        '
        'VideoAspectWH
        '
        Me.VideoAspectWH.Enabled = False
        Me.VideoAspectWH.LargeChange = 1
        Me.VideoAspectWH.Location = New System.Drawing.Point(12, 120)
        Me.VideoAspectWH.Name = "VideoAspectWH"
        Me.VideoAspectWH.Size = New System.Drawing.Size(88, 17)
        Me.VideoAspectWH.TabIndex = 30
        '
        'VideoStartT
        '
        Me.VideoStartT.Location = New System.Drawing.Point(338, 97)
        Me.VideoStartT.Name = "VideoStartT"
        Me.VideoStartT.Size = New System.Drawing.Size(60, 20)
        Me.VideoStartT.TabIndex = 28
        '
        'VideoEndT
        '
        Me.VideoEndT.Location = New System.Drawing.Point(494, 98)
        Me.VideoEndT.Name = "VideoEndT"
        Me.VideoEndT.Size = New System.Drawing.Size(55, 20)
        Me.VideoEndT.TabIndex = 27
        '
        'commonfilter
        '
        Me.commonfilter.AutoSize = True
        Me.commonfilter.Location = New System.Drawing.Point(131, 34)
        Me.commonfilter.Name = "commonfilter"
        Me.commonfilter.Size = New System.Drawing.Size(88, 13)
        Me.commonfilter.TabIndex = 26
        Me.commonfilter.TabStop = True
        Me.commonfilter.Text = "Common Formats"
        '
        'VideoAspect
        '
        Me.VideoAspect.AutoSize = True
        Me.VideoAspect.Location = New System.Drawing.Point(12, 140)
        Me.VideoAspect.Name = "VideoAspect"
        Me.VideoAspect.Size = New System.Drawing.Size(102, 17)
        Me.VideoAspect.TabIndex = 25
        Me.VideoAspect.Text = "Maintain Aspect"
        Me.VideoAspect.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(49, 104)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(13, 13)
        Me.Label35.TabIndex = 24
        Me.Label35.Text = "x"
        '
        'txtVideoW
        '
        Me.txtVideoW.Location = New System.Drawing.Point(12, 97)
        Me.txtVideoW.Name = "txtVideoW"
        Me.txtVideoW.Size = New System.Drawing.Size(31, 20)
        Me.txtVideoW.TabIndex = 21
        '
        'MediaFormat
        '
        Me.MediaFormat.FormattingEnabled = True
        Me.MediaFormat.Location = New System.Drawing.Point(10, 48)
        Me.MediaFormat.Name = "MediaFormat"
        Me.MediaFormat.Size = New System.Drawing.Size(311, 21)
        Me.MediaFormat.TabIndex = 20
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(7, 31)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(118, 13)
        Me.Label32.TabIndex = 19
        Me.Label32.Text = "*Destination Format"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(645, 44)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 23)
        Me.Button3.TabIndex = 18
        Me.Button3.Text = "..."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'mdestfolder
        '
        Me.mdestfolder.Location = New System.Drawing.Point(338, 47)
        Me.mdestfolder.Name = "mdestfolder"
        Me.mdestfolder.Size = New System.Drawing.Size(301, 20)
        Me.mdestfolder.TabIndex = 16
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(335, 31)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(175, 13)
        Me.Label31.TabIndex = 15
        Me.Label31.Text = "Destination (blank for source)"
        '
        'MediaMaxOut
        '
        Me.MediaMaxOut.Location = New System.Drawing.Point(143, 98)
        Me.MediaMaxOut.Name = "MediaMaxOut"
        Me.MediaMaxOut.Size = New System.Drawing.Size(39, 20)
        Me.MediaMaxOut.TabIndex = 14
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(140, 81)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(130, 13)
        Me.Label30.TabIndex = 13
        Me.Label30.Text = "Max Output Size (MB)"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(491, 81)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(150, 13)
        Me.Label29.TabIndex = 8
        Me.Label29.Text = "Duration Time (hh:mm:ss)"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(335, 81)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(129, 13)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "Start Time (hh:mm:ss)"
        '
        'txtVideoH
        '
        Me.txtVideoH.Location = New System.Drawing.Point(69, 97)
        Me.txtVideoH.Name = "txtVideoH"
        Me.txtVideoH.Size = New System.Drawing.Size(31, 20)
        Me.txtVideoH.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(7, 81)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(114, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Video Size (W x H)"
        '
        'FinalConvert
        '
        Me.FinalConvert.AutoScroll = True
        Me.FinalConvert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FinalConvert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FinalConvert.Location = New System.Drawing.Point(0, 0)
        Me.FinalConvert.Name = "FinalConvert"
        Me.FinalConvert.Size = New System.Drawing.Size(541, 193)
        Me.FinalConvert.TabIndex = 6
        '
        'TabSsearch
        '
        Me.TabSsearch.Controls.Add(Me.GRPQuick)
        Me.TabSsearch.Controls.Add(Me.GroupBox7)
        Me.TabSsearch.Controls.Add(Me.FoundMediaTN)
        Me.TabSsearch.Controls.Add(Me.GroupBox4)
        Me.TabSsearch.Controls.Add(Me.GroupBox3)
        Me.TabSsearch.Controls.Add(Me.GroupBox5)
        Me.TabSsearch.Location = New System.Drawing.Point(4, 22)
        Me.TabSsearch.Name = "TabSsearch"
        Me.TabSsearch.Size = New System.Drawing.Size(1268, 700)
        Me.TabSsearch.TabIndex = 2
        Me.TabSsearch.Text = "S e a r c h "
        Me.TabSsearch.UseVisualStyleBackColor = True
        '
        'GRPQuick
        '
        Me.GRPQuick.Controls.Add(Me.FlowQuick)
        Me.GRPQuick.Location = New System.Drawing.Point(385, 11)
        Me.GRPQuick.Name = "GRPQuick"
        Me.GRPQuick.Size = New System.Drawing.Size(491, 94)
        Me.GRPQuick.TabIndex = 35
        Me.GRPQuick.TabStop = False
        Me.GRPQuick.Text = "Quick Look"
        '
        'FlowQuick
        '
        Me.FlowQuick.AutoScroll = True
        Me.FlowQuick.Location = New System.Drawing.Point(6, 19)
        Me.FlowQuick.Name = "FlowQuick"
        Me.FlowQuick.Size = New System.Drawing.Size(479, 67)
        Me.FlowQuick.TabIndex = 0
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button5)
        Me.GroupBox7.Controls.Add(Me.lbldbcount)
        Me.GroupBox7.Controls.Add(Me.Label44)
        Me.GroupBox7.Controls.Add(Me.Button7)
        Me.GroupBox7.Controls.Add(Me.Button6)
        Me.GroupBox7.Location = New System.Drawing.Point(882, 11)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(323, 94)
        Me.GroupBox7.TabIndex = 34
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Database Utilities"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(192, 22)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(103, 23)
        Me.Button5.TabIndex = 7
        Me.Button5.Text = "Clean Database"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'lbldbcount
        '
        Me.lbldbcount.AutoSize = True
        Me.lbldbcount.Location = New System.Drawing.Point(95, 27)
        Me.lbldbcount.Name = "lbldbcount"
        Me.lbldbcount.Size = New System.Drawing.Size(21, 13)
        Me.lbldbcount.TabIndex = 6
        Me.lbldbcount.Text = "XX"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(17, 27)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(82, 13)
        Me.Label44.TabIndex = 5
        Me.Label44.Text = "Record Count : "
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(192, 54)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(103, 23)
        Me.Button7.TabIndex = 4
        Me.Button7.Text = "Clear Database"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(18, 54)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(155, 23)
        Me.Button6.TabIndex = 3
        Me.Button6.Text = "Compact/ Repair Database"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'FoundMediaTN
        '
        Me.FoundMediaTN.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FoundMediaTN.AutoScroll = True
        Me.FoundMediaTN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FoundMediaTN.ContextMenuStrip = Me.CMSSearch
        Me.FoundMediaTN.Location = New System.Drawing.Point(22, 260)
        Me.FoundMediaTN.Name = "FoundMediaTN"
        Me.FoundMediaTN.Size = New System.Drawing.Size(801, 432)
        Me.FoundMediaTN.TabIndex = 31
        '
        'CMSSearch
        '
        Me.CMSSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem10, Me.ToolStripSeparator3, Me.ToolStripMenuItem6, Me.ToolStripSeparator4, Me.ToolStripMenuItem8, Me.ToolStripSeparator6, Me.ToolStripMenuItem9, Me.ToolStripSeparator5, Me.ToolStripMenuItem11, Me.ToolStripSeparator7, Me.ToolStripMenuItem7})
        Me.CMSSearch.Name = "CMSSearch"
        Me.CMSSearch.ShowImageMargin = False
        Me.CMSSearch.Size = New System.Drawing.Size(184, 166)
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(183, 22)
        Me.ToolStripMenuItem10.Text = "Show Checkboxes Only"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(180, 6)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(183, 22)
        Me.ToolStripMenuItem6.Text = "Select All"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(180, 6)
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewSetToolStripMenuItem, Me.AppendSetToolStripMenuItem})
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(183, 22)
        Me.ToolStripMenuItem8.Text = "Copy Selected to Cover"
        '
        'NewSetToolStripMenuItem
        '
        Me.NewSetToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.NewSetToolStripMenuItem.Name = "NewSetToolStripMenuItem"
        Me.NewSetToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.NewSetToolStripMenuItem.Text = "New List"
        '
        'AppendSetToolStripMenuItem
        '
        Me.AppendSetToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AppendSetToolStripMenuItem.Name = "AppendSetToolStripMenuItem"
        Me.AppendSetToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.AppendSetToolStripMenuItem.Text = "Append List"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(180, 6)
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewSetToolStripMenuItem1, Me.AppendSetToolStripMenuItem1})
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(183, 22)
        Me.ToolStripMenuItem9.Text = "Copy Selected to Convert"
        '
        'NewSetToolStripMenuItem1
        '
        Me.NewSetToolStripMenuItem1.Name = "NewSetToolStripMenuItem1"
        Me.NewSetToolStripMenuItem1.Size = New System.Drawing.Size(137, 22)
        Me.NewSetToolStripMenuItem1.Text = "New List"
        '
        'AppendSetToolStripMenuItem1
        '
        Me.AppendSetToolStripMenuItem1.Name = "AppendSetToolStripMenuItem1"
        Me.AppendSetToolStripMenuItem1.Size = New System.Drawing.Size(137, 22)
        Me.AppendSetToolStripMenuItem1.Text = "Append List"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(180, 6)
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(183, 22)
        Me.ToolStripMenuItem11.Text = "Remove Selected Files"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(180, 6)
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(183, 22)
        Me.ToolStripMenuItem7.Text = "Remove Checkboxes"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.label25)
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Controls.Add(Me.dirfilelist)
        Me.GroupBox4.Controls.Add(Me.label26)
        Me.GroupBox4.Controls.Add(Me.filesfound)
        Me.GroupBox4.Controls.Add(Me.fsearched)
        Me.GroupBox4.Location = New System.Drawing.Point(22, 11)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(357, 94)
        Me.GroupBox4.TabIndex = 30
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Search for files"
        '
        'label25
        '
        Me.label25.AutoSize = True
        Me.label25.Location = New System.Drawing.Point(15, 27)
        Me.label25.Name = "label25"
        Me.label25.Size = New System.Drawing.Size(56, 13)
        Me.label25.TabIndex = 3
        Me.label25.Text = "Searched:"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(294, 63)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(55, 23)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "Search"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'dirfilelist
        '
        Me.dirfilelist.AutoSize = True
        Me.dirfilelist.Location = New System.Drawing.Point(18, 44)
        Me.dirfilelist.Name = "dirfilelist"
        Me.dirfilelist.Size = New System.Drawing.Size(0, 13)
        Me.dirfilelist.TabIndex = 1
        '
        'label26
        '
        Me.label26.AutoSize = True
        Me.label26.Location = New System.Drawing.Point(123, 27)
        Me.label26.Name = "label26"
        Me.label26.Size = New System.Drawing.Size(64, 13)
        Me.label26.TabIndex = 2
        Me.label26.Text = "Files Found:"
        '
        'filesfound
        '
        Me.filesfound.AutoSize = True
        Me.filesfound.Location = New System.Drawing.Point(189, 27)
        Me.filesfound.Name = "filesfound"
        Me.filesfound.Size = New System.Drawing.Size(0, 13)
        Me.filesfound.TabIndex = 5
        '
        'fsearched
        '
        Me.fsearched.AutoSize = True
        Me.fsearched.Location = New System.Drawing.Point(73, 27)
        Me.fsearched.Name = "fsearched"
        Me.fsearched.Size = New System.Drawing.Size(0, 13)
        Me.fsearched.TabIndex = 4
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.BTNSEARCH)
        Me.GroupBox3.Controls.Add(Me.Label43)
        Me.GroupBox3.Controls.Add(Me.SearchDBD)
        Me.GroupBox3.Controls.Add(Me.CBRUNAMT)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.Label42)
        Me.GroupBox3.Controls.Add(Me.CBWH)
        Me.GroupBox3.Controls.Add(Me.CBDirector)
        Me.GroupBox3.Controls.Add(Me.CBFPS)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Controls.Add(Me.Label41)
        Me.GroupBox3.Controls.Add(Me.CBRELEASEDAMT)
        Me.GroupBox3.Controls.Add(Me.CBFilename)
        Me.GroupBox3.Controls.Add(Me.CBSIZEAMT)
        Me.GroupBox3.Controls.Add(Me.Label37)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.CBFormat)
        Me.GroupBox3.Controls.Add(Me.CBRuntime)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.CBRated)
        Me.GroupBox3.Controls.Add(Me.CBYear)
        Me.GroupBox3.Controls.Add(Me.CBGenre)
        Me.GroupBox3.Controls.Add(Me.CBGB)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Location = New System.Drawing.Point(22, 111)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1183, 135)
        Me.GroupBox3.TabIndex = 29
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Search Filters"
        '
        'BTNSEARCH
        '
        Me.BTNSEARCH.Location = New System.Drawing.Point(663, 45)
        Me.BTNSEARCH.Name = "BTNSEARCH"
        Me.BTNSEARCH.Size = New System.Drawing.Size(52, 23)
        Me.BTNSEARCH.TabIndex = 34
        Me.BTNSEARCH.Text = "Update"
        Me.BTNSEARCH.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(412, 30)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(246, 13)
        Me.Label43.TabIndex = 33
        Me.Label43.Text = "Description Contains  ( separate key words with ',' )"
        '
        'SearchDBD
        '
        Me.SearchDBD.Location = New System.Drawing.Point(415, 46)
        Me.SearchDBD.Name = "SearchDBD"
        Me.SearchDBD.Size = New System.Drawing.Size(247, 20)
        Me.SearchDBD.TabIndex = 32
        '
        'CBRUNAMT
        '
        Me.CBRUNAMT.FormattingEnabled = True
        Me.CBRUNAMT.Items.AddRange(New Object() {"", "=", ">", "<"})
        Me.CBRUNAMT.Location = New System.Drawing.Point(1029, 46)
        Me.CBRUNAMT.Name = "CBRUNAMT"
        Me.CBRUNAMT.Size = New System.Drawing.Size(31, 21)
        Me.CBRUNAMT.TabIndex = 31
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(412, 79)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(78, 13)
        Me.Label38.TabIndex = 20
        Me.Label38.Text = "Director / Artist"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(742, 79)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(100, 13)
        Me.Label42.TabIndex = 28
        Me.Label42.Text = "Frames Per Second"
        '
        'CBWH
        '
        Me.CBWH.FormattingEnabled = True
        Me.CBWH.Location = New System.Drawing.Point(924, 95)
        Me.CBWH.Name = "CBWH"
        Me.CBWH.Size = New System.Drawing.Size(89, 21)
        Me.CBWH.TabIndex = 25
        '
        'CBDirector
        '
        Me.CBDirector.FormattingEnabled = True
        Me.CBDirector.Location = New System.Drawing.Point(415, 95)
        Me.CBDirector.Name = "CBDirector"
        Me.CBDirector.Size = New System.Drawing.Size(247, 21)
        Me.CBDirector.TabIndex = 19
        '
        'CBFPS
        '
        Me.CBFPS.FormattingEnabled = True
        Me.CBFPS.Location = New System.Drawing.Point(747, 95)
        Me.CBFPS.Name = "CBFPS"
        Me.CBFPS.Size = New System.Drawing.Size(171, 21)
        Me.CBFPS.TabIndex = 27
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(15, 30)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(54, 13)
        Me.Label28.TabIndex = 10
        Me.Label28.Text = "File Name"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(1029, 93)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(135, 23)
        Me.Button4.TabIndex = 8
        Me.Button4.Text = "Refresh Listings"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(744, 30)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(27, 13)
        Me.Label36.TabIndex = 16
        Me.Label36.Text = "Size"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(922, 79)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(37, 13)
        Me.Label41.TabIndex = 26
        Me.Label41.Text = "W x H"
        '
        'CBRELEASEDAMT
        '
        Me.CBRELEASEDAMT.FormattingEnabled = True
        Me.CBRELEASEDAMT.Items.AddRange(New Object() {"", "=", ">", "<"})
        Me.CBRELEASEDAMT.Location = New System.Drawing.Point(899, 46)
        Me.CBRELEASEDAMT.Name = "CBRELEASEDAMT"
        Me.CBRELEASEDAMT.Size = New System.Drawing.Size(31, 21)
        Me.CBRELEASEDAMT.TabIndex = 30
        '
        'CBFilename
        '
        Me.CBFilename.FormattingEnabled = True
        Me.CBFilename.Location = New System.Drawing.Point(15, 47)
        Me.CBFilename.Name = "CBFilename"
        Me.CBFilename.Size = New System.Drawing.Size(373, 21)
        Me.CBFilename.TabIndex = 9
        '
        'CBSIZEAMT
        '
        Me.CBSIZEAMT.FormattingEnabled = True
        Me.CBSIZEAMT.Items.AddRange(New Object() {"", "=", ">", "<"})
        Me.CBSIZEAMT.Location = New System.Drawing.Point(745, 46)
        Me.CBSIZEAMT.Name = "CBSIZEAMT"
        Me.CBSIZEAMT.Size = New System.Drawing.Size(31, 21)
        Me.CBSIZEAMT.TabIndex = 29
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(244, 79)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(39, 13)
        Me.Label37.TabIndex = 18
        Me.Label37.Text = "Format"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(1026, 30)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(53, 13)
        Me.Label40.TabIndex = 24
        Me.Label40.Text = "Run Time"
        '
        'CBFormat
        '
        Me.CBFormat.FormattingEnabled = True
        Me.CBFormat.Location = New System.Drawing.Point(247, 95)
        Me.CBFormat.Name = "CBFormat"
        Me.CBFormat.Size = New System.Drawing.Size(141, 21)
        Me.CBFormat.TabIndex = 17
        '
        'CBRuntime
        '
        Me.CBRuntime.FormattingEnabled = True
        Me.CBRuntime.Location = New System.Drawing.Point(1066, 46)
        Me.CBRuntime.Name = "CBRuntime"
        Me.CBRuntime.Size = New System.Drawing.Size(98, 21)
        Me.CBRuntime.TabIndex = 23
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(174, 79)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(36, 13)
        Me.Label34.TabIndex = 14
        Me.Label34.Text = "Rated"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(896, 30)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(52, 13)
        Me.Label39.TabIndex = 22
        Me.Label39.Text = "Released"
        '
        'CBRated
        '
        Me.CBRated.FormattingEnabled = True
        Me.CBRated.Location = New System.Drawing.Point(177, 95)
        Me.CBRated.Name = "CBRated"
        Me.CBRated.Size = New System.Drawing.Size(52, 21)
        Me.CBRated.TabIndex = 13
        '
        'CBYear
        '
        Me.CBYear.FormattingEnabled = True
        Me.CBYear.Location = New System.Drawing.Point(936, 46)
        Me.CBYear.Name = "CBYear"
        Me.CBYear.Size = New System.Drawing.Size(74, 21)
        Me.CBYear.TabIndex = 21
        '
        'CBGenre
        '
        Me.CBGenre.FormattingEnabled = True
        Me.CBGenre.Location = New System.Drawing.Point(15, 95)
        Me.CBGenre.Name = "CBGenre"
        Me.CBGenre.Size = New System.Drawing.Size(142, 21)
        Me.CBGenre.TabIndex = 11
        '
        'CBGB
        '
        Me.CBGB.FormattingEnabled = True
        Me.CBGB.Location = New System.Drawing.Point(782, 46)
        Me.CBGB.MaxLength = 200
        Me.CBGB.Name = "CBGB"
        Me.CBGB.Size = New System.Drawing.Size(98, 21)
        Me.CBGB.TabIndex = 15
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(12, 79)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(36, 13)
        Me.Label33.TabIndex = 12
        Me.Label33.Text = "Genre"
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.MoviePanel)
        Me.GroupBox5.Location = New System.Drawing.Point(832, 256)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(373, 830)
        Me.GroupBox5.TabIndex = 33
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "File Details"
        '
        'MoviePanel
        '
        Me.MoviePanel.AutoScroll = True
        Me.MoviePanel.Controls.Add(Me.GroupBox6)
        Me.MoviePanel.Controls.Add(Me.FoundMovieImg)
        Me.MoviePanel.Controls.Add(Me.LnkPlayMovie)
        Me.MoviePanel.Controls.Add(Me.LnkReviews)
        Me.MoviePanel.Location = New System.Drawing.Point(12, 14)
        Me.MoviePanel.Name = "MoviePanel"
        Me.MoviePanel.Size = New System.Drawing.Size(361, 649)
        Me.MoviePanel.TabIndex = 0
        Me.MoviePanel.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblhidereview)
        Me.GroupBox6.Controls.Add(Me.lblhideplay)
        Me.GroupBox6.Controls.Add(Me.SEdecription)
        Me.GroupBox6.Controls.Add(Me.SEVideototal)
        Me.GroupBox6.Controls.Add(Me.Label65)
        Me.GroupBox6.Controls.Add(Me.SEVideodata)
        Me.GroupBox6.Controls.Add(Me.Label63)
        Me.GroupBox6.Controls.Add(Me.SEaudiobit)
        Me.GroupBox6.Controls.Add(Me.Label61)
        Me.GroupBox6.Controls.Add(Me.SEwh)
        Me.GroupBox6.Controls.Add(Me.Label59)
        Me.GroupBox6.Controls.Add(Me.SEruntime)
        Me.GroupBox6.Controls.Add(Me.Label57)
        Me.GroupBox6.Controls.Add(Me.SEgenre)
        Me.GroupBox6.Controls.Add(Me.Label55)
        Me.GroupBox6.Controls.Add(Me.SEreleased)
        Me.GroupBox6.Controls.Add(Me.Label53)
        Me.GroupBox6.Controls.Add(Me.SErated)
        Me.GroupBox6.Controls.Add(Me.Label51)
        Me.GroupBox6.Controls.Add(Me.SEartist)
        Me.GroupBox6.Controls.Add(Me.Label49)
        Me.GroupBox6.Controls.Add(Me.SEsize)
        Me.GroupBox6.Controls.Add(Me.Label47)
        Me.GroupBox6.Controls.Add(Me.SEformat)
        Me.GroupBox6.Controls.Add(Me.Label45)
        Me.GroupBox6.Controls.Add(Me.SEtitle)
        Me.GroupBox6.Controls.Add(Me.Label27)
        Me.GroupBox6.Location = New System.Drawing.Point(15, 357)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(295, 574)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        '
        'lblhidereview
        '
        Me.lblhidereview.AutoSize = True
        Me.lblhidereview.Location = New System.Drawing.Point(72, 485)
        Me.lblhidereview.Name = "lblhidereview"
        Me.lblhidereview.Size = New System.Drawing.Size(45, 13)
        Me.lblhidereview.TabIndex = 28
        Me.lblhidereview.Text = "Label44"
        Me.lblhidereview.Visible = False
        '
        'lblhideplay
        '
        Me.lblhideplay.AutoSize = True
        Me.lblhideplay.Location = New System.Drawing.Point(13, 485)
        Me.lblhideplay.Name = "lblhideplay"
        Me.lblhideplay.Size = New System.Drawing.Size(45, 13)
        Me.lblhideplay.TabIndex = 27
        Me.lblhideplay.Text = "Label43"
        Me.lblhideplay.Visible = False
        '
        'SEdecription
        '
        Me.SEdecription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SEdecription.Location = New System.Drawing.Point(16, 299)
        Me.SEdecription.Multiline = True
        Me.SEdecription.Name = "SEdecription"
        Me.SEdecription.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SEdecription.Size = New System.Drawing.Size(264, 239)
        Me.SEdecription.TabIndex = 24
        '
        'SEVideototal
        '
        Me.SEVideototal.AutoSize = True
        Me.SEVideototal.Location = New System.Drawing.Point(121, 268)
        Me.SEVideototal.Name = "SEVideototal"
        Me.SEVideototal.Size = New System.Drawing.Size(45, 13)
        Me.SEVideototal.TabIndex = 23
        Me.SEVideototal.Text = "Label64"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(13, 268)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(103, 13)
        Me.Label65.TabIndex = 22
        Me.Label65.Text = "Video Total Bitrate : "
        '
        'SEVideodata
        '
        Me.SEVideodata.AutoSize = True
        Me.SEVideodata.Location = New System.Drawing.Point(121, 245)
        Me.SEVideodata.Name = "SEVideodata"
        Me.SEVideodata.Size = New System.Drawing.Size(45, 13)
        Me.SEVideodata.TabIndex = 21
        Me.SEVideodata.Text = "Label62"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(13, 245)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(90, 13)
        Me.Label63.TabIndex = 20
        Me.Label63.Text = "Video Datarate  : "
        '
        'SEaudiobit
        '
        Me.SEaudiobit.AutoSize = True
        Me.SEaudiobit.Location = New System.Drawing.Point(121, 222)
        Me.SEaudiobit.Name = "SEaudiobit"
        Me.SEaudiobit.Size = New System.Drawing.Size(45, 13)
        Me.SEaudiobit.TabIndex = 19
        Me.SEaudiobit.Text = "Label60"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(13, 222)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(79, 13)
        Me.Label61.TabIndex = 18
        Me.Label61.Text = "Audio Bitrate  : "
        '
        'SEwh
        '
        Me.SEwh.AutoSize = True
        Me.SEwh.Location = New System.Drawing.Point(121, 200)
        Me.SEwh.Name = "SEwh"
        Me.SEwh.Size = New System.Drawing.Size(45, 13)
        Me.SEwh.TabIndex = 17
        Me.SEwh.Text = "Label58"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(13, 200)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(49, 13)
        Me.Label59.TabIndex = 16
        Me.Label59.Text = "W x H  : "
        '
        'SEruntime
        '
        Me.SEruntime.AutoSize = True
        Me.SEruntime.Location = New System.Drawing.Point(121, 181)
        Me.SEruntime.Name = "SEruntime"
        Me.SEruntime.Size = New System.Drawing.Size(45, 13)
        Me.SEruntime.TabIndex = 15
        Me.SEruntime.Text = "Label56"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(13, 181)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(55, 13)
        Me.Label57.TabIndex = 14
        Me.Label57.Text = "Runtime : "
        '
        'SEgenre
        '
        Me.SEgenre.AutoSize = True
        Me.SEgenre.Location = New System.Drawing.Point(121, 114)
        Me.SEgenre.Name = "SEgenre"
        Me.SEgenre.Size = New System.Drawing.Size(45, 13)
        Me.SEgenre.TabIndex = 13
        Me.SEgenre.Text = "Label54"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(13, 114)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(45, 13)
        Me.Label55.TabIndex = 12
        Me.Label55.Text = "Genre : "
        '
        'SEreleased
        '
        Me.SEreleased.AutoSize = True
        Me.SEreleased.Location = New System.Drawing.Point(121, 136)
        Me.SEreleased.Name = "SEreleased"
        Me.SEreleased.Size = New System.Drawing.Size(45, 13)
        Me.SEreleased.TabIndex = 11
        Me.SEreleased.Text = "Label52"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(13, 136)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(61, 13)
        Me.Label53.TabIndex = 10
        Me.Label53.Text = "Released : "
        '
        'SErated
        '
        Me.SErated.AutoSize = True
        Me.SErated.Location = New System.Drawing.Point(121, 159)
        Me.SErated.Name = "SErated"
        Me.SErated.Size = New System.Drawing.Size(45, 13)
        Me.SErated.TabIndex = 9
        Me.SErated.Text = "Label50"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(13, 159)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(45, 13)
        Me.Label51.TabIndex = 8
        Me.Label51.Text = "Rated : "
        '
        'SEartist
        '
        Me.SEartist.AutoSize = True
        Me.SEartist.Location = New System.Drawing.Point(121, 91)
        Me.SEartist.Name = "SEartist"
        Me.SEartist.Size = New System.Drawing.Size(45, 13)
        Me.SEartist.TabIndex = 7
        Me.SEartist.Text = "Label48"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(13, 91)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(87, 13)
        Me.Label49.TabIndex = 6
        Me.Label49.Text = "Director / Artist : "
        '
        'SEsize
        '
        Me.SEsize.AutoSize = True
        Me.SEsize.Location = New System.Drawing.Point(121, 43)
        Me.SEsize.Name = "SEsize"
        Me.SEsize.Size = New System.Drawing.Size(45, 13)
        Me.SEsize.TabIndex = 5
        Me.SEsize.Text = "Label46"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(13, 43)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(36, 13)
        Me.Label47.TabIndex = 4
        Me.Label47.Text = "Size : "
        '
        'SEformat
        '
        Me.SEformat.AutoSize = True
        Me.SEformat.Location = New System.Drawing.Point(121, 68)
        Me.SEformat.Name = "SEformat"
        Me.SEformat.Size = New System.Drawing.Size(45, 13)
        Me.SEformat.TabIndex = 3
        Me.SEformat.Text = "Label44"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(13, 68)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(48, 13)
        Me.Label45.TabIndex = 2
        Me.Label45.Text = "Format : "
        '
        'SEtitle
        '
        Me.SEtitle.AutoSize = True
        Me.SEtitle.Location = New System.Drawing.Point(121, 20)
        Me.SEtitle.Name = "SEtitle"
        Me.SEtitle.Size = New System.Drawing.Size(45, 13)
        Me.SEtitle.TabIndex = 1
        Me.SEtitle.Text = "Label43"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(13, 20)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(36, 13)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Title : "
        '
        'FoundMovieImg
        '
        Me.FoundMovieImg.Location = New System.Drawing.Point(15, 16)
        Me.FoundMovieImg.Name = "FoundMovieImg"
        Me.FoundMovieImg.Size = New System.Drawing.Size(295, 316)
        Me.FoundMovieImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.FoundMovieImg.TabIndex = 0
        Me.FoundMovieImg.TabStop = False
        '
        'LnkPlayMovie
        '
        Me.LnkPlayMovie.AutoSize = True
        Me.LnkPlayMovie.Location = New System.Drawing.Point(53, 336)
        Me.LnkPlayMovie.Name = "LnkPlayMovie"
        Me.LnkPlayMovie.Size = New System.Drawing.Size(27, 13)
        Me.LnkPlayMovie.TabIndex = 25
        Me.LnkPlayMovie.TabStop = True
        Me.LnkPlayMovie.Text = "Play"
        '
        'LnkReviews
        '
        Me.LnkReviews.AutoSize = True
        Me.LnkReviews.Location = New System.Drawing.Point(227, 336)
        Me.LnkReviews.Name = "LnkReviews"
        Me.LnkReviews.Size = New System.Drawing.Size(48, 13)
        Me.LnkReviews.TabIndex = 26
        Me.LnkReviews.TabStop = True
        Me.LnkReviews.Text = "Reviews"
        '
        'ConvertMenu
        '
        Me.ConvertMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopySelectedToCoverToolStripMenuItem})
        Me.ConvertMenu.Name = "ConvertMenu"
        Me.ConvertMenu.ShowImageMargin = False
        Me.ConvertMenu.Size = New System.Drawing.Size(173, 26)
        '
        'CopySelectedToCoverToolStripMenuItem
        '
        Me.CopySelectedToCoverToolStripMenuItem.Name = "CopySelectedToCoverToolStripMenuItem"
        Me.CopySelectedToCoverToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.CopySelectedToCoverToolStripMenuItem.Text = "Copy Selected to Cover"
        '
        'BackgroundWorker3
        '
        Me.BackgroundWorker3.WorkerReportsProgress = True
        Me.BackgroundWorker3.WorkerSupportsCancellation = True
        '
        'readoutput
        '
        Me.readoutput.Interval = 50
        '
        'BackgroundWorker4
        '
        Me.BackgroundWorker4.WorkerReportsProgress = True
        Me.BackgroundWorker4.WorkerSupportsCancellation = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1276, 750)
        Me.Controls.Add(Me.TabControler)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "The Archivist "
        Me.refresh.ResumeLayout(False)
        Me.save2.ResumeLayout(False)
        Me.editmedia.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControler.ResumeLayout(False)
        Me.TabCover.ResumeLayout(False)
        Me.SC.Panel1.ResumeLayout(False)
        Me.SC.Panel2.ResumeLayout(False)
        Me.SC.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        Me.GBVIDEO.ResumeLayout(False)
        Me.GBVIDEO.PerformLayout()
        Me.livestatus.ResumeLayout(False)
        Me.livestatus.PerformLayout()
        CType(Me.currentpic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.thumb_pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBINFO.ResumeLayout(False)
        Me.GBINFO.PerformLayout()
        Me.TabConvert.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.CMSClear.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.AFI_IMAGE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabSsearch.ResumeLayout(False)
        Me.GRPQuick.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.CMSSearch.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.MoviePanel.ResumeLayout(False)
        Me.MoviePanel.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.FoundMovieImg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ConvertMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
