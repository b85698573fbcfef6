' Stand-in for Accord.NET's GaussianBlur filter: a separable Gaussian blur done in place.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace Accord.Imaging.Filters

    Public Class GaussianBlur
        Private ReadOnly kernel As Double()

        ''' <summary>A kernel reaching size \ 2 pixels to each side, weighted by sigma.</summary>
        Public Sub New(sigma As Double, size As Integer)
            Dim radius As Integer = size \ 2
            kernel = New Double(2 * radius) {}
            Dim sum As Double = 0
            For i = -radius To radius
                kernel(i + radius) = Math.Exp(-(i * i) / (2 * sigma * sigma))
                sum += kernel(i + radius)
            Next
            For i = 0 To kernel.Length - 1
                kernel(i) /= sum
            Next
        End Sub

        Public Sub ApplyInPlace(image As Bitmap)
            Dim bits = image.LockBits(New Rectangle(0, 0, image.Width, image.Height), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
            Dim pixels(bits.Stride * image.Height - 1) As Byte
            Marshal.Copy(bits.Scan0, pixels, 0, pixels.Length)
            ' Rows first, then columns; pixels past an edge repeat the edge.
            Dim across = Pass(pixels, image.Width, image.Height, 4, bits.Stride)
            Dim done = Pass(across, image.Height, image.Width, bits.Stride, 4)
            Marshal.Copy(done, 0, bits.Scan0, done.Length)
            image.UnlockBits(bits)
        End Sub

        ' Blurs along lines of count pixels, step bytes apart; lines start lineStep bytes apart.
        Private Function Pass(source As Byte(), count As Integer, lines As Integer, stepSize As Integer, lineStep As Integer) As Byte()
            Dim target(source.Length - 1) As Byte
            Dim radius As Integer = kernel.Length \ 2
            For line = 0 To lines - 1
                For position = 0 To count - 1
                    For channel = 0 To 3
                        Dim value As Double = 0
                        For k = -radius To radius
                            Dim at As Integer = Math.Min(count - 1, Math.Max(0, position + k))
                            value += kernel(k + radius) * source(line * lineStep + at * stepSize + channel)
                        Next
                        target(line * lineStep + position * stepSize + channel) = CByte(Math.Min(255, Math.Round(value)))
                    Next
                Next
            Next
            Return target
        End Function
    End Class

End Namespace
