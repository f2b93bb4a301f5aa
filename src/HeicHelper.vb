Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports Zenvitor.CommUtilities

''' <summary>
''' HEIC decoding through libheif (Debian's libheif1) and JPEG writing through GDI+.
''' </summary>
Public Class HeicHelper

#Region "libheif"

    ''' <summary>
    ''' The library is bound by this file name, so it is resolved at the first call, and a failure
    ''' to load it surfaces inside Decode, where the callers' Try blocks log it.
    ''' </summary>
    Private Const LibHeif As String = "libheif.so.1"
    ''' <summary>
    ''' These three values have to match the libheif heif_colorspace, heif_chroma and heif_channel
    ''' members they are named after; they are passed as plain Integer.
    ''' </summary>
    Private Const ColorspaceRGB As Integer = 1
    Private Const ChromaInterleavedRGB As Integer = 10
    Private Const ChannelInterleaved As Integer = 10

    ''' <summary>
    ''' Mirrors libheif's heif_error, which the calls below return by value: a nonzero Code means
    ''' failure, and Message points at text held by libheif that Check copies out.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure HeifError
        Public Code As Integer
        Public Subcode As Integer
        Public Message As IntPtr
    End Structure

    <DllImport(LibHeif)> Private Shared Function heif_context_alloc() As IntPtr
    End Function
    <DllImport(LibHeif)> Private Shared Sub heif_context_free(ctx As IntPtr)
    End Sub
    <DllImport(LibHeif)> Private Shared Function heif_context_read_from_file(ctx As IntPtr, filename As String, options As IntPtr) As HeifError
    End Function
    <DllImport(LibHeif)> Private Shared Function heif_context_get_primary_image_handle(ctx As IntPtr, ByRef handle As IntPtr) As HeifError
    End Function
    <DllImport(LibHeif)> Private Shared Sub heif_image_handle_release(handle As IntPtr)
    End Sub
    <DllImport(LibHeif)> Private Shared Function heif_decode_image(handle As IntPtr, ByRef image As IntPtr, colorspace As Integer, chroma As Integer, options As IntPtr) As HeifError
    End Function
    <DllImport(LibHeif)> Private Shared Sub heif_image_release(image As IntPtr)
    End Sub
    <DllImport(LibHeif)> Private Shared Function heif_image_get_width(image As IntPtr, channel As Integer) As Integer
    End Function
    <DllImport(LibHeif)> Private Shared Function heif_image_get_height(image As IntPtr, channel As Integer) As Integer
    End Function
    <DllImport(LibHeif)> Private Shared Function heif_image_get_plane_readonly(image As IntPtr, channel As Integer, ByRef stride As Integer) As IntPtr
    End Function
    ''' <summary>
    ''' Fills ids with at most count IDs of blocks of the given type and returns how many it wrote;
    ''' Decode asks for one.
    ''' </summary>
    <DllImport(LibHeif)> Private Shared Function heif_image_handle_get_list_of_metadata_block_IDs(handle As IntPtr, type As String, ids As UInteger(), count As Integer) As Integer
    End Function
    <DllImport(LibHeif)> Private Shared Function heif_image_handle_get_metadata_size(handle As IntPtr, id As UInteger) As UIntPtr
    End Function
    <DllImport(LibHeif)> Private Shared Function heif_image_handle_get_metadata(handle As IntPtr, id As UInteger, data As Byte()) As HeifError
    End Function

#End Region

    ''' <summary>
    ''' Writes the HEIC's primary image as &lt;name&gt;.jpg in outputFolder at Config.ConvertQuality,
    ''' with its Exif block when Config.ConvertKeepExif. dstFile gets the JPEG's path. A file that
    ''' can't be read is logged and gives False.
    ''' </summary>
    Public Shared Function ConvertHeicToJpeg(source As String, outputFolder As String, ByRef dstFile As String) As Boolean
        ' dstFile is assigned only after Decode has succeeded, so on a decode failure the caller's
        ' variable keeps its old value; an existing JPEG of the same name is overwritten.
        Try
            Dim exif As Byte() = Nothing
            Using image = Decode(source, exif)
                dstFile = IO.Path.Combine(outputFolder, IO.Path.GetFileNameWithoutExtension(source) & ".jpg")
                SaveJpeg(image, dstFile, If(Config.ConvertKeepExif, exif, Nothing))
            End Using
            Return True
        Catch ex As Exception
            ' A failure in reading or in writing is wrapped with the source path as the message,
            ' so the log names the file.
            Logger.Log.e(New IO.InvalidDataException(source, ex))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Draws the product name across the foot of the JPEG and saves it in place, Exif kept.
    ''' </summary>
    Public Shared Sub WatermarkImage(file As String)
        Try
            ' Drawing on a Bitmap over a MemoryStream of the bytes leaves the file itself
            ' unopened, so SaveJpeg can overwrite it; the stream shares the Using because the
            ' Bitmap needs it while alive.
            Dim bytes = IO.File.ReadAllBytes(file)
            Using stream = New IO.MemoryStream(bytes), image = New Bitmap(stream)
                ' The font height is a twentieth of the image width in pixels, at least 8: a
                ' 4032-pixel wide photo gets 201 px text, and a 100-pixel one gets 8.
                Using g = Graphics.FromImage(image), font = New Font(FontFamily.GenericSansSerif, Math.Max(image.Width \ 20, 8), FontStyle.Bold, GraphicsUnit.Pixel)
                    Dim text = Config.AppInfo.Name
                    Dim size = g.MeasureString(text, font)
                    ' The text is centered across, with its top two text heights above the bottom,
                    ' which leaves one text height of margin below it.
                    Dim point = New PointF((image.Width - size.Width) / 2, image.Height - size.Height * 2)
                    ' Alpha 160 of 255 makes the white text partly see-through.
                    Using brush = New SolidBrush(Color.FromArgb(160, Color.White))
                        g.DrawString(text, font, brush, point)
                    End Using
                End Using
                ' The APP1 comes from the original bytes and SaveJpeg splices it in; the pixels
                ' are encoded again at Config.ConvertQuality, so each watermark pass is another
                ' lossy save.
                SaveJpeg(image, file, ReadApp1(bytes))
            End Using
        Catch ex As Exception
            ' Errors are only logged, and the caller gets no sign of failure.
            Logger.Log.e(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The HEIC's image scaled to fit 320 x 240, or Nothing when it can't be read.
    ''' </summary>
    Public Shared Function GetHeicThumbnail(file As String) As Image
        Try
            Using image = Decode(file, Nothing)
                ' The factor is capped at 1, so small images are never enlarged; a 4032 x 3024
                ' photo gives min(0.079, 0.079) and a 320 x 240 thumbnail.
                Dim scale = Math.Min(1, Math.Min(320 / image.Width, 240 / image.Height))
                ' Math.Max keeps each side at least 1 pixel for very long or thin images; the new
                ' Bitmap is drawn from the decoded one, which the Using then disposes.
                Return New Bitmap(image, Math.Max(1, CInt(image.Width * scale)), Math.Max(1, CInt(image.Height * scale)))
            End Using
        Catch ex As Exception
            Logger.Log.e(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Decodes the primary image; exif gets its Exif block as a JPEG APP1 payload, or Nothing.
    ''' </summary>
    Private Shared Function Decode(file As String, ByRef exif As Byte()) As Bitmap
        ' The context is allocated outside the Try and always freed in Finally; handle and image
        ' start at zero so Finally can tell which of them were obtained.
        Dim ctx = heif_context_alloc()
        Dim handle = IntPtr.Zero
        Dim heif_image = IntPtr.Zero
        Try
            ' Check turns each step's error into an exception, which skips the rest and runs
            ' Finally.
            Check(heif_context_read_from_file(ctx, file, IntPtr.Zero))
            Check(heif_context_get_primary_image_handle(ctx, handle))
            Check(heif_decode_image(handle, heif_image, ColorspaceRGB, ChromaInterleavedRGB, IntPtr.Zero))
            Dim width = heif_image_get_width(heif_image, ChannelInterleaved)
            Dim height = heif_image_get_height(heif_image, ChannelInterleaved)
            Dim stride As Integer
            ' stride is the byte length of one libheif row, which may be longer than width * 3
            ' because of padding, so rows are copied one at a time.
            Dim plane = heif_image_get_plane_readonly(heif_image, ChannelInterleaved, stride)

            ' libheif gives R, G, B; GDI+ keeps B, G, R.
            Dim bitmap = New Bitmap(width, height, PixelFormat.Format24bppRgb)
            ' Bitmap rows are padded to 4 bytes, so each row is written at y * data.Stride; for
            ' example, a width of 5 gives 15 pixel bytes in a 16-byte row.
            Dim data = bitmap.LockBits(New Rectangle(0, 0, width, height), ImageLockMode.WriteOnly, PixelFormat.Format24bppRgb)
            ' One buffer of width * 3 bytes is reused for every row, so only pixel bytes are
            ' copied and never the padding.
            Dim row(width * 3 - 1) As Byte
            For y = 0 To height - 1
                Marshal.Copy(IntPtr.Add(plane, y * stride), row, 0, row.Length)
                ' This swaps the first and third byte of each 3-byte pixel: R 200, G 100, B 50,
                ' read as 200, 100, 50, becomes 50, 100, 200.
                For x = 0 To row.Length - 1 Step 3
                    Dim red = row(x)
                    row(x) = row(x + 2)
                    row(x + 2) = red
                Next
                Marshal.Copy(row, 0, IntPtr.Add(data.Scan0, y * data.Stride), row.Length)
            Next
            bitmap.UnlockBits(data)

            ' exif is cleared first, so a file with no Exif block gives Nothing even if the caller
            ' passed a value in.
            exif = Nothing
            Dim ids(0) As UInteger
            ' Only the first Exif block is read.
            If heif_image_handle_get_list_of_metadata_block_IDs(handle, "Exif", ids, 1) = 1 Then
                Dim block(CInt(heif_image_handle_get_metadata_size(handle, ids(0))) - 1) As Byte
                Check(heif_image_handle_get_metadata(handle, ids(0), block))
                ' The block starts with the offset of the TIFF header past its first 4 bytes.
                Dim tiff = 4 + (CInt(block(0)) << 24 Or CInt(block(1)) << 16 Or CInt(block(2)) << 8 Or block(3))
                ' The big-endian offset read above counts from byte 4, so offset 0 puts the TIFF
                ' data at byte 4 and offset 6 puts it at byte 10; a fresh "Exif\0\0" goes in
                ' front, which is the form a JPEG APP1 payload takes.
                exif = Text.Encoding.ASCII.GetBytes("Exif" & vbNullChar & vbNullChar).Concat(block.Skip(tiff)).ToArray()
            End If
            ' The caller owns the returned Bitmap; the libheif image it was copied from is
            ' released in Finally.
            Return bitmap
        Finally
            ' Releases happen in the reverse order of acquisition.
            If heif_image <> IntPtr.Zero Then heif_image_release(heif_image)
            If handle <> IntPtr.Zero Then heif_image_handle_release(handle)
            heif_context_free(ctx)
        End Try
    End Function

    Private Shared Sub Check(result As HeifError)
        ' Code 0 means success; otherwise the message text is copied into a managed string for the
        ' exception.
        If result.Code <> 0 Then Throw New IO.InvalidDataException(Marshal.PtrToStringAnsi(result.Message))
    End Sub

    ''' <summary>
    ''' Saves at Config.ConvertQuality; app1, when given, goes in as the APP1 segment after the
    ''' JFIF one.
    ''' </summary>
    Private Shared Sub SaveJpeg(image As Image, file As String, app1 As Byte())
        ' First throws if GDI+ offers no JPEG encoder.
        Dim codec = ImageCodecInfo.GetImageEncoders().First(Function(c) c.FormatID = ImageFormat.Jpeg.Guid)
        Dim parameters = New EncoderParameters(1)
        ' Quality goes in as a Long, the value type the encoder reads for Encoder.Quality.
        parameters.Param(0) = New EncoderParameter(Encoder.Quality, CLng(Config.ConvertQuality))
        Dim jpeg As Byte()
        ' Encoding into memory first lets the APP1 segment be spliced in before anything reaches
        ' the disk.
        Using stream = New IO.MemoryStream()
            image.Save(stream, codec, parameters)
            jpeg = stream.ToArray()
        End Using
        ' A segment's 16-bit length counts its own 2 length bytes, so a payload fits only up to
        ' &HFFFD bytes; a larger one is left out and the JPEG is saved without it.
        If app1 IsNot Nothing AndAlso app1.Length <= &HFFFD Then
            Dim pos = 2
            ' Position 2 is just past the SOI marker; if an APP0 segment follows, pos moves past
            ' it, so a length of 16 gives 2 + 2 + 16 = 20 and APP1 lands right after APP0.
            If jpeg(3) = &HE0 Then pos += 2 + (CInt(jpeg(4)) << 8 Or jpeg(5))
            Dim length = app1.Length + 2
            ' For example, a 1000-byte payload gives a length of 1002, written as the bytes 3 and
            ' 234 after the FF E1 marker.
            jpeg = jpeg.Take(pos).Concat(New Byte() {&HFF, &HE1, CByte(length >> 8), CByte(length And &HFF)}).Concat(app1).Concat(jpeg.Skip(pos)).ToArray()
        End If
        IO.File.WriteAllBytes(file, jpeg)
    End Sub

    ''' <summary>
    ''' The Exif APP1 payload of a JPEG, or Nothing.
    ''' </summary>
    Private Shared Function ReadApp1(jpeg As Byte()) As Byte()
        Dim pos = 2
        ' The loop walks the segments from just after SOI and stops at Start of Scan (DA), at a
        ' byte that isn't FF, or when fewer than five bytes remain, so jpeg(pos + 4) stays in
        ' range.
        While pos + 4 < jpeg.Length AndAlso jpeg(pos) = &HFF AndAlso jpeg(pos + 1) <> &HDA
            Dim length = CInt(jpeg(pos + 2)) << 8 Or jpeg(pos + 3)
            ' The first APP1 whose payload starts with "E" is taken as the Exif one; its payload
            ' starts at pos + 4 and runs for the length minus the 2 length bytes.
            If jpeg(pos + 1) = &HE1 AndAlso jpeg(pos + 4) = AscW("E"c) Then Return jpeg.Skip(pos + 4).Take(length - 2).ToArray()
            ' Skips the 2 marker bytes plus the segment length, which includes its own length
            ' field.
            pos += 2 + length
        End While
        Return Nothing
    End Function
End Class
