' Lets the user pick a video capture device and one of its capability modes, and stores both in
' the settings object passed to the constructor. CameraToUse holds the device moniker string.
' CameraSettingsToUse holds the mode's index in that device's VideoCapabilities list, with -1
' meaning none. Load lists the devices and restores the saved choice while m_bFillingFields holds
' back the camera combo's handler. Later camera changes rebuild the mode list, and OK writes and
' saves both values.
Imports System.Configuration
Imports AForge.Video.DirectShow
Imports Ralvaria.Forms
Imports System.Linq

Public Class frmCameraSetup
    Dim videosource As VideoCaptureDevice
    ''' <summary>
    ''' True while Load fills the combos, so that selecting the saved camera does not make the
    ''' handler rebuild the mode list a second time.
    ''' </summary>
    Dim m_bFillingFields As Boolean = True


    Protected m_Mysettings As ApplicationSettingsBase = Nothing

    Public Sub New(settings As ApplicationSettingsBase)

        'This call is required by the designer
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        m_Mysettings = settings

    End Sub

    Private Sub frmCameraSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        m_bFillingFields = True
        cboCameraToUse.Items.Clear()
        cboCameraSettingsToUse.Items.Clear()
        Dim chosenDevice As VideoCaptureDevice = Nothing

        ' enumerate video devices
        Dim videoDevices As New FilterInfoCollection(FilterCategory.VideoInputDevice)

        'add all the camera names to the combo box
        For Each d As FilterInfo In videoDevices
            cboCameraToUse.Items.Add(New ItemWithID(d.Name, d.MonikerString))
        Next

        ' The saved camera is looked up only when a saved mode value is present, and it is matched
        ' by its moniker string.
        If Not String.IsNullOrEmpty(m_Mysettings.Item("CameraSettingsToUse")) Then
            For idx As Integer = 0 To cboCameraToUse.Items.Count - 1
                Dim candidateCamera As ItemWithID = CType(cboCameraToUse.Items(idx), ItemWithID)

                If candidateCamera.ID = m_Mysettings.Item("CameraToUse") Then
                    chosenDevice = New VideoCaptureDevice(candidateCamera.ID)

                    cboCameraToUse.SelectedIndex = idx
                    Exit For
                End If
            Next
        End If

        ' If no camera matched, chosenDevice is Nothing and the mode list stays empty.
        refillCameraSettingsToUse(chosenDevice)

        If m_Mysettings.Item("CameraSettingsToUse") > -1 Then
            ' The saved index is looked up by the entry ID, which is the same index in text form.
            ItemWithID.SetComboEntry(cboCameraSettingsToUse, CInt(m_Mysettings.Item("CameraSettingsToUse")), False)
        Else
            cboCameraSettingsToUse.SelectedIndex = -1
        End If
        m_bFillingFields = False
    End Sub

    Private Sub btnOkay_Click(sender As Object, e As EventArgs) Handles btnOkay.Click
        DialogResult = Windows.Forms.DialogResult.OK

        If cboCameraToUse.SelectedIndex > -1 Then
            m_Mysettings.Item("CameraToUse") = ItemWithID.GetComboIDValue(cboCameraToUse, Nothing)
        Else
            m_Mysettings.Item("CameraToUse") = ""
        End If

        If cboCameraSettingsToUse.SelectedIndex > -1 Then
            Try
                ' The ID is the mode index as a string; for example "2" gives 2. Any parse failure
                ' stores -1.
                m_Mysettings.Item("CameraSettingsToUse") = Integer.Parse(CStr(ItemWithID.GetComboIDValue(cboCameraSettingsToUse, Nothing)))
            Catch ex As Exception
                m_Mysettings.Item("CameraSettingsToUse") = -1
            End Try
        Else
            m_Mysettings.Item("CameraSettingsToUse") = -1
        End If

        m_Mysettings.Save()

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub


    Private Sub cboCameraToUse_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCameraToUse.SelectedIndexChanged
        If (Not m_bFillingFields) AndAlso (cboCameraToUse.SelectedItem IsNot Nothing) Then
            Dim selectedCam As ItemWithID = CType(cboCameraToUse.SelectedItem, ItemWithID)
            ' A device object is created from the moniker only to read its capability list.
            Dim selectedDevice As New VideoCaptureDevice(selectedCam.ID)
            refillCameraSettingsToUse(selectedDevice)
        End If
    End Sub

    ''' <summary>
    ''' Each entry's ID is its position in VideoCapabilities, so a stored index selects the mode at
    ''' that position in this device's list.
    ''' </summary>
    Private Sub refillCameraSettingsToUse(videoSource As VideoCaptureDevice)
        cboCameraSettingsToUse.Items.Clear()
        If (videoSource Is Nothing) Then
            Return
        End If
        ' get resolution to capture of
        Dim videoResolutions As List(Of VideoCapabilities) = videoSource.VideoCapabilities.ToList()
        For idx As Integer = 0 To videoResolutions.Count - 1
            Dim res As VideoCapabilities = videoResolutions(idx)
            ' For example, "Height: 480 Width: 640 Frame Rate: 30".
            Dim strDisplayName As String = String.Format("Height: {0} Width: {1} Frame Rate: {2}", res.FrameSize.Height, res.FrameSize.Width, res.AverageFrameRate)

            cboCameraSettingsToUse.Items.Add(New ItemWithID(strDisplayName, CStr(idx)))
        Next
    End Sub
End Class
