Option Strict On
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.Reflection

Imports EvroRio

''' <summary>
''' Draws, into the PictureBox handed to the constructor, a graph of an object's altitude from
''' local noon of a date to noon of the next day. The night between sunset and sunrise is shaded,
''' the hours run along the bottom, and the azimuth can be printed beside the line.
''' PlotXYPoints takes the array that EvroRio.AltAzData returns: one row an hour, holding the
''' local hour (12 to 36, counted from the date's midnight), the altitude and the azimuth in
''' degrees.
''' </summary>
Public Class AltAzGraph

    Private ReadOnly draw As New DrawGraphics
    Private ReadOnly mPictureBox As PictureBox
    Private mBmp As Bitmap
    Private mPlotXYPoints As Array
    Private mTitle As String
    Private mShowAltitudeValues As Boolean = True
    Private mShowAzimuthLabels As Boolean = False
    Private mBorderSize As Integer = 8

    Private ReadOnly mBorderLineColour As Color
    Private ReadOnly mBackgroundColour As Color
    Private ReadOnly m3DBorderColour As Color
    Private ReadOnly mDataLineColour As Color
    Private ReadOnly mContainerStartColour As Color
    Private ReadOnly mContainerEndColour As Color
    Private ReadOnly mNightColour As Color
    Private ReadOnly mLabelColour As Color
    Private ReadOnly labelFont As Font = New Font("Microsoft Sans Serif", 7.0!, FontStyle.Regular)

    ''' <summary>
    ''' Room kept below the plot for the hour labels, left of it for the altitude labels and above
    ''' it for a title; BorderSize is kept on every side besides.
    ''' </summary>
    Public Const HOUR_LABEL_HEIGHT As Integer = 14
    Public Const ALT_LABEL_WIDTH As Integer = 26
    Public Const TITLE_HEIGHT As Integer = 16
    Private Const FIRST_HOUR As Single = 12
    Private Const HOURS As Single = 24

    ' The plot area of the last drawing, in bitmap pixels, and its altitude range.
    Private plotLeft, plotTop, plotWidth, plotHeight As Integer
    Private altMin, altMax As Single

    Public Sub New(ByRef pPictureBox As PictureBox, ByVal pTitle As String, ByVal pBorderLineColour As Color,
                   ByVal pBackgroundColour As Color, ByVal p3DBorderColour As Color, ByVal pDataLineColour As Color,
                   ByVal pContainerStartColour As Color, ByVal pContainerEndColour As Color,
                   ByVal pNightColour As Color, ByVal pLabelColour As Color)
        mPictureBox = pPictureBox
        mTitle = pTitle
        mBorderLineColour = pBorderLineColour
        mBackgroundColour = pBackgroundColour
        m3DBorderColour = p3DBorderColour
        mDataLineColour = pDataLineColour
        mContainerStartColour = pContainerStartColour
        mContainerEndColour = pContainerEndColour
        mNightColour = pNightColour
        mLabelColour = pLabelColour
    End Sub

    Public Property PlotXYPoints() As Array
        Get
            Return mPlotXYPoints
        End Get
        Set(ByVal value As Array)
            mPlotXYPoints = value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return mTitle
        End Get
        Set(ByVal value As String)
            mTitle = value
        End Set
    End Property

    ''' <summary>
    ''' When True the altitude of each grid line is printed left of the plot.
    ''' </summary>
    Public Property ShowAltitudeValues() As Boolean
        Get
            Return mShowAltitudeValues
        End Get
        Set(ByVal value As Boolean)
            mShowAltitudeValues = value
        End Set
    End Property

    ''' <summary>
    ''' Pixels of container kept round the graph on every side.
    ''' </summary>
    Public Property BorderSize() As Integer
        Get
            Return mBorderSize
        End Get
        Set(ByVal value As Integer)
            mBorderSize = value
        End Set
    End Property

    ''' <summary>
    ''' When True the azimuth is printed beside the line at each labelled hour.
    ''' </summary>
    Public Property ShowAzimuthLabels() As Boolean
        Get
            Return mShowAzimuthLabels
        End Get
        Set(ByVal value As Boolean)
            mShowAzimuthLabels = value
        End Set
    End Property

    ''' <summary>
    ''' Draws the empty graph: container, grid, labels and the night from pSet to pRise (local
    ''' decimal hours), with no altitude line.
    ''' </summary>
    Public Sub Init12to12AltAzChart(ByVal pRise As Double, ByVal pSet As Double, ByVal includeDawnDates As Boolean,
                                    ByVal includeHalfHrs As Boolean, ByVal showAllDay As Boolean)
        Try
            DrawChart(pRise, pSet, includeDawnDates, includeHalfHrs, False, showAllDay, False)
        Catch ex As Exception
            AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the graph and the altitude line through PlotXYPoints. showMoonMarker marks where the
    ''' object is at the present local time; showAllDay runs the altitude scale from -90 to 90 so
    ''' the line shows below the horizon too, where otherwise the scale is 0 to 90.
    ''' includeDawnDates prints the sunset and sunrise times at the edges of the night, and
    ''' includeHalfHrs adds a tick at each half hour.
    ''' </summary>
    Public Sub DrawAltAzChart(ByVal pRise As Double, ByVal pSet As Double, ByVal includeDawnDates As Boolean,
                              ByVal includeHalfHrs As Boolean, ByVal showMoonMarker As Boolean, ByVal showAllDay As Boolean)
        Try
            DrawChart(pRise, pSet, includeDawnDates, includeHalfHrs, showMoonMarker, showAllDay, True)
        Catch ex As Exception
            AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub DrawChart(ByVal pRise As Double, ByVal pSet As Double, ByVal pIncludeDawnDates As Boolean,
                          ByVal pIncludeHalfHrs As Boolean, ByVal pShowMarker As Boolean, ByVal pShowAllDay As Boolean,
                          ByVal pDrawData As Boolean)

        Dim w As Integer = Math.Max(1, mPictureBox.Width)
        Dim h As Integer = Math.Max(1, mPictureBox.Height)
        If mBmp Is Nothing OrElse mBmp.Width <> w OrElse mBmp.Height <> h Then
            ' The old bitmap goes only once the PictureBox shows the new one. SetGraphicsObject
            ' disposes the old Graphics.
            Dim oldBmp As Bitmap = mBmp
            mBmp = New Bitmap(w, h)
            draw.SetGraphicsObject(mBmp)
            mPictureBox.Image = mBmp
            If oldBmp IsNot Nothing Then oldBmp.Dispose()
        End If

        Dim hasTitle As Boolean = Not String.IsNullOrEmpty(mTitle)
        plotLeft = mBorderSize + If(mShowAltitudeValues, ALT_LABEL_WIDTH, 0)
        plotTop = mBorderSize + If(hasTitle, TITLE_HEIGHT, 0)
        plotWidth = Math.Max(1, w - 1 - mBorderSize - plotLeft)
        plotHeight = Math.Max(1, h - 1 - mBorderSize - HOUR_LABEL_HEIGHT - plotTop)
        If pShowAllDay Then
            altMin = -90
        Else
            altMin = 0
        End If
        altMax = 90

        ' Container: a top-to-bottom gradient with a raised edge.
        Using lBrush As New LinearGradientBrush(New Rectangle(0, 0, w, h), mContainerStartColour, mContainerEndColour, LinearGradientMode.Vertical)
            draw.GraphicsObject.FillRectangle(lBrush, 0, 0, w, h)
        End Using
        draw.ValrilinDrawLine(0, 0, w - 1, 0, m3DBorderColour)
        draw.ValrilinDrawLine(0, 0, 0, h - 1, m3DBorderColour)
        draw.ValrilinDrawLine(0, h - 1, w - 1, h - 1, ControlPaint.Dark(m3DBorderColour))
        draw.ValrilinDrawLine(w - 1, 0, w - 1, h - 1, ControlPaint.Dark(m3DBorderColour))

        draw.ValrilinFillRectangle(plotLeft, plotTop, plotWidth, plotHeight, mBackgroundColour)

        ' Night: sunset of the date to sunrise of the next day, both in local decimal hours.
        Dim nightStart As Double = pSet
        If nightStart < FIRST_HOUR Then nightStart += HOURS
        Dim nightEnd As Double = pRise + HOURS
        If nightEnd > FIRST_HOUR + HOURS Then nightEnd -= HOURS
        nightStart = Math.Max(FIRST_HOUR, nightStart)
        nightEnd = Math.Min(FIRST_HOUR + HOURS, nightEnd)
        If nightEnd > nightStart Then
            Dim x1 As Integer = XForHour(nightStart)
            draw.ValrilinFillRectangle(x1, plotTop, XForHour(nightEnd) - x1, plotHeight, mNightColour)
            If pIncludeDawnDates Then
                draw.ValrilinPrintText(HoursToText(pSet), x1 + 2, plotTop + 1, mLabelColour, labelFont)
                draw.ValrilinPrintText(HoursToText(pRise), XForHour(nightEnd) - 30, plotTop + 1, mLabelColour, labelFont)
            End If
        End If

        ' Hour lines with their labels, thinned out so the labels do not run into each other.
        Dim labelStep As Integer = 6
        For Each s As Integer In New Integer() {1, 2, 3, 4, 6}
            If plotWidth / HOURS * s >= 18 Then
                labelStep = s
                Exit For
            End If
        Next
        For hr As Integer = 0 To CInt(HOURS)
            Dim x As Integer = XForHour(FIRST_HOUR + hr)
            draw.ValrilinDrawLine(x, plotTop, x, plotTop + plotHeight, mBorderLineColour, 1, DashStyle.Dot)
            If hr Mod labelStep = 0 Then
                draw.ValrilinPrintText(((CInt(FIRST_HOUR) + hr) Mod 24).ToString("00", CultureInfo.InvariantCulture), x - 7, plotTop + plotHeight + 1, mLabelColour, labelFont)
            End If
            If pIncludeHalfHrs And hr < HOURS Then
                Dim xHalf As Integer = XForHour(FIRST_HOUR + hr + 0.5)
                draw.ValrilinDrawLine(xHalf, plotTop + plotHeight - 3, xHalf, plotTop + plotHeight, mBorderLineColour)
            End If
        Next

        ' Altitude lines; the horizon is solid when the scale runs below it.
        Dim altStep As Integer = If(pShowAllDay, 30, 15)
        For alt As Integer = CInt(altMin) To CInt(altMax) Step altStep
            Dim y As Integer = YForAlt(alt)
            If alt = 0 And pShowAllDay Then
                draw.ValrilinDrawLine(plotLeft, y, plotLeft + plotWidth, y, mBorderLineColour)
            Else
                draw.ValrilinDrawLine(plotLeft, y, plotLeft + plotWidth, y, mBorderLineColour, 1, DashStyle.Dot)
            End If
            If mShowAltitudeValues Then
                draw.ValrilinPrintText(alt.ToString(CultureInfo.InvariantCulture) & ChrW(176), mBorderSize, y - 6, mLabelColour, labelFont)
            End If
        Next

        draw.ValrilinEmptyRectangle(plotLeft, plotTop, plotWidth, plotHeight, mBorderLineColour)
        If hasTitle Then
            draw.ValrilinPrintText(mTitle, plotLeft, mBorderSize + 1, mLabelColour, labelFont)
        End If

        If pDrawData AndAlso mPlotXYPoints IsNot Nothing AndAlso mPlotXYPoints.Rank = 2 Then
            DrawData(labelStep, pShowMarker)
        End If

        mPictureBox.Image = mBmp
        mPictureBox.Invalidate()

    End Sub

    ''' <summary>
    ''' The altitude line, clipped to the plot, then the azimuth labels and the present-time
    ''' marker where they fall inside it.
    ''' </summary>
    Private Sub DrawData(ByVal pLabelStep As Integer, ByVal pShowMarker As Boolean)

        Dim first As Integer = mPlotXYPoints.GetLowerBound(0)
        Dim last As Integer = mPlotXYPoints.GetUpperBound(0)
        Dim n As Integer = last - first + 1
        If n < 1 Then Return
        Dim hr(n - 1), alt(n - 1), az(n - 1) As Single
        For i As Integer = 0 To n - 1
            hr(i) = Convert.ToSingle(mPlotXYPoints.GetValue(first + i, 0), CultureInfo.InvariantCulture)
            alt(i) = Convert.ToSingle(mPlotXYPoints.GetValue(first + i, 1), CultureInfo.InvariantCulture)
            az(i) = Convert.ToSingle(mPlotXYPoints.GetValue(first + i, 2), CultureInfo.InvariantCulture)
        Next

        draw.GraphicsObject.SetClip(New Rectangle(plotLeft, plotTop, plotWidth + 1, plotHeight + 1))
        Try
            draw.VALRILINCurrentX = XForHour(hr(0))
            draw.VALRILINCurrentY = YForAlt(alt(0))
            For i As Integer = 1 To n - 1
                draw.ValrilinDrawLineTo(XForHour(hr(i)), YForAlt(alt(i)), mDataLineColour, 2)
            Next

            For i As Integer = 0 To n - 1
                If mShowAzimuthLabels AndAlso alt(i) >= altMin AndAlso CInt(hr(i) - FIRST_HOUR) Mod pLabelStep = 0 Then
                    draw.ValrilinPrintText(CInt(az(i)).ToString(CultureInfo.InvariantCulture) & ChrW(176), XForHour(hr(i)) - 8, YForAlt(alt(i)) - 14, mLabelColour, labelFont)
                End If
            Next

            If pShowMarker Then
                Dim now As Double = DateTime.Now.TimeOfDay.TotalHours
                If now < FIRST_HOUR Then now += HOURS
                For i As Integer = 1 To n - 1
                    If now >= hr(i - 1) And now <= hr(i) And hr(i) > hr(i - 1) Then
                        Dim nowAlt As Double = alt(i - 1) + (alt(i) - alt(i - 1)) * (now - hr(i - 1)) / (hr(i) - hr(i - 1))
                        draw.ValrilinFillCircle(XForHour(now), YForAlt(nowAlt), 4, mLabelColour)
                        Exit For
                    End If
                Next
            End If
        Finally
            draw.GraphicsObject.ResetClip()
        End Try

    End Sub

    ''' <summary>
    ''' Hour 12 is the plot's left edge and hour 36 its right edge.
    ''' </summary>
    Private Function XForHour(ByVal pHour As Double) As Integer
        Return plotLeft + CInt((pHour - FIRST_HOUR) / HOURS * plotWidth)
    End Function

    Private Function YForAlt(ByVal pAlt As Double) As Integer
        Return plotTop + plotHeight - CInt((pAlt - altMin) / (altMax - altMin) * plotHeight)
    End Function

    ''' <summary>
    ''' 18.5 gives "18:30".
    ''' </summary>
    Private Shared Function HoursToText(ByVal pHours As Double) As String
        Dim mins As Integer = CInt(Math.Round(pHours * 60)) Mod (24 * 60)
        Return (mins \ 60).ToString("00", CultureInfo.InvariantCulture) & ":" & (mins Mod 60).ToString("00", CultureInfo.InvariantCulture)
    End Function

End Class
