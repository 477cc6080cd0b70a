' Draws text, lines, shapes and points onto a Bitmap through one GDI+ Graphics object.
' SetGraphicsObject must be called first: every drawing method checks the set flag and throws the
' shared InvalidOperationException until it has run. Each drawing call creates and disposes its
' own pen or brush, so between calls the class keeps only the Graphics, the default font and a
' current pen position. ValrilinDrawLine and ValrilinDrawPoint update that position, and
' ValrilinDrawLineTo both draws from it and updates it. The distance helpers and
' ImageFromByteArray do not use the Graphics.
Imports System
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Windows

Public Class DrawGraphics

  Private mGraphics As Graphics
  ''' <summary>
  ''' Only SetGraphicsObject sets this, and nothing resets it, so once it is True it stays True.
  ''' </summary>
  Private mGrphicsSet As Boolean = False
  ''' <summary>
  ''' This pattern is used only when the dash style is Dash and the caller passes no pattern. GDI+
  ''' measures these lengths in multiples of the pen width.
  ''' </summary>
  Private ReadOnly gDefaultDashPattern As Single() = {5, 5} '  pixels on / pixels off..
  ''' <summary>
  ''' One exception instance is made per DrawGraphics and rethrown by every guard, so its stack
  ''' trace shows the most recent throw.
  ''' </summary>
  Private ReadOnly graphicsObjectNotSet As Exception = New InvalidOperationException("The graphics object has not been set.")
  ''' <summary>
  ''' This is the current pen position. Only ValrilinDrawLine, ValrilinDrawLineTo and
  ''' ValrilinDrawPoint move it. It starts at 0,0, so a first ValrilinDrawLineTo starts from the
  ''' origin.
  ''' </summary>
  Public VALRILINCurrentX As Integer = 0
  Public VALRILINCurrentY As Integer = 0
  Private Const FONT_NAME As String = "Microsoft Sans Serif"
  Private Const FONT_SIZE As Single = 9.75
  Private Const FONT_STYLE As FontStyle = FontStyle.Regular
  ''' <summary>
  ''' Used whenever ValrilinPrintText gets no font. It is created once per instance.
  ''' </summary>
  Private ReadOnly defaultFont As Font = New Font(FONT_NAME, FONT_SIZE, FONT_STYLE)

  ReadOnly Property GraphicsObject() As Graphics
    Get
      Return mGraphics
    End Get
  End Property

  ''' <summary>
  ''' The Graphics draws straight into bmp, so the caller keeps the bitmap and sees each drawing
  ''' call in it. The settings favour speed, with no antialiasing and nearest-neighbour scaling.
  ''' </summary>
  Public Sub SetGraphicsObject(ByVal bmp As Bitmap)
    ' The previous Graphics is disposed before it is replaced, so switching bitmaps frees the old
    ' handle.
    If mGraphics IsNot Nothing Then mGraphics.Dispose()
    mGraphics = Graphics.FromImage(bmp)
    mGraphics.CompositingMode = CompositingMode.SourceOver
    mGraphics.CompositingQuality = CompositingQuality.HighSpeed
    mGraphics.InterpolationMode = InterpolationMode.NearestNeighbor
    mGraphics.SmoothingMode = SmoothingMode.HighSpeed
    mGraphics.PixelOffsetMode = PixelOffsetMode.HighSpeed

    mGrphicsSet = True
  End Sub

  Public Sub ValrilinPrintText(ByVal str As String, ByVal x As Integer, ByVal y As Integer, ByVal colour As Color, Optional ByVal pFont As Font = Nothing)
    If mGrphicsSet = False Then
      Throw graphicsObjectNotSet
    End If
    ' The brush exists only for this call and is disposed after the string is drawn.
    Using fontBrush As New SolidBrush(colour)
      If pFont Is Nothing Then
        mGraphics.DrawString(str, defaultFont, fontBrush, x, y)
      Else
        mGraphics.DrawString(str, pFont, fontBrush, x, y)
      End If
    End Using
  End Sub

  Public Sub ValrilinFillRectangle(ByVal x As Integer, ByVal y As Integer,
                              ByVal width As Integer, ByVal height As Integer, ByVal colour As Color)
    If mGrphicsSet = False Then
      Throw graphicsObjectNotSet
    End If
    Using lBrush As New SolidBrush(colour)
      mGraphics.FillRectangle(lBrush, x, y, width, height)
    End Using
  End Sub

  Public Sub ValrilinEmptyRectangle(ByVal x As Integer, ByVal y As Integer,
                               ByVal width As Integer, ByVal height As Integer, ByVal colour As Color, Optional ByVal pLineWidth As Integer = 1)
    If mGrphicsSet = False Then
      Throw graphicsObjectNotSet
    End If
    ' pLineWidth sets the pen thickness. The default of 1 gives a one-pixel outline.
    Using lPen As New Pen(colour, pLineWidth)
      ' The outline's right and bottom edges lie at x+width and y+height. It therefore covers one
      ' pixel more each way than ValrilinFillRectangle given the same size.
      mGraphics.DrawRectangle(lPen, x, y, width, height)
    End Using
  End Sub

  Public Sub ValrilinDrawPolygon(ByVal lpoints() As Point, ByVal colour As Color, Optional ByVal pLineWidth As Integer = 1)

    If mGrphicsSet = False Then Throw graphicsObjectNotSet
    Using lPen As New Pen(colour, pLineWidth)
      mGraphics.DrawPolygon(lPen, lpoints)
    End Using
  End Sub

  Public Sub ValrilinFillPolygon(ByVal lpoints() As Point, ByVal colour As Color, Optional ByVal pLineWidth As Integer = 1)

    If mGrphicsSet = False Then Throw graphicsObjectNotSet
    Using lBrush As New SolidBrush(colour)
      mGraphics.FillPolygon(lBrush, lpoints)
    End Using

  End Sub

  Public Sub ValrilinDrawLine(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer,
                         ByVal colour As Color, Optional ByVal pLineWidth As Integer = 1, Optional ByVal pDashStyle As Drawing2D.DashStyle = DashStyle.Solid, Optional ByVal pDashPattern As Single() = Nothing)

    If mGrphicsSet = False Then
      Throw graphicsObjectNotSet
    End If
    Using lPen As New Pen(colour, pLineWidth) With {.DashStyle = pDashStyle}
      ' pDashPattern matters only for DashStyle.Dash. Any other style uses its built-in pattern
      ' and ignores the argument.
      If pDashStyle = DashStyle.Dash Then
        If pDashPattern Is Nothing Then
          lPen.DashPattern = gDefaultDashPattern
        Else
          lPen.DashPattern = pDashPattern
        End If
      End If
      mGraphics.DrawLine(lPen, x1, y1, x2, y2)
      ' The end point becomes the current position, so a following ValrilinDrawLineTo continues
      ' from here.
      VALRILINCurrentX = x2
      VALRILINCurrentY = y2
    End Using

  End Sub

  Public Sub ValrilinDrawLineTo(ByVal x As Integer, ByVal y As Integer,
                           ByVal colour As Color, Optional ByVal pLineWidth As Integer = 1, Optional ByVal pDashStyle As Drawing2D.DashStyle = DashStyle.Solid, Optional ByVal pDashPattern As Single() = Nothing)

    If mGrphicsSet = False Then
      Throw graphicsObjectNotSet
    End If
    Using lPen As New Pen(colour, pLineWidth) With {.DashStyle = pDashStyle}
      If pDashStyle = DashStyle.Dash Then
        If pDashPattern Is Nothing Then
          lPen.DashPattern = gDefaultDashPattern
        Else
          lPen.DashPattern = pDashPattern
        End If
      End If
      ' Drawing starts from the stored position, so chained calls form a polyline. For example,
      ' ValrilinDrawLine(0,0,10,10) then ValrilinDrawLineTo(20,0) draws a segment from (10,10) to
      ' (20,0).
      mGraphics.DrawLine(lPen, VALRILINCurrentX, VALRILINCurrentY, x, y)
      VALRILINCurrentX = x
      VALRILINCurrentY = y
    End Using

  End Sub

  ''' <summary>
  ''' Draws a cardinal spline through lpoints from the first point over pSegments segments, so
  ''' pSegments + 1 points are joined; the points after them only shape the last segment's bend.
  ''' </summary>
  Public Sub ValrilinDrawCurve(ByVal lpoints() As Point, ByVal colour As Color, ByVal pSegments As Integer, Optional ByVal pLineWidth As Integer = 1, Optional ByVal pTension As Single = 0.5)

    If mGrphicsSet = False Then Throw graphicsObjectNotSet
    Using lPen As New Pen(colour, pLineWidth)
      ' Drawing starts at offset 0. A tension of 0 gives straight segments, and larger values bend
      ' the curve more.
      mGraphics.DrawCurve(lPen, lpoints, 0, pSegments, pTension)
    End Using

  End Sub

  Public Sub ValrilinDrawPoint(ByVal x As Integer, ByVal y As Integer, ByVal colour As Color, Optional ByVal pSize As Integer = 2)

    If mGrphicsSet = False Then
      Throw graphicsObjectNotSet
    End If
    Using lBrush As New SolidBrush(colour)
      ' x,y is the top-left of the dot's bounding box, not its centre. At (10,10) with pSize 2 the
      ' dot covers the box from 10 to 12.
      mGraphics.FillEllipse(lBrush, x, y, pSize, pSize)
      VALRILINCurrentX = x
      VALRILINCurrentY = y
    End Using

  End Sub

  Public Sub ValrilinDrawCircle(ByVal xc As Integer, ByVal yc As Integer, ByVal radius As Integer, ByVal colour As Color,
                           Optional ByVal pDashStyle As Drawing2D.DashStyle = DashStyle.Solid, Optional ByVal pDashPattern As Single() = Nothing)

    If mGrphicsSet = False Then
      Throw graphicsObjectNotSet
    End If
    Using lPen As New Pen(colour) With {.DashStyle = pDashStyle}
      If pDashStyle = DashStyle.Dash Then
        If pDashPattern Is Nothing Then
          lPen.DashPattern = gDefaultDashPattern
        Else
          lPen.DashPattern = pDashPattern
        End If
      End If
      ' The centre and radius become a bounding box. For example, xc=50, yc=40, radius=10 gives a
      ' box at (40,30) of size 20 by 20.
      mGraphics.DrawEllipse(lPen, xc - radius, yc - radius, radius * 2, radius * 2)
    End Using
  End Sub

  Public Sub ValrilinClear(ByVal pColour As Color)
    If mGrphicsSet = False Then
      Throw graphicsObjectNotSet
    End If
    ' The whole bitmap is filled with pColour. The current pen position is left unchanged.
    mGraphics.Clear(pColour)
  End Sub

  Public Sub ValrilinFillCircle(ByVal xc As Integer, ByVal yc As Integer, ByVal radius As Integer, ByVal colour As Color)

    If mGrphicsSet = False Then
      Throw graphicsObjectNotSet
    End If
    Using lBrush As New SolidBrush(colour)
      mGraphics.FillEllipse(lBrush, xc - radius, yc - radius, radius * 2, radius * 2)
    End Using

  End Sub

  ''' <summary>
  ''' Unlike the circle methods, xc and yc are the top-left corner of the bounding box. height comes
  ''' before width here, but DrawEllipse receives width then height.
  ''' </summary>
  Public Sub ValrilinDrawElipse(ByVal xc As Integer, ByVal yc As Integer, ByVal height As Integer, ByVal width As Integer, ByVal colour As Color)
    If mGrphicsSet = False Then
      Throw graphicsObjectNotSet
    End If
    Using lPen As New Pen(colour)
      mGraphics.DrawEllipse(lPen, xc, yc, width, height)
    End Using
  End Sub

  ''' <summary>
  ''' This uses the same corner-based box and height/width order as ValrilinDrawElipse.
  ''' </summary>
  Public Sub ValrilinFillElipse(ByVal xc As Integer, ByVal yc As Integer, ByVal height As Integer, ByVal width As Integer, ByVal colour As Color)
    If mGrphicsSet = False Then
      Throw graphicsObjectNotSet
    End If
    Using lBrush As New SolidBrush(colour)
      mGraphics.FillEllipse(lBrush, xc, yc, width, height)
    End Using
  End Sub

  Public Function DistanceBetweenPoints(ByVal p1 As Point, ByVal p2 As Point) As Single
    ' This is the Euclidean distance. For example, (0,0) and (3,4) give sqrt(9+16) = 5. Abs does
    ' not change the result because each difference is squared.
    Return CSng(Math.Sqrt(Math.Pow(Math.Abs(p2.X - p1.X), 2) + Math.Pow(Math.Abs(p2.Y - p1.Y), 2)))
  End Function

  ''' <summary>
  ''' This gives the same result as the Point overload, taking separate coordinates.
  ''' </summary>
  Public Function DistanceBetweenPoints(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Single
    Return CSng(Math.Sqrt(Math.Pow(Math.Abs(X2 - X1), 2) + Math.Pow(Math.Abs(Y2 - Y1), 2)))
  End Function

  ''' <summary>
  ''' The method is Shared, so it can be called without an instance or a Graphics object.
  ''' </summary>
  Public Shared Function ImageFromByteArray(ByVal pBytes() As Byte) As Image
    Using ms As New IO.MemoryStream(pBytes, 0, pBytes.Length)
      ms.Write(pBytes, 0, pBytes.Length)
      ' Write leaves the stream position at the end. Rewinding lets Image.FromStream read from the
      ' first byte.
      ms.Position = 0
      Using img As Image = Image.FromStream(ms, True)
        ' GDI+ needs the source stream to stay open for the image's lifetime. Copying into a new
        ' Bitmap lets both the stream and img be disposed, and the copy is still usable.
        Return New Bitmap(img)
      End Using
    End Using
  End Function

End Class
