' Stand-in for the Bunifu UI library (Bunifu.Framework.UI): the controls that Settings
' and ui use, built on the plain WinForms controls, with only the members they set.
Imports System.Drawing.Drawing2D

Namespace Bunifu.Framework.UI

    ''' <summary>A text field; the border colours are kept but not drawn.</summary>
    Public Class BunifuMetroTextbox
        Inherits TextBox

        Public Property BorderColorFocused As Color
        Public Property BorderColorIdle As Color
        Public Property BorderColorMouseHover As Color
        Public Property BorderThickness As Integer

        Public Property isPassword As Boolean
            Get
                Return UseSystemPasswordChar
            End Get
            Set(value As Boolean)
                UseSystemPasswordChar = value
            End Set
        End Property
    End Class

    ''' <summary>A button that shows ButtonText; the colours and radii are kept but not drawn.</summary>
    Public Class BunifuThinButton2
        Inherits Button

        Public Property ActiveBorderThickness As Integer
        Public Property ActiveCornerRadius As Integer
        Public Property ActiveFillColor As Color
        Public Property ActiveForecolor As Color
        Public Property ActiveLineColor As Color
        Public Property IdleBorderThickness As Integer
        Public Property IdleCornerRadius As Integer
        Public Property IdleFillColor As Color
        Public Property IdleForecolor As Color
        Public Property IdleLineColor As Color

        Public Property ButtonText As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property
    End Class

    ''' <summary>A check box whose Checked flips on click.</summary>
    Public Class BunifuCheckbox
        Inherits CheckBox

        Public Property ChechedOffColor As Color
        Public Property CheckedOnColor As Color
    End Class

    ''' <summary>Rounds the corners of a control.</summary>
    Public Class BunifuElipse

        Public Sub ApplyElipse(control As Control, radius As Integer)
            Dim diameter As Integer = radius * 2
            Dim path As New GraphicsPath()
            path.AddArc(0, 0, diameter, diameter, 180, 90)
            path.AddArc(control.Width - diameter, 0, diameter, diameter, 270, 90)
            path.AddArc(control.Width - diameter, control.Height - diameter, diameter, diameter, 0, 90)
            path.AddArc(0, control.Height - diameter, diameter, diameter, 90, 90)
            path.CloseFigure()
            control.Region = New Region(path)
        End Sub
    End Class

End Namespace
