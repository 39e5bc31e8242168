Imports System.Runtime.InteropServices
Imports Microsoft.Win32

''' <summary>
''' All tests share the program's module state, so they run one at a time in this collection.
''' </summary>
<CollectionDefinition("Desktop", DisableParallelization:=True)>
Public Class DesktopCollection
    Implements ICollectionFixture(Of DesktopFixture)
End Class

''' <summary>
''' Points the registry's desktop wallpaper at a white 400x300 picture for the tests, and puts the
''' old value back afterwards. The program is started first of all: under Mono, Application.Exit ends
''' the message loop of the thread that first used Windows Forms, as main's thread is in a real start.
''' </summary>
Public Class DesktopFixture
    Implements IDisposable
    Friend Const WallpaperKey As String = "Software\Microsoft\Internet Explorer\Desktop\General"
    Private ReadOnly OldWallpaper As Object

    Public Sub New()
        Directory.CreateDirectory(Desktop.Folder)
        Desktop.Picture("wallpaper.png", Color.White, 400, 300)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(WallpaperKey)
            OldWallpaper = key.GetValue("Wallpaper")
            key.SetValue("Wallpaper", Desktop.Wallpaper)
        End Using
        Desktop.Started = Desktop.StartAndExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(WallpaperKey)
            If OldWallpaper Is Nothing Then key.DeleteValue("Wallpaper", False) Else key.SetValue("Wallpaper", OldWallpaper)
        End Using
        Directory.Delete(Desktop.Folder, True)
        Desktop.Clean()
    End Sub
End Class

