Imports System.IO

Public Class GamepadTests
    Inherits LauncherTest

    ' The pad stand-in: connected while this file exists, its words the buttons held.
    Private ReadOnly Pad As String = Path.Combine(Root, "pad")

    Sub New()
        ' The variable is set before any library opens, because GamePad.GetState reads it again on
        ' every poll.
        Environment.SetEnvironmentVariable("GAMEPAD_STATE_FILE", Pad)
    End Sub

    ''' <summary>
    ''' Writes the button, then waits 150 ms so a poll sees it held, then clears the file and waits
    ''' again so the next press starts from nothing held.
    ''' </summary>
    Private Sub Press(button As String)
        File.WriteAllText(Pad, button)
        Wait(150)
        File.WriteAllText(Pad, "")
        Wait(150)
    End Sub

    ''' <summary>The number of the game the library describes.</summary>
    Private Shared Function Selected(library As Wii_U_Launcher.ui) As Integer
        ' The icon whose Tag matches the shown title is the selected one, and its name gives the
        ' number: "Game7".Substring(4) is "7".
        Return CInt(Icons(library).Single(Function(icon) CStr(icon.Tag) = library.game_title_lbl.Text).Name.Substring(4))
    End Function

    <Fact>
    Sub TheHintsFollowThePad()
        Dim library = OpenLibrary()
        Dim hints As Control() = {library.Nav_lbl, library.launch_lbl, library.A_xbox, library.d_pad}
        ' The pad file does not exist yet, so the pad counts as disconnected and every hint stays
        ' hidden.
        Wait(100)
        Assert.All(hints, Sub(hint) Assert.False(hint.Visible))
        ' An empty file means the pad is connected with no button held, which is enough to show
        ' the hints.
        File.WriteAllText(Pad, "")
        Wait(100)
        Assert.All(hints, Sub(hint) Assert.True(hint.Visible))
        File.Delete(Pad)
        Wait(100)
        Assert.All(hints, Sub(hint) Assert.False(hint.Visible))
    End Sub

    <Fact>
    Sub EachPressMovesOnceAndEachDirectionStopsAtItsEnd()
        For i = 1 To 12
            AddDisc(Games, "Disc " & i & ".wud")
        Next
        Dim library = OpenLibrary()
        Dim row As Integer = FirstRow(library)

        ' Right stays held for 300 ms, yet only game 1 is selected, so a held button moves the
        ' selection once, not repeatedly.
        File.WriteAllText(Pad, "Right")
        Wait(300)
        Assert.Equal(1, Selected(library))
        Assert.Contains(library.Controls.OfType(Of Panel), Function(frame) frame.BackColor = Color.AliceBlue)
        Press("Left")
        Assert.Equal(1, Selected(library))
        ' Game 1 is on the bottom row, so both Left and Down leave it selected.
        Press("Down")
        Assert.Equal(1, Selected(library))
        Press("Up")
        ' Up moves one row higher: game 1 plus the number of icons in the bottom row.
        Assert.Equal(1 + row, Selected(library))
        Press("Up")
        Assert.Equal(1 + row, Selected(library))
        Press("Down")
        Assert.Equal(1, Selected(library))
        Press("Up")
        ' From 1 + row these Right presses walk along the upper row until they reach the last of
        ' the 12 icons.
        For i = 1 To 12 - row
            Press("Right")
        Next
        Assert.Equal(12, Selected(library))
        Press("Right")
        Assert.Equal(12, Selected(library))
    End Sub

    <Theory>
    <InlineData(1, "Disc One.wud")>
    <InlineData(2, "GameA/code/GameA.rpx")>
    Sub AStartsTheSelectedGame(rights As Integer, file As String)
        AddDisc(Games, "Disc One.wud")
        AddGame(Games, "GameA", "0005000010101A00", "Game A")
        Dim library = OpenLibrary(AddEmulator())
        For i = 1 To rights
            Press("Right")
        Next
        Press("A")
        ' The first icon is the disc and the second is the extracted game, so one Right starts the
        ' .wud and two Rights start GameA's .rpx, in fullscreen.
        Assert.Equal({"-g", Path.Combine(Games, file), "-f"}, EmulatorArguments())
    End Sub

    Public Overrides Sub Dispose()
        ' Cleared so that later test classes poll a pad that is not connected.
        Environment.SetEnvironmentVariable("GAMEPAD_STATE_FILE", Nothing)
        MyBase.Dispose()
    End Sub
End Class
