''' <summary>
''' Shared helpers for the entry forms. Text is localized through one frmRTLBase instance that is
''' created lazily. A recent-time filter combo's index maps both to a display label and to a past
''' local timestamp. The module also builds a UTC timestamp with no kind for database inserts and
''' reads one named value from a URL. GetNameFromCboFilterIndex and ConvertCboFilterIndexToDate both
''' switch on the RECENT_FILTER_TIME values, so the two must stay in step with that enum.
''' </summary>
Public Module modFormsGlobalCalls

    Public Function GetLocalizedResource(ByVal sInput As String) As String
        ' Static means the form is created on the first call and reused by every later call, so a
        ' lookup does not build a new form each time.
        Static mRTLBase As New Ralvaria.Forms.frmRTLBase

        If mRTLBase IsNot Nothing Then
            Return mRTLBase.GetLocalizedResource(sInput)
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' The filter combo's indexes 0 to 6, as GetNameFromCboFilterIndex and
    ''' ConvertCboFilterIndexToDate read them.
    ''' </summary>
    Public Enum RECENT_FILTER_TIME
        FIVEMINS = 0
        FIFTEENMINS = 1
        ONEHOUR = 2
        FOURHOURS = 3
        TWELVEHOURS = 4
        ONEDAY = 5
        SEVENDAYS = 6
    End Enum

    Public Function UtcNowForDBInsert() As DateTime
        ' Copies the UTC clock tick for tick but marks the value DateTimeKind.Unspecified, so it
        ' carries UTC wall time without a Utc kind.
        Return New DateTime(DateTime.UtcNow.Ticks, DateTimeKind.Unspecified)
    End Function

    Public Function GetNameFromCboFilterIndex(ByVal iIndex As Integer) As String
        Dim sRet As String = ""

        Select Case (iIndex)
            Case RECENT_FILTER_TIME.FIVEMINS
                sRet = "5 Minutes"
            Case RECENT_FILTER_TIME.FIFTEENMINS
                sRet = "15 Minutes"
            Case RECENT_FILTER_TIME.ONEHOUR
                sRet = "1 Hour"
            Case RECENT_FILTER_TIME.FOURHOURS
                sRet = "4 Hours"
            Case RECENT_FILTER_TIME.TWELVEHOURS
                sRet = "12 Hours"
            Case RECENT_FILTER_TIME.ONEDAY
                sRet = "1 Day"
            Case RECENT_FILTER_TIME.SEVENDAYS
                sRet = "7 Days"

            ' Any index outside 0 to 6, such as -1, falls here and yields the label "Day".
            Case Else
                sRet = "Day"
        End Select

        Return sRet
    End Function

    ''' <summary>
    ''' Returns local time now minus the span the index names; e.g. index 2 at 10:30 gives 9:30.
    ''' </summary>
    Public Function ConvertCboFilterIndexToDate(ByVal iIndex As Integer) As DateTime
        Dim dRet As DateTime
        Select Case (iIndex)
            Case RECENT_FILTER_TIME.FIVEMINS
                dRet = DateAdd(DateInterval.Minute, -5, Now)
            Case RECENT_FILTER_TIME.FIFTEENMINS
                dRet = DateAdd(DateInterval.Minute, -15, Now)
            Case RECENT_FILTER_TIME.ONEHOUR
                dRet = DateAdd(DateInterval.Hour, -1, Now)
            Case RECENT_FILTER_TIME.FOURHOURS
                dRet = DateAdd(DateInterval.Hour, -4, Now)
            Case RECENT_FILTER_TIME.TWELVEHOURS
                dRet = DateAdd(DateInterval.Hour, -12, Now)
            Case RECENT_FILTER_TIME.ONEDAY
                dRet = DateAdd(DateInterval.Day, -1, Now)
            Case RECENT_FILTER_TIME.SEVENDAYS
                dRet = DateAdd(DateInterval.Day, -7, Now)

            ' Unknown indexes fall back to one day ago, the same span as ONEDAY.
            Case Else
                dRet = DateAdd(DateInterval.Day, -1, Now)
        End Select

        Return dRet
    End Function
    Public Function ParseURL(ByVal sURL As String, ByVal sSection As String) As String
        Dim sRet As String = ""

        Dim idx As Integer = 0
        Dim idxEnd As Integer = 0

        idx = InStr(sURL, "&" & sSection & "=", CompareMethod.Text)
        If idx <= 0 Then
            idx = InStr(sURL, "?" & sSection & "=", CompareMethod.Text)
            If idx <= 0 Then
                idx = InStr(sURL, "/" & sSection & "=", CompareMethod.Text)
            End If
        End If

        If idx > 0 Then
            ' InStr is 1-based and points at the separator, so skipping the separator, the name
            ' and '=' lands on the value's first character: 11 + 4 = 15 in the example above.
            idx = idx + (Len(sSection) + 2)
            idxEnd = InStr(idx, sURL, "&", CompareMethod.Text)
            If idxEnd <= 0 Then
                ' With no later '&' the value runs to the end, and Len + 1 makes the Mid length
                ' reach the last character.
                idxEnd = Len(sURL) + 1
            End If
            sRet = Mid(sURL, idx, idxEnd - idx)
        End If

        Return sRet
    End Function
End Module
