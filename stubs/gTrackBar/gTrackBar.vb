' Stand-in for the gTrackBar control (third-party track bar, not served here): the map zoom slider.
Imports System.Windows.Forms

''' <summary>
''' A track bar whose Value is the map zoom in percent (1 to 100).
''' </summary>
Public Class gTrackBar
    Inherits TrackBar

    Public Sub New()
        Minimum = 1
        Maximum = 100
        Value = 100
        TickFrequency = 10
    End Sub
End Class
