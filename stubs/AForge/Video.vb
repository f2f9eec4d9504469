' Stand-in for AForge.Video (webcam capture library, not served here): the frame event types that
' the camera code handles.
Imports System.Drawing

Namespace Video

    ''' <summary>
    ''' Handler of a video source's NewFrame event.
    ''' </summary>
    Public Delegate Sub NewFrameEventHandler(sender As Object, eventArgs As NewFrameEventArgs)

    ''' <summary>
    ''' Carries one frame. The frame belongs to the source and is disposed once the handlers
    ''' return, so a handler that keeps it must clone it.
    ''' </summary>
    Public Class NewFrameEventArgs
        Inherits EventArgs

        Private ReadOnly m_bmpFrame As Bitmap

        Public Sub New(bmpFrame As Bitmap)
            m_bmpFrame = bmpFrame
        End Sub

        Public ReadOnly Property Frame As Bitmap
            Get
                Return m_bmpFrame
            End Get
        End Property
    End Class

End Namespace
