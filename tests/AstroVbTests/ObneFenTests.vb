Imports System.Drawing
Imports System.Windows.Forms
Imports ObneFen
Imports Xunit

Public Class ObneFenTests

    <Fact>
    Public Sub AltAzGraphDrawsTheLineAndTheNightWhereThePointsSay()
        ' With no border, no title and no altitude labels, the plot is 240 px for 24 hours and
        ' 90 px for 90 degrees: hour h is at x = (h - 12) * 10, altitude a at y = 90 - a.
        Dim pic As New PictureBox With {.Width = 241, .Height = 91 + AltAzGraph.HOUR_LABEL_HEIGHT}
        Dim graph As New AltAzGraph(pic, "", Color.Black, Color.Blue, Color.Cyan, Color.Red,
                                    Color.White, Color.DeepSkyBlue, Color.Gray, Color.White)
        graph.ShowAltitudeValues = False
        graph.BorderSize = 0
        graph.Init12to12AltAzChart(5.5, 19.5, False, False, False)
        Dim points(24, 2) As Single
        For i As Integer = 0 To 24
            points(i, 0) = 12 + i
            points(i, 1) = 20 + 2 * i
            points(i, 2) = 15 * i
        Next
        graph.PlotXYPoints = points
        graph.DrawAltAzChart(5.5, 19.5, False, False, False, False)

        Dim bmp = DirectCast(pic.Image, Bitmap)
        ' 18:30 is day, 00:30 is night (sunset 19:30 to sunrise 05:30), 08:30 is day again.
        Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(65, 12).ToArgb())
        Assert.Equal(Color.Gray.ToArgb(), bmp.GetPixel(125, 12).ToArgb())
        Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(205, 12).ToArgb())
        ' The line: 33 degrees at 18:30 and 45 degrees at 00:30.
        Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(65, 57).ToArgb())
        Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(125, 45).ToArgb())
    End Sub

    <Fact>
    Public Sub DrawDSODrawsTheCometFromItsResourceWithBlackMadeTransparent()
        Using bmp As New Bitmap(40, 40), dco As New DrawConstObject()
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.Blue)
            End Using
            Dim sizes As New DrawConstObject.DSOSizes With {.comet = 16}
            dco.SetGraphicsObject(bmp, sizes)
            dco.DrawDSO(DrawConstObject.DSOCatalogue.Comet, "CMT", False, 20, 20)

            Dim centre = bmp.GetPixel(20, 20)
            Assert.True(centre.R > 200 And centre.G > 200 And centre.B > 200, centre.ToString())
            ' The corner of the 16 px square lies outside the disc, where the image is black.
            Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(12, 12).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub DrawStarKeepsEachStarsOwnColourAndImage()
        Using bmp As New Bitmap(40, 40), dco As New DrawConstObject()
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.Blue)
            End Using
            dco.SetGraphicsObject(bmp, New DrawConstObject.DSOSizes())
            ' An M star is orange; the next star of that magnitude with no type stays white.
            dco.DrawStar(2, 10, 10, "M")
            dco.DrawStar(2, 30, 10)
            Assert.True(bmp.GetPixel(10, 10).B < 200, bmp.GetPixel(10, 10).ToString())
            Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(30, 10).ToArgb())

            ' Back from black on white, magnitude 8 is its own 3 px disc again, not magnitude 6's
            ' 5 px one: the top row of its 5 px image is transparent.
            dco.SetBlackOnWhiteColours()
            dco.SetDefaultColours()
            dco.DrawStar(8, 20, 30)
            Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(20, 30).ToArgb())
            Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(19, 28).ToArgb())
        End Using
    End Sub

End Class
