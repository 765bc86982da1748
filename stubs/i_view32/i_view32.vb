' Stand-in for IrfanView's i_view32.exe, an outside program that cannot be had here. It does the
' image work for exactly the command lines that Form1.convertFiles writes, and nothing else:
'   "<folder>\*.<ext>" /silent /resize_short=N /crop=(x,y,w,h) /resample /jpgq=N /aspectratio /convert="<path>"
'   "<folder>\*.<ext>" /silent /resize=(w,h) /resample /jpgq=N /aspectratio /convert="<path>"
' Backslashes in the paths stand for "/", and $N in the output path is the source file's name
' without its extension.
Module i_view32

    Function Main(ByVal args() As String) As Integer
        Dim source As String = args(0).Replace("\", "/")
        Dim resizeShort As Integer = 0
        Dim resizeBox As Size = Size.Empty
        Dim crop As Rectangle = Rectangle.Empty
        Dim resample As Boolean = False
        Dim quality As Integer
        Dim target As String = ""

        For Each argument As String In args.Skip(1)
            Dim name As String = LCase(Split(argument, "=")(0))
            Dim value As String = Mid(argument, name.Length + 2)
            Dim numbers() As String = Split(value.Trim("("c, ")"c), ",")
            If name = "/resize_short" Then resizeShort = CInt(value)
            If name = "/resize" Then resizeBox = New Size(CInt(numbers(0)), CInt(numbers(1)))
            If name = "/crop" Then crop = New Rectangle(CInt(numbers(0)), CInt(numbers(1)), CInt(numbers(2)), CInt(numbers(3)))
            If name = "/resample" Then resample = True
            If name = "/jpgq" Then quality = CInt(value)
            If name = "/convert" Then target = value.Replace("\", "/")
            ' /silent: this stand-in never opens a window. /aspectratio: every /resize here keeps
            ' the aspect ratio.
        Next
        ' Mono splits a started program's command line as a shell does, which drops a backslash
        ' before "$": "<folder>\$N.bmp" arrives as "<folder>$N.bmp". Where the text before $N is
        ' a folder, its separator is put back.
        Dim beforeName As String = Split(target, "$N")(0)
        If IO.Directory.Exists(beforeName) Then target = beforeName & "/" & Mid(target, beforeName.Length + 1)

        ' The pattern matches without regard to case, as on Windows.
        For Each file As String In IO.Directory.GetFiles(IO.Path.GetDirectoryName(source))
            If Not LCase(IO.Path.GetFileName(file)) Like LCase(IO.Path.GetFileName(source)) Then Continue For
            Dim image As Bitmap
            Using original As New Bitmap(file)
                If resizeShort > 0 Then
                    image = Resize(original, resizeShort / Math.Min(original.Width, original.Height), resample)
                Else
                    image = Resize(original, Math.Min(resizeBox.Width / original.Width, resizeBox.Height / original.Height), resample)
                End If
            End Using
            If Not crop.IsEmpty Then
                Dim whole As Bitmap = image
                image = whole.Clone(Rectangle.Intersect(crop, New Rectangle(Point.Empty, whole.Size)), whole.PixelFormat)
                whole.Dispose()
            End If

            Dim output As String = target.Replace("$N", IO.Path.GetFileNameWithoutExtension(file))
            If LCase(IO.Path.GetExtension(output)) = ".jpg" Then
                Dim parameters As New EncoderParameters(1)
                parameters.Param(0) = New EncoderParameter(Encoder.Quality, CLng(quality))
                image.Save(output, ImageCodecInfo.GetImageEncoders().First(Function(codec) codec.FormatID = ImageFormat.Jpeg.Guid), parameters)
            Else
                image.Save(output, ImageFormat.Bmp)
            End If
            image.Dispose()
        Next
        Return 0
    End Function

    ' Scales the image by the factor; /resample asks for smooth rather than nearest-pixel scaling.
    Function Resize(ByVal original As Bitmap, ByVal factor As Double, ByVal resample As Boolean) As Bitmap
        Dim result As New Bitmap(Math.Max(1, CInt(original.Width * factor)), Math.Max(1, CInt(original.Height * factor)))
        Using canvas As Graphics = Graphics.FromImage(result)
            If resample Then
                canvas.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            Else
                canvas.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
            End If
            canvas.DrawImage(original, 0, 0, result.Width, result.Height)
        End Using
        Return result
    End Function

End Module
