' A user control that shows one map reference point: its X/Y position in two labels, its latitude
' and longitude in two text boxes, and a color swatch. The host pushes a ReferencePoint in with
' SetMapReferencePoint and reads it back with GetMapReferencePoints. A point of (-1, -1) means
' "not set": it clears the labels, shows the add caption and a gray swatch, and empty labels parse
' back to -1. The add/edit and clear buttons only raise events, so the hosting form decides what
' happens.
Imports System.Drawing
Imports Ralvaria.Utilities


Public Class ctlMapPoint
    Public Event AddButtonClick As EventHandler
    Public Event ClearButtonClick As EventHandler

    Private Sub MapPoint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Public Sub SetMapReferencePoint(referencePoint As modMapUtils.ReferencePoint, color As Color)
        ' Both coordinates must differ from -1. A point such as (-1, 50) is treated as unset.
        If referencePoint.point.X <> -1 AndAlso referencePoint.point.Y <> -1 Then
            lblRefPointX.Text = referencePoint.point.X.ToString()
            lblRefPointY.Text = referencePoint.point.Y.ToString()

            btnAddEditMapPoint.Text = GetLocalizedResource("frm_map_edit_point")
            pbColor.BackColor = color
        Else
            lblRefPointX.Text = ""
            lblRefPointY.Text = ""
            btnAddEditMapPoint.Text = GetLocalizedResource("frm_map_add_point")
            pbColor.BackColor = Color.LightGray
        End If
        ' Latitude and longitude are copied in both branches, so an unset point can still carry
        ' text coordinates.
        txtRefLocLat.Text = referencePoint.ref_loc_lat
        txtRefLocLong.Text = referencePoint.ref_loc_lng
    End Sub

    Public Sub ClearMapReferencePoints()
        lblRefPointX.Text = ""
        lblRefPointY.Text = ""
        txtRefLocLat.Text = ""
        txtRefLocLong.Text = ""
        pbColor.BackColor = Color.LightGray
        btnAddEditMapPoint.Text = GetLocalizedResource("frm_map_add_point")
    End Sub

    Public Function GetMapReferencePoints() As modMapUtils.ReferencePoint
        Dim refPointX As Single
        ' Empty label text fails to parse. An unset point therefore reads back as (-1, -1), the
        ' same sentinel SetMapReferencePoint tests.
        If Not Single.TryParse(lblRefPointX.Text, refPointX) Then
            refPointX = -1
        End If

        Dim refPointY As Single
        If Not Single.TryParse(lblRefPointY.Text, refPointY) Then
            refPointY = -1
        End If
        Dim point As New System.Drawing.PointF(refPointX, refPointY)

        Return New modMapUtils.ReferencePoint(point, NullToString(txtRefLocLat.Text, ""), NullToString(txtRefLocLong.Text, ""))
    End Function
    Public Sub EnableReferencePoints(bEnable As Boolean)
        gbRefPoint.Enabled = bEnable
    End Sub

    ''' <summary>
    ''' Only checks that the labels are non-empty, not that they hold numbers.
    ''' </summary>
    Public Function isRefPointAdded() As Boolean
        If (String.IsNullOrEmpty(lblRefPointX.Text) OrElse String.IsNullOrEmpty(lblRefPointY.Text)) Then
            Return False
        End If
        Return True
    End Function

    Public Function isRefLatLngAdded() As Boolean
        If (String.IsNullOrEmpty(txtRefLocLat.Text) OrElse String.IsNullOrEmpty(txtRefLocLong.Text)) Then
            Return False
        End If
        Return True
    End Function

    Public Sub SetPointName(sText As String)
        gbRefPoint.Text = sText
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAddEditMapPoint.Click
        RaiseEvent AddButtonClick(Me, EventArgs.Empty)
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClearMapPoint.Click
        RaiseEvent ClearButtonClick(Me, EventArgs.Empty)
    End Sub
End Class
