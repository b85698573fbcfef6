Imports System.IO

''' <summary>Builds a games folder: disc images, and extracted games with meta and code folders.</summary>
Public Module GamesFolder

    Public Sub AddDisc(games As String, relativePath As String)
        ' The relative path may hold folders, as in "more/Disc Two.wux", so they are created
        ' first; the image itself is a single zero byte.
        Dim file As String = Path.Combine(games, relativePath)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllBytes(file, {0})
    End Sub

    ''' <summary>Adds an extracted game in folder, and returns the folder's path.</summary>
    Public Function AddGame(games As String, folder As String, titleId As String, name As String, Optional pegi As String = "12") As String
        Dim game As String = Path.Combine(games, folder)
        Dim meta As String = Directory.CreateDirectory(Path.Combine(game, "meta")).FullName
        ' The product code is "WUP-P-" followed by the last four digits of the title id:
        ' "0005000010101A00" gives "WUP-P-1A00", which is the code LibraryTests expects on screen.
        IO.File.WriteAllText(Path.Combine(meta, "meta.xml"),
            "<?xml version=""1.0"" encoding=""utf-8""?>" & vbLf &
            "<menu type=""complex"" access=""777"">" &
            "<title_id type=""hexBinary"" length=""8"">" & titleId & "</title_id>" &
            "<product_code type=""string"" length=""32"">WUP-P-" & titleId.Substring(12) & "</product_code>" &
            "<pc_pegi_gen type=""unsignedInt"" length=""4"">" & pegi & "</pc_pegi_gen>" &
            "<shortname_en type=""string"" length=""512"">" & name & "</shortname_en></menu>")
        ' The 8×8 icon is 32-bit and the 40×20 boot picture is 24-bit, so both pixel formats
        ' TargaImage accepts are read.
        WriteTga(Path.Combine(meta, "iconTex.tga"), 8, 8, 32)
        WriteTga(Path.Combine(meta, "bootTvTex.tga"), 40, 20, 24)
        Dim code As String = Directory.CreateDirectory(Path.Combine(game, "code")).FullName
        ' The .rpx takes the folder's name, and the launch tests expect exactly this path after
        ' "-g".
        IO.File.WriteAllBytes(Path.Combine(code, folder & ".rpx"), {0})
        Return game
    End Function

    ''' <summary>An uncompressed true-colour .tga, top row first, in one colour.</summary>
    Public Sub WriteTga(file As String, width As Integer, height As Integer, bits As Integer)
        ' This is the 18-byte TGA header: type 2 (uncompressed true colour), width and height
        ' stored low byte first, then the bit depth, and a descriptor with bit &H20 (rows stored
        ' top first) plus 8 alpha bits for 32-bit images.
        Dim header As Byte() = {0, 0, 2, 0, 0, 0, 0, 0, 0, 0, 0, 0,
            CByte(width And 255), CByte(width >> 8), CByte(height And 255), CByte(height >> 8),
            CByte(bits), CByte(If(bits = 32, 8, 0) Or &H20)}
        ' TGA stores each pixel as blue, green, red (and then alpha), so these bytes read back as
        ' the colour (50, 100, 200), the value LibraryTests checks.
        Dim pixel As Byte() = If(bits = 32, New Byte() {200, 100, 50, 255}, New Byte() {200, 100, 50})
        Using stream = IO.File.Create(file)
            stream.Write(header, 0, header.Length)
            For i = 1 To width * height
                stream.Write(pixel, 0, pixel.Length)
            Next
        End Using
    End Sub

End Module
