' Stand-in for Paloma's TargaImage: hands the decoding of a .tga file on to Pfim.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace Paloma

    Public Class TargaImage

        ''' <summary>Returns the 24-bit or 32-bit .tga file at path as a Bitmap.</summary>
        Public Shared Function LoadTargaImage(path As String) As Bitmap
            Using targa = Pfim.Pfim.FromFile(path)
                Dim format As PixelFormat
                If targa.Format = Pfim.ImageFormat.Rgba32 Then
                    format = PixelFormat.Format32bppArgb
                ElseIf targa.Format = Pfim.ImageFormat.Rgb24 Then
                    format = PixelFormat.Format24bppRgb
                Else
                    Throw New NotSupportedException("Unsupported targa format " & targa.Format.ToString())
                End If
                Dim bitmap As New Bitmap(targa.Width, targa.Height, format)
                Dim bits = bitmap.LockBits(New Rectangle(0, 0, targa.Width, targa.Height), ImageLockMode.WriteOnly, format)
                ' Pfim's rows are packed; the bitmap's are padded to its own stride.
                For row = 0 To targa.Height - 1
                    Marshal.Copy(targa.Data, row * targa.Stride, bits.Scan0 + row * bits.Stride, targa.Width * targa.BitsPerPixel \ 8)
                Next
                bitmap.UnlockBits(bits)
                Return bitmap
            End Using
        End Function
    End Class

End Namespace
