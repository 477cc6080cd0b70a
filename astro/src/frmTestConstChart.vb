' Lists constellations loaded from an XML file in a grid and draws a polar RA/Dec grid for the
' chosen one onto an off-screen bitmap, which the picture box then paints. Entering a grid row
' copies that row's Dec and RA limits and its 0h-span flag into the text boxes, then redraws. The
' Draw button and each resize also redraw. Each redraw re-reads the text boxes in
' calcConstGridParameters to set the shared scale, centre and pole fields, and only after that may
' drawPolarRAandDecGrid and calcPolarXYfromRADec use them.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.Xml
Imports System.Reflection

Imports EvroRio
Imports ObneFen
Imports System.ComponentModel

Namespace astro
Public Class frmTestConstChart

    ''' <summary>
    ''' Replaced on each redraw. Both drawing helpers are pointed at it, and pbChart_Paint copies it
    ''' to the screen.
    ''' </summary>
    Private gbmpChart As Bitmap    'image that holds graph

    Dim gGraphics As New DrawGraphics

    Dim gdco As New DrawConstObject
    ''' <summary>
    ''' Pixels kept free on each side, so the usable axis length is the bitmap size minus 150.
    ''' </summary>
    Private Const GRID_MARGIN = 75
    Dim gXaxisSize As Integer                       'x axis size
    Dim gYaxisSize As Integer                       'y axis size
    ''' <summary>
    ''' Pixels per arcminute, used for both the radius and the horizontal offset so the grid keeps
    ''' true proportions.
    ''' </summary>
    Dim gCurrConstPolarPixelsPerMin As Double
    Dim gCurrConstEndRA As Integer
    Dim gCurrConstStartRA As Integer
    Dim gCurrConstEndDec As Integer
    Dim gCurrConstStartDec As Integer
    ''' <summary>
    ''' True when the RA range wraps through 0h, so the start RA is larger than the end RA (for
    ''' example 22 to 2).
    ''' </summary>
    Dim gCurrConstSpan0hrs As Boolean
    ''' <summary>
    ''' Y pixel of the celestial pole in bitmap coordinates. It often lies outside the bitmap.
    ''' </summary>
    Dim gCurrConstPolarYorigin As Integer
    Const gDefaultDecDegreesAxisSpacing = 10
    Const gDefaultRAMinutesAxisSpacing = 60
    Dim gCurrConstCentreRA As Double
    Dim gCurrConstCentreDec As Double
    ''' <summary>
    ''' Set only when calcConstGridParameters finishes without an exception. drawChart skips the
    ''' grid while it is False.
    ''' </summary>
    Dim gConstGridParamsOK As Boolean


    '---------------
    '   Initiate form
    '---------------
    Private Sub frmTestConstChart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'populate list of constellations in grid
        populateConstGrid()

        drawChart()

    End Sub

    '------------------------------------
    ' Populate the constellations in grid
    '------------------------------------
    Private Sub populateConstGrid()

        Try
            'initialise the data view grid
            dataGridUtils.initReadOnlyDataViewGrid(Me.dgvConstellations, True)
            ' Relative path, resolved against the process working directory.
            Dim pfilename = "DAL/constellations.xml"
            DataSetConstellations.ReadXml(pfilename)
            'bind result grid to data source
            dgvConstellations.DataSource = DataSetConstellations
            ' Binds to the table named "object" in the data set, one row per constellation.
            dgvConstellations.DataMember = "object"

            'removes columns from display
            Me.dgvConstellations.Columns("name").Visible = True
            Me.dgvConstellations.Columns("name").HeaderText = "Name"
            ' Hidden columns still hold the values that RowEnter reads by cell position.
            Me.dgvConstellations.Columns("code").Visible = False
            Me.dgvConstellations.Columns("span_ra_0hr_yn").Visible = False
            Me.dgvConstellations.Columns("ra_mid_point").Visible = False
            Me.dgvConstellations.Columns("dec_mid_point").Visible = False
            Me.dgvConstellations.Columns("ra_min_boundary").Visible = False
            Me.dgvConstellations.Columns("ra_max_boundary").Visible = False
            Me.dgvConstellations.Columns("dec_min_boundary").Visible = False
            Me.dgvConstellations.Columns("dec_max_boundary").Visible = False
            Me.dgvConstellations.Columns("area_sq_degrees").Visible = False
            Me.dgvConstellations.Columns("messier_objects").Visible = False
            Me.dgvConstellations.Columns("first_mag_stars").Visible = False
            Me.dgvConstellations.Columns("drawChartStartDec").Visible = False
            Me.dgvConstellations.Columns("drawChartEndDec").Visible = False
            Me.dgvConstellations.Columns("drawChartStartRA").Visible = False
            Me.dgvConstellations.Columns("drawChartEndRA").Visible = False
            Me.dgvConstellations.Columns("drawChartShape").Visible = False
            Me.dgvConstellations.Sort(Me.dgvConstellations.Columns("name"), System.ComponentModel.ListSortDirection.Ascending)
            Me.dgvConstellations.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
            Me.dgvConstellations.Columns("name").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            Me.dgvConstellations.Focus()

        Catch ex As Exception
            ' Any failure is reported with this method's name and leaves the rest of the grid
            ' setup undone.
            AwbMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    '------------
    ' Draw chart
    '------------
    Private Sub drawChart()
        ' The old bitmap is disposed before it is replaced, so each resize does not leak GDI
        ' memory.
        If gbmpChart IsNot Nothing Then
            gbmpChart.Dispose()
        End If
        ' Sized to the picture box so pbChart_Paint can draw it 1:1 at the origin.
        gbmpChart = New Bitmap(pbChart.Width, pbChart.Height, Imaging.PixelFormat.Format32bppPArgb)
        gdco.SetGraphicsObject(gbmpChart, globalSettings.getDSOdrawingSizes)
        gGraphics.SetGraphicsObject(gbmpChart)


        'calc chart parameters - needed twice
        calcConstGridParameters()
        ' On bad input the fresh blank bitmap is still shown, which clears the previous chart.
        If Not gConstGridParamsOK Then
            pbChart.Refresh()
            Return
        End If
        drawPolarRAandDecGrid()

        pbChart.Refresh()

    End Sub

    '--------------------------
    ' Draw polar RA and Dec
    '--------------------------
    Private Sub drawPolarRAandDecGrid()
        Dim ra = 0
        Dim px = 0
        Dim py = 0

        'we assume that Dec it is in range 60 to -60
        'we assume range of RA from -24 to +24


        Dim pDecAxisSpacing = gDefaultDecDegreesAxisSpacing            'degrees
        Dim pRAAxisSpacing = gDefaultRAMinutesAxisSpacing 'minutes
        Dim pRAgridLineCount As Integer
        Dim pRAmaxGridLineValue As Double
        Dim pDecgridLineCount As Integer
        Dim pDecmaxGridLineValue As Double


        'calculate number of lines we should draw for RA gridlines
        If gCurrConstSpan0hrs Then
            ' Hours across 0h; for 22 to 2 this is 24-22+2 = 4. The divisor is the spacing in
            ' hours (60/60 = 1), so there is one step per hour and j runs 0..4, giving 5 points.
            pRAgridLineCount = Convert.ToInt32((24 - gCurrConstStartRA + gCurrConstEndRA) / (pRAAxisSpacing / 60))
            pRAmaxGridLineValue = CType(gCurrConstEndRA, Single)
        Else
            pRAgridLineCount = Convert.ToInt32((gCurrConstEndRA - gCurrConstStartRA) / (pRAAxisSpacing / 60))
            pRAmaxGridLineValue = CType(gCurrConstEndRA, Single)
        End If

        'calculate number of lines we should draw for Dec gridlines
        pDecgridLineCount = Convert.ToInt32(Math.Abs(gCurrConstEndDec - gCurrConstStartDec) / pDecAxisSpacing)
        pDecmaxGridLineValue = CType(gCurrConstEndDec, Single)


        ' Pole-to-centre distance in pixels. With centre Dec 30 and 0.1667 px/arcmin this is
        ' 60*60*0.1667 = 600, so on a 450 px high bitmap the origin is 225-600 = -375, above the
        ' top edge.
        gCurrConstPolarYorigin = ((90 - Math.Abs(gCurrConstCentreDec)) * 60) * gCurrConstPolarPixelsPerMin
        ' A southern centre puts the south pole below the chart middle; a northern one puts the
        ' north pole above it.
        If gCurrConstCentreDec < 0 Then
            gCurrConstPolarYorigin = (gbmpChart.Height / 2) + gCurrConstPolarYorigin
        Else
            gCurrConstPolarYorigin = gbmpChart.Height / 2 - gCurrConstPolarYorigin
        End If
        txtYPolar.Text = gCurrConstPolarYorigin.ToString(CultureInfo.InvariantCulture)

        'draw gridline for declination
        gGraphics.GraphicsObject.SmoothingMode = SmoothingMode.HighQuality
        Dim pixts(0) As Point

        'draw gridline for declination
        Dim ii, j, idec As Integer
        ' Dec rings run from the start Dec upward in 10° steps. If the span is not a multiple of
        ' 10, the last ring falls short of the end Dec; if the start exceeds the end, no ring is
        ' drawn.
        For idec = gCurrConstStartDec To gCurrConstEndDec Step pDecAxisSpacing
            ' One point per whole RA hour, from the start RA to the end RA inclusive.
            ReDim pixts(pRAgridLineCount)
            ii = 0
            ra = gCurrConstStartRA
            For j = 0 To pRAgridLineCount
                calcPolarXYfromRADec(ra, idec, px, py)

                ' A white cross with 5 px arms marks each RA/Dec intersection before it is
                ' labelled.
                gGraphics.ValrilinDrawLine(px - 5, py, px + 5, py, Color.White, 1, DashStyle.Solid, Nothing)
                gGraphics.ValrilinDrawLine(px, py - 5, px, py + 5, Color.White, 1, DashStyle.Solid, Nothing)

                'draw values
                gGraphics.ValrilinPrintText("RA " & ra.ToString(CultureInfo.InvariantCulture), px - 15, py - 25, globalSettings.ColourChartGridAxisLines,
                                       Nothing)
                gGraphics.ValrilinPrintText("Dec " & idec.ToString(CultureInfo.InvariantCulture), px - 15, py + 20,
                                       globalSettings.ColourChartGridAxisLines,
                                       Nothing)

                'draw gridline
                pixts(ii) = New Point(px, py)
                ii += 1
                ra += 1
                ' Wraps the hour counter so ranges through 0h label and place correctly.
                If ra = 24 Then
                    ra = 0
                End If
            Next

            Using gPen As New Pen(globalSettings.ColourChartGridAxisLines, 1)
                ' DrawCurve fits a smooth spline through the intersection points, so each Dec ring
                ' appears as an arc rather than a polyline.
                gGraphics.GraphicsObject.DrawCurve(gPen, pixts)
            End Using
        Next


        ' Meridians are straight lines between the start and end Dec at each whole hour, using the
        ' same count and wrapping as the rings.
        ra = gCurrConstStartRA
        'draw gridlines for RA
        'we assume value of RA will be an integer - freaky if we do not (18/02/2016)
        For j = 0 To pRAgridLineCount
            calcPolarXYfromRADec(ra, gCurrConstStartDec, px, py)
            Dim pix = New Point(px, py)

            calcPolarXYfromRADec(ra, gCurrConstEndDec, px, py)
            Dim pix1 = New Point(px, py)
            gGraphics.ValrilinDrawLine(pix.X, pix.Y, pix1.X, pix1.Y, Color.White, 1, DashStyle.Solid, Nothing)
            ra += 1
            If ra = 24 Then
                ra = 0
            End If

        Next
    End Sub

    ''' <summary>
    ''' Converts RA in hours and Dec in degrees to bitmap pixels on a polar projection centred on
    ''' the pole. With centre RA 12, RA 11, Dec 20, 0.1667 px/arcmin and width 750: delta=15°,
    ''' pR=70*60*0.1667=700, pxx=0.2588*700≈181, so X≈556 and Y=origin+676.
    ''' </summary>
    Private Sub calcPolarXYfromRADec(ByVal pRA As Double, ByVal pDec As Double, ByRef pX As Integer, ByRef py As Integer)
        pRA = pRA * 15
        ' An RA below the centre gives a positive delta and plots right of centre, so RA increases
        ' to the left.
        Dim pDelta As Double = ((gCurrConstCentreRA * 15) - pRA)

        Dim pR As Double
        ' Radius is measured from the north pole for northern centres. For southern centres it is
        ' negative, measured from the south pole; only its square and the sign of pxx depend on
        ' that.
        If gCurrConstCentreDec >= 0 Then
            pR = ((90 - pDec) * gCurrConstPolarPixelsPerMin) * 60
        Else
            pR = ((-90 - pDec) * gCurrConstPolarPixelsPerMin) * 60
        End If
        Dim pxx As Double = (Math.Sin(pDelta * (Math.PI / 180)) * pR)

        If gCurrConstCentreDec >= 0 Then
            pX = (gbmpChart.Width / 2) + pxx
            ' The square root is the vertical leg |pR·cos(delta)|. Northern points sit below the
            ' pole origin and southern points above it.
            py = gCurrConstPolarYorigin + Math.Sqrt((pR * pR) - (pxx * pxx))
        Else
            pX = (gbmpChart.Width / 2) - pxx
            py = gCurrConstPolarYorigin - Math.Sqrt((pR * pR) - (pxx * pxx))

        End If
    End Sub


    '--------------------------------------------
    ' Calculate chart parameters for Constellation
    '---------------------------------------------
    Private Sub calcConstGridParameters()
        gConstGridParamsOK = False
        Try
            'get limits for x axis in chart
            gCurrConstEndRA = CType(txtRAMax.Text, Integer)
            gCurrConstStartRA = CType(txtRAMin.Text, Integer)
            gCurrConstEndDec = CType(txtDecMax.Text, Integer)
            gCurrConstStartDec = CType(txtDecMin.Text, Integer)
            If txtSpanRA0HR.Text.ToUpper(CultureInfo.InvariantCulture) = "Y" Then
                gCurrConstSpan0hrs = True
            Else
                gCurrConstSpan0hrs = False
            End If

            If gCurrConstSpan0hrs Then
                ' For 23 to 3: (3-(-1))/2 + 23 = 25, which wraps to 1.
                gCurrConstCentreRA = (((gCurrConstEndRA) - (gCurrConstStartRA - 24)) / 2) + gCurrConstStartRA
                If gCurrConstCentreRA > 24 Then
                    gCurrConstCentreRA -= 24
                End If
            Else
                gCurrConstCentreRA = ((gCurrConstEndRA - gCurrConstStartRA) / 2) + gCurrConstStartRA
            End If

            ' Midpoint Dec, which sets the pole distance used for the Y origin.
            gCurrConstCentreDec = ((gCurrConstEndDec - gCurrConstStartDec) / 2) + gCurrConstStartDec

            gXaxisSize = gbmpChart.Width - GRID_MARGIN - GRID_MARGIN
            gYaxisSize = gbmpChart.Height - GRID_MARGIN - GRID_MARGIN

            ' Despite its name this is pixels per arcminute of Dec. For 300 px over -10 to 20,
            ' that is 300/1800 ≈ 0.1667.
            Dim ypixelsperDecDegree As Double = gYaxisSize / ((gCurrConstEndDec - gCurrConstStartDec) * 60)


            Dim xpixelsperRAMinute As Double
            If gCurrConstSpan0hrs Then
                xpixelsperRAMinute = gXaxisSize / (((24 - gCurrConstStartRA) + gCurrConstEndRA) * 60)
            Else
                xpixelsperRAMinute = gXaxisSize / ((gCurrConstEndRA - gCurrConstStartRA) * 60)
            End If
            ' One RA minute spans 15 arcminutes, so dividing by 15 gives pixels per arcminute. For
            ' 600 px over 4 hours: 600/240/15 ≈ 0.1667.
            xpixelsperRAMinute = xpixelsperRAMinute / 15
            ' The smaller scale is kept so both the RA and Dec extents fit in the axes.
            gCurrConstPolarPixelsPerMin = Math.Min(xpixelsperRAMinute, ypixelsperDecDegree)
            gConstGridParamsOK = True

        Catch ex As Exception
            AwbMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub pbChart_Click(sender As Object, e As EventArgs) Handles pbChart.Click
    End Sub

    Private Sub pbChart_Paint(sender As Object, e As PaintEventArgs) Handles pbChart.Paint
        ' Needs gbmpChart to exist, which Load ensures through drawChart.
        e.Graphics.DrawImage(gbmpChart, 0, 0)
    End Sub

    Private Sub pbChart_Resize(sender As Object, e As EventArgs) Handles pbChart.Resize
        ' A Bitmap cannot have a zero dimension, which happens when the form is minimised.
        If pbChart.Width > 0 AndAlso pbChart.Height > 0 Then
            drawChart()
        End If
    End Sub

    Private Sub btnDraw_Click(sender As Object, e As EventArgs) Handles btnDraw.Click
        drawChart()
    End Sub

    Private Sub dgvConstellations_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvConstellations.CellContentClick

    End Sub

    Private Sub dgvConstellations_RowEnter(sender As Object, e As DataGridViewCellEventArgs) _
        Handles dgvConstellations.RowEnter
        'populate with the selected item from grid
        'populate all the text boxes in the grid
        Dim pSpan0hrsType As String = If(Me.dgvConstellations.Rows(e.RowIndex).Cells(2).Value.ToString(), "")
        If String.Equals(pSpan0hrsType, "") Then
            pSpan0hrsType = "N"
        End If
        If String.Equals(pSpan0hrsType, "Y") Then
            gCurrConstSpan0hrs = True
        Else
            gCurrConstSpan0hrs = False
        End If

        'read in variables
        gCurrConstStartDec = Me.dgvConstellations.Rows(e.RowIndex).Cells(12).Value
        gCurrConstEndDec = Me.dgvConstellations.Rows(e.RowIndex).Cells(13).Value
        gCurrConstStartRA = Me.dgvConstellations.Rows(e.RowIndex).Cells(14).Value
        gCurrConstEndRA = Me.dgvConstellations.Rows(e.RowIndex).Cells(15).Value

        ' The text boxes are what calcConstGridParameters reads, so the fields set above are
        ' re-read from them when drawChart runs.
        txtDecMin.Text = gCurrConstStartDec
        txtDecMax.Text = gCurrConstEndDec
        txtRAMin.Text = gCurrConstStartRA
        txtRAMax.Text = gCurrConstEndRA

        txtSpanRA0HR.Text = pSpan0hrsType

        drawChart()
    End Sub

End Class
End Namespace
