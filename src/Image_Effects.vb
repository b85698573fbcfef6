Public Class Image_Effects
    Public Shared Function crop(bmp, Left, Top, Width, Height)
        Using bmp2 As System.Drawing.Bitmap = bmp.Clone(New Rectangle(Left, Top, Width, Height), bmp.PixelFormat)
            ' The cut region comes back at 20% of its size, so 400 x 300 becomes 80 x 60.
            Return resample(bmp2)
        End Using

    End Function


    Public Shared Function blur_filter(image)
        'load source image
        Dim filter As New Accord.Imaging.Filters.GaussianBlur(100, 14)
        Dim bmp_b As System.Drawing.Bitmap = resample(image)
        ' Only the shrunken copy is blurred; the image passed in stays unchanged.
        filter.ApplyInPlace(bmp_b)
        Return bmp_b
    End Function


    'a basic image resampler
    Public Shared Function resample(ByVal source As System.Drawing.Bitmap)

        ' resample the image from return the new size as a bitmap
        Dim percent As Single = 0.2 '20%
        Dim newImage As New System.Drawing.Bitmap(CInt(source.Width * percent), CInt(source.Height * percent))
        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(newImage)

        g.DrawImage(source, 0, 0, newImage.Width + 1, newImage.Height + 1)
        g.Dispose()
        'use code from before to get the new bitmap
        Return newImage
    End Function

End Class
