' Declares two plain PictureBox subclasses and a Panel that paints double-buffered.
Imports System.Windows.Forms

Public Class GamePictureBox
    Inherits PictureBox

End Class

Public Class WudPictureBox
    Inherits PictureBox

End Class

Public Class Optimized_Panel
    Inherits Panel

    Sub New()
        ' Buffering reduces repaint flicker.
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
    End Sub


End Class
