' Filters and describes objects from an NGC2021 catalog for charting. ChkNGC2021Filter decides
' whether one object should be plotted by testing magnitude, then size, then object type against
' the caller's settings, and returns False at the first rejection. The two getNGC2021Description
' overloads build the same comma-separated text, one from the in-memory pos array by index and one
' from a DataRow. Both look up the status label in ChartObjectsDataSets.NGC2021Types.
Namespace EvroRio

Public Class NGC2021

    Public Sub New()

    End Sub
    ''' <summary>
    ''' The filter flags arrive as separate arguments, so no settings state is kept between calls.
    ''' Only the exact string "N" turns the filter off; any other value applies every check below.
    ''' </summary>
    Public Function ChkNGC2021Filter(ByVal pMag As Double, ByVal pXSize As Double, ByVal pYSize As Double, ByVal pStatusType As Integer,
                           ByVal pSubType As String, ByVal pNGCFilterActive As String,
                           ByVal pNGCShowIfSmallerThan As Boolean, ByVal pNGCShowIfDimmerThan As Boolean,
                           ByVal pNGCExcludeUnknownBrightness As Boolean, ByVal pNGCBrightThreshold As Integer,
                           ByVal pNGCExcludeUnknownSize As Boolean, ByVal pNGCSizeThreshold As Integer,
                           ByVal pNGCIncludeStars As Boolean, ByVal pNGCIncludeGlobClusters As Boolean,
                            ByVal pNGCIncludeGalaxies As Boolean, ByVal pNGCIncludeNebs As Boolean,
                            ByVal pNGCIncludeOpenClusters As Boolean, ByVal pNGCIncludePnebs As Boolean,
                            ByVal pNGCIncludeOther As Boolean) As Boolean

        'default is to show everything
        If pNGCFilterActive = "N" Then
            Return True
        End If
        Dim maxDimension As Double
        ' A magnitude of exactly zero is taken as unknown brightness, not as a very bright object.
        If pMag = 0 Then
            'not isknown brightness
            If pNGCExcludeUnknownBrightness Then
                Return False
            End If
        Else
            'known brightness
            If pNGCShowIfDimmerThan And (pMag > pNGCBrightThreshold) Then
                Return False
            End If
        End If
        ' Only the larger axis counts. For example, sizes 3 and 8 give 8, which is rejected when
        ' pNGCShowIfSmallerThan is set and the threshold is 10.
        maxDimension = System.Math.Max(pXSize, pYSize)

        ' Size is unknown only when both axes are zero.
        If maxDimension = 0 Then
            'unknown dimensions
            If pNGCExcludeUnknownSize = True Then
                Return False
            End If
        Else
            'known dimenstions
            If pNGCShowIfSmallerThan And (maxDimension < pNGCSizeThreshold) Then
                Return False
            End If
        End If
        '  here if object passed base filters
        'galaxy ! 1
        'open cl @ 4
        'globular cl @ 5
        'nebula  ' 2, 6
        'planetary neb @ 3
        '  other ' 7, 8, 10
        '  stars @ 9
        Select Case pStatusType
            Case CatalogModule.NGC2021_Types.Galaxy
                If pNGCIncludeGalaxies = False Then Return False
            Case CatalogModule.NGC2021_Types.Neb, CatalogModule.NGC2021_Types.Neb2
                If pNGCIncludeNebs = False Then Return False
            Case CatalogModule.NGC2021_Types.Pneb
                If pNGCIncludePnebs = False Then Return False
            Case CatalogModule.NGC2021_Types.oCluster
                If pNGCIncludeOpenClusters = False Then Return False
            Case CatalogModule.NGC2021_Types.gCluster
                If pNGCIncludeGlobClusters = False Then Return False
            Case CatalogModule.NGC2021_Types.Star
                If pNGCIncludeStars = False Then Return False
            ' These types share the "other" switch with every status that has no case of its own
            ' below.
            Case CatalogModule.NGC2021_Types.G2Star, CatalogModule.NGC2021_Types.NonExistent, CatalogModule.NGC2021_Types.Dark
                If pNGCIncludeOther = False Then Return False
            Case Else
                If pNGCIncludeOther = False Then Return False
        End Select
        ' if here, we have something to plot
        Return True
    End Function

    ''' <summary>
    ''' The status label is found by converting each type code to an integer and matching it to the
    ''' entry's Status. The first match is used. If nothing matches, the text starts directly with
    ''' ", type".
    ''' </summary>
    Public Function getNGC2021Description(ByVal pIndex As Integer) As String
        getNGC2021Description = ""
        'find object in NGC2021Type Array based on the status value
        For Each DS As ChartObjectsDataSets.NGC2021Type In ChartObjectsDataSets.NGC2021Types
            If CInt(DS.code) = ChartObjectsDataSets.NGC2021.pos(pIndex).Status Then
                getNGC2021Description = DS.Description
                Exit For
            End If
        Next

        getNGC2021Description = getNGC2021Description & ", type " & ChartObjectsDataSets.NGC2021.pos(pIndex).Type
        getNGC2021Description = getNGC2021Description & ", mag " & ChartObjectsDataSets.NGC2021.pos(pIndex).VMAG.ToString
        getNGC2021Description = getNGC2021Description & ", size " & ChartObjectsDataSets.NGC2021.pos(pIndex).Xsize.ToString
        ' The second dimension and the distance are shown only when positive. The ".00" format
        ' writes 0.5 as ".50" and 3.5 as "3.50".
        If ChartObjectsDataSets.NGC2021.pos(pIndex).Ysize > 0 Then
            getNGC2021Description = getNGC2021Description & " by " & ChartObjectsDataSets.NGC2021.pos(pIndex).Ysize.ToString
        End If
        If ChartObjectsDataSets.NGC2021.pos(pIndex).DistMPC > 0 Then
            getNGC2021Description = getNGC2021Description & ", distance " & ChartObjectsDataSets.NGC2021.pos(pIndex).DistMPC.ToString(".00") & " Mpc"
        End If
    End Function

    ''' <summary>
    ''' This overload matches Status as a string and does not stop at the first hit, so the last
    ''' matching type's label is used.
    ''' </summary>
    Public Function getNGC2021Description(ByVal pRow As DataRow) As String
        getNGC2021Description = ""
        Dim sob As String
        Dim XsizeString As String = pRow("Xsize").ToString & ""
        ' A DBNull Ysize becomes an empty string here, so the " by " part is skipped. A stored
        ' zero is still appended, unlike the index overload.
        Dim YsizeString As String = pRow("Ysize").ToString
        If YsizeString Is Nothing Then YsizeString = ""
        Dim distString As String = pRow("DistMPC").ToString & ""
        Dim distance As Single = 0.0
        If YsizeString.Length > 0 Then XsizeString = XsizeString & " by " & pRow("Ysize").ToString
        For Each DS As ChartObjectsDataSets.NGC2021Type In ChartObjectsDataSets.NGC2021Types
            If DS.code = pRow("Status").ToString Then
                getNGC2021Description = DS.Description
            End If
        Next

        sob = pRow("TYPE").ToString
        getNGC2021Description = getNGC2021Description & ", type " & sob
        getNGC2021Description = getNGC2021Description & ", mag " & pRow("VMAG").ToString
        getNGC2021Description = getNGC2021Description & ", size " & XsizeString
        ' The DBNull test repeats the empty-string guard before CSng converts the stored distance.
        If distString.Length > 0 Then
            If Not IsDBNull(pRow("DistMPC")) Then
                distance = CSng(pRow("DistMPC"))
                getNGC2021Description = getNGC2021Description & ", distance " & distance.ToString(".00") & " Mpc"
            End If
        End If

    End Function

End Class
End Namespace
