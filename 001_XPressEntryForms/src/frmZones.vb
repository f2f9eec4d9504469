' Provides the editor for a single zone record on top of frmBase. LoadFormData caches every
' undeleted zone and reader. GetAllZones fills the parent-zone dropdown from that cache.
' LoadRecord copies a zone into the controls and builds a grid of the doors that touch it, looking
' up zone and reader names in the cached lists, so it needs LoadFormData to have run first.
' GetData writes the controls back into the same m_zoneData instance that ClearFields or
' LoadRecord set up, and VerifyGoodData checks the name before saving.
Imports System.CodeDom
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles
Imports XPressEntry
Imports Ralvaria.Models
Imports Ralvaria.Forms
Imports System.Configuration
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Public Class frmZones
    Inherits frmBase
    ''' <summary>
    ''' ClearFields replaces this with a new ZoneData and LoadRecord with the loaded record; GetData
    ''' then changes and returns this same object.
    ''' </summary>
    Dim m_zoneData As ZoneData = Nothing
    ''' <summary>
    ''' The cached zones serve both as dropdown entries and as the lookup for door zone names;
    ''' m_lstDoors holds only the current zone's doors.
    ''' </summary>
    Dim m_lstZones As List(Of BaseData) = Nothing
    Dim m_lstDoors As List(Of BaseData) = Nothing
    Dim m_lstReaders As List(Of BaseData) = Nothing


    Public Sub New(api As IXPressEntryAPI, thisParentForm As frmAddEditInfo, settings As ApplicationSettingsBase)
        MyBase.New(api, thisParentForm, settings)

        InitializeComponent()

    End Sub
    Public Overrides Function getFilterFields() As List(Of String)
        Return New List(Of String) From {
            "name",
            "description"
        }
    End Function

    Public Overrides Function LoadFormData(ByRef sErr As String) As Boolean
        Dim bRetVal As Boolean = True
        Try
            GetAllZones()
            ' The load reports failure only when the reader list comes back as Nothing.
            m_lstReaders = GetList(modXPEModelDataTypes.ApplicationDataTypes.ReaderData, " deleted_at IS NULL ", "name ASC", sErr)
            If m_lstReaders Is Nothing Then bRetVal = False

        Catch ex As Exception
            sErr = ex.Message
            bRetVal = False
        End Try
        Return bRetVal
    End Function

    Public Sub GetAllZones()
        m_lstZones = GetList(modXPEModelDataTypes.ApplicationDataTypes.ZoneData, " deleted_at IS NULL ", " name DESC", "")
        ' Passing Nothing lists every zone, since no record is open yet.
        populateParentZone(Nothing)
    End Sub

    ''' <summary>
    ''' Rebuilds the dropdown from m_lstZones. The first entry is blank with id -1 for "no parent",
    ''' followed by every zone except zd, so a zone can never be offered as its own parent; editing
    ''' zone 5 lists every zone but id 5.
    ''' </summary>
    Public Sub populateParentZone(zd As ZoneData)
        cboParentZone.Items.Clear()
        cboParentZone.Items.Add(New ItemWithID("", -1))
        For Each z As ZoneData In m_lstZones
            If zd Is Nothing OrElse zd.id <> z.id Then
                cboParentZone.Items.Add(New ItemWithID(z.name, z.id))
            End If
        Next
    End Sub

    Public Overrides Sub ClearFields()
        m_ID = -1
        m_zoneData = New ZoneData
        txtZoneName.Text = ""
        txtZoneDescription.Text = ""
        ' With no selection, GetData stores -1 as the parent id.
        cboParentZone.SelectedIndex = -1
        chkZoneIsOutside.Checked = False
        chkZoneIsMusterPoint.Checked = False
        chkZoneIsHazardArea.Checked = False
        If Not m_lstDoors Is Nothing Then
            m_lstDoors.Clear()
        End If
        dgvZoneDoors.Rows.Clear()
        ' Restores any zone that a previously loaded record had excluded.
        populateParentZone(Nothing)
    End Sub

    Public Overrides Sub SetFocus()
        txtZoneName.Focus()
    End Sub

    Public Overrides Function LoadRecord(bd As BaseData, ByRef sErr As String) As Boolean
        Dim bRetVal As Boolean = True
        Try
            If Not m_lstDoors Is Nothing Then
                m_lstDoors.Clear()
            End If
            m_zoneData = bd
            m_ID = bd.id
            txtZoneName.Text = m_zoneData.name
            txtZoneDescription.Text = m_zoneData.description

            ' The dropdown is rebuilt before the selection is made, so the current zone is already
            ' excluded and the parent lookup sees the right entries.
            populateParentZone(m_zoneData)

            ItemWithID.SetComboEntry(cboParentZone, m_zoneData.parent_zone_id, False)

            chkZoneIsOutside.Checked = m_zoneData.zone_outside
            chkZoneIsMusterPoint.Checked = m_zoneData.is_muster_point
            chkZoneIsHazardArea.Checked = m_zoneData.is_hazard_area

            ' A door belongs here if either side is this zone; with m_ID 7 the filter is
            ' "(zone_1_id = 7 or zone_2_id = 7) AND deleted_at IS NULL".
            Dim sWhere As String = " (zone_1_id = " & m_ID & " or zone_2_id = " & m_ID & ") AND deleted_at IS NULL"
            m_lstDoors = GetList(modXPEModelDataTypes.ApplicationDataTypes.DoorData, sWhere, "", "")
            dgvZoneDoors.Rows.Clear()
            ' Names are resolved from the cached lists instead of being queried per door; any id
            ' that isn't found leaves that name field as the door already had it.
            For Each d As DoorData In m_lstDoors
                'Find the Zone Name of zone_1_id
                Dim foundZone1 As ZoneData = DirectCast(m_lstZones.Find(Function(zn As ZoneData) zn.id = d.zone_1_id), ZoneData)
                If Not foundZone1 Is Nothing Then
                    d.zone_start_name = foundZone1.name
                End If

                'Find the Zone Name of zone_2_id
                Dim foundZone2 As ZoneData = DirectCast(m_lstZones.Find(Function(zn As ZoneData) zn.id = d.zone_2_id), ZoneData)
                If Not foundZone2 Is Nothing Then
                    d.zone_end_name = foundZone2.name
                End If

                ' Reader names are filled in only when the reader list loaded.
                If Not m_lstReaders Is Nothing Then
                    Dim foundReader1 As ReaderData = DirectCast(m_lstReaders.Find(Function(r As ReaderData) r.id = d.external_entry_reader_id), ReaderData)
                    If Not foundReader1 Is Nothing Then
                        d.external_entry_reader_name = foundReader1.name
                    End If

                    Dim foundReader2 As ReaderData = DirectCast(m_lstReaders.Find(Function(r As ReaderData) r.id = d.external_exit_reader_id), ReaderData)
                    If Not foundReader2 Is Nothing Then
                        d.external_exit_reader_name = foundReader2.name
                    End If
                End If

                ' The array order must match the grid columns: door, start zone, end zone, entry
                ' reader, exit reader.
                Dim sArr As String() = {d.name, d.zone_start_name, d.zone_end_name, d.external_entry_reader_name, d.external_exit_reader_name}
                dgvZoneDoors.Rows.Add(sArr)

            Next
        Catch ex As Exception
            sErr = ex.Message
            bRetVal = False
        End Try

        Return bRetVal
    End Function


    Public Overrides Function GetData() As BaseData
        m_zoneData.name = txtZoneName.Text
        m_zoneData.description = txtZoneDescription.Text
        ' -1 is the same id that the blank first entry carries.
        If cboParentZone.SelectedIndex > -1 Then
            m_zoneData.parent_zone_id = ItemWithID.GetComboIDValue(cboParentZone, Nothing)
        Else
            m_zoneData.parent_zone_id = -1
        End If
        m_zoneData.zone_outside = chkZoneIsOutside.Checked
        m_zoneData.is_muster_point = chkZoneIsMusterPoint.Checked
        m_zoneData.is_hazard_area = chkZoneIsHazardArea.Checked
        Return m_zoneData
    End Function


    Public Overrides Function VerifyGoodData(ByRef sErr As String) As Boolean
        Dim bok As Boolean = True


        ' A failed length check returns at once, so the checks below it don't run.
        If Not VerifyNameLength("Zones", txtZoneName, sErr, 255) Then
            Return False
        End If

        If bok Then
            bok = VerifyDuplicate(m_zoneData, modXPEModelDataTypes.ApplicationDataTypes.ZoneData, "name", txtZoneName.Text, sErr)
        End If

        ' These checks run after the duplicate check and overwrite its sErr, so an empty name or
        ' one containing a double quote reports that message instead.
        If String.IsNullOrEmpty(txtZoneName.Text) Then
            modFormFunctions.SetFocusToTextBox(txtZoneName)
            sErr = "Zone" & GetLocalizedResource("frmMain_7871__name_can_not_be_empty")
            bok = False
        ElseIf InStr(txtZoneName.Text, """") > 0 Then
            modFormFunctions.SetFocusToTextBox(txtZoneName)
            sErr = "Zone" & GetLocalizedResource("frmMain_7874__name_contains_invalid_characters")
            bok = False
        End If

        Return bok
    End Function

    ''' <summary>
    ''' Tells the base form which data type this editor saves and queries.
    ''' </summary>
    Public Overrides Function GetApplicationDataType() As modXPEModelDataTypes.ApplicationDataTypes
        Return modXPEModelDataTypes.ApplicationDataTypes.ZoneData
    End Function

    Public Overrides Function GetDataTypeName() As String
        Return "Zones"
    End Function

End Class
