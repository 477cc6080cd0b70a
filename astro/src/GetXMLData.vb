' Loads the astronomy catalogues from XML and .dat files into shared arrays, counts and loaded
' flags, several of them reached through ChartObjectsDataSets, and returns filtered DataTable
' copies of some catalogues. GetAllChartData loads the NGC type table and the deep-sky type table
' first, on the calling thread. It then starts most of the other loaders as parallel tasks and
' waits for all of them. Each array loader returns at once when its flag is already True, and sets
' the flag only after the whole file has been read; the meteor shower and observation list loaders
' can be forced to read again. Loader Subs report their errors and swallow them, which leaves
' their flag False, while the DataTable functions report their errors and rethrow them.
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports EvroRio.ChartObjectsDataSets
Imports EvroRio

Namespace astro
Public Class GetXMLData

    ''' <summary>
    ''' Supplies HmsToDecimal, which the loaders use to join separate hour or degree, minute and
    ''' second parts into one value. One instance is shared by every call, including the parallel
    ''' load tasks.
    ''' </summary>
    Private ReadOnly calc As New EvroRio.Calculatiions
    ''' <summary>
    ''' The catalogue paths are relative, so they resolve from the process's working directory. The
    ''' loaders depend on each file's root and element names exactly as written in their XPath and
    ''' SelectSingleNode calls, because XML names are case-sensitive.
    ''' </summary>
    Public ReadOnly MessierXMLFile As String = "DAL/messier.xml"
    Public ReadOnly DeepSkyObjectTypesXMLFile As String = "DAL/DeepSkyObjectTypes.xml"
    Public ReadOnly CaldwellXMLFile As String = "DAL/caldwell.xml"
    Public ReadOnly NGC2021TypesXMLFile As String = "DAL/NGC2021types.xml"
    Public ReadOnly BrightQuasarsXMLFile As String = "DAL/brightQuasars.xml"
    Public ReadOnly NGCFinestXMLFile As String = "DAL/NGC_finest.xml"

    Public ReadOnly NGC2021XMLFile As String = "DAL/NGC2021.xml"
    ''' <summary>
    ''' Top index of the NGC2021.pos array that getAllNGC2021 allocates, giving slots 0 to 14000.
    ''' Rows fill from slot 1. A row that would need slot 14001 writes out of range, and the load
    ''' then ends in its Catch.
    ''' </summary>
    Public ReadOnly ngcRecs As Integer = 14000
    Public ReadOnly starsXMLFile As String = "DAL/starsmag9.xml"
    ''' <summary>
    ''' Bound used by getAllStars: New AllStarPositions(starsRecs) {} gives slots 0 to 108000. Rows
    ''' fill from 1, so the file can hold at most 108000 rows before a write goes out of range.
    ''' </summary>
    Public ReadOnly starsRecs As Integer = 108000

    Public ReadOnly BestDoubleStarsXMLFile As String = "DAL/double_stars_best.xml"
    Public ReadOnly G2VStarsXMLFile As String = "DAL/G2Vstars.xml"
    Public ReadOnly BrightestStarsXMLFile As String = "DAL/brightest_stars.xml"
    Public ReadOnly HerschelXMLFile As String = "DAL/herschel400.xml"
    Public ReadOnly GCVSXMLFile As String = "DAL/gcvs.xml"
    Public ReadOnly constellationBoundariesXMLFile As String = "DAL/constellation_boundaries.xml"
    Public ReadOnly constellationShapesXMLFile As String = "DAL/constellation_shapes.xml"
    Public ReadOnly constellationsXMLFile As String = "DAL/constellations.xml"
    Public ReadOnly objectImageTypesXMLFile As String = "DAL/object_image_types.xml"
    Public ReadOnly objectImagesXMLFile As String = "DAL/objectimages.xml"
    Public ReadOnly planetsXMLFile As String = "DAL/planets.xml"
    Public ReadOnly worldCitiesXMLFile As String = "DAL/worldcities.xml"
    Public ReadOnly milkyWayInnerRegion As String = "DAL/milkyWayInnerRegion.dat"
    Public ReadOnly milkyWayOuterRegion As String = "DAL/milkyWayOuterRegion.dat"

    ''' <summary>
    ''' The per-user files are built from the roaming application data folder, not from the relative
    ''' DAL paths. The observation list and meteor shower loaders read two of them, and both loaders
    ''' accept pForceReload so that edited files can be read again.
    ''' </summary>
    Public gCometfilename As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) +
                                      "\ObreFen\CometEls.txt"

    Public MyObjectsXMLFile As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) +
                                      "\ObreFen\MyObjects.xml"

    Public MymeteorShowerXMLFile As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) +
                                      "\ObreFen\meteorShowers.xml"

    ''' <summary>
    ''' Loads everything the charts draw. The two type tables load synchronously before any task is
    ''' created, so every task that reads them finds them complete. The remaining 15 loads then run
    ''' at the same time, each writing its own shared array and flag.
    ''' </summary>
    Public Sub GetAllChartData()
        Try
            getAllNGC2021Types()
            getAllDeepSkyObjectCodes()


            ' getAllObservationList is wrapped in a lambda so that it runs with its optional
            ' pForceReload left at the default False.
            Dim tasks As New List(Of Task) From
        {Task.Run(AddressOf getAllStars),
         Task.Run(AddressOf objectImages.GetXMLObjectImages),
         Task.Run(AddressOf getAllG2VStars),
         Task.Run(AddressOf getAllNGC2021),
         Task.Run(AddressOf getAllNGCFinest),
         Task.Run(AddressOf getAllConstellationShapes),
         Task.Run(AddressOf getConstBoundaryPoints),
         Task.Run(AddressOf getAllConstellations),
         Task.Run(AddressOf getAllMilkyWay),
         Task.Run(AddressOf getAllMessier),
         Task.Run(AddressOf getAllCaldwell),
         Task.Run(Sub() getAllObservationList()),
         Task.Run(AddressOf getAllBestDoubleStars),
         Task.Run(AddressOf getAllGCVS),
         Task.Run(AddressOf getAllBrightQuasars)}


            ' Blocks until every task has finished. A loader in this class that fails reports the
            ' error itself and leaves its flag False, so the failure does not surface through
            ' WaitAll. An exception that does escape a task arrives here as an AggregateException
            ' and is reported below by its message.
            Task.WaitAll(tasks.ToArray)

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Parses the whole Messier file into a new DataTable on every call, then filters it with a
    ''' DataView on nbr. If ReadXml infers the schema, the columns are strings and the match is on
    ''' text: '31' finds a row whose nbr is 31, but '031' does not.
    ''' </summary>
    Public Function getAllMessierAsDataTableByNbr(ByVal p_nbr As String) As DataTable
        Try
            ' The function name is set to Nothing first, so any exit that skips Return yields
            ' Nothing. Errors are reported and then rethrown to the caller.
            getAllMessierAsDataTableByNbr = Nothing
            Dim dt As System.Data.DataTable
            dt = getAllXMLDataAsDataTable(MessierXMLFile)
            Dim strFilter As String = ""
            strFilter = "nbr = '" & p_nbr & "'"
            ' ToTable copies the filtered rows into a new DataTable, so the result stays valid
            ' after the DataView is disposed. When nbr is a string column the sort is by text, so
            ' '10' comes before '2'.
            Using dv_filtered = New DataView(dt, strFilter, "nbr", DataViewRowState.CurrentRows)
                Return dv_filtered.ToTable()
            End Using

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            ' The exception is rethrown after it is reported, so callers still receive it and must
            ' handle it themselves.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Chooses a filter from which arguments are blank. A constellation with no type hands off to
    ''' getAllMessierAsDataTableByConst. A type alone filters on type. Every other case matches both
    ''' columns, so with both arguments blank the filter keeps only rows whose type and
    ''' constellation are both empty.
    ''' </summary>
    Public Function getAllMessierAsDataTableByTypeAndConst(ByVal p_type As String,
                                                           ByVal p_const As String) _
        As DataTable
        Dim dt As DataTable
        Try
            getAllMessierAsDataTableByTypeAndConst = Nothing
            If p_type = "" And p_const <> "" Then
                dt = getAllMessierAsDataTableByConst(p_const)
                getAllMessierAsDataTableByTypeAndConst = dt
                Exit Function
            End If
            dt = getAllXMLDataAsDataTable(MessierXMLFile)
            Dim strFilter As String
            ' Example: p_type 'GC' with p_const '' gives type = 'GC'. 'GC' with 'SGR' gives type =
            ' 'GC' and constellation = 'SGR'.
            If p_type <> "" And p_const = "" Then
                strFilter = "type = '" & p_type & "'"
            Else
                strFilter = "type = '" & p_type & "' and constellation = '" & p_const & "'"
            End If
            Using dv_filtered = New DataView(dt, strFilter, "nbr", DataViewRowState.CurrentRows)
                Return dv_filtered.ToTable()
            End Using

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            Throw
        End Try

    End Function

    ''' <summary>
    ''' A blank p_const gives an empty RowFilter, which keeps every row, so the result is the whole
    ''' Messier table sorted by nbr.
    ''' </summary>
    Public Function getAllMessierAsDataTableByConst(ByVal p_const As String) As DataTable

        Try
            getAllMessierAsDataTableByConst = Nothing
            Dim dt As DataTable
            dt = getAllXMLDataAsDataTable(MessierXMLFile)
            Dim strFilter As String
            If p_const = "" Then
                strFilter = ""
            Else
                strFilter = "constellation = '" & p_const & "'"
            End If

            Using dv_filtered = New DataView(dt, strFilter, "nbr", DataViewRowState.CurrentRows)
                Return dv_filtered.ToTable()
            End Using

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same filtering pattern on the brightest stars file, keyed on const_code. The empty sort
    ''' string leaves the rows in the table's own order.
    ''' </summary>
    Public Function getAllBrightestStarsAsDataTableByConst(pConstCode As String) As DataTable
        Try
            getAllBrightestStarsAsDataTableByConst = Nothing
            Dim dt As DataTable
            dt = getAllXMLDataAsDataTable(BrightestStarsXMLFile)
            Dim strFilter As String
            If pConstCode = "" Then
                strFilter = ""
            Else
                strFilter = "const_code = '" & pConstCode & "'"
            End If

            Using dv_filtered = New DataView(dt, strFilter, "", DataViewRowState.CurrentRows)
                Return dv_filtered.ToTable()
            End Using

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Caldwell counterpart of getAllMessierAsDataTableByNbr. It rereads caldwell.xml on every call
    ''' and returns the rows whose nbr matches p_nbr, sorted by nbr.
    ''' </summary>
    Public Function getAllCaldwellAsDataTableByNbr(ByVal p_nbr As String) As DataTable

        Try
            getAllCaldwellAsDataTableByNbr = Nothing
            Dim dt As DataTable
            dt = getAllXMLDataAsDataTable(CaldwellXMLFile)
            Dim strFilter As String = ""
            strFilter = "nbr = '" & p_nbr & "'"
            Using dv_filtered = New DataView(dt, strFilter, "nbr", DataViewRowState.CurrentRows)
                Return dv_filtered.ToTable()
            End Using

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same three-way choice as the Messier version. A blank type with a constellation delegates to
    ''' getAllCaldwellAsDataTableByConst, a type alone filters on type, and every other case matches
    ''' type and constellation together.
    ''' </summary>
    Public Function getAllCaldwellAsDataTableByTypeAndConst(ByVal p_type As String,
                                                            ByVal p_const As String) _
        As DataTable
        Dim dt As DataTable
        Try
            getAllCaldwellAsDataTableByTypeAndConst = Nothing
            If p_type = "" And p_const <> "" Then
                dt = getAllCaldwellAsDataTableByConst(p_const)
                getAllCaldwellAsDataTableByTypeAndConst = dt
                Exit Function
            End If
            dt = getAllXMLDataAsDataTable(CaldwellXMLFile)
            Dim strFilter As String
            If p_type <> "" And p_const = "" Then
                strFilter = "type = '" & p_type & "'"
            Else
                strFilter = "type = '" & p_type & "' and constellation = '" & p_const & "'"
            End If
            Using dv_filtered = New DataView(dt, strFilter, "nbr", DataViewRowState.CurrentRows)
                Return dv_filtered.ToTable()
            End Using

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            Throw
        End Try

    End Function

    ''' <summary>
    ''' A blank p_const returns every Caldwell row. Otherwise it returns only rows whose
    ''' constellation equals p_const, in nbr order.
    ''' </summary>
    Public Function getAllCaldwellAsDataTableByConst(ByVal p_const As String) _
        As DataTable
        Try
            getAllCaldwellAsDataTableByConst = Nothing
            Dim dt As DataTable
            dt = getAllXMLDataAsDataTable(CaldwellXMLFile)
            Dim strFilter As String
            If p_const = "" Then
                strFilter = ""
            Else
                strFilter = "constellation = '" & p_const & "'"
            End If

            Using dv_filtered = New DataView(dt, strFilter, "nbr", DataViewRowState.CurrentRows)
                Return dv_filtered.ToTable()
            End Using

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads brightQuasars with XmlDocument. The array is sized 0 to Count + 1 and X is increased
    ''' before each write, so the entries sit at 1..Count and brightQuasarsNbrLoaded ends as Count.
    ''' Slot 0 and slot Count + 1 keep default values.
    ''' </summary>
    Public Sub getAllBrightQuasars()
        Try

            If brightQuasarsLoaded Then Exit Sub
            Dim X As Integer = 0
            Dim quasarsXMLDocument As XmlDocument = New XmlDocument
            quasarsXMLDocument.Load(BrightQuasarsXMLFile)
            Dim quasarstXMLNodeList As XmlNodeList = quasarsXMLDocument.DocumentElement.SelectNodes("/quasars_table/Row")
            ReDim brightQuasars(0 To quasarstXMLNodeList.Count + 1)
            For Each pnode As XmlNode In quasarstXMLNodeList
                X = X + 1
                Dim objNm As String = pnode.SelectSingleNode("Object").InnerText
                Dim constCode As String = pnode.SelectSingleNode("const_code").InnerText
                Dim mag As String = pnode.SelectSingleNode("m").InnerText
                Dim absMag As String = pnode.SelectSingleNode("M").InnerText
                Dim dist As String = pnode.SelectSingleNode("Dist").InnerText
                Dim z As String = pnode.SelectSingleNode("z").InnerText
                ' These implicit string-to-Integer conversions follow the current culture and
                ' throw on non-numeric text. A throw ends the load in the Catch with
                ' brightQuasarsLoaded still False. A missing required element throws a
                ' NullReferenceException with the same result.
                Dim rA_hrs As Integer = pnode.SelectSingleNode("RA_Hrs").InnerText
                Dim rA_mins As Integer = pnode.SelectSingleNode("RA_Mins").InnerText
                Dim rA_secs As Integer = pnode.SelectSingleNode("RA_Secs").InnerText
                Dim decSign As String = pnode.SelectSingleNode("Dec_Sign").InnerText
                Dim dec_degs As Integer = pnode.SelectSingleNode("Dec_Degs").InnerText
                Dim dec_mins As Integer = pnode.SelectSingleNode("Dec_Mins").InnerText
                Dim dec_secs As Integer = pnode.SelectSingleNode("Dec_Secs").InnerText
                ' Notes is optional: when the element is missing, the result is an empty string
                ' rather than an exception.
                Dim notes As String = xmlGetOptionalNodeValue(pnode, "Notes")
                brightQuasars(X).ObjectName = objNm
                brightQuasars(X).constCode = constCode
                brightQuasars(X).mag = mag
                brightQuasars(X).Notes = notes
                brightQuasars(X).M = absMag
                brightQuasars(X).dist = dist
                brightQuasars(X).z = z
                brightQuasars(X).RA = calc.HmsToDecimal(rA_hrs, rA_mins, rA_secs)
                ' Declination goes through the same HmsToDecimal call as RA, with degrees in place
                ' of hours. The parts are unsigned and the sign from Dec_Sign is applied
                ' afterwards, which keeps the '-' for objects whose degree part is 0.
                brightQuasars(X).Dec = calc.HmsToDecimal(dec_degs, dec_mins, dec_secs)
                If decSign = "-" Then brightQuasars(X).Dec = -brightQuasars(X).Dec
            Next
            ' The count and flag are set only after the loop. A failure part way through leaves
            ' the flag False, and the next call starts the load again from the beginning.
            brightQuasarsNbrLoaded = X
            brightQuasarsLoaded = True

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Builds meteorShoweres from the user's meteor shower file by way of getAllXMLDataAsDataTable.
    ''' With pForceReload True, the file is read again even when it is already loaded, and the array
    ''' is reallocated to the new row count.
    ''' </summary>
    Public Sub getAllMeteorShowerRadiants(Optional ByVal pForceReload As Boolean = False)
        Dim X As Integer
        Dim dt As DataTable
        Try
            X = 0
            If Not meteorShowersLoaded Or pForceReload Then
                dt = getAllXMLDataAsDataTable(MymeteorShowerXMLFile)
                ' If the file cannot be read, getAllXMLDataAsDataTable reports the error and
                ' rethrows it, and the Catch here reports it again. A file that yields no table
                ' returns Nothing, so dt.Rows throws and the load ends in the Catch.
                ReDim meteorShoweres(0 To dt.Rows.Count + 1)
                For Each dr As DataRow In dt.Rows
                    X = X + 1
                    meteorShoweres(X).name = dr.Item("name")
                    meteorShoweres(X).dateOfMax = dr.Item("dateOfMax")
                    meteorShoweres(X).ZHR = dr.Item("ZHR")
                    ' DBNull.ToString gives an empty string, so a null Notes cell is stored as ''.
                    ' The If fallback only replaces a Nothing result.
                    meteorShoweres(X).Notes = If(dr.Item("Notes").ToString, "")
                    meteorShoweres(X).radiantConstellation = dr.Item("radiantConstellation")
                    ' The radiant RA uses hours and minutes with seconds fixed at 0, and the Dec
                    ' uses whole degrees only. Example: radiantRAHrs 3 and radiantRAMins 4 give
                    ' HmsToDecimal(3, 4, 0). A radiantDecSign of '-' then negates the Dec.
                    meteorShoweres(X).RA = calc.HmsToDecimal(dr.Item("radiantRAHrs"),
                                                             dr.Item("radiantRAMins"), 0)
                    meteorShoweres(X).Dec = calc.HmsToDecimal(dr.Item("radiantDecDegs"),
                                                             0, 0)
                    If CStr(dr.Item("radiantDecSign")) = "-" Then meteorShoweres(X).Dec = -meteorShoweres(X).Dec
                Next
                meteorShowersNbrLoaded = X
                meteorShowersLoaded = True
            End If
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Fills brightStars.pos from the brightest stars file. RA minutes may carry a fraction, which
    ''' getFractionalAsSeconds turns into seconds. The Dec uses whole degrees and minutes only.
    ''' </summary>
    Public Sub getAllBrightestStars()
        Dim stars As Xml.XmlNodeList
        Dim X As Integer
        Try
            X = 0
            If brightStars.brightStarsLoaded Then Exit Sub
            Dim starsXmlDocument As XmlDocument = New XmlDocument
            starsXmlDocument.Load(BrightestStarsXMLFile)
            stars = starsXmlDocument.DocumentElement.SelectNodes("/brightest_stars_table/object")
            ' Slots 1..Count are filled and TotalBrightStars records Count. Slot 0 and slot Count
            ' + 1 keep default values.
            ReDim brightStars.pos(0 To stars.Count + 1)
            For Each star As XmlNode In stars
                X = X + 1
                Dim letter As String = star.SelectSingleNode("letter").InnerText
                Dim constCode As String = star.SelectSingleNode("const_code").InnerText
                Dim ra_hr As Integer = star.SelectSingleNode("ra_hr").InnerText
                Dim ra_mins As Double = star.SelectSingleNode("ra_mins").InnerText
                Dim dec_degs_text As String = star.SelectSingleNode("dec_degs").InnerText.Trim()
                ' The trimmed text is kept beside the Integer because converting '-0' gives 0,
                ' which drops the sign that the StartsWith test below needs.
                Dim dec_degs As Integer = dec_degs_text
                Dim dec_mins As Integer = star.SelectSingleNode("dec_mins").InnerText
                Dim magV As Double = star.SelectSingleNode("V").InnerText
                Dim magB_V As String = star.SelectSingleNode("BV").InnerText
                Dim spectralType = star.SelectSingleNode("spectral_type").InnerText
                Dim magMv As String = star.SelectSingleNode("Mv").InnerText
                Dim DEO As String = star.SelectSingleNode("D").InnerText
                Dim proper_motion = star.SelectSingleNode("Mu").InnerText
                Dim PA = star.SelectSingleNode("PA").InnerText
                Dim radialVelocity = star.SelectSingleNode("RV").InnerText
                Dim skyscan_align_yn = star.SelectSingleNode("skyscan_align_yn").InnerText
                Dim const_letter As String = xmlGetOptionalNodeValue(star, "const_letter")
                Dim PI As String = xmlGetOptionalNodeValue(star, "PI")
                Dim notes As String = xmlGetOptionalNodeValue(star, "remarks")
                Dim name As String = xmlGetOptionalNodeValue(star, "name")
                brightStars.pos(X).ID = letter
                ' Example: ra_hr 5 and ra_mins 14.5 give HmsToDecimal(5, 14, 30), because the 0.5
                ' of a minute becomes 30 seconds.
                brightStars.pos(X).Ra = calc.HmsToDecimal(ra_hr, CInt(Math.Truncate(ra_mins)), getFractionalAsSeconds(ra_mins))
                brightStars.pos(X).Dec = calc.HmsToDecimal(dec_degs, dec_mins, 0)
                ' Math.Abs is applied before negating, so the stored value is negative whatever
                ' sign HmsToDecimal produced for a negative degree input.
                If dec_degs_text.StartsWith("-", StringComparison.Ordinal) Then brightStars.pos(X).Dec = -Math.Abs(brightStars.pos(X).Dec)
                ' Dec takes its sign from the dec_degs text, so "-0" keeps it, or from a negative
                ' dec_mins. No sign element is read, and DecSign is left blank.
                brightStars.pos(X).DecSign = ""
                brightStars.pos(X).MagVisual = magV
                brightStars.pos(X).Name = name
                brightStars.pos(X).Notes = notes
                brightStars.pos(X).skyscan_align_yn = skyscan_align_yn
                brightStars.pos(X).const_code = constCode
                brightStars.pos(X).SpectralType = spectralType
            Next
            brightStars.TotalBrightStars = X
            brightStars.brightStarsLoaded = True
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Fills caldwell from the Caldwell file. The array is not resized here, so it needs a slot for
    ''' each row from index 1. A write past its end ends the load in the Catch with caldwellLoaded
    ''' False.
    ''' </summary>
    Public Sub getAllCaldwell()
        Dim xmlNodeList As Xml.XmlNodeList
        Dim nbr As Integer
        Dim type As String
        Dim name As String
        Dim constellation As String
        Dim magnitude As Double
        Dim rA_Hrs As Integer
        Dim rA_Mins As Double
        Dim dec_Degress As Integer
        Dim dec_Mins As Double
        Dim size As String
        Dim description As String
        Dim NGC As Integer
        Dim NGC_IC As String
        Dim X As Integer
        Try
            If caldwellLoaded Then Exit Sub
            Dim xmlDocument As XmlDocument = New XmlDocument
            xmlDocument.Load(CaldwellXMLFile)
            xmlNodeList = xmlDocument.DocumentElement.SelectNodes("/caldwell_table/object")
            X = 0
            For Each pnode As XmlNode In xmlNodeList
                X = X + 1
                nbr = pnode.SelectSingleNode("nbr").InnerText
                type = pnode.SelectSingleNode("type").InnerText
                name = xmlGetOptionalNodeValue(pnode, "Name")
                constellation = pnode.SelectSingleNode("constellation").InnerText
                magnitude = pnode.SelectSingleNode("magnitude").InnerText
                rA_Hrs = pnode.SelectSingleNode("RA_Hrs").InnerText
                ' Element names are matched with their exact case, so the file must spell
                ' 'RA_MIns' and 'Dec_MIns' exactly this way.
                rA_Mins = pnode.SelectSingleNode("RA_MIns").InnerText
                dec_Degress = pnode.SelectSingleNode("Dec_Degrees").InnerText
                dec_Mins = pnode.SelectSingleNode("Dec_MIns").InnerText
                size = pnode.SelectSingleNode("Size").InnerText
                description = pnode.SelectSingleNode("description").InnerText
                NGC = pnode.SelectSingleNode("NGC").InnerText
                NGC_IC = pnode.SelectSingleNode("NGC_IC").InnerText
                caldwell(X).no = nbr
                caldwell(X).chartObjectType = type
                caldwell(X).name = name
                caldwell(X).constCode = constellation
                caldwell(X).Mag = magnitude
                ' Minutes may be fractional: 41.6 becomes 41 whole minutes and 36 seconds (0.6 ×
                ' 60) before HmsToDecimal. No sign element is read, so any sign for the Dec must
                ' come in Dec_Degrees, which is passed on as it is.
                caldwell(X).Ra = calc.HmsToDecimal(rA_Hrs, CInt(Math.Truncate(rA_Mins)), getFractionalAsSeconds(rA_Mins))
                caldwell(X).Dec = calc.HmsToDecimal(dec_Degress, CInt(Math.Truncate(dec_Mins)), getFractionalAsSeconds(dec_Mins))
                ' A blank size is shown as '?', while maxSizeArcMins gets the -99 that
                ' getDSOMaxSize returns for blank text.
                caldwell(X).size = IIf(size.Length = 0, "?", size)
                caldwell(X).maxSizeArcMins = getDSOMaxSize(size)
                caldwell(X).ngcNbr = NGC
                caldwell(X).ngcOrIC = NGC_IC
                ' Any NGC_IC value other than 'N' is labelled IC. Example: description 'Open
                ' cluster', NGC 7789 and 'N' give 'Open cluster. Also known as NGC 7789.'
                If NGC_IC = "N" Then
                    caldwell(X).description = description & ". Also known as NGC " & NGC.ToString & "."
                Else
                    caldwell(X).description = description & ". Also known as IC " & NGC.ToString & "."
                End If
            Next
            CaldwellNbrLoaded = X
            caldwellLoaded = True
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the two Milky Way outline files. Each file holds two lines, the top edge and then the
    ''' bottom edge, and each line is a '|'-separated list of 'x,y' pairs. The points go into
    ''' 9001-slot buffers from index 0. The buffers are then trimmed with ReDim Preserve so their
    ''' length equals the count stored in the matching total.
    ''' </summary>
    Public Sub getAllMilkyWay()
        Try
            If MilkyWayLoaded Then Exit Sub
            Dim points() As String
            Dim XTop As Integer = 0
            Dim XBottom As Integer = 0
            ReDim milyWayInnerRegionTopRADec(0 To 9000)
            ReDim milyWayInnerRegionBottomRADec(0 To 9000)
            Using reader As StreamReader = New StreamReader(milkyWayInnerRegion)
                Dim line As String = reader.ReadLine()
                Dim linePts As String() = line.Split("|"c)
                ' The load ends in the Catch with MilkyWayLoaded False in these cases: an empty
                ' line, a trailing '|', a pair with no comma (each leaves points(1) out of range),
                ' or more than 9001 pairs (which overflow the buffer).
                For Each pt As String In linePts
                    points = pt.Split(","c)
                    milyWayInnerRegionTopRADec(XTop).X = points(0)
                    milyWayInnerRegionTopRADec(XTop).Y = points(1)
                    XTop = XTop + 1
                Next
                totalMilkyWayInnerTopLoaded = XTop
                ' If the file has only one line, ReadLine returns Nothing here and Split on it
                ' throws.
                line = reader.ReadLine()
                linePts = line.Split("|"c)
                For Each pt As String In linePts
                    points = pt.Split(","c)
                    milyWayInnerRegionBottomRADec(XBottom).X = points(0)
                    milyWayInnerRegionBottomRADec(XBottom).Y = points(1)
                    XBottom = XBottom + 1
                Next
                totalMilkyWayInnerBottomLoaded = XBottom
                reader.Close()
            End Using
            ' An upper bound of count - 1 makes the length equal the number of points read. For
            ' example, 250 pairs give indexes 0..249.
            ReDim Preserve milyWayInnerRegionTopRADec(0 To XTop - 1)
            ReDim Preserve milyWayInnerRegionBottomRADec(0 To XBottom - 1)

            XTop = 0
            XBottom = 0
            ReDim milyWayOuterRegionTopRADec(0 To 9000)
            ReDim milyWayOuterRegionBottomRADec(0 To 9000)
            Using reader As StreamReader = New StreamReader(milkyWayOuterRegion)
                Dim line As String = reader.ReadLine()
                Dim linePts As String() = line.Split("|"c)
                For Each pt As String In linePts
                    points = pt.Split(","c)
                    milyWayOuterRegionTopRADec(XTop).X = points(0)
                    milyWayOuterRegionTopRADec(XTop).Y = points(1)
                    XTop = XTop + 1
                Next
                totalMilkyWayOuterTopLoaded = XTop
                line = reader.ReadLine()
                linePts = line.Split("|"c)
                For Each pt As String In linePts
                    points = pt.Split(","c)
                    milyWayOuterRegionBottomRADec(XBottom).X = points(0)
                    milyWayOuterRegionBottomRADec(XBottom).Y = points(1)
                    XBottom = XBottom + 1
                Next
                totalMilkyWayOuterBottomLoaded = XBottom
                reader.Close()
            End Using
            ReDim Preserve milyWayOuterRegionTopRADec(0 To XTop - 1)
            ReDim Preserve milyWayOuterRegionBottomRADec(0 To XBottom - 1)

            ' The flag is set only after both files have loaded. If the outer file fails, the next
            ' call reads the inner file again as well.
            MilkyWayLoaded = True
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Fills constellations from the constellations file. The XPath expects the root to be named
    ''' constellation_shapes_table, the same root name the shapes file uses. The array is not
    ''' resized here, so it needs a slot for each row from index 1.
    ''' </summary>
    Public Sub getAllConstellations()
        Dim constellation As Xml.XmlNodeList
        Dim code As String
        Dim name As String
        Dim span0Hr As String
        Dim midRa As Double
        Dim midDec As Double
        Dim plot_ra_min As Int32
        Dim plot_ra_max As Int32
        Dim plot_dec_min As Int32
        Dim plot_dec_max As Int32
        Dim X As Integer
        Try
            If constLoaded Then Exit Sub
            Dim constXMLDocument As XmlDocument = New XmlDocument
            constXMLDocument.Load(constellationsXMLFile)
            constellation = constXMLDocument.DocumentElement.SelectNodes("/constellation_shapes_table/object")
            X = 0
            For Each pnode As XmlNode In constellation
                X = X + 1
                code = pnode.SelectSingleNode("code").InnerText
                name = pnode.SelectSingleNode("name").InnerText
                span0Hr = pnode.SelectSingleNode("span_ra_0hr_yn").InnerText
                ' The mid points convert to Double using the current culture. The four boundary
                ' values convert to Int32, which rounds any fraction to the nearest whole number.
                midRa = pnode.SelectSingleNode("ra_mid_point").InnerText
                midDec = pnode.SelectSingleNode("dec_mid_point").InnerText
                plot_ra_min = pnode.SelectSingleNode("ra_min_boundary").InnerText
                plot_ra_max = pnode.SelectSingleNode("ra_max_boundary").InnerText
                plot_dec_min = pnode.SelectSingleNode("dec_min_boundary").InnerText
                plot_dec_max = pnode.SelectSingleNode("dec_max_boundary").InnerText

                constellations(X).code = code
                constellations(X).Name = FieldValidation.UtlInitCap(name)
                constellations(X).Span0Hr = span0Hr
                constellations(X).MidRA = midRa
                constellations(X).MidDec = midDec
                constellations(X).plot_ra_min = plot_ra_min
                constellations(X).plot_ra_max = plot_ra_max
                constellations(X).plot_dec_min = plot_dec_min
                constellations(X).plot_dec_max = plot_dec_max
            Next
            ' totalConst is the count that getConstBoundaryPoints scans when it looks up each
            ' constellation's Span0Hr.
            totalConst = X
            constLoaded = True
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Fills deepSkyObjectTypes from index 1. Each type row stores its code, its Caldwell, Messier
    ''' and observation list type values, and a description. GetAllChartData runs this load before
    ''' it starts the parallel tasks.
    ''' </summary>
    Public Sub getAllDeepSkyObjectCodes()
        Dim X As Int32
        Dim objCodes As XmlNodeList
        Try
            If deepSkyObjectTypeLoaded Then Exit Sub
            X = 0
            Dim objCodesXMLDocument As XmlDocument = New XmlDocument
            objCodesXMLDocument.Load(DeepSkyObjectTypesXMLFile)
            objCodes = objCodesXMLDocument.DocumentElement.SelectNodes("/deep_sky_object_types_table/object")

            ReDim deepSkyObjectTypes(0 To objCodes.Count + 1)
            For Each objCode As XmlNode In objCodes
                X = X + 1
                deepSkyObjectTypes(X).code = objCode.SelectSingleNode("type").InnerText
                deepSkyObjectTypes(X).caldwellType = objCode.SelectSingleNode("CaldwellType").InnerText
                deepSkyObjectTypes(X).messierType = objCode.SelectSingleNode("MessierType").InnerText
                deepSkyObjectTypes(X).ObsListType = objCode.SelectSingleNode("ObsListType").InnerText
                deepSkyObjectTypes(X).Description =
                FieldValidation.UtlInitCap(objCode.SelectSingleNode("description").InnerText)
            Next
            deepSkyObjectTypeNbr = X
            deepSkyObjectTypeLoaded = True

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Fills ConstBoundaryPoints in file order and numbers each point within its constellation.
    ''' Each point needs its constellation's Span0Hr, so the constellations are loaded first when
    ''' constLoaded is still False.
    ''' </summary>
    Public Sub getConstBoundaryPoints()
        Dim constBoundaryPointNodes As Xml.XmlNodeList
        Dim X As Integer
        Dim saveConst As String
        Dim currentConst As String
        Dim seq As Integer
        Dim ra, dec As Double
        Dim span_0hr_yn As String
        Try
            If ConstBoundaryPointsLoaded Then Exit Sub
            If Not constLoaded Then
                getAllConstellations()
            End If
            Dim constBoundaryPointXMLDocument As XmlDocument = New XmlDocument
            constBoundaryPointXMLDocument.Load(constellationBoundariesXMLFile)
            constBoundaryPointNodes = constBoundaryPointXMLDocument.DocumentElement.SelectNodes("/constellation_boundaries_table/object")
            X = 0
            saveConst = ""
            currentConst = ""
            span_0hr_yn = ""
            ReDim ConstBoundaryPoints(0 To constBoundaryPointNodes.Count + 1)
            For Each xmlNode As XmlNode In constBoundaryPointNodes
                X = X + 1
                currentConst = xmlNode.SelectSingleNode("const_code").InnerText
                ' seq restarts at 1 whenever const_code differs from the row before, so a
                ' constellation's points must be contiguous in the file. Example: codes AND, AND,
                ' AND, ANT give seq 1, 2, 3, 1. A code that reappears after another code starts a
                ' new run at 1.
                If currentConst <> saveConst Then
                    saveConst = currentConst
                    seq = 1
                    ' A linear scan of 1..totalConst for the code. If more than one entry matches,
                    ' the last one's Span0Hr wins. The scan runs once per change of constellation,
                    ' not once per point.
                    For constIndex As Int32 = 1 To ChartObjectsDataSets.totalConst
                        If ChartObjectsDataSets.constellations(constIndex).code = currentConst Then
                            span_0hr_yn = ChartObjectsDataSets.constellations(constIndex).Span0Hr
                        End If
                    Next
                Else
                    seq += 1
                End If
                ra = xmlNode.SelectSingleNode("ra").InnerText
                dec = xmlNode.SelectSingleNode("dec").InnerText
                ConstBoundaryPoints(X).const_code = currentConst
                ConstBoundaryPoints(X).Ra = ra
                ConstBoundaryPoints(X).Dec = dec
                ConstBoundaryPoints(X).seq = seq
                ConstBoundaryPoints(X).span_0hr_yn = span_0hr_yn
            Next
            TotalBoundaryPts = X
            ConstBoundaryPointsLoaded = True
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Fills constFigure directly from the shapes file. Unlike the boundary loader, seq is read
    ''' from the file rather than counted, so the file's numbering is kept exactly as given.
    ''' </summary>
    Public Sub getAllConstellationShapes()
        Dim constFigPoints As Xml.XmlNodeList
        Dim X As Integer
        Dim constCode As String
        Dim seq As Integer
        Dim ra, dec As Double
        Try
            If constFigPtsLoaded Then Exit Sub
            Dim constFigPointsXMLDocument As XmlDocument = New XmlDocument
            constFigPointsXMLDocument.Load(constellationShapesXMLFile)
            constFigPoints = constFigPointsXMLDocument.DocumentElement.SelectNodes("/constellation_shapes_table/object")
            X = 0
            ReDim constFigure(0 To constFigPoints.Count + 1)
            For Each xmlNode As XmlNode In constFigPoints
                X = X + 1
                constCode = xmlNode.SelectSingleNode("const_code").InnerText
                seq = xmlNode.SelectSingleNode("seq").InnerText
                ra = xmlNode.SelectSingleNode("ra").InnerText
                dec = xmlNode.SelectSingleNode("dec").InnerText
                constFigure(X).ConstCode = constCode
                constFigure(X).seq = seq
                constFigure(X).Ra = ra
                constFigure(X).Dec = dec
            Next
            totalConstFigPts = X
            constFigPtsLoaded = True
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Fills variableStars.pos from the GCVS file. RA and Dec come from separate hours or degrees,
    ''' minutes and fractional seconds, and the Dec sign is applied afterwards. Most descriptive
    ''' fields are optional and become empty strings when missing.
    ''' </summary>
    Public Sub getAllGCVS()
        Dim X As Integer
        Dim designation As String
        Dim constellationCode As String
        Dim rA_hrs As Integer
        Dim rA_mins As Integer
        Dim rA_secs As Double
        Dim decSign As String
        Dim decDegis As Integer
        Dim decMins As Integer
        Dim decSecs As Double
        Dim magVisualMax As Double
        Dim magVisualMin As String
        Dim min2 As String
        Dim type As String
        Dim epochOfMagnitude As String
        Dim period As String
        Dim M_m As String
        Dim year As String
        Dim spectrum As String
        Dim gcvsNodeList As XmlNodeList
        Try
            If variableStars.StarsLoaded Then Exit Sub
            X = 0
            Dim gcvsDocument As XmlDocument = New XmlDocument
            gcvsDocument.Load(GCVSXMLFile)
            gcvsNodeList = gcvsDocument.DocumentElement.SelectNodes("/gcvs_table/row")
            ReDim variableStars.pos(0 To gcvsNodeList.Count + 1)
            For Each pnode As XmlNode In gcvsNodeList
                X = X + 1
                designation = pnode.SelectSingleNode("designation").InnerText
                ' Constellation codes are uppercased here, as getAllStars and getAllNGCFinest also
                ' do for their codes.
                constellationCode = pnode.SelectSingleNode("const_code").InnerText.ToUpper
                rA_hrs = pnode.SelectSingleNode("ra_hrs").InnerText
                rA_mins = pnode.SelectSingleNode("ra_mins").InnerText
                rA_secs = pnode.SelectSingleNode("ra_secs").InnerText
                decSign = pnode.SelectSingleNode("dec_sign").InnerText
                ' The degrees element is read under the name 'deg_degs', so the file must use that
                ' spelling for it.
                decDegis = pnode.SelectSingleNode("deg_degs").InnerText
                decMins = pnode.SelectSingleNode("dec_mins").InnerText
                decSecs = pnode.SelectSingleNode("dec_secs").InnerText
                magVisualMax = pnode.SelectSingleNode("max_mag").InnerText
                magVisualMin = xmlGetOptionalNodeValue(pnode, "min_1_pt1")
                Dim min1_AMP As String = xmlGetOptionalNodeValue(pnode, "min_1_pt2")
                min2 = xmlGetOptionalNodeValue(pnode, "min_2")
                epochOfMagnitude = xmlGetOptionalNodeValue(pnode, "epoch")
                period = xmlGetOptionalNodeValue(pnode, "period")
                M_m = xmlGetOptionalNodeValue(pnode, "M-m")
                year = xmlGetOptionalNodeValue(pnode, "year")
                spectrum = xmlGetOptionalNodeValue(pnode, "Spectrum")
                type = xmlGetOptionalNodeValue(pnode, "type")
                variableStars.pos(X).ID = designation
                variableStars.pos(X).Name = designation
                variableStars.pos(X).const_code = constellationCode
                variableStars.pos(X).Ra = calc.HmsToDecimal(rA_hrs,
                                                            rA_mins, rA_secs)
                variableStars.pos(X).Dec = calc.HmsToDecimal(decDegis,
                                                            decMins, decSecs)
                variableStars.pos(X).DecSign = decSign
                variableStars.pos(X).SpectralType = spectrum
                variableStars.pos(X).period = period
                variableStars.pos(X).type = type
                ' The sign is applied after DecSign is stored. DecSign keeps the file's text, and
                ' Dec becomes negative when that text is '-'.
                If decSign = "-" Then variableStars.pos(X).Dec = -variableStars.pos(X).Dec
                variableStars.pos(X).MagVisualMax = magVisualMax
                variableStars.pos(X).magvisualMin = magVisualMin
                ' When min_1_pt2 is 'AMP', ' Amplitude' is appended to the stored minimum, so
                ' '0.8' becomes '0.8 Amplitude'.
                If min1_AMP = "AMP" Then
                    variableStars.pos(X).magvisualMin += " Amplitude"
                End If
            Next
            variableStars.TotalStars = X
            variableStars.StarsLoaded = True
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the trimmed text of a child element, or an empty string when that element is absent.
    ''' Required elements elsewhere are read directly with InnerText, are not trimmed, and throw
    ''' when missing; this helper is what allows optional elements to be left out. An XPath error is
    ''' reported here and also gives ''.
    ''' </summary>
    Private Function xmlGetOptionalNodeValue(ByVal pxmlNode As XmlNode,
                                             ByVal pElementName As String) As String
        Try
            If pxmlNode.SelectSingleNode(pElementName) IsNot Nothing Then
                Return pxmlNode.SelectSingleNode(pElementName).InnerText.Trim()
            Else
                Return ""
            End If
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Fills messier the same way getAllCaldwell fills caldwell, and also reads a required Distance
    ''' element. The array is not resized here, so it needs a slot for each row from index 1. No row
    ''' count is stored.
    ''' </summary>
    Public Sub getAllMessier()
        Dim messierDoc As XmlNodeList
        Dim nbr As Integer
        Dim type As String
        Dim name As String
        Dim constellation As String
        Dim magnitude As Double
        Dim rA_Hrs As Integer
        Dim rA_Mins As Double
        Dim dec_Degress As Integer
        Dim dec_Mins As Double
        Dim distance As Double
        Dim size As String
        Dim description As String
        Dim NGC As Integer
        Dim NGC_IC As String
        Dim X As Integer
        Try
            If messierLoaded Then Exit Sub
            Dim MessierXMLDocument As XmlDocument = New XmlDocument
            MessierXMLDocument.Load(MessierXMLFile)
            messierDoc = MessierXMLDocument.DocumentElement.SelectNodes("/messier_table/object")
            X = 0
            For Each pnode As XmlNode In messierDoc
                X = X + 1
                nbr = pnode.SelectSingleNode("nbr").InnerText
                type = pnode.SelectSingleNode("type").InnerText
                name = xmlGetOptionalNodeValue(pnode, "Name")
                constellation = pnode.SelectSingleNode("constellation").InnerText
                magnitude = pnode.SelectSingleNode("magnitude").InnerText
                rA_Hrs = pnode.SelectSingleNode("RA_Hrs").InnerText
                rA_Mins = pnode.SelectSingleNode("RA_MIns").InnerText
                dec_Degress = pnode.SelectSingleNode("Dec_Degrees").InnerText
                dec_Mins = pnode.SelectSingleNode("Dec_MIns").InnerText
                distance = pnode.SelectSingleNode("Distance").InnerText
                size = pnode.SelectSingleNode("Size").InnerText
                description = pnode.SelectSingleNode("description").InnerText
                NGC = pnode.SelectSingleNode("NGC").InnerText
                NGC_IC = pnode.SelectSingleNode("NGC_IC").InnerText
                messier(X).no = nbr
                messier(X).chartObjectType = type
                messier(X).name = name
                messier(X).constCode = constellation
                messier(X).Mag = magnitude
                ' Fractional minutes become seconds: a Dec_MIns of 12.25 gives 12 minutes and 15
                ' seconds. As in getAllCaldwell, any sign arrives in Dec_Degrees.
                messier(X).Ra = calc.HmsToDecimal(rA_Hrs, CInt(Math.Truncate(rA_Mins)), getFractionalAsSeconds(rA_Mins))
                messier(X).Dec = calc.HmsToDecimal(dec_Degress, CInt(Math.Truncate(dec_Mins)), getFractionalAsSeconds(dec_Mins))
                messier(X).distance = distance
                messier(X).size = IIf(size.Length = 0, "?", size)
                messier(X).maxSizeArcMins = getDSOMaxSize(size)
                messier(X).ngcNbr = NGC
                messier(X).ngcOrIC = NGC_IC
                If NGC_IC = "N" Then
                    messier(X).description = description & ". Also known as NGC " & NGC.ToString & "."
                Else
                    messier(X).description = description & ". Also known as IC " & NGC.ToString & "."
                End If
            Next
            messierLoaded = True
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Reduces a size text to its larger dimension as an Integer, with -99 meaning unknown.
    ''' Examples: '8x5' or '8 X 5' gives 8, '30' gives 30, and '' or 'large' gives -99. '3x2x1' has
    ''' three parts and gives -99. CInt rounds halves to even, so '12.5x3' gives 12.
    ''' </summary>
    Private Function getDSOMaxSize(ByRef pSize As String) As Integer
        Dim dsoMaxSize As Integer = -99
        Try

            If pSize.Trim.Length = 0 Then
                dsoMaxSize = -99
            ElseIf pSize.Trim.ToUpper.Contains("X") Then
                Dim sizes As String() = pSize.Trim.ToUpper.Split("X"c)
                ' Exactly two parts are required, and both must pass IsNumeric. The larger part is
                ' returned, and equal parts return that same value.
                If sizes.Length = 2 And IsNumeric(sizes(0).Trim) And IsNumeric(sizes(1).Trim) Then
                    dsoMaxSize = If(CInt(sizes(0)) > CInt(sizes(1)), CInt(sizes(0)), CInt(sizes(1)))
                Else
                    dsoMaxSize = -99
                End If
            ElseIf IsNumeric(pSize.Trim) Then
                dsoMaxSize = CInt(pSize.Trim)
            Else
                dsoMaxSize = -99
            End If
            getDSOMaxSize = dsoMaxSize
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            getDSOMaxSize = -99
        End Try
    End Function

    ''' <summary>
    ''' Fills cities from the world cities file through a DataTable, starting at index 0. citiesNbr
    ''' is therefore both the count and one past the last used index. The array keeps one spare slot
    ''' at index Count.
    ''' </summary>
    Public Sub getAllWorldCities()
        Dim dt As DataTable
        Dim X As Integer
        Try
            If citiesLoaded Then Exit Sub
            dt = getAllXMLDataAsDataTable(worldCitiesXMLFile)
            ReDim cities(0 To dt.Rows.Count)
            X = 0
            For Each dr As DataRow In dt.Rows
                cities(X).country = dr.Item("country")
                cities(X).city = dr.Item("city")
                cities(X).latitude = dr.Item("lat")
                cities(X).longitude = dr.Item("long")
                X = X + 1
            Next
            citiesNbr = X
            citiesLoaded = True
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the user's observation list from the application data file, and reads it again when
    ''' pForceReload is True. With no rows, the flag is set and the count becomes 0 without touching
    ''' ObsListObjects. On a reload the old entries therefore stay in the array, and callers must
    ''' rely on ObsListNbrLoaded.
    ''' </summary>
    Public Sub getAllObservationList(Optional ByVal pForceReload As Boolean = False)
        Dim X As Integer
        Try
            X = 0
            If Not ObsListLoaded Or pForceReload Then
                Dim xmlDocument As XmlDocument = New XmlDocument
                xmlDocument.Load(MyObjectsXMLFile)
                Dim objects As Xml.XmlNodeList = xmlDocument.DocumentElement.SelectNodes("/table/row")

                If objects.Count = 0 Then
                    ObsListLoaded = True
                    ObsListNbrLoaded = 0
                    Exit Sub
                Else
                    ' Entries go to 1..Count. Slot 0 and slot Count + 1 keep default values.
                    ReDim ObsListObjects(0 To objects.Count + 1)
                End If

                For Each pnode As XmlNode In objects

                    X = X + 1

                    Dim designation As String = pnode.SelectSingleNode("Designation").InnerText
                    Dim type As String = pnode.SelectSingleNode("Type").InnerText
                    Dim rAHrs As Integer = pnode.SelectSingleNode("RAHrs").InnerText
                    ' Element names are case-sensitive, and this element is spelled 'RaMins' while
                    ' the elements beside it use 'RA'.
                    Dim rAMins As Integer = pnode.SelectSingleNode("RaMins").InnerText
                    Dim rASecs As Double = pnode.SelectSingleNode("RASecs").InnerText
                    Dim decSign As String = pnode.SelectSingleNode("DecSign").InnerText
                    Dim decDegs As Integer = pnode.SelectSingleNode("DecDegs").InnerText
                    Dim decMins As Integer = pnode.SelectSingleNode("DecMins").InnerText
                    Dim decSecs As Double = pnode.SelectSingleNode("DecSecs").InnerText

                    Dim constellation As String = xmlGetOptionalNodeValue(pnode, "Constellation")
                    Dim Mag As String = xmlGetOptionalNodeValue(pnode, "Mag")
                    Dim Size As String = xmlGetOptionalNodeValue(pnode, "Size")
                    Dim distance As String = xmlGetOptionalNodeValue(pnode, "Distance")
                    Dim imagingNotes As String = xmlGetOptionalNodeValue(pnode, "ImagingNotes")
                    Dim observationNotes As String = xmlGetOptionalNodeValue(pnode, "ObservationNotes")
                    ' no is the row's 1-based position in the file, not a value read from it.
                    ObsListObjects(X).no = X

                    ObsListObjects(X).designation = designation
                    ObsListObjects(X).chartObjectType = type

                    ObsListObjects(X).constellation = constellation
                    ObsListObjects(X).Ra = calc.HmsToDecimal(rAHrs, rAMins, rASecs)
                    ObsListObjects(X).Dec = calc.HmsToDecimal(decDegs, decMins, decSecs)
                    If decSign = "-" Then ObsListObjects(X).Dec = -ObsListObjects(X).Dec
                    ObsListObjects(X).notes = observationNotes
                    ObsListObjects(X).size = Size
                    ObsListObjects(X).maxSizeArcMins = getDSOMaxSize(Size)

                    ObsListObjects(X).distance = distance
                    ' A blank Mag is stored as 0. Non-blank text is converted using the current
                    ' culture; text that is not numeric throws, and the load ends with
                    ' ObsListLoaded unchanged.
                    If Mag.Length = 0 Then
                        ObsListObjects(X).Mag = 0
                    Else
                        ObsListObjects(X).Mag = Mag
                    End If
                Next
                ObsListLoaded = True
                ObsListNbrLoaded = X
            End If
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Fills herschel400 from the Herschel file, whose root the XPath expects to be named
    ''' caldwell_table. RA and DEC text is assigned directly to Ra and Dec with no HmsToDecimal
    ''' step, so the file must already hold the form those fields take. The array is not resized
    ''' here and no count is stored. GetAllChartData does not start this loader.
    ''' </summary>
    Public Sub getAllherschel400()
        Dim X, ngcNumber As Integer
        Dim rA As String
        Dim dec As String
        Dim name As String
        Dim constellation As String
        Dim magnitude As Double
        Dim objectSize As String
        Dim description As String
        Dim type As String
        Dim herschelNodeList As XmlNodeList
        Try
            X = 0
            If herschel400Loaded Then Exit Sub
            Dim herschelDoc As XmlDocument = New Xml.XmlDocument
            herschelDoc.Load(HerschelXMLFile)
            herschelNodeList = herschelDoc.DocumentElement.SelectNodes("/caldwell_table/object")
            For Each pnode As Xml.XmlNode In herschelNodeList
                X = X + 1
                ngcNumber = pnode.SelectSingleNode("NGC").InnerText
                constellation = pnode.SelectSingleNode("CONST_CODE").InnerText
                rA = pnode.SelectSingleNode("RA").InnerText
                dec = pnode.SelectSingleNode("DEC").InnerText
                magnitude = pnode.SelectSingleNode("MAG").InnerText
                objectSize = pnode.SelectSingleNode("SIZE").InnerText
                name = pnode.SelectSingleNode("HERSCHELNBR").InnerText
                description = pnode.SelectSingleNode("NOTES").InnerText
                type = pnode.SelectSingleNode("Type").InnerText

                herschel400(X).ngcNbr = ngcNumber
                herschel400(X).constCode = constellation
                herschel400(X).Ra = rA
                herschel400(X).Dec = dec
                herschel400(X).Mag = magnitude
                herschel400(X).size = objectSize
                herschel400(X).nbr = name
                herschel400(X).desc = description
                herschel400(X).chartObjectType = type
            Next
            herschel400Loaded = True
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Fills doubleStars from the double stars file. Positions use whole hours and minutes, and
    ''' whole degrees and minutes, with seconds fixed at 0.
    ''' </summary>
    Public Sub getAllBestDoubleStars()

        Dim X As Integer
        Dim obj As String
        Dim name As String
        Dim constellationCode As String
        Dim SAO_nbr As Int32
        Dim rA_Hrs As Int32
        Dim rA_Mins As Int32
        Dim decSign As String
        Dim dec_degs As Int32
        Dim dec_mins As Int32
        Dim mag1 As Double
        Dim mag2 As Double
        Dim separation As Double
        Dim notes As String
        Dim doubleStarsNodeList As XmlNodeList
        Try
            X = 0
            If doubleStarsLoaded Then Exit Sub

            Dim bestDoubleStarsDoc As XmlDocument = New Xml.XmlDocument
            bestDoubleStarsDoc.Load(BestDoubleStarsXMLFile)
            doubleStarsNodeList = bestDoubleStarsDoc.DocumentElement.SelectNodes("/double_stars_best_table/row")
            ReDim doubleStars(0 To doubleStarsNodeList.Count + 1)
            For Each pnode As XmlNode In doubleStarsNodeList
                X = X + 1
                obj = pnode.SelectSingleNode("object").InnerText
                constellationCode = pnode.SelectSingleNode("const_code").InnerText
                ' sao_nbr converts to Int32, so it must be present and numeric. Empty text throws
                ' and ends the load in the Catch.
                SAO_nbr = pnode.SelectSingleNode("sao_nbr").InnerText
                rA_Hrs = pnode.SelectSingleNode("ra_hrs").InnerText
                rA_Mins = pnode.SelectSingleNode("ra_mins").InnerText
                decSign = pnode.SelectSingleNode("dec_sign").InnerText
                dec_degs = pnode.SelectSingleNode("dec_degs").InnerText
                dec_mins = pnode.SelectSingleNode("dec_mins ").InnerText
                mag1 = pnode.SelectSingleNode("mag1").InnerText
                mag2 = pnode.SelectSingleNode("mag2").InnerText
                separation = pnode.SelectSingleNode("separation").InnerText
                name = xmlGetOptionalNodeValue(pnode, "Name")
                notes = xmlGetOptionalNodeValue(pnode, "notes")

                doubleStars(X).ObjectName = obj
                doubleStars(X).ConstCode = constellationCode
                doubleStars(X).SAONbr = SAO_nbr
                doubleStars(X).Name = name
                doubleStars(X).Ra = calc.HmsToDecimal(rA_Hrs, rA_Mins, 0)
                doubleStars(X).Dec = calc.HmsToDecimal(dec_degs, dec_mins, 0)
                doubleStars(X).MagComponent1 = mag1
                doubleStars(X).MagComponent2 = mag2
                doubleStars(X).Separation = separation
                doubleStars(X).Notes = notes
                ' The sign is applied after building the value from unsigned parts, which keeps it
                ' for stars whose degree part is 0.
                If decSign = "-" Then doubleStars(X).Dec = -doubleStars(X).Dec
            Next
            doubleStarsTotal = X
            doubleStarsLoaded = True
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Fills G2VStars by parsing RA and Dec from text at fixed positions with the invariant
    ''' culture, so '.' is the decimal separator whatever the user's locale is.
    ''' </summary>
    Public Sub getAllG2VStars()
        Dim rAhr, decDegs, rAMin As Integer
        Dim rASec As Double
        Dim decSign As String
        Dim X As Integer
        Dim rANode As Xml.XmlNodeList
        Try
            If G2VStarsLoaded Then Exit Sub
            X = 0
            Dim G2VStarsDoc As XmlDocument = New Xml.XmlDocument
            G2VStarsDoc.Load(G2VStarsXMLFile)
            rANode = G2VStarsDoc.DocumentElement.SelectNodes("/G2Vstars/row")
            ReDim G2VStars(0 To rANode.Count + 1)
            For Each pnode As XmlNode In rANode
                X = X + 1
                G2VStars(X).hip = pnode.SelectSingleNode("hip").InnerText
                Dim ra As String = pnode.SelectSingleNode("ra").InnerText
                ' Character 0 is skipped, characters 1–2 are hours, 4–5 are minutes, and
                ' everything from 7 on is seconds. Example: '+12 34 56.7' gives 12, 34 and 56.7.
                ' Text shorter than 8 characters leaves no seconds to parse and throws.
                rAhr = Convert.ToInt32(ra.Substring(1, 2), CultureInfo.InvariantCulture)
                rAMin = Convert.ToInt32(ra.Substring(4, 2), CultureInfo.InvariantCulture)
                rASec = Convert.ToDouble(ra.Substring(7), CultureInfo.InvariantCulture)
                G2VStars(X).Ra = calc.HmsToDecimal(rAhr, rAMin, rASec)

                Dim dec As String = pnode.SelectSingleNode("dec").InnerText
                ' For Dec, character 0 is the sign, which is kept in DecSign. The Dec value is
                ' built from the unsigned parts and is not negated here. rAMin and rASec are
                ' reused to hold the Dec minutes and seconds.
                decSign = dec.Substring(0, 1)
                decDegs = Convert.ToInt32(dec.Substring(1, 2), CultureInfo.InvariantCulture)
                rAMin = Convert.ToInt32(dec.Substring(4, 2), CultureInfo.InvariantCulture)
                rASec = Convert.ToDouble(dec.Substring(7), CultureInfo.InvariantCulture)
                G2VStars(X).DecSign = decSign
                G2VStars(X).Dec = calc.HmsToDecimal(decDegs, rAMin,
                                                             rASec)
                G2VStars(X).Mag = pnode.SelectSingleNode("mag").InnerText
                G2VStars(X).SpectralType = pnode.SelectSingleNode("spectype").InnerText
            Next
            G2VStarsTotal = X
            G2VStarsLoaded = True
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Streams the large star file with XmlReader instead of loading a whole XmlDocument. Each
    ''' 'row' start element advances X and resets slot X to defaults, and the child elements that
    ''' follow fill that slot by name. Elements the Select does not list are ignored.
    ''' </summary>
    Public Sub getAllStars()
        Dim X As Integer
        Dim name As String
        Try
            X = 0
            name = ""
            If stars.StarsLoaded Then Exit Sub
            Using reader As XmlReader = XmlReader.Create(starsXMLFile)
                stars.pos = New AllStarPositions(starsRecs) {}

                While reader.Read()
                    If reader.IsStartElement Then
                        If reader.Name.ToString(CultureInfo.InvariantCulture) = "row" Then
                            X = X + 1
                            stars.pos(X).ID = ""
                            stars.pos(X).Ra = 0
                            stars.pos(X).Dec = 0
                            stars.pos(X).DecSign = ""
                            stars.pos(X).MagVisual = 0
                            stars.pos(X).MagVisualMax = 0
                            stars.pos(X).magvisualMin = ""
                            stars.pos(X).SpectralType = ""
                            stars.pos(X).Name = ""
                            stars.pos(X).lx200AlignNbr = 0
                            stars.pos(X).Notes = ""
                            stars.pos(X).skyscan_align_yn = "N"
                            stars.pos(X).const_code = ""
                            stars.pos(X).period = ""
                            stars.pos(X).type = ""
                        End If
                        ' The Select also runs for the 'row' element itself, which matches no
                        ' case. An element that appears before the first 'row' would write into
                        ' slot 0.
                        Select Case reader.Name.ToString(CultureInfo.InvariantCulture)
                            ' The If fallback replaces only Nothing; an empty element already
                            ' gives an empty string.
                            Case "hip" : stars.pos(X).ID = If(reader.ReadElementContentAsString(), "")
                            ' ReadElementContentAsFloat parses by XML rules, so '.' is the decimal
                            ' separator whatever the culture. An empty or non-numeric value throws
                            ' and ends the load with StarsLoaded False.
                            Case "ra" : stars.pos(X).Ra = reader.ReadElementContentAsFloat()
                            Case "dec"
                                ' DecSign is taken from the stored number: a negative value gives
                                ' '-', and zero or a positive value gives '+'.
                                stars.pos(X).Dec = reader.ReadElementContentAsFloat()
                                If stars.pos(X).Dec < 0 Then
                                    stars.pos(X).DecSign = "-"
                                Else
                                    stars.pos(X).DecSign = "+"
                                End If
                            Case "bf" : stars.pos(X).Name = If(reader.ReadElementContentAsString.Trim(), "")
                            ' A non-empty 'proper' replaces the name set from 'bf' when it comes
                            ' after 'bf' in the row. An empty 'proper' leaves the name unchanged.
                            Case "proper"
                                name = If(reader.ReadElementContentAsString().Trim(), "")
                                If name.Length > 0 Then
                                    stars.pos(X).Name = name
                                End If
                            Case "spect" : stars.pos(X).SpectralType = If(reader.ReadElementContentAsString(), "")
                            Case "skyscanAlignYN" : stars.pos(X).skyscan_align_yn = If(reader.ReadElementContentAsString(), "")
                            Case "remarks" : stars.pos(X).Notes = If(reader.ReadElementContentAsString(), "")
                            Case "mag" : stars.pos(X).MagVisual = reader.ReadElementContentAsFloat()
                            ' The code is uppercased with the invariant culture, in the same way
                            ' as the GCVS and NGC catalogue codes.
                            Case "cOn" : stars.pos(X).const_code = If(reader.ReadElementContentAsString().ToUpper(System.Globalization.CultureInfo.InvariantCulture), "")
                        End Select
                    End If
                End While
            End Using
            ' The flag and the total are set only after the reader has reached the end of the
            ' file.
            stars.StarsLoaded = True
            stars.TotalStars = X
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub


    ''' <summary>
    ''' Fills NGC2021Types with code and description pairs from index 1. GetAllChartData runs it on
    ''' the calling thread before the tasks start.
    ''' </summary>
    Public Sub getAllNGC2021Types()

        Dim X As Int32
        Dim ngcTypeNodes As XmlNodeList
        Try
            X = 0
            If NGC2021TypeLoaded Then Exit Sub
            Dim NGC2021TypesXMLDoc As XmlDocument = New XmlDocument
            NGC2021TypesXMLDoc.Load(NGC2021TypesXMLFile)
            ngcTypeNodes = NGC2021TypesXMLDoc.DocumentElement.SelectNodes("/ngc_types_table/object")

            ReDim NGC2021Types(0 To ngcTypeNodes.Count + 1)
            For Each typeNode As XmlNode In ngcTypeNodes
                X = X + 1
                NGC2021Types(X).code = typeNode.SelectSingleNode("code").InnerText
                NGC2021Types(X).Description = typeNode.SelectSingleNode("description").InnerText
            Next
            totalNGC2021Type = X
            NGC2021TypeLoaded = True

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub


    ''' <summary>
    ''' Fills NGCFinest.pos. RA and Dec minutes may be fractional and are split into whole minutes
    ''' and seconds. No sign element is read, so any Dec sign comes from dec_degs.
    ''' </summary>
    Public Sub getAllNGCFinest()
        Dim X As Integer
        Dim id As String
        Dim constellationCode As String
        Dim name As String
        Dim ojbType As String
        Dim rA_Hrs As Integer
        Dim rA_Mins As Double
        Dim dec_Degs As Integer
        Dim dec_mins As Double
        Dim ngc_finestNodeList As XmlNodeList
        Dim remarks As String
        Dim size As String
        Dim caldwellNbr As String
        Dim messierNbr As String
        Dim bestSeen As String
        Dim magString As String
        Try
            X = 0
            If NGCFinest.NGCFinestLoaded Then Exit Sub
            Dim ngc_finestDoc As XmlDocument = New XmlDocument
            ngc_finestDoc.Load(NGCFinestXMLFile)
            ngc_finestNodeList = ngc_finestDoc.DocumentElement.SelectNodes("/ngcfinest_table/row")
            ReDim NGCFinest.pos(0 To ngc_finestNodeList.Count + 1)
            For Each pnode As XmlNode In ngc_finestNodeList
                X = X + 1
                id = pnode.SelectSingleNode("id").InnerText
                constellationCode = pnode.SelectSingleNode("const_code").InnerText.ToUpper(CultureInfo.InvariantCulture)
                ojbType = pnode.SelectSingleNode("type").InnerText.Trim
                rA_Hrs = pnode.SelectSingleNode("ra_hrs").InnerText
                rA_Mins = pnode.SelectSingleNode("ra_mins").InnerText
                dec_Degs = pnode.SelectSingleNode("dec_degs").InnerText
                dec_mins = pnode.SelectSingleNode("dec_mins").InnerText
                name = xmlGetOptionalNodeValue(pnode, "Name")
                ' size is optional here, unlike in Messier and Caldwell. A blank size is stored as
                ' '' with maxSizeArcMins -99.
                size = xmlGetOptionalNodeValue(pnode, "size")
                caldwellNbr = xmlGetOptionalNodeValue(pnode, "CaldwellNbr")
                messierNbr = xmlGetOptionalNodeValue(pnode, "MsrNbr")
                bestSeen = xmlGetOptionalNodeValue(pnode, "best_seen")
                remarks = xmlGetOptionalNodeValue(pnode, "remarks")

                NGCFinest.pos(X).id = id
                NGCFinest.pos(X).ConstCode = constellationCode
                NGCFinest.pos(X).name = name
                NGCFinest.pos(X).chartObjectType = ojbType
                NGCFinest.pos(X).Ra = calc.HmsToDecimal(rA_Hrs, CInt(Math.Truncate(rA_Mins)), getFractionalAsSeconds(rA_Mins))
                NGCFinest.pos(X).Dec = calc.HmsToDecimal(dec_Degs, CInt(Math.Truncate(dec_mins)), getFractionalAsSeconds(dec_mins))
                NGCFinest.pos(X).size = size
                NGCFinest.pos(X).maxSizeArcMins = getDSOMaxSize(size)
                NGCFinest.pos(X).CaldwellNbr = caldwellNbr
                NGCFinest.pos(X).MsrNbr = messierNbr
                NGCFinest.pos(X).bestSeen = bestSeen
                NGCFinest.pos(X).remarks = remarks
                ' magnitude is optional: a blank value stores 0, and anything else is parsed by
                ' CDbl using the current culture.
                magString = xmlGetOptionalNodeValue(pnode, "magnitude")
                If magString.Length > 0 Then
                    NGCFinest.pos(X).Magnitude = CDbl(magString)
                Else
                    NGCFinest.pos(X).Magnitude = 0
                End If
            Next
            NGCFinest.Total = X
            NGCFinest.NGCFinestLoaded = True
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Streams the NGC/IC catalogue into NGC2021.pos and applies the NGC/IC filter during the load,
    ''' so only the selected kind is kept. nbr counts rows whose ICORNGC is 'N' and newNGCICtype
    ''' counts all other rows. Both counters end as totals of kept rows.
    ''' </summary>
    Public Sub getAllNGC2021()

        Dim newNGCICtype As Integer
        Dim nbr, X As Integer
        Dim ngcLib As New EvroRio.NGC2021
        Dim decSign As String
        Dim newID As String
        Dim ngcOrIC As String
        Dim rah, decd, ramin, decMin As Integer
        Dim ras, decs As Double
        Try
            X = 0
            nbr = 0
            newNGCICtype = 0
            rah = 0
            decd = 0
            ramin = 0
            decMin = 0
            ras = 0
            decs = 0
            decSign = ""

            ' A filter that is not active means 'BOTH'. Otherwise the setting is compared
            ' uppercased with NGC, IC or BOTH, and any other value drops every row. Because the
            ' method returns once NGC2021Loaded is True, a changed setting only takes effect on a
            ' load that starts with the flag False.
            If globalSettings.NGCFilterActive = "N" Then
                ngcOrIC = "BOTH"
            Else
                ngcOrIC = globalSettings.NGCShowNGCorICorBoth
            End If
            If ChartObjectsDataSets.NGC2021.NGC2021Loaded Then Exit Sub
            ReDim ChartObjectsDataSets.NGC2021.pos(0 To ngcRecs)
            Using reader As XmlReader = XmlReader.Create(NGC2021XMLFile)
                While reader.Read()
                    If reader.IsStartElement Then
                        If reader.Name.ToString(CultureInfo.InvariantCulture) = "row" Then
                            ' Each row's keep-or-drop decision waits until the next "row" start,
                            ' because only then have all of the previous row's child elements been
                            ' read. A dropped row is undone by stepping X back so the next row
                            ' overwrites its slot, and by reversing the NGC or IC count added when
                            ' its ICORNGC element was read. The description is fetched by X, the
                            ' compacted index, which is the slot this row's values were read into.
                            If X > 0 Then 'Do not process to first row
                                'Test if we must delete the object
                                If (ngcOrIC.ToUpper(CultureInfo.InvariantCulture) = "NGC" And ChartObjectsDataSets.NGC2021.pos(X).NGCorIC = "N") _
                                    Or (ngcOrIC.ToUpper(CultureInfo.InvariantCulture) = "IC" And ChartObjectsDataSets.NGC2021.pos(X).NGCorIC = "I") _
                                    Or ngcOrIC.ToUpper(CultureInfo.InvariantCulture) = "BOTH" Then
                                    'no deletion -> fetch description
                                    ChartObjectsDataSets.NGC2021.pos(X).desc = ngcLib.getNGC2021Description(X)
                                Else
                                    If ChartObjectsDataSets.NGC2021.pos(X).NGCorIC = "N" Then nbr = nbr - 1 Else newNGCICtype = newNGCICtype - 1
                                    X = X - 1
                                End If
                            End If
                            ' X moves to the new row's slot and every field is reset. A dropped
                            ' row's slot is reused, and without the reset a row that lacks an
                            ' element would carry over the old value.
                            X = X + 1
                            ChartObjectsDataSets.NGC2021.pos(X).NGCorIC = ""
                            ChartObjectsDataSets.NGC2021.pos(X).no = ""
                            ChartObjectsDataSets.NGC2021.pos(X).Extension = ""
                            ChartObjectsDataSets.NGC2021.pos(X).Components = ""
                            ChartObjectsDataSets.NGC2021.pos(X).Status = 0
                            ChartObjectsDataSets.NGC2021.pos(X).ConstCode = ""
                            ChartObjectsDataSets.NGC2021.pos(X).Ra = 0
                            ChartObjectsDataSets.NGC2021.pos(X).Dec = 0
                            ChartObjectsDataSets.NGC2021.pos(X).BMAG = 0
                            ChartObjectsDataSets.NGC2021.pos(X).VMAG = 0
                            ChartObjectsDataSets.NGC2021.pos(X).BminusV = 0
                            ChartObjectsDataSets.NGC2021.pos(X).SurfaceBrightness = 0
                            ChartObjectsDataSets.NGC2021.pos(X).Xsize = 0
                            ChartObjectsDataSets.NGC2021.pos(X).Ysize = 0
                            ChartObjectsDataSets.NGC2021.pos(X).maxSizeArcMins = -99
                            ChartObjectsDataSets.NGC2021.pos(X).PA = 0
                            ChartObjectsDataSets.NGC2021.pos(X).Type = ""
                            ChartObjectsDataSets.NGC2021.pos(X).chartObjectType = ""
                            ChartObjectsDataSets.NGC2021.pos(X).redShift = 0
                            ChartObjectsDataSets.NGC2021.pos(X).DistMPC = 0
                            ChartObjectsDataSets.NGC2021.pos(X).MD = 0
                            ChartObjectsDataSets.NGC2021.pos(X).ID = ""
                            ChartObjectsDataSets.NGC2021.pos(X).desc = ""
                        End If
                        Select Case reader.Name.ToString(CultureInfo.InvariantCulture)
                            Case "ICORNGC" : ChartObjectsDataSets.NGC2021.pos(X).NGCorIC = reader.ReadElementContentAsString()
                                If ChartObjectsDataSets.NGC2021.pos(X).NGCorIC = "N" Then nbr = nbr + 1 Else newNGCICtype = newNGCICtype + 1
                            Case "Nbr" : ChartObjectsDataSets.NGC2021.pos(X).no = reader.ReadElementContentAsString()
                            Case "Extension" : ChartObjectsDataSets.NGC2021.pos(X).Extension = reader.ReadElementContentAsString()
                            ' Status is read as an XML integer. An empty or non-integer Status
                            ' ends the whole load in the Catch with NGC2021Loaded False.
                            Case "Status" : ChartObjectsDataSets.NGC2021.pos(X).Status = reader.ReadElementContentAsInt()
                            Case "Const" : ChartObjectsDataSets.NGC2021.pos(X).ConstCode = reader.ReadElementContentAsString.ToUpper(CultureInfo.InvariantCulture)
                            ' The RA and Dec parts are held in locals and combined only when the
                            ' seconds element arrives. Within a row, RAHrs and RAMins must
                            ' therefore come before RASecs, and DecSign, DecDegs and DecMins
                            ' before DecSecs.
                            Case "RAHrs" : rah = reader.ReadElementContentAsInt()
                            Case "RAMins" : ramin = reader.ReadElementContentAsInt()
                            Case "RASecs" : ras = reader.ReadElementContentAsFloat()
                                ' CSng rounds the result to single precision before it is stored.
                                ChartObjectsDataSets.NGC2021.pos(X).Ra = CSng(calc.HmsToDecimal(rah, ramin, ras))
                            Case "DecSign" : decSign = reader.ReadElementContentAsString()
                            Case "DecDegs" : decd = reader.ReadElementContentAsInt()
                            Case "DecMins" : decMin = reader.ReadElementContentAsInt()
                            Case "DecSecs" : decs = reader.ReadElementContentAsFloat()
                                ChartObjectsDataSets.NGC2021.pos(X).Dec = CSng(calc.HmsToDecimal(decd, decMin, decs))
                                If decSign = "-" Then
                                    ChartObjectsDataSets.NGC2021.pos(X).Dec = -ChartObjectsDataSets.NGC2021.pos(X).Dec
                                End If
                            Case "BMAG" : ChartObjectsDataSets.NGC2021.pos(X).BMAG = reader.ReadElementContentAsFloat()
                            Case "VMAG" : ChartObjectsDataSets.NGC2021.pos(X).VMAG = reader.ReadElementContentAsFloat()
                            Case "B-V" : ChartObjectsDataSets.NGC2021.pos(X).BminusV = reader.ReadElementContentAsFloat()
                            Case "SurfaceBrightness" : ChartObjectsDataSets.NGC2021.pos(X).SurfaceBrightness = reader.ReadElementContentAsFloat()
                            Case "Xsize" : ChartObjectsDataSets.NGC2021.pos(X).Xsize = reader.ReadElementContentAsFloat()
                            Case "Ysize" : ChartObjectsDataSets.NGC2021.pos(X).Ysize = reader.ReadElementContentAsFloat()
                                ' Xsize and Ysize are joined into 'x' text so that getDSOMaxSize's
                                ' size parsing can be reused. Example: 3.2 and 1.5 give '3.2x1.5',
                                ' which CInt rounds to 3 and 2, so 3 is kept. Xsize must come
                                ' before Ysize in the row.
                                ChartObjectsDataSets.NGC2021.pos(X).maxSizeArcMins = getDSOMaxSize(ChartObjectsDataSets.NGC2021.pos(X).Xsize.ToString & "x" & ChartObjectsDataSets.NGC2021.pos(X).Ysize.ToString)
                            Case "PA" : ChartObjectsDataSets.NGC2021.pos(X).PA = reader.ReadElementContentAsInt()
                            Case "TYPE" : ChartObjectsDataSets.NGC2021.pos(X).Type = reader.ReadElementContentAsString.Trim()
                                ' The drawing type comes from Status, not from the TYPE text, so
                                ' Status must come before TYPE in the row.
                                ChartObjectsDataSets.NGC2021.pos(X).chartObjectType = getNGC2021DrawingType(ChartObjectsDataSets.NGC2021.pos(X).Status)
                            Case "redShift" : ChartObjectsDataSets.NGC2021.pos(X).redShift = reader.ReadElementContentAsFloat()
                            Case "DistMPC" : ChartObjectsDataSets.NGC2021.pos(X).DistMPC = reader.ReadElementContentAsFloat()
                            Case "MD" : ChartObjectsDataSets.NGC2021.pos(X).MD = reader.ReadElementContentAsFloat()
                            Case "ID1"
                                ' ID1 starts the identifier text, and ID2 to ID11 append their
                                ' non-empty values on new lines. Example: ID1 'A', ID2 '' and ID3
                                ' 'B' give 'A', a CrLf, then 'B'.
                                newID = If(reader.ReadElementContentAsString(), "").Trim
                                If newID.Length > 0 Then
                                    ChartObjectsDataSets.NGC2021.pos(X).ID = newID
                                End If
                            Case "ID2", "ID3", "ID4", "ID5", "ID6", "ID7", "ID8", "ID9", "ID10", "ID11"
                                newID = If(reader.ReadElementContentAsString(), "").Trim
                                If newID.Length > 0 Then
                                    ChartObjectsDataSets.NGC2021.pos(X).ID = ChartObjectsDataSets.NGC2021.pos(X).ID & vbCrLf & newID
                                End If

                        End Select
                    End If
                End While
            End Using
            'Special processing for Last Row => Have to do same as above
            If X > 0 Then 'Do not process to first row
                'Test if we must delete the object
                If (ngcOrIC.ToUpper(CultureInfo.InvariantCulture) = "NGC" And ChartObjectsDataSets.NGC2021.pos(X).NGCorIC = "N") _
                    Or (ngcOrIC.ToUpper(CultureInfo.InvariantCulture) = "IC" And ChartObjectsDataSets.NGC2021.pos(X).NGCorIC = "I") _
                    Or ngcOrIC.ToUpper(CultureInfo.InvariantCulture) = "BOTH" Then
                    'no deletion -> fetch description
                    ChartObjectsDataSets.NGC2021.pos(X).desc = ngcLib.getNGC2021Description(X)
                Else
                    If ChartObjectsDataSets.NGC2021.pos(X).NGCorIC = "N" Then nbr = nbr - 1 Else newNGCICtype = newNGCICtype - 1
                    X = X - 1
                End If
            End If

            ' Total is the number of kept rows, which is the compacted X. Dropped rows have
            ' already been subtracted from the NGC and IC counters.
            ChartObjectsDataSets.NGC2021.Total = X
            ChartObjectsDataSets.NGC2021.totalNGC2021NGC = nbr
            ChartObjectsDataSets.NGC2021.totalNGC2021IC = newNGCICtype
            ChartObjectsDataSets.NGC2021.NGC2021Loaded = True
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Maps the numeric Status to the short code stored as chartObjectType. Statuses 6 and 7 both
    ''' give 'NGC'. Status 10, and any value outside 1–10, gives 'UKN'.
    ''' </summary>
    Public Function getNGC2021DrawingType(ByVal pNGC2021Status As Integer) As String
        Select Case pNGC2021Status
            Case 1
                getNGC2021DrawingType = "GAL"

            Case 2
                getNGC2021DrawingType = "DN"

            Case 3
                getNGC2021DrawingType = "PN"

            Case 4
                getNGC2021DrawingType = "OC"

            Case 5
                getNGC2021DrawingType = "GC"

            Case 6
                getNGC2021DrawingType = "NGC"

            Case 7
                getNGC2021DrawingType = "NGC"

            Case 8
                getNGC2021DrawingType = "IC"

            Case 9
                getNGC2021DrawingType = "STAR"

            Case 10
                getNGC2021DrawingType = "UKN"

            Case Else
                getNGC2021DrawingType = "UKN"

        End Select


    End Function

    ''' <summary>
    ''' Used by the DataTable functions and by the meteor shower and city loaders. It reads a whole
    ''' XML file into a new DataSet and returns the first table, which for a root holding repeated
    ''' row elements contains those rows. A file that produces no tables returns Nothing. Read
    ''' errors are reported and then rethrown.
    ''' </summary>
    Public Function getAllXMLDataAsDataTable(pXMLFile As String) As DataTable
        Try
            getAllXMLDataAsDataTable = Nothing
            Dim dt As DataTable
            Using ds As DataSet = New DataSet
                ds.ReadXml(pXMLFile)
                If ds.Tables.Count = 0 Then
                    Return (Nothing)
                Else
                    dt = ds.Tables(0)
                End If
            End Using
            Return dt
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The whole NGC2021 file is parsed on every call, separately from the array getAllNGC2021
    ''' keeps. The result holds the rows whose nbr matches pNbr.
    ''' </summary>
    Public Function getAllNGC2021AsDataTableByNbr(ByVal pNbr As String) As DataTable
        Try
            getAllNGC2021AsDataTableByNbr = Nothing
            Dim dt As DataTable
            dt = getAllXMLDataAsDataTable(NGC2021XMLFile)
            Dim strFilter As String = "nbr = '" & pNbr & "'"
            Using dv_filtered = New DataView(dt, strFilter, "nbr", DataViewRowState.CurrentRows)
                Return dv_filtered.ToTable()
            End Using

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A blank p_const returns every NGC2021 row. Otherwise it returns the rows whose const matches
    ''' p_const, sorted by nbr.
    ''' </summary>
    Public Function getAllNGC2021AsDataTableByConst(ByVal p_const As String) As DataTable
        Try
            getAllNGC2021AsDataTableByConst = Nothing
            Dim dt As DataTable
            dt = getAllXMLDataAsDataTable(NGC2021XMLFile)
            Dim strFilter As String

            If p_const = "" Then
                strFilter = ""
            Else
                strFilter = "const = '" & p_const & "'"
            End If
            Using dv_filtered = New DataView(dt, strFilter, "nbr", DataViewRowState.CurrentRows)
                Return dv_filtered.ToTable()
            End Using

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' NGC finest rows are keyed by id, which serves as both the filter column and the sort column.
    ''' </summary>
    Public Function getAllNGCFinestAsDataTableByNbr(ByVal pNbr As String) As DataTable
        Try
            getAllNGCFinestAsDataTableByNbr = Nothing
            Dim dt As DataTable
            dt = getAllXMLDataAsDataTable(NGCFinestXMLFile)
            Dim strFilter As String = "id = '" & pNbr & "'"
            Using dv_filtered = New DataView(dt, strFilter, "id", DataViewRowState.CurrentRows)
                Return dv_filtered.ToTable()
            End Using

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A blank p_const returns every row sorted by id. Otherwise it returns the rows whose
    ''' const_code matches p_const.
    ''' </summary>
    Public Function getAllNGCFinestAsDataTableByConst(ByVal p_const As String) As DataTable
        Try
            getAllNGCFinestAsDataTableByConst = Nothing
            Dim dt As DataTable
            dt = getAllXMLDataAsDataTable(NGCFinestXMLFile)
            Dim strFilter As String

            If p_const = "" Then
                strFilter = ""
            Else
                strFilter = "const_code = '" & p_const & "'"
            End If
            Using dv_filtered = New DataView(dt, strFilter, "id", DataViewRowState.CurrentRows)
                Return dv_filtered.ToTable()
            End Using

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns only the fractional part, scaled by 60. For example, 14.75 gives 45, and -3.5 gives
    ''' -30 because Truncate rounds toward zero. The arithmetic is floating point, so 14.1 gives a
    ''' value close to 6 but not exactly 6.
    ''' </summary>
    Private Function getFractionalAsSeconds(ByVal pNbr As Double) As Double
        Dim Integralnbr As Double = System.Math.Truncate(pNbr)
        Dim fractionalValue As Double = pNbr - Integralnbr
        getFractionalAsSeconds = fractionalValue * 60
        Return getFractionalAsSeconds
    End Function
End Class
End Namespace
