<Collection("Desktop")>
Public Class MainModuleTests

    <Fact> Public Sub FirstRunWritesDefaultSettings()
        Clean()
        RefreshIntervalStr = "30000"
        GetSettings()
        Dim doc As New Xml.XmlDocument
        doc.Load(StartupFile("Settings.xml"))
        Assert.Equal("10", doc.SelectSingleNode("SettingsXML/RefreshInterval").InnerText)
        Assert.Equal(50, doc.SelectNodes("SettingsXML/*[contains(name(), 'Enabled') and . = 'False']").Count)
        Assert.Equal(50 * 8 + 1, doc.DocumentElement.ChildNodes.Count)
        Assert.Equal("10", RefreshIntervalStr)
        Assert.Equal(600000.0, Timer1.Interval)
    End Sub

    <Fact> Public Sub SettingsAreReadBackWithTheirFallbacks()
        Settings("RefreshInterval", "5", "X7Description", "Coast", "X7SourcePath", "http://127.0.0.1/c.png", "X7BorderWidth", "4",
                 "X7BorderColor", "-65536", "X7SizeOfImage", "75", "X7Left", "12", "X7Top", "34", "X7Enabled", "True")
        Dim slot = ImageInfoArray(7)
        Assert.Equal({"Coast", "http://127.0.0.1/c.png"}, {slot.Description, slot.SourcePath})
        Assert.Equal({4, 75, 12, 34}, {slot.BorderWidth, slot.SizeOfImage, slot.ImageLeft, slot.ImageTop})
        Assert.Equal(Color.Red.ToArgb, slot.BorderColor.ToArgb)
        Assert.True(slot.Enabled)
        Assert.Equal(300000.0, Timer1.Interval)

        Settings("RefreshInterval", "1441")
        Assert.Equal("10", RefreshIntervalStr)

        ' A value that does not read falls back to the defaults of the Catch.
        Settings("RefreshInterval", "20", "X3BorderWidth", "wide")
        Assert.Equal("10", RefreshIntervalStr)
        Assert.True(ImageInfoArray.Take(50).All(Function(i) i.Enabled AndAlso i.SourcePath = "" AndAlso i.SizeOfImage = 100 AndAlso i.BorderWidth = 3))
        Assert.Equal(600000.0, Timer1.Interval)
    End Sub

    ''' <summary>
    ''' The program as started: tray menu, download of each enabled slot, the images drawn scaled,
    ''' framed and placed onto the wallpaper, the timer running, and Exit putting the wallpaper back.
    ''' </summary>
    <Fact> Public Sub StartDrawsTheEnabledImagesAndExitRestoresTheWallpaper()
        Dim run As StartRun = Started
        Assert.Equal("Options Help About Exit", run.Menu)
        Assert.True(run.Running)
        Assert.Empty(run.Boxes)
        Assert.Equal("user32 stand-in: wallpaper set to " & NewWallpaperImageString & vbLf & "user32 stand-in: wallpaper set to " & Wallpaper & vbLf, run.Printed)
        Dim pixel = Function(x As Integer, y As Integer) run.Drawn.GetPixel(x, y).ToArgb
        ' Slot 0: 40x20 at 50% is 20x10 at (23, 33), in a 3-pixel blue frame from (20, 30).
        Assert.Equal({Color.Blue.ToArgb, Color.Red.ToArgb, Color.White.ToArgb}, {pixel(20, 38), pixel(33, 38), pixel(50, 38)})
        ' Slot 4: 10x10 at 200% is 20x20 at (201, 101), in a 1-pixel black frame from (200, 100).
        Assert.Equal({Color.Black.ToArgb, Color.Lime.ToArgb, Color.White.ToArgb}, {pixel(201, 110), pixel(219, 119), pixel(225, 110)})
        ' Slot 9 is not enabled.
        Assert.Equal(Color.White.ToArgb, pixel(305, 15))
    End Sub

    <Fact> Public Sub RefreshDownloadsAndDrawsAgain()
        Settings("X0SourcePath", Picture("a.png", Color.Red, 40, 20), "X0Enabled", "True")
        Run("Timer1_Elapsed", Nothing, Nothing)
        Assert.Equal(Color.Red.ToArgb, Drawn(30, 20))
        Picture("a.png", Color.Yellow, 40, 20)
        Timer1.Enabled = False
        Dim printed = WallpapersSet(Sub() Run("Timer1_Elapsed", Nothing, Nothing))
        Assert.Equal(Color.Yellow.ToArgb, Drawn(30, 20))
        Assert.Contains(NewWallpaperImageString, printed)
        Assert.True(Timer1.Enabled)

        ' A wallpaper whose file is gone, or no wallpaper key at all: logged, and the timer runs on.
        Dim registry = Microsoft.Win32.Registry.CurrentUser
        Try
            registry.CreateSubKey(DesktopFixture.WallpaperKey).SetValue("Wallpaper", Path.Combine(Folder, "gone.png"))
            Run("Timer1_Elapsed", Nothing, Nothing)
            Assert.True(Timer1.Enabled)
            registry.DeleteSubKeyTree(DesktopFixture.WallpaperKey)
            Run("Timer1_Elapsed", Nothing, Nothing)
            Assert.True(Timer1.Enabled)
            Assert.Contains("Copy Image and Box Error: ", Log())
        Finally
            registry.CreateSubKey(DesktopFixture.WallpaperKey).SetValue("Wallpaper", Wallpaper)
        End Try
    End Sub

    <Fact> Public Sub DownloadAndImageErrorsAreLogged()
        File.WriteAllText(Path.Combine(Folder, "text.gif"), "not a picture")
        Settings("X0SourcePath", New Uri(Path.Combine(Folder, "missing.gif")).AbsoluteUri, "X0Enabled", "True",
                 "X1SourcePath", Picture("a.png", Color.Red, 40, 20), "X1Enabled", "True",
                 "X2SourcePath", New Uri(Path.Combine(Folder, "text.gif")).AbsoluteUri, "X2Enabled", "True")
        Dim boxes = WithDialogs(Sub() Run("Timer1_Elapsed", Nothing, Nothing))
        Assert.Contains("Webby Download Error: ", Log())
        Assert.Contains("Bitmap Array Creation Error: ", Log())
        Assert.Empty(boxes)
        ' The slot after the failed download is drawn all the same.
        Assert.Equal(Color.Red.ToArgb, Drawn(30, 20))
    End Sub

    <Fact> Public Sub SessionEndCancelsAndRestoresTheWallpaper()
        Settings()
        Run("ReplaceDesktop")
        Dim e As New Microsoft.Win32.SessionEndingEventArgs(Microsoft.Win32.SessionEndReasons.Logoff)
        Dim printed = WallpapersSet(Sub() ShutDown.OnShuttingdown(Nothing, e))
        Assert.True(e.Cancel)
        Assert.Equal("user32 stand-in: wallpaper set to " & Wallpaper & vbLf, printed)
    End Sub

    <Fact> Public Sub AboutShowsTheVersion()
        Dim boxes = WithDialogs(Sub() Click("About"))
        Assert.Contains("Desktop Radar V1.1.1", Assert.Single(boxes))
    End Sub

    ''' <summary>Help from the tray and from the Options form: a failure to open the file is only logged.</summary>
    <Fact> Public Sub HelpFailuresAreOnlyLogged()
        Clean()
        File.Move(StartupFile("DesktopRadar.chm"), StartupFile("DesktopRadar.chm.away"))
        Try
            Using form As New frmOptions
                form.Show()
                Assert.Empty(WithDialogs(Sub() Click("Help")))
                Assert.Empty(WithDialogs(Sub() form.GlassButton2.PerformClick()))
            End Using
        Finally
            File.Move(StartupFile("DesktopRadar.chm.away"), StartupFile("DesktopRadar.chm"))
        End Try
        Assert.Equal(2, Log().Split({"Error starting help file: "}, StringSplitOptions.None).Length - 1)
    End Sub
End Class
