' Renders sky-chart symbols onto a bitmap the caller supplies. These include magnitude-sized star
' sprites, optionally recoloured by spectral class, a second sprite set for fainter catalogue
' stars, moon phase images and the sun, plus vector markers for deep-sky objects, planets, comets,
' quasars, meteor radiants and celestial poles. The constructor loads every sprite from embedded
' resources once and makes black transparent. SetGraphicsObject must then bind the target bitmap
' and marker sizes before any draw call, because every drawing path uses the Graphics and the
' DrawGraphics helper set there. DrawDSO maps a catalogue and object-type code to a draw type that
' DrawDeepSkyObject paints, and the two colour-mode methods swap the replaceable star and moon
' sprites between palettes.
Option Strict On
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Globalization

Imports EvroRio
Imports EvroRio.AwbMsg

''' <summary>
''' Owns every sprite bitmap it loads and the Graphics it creates in SetGraphicsObject, and releases
''' them in Dispose; the target bitmap itself stays the caller's.
''' </summary>
Public Class DrawConstObject
    Implements IDisposable

    ''' <summary>
    ''' Vector-drawing helper, bound in SetGraphicsObject to the same bitmap as mGraphics, so shapes
    ''' drawn through it and sprites drawn through mGraphics land on one image.
    ''' </summary>
    Private ReadOnly draw As New DrawGraphics
    ''' <summary>
    ''' Nothing until SetGraphicsObject is first called; the sprite draws and DrawPointedStar use it
    ''' directly, so drawing before that call throws a NullReferenceException.
    ''' </summary>
    Private mGraphics As Graphics
    'The images must not be read only
    Private ReadOnly sunImg As Bitmap
    ''' <summary>
    ''' starBmpMag* and moon0 to moon100 are reassigned after construction, by the
    ''' colour-mode methods, so they cannot be ReadOnly.
    ''' </summary>
    Private starBmpMagMn1 As Bitmap
    Private starBmpMag0 As Bitmap
    Private starBmpMag1 As Bitmap
    Private starBmpMag2 As Bitmap
    Private starBmpMag3 As Bitmap
    Private starBmpMag4 As Bitmap
    Private starBmpMag5 As Bitmap
    Private starBmpMag6 As Bitmap
    Private starBmpMag7 As Bitmap
    Private starBmpMag8 As Bitmap
    ''' <summary>
    ''' Sprites for DrawUCAC4Star, one per whole magnitude from the brightest (Mn1) to 16; they are
    ''' read only and neither colour-mode method touches them.
    ''' </summary>
    Private ReadOnly ucac4StarBmpMagMn1 As Bitmap
    Private ReadOnly ucac4StarBmpMag0 As Bitmap
    Private ReadOnly ucac4StarBmpMag1 As Bitmap
    Private ReadOnly ucac4StarBmpMag2 As Bitmap
    Private ReadOnly ucac4StarBmpMag3 As Bitmap
    Private ReadOnly ucac4StarBmpMag4 As Bitmap
    Private ReadOnly ucac4StarBmpMag5 As Bitmap
    Private ReadOnly ucac4StarBmpMag6 As Bitmap
    Private ReadOnly ucac4StarBmpMag7 As Bitmap
    Private ReadOnly ucac4StarBmpMag8 As Bitmap
    Private ReadOnly ucac4StarBmpMag9 As Bitmap
    Private ReadOnly ucac4StarBmpMag10 As Bitmap
    Private ReadOnly ucac4StarBmpMag11 As Bitmap
    Private ReadOnly ucac4StarBmpMag12 As Bitmap
    Private ReadOnly ucac4StarBmpMag13 As Bitmap
    Private ReadOnly ucac4StarBmpMag14 As Bitmap
    Private ReadOnly ucac4StarBmpMag15 As Bitmap
    Private ReadOnly ucac4StarBmpMag16 As Bitmap
    ''' <summary>
    ''' Template for the comet marker; DrawDeepSkyObject draws a resized copy of it each time, so
    ''' this bitmap keeps its original size.
    ''' </summary>
    Private ReadOnly cometBmp As Bitmap
    ''' <summary>
    ''' Moon phase sprites named by the index DrawMoon computes, from 0 to 193. moon0 to moon100 are
    ''' disposed and replaced by the colour-mode methods, so a reference to one of these public
    ''' fields taken earlier can point at a disposed bitmap after such a call.
    ''' </summary>
    Public moon0 As Bitmap
    Public moon7 As Bitmap
    Public moon10 As Bitmap
    Public moon20 As Bitmap
    Public moon30 As Bitmap
    Public moon40 As Bitmap
    Public moon50 As Bitmap
    Public moon60 As Bitmap
    Public moon70 As Bitmap
    Public moon80 As Bitmap
    Public moon90 As Bitmap
    Public moon100 As Bitmap
    ''' <summary>
    ''' moon110 to moon193 are loaded once in the constructor and released in Dispose; neither
    ''' colour-mode method rebuilds them.
    ''' </summary>
    Public ReadOnly moon110 As Bitmap
    Public ReadOnly moon120 As Bitmap
    Public ReadOnly moon130 As Bitmap
    Public ReadOnly moon140 As Bitmap
    Public ReadOnly moon150 As Bitmap
    Public ReadOnly moon160 As Bitmap
    Public ReadOnly moon170 As Bitmap
    Public ReadOnly moon180 As Bitmap
    Public ReadOnly moon190 As Bitmap
    Public ReadOnly moon193 As Bitmap

    ''' <summary>
    ''' Sentinel defaults for DrawDSO's optional magnitude and size. DrawDeepSkyObject compares
    ''' against them to decide which parts of the label it prints.
    ''' </summary>
    Public Const NOMAG As Integer = -99
    Public Const NOSIZE As Integer = -99
    ''' <summary>
    ''' Set to True by SetBlackOnWhiteColours and to False by SetDefaultColours; it starts as False.
    ''' </summary>
    Public chartBlackAndWhite As Boolean

    ''' <summary>
    ''' Lookup from spectral class and subclass to an RGB colour. Column 0 holds the class letter
    ''' and column 1 the subclass digit. Columns 2 to 4 hold red, green and blue as strings in 0 to
    ''' 255, which GetRGBforSpectralType parses with the invariant culture. Rows run through O, B,
    ''' A, F, G, K and M, and some subclasses have no row, which is what the fallback in
    ''' GetRGBforSpectralType handles.
    ''' </summary>
    Public starSpectralColour(,) As String = {{"O", "5", "155", "176", "255"}, {"O", "6", "162", "184", "255"}, {"O", "7", "157", "177", "255"}, {"O", "7", "157", "177", "255"}, {"O", "8", "157", "177", "255"}, {"O", "9", "154", "178", "255"},
        {"B", "0", "156", "178", "255"}, {"B", "1", "160", "182", "255"}, {"B", "2", "160", "180", "255"}, {"B", "3", "165", "185", "255"}, {"B", "4", "164", "184", "255"}, {"B", "5", "170", "191", "255"},
        {"B", "6", "172", "189", "255"}, {"B", "7", "173", "191", "255"}, {"B", "8", "177", "195", "255"}, {"B", "9", "181", "198", "255"}, {"A", "0", "185", "201", "255"}, {"A", "1", "181", "199", "255"},
        {"A", "2", "187", "203", "255"}, {"A", "3", "191", "207", "255"}, {"A", "5", "202", "215", "255"}, {"A", "6", "199", "212", "255"}, {"A", "7", "200", "213", "255"}, {"A", "8", "213", "222", "255"},
        {"A", "9", "219", "224", "255"}, {"F", "0", "224", "229", "255"}, {"F", "2", "236", "239", "255"}, {"F", "4", "224", "226", "255"}, {"F", "5", "248", "247", "255"}, {"F", "6", "244", "241", "255"},
        {"F", "7", "246", "243", "255"}, {"F", "8", "255", "247", "252"}, {"F", "9", "255", "247", "252"}, {"G", "0", "255", "248", "252"}, {"G", "1", "255", "247", "248"}, {"G", "2", "255", "245", "242"},
        {"G", "4", "255", "241", "229"}, {"G", "5", "255", "244", "234"}, {"G", "6", "255", "244", "235"}, {"G", "7", "255", "244", "235"}, {"G", "8", "255", "237", "222"}, {"G", "9", "255", "239", "221"},
        {"K", "0", "255", "238", "221"}, {"K", "1", "255", "224", "188"}, {"K", "2", "255", "227", "196"}, {"K", "3", "255", "222", "195"}, {"K", "4", "255", "216", "181"}, {"K", "5", "255", "210", "161"},
        {"K", "7", "255", "199", "142"}, {"K", "8", "255", "209", "174"}, {"M", "0", "255", "195", "139"}, {"M", "1", "255", "204", "142"}, {"M", "2", "255", "196", "131"}, {"M", "3", "255", "206", "129"},
        {"M", "4", "255", "201", "127"}, {"M", "5", "255", "204", "111"}, {"M", "6", "255", "195", "112"}, {"M", "8", "255", "198", "109"}}

    Private Const DSOSIZE = 16
    ''' <summary>
    ''' Marker sizes copied in by SetGraphicsObject; every field is zero until that call.
    ''' </summary>
    Private mDSOObjectSize As DSOSizes

    ''' <summary>
    ''' Catalogue selector for DrawDSO. It decides which object-type codes are recognised and
    ''' whether an entry becomes a vector marker or a star sprite.
    ''' </summary>
    Public Enum DSOCatalogue
        Messier
        Caldwell
        NGC2021
        IC2021
        NGCFinest
        Herschell
        Planets
        ObservingList
        Quasar
        Comet
        MeteorShowerRadiant
        UCAC4stars
        Stars
    End Enum

    ''' <summary>
    ''' Pixel sizes for each kind of marker, filled by the caller and copied by SetGraphicsObject.
    ''' Most are a diameter, but meteorShower and g2Star are the radius of the five-pointed star
    ''' that DrawPointedStar draws. The varStar and dblStar fields are chosen by magnitude
    ''' thresholds at 3 and 8 in DrawVariableStar and DrawDoubleStar.
    ''' </summary>
    Public Structure DSOSizes
        'The '-4' for extra brightness makes All difuse objects look smaller on the image, so making them a little
        'larger makes them visible in the more magnified stellarium charts.
        Public galaxy As Integer
        Public globClutser As Integer
        Public openCluster As Integer
        Public planetNeb As Integer
        Public diffuseNeb As Integer
        Public emissionNeb As Integer
        Public planet As Integer
        Public quasar As Integer
        Public comet As Integer
        Public lx200Star As Integer
        Public ngcObject As Integer
        Public meteorShower As Integer
        Public varStarBrighterMag3 As Integer
        Public varStarDimmerMag3 As Integer
        Public varStarDimmerMag8 As Integer
        Public dblStarBrighterMag3 As Integer
        Public dblStarDimmerMag3 As Integer
        Public g2Star As Integer
    End Structure

    ''' <summary>
    ''' Private shape selector that DrawDSO maps catalogue codes onto; each value has its own case
    ''' in DrawDeepSkyObject.
    ''' </summary>
    Private Enum DeepSkyDrawType
        openCluster
        globClutser
        planetNeb
        diffuseNeb
        emissionNeb
        galaxy
        planet
        ngcObject
        comet
        meteorShower
        quasar
        G2Star
    End Enum

    ''' <summary>
    ''' Each resource is wrapped in a new Bitmap so MakeTransparent can rewrite the pixels of a
    ''' bitmap this class owns and later disposes.
    ''' </summary>
    Public Sub New()

        sunImg = New Bitmap(My.Resources.Sun)
        starBmpMagMn1 = New Bitmap(My.Resources.starMagMn1)
        starBmpMag0 = New Bitmap(My.Resources.starMag0)
        starBmpMag1 = New Bitmap(My.Resources.StarMag1)
        starBmpMag2 = New Bitmap(My.Resources.StarMag2)
        starBmpMag3 = New Bitmap(My.Resources.StarMag3)
        starBmpMag4 = New Bitmap(My.Resources.StarMag4)
        starBmpMag5 = New Bitmap(My.Resources.StarMag5)
        starBmpMag6 = New Bitmap(My.Resources.StarMag6)
        starBmpMag7 = New Bitmap(My.Resources.StarMag7)
        starBmpMag8 = New Bitmap(My.Resources.StarMag8)
        ucac4StarBmpMagMn1 = New Bitmap(My.Resources.ucac4starMagMn1)
        ucac4StarBmpMag0 = New Bitmap(My.Resources.ucac4StarMag0)
        ucac4StarBmpMag1 = New Bitmap(My.Resources.ucac4StarMag1)
        ucac4StarBmpMag2 = New Bitmap(My.Resources.ucac4StarMag2)
        ucac4StarBmpMag3 = New Bitmap(My.Resources.ucac4StarMag3)
        ucac4StarBmpMag4 = New Bitmap(My.Resources.ucac4StarMag4)
        ucac4StarBmpMag5 = New Bitmap(My.Resources.ucac4StarMag5)
        ucac4StarBmpMag6 = New Bitmap(My.Resources.ucac4StarMag6)
        ucac4StarBmpMag7 = New Bitmap(My.Resources.ucac4StarMag7)
        ucac4StarBmpMag8 = New Bitmap(My.Resources.ucac4StarMag8)
        ucac4StarBmpMag9 = New Bitmap(My.Resources.ucac4StarMag9)
        ucac4StarBmpMag10 = New Bitmap(My.Resources.ucac4StarMag10)
        ucac4StarBmpMag11 = New Bitmap(My.Resources.ucac4StarMag11)
        ucac4StarBmpMag12 = New Bitmap(My.Resources.ucac4StarMag12)
        ucac4StarBmpMag13 = New Bitmap(My.Resources.ucac4StarMag13)
        ucac4StarBmpMag14 = New Bitmap(My.Resources.ucac4StarMag14)
        ucac4StarBmpMag15 = New Bitmap(My.Resources.ucac4StarMag15)
        ucac4StarBmpMag16 = New Bitmap(My.Resources.ucac4StarMag16)
        cometBmp = New Bitmap(My.Resources.Comet)
        moon0 = New Bitmap(My.Resources.moon_0)
        moon7 = New Bitmap(My.Resources.moon_7)
        moon10 = New Bitmap(My.Resources.moon_10)
        moon20 = New Bitmap(My.Resources.moon_20)
        moon30 = New Bitmap(My.Resources.moon_30)
        moon40 = New Bitmap(My.Resources.moon_40)
        moon50 = New Bitmap(My.Resources.moon_50)
        moon60 = New Bitmap(My.Resources.moon_60)
        moon70 = New Bitmap(My.Resources.moon_70)
        moon80 = New Bitmap(My.Resources.moon_80)
        moon90 = New Bitmap(My.Resources.moon_90)
        moon100 = New Bitmap(My.Resources.moon_100)
        moon110 = New Bitmap(My.Resources.moon_110)
        moon120 = New Bitmap(My.Resources.moon_120)
        moon130 = New Bitmap(My.Resources.moon_130)
        moon140 = New Bitmap(My.Resources.moon_140)
        moon150 = New Bitmap(My.Resources.moon_150)
        moon160 = New Bitmap(My.Resources.moon_160)
        moon170 = New Bitmap(My.Resources.moon_170)
        moon180 = New Bitmap(My.Resources.moon_180)
        moon190 = New Bitmap(My.Resources.moon_190)
        moon193 = New Bitmap(My.Resources.moon_193)
        ' Black becomes transparent on every sprite, so only the drawn body covers the chart when
        ' it is overlaid.
        sunImg.MakeTransparent(Color.Black)
        starBmpMagMn1.MakeTransparent(Color.Black)
        starBmpMag0.MakeTransparent(Color.Black)
        starBmpMag1.MakeTransparent(Color.Black)
        starBmpMag2.MakeTransparent(Color.Black)
        starBmpMag3.MakeTransparent(Color.Black)
        starBmpMag4.MakeTransparent(Color.Black)
        starBmpMag5.MakeTransparent(Color.Black)
        starBmpMag6.MakeTransparent(Color.Black)
        starBmpMag7.MakeTransparent(Color.Black)
        starBmpMag8.MakeTransparent(Color.Black)
        ucac4StarBmpMagMn1.MakeTransparent(Color.Black)
        ucac4StarBmpMag0.MakeTransparent(Color.Black)
        ucac4StarBmpMag1.MakeTransparent(Color.Black)
        ucac4StarBmpMag2.MakeTransparent(Color.Black)
        ucac4StarBmpMag3.MakeTransparent(Color.Black)
        ucac4StarBmpMag4.MakeTransparent(Color.Black)
        ucac4StarBmpMag5.MakeTransparent(Color.Black)
        ucac4StarBmpMag6.MakeTransparent(Color.Black)
        ucac4StarBmpMag7.MakeTransparent(Color.Black)
        ucac4StarBmpMag8.MakeTransparent(Color.Black)
        ucac4StarBmpMag9.MakeTransparent(Color.Black)
        ucac4StarBmpMag10.MakeTransparent(Color.Black)
        ucac4StarBmpMag11.MakeTransparent(Color.Black)
        ucac4StarBmpMag12.MakeTransparent(Color.Black)
        ucac4StarBmpMag13.MakeTransparent(Color.Black)
        ucac4StarBmpMag14.MakeTransparent(Color.Black)
        ucac4StarBmpMag15.MakeTransparent(Color.Black)
        ucac4StarBmpMag16.MakeTransparent(Color.Black)
        cometBmp.MakeTransparent(Color.Black)
        moon0.MakeTransparent(Color.Black)
        moon7.MakeTransparent(Color.Black)
        moon10.MakeTransparent(Color.Black)
        moon20.MakeTransparent(Color.Black)
        moon30.MakeTransparent(Color.Black)
        moon40.MakeTransparent(Color.Black)
        moon50.MakeTransparent(Color.Black)
        moon60.MakeTransparent(Color.Black)
        moon70.MakeTransparent(Color.Black)
        moon80.MakeTransparent(Color.Black)
        moon90.MakeTransparent(Color.Black)
        moon100.MakeTransparent(Color.Black)
        moon110.MakeTransparent(Color.Black)
        moon120.MakeTransparent(Color.Black)
        moon130.MakeTransparent(Color.Black)
        moon140.MakeTransparent(Color.Black)
        moon150.MakeTransparent(Color.Black)
        moon160.MakeTransparent(Color.Black)
        moon170.MakeTransparent(Color.Black)
        moon180.MakeTransparent(Color.Black)
        moon190.MakeTransparent(Color.Black)
        moon193.MakeTransparent(Color.Black)
    End Sub

    ''' <summary>
    ''' Returns the Graphics bound by SetGraphicsObject, or Nothing before the first call. It
    ''' remains owned by this class, which disposes it on the next SetGraphicsObject and in Dispose.
    ''' </summary>
    Public ReadOnly Property GraphicsObject() As Graphics
        Get
            Return mGraphics
        End Get
    End Property

    ''' <summary>
    ''' Binds both drawing paths to a new target bitmap and stores the marker sizes; call it before
    ''' any draw method and again for each new chart. The bitmap is not disposed here or in Dispose,
    ''' so the caller keeps ownership and must keep it alive while drawing.
    ''' </summary>
    Public Sub SetGraphicsObject(ByVal bmp As Bitmap, ByVal pDSOSizes As DSOSizes)

        ' Releases the Graphics of the previous target so that repeated calls, one per chart, do
        ' not accumulate handles.
        If mGraphics IsNot Nothing Then mGraphics.Dispose()
        mGraphics = Graphics.FromImage(bmp)

        ' These settings favour speed over smoothing for everything drawn through mGraphics;
        ' ResizeImage uses its own Graphics with high-quality settings instead.
        mGraphics.CompositingQuality = CompositingQuality.HighSpeed
        mGraphics.InterpolationMode = InterpolationMode.Low
        mGraphics.SmoothingMode = SmoothingMode.HighSpeed
        mGraphics.PixelOffsetMode = PixelOffsetMode.HighSpeed

        ' The helper gets the same bitmap, so its shapes and this class's sprites share one image.
        draw.SetGraphicsObject(bmp)

        'Size, in pixels of a DSO on a Skymap.
        mDSOObjectSize.galaxy = pDSOSizes.galaxy
        mDSOObjectSize.globClutser = pDSOSizes.globClutser
        mDSOObjectSize.openCluster = pDSOSizes.openCluster
        mDSOObjectSize.planetNeb = pDSOSizes.planetNeb
        mDSOObjectSize.diffuseNeb = pDSOSizes.diffuseNeb
        mDSOObjectSize.emissionNeb = pDSOSizes.emissionNeb
        mDSOObjectSize.planet = pDSOSizes.planet
        mDSOObjectSize.quasar = pDSOSizes.quasar
        mDSOObjectSize.comet = pDSOSizes.comet
        mDSOObjectSize.lx200Star = pDSOSizes.lx200Star
        mDSOObjectSize.ngcObject = pDSOSizes.ngcObject
        mDSOObjectSize.meteorShower = pDSOSizes.meteorShower
        mDSOObjectSize.varStarBrighterMag3 = pDSOSizes.varStarBrighterMag3
        mDSOObjectSize.varStarDimmerMag3 = pDSOSizes.varStarDimmerMag3
        mDSOObjectSize.varStarDimmerMag8 = pDSOSizes.varStarDimmerMag8
        mDSOObjectSize.dblStarBrighterMag3 = pDSOSizes.dblStarBrighterMag3
        mDSOObjectSize.dblStarDimmerMag3 = pDSOSizes.dblStarDimmerMag3
        mDSOObjectSize.g2Star = pDSOSizes.g2Star

    End Sub

    ''' <summary>
    ''' Draws the moon sprite for a phase centred on pX, pY, scaled by pSizeReduction against
    ''' moon100's dimensions. pMoonPhase picks a brightness step, and pMoonAgeDays decides whether
    ''' the first-half images (0 to 100) or the reflected second-half images (110 to 193) are used.
    ''' </summary>
    Public Sub DrawMoon(ByVal pX As Integer, ByVal pY As Integer, ByVal pMoonPhase As Integer, ByVal pMoonAgeDays As Single, ByVal pSizeReduction As Single)

        ' Every phase image is stretched to moon100's size times the factor, so all phases draw at
        ' one size. For example, a 64-pixel moon100 with pSizeReduction 0.5 gives 32 by 32, placed
        ' by subtracting 16 from each coordinate.
        Dim imgWidth = CInt(moon100.Width * pSizeReduction)
        Dim imgHeight = CInt(moon100.Height * pSizeReduction)
        Dim imgWOvr2 = CInt(imgWidth / 2)
        Dim imgHOvr2 = CInt(imgHeight / 2)

        'Compute current moon phase variables
        Dim pctOfMoonCycle = CSng((pMoonAgeDays / 29.53) * 100)
        ' pctOfMoonCycle is the age as a percentage of a 29.53-day cycle. For example, 20 days
        ' gives about 67.7, which is past 50 and so sends the index below into the second-half
        ' images.
        Dim imgIndexToUse As Int16
        'Compute what moon phase image To use
        If pMoonPhase < 1 Then
            ' The phase is binned to the nearest ten. Values under 1 give 0, 1 to 7 give 7, and 95
            ' or more give 100; the Integer pMoonPhase is widened to compare against the half-step
            ' limits.
            imgIndexToUse = 0
        ElseIf pMoonPhase < 7.5 Then
            imgIndexToUse = 7
        ElseIf pMoonPhase < 15 Then
            imgIndexToUse = 10
        ElseIf pMoonPhase < 25 Then
            imgIndexToUse = 20
        ElseIf pMoonPhase < 35 Then
            imgIndexToUse = 30
        ElseIf pMoonPhase < 45 Then
            imgIndexToUse = 40
        ElseIf pMoonPhase < 55 Then
            imgIndexToUse = 50
        ElseIf pMoonPhase < 65 Then
            imgIndexToUse = 60
        ElseIf pMoonPhase < 75 Then
            imgIndexToUse = 70
        ElseIf pMoonPhase < 85 Then
            imgIndexToUse = 80
        ElseIf pMoonPhase < 95 Then
            imgIndexToUse = 90
        Else
            imgIndexToUse = 100
        End If

        ' In the second half of the cycle the index is reflected about 100. Phase 30 becomes 170,
        ' phase 7 becomes 193, and phase 100 stays 100.
        If pctOfMoonCycle > 50 Then
            imgIndexToUse = CShort(200 - imgIndexToUse)
            ' Reflecting 0 gives 200, which has no image, so it folds back to 0.
            If imgIndexToUse = 200 Then imgIndexToUse = 0
        End If
        ' Every index the code above can produce has a case here: 0, 7, 10 to 100 in tens, 110 to
        ' 190 in tens, and 193.
        Select Case imgIndexToUse
            Case 0
                mGraphics.DrawImage(moon0, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 7
                mGraphics.DrawImage(moon7, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 10
                mGraphics.DrawImage(moon10, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 20
                mGraphics.DrawImage(moon20, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 30
                mGraphics.DrawImage(moon30, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 40
                mGraphics.DrawImage(moon40, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 50
                mGraphics.DrawImage(moon50, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 60
                mGraphics.DrawImage(moon60, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 70
                mGraphics.DrawImage(moon70, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 80
                mGraphics.DrawImage(moon80, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 90
                mGraphics.DrawImage(moon90, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 100
                mGraphics.DrawImage(moon100, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 110
                mGraphics.DrawImage(moon110, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 120
                mGraphics.DrawImage(moon120, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 130
                mGraphics.DrawImage(moon130, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 140
                mGraphics.DrawImage(moon140, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 150
                mGraphics.DrawImage(moon150, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 160
                mGraphics.DrawImage(moon160, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 170
                mGraphics.DrawImage(moon170, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 180
                mGraphics.DrawImage(moon180, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 190
                mGraphics.DrawImage(moon190, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
            Case 193
                mGraphics.DrawImage(moon193, pX - imgWOvr2, pY - imgHOvr2, imgWidth, imgHeight)
        End Select

    End Sub

    ''' <summary>
    ''' Draws the sun sprite at its natural size with its centre on pX, pY; unlike DrawMoon it takes
    ''' no scale factor.
    ''' </summary>
    Public Sub DrawSun(ByVal pX As Integer, ByVal pY As Integer)

        Dim xOrg As Integer = CInt(sunImg.Width / 2)
        Dim yOrg As Integer = CInt(sunImg.Height / 2)

        mGraphics.DrawImage(sunImg, pX - xOrg, pY - yOrg)

    End Sub

    ''' <summary>
    ''' Draws a catalogue star as one of the magnitude sprites at pX, pY, recoloured by spectral
    ''' class when pSpectralType is not empty. Because pMag is an Integer, the half-magnitude limits
    ''' reduce to whole values: -2 or less gives -2, -1 to 7 map to themselves, and 8 or fainter
    ''' gives 8. For example, pMag 3 satisfies 2.5 &lt;= 3 &lt;= 3.5 and selects starBmpMag3.
    ''' </summary>
    Public Sub DrawStar(ByVal pMag As Integer, ByVal pX As Integer, ByVal pY As Integer, Optional pSpectralType As String = "")

        Dim xOrg, yOrg, fSize As Integer
        Dim rgb As Color
        'Set size of image based on listed magnitude
        If pMag <= -1.5 Then
            fSize = -2
        ElseIf pMag > -1.5 And pMag <= -0.5 Then
            fSize = -1
        ElseIf pMag > -0.5 And pMag <= 0.5 Then
            fSize = 0
        ElseIf pMag >= 0.5 And pMag <= 1.5 Then
            fSize = 1
        ElseIf pMag >= 1.5 And pMag <= 2.5 Then
            fSize = 2
        ElseIf pMag >= 2.5 And pMag <= 3.5 Then
            fSize = 3
        ElseIf pMag >= 3.5 And pMag <= 4.5 Then
            fSize = 4
        ElseIf pMag >= 4.5 And pMag <= 5.5 Then
            fSize = 5
        ElseIf pMag >= 5.5 And pMag <= 6.5 Then
            fSize = 6
        ElseIf pMag >= 6.5 And pMag <= 7.5 Then
            fSize = 7
        Else
            fSize = 8
        End If

        ' Each case chooses the sprite and the offsets that are subtracted from pX and pY when it
        ' is drawn.
        Dim starBmp As Bitmap
        Select Case fSize
            Case -2
                xOrg = CInt(starBmpMag0.Width / 2)
                yOrg = CInt(starBmpMag0.Height / 2)
                starBmp = starBmpMagMn1
            Case -1
                xOrg = CInt(starBmpMag0.Width / 2)
                yOrg = CInt(starBmpMag0.Height / 2)
                starBmp = starBmpMagMn1
            Case 0
                xOrg = CInt(starBmpMag0.Width / 2)
                yOrg = CInt(starBmpMag0.Height / 2)
                starBmp = starBmpMag0
            Case 1
                xOrg = CInt(starBmpMag1.Width / 2)
                yOrg = CInt(starBmpMag1.Height / 2)
                starBmp = starBmpMag1
            Case 2
                xOrg = CInt(starBmpMag2.Width / 2)
                yOrg = CInt(starBmpMag2.Height / 2)
                starBmp = starBmpMag2
            Case 3
                xOrg = CInt(starBmpMag3.Width / 2)
                yOrg = CInt(starBmpMag3.Height / 2)
                starBmp = starBmpMag3
            Case 4
                xOrg = CInt(starBmpMag4.Width / 2)
                yOrg = CInt(starBmpMag4.Height / 2)
                starBmp = starBmpMag4
            Case 5
                xOrg = CInt(starBmpMag5.Width / 2)
                yOrg = CInt(starBmpMag5.Height / 2)
                starBmp = starBmpMag5
            Case 6
                xOrg = CInt(starBmpMag6.Width / 2)
                yOrg = CInt(starBmpMag6.Height / 2)
                starBmp = starBmpMag6
            Case 7
                xOrg = CInt(starBmpMag6.Width / 2)
                yOrg = CInt(starBmpMag6.Height / 2)
                starBmp = starBmpMag7
            Case 8
                xOrg = CInt(starBmpMag6.Width / 2)
                yOrg = CInt(starBmpMag6.Height / 2)
                starBmp = starBmpMag8
            Case 9
                xOrg = CInt(starBmpMag6.Width / 2)
                yOrg = CInt(starBmpMag6.Height / 2)
                starBmp = starBmpMag8
            Case 10
                xOrg = CInt(starBmpMag0.Width / 2)
                yOrg = CInt(starBmpMag0.Height / 2)
                starBmp = starBmpMag8
            Case Else
                xOrg = CInt(starBmpMag6.Width / 2)
                yOrg = CInt(starBmpMag6.Height / 2)
                starBmp = starBmpMag8
        End Select

        ' The type is split into its class letter and the next character as subclass. For example,
        ' "K5III" gives "K" and "5", while a bare "M" gives "M" with an empty subclass, which
        ' GetRGBforSpectralType resolves to the first M row.
        If pSpectralType.Length > 0 Then
            Dim spType, spSubType As String
            If pSpectralType.Length > 1 Then
                spType = pSpectralType.Substring(0, 1)
                spSubType = pSpectralType.Substring(1, 1)
            Else
                spType = pSpectralType.Substring(0, 1)
                spSubType = ""
            End If
            GetRGBforSpectralType(spType, spSubType, rgb)
            ' The colour is applied to a throwaway copy so the cached sprite keeps its pixels for
            ' the next star; the copy is disposed once drawn.
            Using spectralBmp As New Bitmap(starBmp)
                ChangStarImageToSpectralColour(spectralBmp, rgb)
                mGraphics.DrawImage(spectralBmp, pX - xOrg, pY - yOrg)
            End Using
            ' Returns early so the uncoloured sprite is not also drawn over the coloured one.
            Return
        End If

        mGraphics.DrawImage(starBmp, pX - xOrg, pY - yOrg)

    End Sub

    ''' <summary>
    ''' Draws a star from the fainter-catalogue sprite set, which has one image per whole magnitude
    ''' from 0 to 16. Magnitudes of -1 or less share the Mn1 image, and anything past 16 uses the
    ''' magnitude 16 image. Each sprite is centred with its own width and height; for example, pMag
    ''' 12 selects ucac4StarBmpMag12 offset by half its size.
    ''' </summary>
    Public Sub DrawUCAC4Star(pMag As Integer, pX As Integer, pY As Integer)

        Dim xOrg As Integer
        Dim yOrg As Integer
        Dim fSize As Integer
        'Set size of image based on listed magnitude
        If pMag <= -1.5 Then
            fSize = -2
        ElseIf pMag > -1.5 And pMag <= -0.5 Then
            fSize = -1
        ElseIf pMag > -0.5 And pMag <= 0.5 Then
            fSize = 0
        ElseIf pMag >= 0.5 And pMag <= 1.5 Then
            fSize = 1
        ElseIf pMag >= 1.5 And pMag <= 2.5 Then
            fSize = 2
        ElseIf pMag >= 2.5 And pMag <= 3.5 Then
            fSize = 3
        ElseIf pMag >= 3.5 And pMag <= 4.5 Then
            fSize = 4
        ElseIf pMag >= 4.5 And pMag <= 5.5 Then
            fSize = 5
        ElseIf pMag >= 5.5 And pMag <= 6.5 Then
            fSize = 6
        ElseIf pMag >= 6.5 And pMag <= 7.5 Then
            fSize = 7
        ElseIf pMag >= 7.5 And pMag <= 8.5 Then
            fSize = 8
        ElseIf pMag >= 8.5 And pMag <= 9.5 Then
            fSize = 9
        ElseIf pMag >= 9.5 And pMag <= 10.5 Then
            fSize = 10
        ElseIf pMag >= 10.5 And pMag <= 11.5 Then
            fSize = 11
        ElseIf pMag >= 11.5 And pMag <= 12.5 Then
            fSize = 12
        ElseIf pMag >= 12.5 And pMag <= 13.5 Then
            fSize = 13
        ElseIf pMag >= 13.5 And pMag <= 14.5 Then
            fSize = 14
        ElseIf pMag >= 14.5 And pMag <= 15.5 Then
            fSize = 15
        ElseIf pMag >= 15.5 And pMag <= 16.5 Then
            fSize = 16
        Else
            fSize = 16
        End If

        Dim starBmp As Bitmap
        Select Case fSize
            Case -2
                xOrg = CInt(ucac4StarBmpMagMn1.Width / 2)
                yOrg = CInt(ucac4StarBmpMagMn1.Height / 2)
                starBmp = ucac4StarBmpMagMn1
            Case -1
                xOrg = CInt(ucac4StarBmpMagMn1.Width / 2)
                yOrg = CInt(ucac4StarBmpMagMn1.Height / 2)
                starBmp = ucac4StarBmpMagMn1
            Case 0
                xOrg = CInt(ucac4StarBmpMag0.Width / 2)
                yOrg = CInt(ucac4StarBmpMag0.Height / 2)
                starBmp = ucac4StarBmpMag0
            Case 1
                xOrg = CInt(ucac4StarBmpMag1.Width / 2)
                yOrg = CInt(ucac4StarBmpMag1.Height / 2)
                starBmp = ucac4StarBmpMag1
            Case 2
                xOrg = CInt(ucac4StarBmpMag2.Width / 2)
                yOrg = CInt(ucac4StarBmpMag2.Height / 2)
                starBmp = ucac4StarBmpMag2
            Case 3
                xOrg = CInt(ucac4StarBmpMag3.Width / 2)
                yOrg = CInt(ucac4StarBmpMag3.Height / 2)
                starBmp = ucac4StarBmpMag3
            Case 4
                xOrg = CInt(ucac4StarBmpMag4.Width / 2)
                yOrg = CInt(ucac4StarBmpMag4.Height / 2)
                starBmp = ucac4StarBmpMag4
            Case 5
                xOrg = CInt(ucac4StarBmpMag5.Width / 2)
                yOrg = CInt(ucac4StarBmpMag5.Height / 2)
                starBmp = ucac4StarBmpMag5
            Case 6
                xOrg = CInt(ucac4StarBmpMag6.Width / 2)
                yOrg = CInt(ucac4StarBmpMag6.Height / 2)
                starBmp = ucac4StarBmpMag6
            Case 7
                xOrg = CInt(ucac4StarBmpMag7.Width / 2)
                yOrg = CInt(ucac4StarBmpMag7.Height / 2)
                starBmp = ucac4StarBmpMag7
            Case 8
                xOrg = CInt(ucac4StarBmpMag8.Width / 2)
                yOrg = CInt(ucac4StarBmpMag8.Height / 2)
                starBmp = ucac4StarBmpMag8
            Case 9
                xOrg = CInt(ucac4StarBmpMag9.Width / 2)
                yOrg = CInt(ucac4StarBmpMag9.Height / 2)
                starBmp = ucac4StarBmpMag9
            Case 10
                xOrg = CInt(ucac4StarBmpMag10.Width / 2)
                yOrg = CInt(ucac4StarBmpMag10.Height / 2)
                starBmp = ucac4StarBmpMag10
            Case 11
                xOrg = CInt(ucac4StarBmpMag11.Width / 2)
                yOrg = CInt(ucac4StarBmpMag11.Height / 2)
                starBmp = ucac4StarBmpMag11
            Case 12
                xOrg = CInt(ucac4StarBmpMag12.Width / 2)
                yOrg = CInt(ucac4StarBmpMag12.Height / 2)
                starBmp = ucac4StarBmpMag12
            Case 13
                xOrg = CInt(ucac4StarBmpMag13.Width / 2)
                yOrg = CInt(ucac4StarBmpMag13.Height / 2)
                starBmp = ucac4StarBmpMag13
            Case 14
                xOrg = CInt(ucac4StarBmpMag14.Width / 2)
                yOrg = CInt(ucac4StarBmpMag14.Height / 2)
                starBmp = ucac4StarBmpMag14
            Case 15
                xOrg = CInt(ucac4StarBmpMag15.Width / 2)
                yOrg = CInt(ucac4StarBmpMag15.Height / 2)
                starBmp = ucac4StarBmpMag15
            Case 16
                xOrg = CInt(ucac4StarBmpMag16.Width / 2)
                yOrg = CInt(ucac4StarBmpMag16.Height / 2)
                starBmp = ucac4StarBmpMag16
            Case Else
                xOrg = CInt(ucac4StarBmpMag16.Width / 2)
                yOrg = CInt(ucac4StarBmpMag16.Height / 2)
                starBmp = ucac4StarBmpMag16
        End Select

        mGraphics.DrawImage(starBmp, pX - xOrg, pY - yOrg)

    End Sub

    ''' <summary>
    ''' Marks a double star with a white disc and a horizontal line through it that reaches 2 pixels
    ''' past each side. Magnitude 3 or brighter uses dblStarBrighterMag3, otherwise
    ''' dblStarDimmerMag3. For example, a size of 8 at pX 100 gives a disc from x 96 to 104 and a
    ''' line from 94 to 106.
    ''' </summary>
    Public Sub DrawDoubleStar(pMag As Integer, pX As Integer, pY As Integer)

        Dim xOrg As Integer
        Dim yOrg As Integer
        Dim sizeX As Integer
        If pMag <= 3 Then
            sizeX = mDSOObjectSize.dblStarBrighterMag3
        Else
            sizeX = mDSOObjectSize.dblStarDimmerMag3
        End If
        xOrg = CInt(sizeX / 2)
        yOrg = CInt(sizeX / 2)
        draw.ValrilinFillElipse(pX - xOrg, pY - yOrg, sizeX, sizeX, Color.White)
        draw.ValrilinDrawLine(pX - xOrg - 2, pY, pX + xOrg + 2, pY, Color.White, 1, DashStyle.Solid, Nothing)

    End Sub

    ''' <summary>
    ''' Marks a variable star with a white disc and a white ring 4 pixels wider, leaving a 2-pixel
    ''' gap on each side. Magnitude 3 or brighter uses varStarBrighterMag3, fainter than 8 uses
    ''' varStarDimmerMag8, and 4 to 8 use varStarDimmerMag3. For example, pMag 5 with a size of 6
    ''' draws a 6-pixel disc inside a 10-pixel ring.
    ''' </summary>
    Public Sub DrawVariableStar(pMag As Integer, pX As Integer, pY As Integer)

        Dim xOrg As Integer
        Dim yOrg As Integer
        Dim sizeX As Integer
        If pMag <= 3 Then
            sizeX = mDSOObjectSize.varStarBrighterMag3
        ElseIf pMag > 8 Then
            sizeX = mDSOObjectSize.varStarDimmerMag8
        Else
            sizeX = mDSOObjectSize.varStarDimmerMag3
        End If
        xOrg = CInt(sizeX / 2)
        yOrg = CInt(sizeX / 2)
        draw.ValrilinFillElipse(pX - xOrg, pY - yOrg, sizeX, sizeX, Color.White)
        ' The ring is re-centred from the enlarged size so the disc and ring share a centre.
        sizeX += 4
        xOrg = CInt(sizeX / 2)
        yOrg = CInt(sizeX / 2)
        draw.ValrilinDrawElipse(pX - xOrg, pY - yOrg, sizeX, sizeX, Color.White)

    End Sub

    ''' <summary>
    ''' Marks a celestial pole with a ring and a cross pSize pixels across, centred on pX, pY, and
    ''' prints pLabel ("NCP" or "SCP") to the right of the cross.
    ''' </summary>
    Public Sub DrawCelestialPole(ByVal pX As Integer, ByVal pY As Integer, ByVal pLabel As String, ByVal pSize As Integer)

        ' The circle's radius argument is a quarter of pSize, half the length of each cross arm;
        ' for example, pSize 20 gives arms 10 pixels long and a radius of 5.
        Dim half As Integer = CInt(pSize / 2)
        Dim radius As Integer = CInt(pSize / 4)
        draw.ValrilinDrawLine(pX - half, pY, pX + half, pY, Color.White, 1, DashStyle.Solid, Nothing)
        draw.ValrilinDrawLine(pX, pY - half, pX, pY + half, Color.White, 1, DashStyle.Solid, Nothing)
        draw.ValrilinDrawCircle(pX, pY, radius, Color.White)
        ' The label starts 2 pixels past the right arm of the cross and 8 pixels above the centre
        ' line.
        draw.ValrilinPrintText(pLabel, pX + half + 2, pY - 8, Color.White, Nothing)

    End Sub

    ''' <summary>
    ''' Entry point for every catalogue object: it maps the catalogue and its object-type code to a
    ''' marker, or to a star sprite for the star catalogues. Codes are trimmed first, but only the
    ''' NGC and IC branch also upper-cases them, so the other branches match case-sensitively.
    ''' pShowSize, pMag and pSize pass through to the optional label.
    ''' </summary>
    Public Sub DrawDSO(ByVal pDSOCatalogue As DSOCatalogue, ByVal pChartObjectType As String _
   , ByVal pShowSize As Boolean, ByVal px As Integer, ByVal py As Integer _
   , Optional ByVal pMag As Single = NOMAG _
   , Optional ByVal pSize As Integer = NOSIZE _
   , Optional ByVal pSpectralType As String = "")
        Select Case pDSOCatalogue
            Case DSOCatalogue.Planets
                DrawDeepSkyObject(DeepSkyDrawType.planet, pShowSize, pMag, pSize, px, py)
            Case DSOCatalogue.Quasar
                DrawDeepSkyObject(DeepSkyDrawType.quasar, pShowSize, pMag, pSize, px, py)
            Case DSOCatalogue.Comet
                DrawDeepSkyObject(DeepSkyDrawType.comet, pShowSize, pMag, pSize, px, py)
            Case DSOCatalogue.MeteorShowerRadiant
                DrawDeepSkyObject(DeepSkyDrawType.meteorShower, pShowSize, pMag, pSize, px, py)
            ' In this branch, and in the observing-list and finest-NGC branches, any unrecognised
            ' code falls back to the aquamarine ngcObject square.
            Case DSOCatalogue.Caldwell, DSOCatalogue.Messier
                Select Case pChartObjectType.Trim
                    Case "DN"
                        DrawDeepSkyObject(DeepSkyDrawType.diffuseNeb, pShowSize, pMag, pSize, px, py)
                    Case "BN"
                        DrawDeepSkyObject(DeepSkyDrawType.diffuseNeb, pShowSize, pMag, pSize, px, py)
                    Case "GAL"
                        DrawDeepSkyObject(DeepSkyDrawType.galaxy, pShowSize, pMag, pSize, px, py)
                    Case "GC"
                        DrawDeepSkyObject(DeepSkyDrawType.globClutser, pShowSize, pMag, pSize, px, py)
                    Case "OC"
                        DrawDeepSkyObject(DeepSkyDrawType.openCluster, pShowSize, pMag, pSize, px, py)
                    Case "PN", "SN"
                        DrawDeepSkyObject(DeepSkyDrawType.planetNeb, pShowSize, pMag, pSize, px, py)
                    Case Else
                        DrawDeepSkyObject(DeepSkyDrawType.ngcObject, pShowSize, pMag, pSize, px, py)
                End Select
            ' Observing-list entries are matched against the same code table as Caldwell and
            ' Messier.
            Case DSOCatalogue.ObservingList
                Select Case pChartObjectType.Trim
                    Case "DN"
                        DrawDeepSkyObject(DeepSkyDrawType.diffuseNeb, pShowSize, pMag, pSize, px, py)
                    Case "BN"
                        DrawDeepSkyObject(DeepSkyDrawType.diffuseNeb, pShowSize, pMag, pSize, px, py)
                    Case "GAL"
                        DrawDeepSkyObject(DeepSkyDrawType.galaxy, pShowSize, pMag, pSize, px, py)
                    Case "GC"
                        DrawDeepSkyObject(DeepSkyDrawType.globClutser, pShowSize, pMag, pSize, px, py)
                    Case "OC"
                        DrawDeepSkyObject(DeepSkyDrawType.openCluster, pShowSize, pMag, pSize, px, py)
                    Case "PN", "SN"
                        DrawDeepSkyObject(DeepSkyDrawType.planetNeb, pShowSize, pMag, pSize, px, py)
                    Case Else
                        DrawDeepSkyObject(DeepSkyDrawType.ngcObject, pShowSize, pMag, pSize, px, py)
                End Select
            ' This branch uses five-letter type codes, and anything unrecognised is drawn as a
            ' galaxy rather than as the generic square.
            Case DSOCatalogue.Herschell
                'For future enhancement if .DAT file exists for Herschell 2500
                Select Case pChartObjectType.Trim
                    Case "BRTNB"
                        DrawDeepSkyObject(DeepSkyDrawType.diffuseNeb, pShowSize, pMag, pSize, px, py)
                    Case "CL+NB"
                        DrawDeepSkyObject(DeepSkyDrawType.openCluster, pShowSize, pMag, pSize, px, py)
                    Case "OPNCL"
                        DrawDeepSkyObject(DeepSkyDrawType.openCluster, pShowSize, pMag, pSize, px, py)
                    Case "GLOCL"
                        DrawDeepSkyObject(DeepSkyDrawType.globClutser, pShowSize, pMag, pSize, px, py)
                    Case "PLNNB"
                        DrawDeepSkyObject(DeepSkyDrawType.planetNeb, pShowSize, pMag, pSize, px, py)
                    Case Else
                        DrawDeepSkyObject(DeepSkyDrawType.galaxy, pShowSize, pMag, pSize, px, py)
                End Select
            ' Here "NGC" draws the diffuse-nebula square and "IC" the generic square. "STAR"
            ' ignores pMag and always uses the magnitude 8 sprite.
            Case DSOCatalogue.NGC2021, DSOCatalogue.IC2021
                Select Case pChartObjectType.ToUpper(CultureInfo.InvariantCulture).Trim
                    Case "GAL"
                        DrawDeepSkyObject(DeepSkyDrawType.galaxy, pShowSize, pMag, pSize, px, py)
                    Case "DN"
                        DrawDeepSkyObject(DeepSkyDrawType.diffuseNeb, pShowSize, pMag, pSize, px, py)
                    Case "PN"
                        DrawDeepSkyObject(DeepSkyDrawType.planetNeb, pShowSize, pMag, pSize, px, py)
                    Case "OC"
                        DrawDeepSkyObject(DeepSkyDrawType.openCluster, pShowSize, pMag, pSize, px, py)
                    Case "GC"
                        DrawDeepSkyObject(DeepSkyDrawType.globClutser, pShowSize, pMag, pSize, px, py)
                    Case "NGC"
                        DrawDeepSkyObject(DeepSkyDrawType.diffuseNeb, pShowSize, pMag, pSize, px, py)
                    Case "IC"
                        DrawDeepSkyObject(DeepSkyDrawType.ngcObject, pShowSize, pMag, pSize, px, py)
                    Case "STAR"
                        DrawStar(8, px, py)
                    Case "UKN"
                        DrawDeepSkyObject(DeepSkyDrawType.ngcObject, pShowSize, pMag, pSize, px, py)
                    Case Else
                        DrawDeepSkyObject(DeepSkyDrawType.ngcObject, pShowSize, pMag, pSize, px, py)
                End Select
            ' Same codes and outcomes as the Messier branch, listed in a different order; each
            ' code matches at most one case, so the order has no effect.
            Case DSOCatalogue.NGCFinest
                Select Case pChartObjectType.Trim
                    Case "GAL"
                        DrawDeepSkyObject(DeepSkyDrawType.galaxy, pShowSize, pMag, pSize, px, py)
                    Case "GC"
                        DrawDeepSkyObject(DeepSkyDrawType.globClutser, pShowSize, pMag, pSize, px, py)
                    Case "OC"
                        DrawDeepSkyObject(DeepSkyDrawType.openCluster, pShowSize, pMag, pSize, px, py)
                    Case "PN", "SN"
                        DrawDeepSkyObject(DeepSkyDrawType.planetNeb, pShowSize, pMag, pSize, px, py)
                    Case "DN"
                        DrawDeepSkyObject(DeepSkyDrawType.diffuseNeb, pShowSize, pMag, pSize, px, py)
                    Case "BN"
                        DrawDeepSkyObject(DeepSkyDrawType.diffuseNeb, pShowSize, pMag, pSize, px, py)
                    Case Else
                        DrawDeepSkyObject(DeepSkyDrawType.ngcObject, pShowSize, pMag, pSize, px, py)
                End Select
            Case DSOCatalogue.UCAC4stars
                ' CInt rounds the Single to the nearest whole number, with halves going to the
                ' even neighbour, so 9.5 becomes 10. If no magnitude was given, NOMAG (-99)
                ' selects the brightest sprite.
                DrawUCAC4Star(CInt(pMag), px, py)
            Case DSOCatalogue.Stars
                ' A code not listed here draws nothing, because there is no Case Else.
                Select Case pChartObjectType.Trim
                    Case "BS"
                        DrawStar(CInt(pMag), px, py, pSpectralType)
                    Case "DS"
                        DrawDoubleStar(CInt(pMag), px, py)
                    Case "VS"
                        DrawVariableStar(CInt(pMag), px, py)
                    ' The five-pointed marker is drawn first and the star sprite is painted over
                    ' it.
                    Case "G2V"
                        DrawDeepSkyObject(DeepSkyDrawType.G2Star, pShowSize, pMag, pSize, px, py)
                        DrawStar(CInt(pMag), px, py)
                    Case "GUIDE"
                        DrawStar(CInt(pMag), px, py)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Paints the marker for one draw type at pX, pY using the sizes from SetGraphicsObject, then
    ''' optionally prints a yellow label with the size and magnitude. Each filled shape is painted
    ''' before its white outline so the outline is not covered.
    ''' </summary>
    Private Sub DrawDeepSkyObject(ByVal pType As DeepSkyDrawType, ByVal pDrawSize As Boolean _
       , ByVal pMag As Single, ByVal pSize As Integer, ByVal pX As Integer, ByVal pY As Integer)

        Dim xOrg As Integer
        Dim yOrg As Integer
        Select Case pType

            Case DeepSkyDrawType.galaxy
                xOrg = CInt(mDSOObjectSize.galaxy / 2)
                yOrg = CInt(mDSOObjectSize.galaxy / 2 / 2)
                draw.ValrilinFillElipse(pX - xOrg, pY - yOrg, CInt(mDSOObjectSize.galaxy / 2), mDSOObjectSize.galaxy, Color.Red)
                draw.ValrilinDrawElipse(pX - xOrg, pY - yOrg, CInt(mDSOObjectSize.galaxy / 2), mDSOObjectSize.galaxy, Color.White)

            ' Yellow disc with a black cross through it, then the white rim.
            Case DeepSkyDrawType.globClutser
                xOrg = CInt(mDSOObjectSize.globClutser / 2)
                yOrg = CInt(mDSOObjectSize.globClutser / 2)
                draw.ValrilinFillElipse(pX - xOrg, pY - yOrg, mDSOObjectSize.globClutser, mDSOObjectSize.globClutser, Color.Yellow)
                draw.ValrilinDrawLine(pX - xOrg, pY, pX + xOrg, pY, Color.Black, 1, DashStyle.Solid, Nothing)
                draw.ValrilinDrawLine(pX, pY - yOrg, pX, pY + yOrg, Color.Black, 1, DashStyle.Solid, Nothing)
                draw.ValrilinDrawElipse(pX - xOrg, pY - yOrg, mDSOObjectSize.globClutser, mDSOObjectSize.globClutser, Color.White)

            Case DeepSkyDrawType.openCluster
                xOrg = CInt(mDSOObjectSize.openCluster / 2)
                yOrg = CInt(mDSOObjectSize.openCluster / 2)
                draw.ValrilinFillElipse(pX - xOrg, pY - yOrg, mDSOObjectSize.openCluster, mDSOObjectSize.openCluster, Color.Yellow)
                draw.ValrilinDrawElipse(pX - xOrg, pY - yOrg, mDSOObjectSize.openCluster, mDSOObjectSize.openCluster, Color.White)

            ' The white cross reaches 4 pixels beyond the disc's radius and is drawn first, so the
            ' green disc covers its middle and only the arm tips show outside the rim. For
            ' example, planetNeb 10 gives a radius of 5 and arms reaching 9 pixels from the
            ' centre.
            Case DeepSkyDrawType.planetNeb
                Dim a As Integer
                ' Radius of drawn circle
                xOrg = CInt(mDSOObjectSize.planetNeb / 2)
                yOrg = CInt(mDSOObjectSize.planetNeb / 2)
                a = xOrg + 4
                draw.ValrilinDrawLine(pX - a, pY, pX + a, pY, Color.White, 1, DashStyle.Solid, Nothing)
                draw.ValrilinDrawLine(pX, pY - a, pX, pY + a, Color.White, 1, DashStyle.Solid, Nothing)
                draw.ValrilinFillElipse(pX - xOrg, pY - yOrg, mDSOObjectSize.planetNeb, mDSOObjectSize.planetNeb, Color.Green)

                draw.ValrilinDrawElipse(pX - xOrg, pY - yOrg, mDSOObjectSize.planetNeb, mDSOObjectSize.planetNeb, Color.White)

            ' Diffuse and emission nebulae share one green square with a 1-pixel white border.
            Case DeepSkyDrawType.diffuseNeb
                xOrg = CInt(mDSOObjectSize.diffuseNeb / 2)
                yOrg = CInt(mDSOObjectSize.diffuseNeb / 2)
                draw.ValrilinFillRectangle(pX - xOrg, pY - yOrg, mDSOObjectSize.diffuseNeb, mDSOObjectSize.diffuseNeb, Color.Green)
                draw.ValrilinEmptyRectangle(pX - xOrg, pY - yOrg, mDSOObjectSize.diffuseNeb, mDSOObjectSize.diffuseNeb, Color.White, 1)

            Case DeepSkyDrawType.emissionNeb
                xOrg = CInt(mDSOObjectSize.emissionNeb / 2)
                yOrg = CInt(mDSOObjectSize.emissionNeb / 2)
                draw.ValrilinFillRectangle(pX - xOrg, pY - yOrg, mDSOObjectSize.emissionNeb, mDSOObjectSize.emissionNeb, Color.Green)
                draw.ValrilinEmptyRectangle(pX - xOrg, pY - yOrg, mDSOObjectSize.emissionNeb, mDSOObjectSize.emissionNeb, Color.White, 1)

            ' The purple disc is 4 pixels smaller than the white ring, leaving a 2-pixel gap. For
            ' example, planet 12 gives an 8-pixel disc offset by 4 and a 12-pixel ring offset by
            ' 6.
            Case DeepSkyDrawType.planet
                Dim xFill, yFill As Integer
                'The border radius (i.e. white circle shape)
                xOrg = CInt((mDSOObjectSize.planet - 4) / 2)
                yOrg = CInt((mDSOObjectSize.planet - 4) / 2)
                'The solid fill radius (i.e. MediumPurple circle shape)
                xFill = CInt(mDSOObjectSize.planet / 2)
                yFill = CInt(mDSOObjectSize.planet / 2)
                draw.ValrilinFillElipse(pX - xOrg, pY - yOrg, mDSOObjectSize.planet - 4, mDSOObjectSize.planet - 4, Color.MediumPurple)
                draw.ValrilinDrawElipse(pX - xFill, pY - yFill, mDSOObjectSize.planet, mDSOObjectSize.planet, Color.White)

            ' A white disc 6 pixels smaller than the quasar size, crossed by a diagonal line from
            ' lower left to upper right that reaches 2 pixels past the disc's radius. For example,
            ' quasar 14 gives an 8-pixel disc and a line running 6 pixels out in each direction.
            Case DeepSkyDrawType.quasar
                Dim a As Integer
                xOrg = CInt((mDSOObjectSize.quasar - 6) / 2)
                yOrg = CInt((mDSOObjectSize.quasar - 6) / 2)
                ' Radius of drawn circle
                a = xOrg + 2
                draw.ValrilinFillElipse(pX - xOrg, pY - yOrg, mDSOObjectSize.quasar - 6, mDSOObjectSize.quasar - 6, Color.White)
                draw.ValrilinDrawLine(pX - a, pY + a, pX + a, pY - a, Color.White, 1, DashStyle.Solid, Nothing)

            ' ResizeImage keeps the comet's aspect ratio inside a square exactly comet pixels
            ' wide, so subtracting half that size centres the copy.
            Case DeepSkyDrawType.comet
                Using sizedComet As Bitmap = ResizeImage(cometBmp, mDSOObjectSize.comet, mDSOObjectSize.comet)
                    xOrg = CInt(mDSOObjectSize.comet / 2)
                    yOrg = CInt(mDSOObjectSize.comet / 2)
                    mGraphics.DrawImage(sizedComet, pX - xOrg, pY - yOrg)
                End Using

            Case DeepSkyDrawType.ngcObject
                xOrg = CInt(mDSOObjectSize.ngcObject / 2)
                yOrg = CInt(mDSOObjectSize.ngcObject / 2)
                draw.ValrilinFillRectangle(pX - xOrg, pY - yOrg, mDSOObjectSize.ngcObject, mDSOObjectSize.ngcObject, Color.Aquamarine)
                draw.ValrilinEmptyRectangle(pX - xOrg, pY - yOrg, mDSOObjectSize.ngcObject, mDSOObjectSize.ngcObject, Color.White, 1)

            ' DrawPointedStar's points span 0 to twice pSize from its origin, so subtracting the
            ' size from the centre centres the star. For example, a size of 6 at pX 100 puts the
            ' origin at 94 and the star between 94 and 106.
            Case DeepSkyDrawType.meteorShower
                xOrg = pX - mDSOObjectSize.meteorShower
                yOrg = pY - mDSOObjectSize.meteorShower
                DrawPointedStar(mDSOObjectSize.meteorShower, xOrg, yOrg, Color.Yellow)

            ' Same centring as the meteor radiant, but painted white.
            Case DeepSkyDrawType.G2Star
                xOrg = pX - mDSOObjectSize.g2Star
                yOrg = pY - mDSOObjectSize.g2Star
                DrawPointedStar(mDSOObjectSize.g2Star, xOrg, yOrg, Color.White)

            ' No value DrawDSO passes reaches this case; after UtlErr the label step below still
            ' runs.
            Case Else
                UtlErr("Invalid type sent to ObneFen drawDeepSky", "ObneFen drawDeepSky")

        End Select

        'Draw Size if it exists and is requested
        Dim txt As String = Nothing
        ' The label needs pDrawSize plus a magnitude, a size or both. The three checks below are
        ' mutually exclusive, so exactly one sets txt. For example, pSize 12 with pMag 8.4 gives
        ' "sz:12' m:8.4" and pMag alone gives "m:8.4". The "##.0" format drops a leading zero, so
        ' 0.5 prints as ".5".
        If pDrawSize And (Not pMag = NOMAG Or Not pSize = NOSIZE) Then
            If Not pMag = NOMAG And Not pSize = NOSIZE Then
                txt = "sz:" & pSize.ToString & "' m:" & pMag.ToString("##.0")
            End If
            If Not pMag = NOMAG And pSize = NOSIZE Then
                txt = "m:" & pMag.ToString("##.0")
            End If
            If pMag = NOMAG And Not pSize = NOSIZE Then
                txt = "sz:" & pSize.ToString & "'"
            End If
            ' The label sits at a fixed offset up and to the left of the centre, whatever the
            ' marker's size.
            draw.ValrilinPrintText(txt, pX - 35, pY - 27, Color.Yellow, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Returns a new bitmap of exactly the target size with the source scaled to fit inside it
    ''' without distortion and centred; the caller owns and must dispose the result. For example, a
    ''' 40 by 20 source into 16 by 16: the target aspect 1 is below the source's 2, so height
    ''' becomes floor(0.5 * 16) = 8 and y becomes floor((16 - 8) / 2) = 4, drawing 16 by 8 at row 4.
    ''' A zero target size makes the Bitmap constructor throw.
    ''' </summary>
    Private Function ResizeImage(bmSource As Bitmap, TargetWidth As Integer, TargetHeight As Integer) As Bitmap

        ' A new 32-bit ARGB bitmap starts fully transparent, so the bands left around the fitted
        ' image are transparent when drawn onto the chart.
        Dim bm As New Bitmap(TargetWidth, TargetHeight, PixelFormat.Format32bppArgb)

        ' Image and Target aspect ratios
        Dim sourceAspect As Single = CSng(bmSource.Width / bmSource.Height)
        ' Both ratios are width over height; when they are equal the source fills the target and x
        ' and y stay 0.
        Dim targetAspect As Single = CSng(bm.Width / bm.Height)

        'X and Y positions, Width and Height values
        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim nWidth As Integer = bm.Width
        Dim nHeight As Integer = bm.Height

        'Check if resize is needed at all
        If targetAspect <> sourceAspect Then

            'Resize to target WIDTH
            If targetAspect > sourceAspect Then
                ' The target is relatively wider, so full height is kept, width is scaled, and x
                ' centres the result horizontally.
                nWidth = Convert.ToInt32(Math.Floor(sourceAspect * nHeight))
                x = Convert.ToInt32(Math.Floor(CDbl((bm.Width - nWidth) / 2)))
            Else
                'Resize to target HEIGHT
                nHeight = Convert.ToInt32(Math.Floor((1 / sourceAspect) * nWidth))
                ' The target is relatively taller, so full width is kept, height is scaled, and y
                ' centres the result vertically.
                y = Convert.ToInt32(Math.Floor(CDbl((bm.Height - nHeight) / 2)))
            End If
        End If

        ' The high-quality settings apply only to this private Graphics; the shared chart Graphics
        ' keeps its speed settings.
        Using grWrite = Graphics.FromImage(bm)
            grWrite.CompositingQuality = CompositingQuality.HighQuality
            grWrite.InterpolationMode = InterpolationMode.HighQualityBicubic
            grWrite.PixelOffsetMode = PixelOffsetMode.HighQuality
            grWrite.SmoothingMode = SmoothingMode.AntiAlias
            grWrite.CompositingMode = CompositingMode.SourceOver
            grWrite.DrawImage(bmSource, x, y, nWidth, nHeight)
        End Using

        Return bm

    End Function

    ''' <summary>
    ''' Fills a five-pointed star whose points lie on a circle of radius pSize around (pSize, pSize)
    ''' in local coordinates, with pX, pY as the top-left of its bounding square. Starting at the
    ''' top (-90 degrees) and stepping 144 degrees visits every second vertex of a pentagon, so the
    ''' edges cross. Under FillPolygon's default alternate fill mode, the inner pentagon is left
    ''' unfilled.
    ''' </summary>
    Private Sub DrawPointedStar(pSize As Integer, pX As Integer, pY As Integer, pColour As Color)

        Dim point(0 To 4) As Point
        Using brush = New SolidBrush(pColour)
            Dim angle As Double = -Math.PI / 2
            Dim dAngle As Double = 4 * Math.PI / 5
            For i As Integer = 0 To 4
                point(i).X = CInt(pSize + pSize * Math.Cos(angle))
                point(i).Y = CInt(pSize + pSize * Math.Sin(angle))
                angle += dAngle
            Next i
            ' The translation moves the local points to pX, pY. ResetTransform then clears the
            ' whole transform, so any transform set on mGraphics elsewhere is removed as well.
            mGraphics.TranslateTransform(pX, pY)
            mGraphics.FillPolygon(brush, point)
            mGraphics.ResetTransform()
        End Using

    End Sub

    ''' <summary>
    ''' Switches to an inverted palette. It reloads the replaceable star sprites and moon0 to
    ''' moon100 from resources, then swaps pure black and pure white pixels in them. The old bitmaps
    ''' are disposed first, so outside references to the public moon fields no longer point at live
    ''' images. Any exception is reported in a message box rather than rethrown.
    ''' </summary>
    Public Sub SetBlackOnWhiteColours()
        Try
            chartBlackAndWhite = True
            starBmpMagMn1.Dispose()
            starBmpMag0.Dispose()
            starBmpMag1.Dispose()
            starBmpMag2.Dispose()
            starBmpMag3.Dispose()
            starBmpMag4.Dispose()
            starBmpMag5.Dispose()
            starBmpMag6.Dispose()
            starBmpMag7.Dispose()
            starBmpMag8.Dispose()
            moon0.Dispose()
            moon7.Dispose()
            moon10.Dispose()
            moon20.Dispose()
            moon30.Dispose()
            moon40.Dispose()
            moon50.Dispose()
            moon60.Dispose()
            moon70.Dispose()
            moon80.Dispose()
            moon90.Dispose()
            moon100.Dispose()

            ' Fresh copies are taken so the flip below rewrites bitmaps this class owns.
            starBmpMagMn1 = New Bitmap(My.Resources.starMagMn1)
            starBmpMag0 = New Bitmap(My.Resources.starMag0)
            starBmpMag1 = New Bitmap(My.Resources.StarMag1)
            starBmpMag2 = New Bitmap(My.Resources.StarMag2)
            starBmpMag3 = New Bitmap(My.Resources.StarMag3)
            starBmpMag4 = New Bitmap(My.Resources.StarMag4)
            starBmpMag5 = New Bitmap(My.Resources.StarMag5)
            starBmpMag6 = New Bitmap(My.Resources.StarMag6)
            starBmpMag7 = New Bitmap(My.Resources.StarMag6)
            starBmpMag8 = New Bitmap(My.Resources.StarMag6)
            moon0 = New Bitmap(My.Resources.moon_0)
            moon7 = New Bitmap(My.Resources.moon_7)
            moon10 = New Bitmap(My.Resources.moon_10)
            moon20 = New Bitmap(My.Resources.moon_20)
            moon30 = New Bitmap(My.Resources.moon_30)
            moon40 = New Bitmap(My.Resources.moon_40)
            moon50 = New Bitmap(My.Resources.moon_50)
            moon60 = New Bitmap(My.Resources.moon_60)
            moon70 = New Bitmap(My.Resources.moon_70)
            moon80 = New Bitmap(My.Resources.moon_80)
            moon90 = New Bitmap(My.Resources.moon_90)
            moon100 = New Bitmap(My.Resources.moon_100)

            ' Pixels made transparent here have zero alpha, so they no longer match the opaque
            ' black or white that FlipBlackWhitePixels looks for and are left alone by the flip.
            starBmpMagMn1.MakeTransparent()
            starBmpMag0.MakeTransparent()
            starBmpMag1.MakeTransparent()
            starBmpMag2.MakeTransparent()
            starBmpMag3.MakeTransparent()
            starBmpMag4.MakeTransparent()
            starBmpMag5.MakeTransparent()
            starBmpMag6.MakeTransparent()
            starBmpMag7.MakeTransparent()
            starBmpMag8.MakeTransparent()

            FlipBlackWhitePixels(starBmpMagMn1)
            FlipBlackWhitePixels(starBmpMag0)
            FlipBlackWhitePixels(starBmpMag1)
            FlipBlackWhitePixels(starBmpMag2)
            FlipBlackWhitePixels(starBmpMag3)
            FlipBlackWhitePixels(starBmpMag4)
            FlipBlackWhitePixels(starBmpMag5)
            FlipBlackWhitePixels(starBmpMag6)
            ' The moon images are flipped without being made transparent first, so any opaque
            ' black pixels in them turn white.
            FlipBlackWhitePixels(moon0)
            FlipBlackWhitePixels(moon7)
            FlipBlackWhitePixels(moon10)
            FlipBlackWhitePixels(moon20)
            FlipBlackWhitePixels(moon30)
            FlipBlackWhitePixels(moon40)
            FlipBlackWhitePixels(moon50)
            FlipBlackWhitePixels(moon60)
            FlipBlackWhitePixels(moon70)
            FlipBlackWhitePixels(moon80)
            FlipBlackWhitePixels(moon90)
            FlipBlackWhitePixels(moon100)

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "In Sub: " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the normal palette by disposing and reloading the same star and moon sprites as
    ''' SetBlackOnWhiteColours, with no pixel flip. As there, disposing first means earlier
    ''' references to the public moon fields stop pointing at live images, and errors go to a
    ''' message box.
    ''' </summary>
    Public Sub SetDefaultColours()
        Try
            chartBlackAndWhite = False

            starBmpMagMn1.Dispose()
            starBmpMag0.Dispose()
            starBmpMag1.Dispose()
            starBmpMag2.Dispose()
            starBmpMag3.Dispose()
            starBmpMag4.Dispose()
            starBmpMag5.Dispose()
            starBmpMag6.Dispose()
            starBmpMag7.Dispose()
            starBmpMag8.Dispose()
            moon0.Dispose()
            moon7.Dispose()
            moon10.Dispose()
            moon20.Dispose()
            moon30.Dispose()
            moon40.Dispose()
            moon50.Dispose()
            moon60.Dispose()
            moon70.Dispose()
            moon80.Dispose()
            moon90.Dispose()
            moon100.Dispose()

            starBmpMagMn1 = New Bitmap(My.Resources.starMagMn1)
            starBmpMag0 = New Bitmap(My.Resources.starMag0)
            starBmpMag1 = New Bitmap(My.Resources.StarMag1)
            starBmpMag2 = New Bitmap(My.Resources.StarMag2)
            starBmpMag3 = New Bitmap(My.Resources.StarMag3)
            starBmpMag4 = New Bitmap(My.Resources.StarMag4)
            starBmpMag5 = New Bitmap(My.Resources.StarMag5)
            starBmpMag6 = New Bitmap(My.Resources.StarMag6)
            starBmpMag7 = New Bitmap(My.Resources.StarMag7)
            starBmpMag8 = New Bitmap(My.Resources.StarMag8)
            moon0 = New Bitmap(My.Resources.moon_0)
            moon7 = New Bitmap(My.Resources.moon_7)
            moon10 = New Bitmap(My.Resources.moon_10)
            moon20 = New Bitmap(My.Resources.moon_20)
            moon30 = New Bitmap(My.Resources.moon_30)
            moon40 = New Bitmap(My.Resources.moon_40)
            moon50 = New Bitmap(My.Resources.moon_50)
            moon60 = New Bitmap(My.Resources.moon_60)
            moon70 = New Bitmap(My.Resources.moon_70)
            moon80 = New Bitmap(My.Resources.moon_80)
            moon90 = New Bitmap(My.Resources.moon_90)
            moon100 = New Bitmap(My.Resources.moon_100)

            ' Star sprites up to magnitude 6 call MakeTransparent with no colour, while magnitudes
            ' 7 and 8 and the moons name black explicitly, as the constructor does for every
            ' sprite.
            starBmpMagMn1.MakeTransparent()
            starBmpMag0.MakeTransparent()
            starBmpMag1.MakeTransparent()
            starBmpMag2.MakeTransparent()
            starBmpMag3.MakeTransparent()
            starBmpMag4.MakeTransparent()
            starBmpMag5.MakeTransparent()
            starBmpMag6.MakeTransparent()
            starBmpMag7.MakeTransparent(Color.Black)
            starBmpMag8.MakeTransparent(Color.Black)
            moon0.MakeTransparent(Color.Black)
            moon7.MakeTransparent(Color.Black)
            moon10.MakeTransparent(Color.Black)
            moon20.MakeTransparent(Color.Black)
            moon30.MakeTransparent(Color.Black)
            moon40.MakeTransparent(Color.Black)
            moon50.MakeTransparent(Color.Black)
            moon60.MakeTransparent(Color.Black)
            moon70.MakeTransparent(Color.Black)
            moon80.MakeTransparent(Color.Black)
            moon90.MakeTransparent(Color.Black)
            moon100.MakeTransparent(Color.Black)

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "In Sub: " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps exactly opaque black and opaque white pixels, leaving greys, colours and transparent
    ''' pixels as they are; for example, (255,128,128,128) is unchanged. The tests compare with
    ''' Color.FromArgb values because Color equality also checks whether a colour is a named known
    ''' colour. GetPixel returns unnamed colours, so a test against Color.Black or Color.White would
    ''' not match.
    ''' </summary>
    Private Shared Sub FlipBlackWhitePixels(ByRef pBmp As Bitmap)
        Try
            Dim i, j As Integer, curCol As Color
            For i = 0 To pBmp.Width - 1
                For j = 0 To pBmp.Height - 1
                    curCol = pBmp.GetPixel(i, j)
                    If curCol = Color.FromArgb(255, 0, 0, 0) Then
                        ' Black being set to White
                        pBmp.SetPixel(i, j, Color.White)
                    ElseIf curCol = Color.FromArgb(255, 255, 255, 255) Then
                        ' White being set to Black
                        pBmp.SetPixel(i, j, Color.Black)
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "In Sub: " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Resolves a class letter and subclass to a colour in three steps: an exact match on both
    ''' columns, then the first row with the same letter, then white. Matching is case-sensitive.
    ''' For example, "K","5" gives (255,210,161). "G","3" has no row, so it falls back to the first
    ''' G row, G0, giving (255,248,252), and "X" gives white.
    ''' </summary>
    Private Sub GetRGBforSpectralType(pTYpe As String, pSubType As String, ByRef pRGB As Color)

        Dim R, G, B As Integer
        Dim found As Boolean = False
        For i = 0 To starSpectralColour.GetUpperBound(0)
            If starSpectralColour(i, 0) = pTYpe And starSpectralColour(i, 1) = pSubType Then
                R = Convert.ToInt32(starSpectralColour(i, 2), CultureInfo.InvariantCulture)
                G = Convert.ToInt32(starSpectralColour(i, 3), CultureInfo.InvariantCulture)
                B = Convert.ToInt32(starSpectralColour(i, 4), CultureInfo.InvariantCulture)
                found = True
            End If
        Next
        If Not found Then
            'The subtype was not in the list, just select the first colour that matches the first character
            For i = 0 To starSpectralColour.GetUpperBound(0)
                ' Column 0 holds a single letter, so comparing its first character is the same as
                ' comparing the whole value.
                If starSpectralColour(i, 0).Substring(0, 1) = pTYpe Then
                    R = Convert.ToInt32(starSpectralColour(i, 2), CultureInfo.InvariantCulture)
                    G = Convert.ToInt32(starSpectralColour(i, 3), CultureInfo.InvariantCulture)
                    B = Convert.ToInt32(starSpectralColour(i, 4), CultureInfo.InvariantCulture)
                    found = True
                    Exit For
                End If
            Next
        End If
        If Not found Then
            R = 255
            G = 255
            B = 255
        End If
        ' Alpha is 255, so the colour written later by SetPixel is fully opaque.
        pRGB = Color.FromArgb(R, G, B)

    End Sub

    ''' <summary>
    ''' Recolours in place every pixel whose red, green or blue channel exceeds 200; darker pixels
    ''' keep their colour. For example, (230,230,230) becomes the spectral colour while
    ''' (150,150,150) stays. DrawStar calls this only on a temporary copy.
    ''' </summary>
    Private Shared Sub ChangStarImageToSpectralColour(ByRef pStarImage As Bitmap, pSpectralCour As Color)

        Dim i, j As Integer, curR, curG, curB, searchRGB As Byte
        searchRGB = 200
        For i = 0 To pStarImage.Width - 1
            For j = 0 To pStarImage.Height - 1
                curR = pStarImage.GetPixel(i, j).R
                curG = pStarImage.GetPixel(i, j).G
                curB = pStarImage.GetPixel(i, j).B
                ' The test uses Or, so a pixel that is bright in any single channel, such as pure
                ' red, is replaced as well.
                If curR > searchRGB Or curG > searchRGB Or curB > searchRGB Then
                    pStarImage.SetPixel(i, j, pSpectralCour)
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Releases every sprite and the Graphics through Dispose(True); the bitmap passed to
    ''' SetGraphicsObject is not disposed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ' Implement IDisposable.
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Disposes whichever star and moon sprites are currently assigned, so those last loaded by
        ' a colour-mode method are the ones released.
        If disposing Then
            starBmpMagMn1.Dispose()
            starBmpMag0.Dispose()
            starBmpMag1.Dispose()
            starBmpMag2.Dispose()
            starBmpMag3.Dispose()
            starBmpMag4.Dispose()
            starBmpMag5.Dispose()
            starBmpMag6.Dispose()
            starBmpMag7.Dispose()
            starBmpMag8.Dispose()
            moon0.Dispose()
            moon7.Dispose()
            moon10.Dispose()
            moon20.Dispose()
            moon30.Dispose()
            moon40.Dispose()
            moon50.Dispose()
            moon60.Dispose()
            moon70.Dispose()
            moon80.Dispose()
            moon90.Dispose()
            moon100.Dispose()
            moon110.Dispose()
            moon120.Dispose()
            moon130.Dispose()
            moon140.Dispose()
            moon150.Dispose()
            moon160.Dispose()
            moon170.Dispose()
            moon180.Dispose()
            moon190.Dispose()
            moon193.Dispose()
            ucac4StarBmpMagMn1.Dispose()
            ucac4StarBmpMag0.Dispose()
            ucac4StarBmpMag1.Dispose()
            ucac4StarBmpMag2.Dispose()
            ucac4StarBmpMag3.Dispose()
            ucac4StarBmpMag4.Dispose()
            ucac4StarBmpMag5.Dispose()
            ucac4StarBmpMag6.Dispose()
            ucac4StarBmpMag7.Dispose()
            ucac4StarBmpMag8.Dispose()
            ucac4StarBmpMag9.Dispose()
            ucac4StarBmpMag10.Dispose()
            ucac4StarBmpMag11.Dispose()
            ucac4StarBmpMag12.Dispose()
            ucac4StarBmpMag13.Dispose()
            ucac4StarBmpMag14.Dispose()
            ucac4StarBmpMag15.Dispose()
            ucac4StarBmpMag16.Dispose()
            cometBmp.Dispose()
            sunImg.Dispose()

            If mGraphics IsNot Nothing Then
                mGraphics.Dispose()
                mGraphics.Dispose()
            End If
        End If
    End Sub

End Class
