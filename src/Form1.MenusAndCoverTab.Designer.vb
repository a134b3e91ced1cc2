Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents editmedia As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents refresh As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents StopLoadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BulkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents save2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegisterToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PTimer As System.Windows.Forms.Timer
    Friend WithEvents SupportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tborder As System.Windows.Forms.Timer
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoCoverToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem


    Friend WithEvents TabControler As System.Windows.Forms.TabControl
    Friend WithEvents TabCover As System.Windows.Forms.TabPage
    Friend WithEvents artwork As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SC As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents wb1 As System.Windows.Forms.WebBrowser
    Friend WithEvents livestatus As System.Windows.Forms.Panel
    Friend WithEvents plswait As System.Windows.Forms.Label
    Friend WithEvents lblpercent As System.Windows.Forms.Label
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents btncancel As System.Windows.Forms.Button
    Friend WithEvents upnext As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents currentpic As System.Windows.Forms.PictureBox
    Friend WithEvents wartwork As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents wmetadata As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents mfilename As System.Windows.Forms.Label
    Friend WithEvents filenamemedia As System.Windows.Forms.Label
    Friend WithEvents countdown As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents thumb_pic As System.Windows.Forms.PictureBox
    Friend WithEvents TabConvert As TabPage
    Friend WithEvents markedon1 As Label
    Friend WithEvents GBINFO As GroupBox

    Friend WithEvents M_Genre As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents M_BPM As System.Windows.Forms.TextBox
    Friend WithEvents M_Disk1 As System.Windows.Forms.TextBox
    Friend WithEvents M_Track1 As System.Windows.Forms.TextBox
    Friend WithEvents M_Year As System.Windows.Forms.TextBox
    Friend WithEvents M_Comments As System.Windows.Forms.TextBox
    Friend WithEvents M_Composer As System.Windows.Forms.TextBox
    Friend WithEvents M_Grouping As System.Windows.Forms.TextBox
    Friend WithEvents M_Album As System.Windows.Forms.TextBox
    Friend WithEvents M_Album_Artist As System.Windows.Forms.TextBox
    Friend WithEvents M_Artist As System.Windows.Forms.TextBox
End Class
