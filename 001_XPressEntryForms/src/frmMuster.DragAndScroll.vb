' Handles a manual muster of one user, builds the drag cursors and saves and restores a grid's
' scroll position and selection. MusterUser builds a MusterActivityData from the chosen manual
' muster point and the form's reader and passes it to MusterUserFromMusterActivity. On success the
' user moves from missing to scanned in either the list view or the grid, chosen by a setting, and
' the counts are updated; on failure FixGridOrListViewForMusterFailed runs. Scroll state lives in
' m_htScrollingIndexes, keyed by grid name and locked on its SyncRoot, so
' StoreDataGridScrollPosition must run before ReStoreDataGridScrollPosition.
Imports System.ComponentModel
Imports Ralvaria.Controls
Imports Ralvaria.Forms
Imports Ralvaria.Models
Imports Ralvaria.RFID
Imports Ralvaria.Utilities
Imports XPressEntry
Imports XPressEntryForms.XEutils

Partial Public Class frmMuster
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    Public Delegate Sub HandleSettingsChangedDelegate(ByVal settings As cSettingsVariables)
    Public Delegate Sub HandleUDFsChangedDelegate(ByVal lUDFs As List(Of UDFData))

    Public Delegate Sub EditUserDelegate(ByVal bd As UserData)

    Public Delegate Sub UpdateUIDelegate()
    Public Delegate Sub ProcessUserZoneChangedDelegate(ByVal lst As List(Of UserLastZoneData))
    Public Delegate Sub HandleServerActivityDelegate(ByVal lstInfo As List(Of ActivityData))
    Public Delegate Sub CheckForOldMusterScansDelegate()

    Private Enum MUSTER_INFO_TYPE As Integer
        SCANNED_USERS
        MISSING_USERS
    End Enum

    ''' <summary>
    ''' Values are zero-based column positions, so NAME is 0 and READERNAME is 4.
    ''' </summary>
    Private Enum MUSTER_ACTIVITY_DGV_COLS As Integer
        NAME
        BADGE
        IMAGE
        TIMESTAMP
        READERNAME
    End Enum

    ''' <summary>
    ''' Records a muster for a user without a badge scan, using the muster point picked in
    ''' cboManualMusterPoint as the destination zone.
    ''' </summary>
    Private Sub MusterUser(ByVal ud As UserData)
        ' With no muster point chosen, the user is told to pick one, and the settings panel is
        ' opened if it is hidden; nothing is recorded.
        If cboManualMusterPoint.SelectedIndex < 0 Then
            MsgBox(modFormsGlobalCalls.GetLocalizedResource("frmMain_10837_First_select_a_manual_muster_zone"), MsgBoxStyle.OkOnly)
            If Not grbMusterFilteredSettings.Visible Then
                btnMusterFilteredSettings_Click(Nothing, Nothing)
                Return
            End If
        Else
            Dim musterPoint As ItemWithID = CType(cboManualMusterPoint.SelectedItem, ItemWithID)
            If musterPoint IsNot Nothing Then
                Dim dtNow As DateTime = modFormsGlobalCalls.UtcNowForDBInsert()
                Dim mad As New MusterActivityData()
                mad.user = ud
                mad.user_id = ud.id
                mad.user_name = ud.last_name & ", " & ud.first_name
                mad.badge_id = -1
                mad.badge_no = ud.badge_no
                ' The start zone is the user's current zone and the end zone is the chosen point,
                ' so the activity reads as a move from one to the other.
                mad.zone_start_id = ud.current_zone_id
                mad.zone_end_id = CInt(musterPoint.ID)
                mad.zone_end_name = musterPoint.Name
                mad.reader_id = m_iReaderID
                mad.reader_name = m_sReaderName
                mad.timestamp = dtNow
                mad.muster_site_id = CInt(m_MySettings("MusterSiteID"))
                If MusterUserFromMusterActivity(mad) Then
                    ' Both counters start at 0 and are handed to the move call, and their values
                    ' afterwards go to ModifyScannedAndMissingCount.
                    Dim iScannedCount As Integer = 0
                    Dim iMissingCount As Integer = 0
                    If CBool(m_MySettings("_display_muster_filtered_activity_images")) Then
                        MoveLISTVIEWUserFromMissingToScanned(mad, iScannedCount, iMissingCount, True)
                    Else
                        MoveGRIDUserFromMissingToScanned(mad, iScannedCount, iMissingCount, True)
                    End If
                    ModifyScannedAndMissingCount(iScannedCount, iMissingCount)
                    Return
                End If
                ' Reached only when MusterUserFromMusterActivity returns False.
                FixGridOrListViewForMusterFailed(mad)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The cursor text comes from the first selected item of lsvMusterMissing, so at least one item
    ''' must be selected or SelectedItems(0) throws.
    ''' </summary>
    Private Sub MakeGraphicalCursor(ByVal lvi As ListViewItem)
        gcurDragDrop = New gCursorLib.gCursor(lvi, 100, 100, 0, 0, 100, 100, 0, 0)
        With gcurDragDrop
            .gFont = lsvMusterMissing.Font
            .gText = lsvMusterMissing.SelectedItems(0).Text
            .gTextAutoFit = gCursorLib.gCursor.eTextAutoFit.All
            .gHotSpot = ContentAlignment.MiddleLeft
            .gTextMultiline = True
            .gTextAlignment = ContentAlignment.MiddleCenter
            .gTextColor = Color.Blue
            .gTextShadower.Font = .gFont
            .gTextShadowColor = Color.Black
            .gTextBoxColor = Color.White
            .gTextBorderColor = Color.Black
            .gImageBorderColor = Color.Black
            .gImageBoxColor = Color.White
            .gShowTextBox = True
            .gBlackBitBack = False
            .gShowImageBox = False
            .gBoxShadow = True
            .gTextShadow = False
            .gTextFade = gCursorLib.gCursor.eTextFade.Solid
            ' MakeCursor runs last, after every property above is set.
            .MakeCursor(True)
        End With
    End Sub

    ''' <summary>
    ''' Builds the drag cursor from the user's full name instead of a list item, with its hotspot at
    ''' the bottom centre.
    ''' </summary>
    Private Sub MakeGraphicalCursorForUD(ByVal ud As UserData)
        gcurDragDrop = New gCursorLib.gCursor(ud.full_name(), 100, 100, 0)
        With gcurDragDrop
            .gTextAutoFit = gCursorLib.gCursor.eTextAutoFit.All
            .gHotSpot = ContentAlignment.BottomCenter
            .gTextAlignment = ContentAlignment.MiddleCenter
            .gTTransp = 0
            .gITransp = 0
            .gTBTransp = 0
            .gTextColor = Color.Blue
            .gTextShadowColor = Color.Black
            .gTextShadower.Font = .gFont
            .gTextShadower.OffsetXY(0.0F)
            .gTextShadower.Blur = 0.0F
            .gTextShadower.ShadowTransp = 0
            .gTextBoxColor = Color.White
            .gTextBorderColor = Color.Black
            .gShowTextBox = True
            .gBlackBitBack = False
            .gBoxShadow = True
            .gTextShadow = False
            .gTextFade = gCursorLib.gCursor.eTextFade.Solid
            .gFont = New Font("Times New Roman", 20.0F, FontStyle.Bold Or FontStyle.Italic)
            .MakeCursor(True)
        End With
    End Sub

    ''' <summary>
    ''' Any earlier snapshot for a grid with the same Name is overwritten.
    ''' </summary>
    Private Sub StoreDataGridScrollPosition(ByVal dgv As DataGridView)
        Dim si As New ScrollingInfo(dgv.FirstDisplayedScrollingRowIndex, dgv.SelectedRows)
        SyncLock m_htScrollingIndexes.SyncRoot
            m_htScrollingIndexes(dgv.Name) = si
        End SyncLock
    End Sub

    ''' <summary>
    ''' Restores a saved snapshot shifted by iNumInserted rows. Example: first row 10, row 5
    ''' selected, 3 inserted: the view scrolls to 13 and row 8 is selected if it exists. Any
    ''' exception, such as an out-of-range scroll index, is swallowed. The snapshot is kept
    ''' afterwards, so a restore can run more than once.
    ''' </summary>
    Private Sub ReStoreDataGridScrollPosition(ByVal dgv As DataGridView, ByVal iNumInserted As Integer)
        Try
            Dim si As ScrollingInfo = Nothing
            SyncLock m_htScrollingIndexes.SyncRoot
                If m_htScrollingIndexes.ContainsKey(dgv.Name) Then
                    si = CType(m_htScrollingIndexes(dgv.Name), ScrollingInfo)
                End If
            End SyncLock
            If si Is Nothing Then
                Return
            End If
            ' A shifted index below 0 leaves the scroll position as it is; for example, 10 with
            ' -12 gives -2 and nothing changes.
            If si.FirstDisplayedScrollingIndex + iNumInserted >= 0 Then
                dgv.FirstDisplayedScrollingRowIndex = si.FirstDisplayedScrollingIndex + iNumInserted
            End If
            ' The selection is always cleared first, so only the saved rows that are still in
            ' range end up selected.
            If si.SelectedRows.Count <= 0 Then
                dgv.ClearSelection()
            Else
                dgv.ClearSelection()
                For Each iRowIndex As Integer In si.SelectedRows
                    If iRowIndex + iNumInserted < dgv.Rows.Count And iRowIndex + iNumInserted >= 0 Then
                        dgv.Rows(iRowIndex + iNumInserted).Selected = True
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Holds the row indexes in its own list, so later changes to the grid's selection do not alter
    ''' the snapshot.
    ''' </summary>
    Private Class ScrollingInfo
        Private m_iFirstDisplayedScrollingIndex As Integer
        Private m_SelectedRows As List(Of Integer) = New List(Of Integer)

        Public Sub New(ByVal iFirstDisplayedScrollingIndex As Integer, ByVal rSelectedRows As DataGridViewSelectedRowCollection)
            m_iFirstDisplayedScrollingIndex = iFirstDisplayedScrollingIndex

            ' A Nothing collection leaves the list empty, which the restore treats as no
            ' selection.
            If rSelectedRows IsNot Nothing Then
                For Each rowSelected As DataGridViewRow In rSelectedRows
                    m_SelectedRows.Add(rowSelected.Index)
                Next
            End If
        End Sub

        Public ReadOnly Property FirstDisplayedScrollingIndex As Integer
            Get
                Return m_iFirstDisplayedScrollingIndex
            End Get
        End Property

        ''' <summary>
        ''' Returns the internal list itself rather than a copy.
        ''' </summary>
        Public ReadOnly Property SelectedRows As List(Of Integer)
            Get
                Return m_SelectedRows
            End Get
        End Property

    End Class

End Class
