' Turns an image file into a JPEG sized to the primary screen and writes it under the system
' folder. TryCreateWallpaper loads the image, reads the primary screen's pixel size and hands both
' to SaveCroppedJpeg, turning any exception from either step into False. SaveCroppedJpeg
' center-crops the source to the screen's aspect ratio and scales it onto a screen-sized bitmap.
' It then steps JPEG quality down and back up to find a setting whose output stays under 256000
' bytes, and copies those bytes to disk.
Imports System.Windows.Media.Imaging
Imports System.Windows.Forms
Imports System.IO
Imports System.Windows

Imports System.Windows.Media

Namespace Wallpaper

    Module ImageTools

        Public Class WallpaperImage

            ''' <summary>
            ''' Passed straight to Uri, so it has to be an absolute path or URI; the constructor
            ''' does no checking.
            ''' </summary>
            Dim imagePath As String
            Public Sub New(ByVal VirtualpathToImage As String)
                imagePath = VirtualpathToImage
            End Sub
            Public Function TryCreateWallpaper() As Boolean
                Try

                    ' OnLoad makes the pixels load at construction, so a missing or unreadable
                    ' file fails here and lands in the Catch.
                    Dim img As New CachedBitmap(New BitmapImage(New Uri(imagePath)), BitmapCreateOptions.None, BitmapCacheOption.OnLoad)
                    Dim screenWidth As Integer = Screen.PrimaryScreen.Bounds.Width
                    Dim screenHeight As Integer = Screen.PrimaryScreen.Bounds.Height
                    ' The output name is fixed, so each successful call overwrites the previous
                    ' background.jpg.
                    Call SaveCroppedJpeg(img, screenWidth, screenHeight, "background.jpg")
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            End Function

            Private Sub SaveCroppedJpeg(ByVal srcBits As System.Windows.Media.Imaging.BitmapSource, ByVal desWidth As Integer, ByVal desHeight As Integer, ByVal fileName As String)
                Dim srcWidth As Integer = srcBits.PixelWidth
                Dim srcHeight As Integer = srcBits.PixelHeight
                ' Find out whether the destination or the source is more rectangular, the limiting dimension will not be cropped
                Dim srcAspect As Double = srcWidth / srcHeight
                Dim desAspect As Double = desWidth / desHeight
                Dim cropHeight As Integer
                Dim cropWidth As Integer
                ' Whichever side of the source is relatively longer gets trimmed. For example, a
                ' 2000x1000 source (aspect 2) on a 1920x1080 screen (about 1.778) keeps its height
                ' of 1000, and its width becomes 1000*1.778, rounded to 1778.
                If (desAspect < srcAspect) Then
                    cropHeight = srcHeight ' The dimension is full in this case
                    cropWidth = CInt(srcWidth / srcAspect * desAspect)
                Else
                    cropWidth = srcWidth ' The dimension is full in this case
                    ' This simplifies to srcWidth / desAspect. For a 1000x1000 source on 1920x1080
                    ' it gives 562.5, which CInt's banker's rounding turns into 562.
                    cropHeight = CInt(srcHeight * srcAspect / desAspect)
                End If
                ' Centers the crop; in the 1000x1000 case the rectangle starts at y = (1000-562)/2
                ' = 219.
                Dim cropRect As Int32Rect = New Int32Rect(CInt((srcWidth - cropWidth) / 2), CInt((srcHeight - cropHeight) / 2), cropWidth, cropHeight)
                Dim srcCropped As CroppedBitmap = New CroppedBitmap(srcBits, cropRect)

                ' Create drawing context
                Dim visual As New DrawingVisual
                Dim cxt As DrawingContext = visual.RenderOpen
                ' Drawing the crop into a screen-sized rectangle does the scaling, and nothing is
                ' distorted because the aspect ratios already match.
                cxt.DrawImage(srcCropped, New Rect(0, 0, desWidth, desHeight))
                ' The context must be closed before Render, because the visual's content is only
                ' committed on Close.
                cxt.Close()

                ' Finally, render to screen
                Dim img As RenderTargetBitmap = New RenderTargetBitmap(desWidth, desHeight, 96, 96, PixelFormats.Pbgra32)
                ' At 96 DPI one device-independent unit is one pixel, so the rectangle drawn above
                ' fills this bitmap exactly.
                img.Render(visual)

                Dim completed As Boolean = False
                Dim result As MemoryStream = Nothing
                ' Search state: quality changes before each encode, and dir holds the phase ('d'
                ' steps down, 'i' steps up, 'e' takes final single steps down). lastDifference
                ' keeps the last quality whose output was too large, with 101 meaning none yet.
                Dim quality As Integer = 94
                Dim dir As Char = "d"c
                Dim difference As Integer = -8
                Dim lastDifference As Integer = 101
                ' Example: if 86 is too large, steps of 8 continue and 78 fits. The step then
                ' halves upward to 82, 84 and 85, and because 85+1 is the rejected 86, the loop
                ' stops with the quality-85 encoding in result.
                While Not completed
                    ' Each pass encodes into a fresh stream, so on exit result holds the encoding
                    ' of the last quality tried.
                    If Not result Is Nothing Then result.Close()
                    result = New MemoryStream()
                    Dim enc As JpegBitmapEncoder = New JpegBitmapEncoder()
                    quality += difference
                    enc.QualityLevel = quality
                    enc.Frames.Add(BitmapFrame.Create(img))
                    enc.Save(result)
                    ' After Save the stream position equals the encoded byte count.
                    If result.Position < 256000 Then
                        ' If every encoding fits, the upward steps shrink to 1 and climb until
                        ' quality 100 is reached and accepted.
                        If quality = 100 Then
                            completed = True
                        Else
                            If dir = "d"c Then
                                difference = CInt(Math.Max(1, Math.Abs(difference / 2)))
                                dir = "i"c
                            ElseIf dir = "i"c Then
                                difference = CInt(Math.Max(1, Math.Abs(difference / 2)))
                                If difference = 1 AndAlso lastDifference = quality + difference Then
                                    completed = True
                                End If
                            ElseIf dir = "e"c Then
                                completed = True
                            End If
                        End If
                    Else
                        ' An encoding that is too large after an upward step of 1 switches to
                        ' phase 'e', which steps down one at a time until something fits.
                        If dir = "i"c AndAlso difference = 1 Then
                            dir = "e"c : difference = -1
                        Else
                            ' While difference is still the initial -8 it stays that way, dropping
                            ' 8 per pass. Otherwise the step halves (minimum 1) and turns
                            ' downward.
                            If difference <> -8 Then
                                difference = CInt(-Math.Max(1, Math.Abs(difference / 2)))
                                dir = "d"c
                            End If
                        End If
                        ' Remembered so the upward phase can stop one step short of this rejected
                        ' quality.
                        lastDifference = quality
                    End If
                End While

                result.Position = 0
                ' The file name is concatenated directly onto this folder path, and the folder is
                ' created if absent.
                Dim targetDir As String = Environment.GetFolderPath(System.Environment.SpecialFolder.System) + StringLookup.GetString(6674)
                If (Not Directory.Exists(targetDir)) Then
                    Directory.CreateDirectory(targetDir)
                End If
                ' OpenOrCreate does not truncate, so SetLength(0) clears any older, longer file
                ' before writing.
                Dim fs As FileStream = New FileStream(targetDir + fileName, FileMode.OpenOrCreate, FileAccess.Write)
                Dim val As Integer
                fs.SetLength(0)
                ' AssignValue lets the loop store ReadByte's result and test it for -1 (end of
                ' stream) in one expression, since a VB assignment is a statement.
                While (AssignValue(val, result.ReadByte()) <> -1)
                    fs.WriteByte(CByte(val))
                End While
                fs.Close()
                result.Close()

            End Sub

            ''' <summary>
            ''' Sets target through the reference and returns the same value.
            ''' </summary>
            Private Shared Function AssignValue(Of T)(ByRef target As T, ByVal value As T) As T
                target = value
                Return value
            End Function

        End Class

    End Module

End Namespace