Friend Module Desktop
    Friend ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "DesktopRadarTests")
    Friend ReadOnly Wallpaper As String = Path.Combine(Folder, "wallpaper.png")

    <DllImport("libc")> Private Function dup(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function dup2(ByVal fd As Integer, ByVal fd2 As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function creat(ByVal path As String, ByVal mode As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function close(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function unlink(ByVal path As String) As Integer
    End Function

    Friend Function StartupFile(ByVal name As String) As String
        Return Path.Combine(Application.StartupPath, name)
    End Function

    ''' <summary>Draws a picture of one colour into the test folder and gives its file:// URL.</summary>
    Friend Function Picture(ByVal name As String, ByVal colour As Color, ByVal width As Integer, ByVal height As Integer) As String
        Using b As New Bitmap(width, height), g As Graphics = Graphics.FromImage(b)
            g.Clear(colour)
            b.Save(Path.Combine(Folder, name), Imaging.ImageFormat.Png)
        End Using
        Return New Uri(Path.Combine(Folder, name)).AbsoluteUri
    End Function

    ''' <summary>
    ''' Starts from the program's own first-run Settings.xml, sets the given nodes (name, value, ...)
    ''' and reads the file back into the program.
    ''' </summary>
    Friend Sub Settings(ByVal ParamArray nodes() As String)
        Clean()
        GetSettings()
        Dim doc As New Xml.XmlDocument
        doc.Load(StartupFile("Settings.xml"))
        For i As Integer = 0 To nodes.Length - 1 Step 2
            doc.SelectSingleNode("SettingsXML/" & nodes(i)).InnerText = nodes(i + 1)
        Next
        doc.Save(StartupFile("Settings.xml"))
        GetSettings()
    End Sub

    ''' <summary>Removes the files the program writes beside itself.</summary>
    Friend Sub Clean()
        For Each name As String In {"Settings.xml", "DesktopRadar.log", "wallpaper.png"}
            File.Delete(StartupFile(name))
        Next
        For i As Integer = 0 To 49
            File.Delete(StartupFile(i & "Pic.gif"))
        Next
        unlink(NewWallpaperImageString)
    End Sub

    Friend Function Log() As String
        Return If(File.Exists(StartupFile("DesktopRadar.log")), File.ReadAllText(StartupFile("DesktopRadar.log")), "")
    End Function

    ''' <summary>The colour at (x, y) of the DRWallpaper.bmp that the program last drew.</summary>
    Friend Function Drawn(ByVal x As Integer, ByVal y As Integer) As Integer
        Using b As New Bitmap(NewWallpaperImageString)
            Return b.GetPixel(x, y).ToArgb
        End Using
    End Function

    ''' <summary>Runs a Private member of MainModule, or gives a Private property's value.</summary>
    Friend Function Run(ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static
        Dim m As Type = GetType(frmOptions).Assembly.GetType("DesktopRadar.MainModule")
        Dim p = m.GetProperty(name, flags)
        Return If(p IsNot Nothing, p.GetValue(Nothing), m.GetMethod(name, flags).Invoke(Nothing, args))
    End Function

    Friend Function Timer1() As Timers.Timer
        Return CType(Run("Timer1"), Timers.Timer)
    End Function

    ''' <summary>Clicks an item of the tray menu, which the program put up when it started.</summary>
    Friend Sub Click(ByVal item As String)
        NotifyIcon1.ContextMenu.MenuItems.Cast(Of MenuItem).Single(Function(m) m.Text = item).PerformClick()
    End Sub

    ''' <summary>What was seen of the one start of the program that the tests make.</summary>
    Friend Class StartRun
        Public Menu As String, Running As Boolean, Boxes As List(Of String), Printed As String, Drawn As Bitmap
    End Class

    Friend Started As StartRun

    ''' <summary>
    ''' Starts the program as a user does, with two enabled slots and one that is not, looks at it
    ''' while it runs, then clicks Exit in the tray menu.
    ''' </summary>
    Friend Function StartAndExit() As StartRun
        Settings("X0SourcePath", Picture("a.png", Color.Red, 40, 20), "X0SizeOfImage", "50", "X0BorderColor", Color.Blue.ToArgb.ToString,
                 "X0Left", "20", "X0Top", "30", "X0Enabled", "True",
                 "X4SourcePath", Picture("b.png", Color.Lime, 10, 10), "X4SizeOfImage", "200", "X4BorderWidth", "1",
                 "X4BorderColor", Color.Black.ToArgb.ToString, "X4Left", "200", "X4Top", "100", "X4Enabled", "True",
                 "X9SourcePath", Picture("c.png", Color.Yellow, 10, 10), "X9Left", "300")
        Dim seen As New StartRun
        Dim exitTimer As New Windows.Forms.Timer With {.Interval = 300}
        AddHandler exitTimer.Tick,
            Sub()
                exitTimer.Stop()
                seen.Menu = String.Join(" ", NotifyIcon1.ContextMenu.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text))
                seen.Running = NotifyIcon1.Visible AndAlso Timer1.Enabled
                Click("Exit")
            End Sub
        Application.DoEvents()
        exitTimer.Start()
        seen.Printed = WallpapersSet(Sub() seen.Boxes = WithDialogs(AddressOf MainModule.main))
        seen.Drawn = New Bitmap(NewWallpaperImageString)
        Return seen
    End Function

    ''' <summary>
    ''' Runs action and gives what the user32 stand-in printed meanwhile: one line for each wallpaper
    ''' the program set.
    ''' </summary>
    Friend Function WallpapersSet(ByVal action As Action) As String
        Dim capture As String = Path.Combine(Folder, "stdout.txt")
        Dim saved As Integer = dup(1)
        Dim fd As Integer = creat(capture, &H1A4)
        dup2(fd, 1)
        close(fd)
        Try
            action()
        Finally
            dup2(saved, 1)
            close(saved)
        End Try
        Return File.ReadAllText(capture)
    End Function

    ''' <summary>
    ''' Runs action on this thread. Each message box that opens meanwhile is closed and its text
    ''' kept; each other form that opens is handed once to onForm, which must close it (without
    ''' onForm it is closed). Gives the message boxes' texts.
    ''' </summary>
    Friend Function WithDialogs(ByVal action As Action, Optional ByVal onForm As Action(Of Form) = Nothing) As List(Of String)
        Dim boxes As New List(Of String)
        Dim handed As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim timer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Visible).ToList()
                    If f.GetType.Name = "MessageBoxForm" Then
                        boxes.Add(CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                        f.Close()
                    ElseIf handed.Add(f) Then
                        If onForm Is Nothing Then f.Close() Else onForm(f)
                    End If
                Next
            End Sub
        ' A timer ticks only on a thread that already has a message queue.
        Application.DoEvents()
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return boxes
    End Function
End Module
