' Re-encodes an image file as a multi-page TIFF with CCITT Group 4 compression and then sets 300
' dpi on every page. ConvertImg counts pages with LibTiff, writes the first frame to start the
' output, appends each further frame, and flushes. It then passes the last page index to
' Set_Image_Resoluation, which rewrites the resolution tags of each page in place.
Imports System
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO

Public Class twImgx
    Sub ConvertImg(ByVal filename As String, ByVal outputFileName As String)
        Try
            GC.Collect()
            ' The page count comes from LibTiff, so if LibTiff cannot open the source the count is
            ' 0: no pages are appended and no resolution is set.
            Using sourceBitmap As New Bitmap(filename, True)
                Dim memStream As New MemoryStream
                Dim iNumPages As Integer = 0
                iNumPages = ImageNumberPages(filename)

                ' The first frame is re-encoded as TIFF in memory and reloaded, giving an Image
                ' whose Save starts the multi-frame output and whose SaveAdd calls append to it.
                sourceBitmap.Save(memStream, ImageFormat.Tiff)
                memStream.Position = 0
                Dim tiffImage As Image = Image.FromStream(memStream)
                Dim codecInfo As ImageCodecInfo = GetEncoderInfo("image/tiff")
                Dim encoderParams As EncoderParameters = New EncoderParameters(2)
                Dim encoderParam As EncoderParameter = New EncoderParameter(Encoder.Compression, CType(EncoderValue.CompressionCCITT4, Long))
                encoderParams.Param(0) = encoderParam
                encoderParam = New EncoderParameter(Encoder.SaveFlag, CType(EncoderValue.MultiFrame, Long))
                encoderParams.Param(1) = encoderParam
                tiffImage.Save(outputFileName, codecInfo, encoderParams)
                ' From here iNumPages is the last page index: a three-page source appends frames 1
                ' and 2, and pages 0 to 2 get their resolution set later.
                iNumPages = iNumPages - 1
                Dim flushParam As EncoderParameter
                For pageIndex = 1 To iNumPages
                    encoderParams = New EncoderParameters(2)
                    encoderParam = New EncoderParameter(Encoder.SaveFlag, CType(EncoderValue.FrameDimensionPage, Long))
                    Dim compressionParam As EncoderParameter = New EncoderParameter(Encoder.Compression, CType(EncoderValue.CompressionCCITT4, Long))
                    encoderParams.Param(0) = compressionParam
                    encoderParams.Param(1) = encoderParam
                    sourceBitmap.SelectActiveFrame(FrameDimension.Page, pageIndex)
                    Dim pageBitmap As New Bitmap(sourceBitmap)
                    sourceBitmap.Save(memStream, ImageFormat.Tiff)

                    tiffImage.SaveAdd(pageBitmap, encoderParams)
                    pageBitmap.Dispose()
                Next

                ' The Flush flag closes the multi-frame file. It must follow the last SaveAdd and
                ' come before LibTiff reopens the file.
                flushParam = New EncoderParameter(Encoder.SaveFlag, CType(EncoderValue.Flush, Long))
                encoderParams = New EncoderParameters(1)
                encoderParams.Param(0) = flushParam
                tiffImage.SaveAdd(encoderParams)
                tiffImage.Dispose()

                Set_Image_Resoluation(outputFileName, iNumPages)
                memStream.Close()
                memStream.Dispose()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub Set_Image_Resoluation(imgPath As String, iNumPages As Integer)
        Try
            ' Append mode lets existing directories be rewritten: SetDirectory selects a page, and
            ' RewriteDirectory writes its changed tags back.
            Using image As BitMiracle.LibTiff.Classic.Tiff = BitMiracle.LibTiff.Classic.Tiff.Open(imgPath, "a")
                Dim xDPI As Single = 300.0F
                Dim yDPI As Single = 300.0F

                For pageIndex = 0 To iNumPages
                    image.SetDirectory(pageIndex)
                    image.SetField(BitMiracle.LibTiff.Classic.TiffTag.XRESOLUTION, xDPI)
                    image.SetField(BitMiracle.LibTiff.Classic.TiffTag.YRESOLUTION, yDPI)
                    image.RewriteDirectory()
                Next

                image.Flush()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Function ImageNumberPages(imgPath As String) As Integer
        Using image As BitMiracle.LibTiff.Classic.Tiff = BitMiracle.LibTiff.Classic.Tiff.Open(imgPath, "r")

            ' Check to see if we got the File.
            If image Is Nothing Then
                Return 0
            End If

            ' How many pages are in TIFF?
            Dim numberPages As Integer = image.NumberOfDirectories()
            Return numberPages
        End Using
    End Function

    ''' <summary>
    ''' Searches the installed GDI+ encoders by MIME type and returns Nothing when none matches.
    ''' </summary>
    Private Function GetEncoderInfo(ByVal mimeType As [String]) As ImageCodecInfo
        Dim j As Integer
        Dim encoders() As ImageCodecInfo
        encoders = ImageCodecInfo.GetImageEncoders()
        j = 0
        While j < encoders.Length
            If encoders(j).MimeType = mimeType Then
                Return encoders(j)
            End If
            j += 1
        End While
        Return Nothing

    End Function
End Class
