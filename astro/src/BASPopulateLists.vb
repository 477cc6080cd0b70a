' Turns bundled astronomy data into typed lists for the rest of the program, with one public
' method per catalogue. Most methods get a DataTable from the shared GetXMLData instance, map each
' DataRow into a list item in table order, and return the list. The constellation reader loads its
' XML file into a DataSet itself, and the comet reader parses a fixed-width text file line by
' line. The filtered lookups pick one query by a precedence rule: a number wins over a
' constellation or type, and with no filter the whole file is read.
Imports EvroRio
Imports System.IO
Imports System.Globalization

Namespace astro

''' <summary>
''' Columns read through CStr, CInt, CSng or CDbl must hold a convertible, non-null value, or an
''' InvalidCastException ends the whole call. Columns read as ToString() &amp; "" turn DBNull into
''' an empty string instead.
''' </summary>
Public Class BASPopulateLists

    ''' <summary>
    ''' Created once in the constructor and shared by every method except getAllBrightestStars and
    ''' getAllG2VStarsAsList, which each build their own GetXMLData.
    ''' </summary>
    Private ReadOnly xml As GetXMLData

    Public Sub New()

        xml = New GetXMLData()

    End Sub


    ''' <summary>
    ''' Reads the file straight into a local DataSet instead of going through GetXMLData. The
    ''' DataSet is disposed when the Using block exits, after the list has been built.
    ''' </summary>
    Public Function getAllConstellationShortList() As List(Of ConstellationShortList)

        Using ds As New DataSet

            Dim constList As New List(Of ConstellationShortList)
            ' This relative path is resolved against the executable's folder, not the
            ' process's current directory.
            Dim constAbrXMLFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DAL/constellations.xml")

            ' Without a schema, ReadXml infers the tables from the file. The numeric fields below
            ' are therefore converted from their stored values by CSng and CInt.
            ds.ReadXml(constAbrXMLFile)

            Dim dataTable As DataTable

            ' Retrieve the first table in the dataset.
            dataTable = ds.Tables(0)

            For Each row As DataRow In dataTable.Rows

                ' ToString() turns a DBNull messier_objects or first_mag_stars into an empty
                ' string, so those two columns may be blank. Name, code, the span flag, the
                ' midpoints and the area must always be present.
                Dim co As New ConstellationShortList(CStr(row("name")), CStr(row("code")), CStr(row("span_ra_0hr_yn")), CSng(row("ra_mid_point")), CSng(row("dec_mid_point"))) With {
                    .messierObjects = If(row("messier_objects").ToString(), ""),
                    .areaSqDegrees = CInt(row("area_sq_degrees")),
                    .firstMagStars = If(row("first_mag_stars").ToString(), "")
                }

                constList.Add(co)
            Next

            dataTable.Dispose()

            Return constList

        End Using

    End Function
    Public Function getAllBrightestStars() As List(Of BrightestStarsList)

        Dim bright As New List(Of BrightestStarsList)
        Dim dataTable As DataTable

        Dim oData As New GetXMLData

        ' Retrieve the first table in the dataset.
        dataTable = oData.getAllXMLDataAsDataTable(oData.BrightestStarsXMLFile)

        For Each row As DataRow In dataTable.Rows

            ' Name and remarks may be missing. The constellation code, V magnitude, letter,
            ' spectral type and the four RA/Dec integers must all convert.
            Dim co As New BrightestStarsList(row("name").ToString() & "", CStr(row("const_code")), CSng(row("V")), CStr(row("letter")), CStr(row("spectral_type")), row("remarks").ToString() & "", CInt(row("ra_hr")), CInt(row("ra_mins")), CInt(row("dec_degs")), CInt(row("dec_mins")))
            bright.Add(co)
        Next

        dataTable.Dispose()

        Return bright

    End Function
    Public Function getAllG2VStarsAsList() As List(Of G2VStars)

        Dim starList As New List(Of G2VStars)
        Dim dataTable As DataTable

        Dim oData As New GetXMLData

        ' Retrieve the first table in the dataset.
        dataTable = oData.getAllXMLDataAsDataTable(oData.G2VStarsXMLFile)

        For Each row As DataRow In dataTable.Rows

            ' The Hipparcos number goes through ToString() & "" before CInt. A null value
            ' therefore becomes "", which still fails the integer conversion.
            Dim co As New G2VStars(CInt(row("hip").ToString() & ""), CStr(row("ra")), CStr(row("dec")), CSng(row("mag")), CStr(row("spectype")))
            starList.Add(co)
        Next

        dataTable.Dispose()

        Return starList

    End Function

    Public Function getAllMeteorShowers() As List(Of MeteorShowersList)

        Dim oList As New List(Of MeteorShowersList)

        Dim dataTable As DataTable = xml.getAllXMLDataAsDataTable(xml.MymeteorShowerXMLFile)

        For Each row As DataRow In dataTable.Rows

            ' Every field here is converted strictly, so a meteor shower row missing any value,
            ' including notes, stops the whole list.
            Dim co As New MeteorShowersList(CStr(row("name")), CStr(row("dateOfMax")), CStr(row("ZHR")), CStr(row("radiantConstellation")), CInt(row("radiantRAHrs")), CInt(row("radiantRAMins")), CStr(row("radiantDecSign")), CInt(row("radiantDecDegs")), CStr(row("notes")))
            oList.Add(co)

        Next

        dataTable.Dispose()

        Return oList

    End Function
    Public Function getAllQuasars() As List(Of QuasarsList)

        Dim oList As New List(Of QuasarsList)

        Dim dataTable As DataTable = xml.getAllXMLDataAsDataTable(xml.BrightQuasarsXMLFile)

        For Each row As DataRow In dataTable.Rows

            ' "m" and "M" are separate columns. DataTable matches column names case-sensitively
            ' first, so each reads its own value.
            Dim co As New QuasarsList(row("Object").ToString() & "", CStr(row("const_code")), CInt(row("RA_Hrs")), CInt(row("RA_Mins")), CSng(row("RA_Secs")), CInt(row("Dec_Degs").ToString() & ""), CInt(row("Dec_Mins")), CInt(row("Dec_Secs")), CStr(row("Dec_Sign")), CStr(row("z")), CSng(row("m")), CSng(row("M")), row("Dist").ToString() & "", row("Notes").ToString() & "")
            oList.Add(co)
        Next

        dataTable.Dispose()

        Return oList

    End Function


    Public Function getAllStarsAsList() As List(Of PPMList)

        Dim starList As New List(Of PPMList)
        Dim dataTable As DataTable

        dataTable = xml.getAllXMLDataAsDataTable(xml.starsXMLFile)

        For Each row As DataRow In dataTable.Rows

            ' Only mag, ra and dec are converted to numbers. The identifier, spectral class, HD
            ' number, remarks, constellation and proper name are kept as text and may be empty.
            Dim star As New PPMList(row("id").ToString() & "", CSng(row("mag").ToString() & ""), row("spect").ToString() & "", CSng(row("ra")), CSng(row("dec")), row("hd").ToString() & "", row("remarks").ToString() & "", row("con").ToString() & "", row("proper").ToString() & "")

            starList.Add(star)

        Next


        Return starList

    End Function


    Public Function getAllCitiesAsList() As List(Of cityList)

        Dim cities As New List(Of cityList)
        Dim dataTable As DataTable


        dataTable = xml.getAllXMLDataAsDataTable(xml.worldCitiesXMLFile)

        For Each row As DataRow In dataTable.Rows

            ' Longitude is passed before latitude, both as Double.
            Dim city As New cityList(CStr(row("country")), CStr(row("city")), CDbl(row("long")), CDbl(row("lat")))
            cities.Add(city)

        Next

        Return cities

    End Function
    ''' <summary>
    ''' Results are appended in a fixed order: bright stars, then Messier, then Caldwell, then NGC.
    ''' Each group appears only when its flag is True, and every enabled group is filtered by the
    ''' same constellation code.
    ''' </summary>
    Public Function getAllConstObjects(ByVal pConstCode As String, ByVal pShowObjectMessier As Boolean, ByVal pShowObjectCaldwell As Boolean, ByVal pShowObjectNGC As Boolean, ByVal pShowBrightStars As Boolean) As List(Of ConstObjectList)

        ' Each enabled section reassigns this variable. The table created here is only what gets
        ' disposed at the end when no flag is set.
        Dim dataTable As New DataTable 'as in the dataset
        Dim objList As New List(Of ConstObjectList)
        Dim cObject As ConstObjectList

        Dim ngcHelper = New EvroRio.NGC2021
        Dim sDesc As String
        Dim dec_degs As Integer
        Dim dec_mins As Integer

        If pShowBrightStars = True Then

            '=== Bright Stars ====
            dataTable = xml.getAllBrightestStarsAsDataTableByConst(pConstCode)


            Dim name As String

            For Each row As DataRow In dataTable.Rows
                'group all of Alpha together in the name field
                If row("name").ToString() = "" Then
                    name = row("letter").ToString() & ""
                Else
                    name = row("name").ToString & " " & row("letter").ToString
                End If
                ' Every bright star is tagged with type "STAR". Its V magnitude is passed as text.
                cObject = New ConstObjectList("Bright Star", name, "STAR", row("V").ToString & "", CInt(row("ra_hr")), CInt(row("ra_mins")), CInt(row("dec_degs")), CInt(row("dec_mins")), row("remarks").ToString() & "")
                objList.Add(cObject)
            Next

        End If

        ' ==== Handle Messiers first as they can be associated with an NGC Object ====

        If pShowObjectMessier = True Then
            dataTable = xml.getAllMessierAsDataTableByConst(pConstCode)

            For Each row As DataRow In dataTable.Rows

                cObject = New ConstObjectList("Messier", CStr(row("nbr")), CStr(row("type")), CStr(row("magnitude")), CInt(row("ra_hrs")), CInt(row("ra_mins")), CInt(row("dec_degrees")), CInt(row("dec_mins")), CStr(row("description")))
                objList.Add(cObject)

            Next

        End If

        '====  Handle Caldwells  =====
        If pShowObjectCaldwell = True Then
            dataTable = xml.getAllCaldwellAsDataTableByConst(pConstCode)
            For Each row As DataRow In dataTable.Rows
                cObject = New ConstObjectList("Caldwell", CStr(row("nbr")), CStr(row("type")), CStr(row("magnitude")), CInt(row("ra_hrs")), CInt(row("ra_mins")), CInt(row("dec_degrees")), CInt(row("dec_mins")), CStr(row("description")))
                objList.Add(cObject)
            Next

        End If
        '==== NGC 2021 ====
        If pShowObjectNGC = True Then
            dataTable = xml.getAllNGC2021AsDataTableByConst(pConstCode)

            Dim objTypes As NGC2021TypeList = xml.getAllNGC2021Types()

            For Each row As DataRow In dataTable.Rows

                ' The description comes from the NGC2021 helper, which is given the whole row.
                sDesc = ngcHelper.getNGC2021Description(row)

                ' ConstObjectList has no separate sign argument, so the sign is folded into the
                ' degrees, or into the minutes when the degrees are zero. For example, DecSign "-"
                ' with DecDegs 5 gives -5.
                If row("DecSign").ToString = "-" Then
                    dec_degs = -CInt(row("DecDegs"))
                    ' When the degrees are zero the minutes carry the sign. DecSign "-", DecDegs 0
                    ' and DecMins 30 give 0 and -30, so a southern object just below the equator
                    ' keeps its sign.
                    dec_mins = If(dec_degs = 0, -CInt(row("DecMins")), CInt(row("DecMins")))
                Else
                    dec_degs = CInt(row("DecDegs"))
                    dec_mins = CInt(row("DecMins"))
                End If

                cObject = New ConstObjectList("NGC", CStr(row("Nbr")), row("TYPE").ToString & "", row("VMAG").ToString() & "", CInt(row("RAHrs")), CInt(row("RAMins")), dec_degs, dec_mins, sDesc)
                objList.Add(cObject)

            Next
        End If


        ' Only the table from the last section that ran is disposed here.
        dataTable.Dispose()

        Return objList

    End Function

