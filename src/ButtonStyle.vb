' Holds three colors (start, end and highlight) and raises StyleChanged, with itself as sender,
' whenever any of them is set through its property. The colors come either from the three-color
' constructor or, after the parameterless one, from the properties; neither constructor raises the
' event.
Imports System.Drawing
Public Class ButtonStyle
    Public Event StyleChanged(ByVal sender As Object)
    Private _ColorStart As Color
    Private _ColorEnd As Color
    Private _ColorHighlight As Color
    Public Sub New()
    End Sub
    Public Sub New(ByVal ParamArray colors() As Color)
        ' Exactly three colors are required, taken in order as start, end and highlight; any other
        ' count throws before any field is set.
        If colors.Length <> 3 Then Throw New ArgumentException("Must specify three colors!")
        _ColorStart = colors(0)
        _ColorEnd = colors(1)
        _ColorHighlight = colors(2)
    End Sub
    Public Property ColorStart() As Color
        Get
            Return _ColorStart
        End Get
        Set(ByVal Value As Color)
            _ColorStart = Value
            ' The event fires on every set, even when the new color equals the old one.
            RaiseEvent StyleChanged(Me)
        End Set
    End Property
    Public Property ColorEnd() As Color
        Get
            Return _ColorEnd
        End Get
        Set(ByVal Value As Color)
            _ColorEnd = Value
            RaiseEvent StyleChanged(Me)
        End Set
    End Property
    Public Property ColorHighlight() As Color
        Get
            Return _ColorHighlight
        End Get
        Set(ByVal Value As Color)
            _ColorHighlight = Value
            RaiseEvent StyleChanged(Me)
        End Set
    End Property

End Class
