Imports System.Reflection

''' <summary>
''' Checks that GlassButton fills its shape with the colours of the style for its current state.
''' Each check renders a button whose unclicked style is plain red into a bitmap and reads one
''' pixel. The Desktop collection runs these tests one at a time with the others.
''' </summary>
<Collection("Desktop")>
Public Class GlassButtonTests

    ''' <summary>
    ''' Start and end colours are the same, so the fill is one solid colour and a sampled pixel can
    ''' be compared exactly; empty text leaves no caption to draw.
    ''' </summary>
    Private Shared Function Button() As GlassButton
        Dim b As New GlassButton With {.Size = New Size(100, 40), .Text = ""}
        b.UnClickedStyle.ColorStart = Color.Red
        b.UnClickedStyle.ColorEnd = Color.Red
        Return b
    End Function

    ''' <summary>The colour the button paints low in its middle, below the sheen.</summary>
    Private Shared Function Painted(ByVal b As GlassButton) As Integer
        Using bmp As New Bitmap(b.Width, b.Height)
            b.DrawToBitmap(bmp, New Rectangle(0, 0, b.Width, b.Height))
            Return bmp.GetPixel(50, 35).ToArgb
        End Using
    End Function

    <Fact> Public Sub EachShapePaintsItsRegionInTheUnclickedColours()
        For Each shape As ButtonShape In [Enum].GetValues(GetType(ButtonShape))
            Using b As GlassButton = Button(), bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp)
                b.Shape = shape
                Assert.Equal(Color.Red.ToArgb, Painted(b))
                Assert.False(b.Region.IsEmpty(g), shape.ToString)
            End Using
        Next
    End Sub

    <Fact> Public Sub DisabledBeatsClickedBeatsMouseOverBeatsUnclicked()
        Using b As GlassButton = Button()
            b.MouseOverStyle.ColorStart = Color.Lime
            b.MouseOverStyle.ColorEnd = Color.Lime
            b.ClickedStyle.ColorStart = Color.Blue
            b.ClickedStyle.ColorEnd = Color.Blue
            Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
            ' OnMouseEnter is protected, so it is called through reflection; Invoke on the virtual
            ' method runs the most derived override, as a real mouse entry would.
            GetType(Control).GetMethod("OnMouseEnter", flags).Invoke(b, {EventArgs.Empty})
            Assert.Equal(Color.Lime.ToArgb, Painted(b))
            GetType(GlassButton).GetMethod("OnMouseDown", flags).Invoke(b, {New MouseEventArgs(MouseButtons.Left, 1, 50, 20, 0)})
            Assert.Equal(Color.Blue.ToArgb, Painted(b))
            Dim raised As Boolean
            AddHandler b.EnabledChanged, Sub() raised = True
            b.Enabled = False
            ' The mouse is still over the button and pressed, yet disabling must win and paint
            ' DimGray.
            Assert.Equal(Color.DimGray.ToArgb, Painted(b))
            Assert.True(raised)
        End Using
    End Sub
End Class
