' Stand-in for XNA's gamepad input (Microsoft.Xna.Framework.Input). The pad is a device,
' so it is read from a text file instead: the file named by the environment variable
' GAMEPAD_STATE_FILE. The pad is connected while that file exists, and the words in it
' (Up, Down, Left, Right, A) are the buttons held. Vibration is not felt.

Namespace Microsoft.Xna.Framework

    Public Enum PlayerIndex
        One
    End Enum

End Namespace

Namespace Microsoft.Xna.Framework.Input

    Public Enum ButtonState
        Released
        Pressed
    End Enum

    Public Class GamePadDPad
        Public Property Up As ButtonState
        Public Property Down As ButtonState
        Public Property Left As ButtonState
        Public Property Right As ButtonState
    End Class

    Public Class GamePadButtons
        Public Property A As ButtonState
    End Class

    Public Class GamePadState
        Public Property IsConnected As Boolean
        Public Property DPad As New GamePadDPad()
        Public Property Buttons As New GamePadButtons()
    End Class

    Public Class GamePad

        Public Shared Function GetState(playerIndex As PlayerIndex) As GamePadState
            Dim state As New GamePadState()
            Dim path As String = Environment.GetEnvironmentVariable("GAMEPAD_STATE_FILE")
            If String.IsNullOrEmpty(path) OrElse Not IO.File.Exists(path) Then Return state
            state.IsConnected = True
            Dim held As String() = IO.File.ReadAllText(path).Split({" "c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            state.DPad.Up = Pressed(held, "Up")
            state.DPad.Down = Pressed(held, "Down")
            state.DPad.Left = Pressed(held, "Left")
            state.DPad.Right = Pressed(held, "Right")
            state.Buttons.A = Pressed(held, "A")
            Return state
        End Function

        Public Shared Function SetVibration(playerIndex As PlayerIndex, leftMotor As Single, rightMotor As Single) As Boolean
            Return True
        End Function

        Private Shared Function Pressed(held As String(), button As String) As ButtonState
            Return If(held.Contains(button), ButtonState.Pressed, ButtonState.Released)
        End Function
    End Class

End Namespace