#Region "=====  Lists of all objects for form without const restrictions ===="

    ''' <summary>
    ''' pTotal counts every line in the file. pTotalFound counts lines that match the search, even
    ''' if they are later skipped for having neither a number nor a name. Both are reset to zero
    ''' first, so callers get per-call counts.
    ''' </summary>
    Public Function getAllMPCcometList(ByVal pFilename As String, ByVal pSearchValue As String, ByRef pTotal As Integer, ByRef pTotalFound As Integer) As List(Of MPCcometList)

        Dim MPClist As New List(Of MPCcometList)

        pTotal = 0
        pTotalFound = 0

        ' File.ReadLines streams the file, so only one line is held at a time, even for a large
        ' comet file.
        For Each line In File.ReadLines(pFilename)

            pTotal += 1

            ' The search is a case-insensitive substring test under the invariant culture. An
            ' empty search value matches every line. VB's Or and And do not short-circuit, so both
            ' sides are always evaluated.
            If pSearchValue.Length = 0 Or (pSearchValue.Length > 0 And line.ToUpper(CultureInfo.InvariantCulture).Contains(pSearchValue.ToUpper(CultureInfo.InvariantCulture))) Then

                pTotalFound += 1

                ' The first nine characters must parse as an integer, or Convert.ToInt32 throws.
                ' Each Substring also throws when a line is too short for its offset, and the last
                ' field needs at least 169 characters.
                Dim year As Integer = Convert.ToInt32(line.Substring(0, 9).Trim(), CultureInfo.InvariantCulture)
                Dim comp_power As String = line.Substring(9, 1).Trim()
                Dim cnbr As String = line.Substring(10, 4).Trim()
                Dim comet_shortName As String = line.Substring(14, 1).Trim() 'See header for further details


                ' Column 14 holds a one-letter orbit class, replaced by a readable label. A blank
                ' column trims to "" and, like any unlisted letter, becomes "Unknown".
                Select Case comet_shortName
                    Case "C"
                        comet_shortName = "Non-periodic"
                    Case "P"
                        comet_shortName = "Periodic"
                    Case "D"
                        comet_shortName = "Lost"
                    Case "X"
                        comet_shortName = "No orbit"
                    Case Else
                        comet_shortName = "Unknown"
                End Select


                Dim cName As String = line.Substring(15, 7).Trim()  '/ greek letter following the designation or trailing figure in file
                ' A line with neither a comet number nor a name is matched and counted but not
                ' added to the list.
                If cnbr.Length > 0 Or cName.Length > 0 Then

                    ' Each field is cut at a fixed zero-based offset and width, then trimmed.
                    ' Every value stays a string; none is parsed as a number.
                    Dim perihelion_yr As String = line.Substring(24, 4).Trim()  'Year of the post-perihelion passage of the comet in question
                    Dim most_recent_perh_month As String = line.Substring(29, 2).Trim() 'Month of the post-perihelion passage of the comet in question"
                    Dim most_recent_perh_day As String = line.Substring(32, 7).Trim() 'Day of the post-perihelion passage of the comet in question 
                    Dim epoch As String = line.Substring(40, 9).Trim()  'Epoch expressed as year and month. When the epoch month also varies, a slash and the epoch month are added
                    Dim perihelion_dist_au As String = line.Substring(51, 8).Trim()
                    Dim eccentricity As String = line.Substring(61, 8).Trim()
                    Dim arg_of_perihelion_deg As String = line.Substring(71, 8).Trim()
                    Dim long_of_ascn_node_deg As String = line.Substring(81, 8).Trim()
                    Dim orbital_incl_deg As String = line.Substring(91, 4).Trim()
                    Dim absolute_magnitude As String = line.Substring(95, 2).Trim() 'Number of absolute magnitude from the data file
                    Dim surface_brightness As String = line.Substring(97, 2).Trim() 'Surface brightness marking given in the data file
                    Dim absolute_mag_diameters As String = line.Substring(101, 4).Trim() 'Multiple of the 1/1600 parsec diameter indicated by the absolute magnitude data, is the exponent of 1.35. For instance, 1.350 means 106.66 parsecs as the absolute magnitude diameter
                    Dim moid_AU As String = line.Substring(108, 4).Trim() 'Abbreviation of Minimum Orbit Intersection Distance. This accounts for the closest approach of the comet in question. Since the value is simply a decimal number with significance to only the first decimal place, it can be divided into two figures to express other digits
                    Dim perturber As String = line.Substring(112, 56).Trim() 'Gravitational perturbers of the comet.
                    Dim reference As String = line.Substring(169).Trim() 'Reference 

                    Dim mpc As New MPCcometList(year, comp_power, cnbr, comet_shortName, cName, perihelion_yr, most_recent_perh_month, most_recent_perh_day, epoch, perihelion_dist_au, eccentricity, arg_of_perihelion_deg, long_of_ascn_node_deg, orbital_incl_deg, absolute_magnitude, surface_brightness, absolute_mag_diameters, moid_AU, perturber, reference)
                    MPClist.Add(mpc)

                End If
            End If

        Next

        Return MPClist

    End Function

    Public Function getAllMessierList(ByVal p_nbr As Integer, ByVal p_const As String, ByVal p_type As String) As List(Of MessierList)

        Dim MyList As New List(Of MessierList)
        Dim dataTable As DataTable = Nothing


        ' With no number, constellation or type, the whole Messier file is read. Otherwise a
        ' positive number selects by number alone and ignores the constellation and type. Failing
        ' that, the type and constellation are queried together.
        If p_nbr = 0 And p_const = "" And p_type = "" Then
            dataTable = xml.getAllXMLDataAsDataTable(xml.MessierXMLFile)
        End If

        If p_nbr > 0 Or p_const <> "" Or p_type <> "" Then
            If p_nbr > 0 Then
                dataTable = xml.getAllMessierAsDataTableByNbr(CStr(p_nbr))
            Else
                dataTable = xml.getAllMessierAsDataTableByTypeAndConst(p_type, p_const)
            End If
        End If

        For Each row As DataRow In dataTable.Rows
            ' Every column except Name must convert. The NGC column in particular has to be an
            ' integer, so a Messier row without an NGC number stops the list.
            Dim myAstro As New MessierList(CInt(row("nbr")), CStr(row("type")), row("Name").ToString() & "", CStr(row("constellation")), CSng(row("magnitude")), CInt(row("RA_Hrs")), CInt(row("RA_MIns")), CInt(row("Dec_Degrees")), CInt(row("Dec_MIns")), CStr(row("Distance")), CStr(row("Size")), CStr(row("description")), CInt(row("NGC")), CStr(row("NGC_IC")))
            MyList.Add(myAstro)
        Next

        Return MyList

    End Function

    Public Function getAllCaldwellList(ByVal p_nbr As Integer, ByVal p_const As String, ByVal p_type As String) As List(Of CaldwellList)

        Dim myList As New List(Of CaldwellList)
        Dim dataTable As DataTable = Nothing

        ' Uses the same three-way choice as getAllMessierList: no filter reads the full file, a
        ' positive number wins, and otherwise type and constellation are used.
        If p_nbr = 0 And p_const = "" And p_type = "" Then
            dataTable = xml.getAllXMLDataAsDataTable(xml.CaldwellXMLFile)
        End If

        If p_nbr > 0 Or p_const <> "" Or p_type <> "" Then
            If p_nbr > 0 Then
                dataTable = xml.getAllCaldwellAsDataTableByNbr(CStr(p_nbr))
            Else
                dataTable = xml.getAllCaldwellAsDataTableByTypeAndConst(p_type, p_const)
            End If
        End If

        For Each row As DataRow In dataTable.Rows
            ' The distance argument is always passed as "", so a CaldwellList never carries a
            ' distance from this method.
            Dim myAstro As New CaldwellList(CInt(row("nbr")), CStr(row("type")), row("name").ToString() & "", CStr(row("constellation")), CSng(row("magnitude")), CInt(row("RA_Hrs")), CInt(row("RA_MIns")), CInt(row("Dec_Degrees")), CInt(row("Dec_MIns")), "", CStr(row("Size")), CStr(row("description")), CInt(row("NGC")), CStr(row("NGC_IC")))
            myList.Add(myAstro)
        Next

        Return myList

    End Function

    Public Function getAllNG2021List(ByVal p_nbr As String, ByVal p_const As String, ByVal pICorNGC As String) As List(Of NGCList)

        Dim MyList As New List(Of NGCList)
        Dim dataTable As DataTable

        Dim counter As Integer = 0

        Try

            Dim sDesc As String
            Dim sSize As String
            Dim bDraw As Boolean

            Dim ngcHelper = New EvroRio.NGC2021

            Dim objTypes As NGC2021TypeList = xml.getAllNGC2021Types()

            ' Both filters are trimmed before testing, so whitespace-only input counts as no
            ' filter. A non-blank number takes precedence over the constellation.
            If p_nbr.Trim() = "" And p_const.Trim() = "" Then
                dataTable = xml.getAllXMLDataAsDataTable(xml.NGC2021XMLFile)
            Else
                If p_nbr.Trim() <> "" Then
                    dataTable = xml.getAllNGC2021AsDataTableByNbr(p_nbr)
                Else
                    dataTable = xml.getAllNGC2021AsDataTableByConst(p_const)
                End If
            End If

            For Each row As DataRow In dataTable.Rows
                ' The 1-based index of the row being mapped, used in the error log. It stays 0 if
                ' the failure happens before the first row.
                counter += 1
                bDraw = False

                ' VB gives And higher precedence than Or, so this reads as (NGC and "N") or (IC
                ' and "I") or "Both". Any other pICorNGC value keeps no rows.
                If pICorNGC = "NGC" And row("ICorNGC").ToString = "N" Or pICorNGC = "IC" And row("ICorNGC").ToString = "I" Or pICorNGC = "Both" Then
                    sSize = row("Xsize").ToString() & ""
                    ' Xsize "10" with Ysize "5" gives "10 by 5". An empty Ysize leaves just "10".
                    If (row("Ysize").ToString() & "").Length > 0 Then
                        sSize = sSize & " by " & row("Ysize").ToString()
                    End If

                    sDesc = ngcHelper.getNGC2021Description(row)

                    ' The numeric Status column is mapped to a drawing type by GetXMLData, and
                    ' that becomes the object's type.
                    Dim DrawingType As String = xml.getNGC2021DrawingType(CInt(row("Status")))

                    ' The constellation is uppercased with the invariant culture. The declination
                    ' sign is passed separately and the degrees are passed as stored, unlike the
                    ' sign folding in getAllConstObjects. The fifth argument is always "N".
                    Dim myAstro As New NGCList(CInt(row("Nbr").ToString() & ""), DrawingType, row("Const").ToString().ToUpper(System.Globalization.CultureInfo.InvariantCulture) & "", row("VMAG").ToString() & "", "N", CInt(row("RAHrs").ToString() & ""), CInt(row("RAMins").ToString() & ""), CInt(row("DecDegs").ToString() & ""), row("DecSign").ToString() & "", CInt(row("DecMins").ToString() & ""), sSize & "", sDesc & "", row("ICORNGC").ToString() & "", "", "")
                    MyList.Add(myAstro)
                End If
            Next

        Catch e As Exception
            ' The row counter and the method name are logged before Throw rethrows the original
            ' exception with its stack trace.
            ValrilinMsg.UtlErr("Row " & counter.ToString() & "  :" & e.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw
        End Try

        Return MyList

    End Function


    Public Function getAllNGCFinestList(ByVal p_nbr As String, ByVal p_const As String) As List(Of NGCList)

        Dim MyList As New List(Of NGCList)
        Dim dataTable As DataTable

        Dim displaySign As String

        Try

            ' Unlike getAllNG2021List, the filters are not trimmed. A whitespace-only number is
            ' sent to the by-number query.
            If p_nbr = "" And p_const = "" Then
                dataTable = xml.getAllXMLDataAsDataTable(xml.NGCFinestXMLFile)
            Else
                If p_nbr <> "" Then
                    dataTable = xml.getAllNGCFinestAsDataTableByNbr(p_nbr)
                Else
                    dataTable = xml.getAllNGCFinestAsDataTableByConst(p_const)
                End If
            End If

            For Each row As DataRow In dataTable.Rows


                ' A negative value in either field means south. Degrees 0 with minutes -15 give
                ' "-" with 0 and 15. This reverses the encoding that getAllConstObjects produces
                ' for zero-degree southern objects.
                If CInt(row("dec_degs")) < 0 Or CInt(row("dec_mins")) < 0 Then
                    displaySign = "-"
                Else
                    displaySign = "+"
                End If


                ' The Messier and Caldwell cross-reference numbers may be empty. The ICorNGC field
                ' is always "N".
                Dim myAstro As New NGCList(CInt(row("id")), CStr(row("type")), CStr(row("const_code")), row("magnitude").ToString() & "", "", CInt(row("ra_hrs")), CInt(row("ra_mins")), Math.Abs(CInt(row("dec_degs"))), displaySign, Math.Abs(CInt(row("dec_mins"))), CStr(row("size")), CStr(row("remarks")), "N", row("MsrNbr").ToString() & "", row("CaldwellNbr").ToString() & "")
                MyList.Add(myAstro)

            Next


            Return MyList

        Catch e As Exception
            ' The error is logged with only the message and the method name, then rethrown
            ' unchanged.
            ValrilinMsg.UtlErr(e.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw
        End Try


    End Function


#End Region


End Class

End Namespace
