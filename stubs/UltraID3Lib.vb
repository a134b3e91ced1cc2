' Stand-in for HundredMilesSoftware.UltraID3Lib (ID3 tags of .mp3 files), which no registry serves.
' It hands the work on to the NuGet package TagLibSharp: Read loads the ID3v2 tag's text fields and
' pictures, Write stores what the program left in them back into the file as an ID3v2.3 tag.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Text

Namespace HundredMilesSoftware.UltraID3Lib
    Public Enum FrameTypes
        Picture
        Text
    End Enum

    Public Enum MultipleInstanceFrameTypes
        Picture
    End Enum

    Public Enum PictureTypes
        CoverFront = 0
        CoverBack = 1
        Other = 2
    End Enum

    Public Enum TextEncodingTypes
        ISO88591 = 0
        Unicode = 1
    End Enum

    Public MustInherit Class ID3Frame
        Public MustOverride ReadOnly Property FrameType As FrameTypes
    End Class

    Public Class ID3MIMETypeEncodingDescFrame
        Inherits ID3Frame
        Public Property Description As String = ""
        ''' <summary>
        ''' This is stored only: Write passes no text encoding on to TagLibSharp, which chooses the
        ''' encoding itself, whereas UltraID3Lib writes the frame in the encoding set here.
        ''' </summary>
        Public Property TextEncodingType As TextEncodingTypes

        Public Overrides ReadOnly Property FrameType As FrameTypes
            Get
                Return FrameTypes.Text
            End Get
        End Property
    End Class

    Public Class ID3PictureFrame
        Inherits ID3MIMETypeEncodingDescFrame
        Public Property Picture As Image
        Public Property Type As PictureTypes

        Public Overrides ReadOnly Property FrameType As FrameTypes
            Get
                Return FrameTypes.Picture
            End Get
        End Property

        Friend Function ToTagLib() As TagLib.Picture
            Dim data As New MemoryStream()
            Picture.Save(data, ImageFormat.Jpeg)
            Dim pic As New TagLib.Picture(New TagLib.ByteVector(data.ToArray()))
            pic.MimeType = "image/jpeg"
            pic.Description = Description
            pic.Type = If(Type = PictureTypes.CoverFront, TagLib.PictureType.FrontCover, If(Type = PictureTypes.CoverBack, TagLib.PictureType.BackCover, TagLib.PictureType.Other))
            Return pic
        End Function

        Friend Shared Function FromTagLib(ByVal pic As TagLib.IPicture) As ID3PictureFrame
            Dim frame As New ID3PictureFrame()
            frame.Picture = Image.FromStream(New MemoryStream(pic.Data.Data))
            frame.Description = pic.Description
            frame.Type = If(pic.Type = TagLib.PictureType.FrontCover, PictureTypes.CoverFront, If(pic.Type = TagLib.PictureType.BackCover, PictureTypes.CoverBack, PictureTypes.Other))
            Return frame
        End Function
    End Class

    Public Class ID3FrameCollection
        Private ReadOnly items As New List(Of ID3Frame)

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ID3Frame
            Get
                Return items(index)
            End Get
        End Property

        Public Sub Add(ByVal frame As ID3Frame)
            items.Add(frame)
        End Sub

        Public Sub RemoveAt(ByVal index As Integer)
            items.RemoveAt(index)
        End Sub

        Public Function GetFrames(ByVal type As MultipleInstanceFrameTypes) As ID3FrameCollection
            Dim found As New ID3FrameCollection()
            For Each frame As ID3Frame In items
                ' The type argument is ignored, so picture frames come back whatever is asked for,
                ' whereas UltraID3Lib returns the frames of the requested type.
                If frame.FrameType = FrameTypes.Picture Then found.Add(frame)
            Next
            Return found
        End Function

        ''' <summary>Every frame of the given type is taken out and the given frames put in their place.</summary>
        Public Sub ReplaceFrames(ByVal frames As ID3FrameCollection, ByVal type As FrameTypes)
            items.RemoveAll(Function(frame) frame.FrameType = type)
            items.AddRange(frames.items)
        End Sub

        Friend Iterator Function Pictures() As IEnumerable(Of ID3PictureFrame)
            For Each frame As ID3Frame In items
                If TypeOf frame Is ID3PictureFrame Then Yield DirectCast(frame, ID3PictureFrame)
            Next
        End Function
    End Class

    Public Class ID3v23Tag
        Public Property WriteFlag As Boolean
        Public Property Title As String = ""
        Public Property Artist As String = ""
        Public Property Album As String = ""
        Public Property Genre As String = ""
        Public Property Comments As String = ""
        Public Property Year As Short?
        Public Property TrackNum As Short?
        Public Property TrackCount As Short?
        Public ReadOnly Property Frames As New ID3FrameCollection()
    End Class

    Public Class UltraID3
        Private fileName As String
        Public Property ID3v23Tag As New ID3v23Tag()

        Public Sub Read(ByVal path As String)
            fileName = path.Replace("\"c, "/"c)
            ID3v23Tag = New ID3v23Tag()
            Using media As TagLib.File = TagLib.File.Create(fileName)
                Dim tag As TagLib.Tag = media.GetTag(TagLib.TagTypes.Id3v2, False)
                If tag Is Nothing Then tag = media.Tag
                With ID3v23Tag
                    .Title = If(tag.Title, "")
                    .Artist = If(tag.FirstPerformer, "")
                    .Album = If(tag.Album, "")
                    .Genre = If(tag.FirstGenre, "")
                    .Comments = If(tag.Comment, "")
                    If tag.Year > 0 Then .Year = CShort(tag.Year)
                    If tag.Track > 0 Then .TrackNum = CShort(tag.Track)
                    If tag.TrackCount > 0 Then .TrackCount = CShort(tag.TrackCount)
                    For Each pic As TagLib.IPicture In tag.Pictures
                        .Frames.Add(ID3PictureFrame.FromTagLib(pic))
                    Next
                End With
            End Using
        End Sub

        Public Sub Write()
            TagLib.Id3v2.Tag.DefaultVersion = 3
            TagLib.Id3v2.Tag.ForceDefaultVersion = True
            Using media As TagLib.File = TagLib.File.Create(fileName)
                Dim tag As TagLib.Tag = media.GetTag(TagLib.TagTypes.Id3v2, True)
                With ID3v23Tag
                    tag.Title = .Title
                    tag.Performers = New String() {.Artist}
                    tag.Album = .Album
                    tag.Genres = New String() {.Genre}
                    tag.Comment = .Comments
                    tag.Year = If(.Year.HasValue, CUInt(.Year.Value), 0UI)
                    tag.Track = If(.TrackNum.HasValue, CUInt(.TrackNum.Value), 0UI)
                    tag.TrackCount = If(.TrackCount.HasValue, CUInt(.TrackCount.Value), 0UI)
                    Dim pics As New List(Of TagLib.IPicture)
                    For Each frame As ID3PictureFrame In .Frames.Pictures()
                        pics.Add(frame.ToTagLib())
                    Next
                    tag.Pictures = pics.ToArray()
                End With
                media.Save()
            End Using
        End Sub

        ''' <summary>The text as the bytes of one code page read in another.</summary>
        Public Shared Function GetCustomEncodedText(ByVal text As String, ByVal source As Encoding, ByVal target As Encoding) As String
            Return target.GetString(source.GetBytes(text))
        End Function

        Public ReadOnly Property Title As String
            Get
                Return ID3v23Tag.Title
            End Get
        End Property

        Public ReadOnly Property Artist As String
            Get
                Return ID3v23Tag.Artist
            End Get
        End Property

        Public ReadOnly Property Album As String
            Get
                Return ID3v23Tag.Album
            End Get
        End Property

        Public ReadOnly Property Genre As String
            Get
                Return ID3v23Tag.Genre
            End Get
        End Property

        Public ReadOnly Property Comments As String
            Get
                Return ID3v23Tag.Comments
            End Get
        End Property

        Public ReadOnly Property Year As Short?
            Get
                Return ID3v23Tag.Year
            End Get
        End Property

        Public ReadOnly Property TrackNum As Short?
            Get
                Return ID3v23Tag.TrackNum
            End Get
        End Property

        Public ReadOnly Property TrackCount As Short?
            Get
                Return ID3v23Tag.TrackCount
            End Get
        End Property
    End Class
End Namespace
