' Declares the designer-bound controls of a dockable muster view and the state the form works
' with: the API service, settings, reader identity, parent form, UDF list and a thread-safe queue
' of last-zone records. The constructor must run InitializeComponent first, then stores the
' injected dependencies and builds the image list. The public UI methods can be called from any
' thread: they check the parent form's InvokeRequired and re-enter themselves through Invoke with
' an UpdateUIDelegate. BuildMusterDataGridViewColumns sets localized headers and makes the
' last-reader columns and the missing grid's sort order follow a single setting.
Imports Ralvaria.Models

Partial Public Class frmMuster
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    Friend WithEvents tmrDetailsCountDownMissing As Timer
    Friend WithEvents ttToolTip As ToolTip
    Friend WithEvents cmsMusterRecord As ContextMenuStrip
    Friend WithEvents EditUserToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MusterUserToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents gcurDragDrop As gCursorLib.gCursor
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents cmsMusterHeader As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents columnMusterBadgeNo As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents lblMissingDetailsLastSeenTime As Label
    Friend WithEvents lblMissingLastSeenReader As Label
    Friend WithEvents clmMissingStatus As DataGridViewTextBoxColumn
    Friend WithEvents clmMissingUser As DataGridViewTextBoxColumn
    Friend WithEvents clmMissingZone As DataGridViewTextBoxColumn
    Friend WithEvents clmMissingTimestamp As DataGridViewTextBoxColumn
    Friend WithEvents clmMissingLastReader As DataGridViewTextBoxColumn
    Friend WithEvents clmMissingLastScannedTime As DataGridViewTextBoxColumn
    Friend WithEvents clmnStatus As DataGridViewTextBoxColumn
    Friend WithEvents clmnUser As DataGridViewTextBoxColumn
    Friend WithEvents clmnReader As DataGridViewTextBoxColumn
    Friend WithEvents clmnArea As DataGridViewTextBoxColumn
    Friend WithEvents clmnTimestamp As DataGridViewTextBoxColumn
    Friend WithEvents tmrProcessQueue As Timer
    Friend WithEvents btnStartMuster As Button
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As DataGridViewTextBoxColumn
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents Button1 As Button
    Friend WithEvents ColumnHeader37 As ColumnHeader
    Friend WithEvents ColumnHeader38 As ColumnHeader
    Friend WithEvents ColumnHeader39 As ColumnHeader
    Friend WithEvents ColumnHeader40 As ColumnHeader
    Friend WithEvents ColumnHeader41 As ColumnHeader
    Friend WithEvents ColumnHeader42 As ColumnHeader
    Friend WithEvents ColumnHeader43 As ColumnHeader
    Friend WithEvents ColumnHeader44 As ColumnHeader
    Friend WithEvents ColumnHeader45 As ColumnHeader
    Friend WithEvents ColumnHeader46 As ColumnHeader
    Public WithEvents pnl As Panel

