' Runs as a tray-only program that downloads up to fifty web images and stamps them, scaled and
' framed, onto a copy of the user's wallpaper. It then applies the result as the desktop
' background. Per-slot settings live in ImageInfoArray, which GetSettings fills from Settings.xml.
' Startup, the options handler and the timer each call GetRadarImage for every enabled slot that
' has a source, then ReplaceDesktop; ReplaceDesktop reads the files those downloads wrote, so the
' downloads must finish first. Exiting from the menu or at session end puts the original wallpaper
' back through RestoreDesktop.
Option Strict On

Imports Microsoft.Win32
Imports System.Threading
Imports System.Timers

Module MainModule
    'On startup kick off the application

    Public Structure ImageInfo
        ''' <summary>
        ''' SizeOfImage is a percentage of the downloaded image's size, BorderWidth is in pixels,
        ''' and ImageLeft/ImageTop are the wallpaper pixel position of the frame's top-left corner.
        ''' </summary>
        Public BorderWidth As Integer
        Public SizeOfImage As Integer
        Public BorderColor As Color
        Public ImageTop As Integer
        Public ImageLeft As Integer
        Public Description As String
        Public SourcePath As String
        Public Enabled As Boolean
    End Structure
    ''' <summary>
    ''' Upper bound 50 gives 51 slots, but every loop here uses indexes 0 to 49; slot N maps to the
    ''' XN... settings nodes and to the file NPic.gif in the startup folder.
    ''' </summary>
    Friend ImageInfoArray(50) As ImageInfo

    ''' <summary>
    ''' SystemParametersInfo action 20 sets the desktop wallpaper; the two flags write the change to
    ''' the user profile and broadcast it to running windows.
    ''' </summary>
    Const SPI_SETDESKWALLPAPER As Integer = 20
    Const SPIF_UPDATEINIFILE As Integer = &H1
    Const SPIF_SENDWININICHANGE As Integer = &H2

    ''' <summary>
    ''' Path read from the registry by the most recent GetWallpaper call; RestoreDesktop reapplies
    ''' it.
    ''' </summary>
    Public OrignalWallpaperString As String = ""
    ''' <summary>
    ''' Copy of that wallpaper in the startup folder; ReplaceDesktop loads its bitmap from this
    ''' copy, so the user's own file is never written.
    ''' </summary>
    Public NewOrignalWallpaperString As String = ""
    ''' <summary>
    ''' Composite output, saved by ReplaceDesktop and then applied as the wallpaper.
    ''' </summary>
    Public NewWallpaperImageString As String = Application.StartupPath & "\DRWallpaper.bmp"
    ''' <summary>
    ''' Raises Elapsed on a thread-pool thread; GetSettings sets its Interval from
    ''' RefreshIntervalStr.
    ''' </summary>
    Dim WithEvents Timer1 As New System.Timers.Timer
    Public WithEvents NotifyIcon1 As New NotifyIcon
    Dim WithEvents Menu2 As New ContextMenu
    ''' <summary>
    ''' Cleared before the options dialog opens; the reload and redraw after the dialog run only if
    ''' it is True when the dialog closes.
    ''' </summary>
    Friend OptionsSaved As Boolean = False
    Public OldValue As Long
    ''' <summary>
    ''' Refresh period in minutes, as text. The initial value is above the 1440 cap in GetSettings,
    ''' so when no settings file exists it ends up as 10.
    ''' </summary>
    Friend RefreshIntervalStr As String = "30000"
    ''' <summary>
    ''' Icon1 is shown while idle, and Icon2 while downloads and redrawing are under way.
    ''' </summary>
    Dim Icon1 As Icon = New Icon(Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("DesktopRadar.weather.ico"))
    Dim Icon2 As Icon = New Icon(Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("DesktopRadar.Eyes.ico"))

    Public Sub main()
        Dim intIndex As Integer
        ' Defaults for every slot, kept if GetSettings finds no settings file.
        For intIndex = 0 To 49
            ImageInfoArray(intIndex).BorderColor = Color.Black
            ImageInfoArray(intIndex).BorderWidth = 3
            ImageInfoArray(intIndex).ImageLeft = 10
            ImageInfoArray(intIndex).ImageTop = 10
            ImageInfoArray(intIndex).SizeOfImage = 100
            ImageInfoArray(intIndex).Description = ""
            ImageInfoArray(intIndex).SourcePath = ""
            ImageInfoArray(intIndex).Enabled = False
        Next

        NotifyIcon1.Icon = Icon1
        Menu2.MenuItems.Add("Options", AddressOf MenuItem1_Click)
        Menu2.MenuItems.Add("Help", AddressOf MenuItem2_Click)
        Menu2.MenuItems.Add("About", AddressOf MenuItem3_Click)
        Menu2.MenuItems.Add("Exit", AddressOf MenuItem4_Click)

        NotifyIcon1.ContextMenu = Menu2
        NotifyIcon1.Visible = True
        ' Also sets Timer1.Interval, so the timer must not be enabled before this call.
        GetSettings()

        NotifyIcon1.Icon = Icon2
        For intIndex = 0 To 49
            ' Slots with no source or not enabled are skipped, so their NPic.gif files are not
            ' refreshed.
            If ImageInfoArray(intIndex).SourcePath <> "" And ImageInfoArray(intIndex).Enabled = True Then
                GetRadarImage(ImageInfoArray(intIndex).SourcePath, Application.StartupPath & "\" & intIndex.ToString & "Pic.gif")
            End If
        Next

        ReplaceDesktop()
        NotifyIcon1.Icon = Icon1
        ' Started only after the first redraw, so the first timed refresh comes one full interval
        ' later.
        Timer1.Enabled = True
        ' Lets a logoff or shutdown restore the original wallpaper, as Exit does.
        AddHandler Microsoft.Win32.SystemEvents.SessionEnding, AddressOf ShutDown.OnShuttingdown
        ' Runs a message loop with no main form, which keeps the process alive for the tray menu
        ' and the timer until Application.Exit is called.
        Application.Run()
    End Sub
    ''' <summary>
    ''' Opens the options dialog with slot 0's values and its number box at 1. It then redraws only
    ''' if OptionsSaved was set while the dialog was open.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim NewForm As frmOptions = New frmOptions
        GetSettings()
        ' Stopped so that no timed refresh runs while settings are being edited; it is re-enabled
        ' at the end however the dialog closed.
        Timer1.Enabled = False
        OptionsSaved = False
        NewForm.nudArrayNumber.Value = 1
        NewForm.txtURLRadarImageFile.Text = ImageInfoArray(0).SourcePath
        NewForm.cbEnabled.Checked = ImageInfoArray(0).Enabled
        NewForm.nudRefreshInterval.Value = CInt(RefreshIntervalStr)
        NewForm.nudBorderWidth.Value = ImageInfoArray(0).BorderWidth
        NewForm.nudImageSize.Value = ImageInfoArray(0).SizeOfImage
        NewForm.Panel1.BackColor = ImageInfoArray(0).BorderColor
        NewForm.nudLeft.Value = ImageInfoArray(0).ImageLeft
        NewForm.nudTop.Value = ImageInfoArray(0).ImageTop
        NewForm.txtDescription.Text = ImageInfoArray(0).Description
        NewForm.ShowDialog()
        NewForm.Dispose()

        ' GetSettings is called again so that the array reflects what was saved before downloading
        ' and redrawing.
        If OptionsSaved = True Then
            GetSettings()
            Dim intIndex As Integer
            NotifyIcon1.Icon = Icon2
            For intIndex = 0 To 49
                If ImageInfoArray(intIndex).SourcePath <> "" And ImageInfoArray(intIndex).Enabled = True Then
                    GetRadarImage(ImageInfoArray(intIndex).SourcePath, Application.StartupPath & "\" & intIndex.ToString & "Pic.gif")
                End If
            Next
            ReplaceDesktop()
            NotifyIcon1.Icon = Icon1
        End If
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' Loads the refresh interval and all 50 slots from Settings.xml, or writes a default file when
    ''' none exists. In every path it then converts the interval into Timer1's period.
    ''' </summary>
    Public Sub GetSettings()
        If System.IO.File.Exists(Application.StartupPath & "\Settings.xml") Then
            Try
                Dim XMLDocument As New Xml.XmlDocument
                XMLDocument.Load(Application.StartupPath & "\Settings.xml")

                Dim nodSetting As Xml.XmlNode
                Dim intIndex As Integer
                nodSetting = XMLDocument.SelectSingleNode("SettingsXML/RefreshInterval")
                RefreshIntervalStr = nodSetting.InnerText
                For intIndex = 0 To 49
                    ' Node names join X, the slot index and the field name; for example, slot 7's
                    ' left offset is read from SettingsXML/X7Left.
                    nodSetting = XMLDocument.SelectSingleNode("SettingsXML/X" & intIndex.ToString & "Description")
                    ImageInfoArray(intIndex).Description = nodSetting.InnerText
                    nodSetting = XMLDocument.SelectSingleNode("SettingsXML/X" & intIndex.ToString & "SourcePath")
                    ImageInfoArray(intIndex).SourcePath = nodSetting.InnerText
                    nodSetting = XMLDocument.SelectSingleNode("SettingsXML/X" & intIndex.ToString & "BorderWidth")
                    ImageInfoArray(intIndex).BorderWidth = CInt(nodSetting.InnerText)
                    nodSetting = XMLDocument.SelectSingleNode("SettingsXML/X" & intIndex.ToString & "BorderColor")
                    ' Stored as the signed integer from Color.ToArgb, so FromArgb restores the
                    ' same color.
                    ImageInfoArray(intIndex).BorderColor = Color.FromArgb(CInt(nodSetting.InnerText))
                    nodSetting = XMLDocument.SelectSingleNode("SettingsXML/X" & intIndex.ToString & "SizeOfImage")
                    ImageInfoArray(intIndex).SizeOfImage = CInt(nodSetting.InnerText)
                    nodSetting = XMLDocument.SelectSingleNode("SettingsXML/X" & intIndex.ToString & "Left")
                    ImageInfoArray(intIndex).ImageLeft = CInt(nodSetting.InnerText)
                    nodSetting = XMLDocument.SelectSingleNode("SettingsXML/X" & intIndex.ToString & "Top")
                    ImageInfoArray(intIndex).ImageTop = CInt(nodSetting.InnerText)
                    nodSetting = XMLDocument.SelectSingleNode("SettingsXML/X" & intIndex.ToString & "Enabled")
                    ImageInfoArray(intIndex).Enabled = CBool(nodSetting.InnerText)
                Next
            Catch ex As Exception
                ' Reached on any load failure, including a missing node (SelectSingleNode returns
                ' Nothing, so InnerText throws) or text that CInt or CBool cannot convert. Every
                ' slot is reset, which discards slots already read.
                Dim intIndex As Integer
                For intIndex = 0 To 49
                    ImageInfoArray(intIndex).BorderColor = Color.Black
                    ImageInfoArray(intIndex).SizeOfImage = 100
                    ImageInfoArray(intIndex).BorderWidth = 3
                    ImageInfoArray(intIndex).ImageLeft = 10
                    ImageInfoArray(intIndex).ImageTop = 10
                    ImageInfoArray(intIndex).Description = ""
                    ImageInfoArray(intIndex).SourcePath = ""
                    ImageInfoArray(intIndex).Enabled = True
                Next
                RefreshIntervalStr = "10"
            End Try
        Else
            ' The template has an empty, disabled entry for each of the 50 slots; this branch
            ' leaves the in-memory array and RefreshIntervalStr as they were.
            Dim intIndex As Integer
            Dim strWriter As New System.IO.StreamWriter(Application.StartupPath & "\Settings.xml")
            strWriter.WriteLine("<?xml version=""1.0""?>")
            strWriter.WriteLine("<SettingsXML xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"">")
            strWriter.WriteLine("  <RefreshInterval>10</RefreshInterval>")
            For intIndex = 0 To 49
                strWriter.WriteLine("  <X" & intIndex.ToString & "SourcePath></X" & intIndex.ToString & "SourcePath>")
                strWriter.WriteLine("  <X" & intIndex.ToString & "BorderWidth>3</X" & intIndex.ToString & "BorderWidth>")
                ' Written as the ARGB integer so the FromArgb read above can parse it.
                strWriter.WriteLine("  <X" & intIndex.ToString & "BorderColor>" & Color.Maroon.ToArgb.ToString & "</X" & intIndex.ToString & "BorderColor>")
                strWriter.WriteLine("  <X" & intIndex.ToString & "SizeOfImage>100</X" & intIndex.ToString & "SizeOfImage>")
                strWriter.WriteLine("  <X" & intIndex.ToString & "Left>10</X" & intIndex.ToString & "Left>")
                strWriter.WriteLine("  <X" & intIndex.ToString & "Top>10</X" & intIndex.ToString & "Top>")
                strWriter.WriteLine("  <X" & intIndex.ToString & "Description></X" & intIndex.ToString & "Description>")
                strWriter.WriteLine("  <X" & intIndex.ToString & "Enabled>False</X" & intIndex.ToString & "Enabled>")
            Next
            strWriter.WriteLine("</SettingsXML>")
            strWriter.Close()
        End If
        ' Caps the period at one day (1440 minutes); a larger value falls back to 10 minutes.
        If CInt(RefreshIntervalStr) > 1440 Then
            RefreshIntervalStr = "10"
        End If
        ' Converts minutes to milliseconds; for example, 10 becomes 600000 and the 1440 cap
        ' becomes 86400000, which still fits an Integer.
        Timer1.Interval = CInt(RefreshIntervalStr) * 60000
    End Sub
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Disposing the returned Process releases only its handle, and the help viewer keeps
            ' running; a failure to start is logged instead of shown.
            Dim myProcess As Process = Process.Start(Application.StartupPath & "\DesktopRadar.chm")
            If Not myProcess Is Nothing Then myProcess.Dispose()
        Catch ex As Exception
            LogInfo("Error starting help file: " & ex.Message)
        End Try
    End Sub
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MsgBox("Desktop Radar V1.1.1 was created by Alex Sample" & vbCrLf & "September 3rd 2005" & vbCrLf & vbCrLf & "Email contact is: alex.sample@example.com", MsgBoxStyle.Information)
    End Sub
    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The original wallpaper is restored first, and the icon is disposed so it leaves the tray
        ' before the loop exits.
        RestoreDesktop()
        NotifyIcon1.Dispose()
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Downloads one URL to a file. Errors are logged with every inner exception and are not
    ''' rethrown, so one bad source does not stop the loop over the other slots.
    ''' </summary>
    Private Sub GetRadarImage(ByVal SourcePath As String, ByVal DestinationPath As String)
        Dim WebClient As New System.Net.WebClient
        Try
            WebClient.DownloadFile(SourcePath, DestinationPath)
        Catch ex As Exception
            LogInfo("Webby Download Error: " & ex.Message & ex.StackTrace.ToString)
            Do Until ex.InnerException Is Nothing
                ex = ex.InnerException
                LogInfo("Webby Download Error: " & ex.Message & ex.StackTrace.ToString)
            Loop
        End Try
        WebClient.Dispose()
    End Sub
    Private Sub Timer1_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed
        ' Disabled for the whole refresh so that a slow download cannot let another Elapsed start
        ' a second refresh on another thread; re-enabling it at the end makes the interval count
        ' from when each refresh finishes.
        Timer1.Enabled = False
        NotifyIcon1.Icon = Icon2
        Dim intIndex As Integer
            For intIndex = 0 To 49
                If ImageInfoArray(intIndex).SourcePath <> "" And ImageInfoArray(intIndex).Enabled = True Then
                    GetRadarImage(ImageInfoArray(intIndex).SourcePath, Application.StartupPath & "\" & intIndex.ToString & "Pic.gif")
                End If
            Next
        ReplaceDesktop()
        NotifyIcon1.Icon = Icon1
        Timer1.Enabled = True
    End Sub
    Public Declare Auto Function BitBlt Lib "GDI32.DLL" ( _
                                                        ByVal hdcDest As IntPtr, _
                                                        ByVal nXDest As Integer, ByVal nYDest As Integer, _
                                                        ByVal nWidth As Integer, ByVal nHeight As Integer, _
                                                        ByVal hdcSrc As IntPtr, _
                                                        ByVal nXSrc As Integer, ByVal nYSrc As Integer, _
                                                        ByVal dwRop As Integer) As Boolean

    Friend Sub SetWallpaper(ByVal ImagePath As String)
        Try
            ' With these flags the change is saved to the user profile and broadcast.
            SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, ImagePath, SPIF_SENDWININICHANGE Or SPIF_UPDATEINIFILE)
        Catch ex As Exception
            MsgBox("There was an error setting the wallpaper: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Records the current wallpaper path from the registry and copies that file into the startup
    ''' folder under the same file name, overwriting any earlier copy; a failed copy is only logged.
    ''' </summary>
    Private Function GetWallpaper() As String
        Dim WallPaperKey As RegistryKey

        ' The key is opened read-only. The path is "" when the key or its Wallpaper value is absent.
        WallPaperKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Internet Explorer\Desktop\General", False)

        Dim WallPaperFilePath As String = ""
        If Not WallPaperKey Is Nothing Then
            WallPaperFilePath = WallPaperKey.GetValue("Wallpaper", "").ToString
            WallPaperKey.Close()
        End If
        OrignalWallpaperString = WallPaperFilePath
        ' For example, C:\Pics\sky.jpg maps to sky.jpg inside the startup folder.
        NewOrignalWallpaperString = Application.StartupPath & "\" & System.IO.Path.GetFileName(OrignalWallpaperString)
        Try
            System.IO.File.Copy(OrignalWallpaperString, NewOrignalWallpaperString, True)
        Catch ex As Exception
            LogInfo(ex.Message & ex.StackTrace.ToString)
            Do Until ex.InnerException Is Nothing
                ex = ex.InnerException
                LogInfo(ex.Message & ex.StackTrace.ToString)
            Loop
        End Try

    End Function

    Private Declare Auto Function SystemParametersInfo Lib "user32.dll" ( _
                                                     ByVal uAction As Integer, _
                                                     ByVal uParam As Integer, _
                                                     ByVal lpvParam As String, _
                                                     ByVal fuWinIni As Integer) As Integer

    Private Declare Function GetDesktopWindow Lib "user32" () As Integer

    ''' <summary>
    ''' Builds the composite in four guarded stages: load the slot images, load the wallpaper copy,
    ''' make each slot bitmap drawable, then draw and save. A failure in one stage is logged and the
    ''' later stages still run. The saved file is applied as the wallpaper at the end.
    ''' </summary>
    Private Sub ReplaceDesktop()
        ' Run first so that NewOrignalWallpaperString names a fresh copy of the current wallpaper.
        GetWallpaper()
        Dim g As Graphics ' Graphics we use for drawing
        Dim bWallPaper As Bitmap ' our bitmap
        Dim bRadarImage(50) As Bitmap
        Dim intIndex As Integer

        Try
            For intIndex = 0 To 49
                If System.IO.File.Exists(Application.StartupPath & "\" & intIndex.ToString & "Pic.gif") = True And ImageInfoArray(intIndex).Enabled = True Then
                    Dim i As Image
                    i = System.Drawing.Image.FromFile((Application.StartupPath & "\" & intIndex.ToString & "Pic.gif").Replace("\"c, IO.Path.DirectorySeparatorChar))
                    ' Copying into a new Bitmap and disposing the loaded Image releases the file,
                    ' which Image.FromFile keeps open; without this, the next download could not
                    ' overwrite NPic.gif.
                    bRadarImage(intIndex) = New Bitmap(i)
                    i.Dispose()
                End If
            Next
        Catch ex As Exception
            LogInfo("Bitmap Array Creation Error: " & ex.Message & ex.StackTrace.ToString)
            Do Until ex.InnerException Is Nothing
                ex = ex.InnerException
                LogInfo("Bitmap Array Creation Error: " & ex.Message & ex.StackTrace.ToString)
            Loop
        End Try
        Try
            If System.IO.File.Exists(NewOrignalWallpaperString) = True Then
                Dim i As Image
                i = System.Drawing.Image.FromFile(NewOrignalWallpaperString.Replace("\"c, IO.Path.DirectorySeparatorChar))
                bWallPaper = New Bitmap(i)
                i.Dispose()
            End If
        Catch ex As Exception
            LogInfo("Destination Bitmap Creation Error: " & ex.Message & ex.StackTrace.ToString)
            Do Until ex.InnerException Is Nothing
                ex = ex.InnerException
                LogInfo("Destination Bitmap Creation Error: " & ex.Message & ex.StackTrace.ToString)
            Loop
        End Try

        Try
            Dim gRadar() As Graphics ' Graphics we use for drawing 
            Dim bRadargraphics() As Bitmap
            Dim gg As Graphics
            ReDim gRadar(50)
            ReDim bRadargraphics(50)
            For intIndex = 0 To 49
                ' If Graphics.FromImage throws for a bitmap, the catch redraws it into a new
                ' Bitmap of the same size and uses that in its place.
                If ImageInfoArray(intIndex).Enabled = True And System.IO.File.Exists(Application.StartupPath & "\" & intIndex.ToString & "Pic.gif") = True Then
                    Try
                        gRadar(intIndex) = Graphics.FromImage(bRadarImage(intIndex))
                        gRadar(intIndex).Dispose()
                    Catch ex As Exception
                        bRadargraphics(intIndex) = New Bitmap(bRadarImage(intIndex).Width, bRadarImage(intIndex).Height)
                        gg = Graphics.FromImage(bRadargraphics(intIndex))
                        gg.DrawImage(bRadarImage(intIndex), New Rectangle(0, 0, bRadargraphics(intIndex).Width, bRadargraphics(intIndex).Height), 0, 0, bRadarImage(intIndex).Width, bRadarImage(intIndex).Height, GraphicsUnit.Pixel)
                        gg.Dispose()
                        bRadarImage(intIndex).Dispose()
                        bRadarImage(intIndex) = bRadargraphics(intIndex)
                    End Try
                End If
            Next
        Catch ex As Exception
            LogInfo("Graphics Bitmap Creation Error: " & ex.Message & ex.StackTrace.ToString)
            Do Until ex.InnerException Is Nothing
                ex = ex.InnerException
                LogInfo("Graphics Bitmap Creation Error: " & ex.Message & ex.StackTrace.ToString)
            Loop
        End Try

        Try
            ' When no wallpaper copy was loaded, bWallPaper is Nothing and this call throws; the
            ' catch logs it, and SetWallpaper below applies whatever DRWallpaper.bmp already
            ' holds.
            g = Graphics.FromImage(bWallPaper)
            For intIndex = 0 To 49
                ' Drawing also requires a source path, so a cached image for a slot with a blank
                ' source is loaded but never drawn.
                If ImageInfoArray(intIndex).SourcePath <> "" And ImageInfoArray(intIndex).Enabled = True And Not bRadarImage(intIndex) Is Nothing Then
                    Dim bb As Pen
                    bb = New Pen(ImageInfoArray(intIndex).BorderColor)
                    bb.Width = ImageInfoArray(intIndex).BorderWidth
                    ' Worked example: a 600x550 image at 50% with a border of 3 gives an inner
                    ' area of 300x275 at (Left+3, Top+3) and an outer frame of 306x281 at (Left,
                    ' Top).
                    Dim outerRectangle As Rectangle = New Rectangle(ImageInfoArray(intIndex).ImageLeft, ImageInfoArray(intIndex).ImageTop, CInt(bRadarImage(intIndex).Width * (ImageInfoArray(intIndex).SizeOfImage / 100) + ImageInfoArray(intIndex).BorderWidth * 2), CInt(bRadarImage(intIndex).Height * (ImageInfoArray(intIndex).SizeOfImage / 100) + ImageInfoArray(intIndex).BorderWidth * 2))
                    Dim innerRectangle As Rectangle = New Rectangle(ImageInfoArray(intIndex).ImageLeft + ImageInfoArray(intIndex).BorderWidth, ImageInfoArray(intIndex).ImageTop + ImageInfoArray(intIndex).BorderWidth, CInt(bRadarImage(intIndex).Width * (ImageInfoArray(intIndex).SizeOfImage / 100)), CInt(bRadarImage(intIndex).Height * (ImageInfoArray(intIndex).SizeOfImage / 100)))
                    g.DrawRectangle(bb, outerRectangle)
                    g.DrawImage(bRadarImage(intIndex), innerRectangle)
                    g.DrawRectangle(bb, innerRectangle)
                    ' Saved after each drawn slot, so the file holds every slot drawn so far; when
                    ' no slot is drawn, nothing is saved on this pass.
                    bWallPaper.Save(NewWallpaperImageString, Imaging.ImageFormat.Bmp)
                    bb.Dispose()
                End If
                ' The bitmap is disposed and the reference cleared whether or not the entry was drawn.
                If Not bRadarImage(intIndex) Is Nothing Then bRadarImage(intIndex).Dispose()
                bRadarImage(intIndex) = Nothing
            Next
            g.Dispose()
            bWallPaper.Dispose()
        Catch ex As Exception
            LogInfo("Copy Image and Box Error: " & ex.Message & ex.StackTrace.ToString)
            Do Until ex.InnerException Is Nothing
                ex = ex.InnerException
                LogInfo("Copy Image and Box Error: " & ex.Message & ex.StackTrace.ToString)
            Loop
        End Try
        bWallPaper = Nothing
        ' Applied even when no slot was drawn.
        SetWallpaper(NewWallpaperImageString)

    End Sub
    ''' <summary>
    ''' Reapplies the path from the most recent GetWallpaper call.
    ''' </summary>
    Public Sub RestoreDesktop()
        SetWallpaper(OrignalWallpaperString)
    End Sub
    Public Sub LogInfo(ByVal LogString As String)
        ' Appends to DesktopRadar.log in the startup folder, with a timestamp formatted in the
        ' current culture.
        Dim strWriter As New System.IO.StreamWriter(Application.StartupPath & "\DesktopRadar.log", True)
        strWriter.WriteLine(CStr(Now) & " == " & LogString)
        strWriter.Close()
    End Sub
End Module
