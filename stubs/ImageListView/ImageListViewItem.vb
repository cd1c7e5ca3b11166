' Stands in for Manina.Windows.Forms.ImageListViewItem.

''' <summary>
''' One image file in an ImageListView. Text is the file's name; the sub items hold the folder,
''' the size and the date modified for the Details view.
''' </summary>
Public Class ImageListViewItem
    Inherits ListViewItem

    Private ReadOnly _fileName As String
    Private _thumbnail As Image
    Private _thumbnailSize As Size = Size.Empty

    ''' <summary>Makes an item for a file; "\" and "/" are both taken as folder separators.</summary>
    Public Sub New(ByVal fileName As String)
        _fileName = NormalizePath(fileName)
        Text = IO.Path.GetFileName(_fileName)
        Dim sizeText As String = ""
        Dim dateText As String = ""
        Try
            Dim info As New IO.FileInfo(_fileName)
            If info.Exists Then
                sizeText = FormatSize(info.Length)
                dateText = info.LastWriteTime.ToString("g")
            End If
        Catch ex As Exception
        End Try
        SubItems.Add(FilePath)
        SubItems.Add(sizeText)
        SubItems.Add(dateText)
    End Sub

    ''' <summary>The full path of the file.</summary>
    Public ReadOnly Property FileName As String
        Get
            Return _fileName
        End Get
    End Property

    ''' <summary>The folder that holds the file.</summary>
    Public ReadOnly Property FilePath As String
        Get
            Dim folder As String = IO.Path.GetDirectoryName(_fileName)
            If folder Is Nothing Then Return ""
            Return folder
        End Get
    End Property

    ''' <summary>Turns both "\" and "/" into the platform's folder separator.</summary>
    Friend Shared Function NormalizePath(ByVal fileName As String) As String
        If fileName Is Nothing Then Return ""
        Return fileName.Replace("\"c, IO.Path.DirectorySeparatorChar).Replace("/"c, IO.Path.DirectorySeparatorChar)
    End Function

    Private Shared Function FormatSize(ByVal length As Long) As String
        If length < 1024 Then Return length.ToString() & " B"
        If length < 1024L * 1024L Then Return (length / 1024.0).ToString("0.#") & " KB"
        Return (length / (1024.0 * 1024.0)).ToString("0.#") & " MB"
    End Function

    ''' <summary>
    ''' The thumbnail of the file, fitted into the given size and kept until another size is asked
    ''' for. Returns Nothing when the file can't be read as an image.
    ''' </summary>
    Friend Function GetThumbnail(ByVal size As Size) As Image
        If _thumbnailSize = size Then Return _thumbnail
        ClearThumbnail()
        _thumbnailSize = size
        _thumbnail = MakeThumbnail(_fileName, size)
        Return _thumbnail
    End Function

    Friend Sub ClearThumbnail()
        If _thumbnail IsNot Nothing Then _thumbnail.Dispose()
        _thumbnail = Nothing
        _thumbnailSize = Size.Empty
    End Sub

    ''' <summary>
    ''' Reads the file through a stream that is closed straight away, so the file stays free to be
    ''' deleted, and scales it to fit into the size.
    ''' </summary>
    Private Shared Function MakeThumbnail(ByVal fileName As String, ByVal size As Size) As Image
        Try
            Using stream As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite Or IO.FileShare.Delete)
                Using source As Image = Image.FromStream(stream)
                    Return ScaleImage(source, size)
                End Using
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>A copy of the image scaled to fit into the size, keeping its proportions.</summary>
    Friend Shared Function ScaleImage(ByVal source As Image, ByVal size As Size) As Image
        Dim scale As Double = Math.Min(size.Width / source.Width, size.Height / source.Height)
        If scale > 1 Then scale = 1
        Dim width As Integer = Math.Max(1, CInt(source.Width * scale))
        Dim height As Integer = Math.Max(1, CInt(source.Height * scale))
        Dim result As New Bitmap(width, height)
        Using g As Graphics = Graphics.FromImage(result)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(source, 0, 0, width, height)
        End Using
        Return result
    End Function
End Class