#Region " Constuctor & Members & Properties "
    ''' <summary>
    ''' Injected by the constructor and Nothing until then, so members must not use it before
    ''' construction completes.
    ''' </summary>
    Dim m_cXPEService As XPressEntry.IXPressEntryAPI = Nothing
    Dim m_Settings As XPressEntry.cSettingsVariables = Nothing
    ''' <summary>
    ''' Target for InvokeRequired and Invoke checks; it is either the host form passed in or this
    ''' form itself.
    ''' </summary>
    Dim m_Parent As Form = Nothing
    Dim m_bLoadingForm As Boolean = True
    Dim m_lstOurZoneIDs As List(Of Integer) = Nothing
    ''' <summary>
    ''' Stays -1 only until the constructor replaces it with the caller's reader ID.
    ''' </summary>
    Dim m_iReaderID As Integer = -1
    Dim m_sReaderName As String = ""
    ''' <summary>
    ''' Set by the host to open a user for editing; while it is Nothing the context menu offers no Edit.
    ''' </summary>
    Public EditSelectedUser As EditUserDelegate = Nothing
    Dim m_bLoadingSite As Boolean = False
    Dim m_msOurMusterSite As MusterSiteData = Nothing
    Dim m_bdSelectedUser As UserData = Nothing
    Dim m_DragDropSource As Control = Nothing
    Dim m_dtMissingDetailsFlash As DateTime
    Dim m_dtScannedDetailsFlash As DateTime
    Dim m_picMissingDetailsRect As Rectangle
    Dim m_picScannedDetailsRect As Rectangle
    Dim m_UDFs As List(Of UDFData) = Nothing
    ''' <summary>
    ''' ConcurrentQueue lets other threads enqueue while a consumer dequeues, without extra locking
    ''' around the queue.
    ''' </summary>
    Private m_ulzQueue As New Concurrent.ConcurrentQueue(Of UserLastZoneData) 'Main Queue
    Dim m_MySettings As System.Configuration.ApplicationSettingsBase = Nothing
    ' Our event may miss one of x2 events, and so we could get stuck in a loop resizing back and forth, so this is the failsafe.
    Private m_eMusterHeaderLastMouseUp As MouseEventArgs = Nothing

    Dim m_htScrollingIndexes As New Hashtable
    ''' <summary>
    ''' Parent is taken ByRef but only read, so the caller's variable is never reassigned here.
    ''' </summary>
    Public Sub New(ByVal iAPI As XPressEntry.IXPressEntryAPI, ByVal settings As XPressEntry.cSettingsVariables, ByVal iReaderID As Integer, sReaderName As String, ByRef parent As Form, ByVal udfs As List(Of UDFData), ByVal MySettings As System.Configuration.ApplicationSettingsBase)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If parent Is Nothing Then
            ' With no host form, this form is the thread-marshalling target, so every Invoke runs
            ' on this form's own UI thread.
            m_Parent = Me
        Else
            m_Parent = parent
        End If

        m_cXPEService = iAPI
        m_Settings = settings
        m_iReaderID = iReaderID
        m_sReaderName = sReaderName
        m_MySettings = MySettings
        m_UDFs = udfs


        ' Runs last, after InitializeComponent has created the controls and the injected values
        ' are stored.
        SetupImageList()
    End Sub

    ''' <summary>
    ''' Detaches the shared large image list from both muster list views so they stop referencing
    ''' it.
    ''' </summary>
    Public Sub UnbindImageList()
        ' Invoke blocks the caller until the UI thread runs this same method; there InvokeRequired
        ' is False and the body executes, and the Return stops the calling thread from touching
        ' the controls as well.
        If m_Parent.InvokeRequired Then
            m_Parent.Invoke(New UpdateUIDelegate(AddressOf UnbindImageList))
            Return
        End If

        lsvMusterMissing.LargeImageList = Nothing
        lsvMusterScanned.LargeImageList = Nothing
    End Sub

    ''' <summary>
    ''' Sets the muster grid headers from localized resources and the settings, then configures the
    ''' missing grid's extra columns and its initial sort.
    ''' </summary>
    Public Sub BuildMusterDataGridViewColumns()
        ' Same marshalling pattern as UnbindImageList, so this can be called from a worker thread.
        If Me.m_Parent.InvokeRequired Then
            Me.m_Parent.Invoke(New UpdateUIDelegate(AddressOf BuildMusterDataGridViewColumns))
            Return
        End If

        'a bit of work here to set menu items, captions, etc as we translate to local language here as well.
        clmnReader.HeaderText = GetLocalizedResource("frmMain_3004_Reader")
        ' Each header text comes from a resource key lookup, so the captions follow the current
        ' language resources.
        clmnStatus.HeaderText = GetLocalizedResource("frmMain_2972_Status")

        ' These names have been wrong before, but for the sake of ease we won't figure out a way to change existing customers language binaries, so we initially set it to the right one...
        clmnUser.HeaderText = m_Settings.NCUser

        clmnArea.HeaderText = GetLocalizedResource("frmMain_3016_Area")
        clmnTimestamp.HeaderText = GetLocalizedResource("frmMain_3023_Time")

        ' Both last-reader columns share one flag, so they are shown or hidden together and stay
        ' consistent with the sort chosen below.
        clmMissingLastReader.Visible = m_Settings.ShowAndSortByLastReaderScan
        clmMissingLastScannedTime.Visible = m_Settings.ShowAndSortByLastReaderScan
        ' With ShowAndSortByLastReaderScan True, rows are ordered by the last scanned time column
        ' in descending order; with it False, by the timestamp column in descending order. In both
        ' cases the grid ends up sorted on a column that is visible.
        If m_Settings.ShowAndSortByLastReaderScan Then
            dgvMusterMissing.Sort(clmMissingLastScannedTime, System.ComponentModel.ListSortDirection.Descending) ' will sort desc.
        Else
            ' default sort by timestamp.
            dgvMusterMissing.Sort(clmMissingTimestamp, System.ComponentModel.ListSortDirection.Descending) ' will sort desc.
        End If

    End Sub

#End Region

End Class
