Imports XPressEntry

''' <summary>
''' The user page's child for the beacon enrollment mode (GUARD_PAGES.BLUVISIONENROLL), which no
''' page opens: it enrolls as frmEnroll does.
''' </summary>
Public Class frmBluvisionEnroll
    Inherits frmEnroll

    Public Sub New(ByVal settings As cSettingsVariables, ByVal udfs As List(Of UDFData))
        MyBase.New(settings, udfs)
    End Sub
End Class
