Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Threading

' The forms share one display and one set of default instances: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gives each test its own application-data folder (Mono puts it under XDG_CONFIG_HOME),
''' games folder and update server, and closes the forms it opened.
''' </summary>
Public MustInherit Class LauncherTest
    Implements IDisposable

    Protected ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "launcher-tests", Guid.NewGuid().ToString("N"))
    Protected ReadOnly AppData As String
    Protected ReadOnly Games As String
    Protected ReadOnly Server As New UpdateServer(Path.Combine(Root, "server"))

    Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Root, "config"))
        AppData = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        Games = Directory.CreateDirectory(Path.Combine(Root, "games")).FullName
        Wii_U_Launcher.My.MySettings.Default("update_server") = Server.Url
    End Sub

    Protected ReadOnly Property ConfigFile As String
        Get
            Return Path.Combine(AppData, "config.zcf")
        End Get
    End Property

    Protected Sub WriteConfig(ParamArray lines As String())
        File.WriteAllText(ConfigFile, String.Join(vbCrLf, lines))
    End Sub

    ''' <summary>Starts as the program does, with F_launch, and returns the library window.</summary>
    Protected Function StartLauncher() As Wii_U_Launcher.ui
        ' Like My.Application: the loop ends when the main form closes, the library is open.
        Application.Run(New Wii_U_Launcher.F_launch())
        Return Application.OpenForms.OfType(Of Wii_U_Launcher.ui).Single()
    End Function

    ''' <summary>The copied program's config.zcf.</summary>
    Protected ProgramConfig As String

    ''' <summary>
    ''' Copies the program to a folder of its own, with its update_server setting pointed at
    ''' the test's server and the given config.zcf in its application data.
    ''' </summary>
    Protected Function CopyProgram(ParamArray config As String()) As ProcessStartInfo
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Root, "program")).FullName
        For Each file In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            IO.File.Copy(file, Path.Combine(folder, Path.GetFileName(file)))
        Next
        Dim exe As String = Path.Combine(folder, "WiiULauncher.exe")
        ' The update_server setting is the one value in the file.
        IO.File.WriteAllText(exe & ".config", Regex.Replace(IO.File.ReadAllText(exe & ".config"), "<value>[^<]*</value>", "<value>" & Server.Url & "</value>"))
        ProgramConfig = Path.Combine(Root, "config", "WiiULauncher", "WiiULauncher", FileVersionInfo.GetVersionInfo(exe).ProductVersion, "config.zcf")
        Directory.CreateDirectory(Path.GetDirectoryName(ProgramConfig))
        IO.File.WriteAllText(ProgramConfig, String.Join(vbCrLf, config))
        Dim start As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .WorkingDirectory = folder}
        start.EnvironmentVariables("XDG_CONFIG_HOME") = Path.Combine(Root, "config")
        Return start
    End Function

    ''' <summary>Starts the library on the games folder (the test's own, unless given) and waits for its fade-in to end.</summary>
    Protected Function OpenLibrary(Optional emulator As String = "/opt/emulator/cemu", Optional games As String = Nothing) As Wii_U_Launcher.ui
        WriteConfig(emulator, If(games, Me.Games))
        Dim library = StartLauncher()
        Pump(Function() Not library.Anim_start.Enabled)
        Return library
    End Function

    ''' <summary>Raises the control's event through its On... method, as the mouse would.</summary>
    Protected Shared Sub Raise(control As Control, handler As String, e As EventArgs)
        GetType(Control).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {e})
    End Sub

    ''' <summary>Raises the mouse event on the game icon numbered number.</summary>
    Protected Shared Sub Mouse(library As Wii_U_Launcher.ui, number As Integer, handler As String, e As EventArgs)
        Raise(library.Controls.Find("Game" & number, False).Single(), handler, e)
    End Sub

    ''' <summary>The game icons, Game1 onwards.</summary>
    Protected Shared Function Icons(library As Wii_U_Launcher.ui) As List(Of PictureBox)
        Return library.Controls.OfType(Of PictureBox).Where(Function(c) c.Name.StartsWith("Game")).ToList()
    End Function

    ''' <summary>How many icons the bottom row holds.</summary>
    Protected Shared Function FirstRow(library As Wii_U_Launcher.ui) As Integer
        Dim first As Control = library.Controls.Find("Game1", False)(0)
        Return Icons(library).Where(Function(icon) icon.Top = first.Top).Count()
    End Function

    Protected Shared Sub Hover(library As Wii_U_Launcher.ui, number As Integer)
        Mouse(library, number, "OnMouseHover", EventArgs.Empty)
    End Sub

    ''' <summary>Runs an X11 tool (xdotool, xprop) and returns what it printed.</summary>
    Protected Shared Function Tool(program As String, arguments As String) As String
        Dim start As New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using run = Process.Start(start)
            Dim output As String = run.StandardOutput.ReadToEnd()
            run.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    ''' <summary>
    ''' Rests the real pointer on the game icon numbered number, coming from outside the window,
    ''' until its hover has shown a title, and a second more.
    ''' </summary>
    Protected Shared Sub RestPointer(library As Wii_U_Launcher.ui, number As Integer)
        Dim icon As Control = library.Controls.Find("Game" & number, False).Single()
        Dim centre As Point = icon.PointToScreen(New Point(icon.Width \ 2, icon.Height \ 2))
        Tool("xdotool", "mousemove 0 0 sleep 0.3 mousemove " & centre.X & " " & centre.Y)
        Pump(Function() library.game_title_lbl.Text <> "Game Title")
        Wait(1000)
    End Sub

    Protected ReadOnly Property EmulatorLog As String
        Get
            Return Path.Combine(Root, "emulator", "cemu.log")
        End Get
    End Property

    ''' <summary>Copies the stand-in emulator, which the build bundles into stubs/cemu/bin/cemu, to the test's folder.</summary>
    Protected Function AddEmulator() As String
        Dim repository As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not Directory.Exists(Path.Combine(repository.FullName, "stubs"))
            repository = repository.Parent
        End While
        Dim emulator As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Root, "emulator")).FullName, "cemu")
        File.Copy(Path.Combine(repository.FullName, "stubs", "cemu", "bin", "cemu"), emulator)
        Return emulator
    End Function

    ''' <summary>Waits for the stand-in emulator to start, and returns the arguments it logged.</summary>
    Protected Function EmulatorArguments() As String()
        Pump(Function() File.Exists(EmulatorLog) AndAlso File.ReadAllText(EmulatorLog).EndsWith(vbLf))
        Dim arguments As String() = File.ReadAllLines(EmulatorLog)
        File.Delete(EmulatorLog)
        Return arguments
    End Function

    Protected Shared Sub KillEmulators()
        For Each running In Process.GetProcessesByName("cemu")
            running.Kill()
            running.WaitForExit()
        Next
    End Sub

    ''' <summary>Runs the message loop until the condition holds.</summary>
    Protected Shared Sub Pump(condition As Func(Of Boolean), Optional seconds As Integer = 15)
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        While Not condition()
            If Date.Now > deadline Then Throw New TimeoutException("condition not met")
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Runs the message loop for that long.</summary>
    Protected Shared Sub Wait(milliseconds As Integer)
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        Pump(Function() Date.Now > until)
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        KillEmulators()
        ' A pointer left resting on an icon would hover the next test's library.
        Tool("xdotool", "mousemove 0 0")
        For Each library In Application.OpenForms.OfType(Of Wii_U_Launcher.ui)()
            Pump(Function() Not library.chk_updt.IsBusy)
        Next
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Dispose()
        Next
        Application.DoEvents()
        ' In here the program's folder is the test host's.
        File.Delete(Path.Combine(Application.StartupPath, "update_info.zcf"))
        Server.Dispose()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Nothing)
        Directory.Delete(Root, True)
    End Sub
End Class
