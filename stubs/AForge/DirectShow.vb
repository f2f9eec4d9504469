' Stand-in for AForge.Video.DirectShow (webcam capture through DirectShow, not served here). The
' machine has one stand-in camera; its frames are a generated picture raised on a timer thread.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports AForge.Video

Namespace Video.DirectShow

    ''' <summary>
    ''' Device categories that FilterInfoCollection can list.
    ''' </summary>
    Public NotInheritable Class FilterCategory
        Public Shared ReadOnly VideoInputDevice As New Guid("860BB310-5D01-11D0-BD3B-00A0C911CE86")

        Private Sub New()
        End Sub
    End Class

    ''' <summary>
    ''' One device: its display name and the moniker string that opens it.
    ''' </summary>
    Public Class FilterInfo
        Private ReadOnly m_sName As String
        Private ReadOnly m_sMonikerString As String

        Public Sub New(sName As String, sMonikerString As String)
            m_sName = sName
            m_sMonikerString = sMonikerString
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return m_sName
            End Get
        End Property

        Public ReadOnly Property MonikerString As String
            Get
                Return m_sMonikerString
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The devices of a category. Video input lists the one stand-in camera; other categories are
    ''' empty.
    ''' </summary>
    Public Class FilterInfoCollection
        Inherits ObjectModel.ReadOnlyCollection(Of FilterInfo)

        Friend Const STANDIN_CAMERA_MONIKER As String = "@device:standin:camera0"

        Public Sub New(gCategory As Guid)
            MyBase.New(ListDevices(gCategory))
        End Sub

        Private Shared Function ListDevices(gCategory As Guid) As List(Of FilterInfo)
            Dim lstDevices As New List(Of FilterInfo)
            If gCategory = FilterCategory.VideoInputDevice Then
                lstDevices.Add(New FilterInfo("Stand-in Camera", STANDIN_CAMERA_MONIKER))
            End If
            Return lstDevices
        End Function
    End Class

    ''' <summary>
    ''' One capture mode of a device.
    ''' </summary>
    Public Class VideoCapabilities
        Private ReadOnly m_szFrameSize As Size
        Private ReadOnly m_iAverageFrameRate As Integer

        Friend Sub New(iWidth As Integer, iHeight As Integer, iFrameRate As Integer)
            m_szFrameSize = New Size(iWidth, iHeight)
            m_iAverageFrameRate = iFrameRate
        End Sub

        Public ReadOnly Property FrameSize As Size
            Get
                Return m_szFrameSize
            End Get
        End Property

        Public ReadOnly Property AverageFrameRate As Integer
            Get
                Return m_iAverageFrameRate
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A capture device opened by its moniker. The stand-in camera offers three modes; a moniker
    ''' of no device there is like an unplugged camera: no modes, and Start does not run.
    ''' While running, a frame of VideoResolution's size is raised at its frame rate on a timer
    ''' thread (not the UI thread).
    ''' </summary>
    Public Class VideoCaptureDevice
        Public Event NewFrame As NewFrameEventHandler

        Private ReadOnly m_sSource As String
        Private ReadOnly m_aCapabilities As VideoCapabilities()
        Private m_timer As Timer = Nothing
        Private m_capRunning As VideoCapabilities = Nothing
        Private m_iFrameCount As Integer = 0
        Private m_iInTick As Integer = 0

        Public Sub New(sDeviceMoniker As String)
            m_sSource = sDeviceMoniker
            If sDeviceMoniker = FilterInfoCollection.STANDIN_CAMERA_MONIKER Then
                m_aCapabilities = {New VideoCapabilities(640, 480, 30), New VideoCapabilities(320, 240, 30), New VideoCapabilities(1280, 720, 15)}
            Else
                m_aCapabilities = New VideoCapabilities() {}
            End If
        End Sub

        ''' <summary>
        ''' The moniker string the device was opened with.
        ''' </summary>
        Public ReadOnly Property Source As String
            Get
                Return m_sSource
            End Get
        End Property

        Public ReadOnly Property VideoCapabilities As VideoCapabilities()
            Get
                Return m_aCapabilities
            End Get
        End Property

        ''' <summary>
        ''' The mode Start uses; Nothing uses the first mode.
        ''' </summary>
        Public Property VideoResolution As VideoCapabilities

        Public ReadOnly Property IsRunning As Boolean
            Get
                Return m_timer IsNot Nothing
            End Get
        End Property

        Public Sub Start()
            If IsRunning OrElse m_aCapabilities.Length = 0 Then Return
            m_capRunning = If(VideoResolution, m_aCapabilities(0))
            Dim iPeriod As Integer = Math.Max(1, 1000 \ Math.Max(1, m_capRunning.AverageFrameRate))
            m_timer = New Timer(AddressOf RaiseFrame, Nothing, 0, iPeriod)
        End Sub

        Public Sub [Stop]()
            Dim tmr As Timer = Interlocked.Exchange(m_timer, Nothing)
            If tmr IsNot Nothing Then tmr.Dispose()
        End Sub

        ''' <summary>
        ''' Draws the next frame and raises NewFrame. A tick that comes while the last one is still
        ''' in its handlers is skipped, as a camera drops frames.
        ''' </summary>
        Private Sub RaiseFrame(oState As Object)
            If Interlocked.Exchange(m_iInTick, 1) = 1 Then Return
            Try
                If Not IsRunning Then Return
                m_iFrameCount += 1
                Using bmpFrame As Bitmap = DrawFrame(m_capRunning.FrameSize, m_iFrameCount)
                    RaiseEvent NewFrame(Me, New NewFrameEventArgs(bmpFrame))
                End Using
            Finally
                Interlocked.Exchange(m_iInTick, 0)
            End Try
        End Sub

        ''' <summary>
        ''' A picture that changes with each frame: a gradient, a moving disc, the time and the
        ''' frame number.
        ''' </summary>
        Private Shared Function DrawFrame(szFrame As Size, iFrame As Integer) As Bitmap
            Dim bmp As New Bitmap(szFrame.Width, szFrame.Height)
            Using g As Graphics = Graphics.FromImage(bmp)
                Dim rc As New Rectangle(Point.Empty, szFrame)
                Using brBack As New LinearGradientBrush(rc, Color.SteelBlue, Color.LightGray, (iFrame * 3) Mod 360)
                    g.FillRectangle(brBack, rc)
                End Using
                Dim iDisc As Integer = szFrame.Height \ 3
                Dim iX As Integer = (iFrame * 8) Mod Math.Max(1, szFrame.Width - iDisc)
                g.FillEllipse(Brushes.Orange, iX, (szFrame.Height - iDisc) \ 2, iDisc, iDisc)
                Using fnt As New Font(FontFamily.GenericSansSerif, Math.Max(8, szFrame.Height \ 20))
                    g.DrawString(String.Format("Stand-in Camera  {0:HH:mm:ss}  #{1}", Date.Now, iFrame), fnt, Brushes.Black, 8, 8)
                End Using
            End Using
            Return bmp
        End Function
    End Class

End Namespace
