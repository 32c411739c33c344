' Stand-in for the ID3 tag library that Form1.mTag calls (ID3.ID3Info); no registry serves it.
' It reads the file's real tags, ID3v1 from the last 128 bytes and ID3v2 from the file's head,
' and hands the parsing of both on to TagLibSharp. Only the members that mTag calls are here.
Namespace ID3
    Public Class ID3Info
        Public ReadOnly ID3v1Info As New ID3v1
        Public ReadOnly ID3v2Info As New ID3v2

        Public Sub New(ByVal FilePath As String, ByVal LoadData As Boolean)
            If LoadData = False Then Return
            Using fs As New FileStream(FilePath, FileMode.Open, FileAccess.Read)
                ID3v2Info.Read(fs)
                ID3v1Info.Read(fs)
            End Using
        End Sub
    End Class

    Public Class ID3v1
        Public HaveTag As Boolean
        Public Title, Artist, Album, Year, TrackNumber, Genre, Comment As String

        Friend Sub Read(ByVal fs As Stream)
            If fs.Length < TagLib.Id3v1.Tag.Size Then Return
            Dim data(TagLib.Id3v1.Tag.Size - 1) As Byte
            fs.Seek(-data.Length, SeekOrigin.End)
            fs.Read(data, 0, data.Length)
            If System.Text.Encoding.ASCII.GetString(data, 0, 3) <> "TAG" Then Return
            Dim tg As New TagLib.Id3v1.Tag(New TagLib.ByteVector(data))
            HaveTag = True
            Title = tg.Title : Artist = tg.FirstPerformer : Album = tg.Album : Comment = tg.Comment
            Year = If(tg.Year = 0, "", CStr(tg.Year))
            TrackNumber = If(tg.Track = 0, "", CStr(tg.Track))
            Genre = tg.FirstGenre
        End Sub
    End Class

    Public Class ID3v2
        Public HaveTag As Boolean
        Private tg As TagLib.Id3v2.Tag

        Friend Sub Read(ByVal fs As Stream)
            Dim head(TagLib.Id3v2.Header.Size - 1) As Byte
            If fs.Read(head, 0, head.Length) < head.Length OrElse System.Text.Encoding.ASCII.GetString(head, 0, 3) <> "ID3" Then Return
            Dim data(CInt(New TagLib.Id3v2.Header(New TagLib.ByteVector(head)).CompleteTagSize) - 1) As Byte
            fs.Seek(0, SeekOrigin.Begin)
            fs.Read(data, 0, data.Length)
            tg = New TagLib.Id3v2.Tag(New TagLib.ByteVector(data))
            HaveTag = True
        End Sub

        ''' <summary>The text stored under a frame id, "" when there is none; COMM answers the comment.</summary>
        Public Function GetTextFrame(ByVal FrameID As String) As String
            If FrameID = "COMM" Then Return If(tg.Comment, "")
            ' TagLib keeps a v2.3 TYER frame under its v2.4 name, TDRC.
            If FrameID = "TYER" Then FrameID = "TDRC"
            Return If(tg.GetTextAsString(FrameID), "")
        End Function
    End Class
End Namespace
