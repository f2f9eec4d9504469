' A Windows Forms editor for door records, built on frmBase, which drives it through the
' overridden methods. LoadFormData fills the zone, badge printer and reader lists and hides fields
' the settings turn off. LoadRecord copies a DoorData and its tag badge into the controls, and
' GetData writes them back into the same m_doorData object. VerifyGoodData checks the name and the
' tag number, sets badge_id on m_doorData and queues badge changes. getDependencyList hands the
' caller any new badge to save with the door, so it is only meaningful after VerifyGoodData has
' run.
Imports System.Configuration
Imports Ralvaria.Forms
Imports Ralvaria.Models
Imports Ralvaria.Models.modXPEModelDataTypes
Imports Ralvaria.Utilities.Logging
Imports XPressEntry

Public Class frmDoors
    Inherits frmBase

    ''' <summary>
    ''' Badge attached to the loaded door, or Nothing for a new door or one without a tag;
    ''' VerifyGoodData compares the typed tag against its badge_no to decide whether the tag
    ''' changed.
    ''' </summary>
    Private m_badgedata As BadgeData = Nothing
    ''' <summary>
    ''' Object that GetData fills and returns; VerifyGoodData also writes badge_id into it, which
    ''' GetData itself never touches.
    ''' </summary>
    Private m_doorData As DoorData = Nothing

    ''' <summary>
    ''' New badges to be created alongside the door; rebuilt on every VerifyGoodData call.
    ''' </summary>
    Private m_lstDoorDependencies As New List(Of BaseData)

    Public Sub New(ByVal api As IXPressEntryAPI, ByVal thisParentForm As frmAddEditInfo, ByVal settings As ApplicationSettingsBase)
        ' This call is required by the designer.
        MyBase.New(api, thisParentForm, settings)
        InitializeComponent()

    End Sub

    Public Overrides Sub ClearFields()
        ' An ID of -1 marks a new record; GetData copies it into id, and VerifyGoodData's
        ' owning-door match uses it, so a new door never counts as a tag's current owner.
        m_ID = -1
        txtDoorName.Text = ""
        txtDoorTagNo.Text = ""
        cboZone1.SelectedIndex = -1
        cboZone2.SelectedIndex = -1
        cboDoorBadgePrinter.SelectedIndex = -1

        cboDoorExternalEntryReader.SelectedIndex = -1
        cboDoorExternalExitReader.SelectedIndex = -1
        txtExternalData2.Text = ""

        txtDoorGPSCoordinates.Text = ""
        nudDoorGPSRadius.Value = 0

        ' A new door has no badge, so any tag entered is a new one (see LoadRecord).
        m_badgedata = Nothing

        ' A fresh object keeps GetData from overwriting the previously loaded door.
        m_doorData = New DoorData()
    End Sub

    Public Overrides Sub SetFocus()
        txtDoorName.Focus()
    End Sub

    Public Overrides Function LoadFormData(ByRef sErr As String) As Boolean
        Dim bSuccess As Boolean = True

        ' Per the loading flag in LoadRecord, changes made inside this panel are what mark the
        ' record dirty.
        AddSetRecordDirtyHandlers(pnlDoors)

        'clear data first before loading
        cboZone1.Items.Clear()
        cboZone2.Items.Clear()
        cboDoorBadgePrinter.Items.Clear()

        cboDoorExternalEntryReader.Items.Clear()
        cboDoorExternalExitReader.Items.Clear()

        If m_Settings.BShowDoorGPSCoordinates Then
            lblGPSCoordinates.Visible = True
            lblGPSRadius.Visible = True
            txtDoorGPSCoordinates.Visible = True
            nudDoorGPSRadius.Visible = True
        Else
            lblGPSCoordinates.Visible = False
            lblGPSRadius.Visible = False
            txtDoorGPSCoordinates.Visible = False
            nudDoorGPSRadius.Visible = False
        End If

        If m_Settings.BShowDoorExternalData2 Then
            lblExternalData2.Visible = True
            txtExternalData2.Visible = True
        Else
            lblExternalData2.Visible = False
            txtExternalData2.Visible = False
        End If

        Try

            ' Captions use the configurable names for doors and zones, e.g. with NCDoor "Gate"
            ' this reads "Gate Name".
            lblEditDoorHeader.Text = m_Settings.NCDoor + " Name"
            lblDoorRfidTag.Text = m_Settings.NCDoor + " RFID Tag#"

            lblEditManwayStartZone.Text = GetLocalizedResource("frmMain_4041_Start_") + m_Settings.NCZone
            lblEditManwayEndZone.Text = GetLocalizedResource("frmMain_4042_End_") + m_Settings.NCZone

            If m_Settings.BPrintVisitorBadgesOnCheckin Then
                lblDoorBadgePrinter.Show()
                cboDoorBadgePrinter.Show()
            Else
                lblDoorBadgePrinter.Hide()
                cboDoorBadgePrinter.Hide()
            End If

            'load the combo boxes
            Dim data = GetList(ApplicationDataTypes.ZoneData, " name ASC", sErr)

            For Each zd As ZoneData In data
                cboZone1.Items.Add(New ItemWithID(zd.name, zd.id))
                cboZone2.Items.Add(New ItemWithID(zd.name, zd.id))
            Next


            'load the badge printers
            data = GetList(ApplicationDataTypes.BadgePrinterData, " name ASC", sErr)

            For Each badgeprinter As BadgePrinterData In data
                cboDoorBadgePrinter.Items.Add(New ItemWithID(badgeprinter.name, badgeprinter.id))
            Next badgeprinter


            ' Only readers that are not deleted and carry an external ID are offered as entry or
            ' exit readers.
            Dim sFilter = " deleted_at IS NULL AND external_id IS NOT NULL"

            'load the readers
            data = GetList(ApplicationDataTypes.ReaderData, sFilter, " name ASC", sErr)

            For Each reader As ReaderData In data
                cboDoorExternalEntryReader.Items.Add(New ItemWithID(reader.name, reader.id))
                cboDoorExternalExitReader.Items.Add(New ItemWithID(reader.name, reader.id))
            Next

        Catch ex As Exception
            sErr = ex.Message
            DatabaseLogger.AddToDatabaseLog("Error in Door data form load : " + sErr, LOG_TYPE.LOG_DB, LOG_SOURCE.UI)
            bSuccess = False
        End Try

        ' Each required control is paired with its caption label; VerifyGoodData passes this list
        ' to VerifyData, so the name and both zones must be filled.
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(txtDoorName, lblEditDoorHeader))
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(cboZone1, lblEditManwayStartZone))
        m_lstControlsToValidate.Add(New KeyValuePair(Of Control, Control)(cboZone2, lblEditManwayEndZone))

        Return bSuccess
    End Function

    Public Overrides Function LoadRecord(bd As BaseData, ByRef sErr As String) As Boolean

        Dim bSuccess As Boolean = True

        m_badgedata = Nothing

        ' This cast sits outside the Try, so a record that is not a DoorData raises
        ' InvalidCastException to the caller instead of returning False.
        m_doorData = CType(bd, DoorData)

        'Preset record loading flag to prevent dirty record triggers.
        m_bRecordLoading = True

        Try

            Dim loadedDoor = CType(bd, DoorData)

            m_ID = bd.id
            txtDoorName.Text = loadedDoor.name

            txtDoorTagNo.Text = ""

            ' A badge_id of zero or less means no tag, which matches the -1 that VerifyGoodData
            ' writes when a tag is cleared.
            If loadedDoor.badge_id > 0 Then
                m_badgedata = m_cXPEAPIService.GetDataObject(ApplicationDataTypes.BadgeData, loadedDoor.badge_id, "")
                If m_badgedata IsNot Nothing Then
                    txtDoorTagNo.Text = m_badgedata.badge_no
                End If
            End If

            ' Selects the list item whose ID matches the stored ID.
            ItemWithID.SetComboEntry(cboZone1, loadedDoor.zone_1_id, False)
            ItemWithID.SetComboEntry(cboZone2, loadedDoor.zone_2_id, False)
            ItemWithID.SetComboEntry(cboDoorBadgePrinter, loadedDoor.printer_id, False)

            ItemWithID.SetComboEntry(cboDoorExternalEntryReader, loadedDoor.external_entry_reader_id, False)
            ItemWithID.SetComboEntry(cboDoorExternalExitReader, loadedDoor.external_exit_reader_id, False)
            txtExternalData2.Text = loadedDoor.external_data_2
            txtDoorGPSCoordinates.Text = loadedDoor.gps_location


            ' A stored radius of zero or less is shown as 0.
            If loadedDoor.gps_radius > 0 Then
                nudDoorGPSRadius.Value = loadedDoor.gps_radius
            Else
                nudDoorGPSRadius.Value = 0
            End If

        Catch ex As Exception
            bSuccess = False
            DatabaseLogger.AddToDatabaseLog("Exception in Door record loading " + ex.Message, LOG_TYPE.LOG_DB, LOG_SOURCE.UI)
        End Try

        Return bSuccess
    End Function


    Public Overrides Function GetData() As BaseData
        If m_doorData Is Nothing Then
            m_doorData = New DoorData
        End If

        Try
            m_doorData.id = m_ID
            m_doorData.name = txtDoorName.Text

            ' An empty selection is stored as -1, the same "none" value used for badge_id.
            If cboZone1.SelectedIndex > -1 Then
                m_doorData.zone_1_id = ItemWithID.GetComboIDValue(cboZone1, Nothing)
            Else
                m_doorData.zone_1_id = -1
            End If

            If cboZone2.SelectedIndex > -1 Then
                m_doorData.zone_2_id = ItemWithID.GetComboIDValue(cboZone2, Nothing)
            Else
                m_doorData.zone_2_id = -1
            End If

            If cboDoorBadgePrinter.SelectedIndex > -1 Then
                m_doorData.printer_id = ItemWithID.GetComboIDValue(cboDoorBadgePrinter, Nothing)
            Else
                m_doorData.printer_id = -1
            End If

            If cboDoorExternalEntryReader.SelectedIndex > -1 Then
                m_doorData.external_entry_reader_id = ItemWithID.GetComboIDValue(cboDoorExternalEntryReader, Nothing)
            Else
                m_doorData.external_entry_reader_id = -1
            End If

            If cboDoorExternalExitReader.SelectedIndex > -1 Then
                m_doorData.external_exit_reader_id = ItemWithID.GetComboIDValue(cboDoorExternalExitReader, Nothing)
            Else
                m_doorData.external_exit_reader_id = -1
            End If

            m_doorData.external_data_2 = txtExternalData2.Text

            m_doorData.gps_location = txtDoorGPSCoordinates.Text
            ' Convert.ToInt32 on the Decimal value rounds half to even, e.g. 2.5 becomes 2.
            m_doorData.gps_radius = Convert.ToInt32(nudDoorGPSRadius.Value)
        Catch ex As Exception
            Dim s = "Exception in Door record saving " + ex.Message
        End Try

        Return m_doorData
    End Function

    Public Overrides Function VerifyGoodData(ByRef sErr As String) As Boolean

        Dim bSuccess As Boolean = True

        ' The name is limited to 255 characters and is checked before the required fields and the
        ' duplicate-name test.
        If VerifyNameLength("Door", txtDoorName, sErr, 255) = False Then
            Return False
        End If

        bSuccess = VerifyData(m_lstControlsToValidate, sErr)

        If bSuccess = False Then
            Return bSuccess
        End If

        ' Runs only after every required field is present.
        bSuccess = VerifyDuplicate(m_doorData, ApplicationDataTypes.DoorData, "name", txtDoorName.Text, sErr)

        If bSuccess = False Then
            Return bSuccess
        End If

        If m_doorData Is Nothing Then
            m_doorData = New DoorData
        End If

        Dim sBadgeInfo As String = ""

        m_lstDoorDependencies.Clear()

        Try

            ' The trimmed, upper-cased tag makes the change test case-insensitive: a loaded "ab12"
            ' against a typed "AB12 " counts as unchanged, and badge_id is left as it was.
            Dim sBadge As String = txtDoorTagNo.Text.Trim().ToUpper()

            'badge data entered
            If Not String.IsNullOrEmpty(txtDoorTagNo.Text.Trim()) Then

                'badge information has been changed.
                If m_badgedata Is Nothing OrElse
                    (m_badgedata IsNot Nothing AndAlso m_badgedata.badge_no.ToUpper() <> sBadge) Then

                    ' Single quotes are doubled before the tag goes into the filter, e.g. "o'1"
                    ' becomes 'O''1'.
                    sBadgeInfo = " deleted_at IS NULL AND UPPER(badge_no) = '" + txtDoorTagNo.Text.Trim().ToUpper.Replace("'", "''") + "'"
                    Dim badgeData As List(Of BaseData) = Me.GetList(ApplicationDataTypes.BadgeData, sBadgeInfo, " badge_no ASC", "")

                    'badge exists
                    If badgeData IsNot Nothing AndAlso badgeData.Count > 0 Then

                        'tag is already in use
                        If TryCast(badgeData(0), BadgeData).user_id > 0 Then
                            ' A badge already assigned to a user (user_id > 0) cannot also serve
                            ' as a door tag.
                            bSuccess = False
                        Else

                            'tag not already in use, check referenced door to see if the tag is allocated to a door already
                            sBadgeInfo = " deleted_at IS NULL AND badge_id = " & badgeData(0).id

                            Dim doors As List(Of BaseData) = GetList(ApplicationDataTypes.DoorData, sBadgeInfo, " name ASC", "")

                            'badge already allocated to a door
                            If doors IsNot Nothing AndAlso doors.Count > 0 Then
                                'make sure this is the same door as this record being modified.

                                Dim matchList As BaseData

                                ' Find returns Nothing when no door holding this badge has this
                                ' record's ID. For example, if door 7 holds the tag, editing door
                                ' 7 passes but editing door 9 fails.
                                matchList = CType(doors.Find(Function(door As BaseData)
                                                                 Return door.id = m_ID
                                                             End Function), DoorData)

                                'Match found in the list.
                                If matchList IsNot Nothing Then
                                    'no changes in Badge information, just don't display the badge as changed.

                                Else
                                    bSuccess = False
                                End If
                            End If
                        End If

                        ' An existing badge that no user holds and no other door holds is reused,
                        ' and the door's previous badge is queued for removal.
                        If bSuccess = True Then
                            m_doorData.badge_id = badgeData(0).id
                            Me.DependenciesRemoved.Add(m_badgedata)
                        Else
                            ' The user-owned case and the other-door case share this one message.
                            sErr = GetLocalizedResource("frmMain_7957_This_door_tag_number_is_already_in_use_as_a_badge")
                            SetFocusToTextBox(txtDoorTagNo)
                        End If

                    Else
                        ' An unknown tag becomes a new badge, kept in its typed casing but
                        ' trimmed. Here badge_id on m_doorData is not set and the old badge is not
                        ' queued; the new badge only reaches the caller through getDependencyList.
                        Dim newBadge As New BadgeData
                        newBadge.badge_no = txtDoorTagNo.Text.Trim
                        m_lstDoorDependencies.Add(newBadge)

                    End If
                End If

            ElseIf m_badgedata IsNot Nothing Then

                'remove badge info if blank is entered
                Me.DependenciesRemoved.Add(m_badgedata)

                ' Clearing the tag field detaches the badge from the door and queues the old badge
                ' for removal.
                m_doorData.badge_id = -1

            End If

        Catch ex As Exception
            ' Any exception during the tag checks fails validation and puts the message in sErr.
            sErr = "Exception in VerifyGoodData : " + ex.Message
            bSuccess = False
        End Try

        Return bSuccess
    End Function

    Public Overrides Function getDependencyList(parentID As Integer) As List(Of BaseData)
        ' parentID is not used; the list is whatever the last VerifyGoodData call built.
        Return m_lstDoorDependencies
    End Function

    Public Overrides Function GetApplicationDataType() As ApplicationDataTypes
        Return ApplicationDataTypes.DoorData
    End Function

    Public Overrides Function GetDataTypeName() As String
        Return "Doors"
    End Function

    Private Sub btnClearExternalEntry_Click(sender As Object, e As EventArgs) Handles btnClearExternalEntry.Click
        ' Clearing the selection makes GetData store -1 for the entry reader.
        cboDoorExternalEntryReader.SelectedIndex = -1
    End Sub

    Private Sub btnClearExternalExit_Click(sender As Object, e As EventArgs) Handles btnClearExternalExit.Click
        ' Clearing the selection makes GetData store -1 for the exit reader.
        cboDoorExternalExitReader.SelectedIndex = -1
    End Sub
End Class
