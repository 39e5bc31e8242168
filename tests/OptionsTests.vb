''' <summary>
''' Drives frmOptions, either from the tray menu or built directly, by reading and setting its
''' controls and clicking its buttons. It then checks what reached the in-memory slots, Settings.xml
''' and the wallpaper. When the form comes from the tray, WithDialogs hands it to a callback that
''' edits it and must close it with a button click. WallpapersSet, wrapped around that, captures
''' each wallpaper the program sets meanwhile.
''' </summary>
<Collection("Desktop")>
Public Class OptionsTests

    <Fact> Public Sub OptionsOpensOnSlotOneAndCancelChangesNothing()
        Settings("RefreshInterval", "15", "X0Description", "Home", "X0SourcePath", "http://127.0.0.1/a.gif", "X0BorderWidth", "5",
                 "X0BorderColor", Color.Red.ToArgb.ToString, "X0SizeOfImage", "150", "X0Left", "7", "X0Top", "8", "X0Enabled", "True")
        Dim before As String = File.ReadAllText(StartupFile("Settings.xml"))
        Dim shown As String = ""
        Dim handed As Form = Nothing
        ' Click opens the form from the tray. The callback reads slot one, edits the description
        ' and clicks GlassButton4, and the asserts below show that this closes the form without
        ' saving.
        Dim printed = WallpapersSet(
            Sub() WithDialogs(Sub() Click("Options"),
                Sub(f)
                    handed = f
                    Dim o = DirectCast(f, frmOptions)
                    ' The border colour is compared by ARGB because Color equality also compares
                    ' names, so Color.Red would not equal a colour read back from a number.
                    shown = String.Join(" ", o.nudArrayNumber.Value, o.txtDescription.Text, o.txtURLRadarImageFile.Text, o.nudBorderWidth.Value,
                                        o.Panel1.BackColor.ToArgb = Color.Red.ToArgb, o.nudImageSize.Value, o.nudLeft.Value, o.nudTop.Value,
                                        o.cbEnabled.Checked, o.nudRefreshInterval.Value)
                    o.txtDescription.Text = "Changed"
                    o.GlassButton4.PerformClick()
                End Sub))
        Assert.Equal("1 Home http://127.0.0.1/a.gif 5 True 150 7 8 True 15", shown)
        Assert.True(handed.IsDisposed)
        Assert.False(OptionsSaved)
        Assert.Equal(before, File.ReadAllText(StartupFile("Settings.xml")))
        ' Nothing printed means no wallpaper was set after cancelling.
        Assert.Equal("", printed)
    End Sub

    ''' <summary>
    ''' Save Changes writes every field of the slots and the interval, closes the form, and the
    ''' program downloads and redraws at once.
    ''' </summary>
    <Fact> Public Sub SaveWritesTheSlotsAndRedraws()
        Settings()
        Dim url As String = Picture("a.png", Color.Red, 40, 20)
        Dim printed = WallpapersSet(
            Sub() WithDialogs(Sub() Click("Options"),
                Sub(f)
                    Dim o = DirectCast(f, frmOptions)
                    o.nudRefreshInterval.Value = 30
                    o.txtDescription.Text = "Radar"
                    o.txtURLRadarImageFile.Text = url
                    o.cbEnabled.Checked = True
                    o.nudBorderWidth.Value = 2
                    o.nudImageSize.Value = 75
                    o.Panel1.BackColor = Color.Green
                    o.nudLeft.Value = 40
                    o.nudTop.Value = 50
                    ' Moving to slot 2 keeps the edits above in X0; X1 gets only the new
                    ' description and keeps its default Enabled of False.
                    o.nudArrayNumber.Value = 2
                    o.txtDescription.Text = "Second"
                    o.GlassButton3.PerformClick()
                End Sub))
        Assert.True(OptionsSaved)
        Dim doc As New Xml.XmlDocument
        doc.Load(StartupFile("Settings.xml"))
        Dim node = Function(name As String) doc.SelectSingleNode("SettingsXML/" & name).InnerText
        Assert.Equal({"30", "Radar", url, "True", "2", "75", Color.Green.ToArgb.ToString, "40", "50", "Second", "False"},
                     {node("RefreshInterval"), node("X0Description"), node("X0SourcePath"), node("X0Enabled"), node("X0BorderWidth"),
                      node("X0SizeOfImage"), node("X0BorderColor"), node("X0Left"), node("X0Top"), node("X1Description"), node("X1Enabled")})
        ' Saving makes the program download and draw at once, so the new wallpaper is set during
        ' the click.
        Assert.Contains(NewWallpaperImageString, printed)
        ' 40x20 at 75% is 30x15 at (42, 52).
        Assert.Equal(Color.Red.ToArgb, Drawn(55, 60))
    End Sub

    <Fact> Public Sub SwitchingSlotsKeepsEachSlotsEdits()
        Settings("X2Description", "Third", "X2SizeOfImage", "60")
        Using o As New frmOptions
            o.txtDescription.Text = "First"
            o.nudLeft.Value = 11
            ' The form opens on slot 1; showing slot 3 loads X2's settings, and coming back
            ' restores slot 1's unsaved edits.
            o.nudArrayNumber.Value = 3
            Assert.Equal({"Third", "60"}, {o.txtDescription.Text, o.nudImageSize.Value.ToString})
            o.txtDescription.Text = "Edited"
            o.nudArrayNumber.Value = 1
            Assert.Equal({"First", "11"}, {o.txtDescription.Text, o.nudLeft.Value.ToString})
            ' Switching slots writes the form's fields into ImageInfoArray straight away, without
            ' any save.
            Assert.Equal("Edited", ImageInfoArray(2).Description)
        End Using
    End Sub

    <Fact> Public Sub SizeButtonsSetTheSize()
        Using o As New frmOptions
            o.Show()
            ' Select is lazy, so each button is clicked only when ToArray below walks the list,
            ' and each size is read right after its own click.
            Dim sizes = {o.btn25Percent, o.btn50Percent, o.btn75Percent, o.btn100Percent, o.btn200Percent}.Select(
                Function(b)
                    b.PerformClick()
                    Return o.nudImageSize.Value
                End Function)
            Assert.Equal({25D, 50D, 75D, 100D, 200D}, sizes.ToArray())
        End Using
    End Sub

    <Fact> Public Sub BorderColourChangesOnlyWhenTheDialogIsAccepted()
        Using o As New frmOptions
            o.Show()
            o.Panel1.BackColor = Color.Red
            For Each answer As String In {"Cancel", "OK"}
                WithDialogs(Sub() o.btnBorderColor.PerformClick(),
                    Sub(f)
                        ' The colour dialog is already open when the callback runs, and its Color
                        ' is set before a button is pressed. Cancel comes first and must leave the
                        ' red set above; OK then must take blue.
                        o.ColorDialog1.Color = Color.Blue
                        f.Controls.OfType(Of Button).First(Function(b) b.Text = answer).PerformClick()
                    End Sub)
                Assert.Equal(If(answer = "OK", Color.Blue, Color.Red).ToArgb, o.Panel1.BackColor.ToArgb)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Leaving the URL box: an image URL in any case and an empty box pass; anything else is
    ''' cleared, said in a message box, and the leave is cancelled.
    ''' </summary>
    <Fact> Public Sub UrlCheckClearsAnythingButAnImageUrl()
        Using o As New frmOptions
            o.Show()
            Dim valid As Boolean
            ' A capitalised extension and an empty box both pass. The last URL has a query after
            ' .png, so it fails, and EndsWith("1") picks it out below.
            For Each url As String In {"http://127.0.0.1/radar.Png", "", "http://127.0.0.1/radar.png?x=1"}
                o.txtURLRadarImageFile.Text = url
                ' ValidateChildren raises the box's validation and returns False when that
                ' cancels; WithDialogs catches the message box it shows.
                Dim boxes = WithDialogs(Sub() valid = o.ValidateChildren())
                If url.EndsWith("1") Then
                    Assert.False(valid)
                    Assert.Equal("", o.txtURLRadarImageFile.Text)
                    Assert.Contains("BMP, JPG, JPEG, GIF or PNG", Assert.Single(boxes))
                Else
                    Assert.True(valid)
                    Assert.Equal(url, o.txtURLRadarImageFile.Text)
                    Assert.Empty(boxes)
                End If
            Next
        End Using
    End Sub

    <Fact> Public Sub RestorePutsTheOriginalWallpaperBack()
        Settings()
        ' ReplaceDesktop runs first so there is a replaced wallpaper to restore; its printed line
        ' is discarded.
        WallpapersSet(Sub() Run("ReplaceDesktop"))
        Using o As New frmOptions
            o.Show()
            ' GlassButton1 must set exactly one wallpaper, the one the fixture put in the
            ' registry.
            Dim printed = WallpapersSet(Sub() o.GlassButton1.PerformClick())
            Assert.Equal("user32 stand-in: wallpaper set to " & Wallpaper & vbLf, printed)
        End Using
    End Sub
End Class
