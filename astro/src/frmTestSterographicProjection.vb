' Draws a stereographic grid of altitude and azimuth lines onto an off-screen bitmap and shows it
' in the picture box through its Paint handler. Each track bar copies its value into a shared
' field (radius, central altitude, field of view or vertical origin) and calls drawchart again,
' which rebuilds the bitmap from those fields. Mouse movement runs the inverse projection with the
' same fields to show the altitude and azimuth under the cursor. drawchart runs first from Load,
' and must, because Paint and MouseMove both read gbmp.
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports ObneFen

Namespace astro
Public Class frmTestSterographicProjection
    Private ReadOnly gGraphics As New DrawGraphics
    Private ReadOnly gdco As New DrawConstObject
    Private gbmp As Bitmap
    ''' <summary>
    ''' Pixel row where stereographic Y = 0 is drawn; stereographic Y grows upward, so drawchart
    ''' subtracts it from this row and MouseMove reverses that.
    ''' </summary>
    Private g90DegreeAltYPos As Integer = 50
    Private gAltitudeCentral As Double = 0
    Private ReadOnly gAzimuthCentral As Double = 0
    ''' <summary>
    ''' Scale of the projection in pixels: with central altitude 0, azimuth ±90 at altitude 0 gives
    ''' k = 2R/1, so those points land 2R pixels either side of the bitmap centre.
    ''' </summary>
    Private gStereoR As Double = 1
    Private ReadOnly gFont As New Font("Arial", 8, FontStyle.Regular)
    ''' <summary>
    ''' Half-width of the azimuth range, drawn from -gFOVdegrees to +gFOVdegrees.
    ''' </summary>
    Private gFOVdegrees As Integer = 90

    Private Sub frmTestSterographicProjection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        drawchart()
    End Sub

    Private Sub drawchart()
        Dim LatDegrees As Double
        Dim LongDegrees As Double
        Dim StereoX As Double
        Dim StereoY As Double
        Dim xWaterMark, yWaterMark As Double
        Dim sNL As String = ""

        txtMsg.Clear()

        Dim oldBmp As Bitmap = gbmp
        ' The bitmap is sized to the picture box, so Paint can draw it at 0,0 to fill it.
        gbmp = New Bitmap(pbChart.Width, pbChart.Height, Imaging.PixelFormat.Format32bppPArgb)
        gdco.SetGraphicsObject(gbmp, globalSettings.getDSOdrawingSizes())
        gGraphics.SetGraphicsObject(gbmp)
        ' The old bitmap is disposed only after gbmp and both drawing helpers point at the new
        ' one, so Paint reading gbmp never reaches the disposed bitmap.
        If oldBmp IsNot Nothing Then oldBmp.Dispose()
        gGraphics.GraphicsObject.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Dim altStep As Integer = 10
        Dim azStep As Integer = 10
        Dim curve As Point()
        Dim curveIdx As Integer
        Dim curve2 As Point()
        Dim curve2Idx As Integer

        Using curvePen As New Pen(Color.Aqua, 2)
            For alt As Integer = 90 To 0 Step -10
                ' ReDim takes an upper bound, so this gives one slot per azimuth step: with 90
                ' degrees, 180 \ 10 = 18, which is 19 points for -90 to +90.
                ReDim curve(gFOVdegrees * 2 \ azStep)
                curveIdx = 0
                For az As Integer = -gFOVdegrees To gFOVdegrees Step azStep
                    LatDegrees = alt
                    LongDegrees = az
                    LatLongToStereoXY(LatDegrees, LongDegrees, gAltitudeCentral, gAzimuthCentral, gStereoR, StereoX, StereoY)
                    ' The projection origin sits at the horizontal centre of the bitmap; azimuth
                    ' is projected as longitude and altitude as latitude.
                    xWaterMark = gbmp.Width / 2 + StereoX
                    yWaterMark = g90DegreeAltYPos - StereoY
                    gGraphics.ValrilinDrawLine(xWaterMark - 5, yWaterMark, xWaterMark + 5, yWaterMark, Color.White, 1, DashStyle.Solid, Nothing)
                    gGraphics.ValrilinDrawLine(xWaterMark, yWaterMark - 5, xWaterMark, yWaterMark + 5, Color.White, 1, DashStyle.Solid, Nothing)
                    ' Azimuth labels appear only along the altitude 0 ring.
                    If chkShowLabels.Checked And LatDegrees = 0 Then
                        gGraphics.ValrilinPrintText(LongDegrees.ToString("+#00;-#00", CultureInfo.InvariantCulture), xWaterMark - 10, yWaterMark + 15, Color.White, gFont)
                    End If
                    ' Altitude labels appear on the azimuth 0 line and on every azimuth divisible
                    ' by 60, for example -60 and +60.
                    If chkShowLabels.Checked And (LongDegrees = 0 Or LongDegrees Mod 60 = 0) Then
                        gGraphics.ValrilinPrintText(LatDegrees.ToString("+00;-00", CultureInfo.InvariantCulture), xWaterMark + 5, yWaterMark - 15, Color.White, gFont)
                    End If
                    curve(curveIdx) = New Point(xWaterMark, yWaterMark)
                    curveIdx += 1
                Next az
                ' DrawCurve fits a smooth spline through the crosses, so each altitude ring is
                ' drawn as a curve rather than a polyline.
                gGraphics.GraphicsObject.DrawCurve(curvePen, curve)
            Next alt
            For az As Integer = -gFOVdegrees To gFOVdegrees Step azStep
                ' Nine points hold altitudes 80 to 0; altitude 90 is left out because cos(90) = 0
                ' sends every azimuth to the same point, x = 0.
                ReDim curve2(9 - 1)
                curve2Idx = 0
                For alt As Integer = 80 To 0 Step -10
                    LatDegrees = alt
                    LongDegrees = az
                    LatLongToStereoXY(LatDegrees, LongDegrees, gAltitudeCentral, gAzimuthCentral, gStereoR, StereoX, StereoY)
                    xWaterMark = gbmp.Width / 2 + StereoX
                    yWaterMark = g90DegreeAltYPos - StereoY
                    curve2(curve2Idx) = New Point(xWaterMark, yWaterMark)
                    curve2Idx += 1
                Next alt
                gGraphics.GraphicsObject.DrawCurve(curvePen, curve2)
            Next az
        End Using
        '--------------------------------------------------------------------------------------

        pbChart.Refresh()
        txtMsg.Text = sNL
    End Sub

    ''' <summary>
    ''' Forward stereographic projection; the result comes back through pX and pY. Example with
    ''' centre (0,0) and point (0,90): k = 2R/(1+0+1·1·0) = 2R, so pX = 2R and pY = 0.
    ''' </summary>
    Private Shared Sub LatLongToStereoXY(pLat As Double, pLong As Double, pLatCentral As Double, pLongCentral As Double, pR As Double, ByRef pX As Double, ByRef pY As Double)
        'converts latitude and longitude to Sterographic x-y
        'pLat = latitude of the object to be projected
        'pLong = longitude of the object to be projected
        'pLatCentral = Latitude of central point of projection chart
        'pLongCentral = Longitude of central point of projection chart
        'pR = the sterographic radius of the projection chart

        'convert everything to radians
        pLat *= Math.PI / 180
        pLong *= Math.PI / 180
        pLatCentral *= Math.PI / 180
        pLongCentral *= Math.PI / 180

        Dim k As Double
        ' This sum is 1 plus the cosine of the angular distance from the centre; at the point
        ' opposite the centre it is 0, and the Double division gives infinite or NaN coordinates
        ' rather than an exception.
        k = 1 + Math.Sin(pLatCentral) * Math.Sin(pLat) + Math.Cos(pLatCentral) * Math.Cos(pLat) * Math.Cos(pLong - pLongCentral)
        k = 2 * pR / k
        pX = k * Math.Cos(pLat) * Math.Sin(pLong - pLongCentral)
        pY = k * (Math.Cos(pLatCentral) * Math.Sin(pLat) - Math.Sin(pLatCentral) * Math.Cos(pLat) * Math.Cos(pLong - pLongCentral))

    End Sub

    ''' <summary>
    ''' Inverse of LatLongToStereoXY, given x and y in the same pixel units. Example with centre
    ''' (0,0), pX = 2R, pY = 0: ro = 2R, c = 2·atan(1) = 90°, pLat = asin(0) = 0 and pLong =
    ''' atan2(2R, 0) = 90°, which undoes the forward example.
    ''' </summary>
    Private Sub StereoXYToLatLong(pX As Double, pY As Double, pLatCentral As Double, pLongCentral As Double, pR As Double, ByRef pLat As Double, ByRef pLong As Double)
        'converts Sterographic x-y to latitude and longitude
        'pLatCentral = Latitude of central point of projection chart
        'pLongCentral = Longitude of central point of projection chart
        'pR = the sterographic radius of the projection chart
        'return pLat = latitude
        'return pLong = longitude 

        'convert everything to radians
        pLatCentral *= Math.PI / 180
        pLongCentral *= Math.PI / 180
        Dim ro, c As Double

        ro = Math.Sqrt(pX * pX + pY * pY)
        ' c is the angular distance from the centre that matches the radial distance ro.
        c = 2 * Math.Atan(ro / (2 * pR))
        ' At ro = 0 the division is skipped, so the centre pixel returns the central latitude.
        pLat = Math.Asin(Math.Cos(c) * Math.Sin(pLatCentral) + If(ro = 0, 0, pY * Math.Sin(c) * Math.Cos(pLatCentral) / ro))
        ' Math.Atan2 uses the signs of both parts, so pLong may lie more than 90 degrees from
        ' pLongCentral.
        pLong = pLongCentral + Math.Atan2(pX * Math.Sin(c), ro * Math.Cos(pLatCentral) * Math.Cos(c) - pY * Math.Sin(pLatCentral) * Math.Sin(c))

        pLat = pLat * (180 / Math.PI)
        pLong = pLong * (180 / Math.PI)

    End Sub

    Private Sub pbChart_Click(sender As Object, e As EventArgs) Handles pbChart.Click

    End Sub

    Private Sub pbChart_Paint(sender As Object, e As PaintEventArgs) Handles pbChart.Paint
        e.Graphics.DrawImage(gbmp, 0, 0)
    End Sub

    Private Sub btnDrawChart_Click(sender As Object, e As EventArgs) Handles btnDrawChart.Click
        drawchart()
    End Sub

    Private Sub pbChart_Resize(sender As Object, e As EventArgs) Handles pbChart.Resize
        ' A Bitmap cannot be created with a zero width or height, which the picture box can have,
        ' for example while the form is minimized.
        If pbChart.Width > 0 AndAlso pbChart.Height > 0 Then
            drawchart()
        End If
    End Sub

    Private Sub pbChart_MouseMove(sender As Object, e As MouseEventArgs) Handles pbChart.MouseMove
        Dim StereoX, StereoY, LongDegrees, LatDegrees As Double

        txtX.Text = e.X
        txtY.Text = e.Y

        ' Fixed at 0, matching gAzimuthCentral, which drawchart uses.
        Dim LongCentralDegree As Double = 0
        StereoX = e.X
        StereoY = e.Y
        ' These two steps undo the screen mapping in drawchart: they shift x to the bitmap centre
        ' and flip y about g90DegreeAltYPos.
        StereoX -= gbmp.Width / 2
        StereoY = g90DegreeAltYPos - StereoY
        StereoXYToLatLong(StereoX, StereoY, gAltitudeCentral, LongCentralDegree, gStereoR, LatDegrees, LongDegrees)
        txtAlt.Text = LatDegrees.ToString("+00;-00", CultureInfo.InvariantCulture)
        txtAz.Text = LongDegrees.ToString("+000;-000", CultureInfo.InvariantCulture)
    End Sub

    ''' <summary>
    ''' Each ValueChanged handler here and below copies the track bar value into its field and
    ''' redraws at once, so the chart follows the bar as it moves.
    ''' </summary>
    Private Sub tbR_ValueChanged(sender As Object, e As EventArgs) Handles tbR.ValueChanged
        txtR.Text = tbR.Value
        gStereoR = tbR.Value
        drawchart()
    End Sub

    Private Sub tbR_Scroll(sender As Object, e As EventArgs) Handles tbR.Scroll

    End Sub

    Private Sub tbAltCentral_Scroll(sender As Object, e As EventArgs) Handles tbAltCentral.Scroll

    End Sub

    Private Sub tbAltCentral_ValueChanged(sender As Object, e As EventArgs) Handles tbAltCentral.ValueChanged
        txtAltCentral.Text = tbAltCentral.Value
        gAltitudeCentral = tbAltCentral.Value
        drawchart()
    End Sub

    Private Sub tbFOVDegrees_Scroll(sender As Object, e As EventArgs) Handles tbFOVDegrees.Scroll

    End Sub

    Private Sub tbFOVDegrees_ValueChanged(sender As Object, e As EventArgs) Handles tbFOVDegrees.ValueChanged
        txtFOVdegrees.Text = tbFOVDegrees.Value
        gFOVdegrees = tbFOVDegrees.Value
        drawchart()
    End Sub

    Private Sub tb90DegreesYoffset_Scroll(sender As Object, e As EventArgs) Handles tb90DegreesYoffset.Scroll

    End Sub

    Private Sub tb90DegreesYoffset_ValueChanged(sender As Object, e As EventArgs) Handles tb90DegreesYoffset.ValueChanged
        Yoffset90Alt.Text = tb90DegreesYoffset.Value
        g90DegreeAltYPos = tb90DegreesYoffset.Value
        drawchart()
    End Sub
End Class
End Namespace
