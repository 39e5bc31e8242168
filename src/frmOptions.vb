''' <summary>
''' An options form for editing a table of image entries, each with a source address, description,
''' border width and colour, size, position and an enabled flag, plus one refresh interval. It edits
''' one entry at a time: the entry picker commits the on-screen fields to the shared ImageInfoArray
''' and then loads the newly picked entry. OldArrayNumber always holds the 1-based number of the
''' entry now on screen. Saving commits that entry, writes all 50 entries into Settings.xml and sets
''' the shared OptionsSaved flag, while cancel clears the flag and closes.
''' </summary>
Public Class frmOptions

    ''' <summary>
    ''' Starts at 1 because the screen is assumed to show the first entry when the form opens; array
    ''' index is this number minus one.
    ''' </summary>
    Private OldArrayNumber As Integer = 1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The current entry is committed first, since edits made after the last switch of
    ''' nudArrayNumber exist only in the controls until now.
    ''' </summary>
    Private Sub SaveSettings()
        Dim iCtr As Integer
        Dim objNode As System.Xml.XmlNode
        Dim objXMLDoc As System.Xml.XmlDocument
        'dump the screen values into the array
        ImageInfoArray(OldArrayNumber - 1).SourcePath = txtURLRadarImageFile.Text
        ImageInfoArray(OldArrayNumber - 1).Enabled = cbEnabled.Checked
        ImageInfoArray(OldArrayNumber - 1).BorderWidth = CInt(nudBorderWidth.Value)
        ImageInfoArray(OldArrayNumber - 1).SizeOfImage = CInt(nudImageSize.Value)
        ImageInfoArray(OldArrayNumber - 1).BorderColor = Panel1.BackColor
        ImageInfoArray(OldArrayNumber - 1).ImageLeft = CInt(nudLeft.Value)
        ImageInfoArray(OldArrayNumber - 1).ImageTop = CInt(nudTop.Value)
        ImageInfoArray(OldArrayNumber - 1).Description = txtDescription.Text
        ' Any failure, including a missing file or a missing node (SelectSingleNode then returns
        ' Nothing and the InnerText assignment throws), lands in the Catch before Save runs, so
        ' the file on disk is left unchanged.
        Try
            objXMLDoc = New System.Xml.XmlDocument
            objXMLDoc.Load(Application.StartupPath & "\Settings.xml")

            'Re-Write the refresh interval value
            objNode = objXMLDoc.SelectSingleNode("SettingsXML/RefreshInterval")
            objNode.InnerText = nudRefreshInterval.Value.ToString


            'Write the 50 values to the XML file
            For iCtr = 0 To 49
                'Rewrite node values
                objNode = objXMLDoc.SelectSingleNode("SettingsXML/X" & iCtr.ToString & "SourcePath")
                objNode.InnerText = ImageInfoArray(iCtr).SourcePath

                objNode = objXMLDoc.SelectSingleNode("SettingsXML/X" & iCtr.ToString & "Description")
                objNode.InnerText = ImageInfoArray(iCtr).Description

                objNode = objXMLDoc.SelectSingleNode("SettingsXML/X" & iCtr.ToString & "BorderWidth")
                objNode.InnerText = ImageInfoArray(iCtr).BorderWidth.ToString

                objNode = objXMLDoc.SelectSingleNode("SettingsXML/X" & iCtr.ToString & "BorderColor")
                ' The colour is stored as its signed ARGB integer, so an opaque red is written as
                ' -65536.
                objNode.InnerText = ImageInfoArray(iCtr).BorderColor.ToArgb.ToString

                objNode = objXMLDoc.SelectSingleNode("SettingsXML/X" & iCtr.ToString & "SizeOfImage")
                objNode.InnerText = ImageInfoArray(iCtr).SizeOfImage.ToString

                objNode = objXMLDoc.SelectSingleNode("SettingsXML/X" & iCtr.ToString & "Left")
                objNode.InnerText = ImageInfoArray(iCtr).ImageLeft.ToString

                objNode = objXMLDoc.SelectSingleNode("SettingsXML/X" & iCtr.ToString & "Top")
                objNode.InnerText = ImageInfoArray(iCtr).ImageTop.ToString

                objNode = objXMLDoc.SelectSingleNode("SettingsXML/X" & iCtr.ToString & "Enabled")
                ' Boolean.ToString writes True or False.
                objNode.InnerText = ImageInfoArray(iCtr).Enabled.ToString
            Next

            Call objXMLDoc.Save(Application.StartupPath & "\Settings.xml")
        Catch ex As Exception
            MsgBox("Error saving to Settings.xml: " & ex.Message & ex.StackTrace.ToString)
            ' Each nested inner exception gets its own message box, from outermost to innermost.
            While Not ex.InnerException Is Nothing
                ex = ex.InnerException
                MsgBox(ex.Message & ex.StackTrace.ToString)
            End While
        End Try

    End Sub

    Private Sub btnBorderColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorderColor.Click
        ' The dialog opens on the current border colour, and Panel1 only changes when the user
        ' confirms with OK, so cancelling keeps the old colour.
        ColorDialog1.Color = Panel1.BackColor
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Panel1.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub btn25Percent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn25Percent.Click
        nudImageSize.Value = 25
    End Sub

    Private Sub btn50Percent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn50Percent.Click
        nudImageSize.Value = 50
    End Sub

    Private Sub btn75Percent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn75Percent.Click
        nudImageSize.Value = 75
    End Sub

    Private Sub btn100Percent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn100Percent.Click
        nudImageSize.Value = 100
    End Sub

    Private Sub btn200Percent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn200Percent.Click
        nudImageSize.Value = 200
    End Sub

    ''' <summary>
    ''' Order matters here: the old entry must be saved before the controls are overwritten, and
    ''' OldArrayNumber is updated last. For example, moving from 3 to 4 writes the screen into index
    ''' 2, then loads index 3, then sets OldArrayNumber to 4.
    ''' </summary>
    Private Sub nudArrayNumber_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudArrayNumber.ValueChanged
        'dump the screen values into the array first
        ImageInfoArray(OldArrayNumber - 1).SourcePath = txtURLRadarImageFile.Text
        ImageInfoArray(OldArrayNumber - 1).Enabled = cbEnabled.Checked
        ImageInfoArray(OldArrayNumber - 1).BorderWidth = CInt(nudBorderWidth.Value)
        ImageInfoArray(OldArrayNumber - 1).SizeOfImage = CInt(nudImageSize.Value)
        ImageInfoArray(OldArrayNumber - 1).BorderColor = Panel1.BackColor
        ImageInfoArray(OldArrayNumber - 1).ImageLeft = CInt(nudLeft.Value)
        ImageInfoArray(OldArrayNumber - 1).ImageTop = CInt(nudTop.Value)
        ImageInfoArray(OldArrayNumber - 1).Description = txtDescription.Text
        'Now fill the screen with values from the new array number
        txtURLRadarImageFile.Text = ImageInfoArray(CInt(nudArrayNumber.Value) - 1).SourcePath
        cbEnabled.Checked = ImageInfoArray(CInt(nudArrayNumber.Value) - 1).Enabled
        ' Assigning Value to a NumericUpDown outside its Minimum to Maximum range throws, so
        ' stored values must fit the control ranges.
        nudBorderWidth.Value = ImageInfoArray(CInt(nudArrayNumber.Value) - 1).BorderWidth
        nudImageSize.Value = ImageInfoArray(CInt(nudArrayNumber.Value) - 1).SizeOfImage
        Panel1.BackColor = ImageInfoArray(CInt(nudArrayNumber.Value) - 1).BorderColor
        nudLeft.Value = ImageInfoArray(CInt(nudArrayNumber.Value) - 1).ImageLeft
        nudTop.Value = ImageInfoArray(CInt(nudArrayNumber.Value) - 1).ImageTop
        txtDescription.Text = ImageInfoArray(CInt(nudArrayNumber.Value) - 1).Description
        OldArrayNumber = CInt(nudArrayNumber.Value)
    End Sub

    Private Sub GlassButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GlassButton2.Click
        'Start the help file
        Try
            Dim objProcess As System.Diagnostics.Process
            ' Process.Start opens the help file with whatever program is associated with its
            ' extension and can return Nothing when no new process is started, so the handle is
            ' disposed only when present.
            objProcess = System.Diagnostics.Process.Start(Application.StartupPath & "\DesktopRadar.chm")
            If Not objProcess Is Nothing Then objProcess.Dispose()
        Catch ex As Exception
            ' Help failures are only logged, not shown to the user.
            LogInfo("Error starting help file: " & ex.Message)
        End Try
    End Sub

    Private Sub GlassButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GlassButton1.Click
        Call RestoreDesktop()
    End Sub

    Private Sub GlassButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GlassButton3.Click
        'Save changes (Array with XML)
        OptionsSaved = True
        Call SaveSettings()
        'Exit the form
        Me.Close()
    End Sub

    Private Sub GlassButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GlassButton4.Click
        'Make sure changes are not saved
        OptionsSaved = False
        'Exit the form
        Me.Close()
    End Sub

    ''' <summary>
    ''' An empty string is accepted without touching errormessage; otherwise the check is on the
    ''' extension only. Upper-casing before the ordinal EndsWith makes it case-insensitive, so
    ''' map.Png passes and map.txt fails.
    ''' </summary>
    Private Function ValidURL(ByVal URL As String, ByRef errormessage As String) As Boolean
        ' 5/23/05
        Dim m_len As Integer

        m_len = URL.Length()

        If m_len > 0 Then
            If Not URL.ToUpper.EndsWith(".BMP", StringComparison.Ordinal) And Not URL.ToUpper.EndsWith(".JPG", StringComparison.Ordinal) And Not URL.ToUpper.EndsWith(".JPEG", StringComparison.Ordinal) And Not URL.ToUpper.EndsWith(".GIF", StringComparison.Ordinal) And Not URL.ToUpper.EndsWith(".PNG", StringComparison.Ordinal) And URL <> "" Then
                ' A rejected address is wiped from the text box before the message box is shown.
                txtURLRadarImageFile.Text = ""
                errormessage = "The URL entered was not a link to an image file."
                MsgBox("The URL entered was not a link to an image file." & vbNewLine & "A valid URL will end with an image filename extension of BMP, JPG, JPEG, GIF or PNG.", MsgBoxStyle.Information)
                ValidURL = False
            Else
                errormessage = ""
                ValidURL = True
            End If
        Else
            ValidURL = True
        End If

    End Function

    Private Sub txtURLRadarImageFile_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtURLRadarImageFile.Validated
        ' Validated only fires after Validating succeeds, so this clears any error icon left by an
        ' earlier rejection.
        ErrorProvider1.SetError(txtURLRadarImageFile, "")
    End Sub

    Private Sub txtURLRadarImageFile_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtURLRadarImageFile.Validating
        Dim errormessage As String
        If ValidURL(txtURLRadarImageFile.Text, errormessage) = False Then
            ' Cancelling keeps focus in the text box, so the user cannot leave it by normal
            ' navigation until the address passes or is empty.
            e.Cancel = True
            txtURLRadarImageFile.Select(0, txtURLRadarImageFile.Text.Length())
            ErrorProvider1.SetError(txtURLRadarImageFile, errormessage)
        End If
    End Sub


End Class
