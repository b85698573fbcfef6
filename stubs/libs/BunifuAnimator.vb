' Stand-in for the Bunifu animator (BunifuAnimatorNS): a plain transition that keeps the
' settings ui.Designer.vb gives it and shows a control at once, without animating it.
Imports System.ComponentModel

Namespace BunifuAnimatorNS

    Public Enum AnimationType
        Transparent
    End Enum

    Public Enum DecorationType
        None
    End Enum

    Public Class Animation
        Public Property AnimateOnlyDifferences As Boolean
        Public Property BlindCoeff As PointF
        Public Property LeafCoeff As Single
        Public Property MaxTime As Single
        Public Property MinTime As Single
        Public Property MosaicCoeff As PointF
        Public Property MosaicShift As PointF
        Public Property MosaicSize As Integer
        Public Property Padding As Padding
        Public Property RotateCoeff As Single
        Public Property RotateLimit As Single
        Public Property ScaleCoeff As PointF
        Public Property SlideCoeff As PointF
        Public Property TimeCoeff As Single
        Public Property TransparencyCoeff As Single
    End Class

    Public Class BunifuTransition
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property AnimationType As AnimationType
        Public Property Cursor As Cursor
        Public Property DefaultAnimation As Animation
        Public Property MaxAnimationTime As Integer
        Public Property TimeStep As Single

        Public Sub SetDecoration(control As Control, decoration As DecorationType)
        End Sub

        ''' <summary>Shows the control, and returns once it is visible.</summary>
        Public Sub ShowSync(control As Control)
            control.Visible = True
        End Sub
    End Class

End Namespace
