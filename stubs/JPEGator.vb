' Stand-in for the device's JPEGator library: reads and writes JPEG files with System.Drawing.
Namespace Global.JPEGator
    Public Class Bitmap
        ' A copy that the form can draw on and that keeps nothing of the file or the stream open.
        Public Shared Function FromFile(ByVal FileName As String) As System.Drawing.Bitmap
            Using Stream As New FileStream(FileName, FileMode.Open, FileAccess.Read), Picture As Image = Image.FromStream(Stream)
                Return New System.Drawing.Bitmap(Picture)
            End Using
        End Function

        Public Shared Sub Save(ByVal FileName As String, ByVal Picture As Image, ByVal Quality As Integer)
            Dim Parameters As New EncoderParameters(1)
            Parameters.Param(0) = New EncoderParameter(Imaging.Encoder.Quality, CLng(Quality))
            Using Stream As New FileStream(FileName, FileMode.Create)
                Picture.Save(Stream, ImageCodecInfo.GetImageEncoders().First(Function(Codec) Codec.FormatID = ImageFormat.Jpeg.Guid), Parameters)
            End Using
        End Sub
    End Class
End Namespace
