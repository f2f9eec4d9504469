' Sorts list view items by the date held in each item's Tag, newest first. The constructor decides
' whether Tags are read as UserData or as ActivityData, and for UserData which of its two
' timestamps is used. For UserData, items with the same date are then ordered by last name and
' then by first name. Item names are never read for ActivityData, so equal dates compare as 0
' there.
Imports Ralvaria.Models
Imports System.Collections
Imports Ralvaria.Utilities

Public Class OccupancyListViewItemComparer
    Implements IComparer
    Dim bIsUserData As Boolean = True
    Dim m_bUseLastSeenTimestamp As Boolean = False
    ''' <summary>
    ''' Any type other than UserData makes Compare cast Tags to ActivityData. bLastSeenTimestamp
    ''' matters only for UserData, where it picks last_seen_timestamp over current_zone_timestamp.
    ''' </summary>
    Sub New(ByVal t As Type, ByVal bLastSeenTimestamp As Boolean)
        If t Is GetType(UserData) Then
            bIsUserData = True
        Else
            bIsUserData = False
        End If
        m_bUseLastSeenTimestamp = bLastSeenTimestamp
    End Sub
    ' return 1 if x.lastname is greater than y.lastname, -1 if  x.lastname is less than y.lastname. If  x,lastname==y.lastname then return x.firstname with  y.firstname
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        Dim dx As Date = Date.MinValue
        Dim dy As Date = Date.MinValue
        ' A missing name stays an empty string, so it sorts before any non-empty name when the
        ' dates tie.
        Dim sxl As String = ""
        Dim sxf As String = ""
        Dim syl As String = ""
        Dim syf As String = ""
        If bIsUserData = True Then
            Dim dataOld As UserData = x.Tag
            Dim dataNew As UserData = y.Tag
            If (dataOld.last_name IsNot Nothing) Then
                sxl = dataOld.last_name
            End If
            If (dataNew.last_name IsNot Nothing) Then
                syl = dataNew.last_name
            End If
            If (dataOld.first_name IsNot Nothing) Then
                sxf = dataOld.first_name
            End If
            If (dataNew.first_name IsNot Nothing) Then
                syf = dataNew.first_name
            End If
            If m_bUseLastSeenTimestamp Then
                dx = NullToDate(dataOld.last_seen_timestamp)
                dy = NullToDate(dataNew.last_seen_timestamp)
            Else
                dx = NullToDate(dataOld.current_zone_timestamp)
                dy = NullToDate(dataNew.current_zone_timestamp)
            End If

        Else
            Dim dataOld As ActivityData = x.tag
            Dim dataNew As ActivityData = y.tag

            dx = NullToDate(dataOld.timestamp)
            dy = NullToDate(dataNew.timestamp)

        End If
        ' The date test is reversed so newer sorts first: dx 10:05 and dy 09:00 give -1, putting x
        ' ahead of y. Only exactly equal dates fall through to the name comparison.
        If (dx > dy) Then
            Compare = -1
        ElseIf (dx = dy) Then
            If (sxl > syl) Then
                Compare = 1
            ElseIf (sxl = syl) Then
                If (sxf > syf) Then
                    Compare = 1
                ElseIf (sxf = syf) Then
                    Compare = 0
                Else
                    Compare = -1
                End If
            Else
                Compare = -1
            End If
        Else
            Compare = 1
        End If
    End Function

End Class
