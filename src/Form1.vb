Imports System.Net.Mail
Imports System.Threading
Imports System.ComponentModel
Imports System.Array
Imports System.Math
Imports System.IO.Directory
Imports System.Security
Imports System.Web
Imports EnterpriseDT.Net
Imports EnterpriseDT

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable from any code in the assembly. WithEvents lets methods
    ''' bind to their events with Handles clauses, and assigning a different control to the field
    ''' moves those bindings to it.
    ''' </summary>
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents AFI_DESC As System.Windows.Forms.TextBox
    Friend WithEvents AFI_IMAGE As System.Windows.Forms.PictureBox
    Friend WithEvents AFI_TRACK As System.Windows.Forms.Label
    Friend WithEvents AFI_YEAR As System.Windows.Forms.Label
    Friend WithEvents AFI_GENRE As System.Windows.Forms.Label
    Friend WithEvents AFI_ALBUM As System.Windows.Forms.Label
    Friend WithEvents AFI_ALBUMARTIST As System.Windows.Forms.Label
    Friend WithEvents AFI_NAME As System.Windows.Forms.Label
    Friend WithEvents AFI_ONOFF As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' DoWork handlers for this worker run on a thread-pool thread and must not touch controls
    ''' directly. ProgressChanged and RunWorkerCompleted are raised back on the UI thread when the
    ''' worker is started from it.
    ''' </summary>
    Friend WithEvents BackgroundWorker4 As System.ComponentModel.BackgroundWorker
    Friend WithEvents CoverOnlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CoverAndMetadataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Array fields declared with () start as Nothing, not as empty arrays. Reading Length or For
    ''' Each over one before it is assigned throws NullReferenceException.
    ''' </summary>
    Dim directfile() As String
    Dim directfileFL() As String
    Dim directfileDropView() As String
    Dim contentshold() As String
    ''' <summary>
    ''' Fields declared with Dim at class level are Private to Form1. These object references stay
    ''' Nothing until assigned, and t1_id starts at 0.
    ''' </summary>
    Dim PictureFrame1 As HundredMilesSoftware.UltraID3Lib.ID3PictureFrame
    Dim m_PictureFrames As HundredMilesSoftware.UltraID3Lib.ID3FrameCollection
    Dim t1_id As Integer

    ''' <summary>
    ''' String fields start as Nothing. VB's = "" comparison treats that as equal to an empty
    ''' string, but calling a member such as Length on it throws.
    ''' </summary>
    Dim readName As String
    Dim readsource As String
    Dim readtype As String
    ''' <summary>
    ''' Nothing until assigned, like the other array fields.
    ''' </summary>
    Dim formatread() As String
    Dim formatval As String
    ''' <summary>
    ''' holdprocess and videoerr start as False, and gblheight and gblwidth read 0 until set.
    ''' </summary>
    Dim holdprocess As Boolean
    Dim gblheight As Integer
    Dim gblwidth As Integer
    Dim videoerr As Boolean
End Class
