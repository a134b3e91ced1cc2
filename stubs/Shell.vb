' Stand-ins for two parts of the Windows shell that Mono lacks, handing the media work on to Debian's
' ffmpeg and ffprobe:
' - Microsoft.WindowsAPICodePack.Shell.ShellFile: a file's thumbnail at the shell's sizes (a video's
'   frame, an audio file's embedded cover, else a blank image);
' - the Shell.Application COM server, made by CreateObject("Shell.Application"): a folder's
'   GetDetailsOf columns read from the file, and CopyHere, which unpacks a zip folder's items.
Imports System.Diagnostics
Imports System.Drawing
Imports System.Globalization
Imports System.IO.Compression
Imports System.Runtime.InteropServices

Namespace Microsoft.WindowsAPICodePack.Shell
    Public Class ShellFile
        Implements IDisposable
        Public ReadOnly Property Thumbnail As ShellThumbnail

        Private Sub New(ByVal path As String)
            Thumbnail = New ShellThumbnail(path)
        End Sub

        ''' <summary>As the shell's own: a file that isn't there has no shell item.</summary>
        Public Shared Function FromFilePath(ByVal path As String) As ShellFile
            path = path.Replace("\"c, "/"c)
            If Not IO.File.Exists(path) Then Throw New FileNotFoundException("The file was not found.", path)
            Return New ShellFile(path)
        End Function

        ''' <summary>
        ''' Dispose does nothing here, since no native shell item is held, whereas the Code Pack's
        ''' ShellFile releases its shell item when disposed.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ShellThumbnail
        Private ReadOnly path As String

        Friend Sub New(ByVal path As String)
            Me.path = path
        End Sub

        Public ReadOnly Property MediumBitmap As Bitmap
            Get
                Return Picture(96)
            End Get
        End Property

        Public ReadOnly Property LargeBitmap As Bitmap
            Get
                Return Picture(256)
            End Get
        End Property

        Public ReadOnly Property ExtraLargeBitmap As Bitmap
            Get
                Return Picture(1024)
            End Get
        End Property

        ''' <summary>The file's picture fitted into a square of the given side, never enlarged.</summary>
        Private Function Picture(ByVal side As Integer) As Bitmap
            Dim png() As Byte = Tools.Output("ffmpeg", "-v quiet -i " & Tools.Quote(path) & " -frames:v 1 -vf ""thumbnail,scale='min(iw," & side & ")':'min(ih," & side & ")':force_original_aspect_ratio=decrease"" -f image2pipe -vcodec png -")
            If png.Length > 0 Then Return New Bitmap(New MemoryStream(png))
            ' When ffmpeg yields no image, this returns a white square of the requested side,
            ' whereas the Windows shell falls back to the file type's icon.
            Dim blank As New Bitmap(side, side)
            Using g As Graphics = Graphics.FromImage(blank)
                g.Clear(Color.White)
            End Using
            Return blank
        End Function
    End Class

    Friend Module Tools
        Public Function Quote(ByVal value As String) As String
            Return """" & value.Replace("""", "\""") & """"
        End Function

        Public Function Output(ByVal program As String, ByVal arguments As String) As Byte()
            Dim start As New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .CreateNoWindow = True}
            Using p As Process = Process.Start(start), data As New MemoryStream()
                p.StandardOutput.BaseStream.CopyTo(data)
                p.WaitForExit()
                Return data.ToArray()
            End Using
        End Function
    End Module
End Namespace

Namespace Shell32
    <ComVisible(True), ProgId("Shell.Application")>
    Public Class ShellApplication
        Public Function [Namespace](ByVal folder As Object) As ShellFolder
            ' This gives a folder for any string, even a path that does not exist, whereas
            ' Shell.Application's Namespace returns Nothing for a folder it cannot open.
            Return New ShellFolder(CStr(folder).Replace("\"c, "/"c))
        End Function
    End Class

    Public Class ShellFolder
        Private ReadOnly path As String

        Friend Sub New(ByVal path As String)
            Me.path = path
        End Sub

        Public Function ParseName(ByVal name As String) As String
            ' This only joins the name to the folder's path and checks nothing, whereas the
            ' shell's ParseName returns a FolderItem, or Nothing when the folder holds no such
            ' item.
            Return IO.Path.Combine(path, name.Replace("\"c, "/"c))
        End Function

        ''' <summary>A zip file opened as a folder hands its path on as its items.</summary>
        Public ReadOnly Property Items As ShellFolder
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' The options flags are ignored and existing files are always overwritten. Extraction also
        ''' finishes before the call returns, whereas the shell's CopyHere can return while copying
        ''' is still going on.
        ''' </summary>
        Public Sub CopyHere(ByVal items As ShellFolder, ByVal options As Integer)
            Using zip As ZipArchive = ZipFile.OpenRead(items.path)
                For Each entry As ZipArchiveEntry In zip.Entries
                    If entry.Name <> "" Then entry.ExtractToFile(IO.Path.Combine(path, entry.FullName), True)
                Next
            End Using
        End Sub

        ''' <summary>The shell's detail columns that the program asks for, as the shell writes them; "" for a value the file has not got.</summary>
        Public Function GetDetailsOf(ByVal item As Object, ByVal column As Integer) As String
            ' For a Nothing item, CStr gives an empty string, so every column returns "". The
            ' shell instead returns the column's header name for a null item.
            Dim file As String = CStr(item)
            If Not IO.File.Exists(file) Then Return ""
            Select Case column
                Case 0 : Return IO.Path.GetFileName(file)
                Case 1 : Return SizeText(New FileInfo(file).Length)
                Case 2 : Return IO.Path.GetExtension(file).TrimStart("."c).ToUpperInvariant() & " File"
            End Select
            Dim info As Dictionary(Of String, String) = Probe(file)
            Select Case column
                Case 13 : Return Value(info, "format_tags_artist")
                Case 15 : Return Left4(Value(info, "format_tags_date"))
                Case 16 : Return Value(info, "format_tags_genre")
                Case 21 : Return Value(info, "format_tags_title")
                Case 24
                    Dim comment As String = Value(info, "format_tags_comment")
                    Return If(comment <> "", comment, Value(info, "format_tags_description"))
                Case 27
                    Dim seconds As Double
                    If Not Double.TryParse(Value(info, "format_duration"), NumberStyles.Float, CultureInfo.InvariantCulture, seconds) Then Return ""
                    Return TimeSpan.FromSeconds(Math.Round(seconds)).ToString("hh\:mm\:ss")
                Case 28 : Return Kbps(Value(info, StreamKey(info, "audio", "bit_rate")))
                Case 282 : Return Kbps(Value(info, StreamKey(info, "video", "bit_rate")))
                Case 283 : Return Value(info, StreamKey(info, "video", "height"))
                Case 284
                    Dim rate() As String = Value(info, StreamKey(info, "video", "avg_frame_rate")).Split("/"c)
                    If rate.Length <> 2 OrElse Val(rate(1)) = 0 Then Return ""
                    Return Math.Round(Val(rate(0)) / Val(rate(1)), 2).ToString(CultureInfo.InvariantCulture) & " frames/second"
                Case 285 : Return Value(info, StreamKey(info, "video", "width"))
                Case 286 : Return Kbps(Value(info, "format_bit_rate"))
            End Select
            Return ""
        End Function

        Private Shared Function Probe(ByVal file As String) As Dictionary(Of String, String)
            Dim info As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim text As String = System.Text.Encoding.UTF8.GetString(Microsoft.WindowsAPICodePack.Shell.Tools.Output("ffprobe", "-v quiet -of flat=s=_ -show_format -show_streams " & Microsoft.WindowsAPICodePack.Shell.Tools.Quote(file)))
            For Each line As String In text.Split(ControlChars.Lf)
                Dim pair() As String = line.Split(New Char() {"="c}, 2)
                If pair.Length = 2 Then info(pair(0)) = pair(1).Trim().Trim(""""c).Replace("\""", """")
            Next
            Return info
        End Function

        ''' <summary>The key of a field of the first stream of the given kind (a cover picture is not a video).</summary>
        Private Shared Function StreamKey(ByVal info As Dictionary(Of String, String), ByVal kind As String, ByVal field As String) As String
            For i As Integer = 0 To 15
                If Value(info, "streams_stream_" & i & "_codec_type") = kind AndAlso Value(info, "streams_stream_" & i & "_disposition_attached_pic") <> "1" Then
                    Return "streams_stream_" & i & "_" & field
                End If
            Next
            Return ""
        End Function

        Private Shared Function Value(ByVal info As Dictionary(Of String, String), ByVal key As String) As String
            Dim found As String = ""
            If info.TryGetValue(key, found) AndAlso found <> "N/A" Then Return found
            Return ""
        End Function

        Private Shared Function Left4(ByVal value As String) As String
            Return If(value.Length > 4, value.Substring(0, 4), value)
        End Function

        Private Shared Function Kbps(ByVal bitsPerSecond As String) As String
            If bitsPerSecond = "" Then Return ""
            Return Math.Round(Val(bitsPerSecond) / 1000) & "kbps"
        End Function

        Private Shared Function SizeText(ByVal bytes As Long) As String
            If bytes < 1024 Then Return bytes & " bytes"
            If bytes < 1048576 Then Return Math.Ceiling(bytes / 1024) & " KB"
            If bytes < 1073741824 Then Return Math.Round(bytes / 1048576, 1).ToString(CultureInfo.InvariantCulture) & " MB"
            Return Math.Round(bytes / 1073741824, 2).ToString(CultureInfo.InvariantCulture) & " GB"
        End Function
    End Class
End Namespace
