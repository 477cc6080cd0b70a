' Builds a description record for a star-chart object, either by index into one of several
' catalogue arrays or from values the caller has already computed for the Sun, Moon or a comet.
' Each entry point writes the same set of Shared fields and formats RA as HH:MM and Dec as signed
' DD:MM through calc.DecimalToHMS. It then copies the results into a new AllChartObjects, which it
' returns. A short summary line is assembled by constructOneLineDescription from the type code,
' identifier, common name, constellation, magnitude and size. Because the fields are Shared, each
' call overwrites what the previous call stored in them.
Imports System.Globalization
Imports System.Windows.Forms
Imports System.Reflection
Imports EvroRio.ChartObjectsDataSets

Namespace astro
''' <summary>
''' Has only Shared members, so its fields act as one application-wide record of the last object set
''' rather than as per-instance state.
''' </summary>
Public NotInheritable Class currentObject

    Public Const StarChartMouseProximity As Integer = 5
    Public Const noObject As String = "No object currently under mouse pointer"

    ''' <summary>
    ''' Catalogue the current object came from; setSunValues sets it to starTyp whatever type it is
    ''' passed, while the record it returns keeps the passed type.
    ''' </summary>
    Public Shared chartCatalogueType As catalogueType
    Public Shared chartObjectType As String
    Public Shared nbr As String 'Object code (NGC number, messier number, catalogue cross reference, star or planet name etc
    Public Shared commonName As String
    Public Shared size As String 'Largest object size as a string
    Public Shared mag As String 'Visual magnitude as a string
    Public Shared constCode As String 'IAU constellation code (eg UMA)
    Public Shared constFullName As String 'IAU constellation full name (eg Ursa Major)
    Public Shared raStr As String 'RA HH:MM
    Public Shared decStr As String 'DEC sDD:MM
    ''' <summary>
    ''' Unformatted decimal coordinates from which raStr and decStr are derived; they are copied
    ''' into RADouble and DecDouble of the returned record.
    ''' </summary>
    Public Shared raDouble As Double
    Public Shared decDouble As Double
    Public Shared NGCorIC As String 'IC or NGC
    Public Shared NGCSubType As String
    Public Shared fullDescription As String 'Full description of object containing type, mag, size and some basic properties
    Public Shared oneLineDescription As String 'Moderate length desription containing common name, magnitude, dimensions
    ''' <summary>
    ''' Chart position given by the caller, passed unchanged into the returned record.
    ''' </summary>
    Public Shared Xpos As Integer
    Public Shared YPos As Integer


    ''' <summary>
    ''' setValues calls getAllNGC2021Types on it before reading NGC2021.pos, and
    ''' getAllConstellations on it before searching constellations.
    ''' </summary>
    Public Shared ReadOnly xml As New GetXMLData
    ''' <summary>
    ''' Provides DecimalToHMS, which writes the whole part, minutes and seconds of a decimal
    ''' coordinate into its three ByRef arguments; only the first two are ever displayed here.
    ''' </summary>
    Private Shared ReadOnly calc As New EvroRio.Calculatiions
    ''' <summary>
    ''' Supplies the full description text for an NGC2021 entry, looked up by the same index used
    ''' for NGC2021.pos.
    ''' </summary>
    Private Shared ReadOnly ngc As New EvroRio.NGC2021

    ''' <summary>
    ''' Fills the Shared fields and a returned AllChartObjects for entry pObjectIndex of the
    ''' catalogue chosen by pStarChartCatalogueObjectType. pObjectIndex must be a valid index into
    ''' that catalogue's array. Otherwise the exception is caught, reported through UtlErr, and the
    ''' function returns the default AllChartObjects. The constellation full name is looked up after
    ''' the Select, so that step runs for every catalogue.
    ''' </summary>
    Public Shared Function setValues(ByVal pStarChartCatalogueObjectType As catalogueType, ByVal pObjectIndex As Integer, pXpos As Integer, pYpos As Integer) As AllChartObjects
        Dim i As Integer = pObjectIndex
        Dim tmpOne As Integer, tmpTwo As Integer
        Dim tmpThree As Double
        ' Rise and set times each need their own hour and minute variables because both are
        ' converted before either is written into the planet description.
        Dim tmpHrs As Integer, tmpMins As Integer, tmpSecs As Double
        Dim tmpHrs2 As Integer, tmpMins2 As Integer, tmpSecs2 As Double
        ' Only the NGCFinest case fills this, with its Messier and Caldwell cross references, for
        ' the summary line.
        Dim xtraDescription As String = ""
        Dim tmpReturn As New AllChartObjects

        Try

            ' Set before the Select so that even the Case Else path records the requested type and
            ' position.
            chartCatalogueType = pStarChartCatalogueObjectType
            Xpos = pXpos
            YPos = pYpos

            ' Reset every field first, so that a value a catalogue does not supply cannot carry
            ' over from the previous object. Examples: commonName for NGC2021, or nbr and
            ' constCode for UCAC4 stars. mag starts as "0" rather than empty, so it still prints
            ' as "Mag 0" in the summary.
            nbr = ""
            chartObjectType = ""
            commonName = ""
            size = ""
            mag = "0"
            constCode = ""
            constFullName = ""
            raStr = ""
            decStr = ""
            raDouble = 0.0
            decDouble = 0.0
            NGCorIC = ""
            NGCSubType = ""
            fullDescription = ""
            oneLineDescription = ""

            ' Every case follows the same pattern: identifier, type code, size and magnitude as
            ' text, HH:MM coordinates, raw coordinates, a full description and a summary line.
            Select Case pStarChartCatalogueObjectType
                Case catalogueType.caldwellTyp
                    chartCatalogueType = catalogueType.caldwellTyp
                    nbr = caldwell(i).no.ToString
                    commonName = caldwell(i).name
                    chartObjectType = caldwell(i).chartObjectType
                    size = caldwell(i).size
                    ' Formatted with the invariant culture, so the decimal separator is always a
                    ' point here.
                    mag = caldwell(i).Mag.ToString(CultureInfo.InvariantCulture)
                    constCode = caldwell(i).constCode
                    calc.DecimalToHMS(caldwell(i).Ra, tmpOne, tmpTwo, tmpThree)
                    ' Only hours and minutes are shown and the seconds in tmpThree are dropped;
                    ' for example, 5 and 7 give "05:07".
                    raStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    calc.DecimalToHMS(caldwell(i).Dec, tmpOne, tmpTwo, tmpThree)
                    ' A "+" is added only when the degree part is not negative; a negative value
                    ' already carries "-" from formatting, so -5 and 30 give "-05:30" and 12 and
                    ' 30 give "+12:30".
                    decStr = If(tmpOne < 0, "", "+") & tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    raDouble = caldwell(i).Ra
                    decDouble = caldwell(i).Dec
                    fullDescription = fullDescription & caldwell(i).description
                    ' The trailing space in the prefix yields identifiers such as "C 14" in the
                    ' summary.
                    oneLineDescription = constructOneLineDescription("C ", nbr, chartObjectType, commonName, mag, size, constCode)
                Case catalogueType.messierTyp
                    chartCatalogueType = catalogueType.messierTyp
                    nbr = messier(i).no.ToString
                    commonName = messier(i).name
                    chartObjectType = messier(i).chartObjectType
                    size = messier(i).size
                    ' Unlike the Caldwell case, no culture is passed, so the decimal separator
                    ' follows the current culture.
                    mag = messier(i).Mag.ToString
                    constCode = messier(i).constCode
                    calc.DecimalToHMS(messier(i).Ra, tmpOne, tmpTwo, tmpThree)
                    raStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    calc.DecimalToHMS(messier(i).Dec, tmpOne, tmpTwo, tmpThree)
                    decStr = If(tmpOne < 0, "", "+") & tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    raDouble = messier(i).Ra
                    decDouble = messier(i).Dec
                    fullDescription = messier(i).description
                    oneLineDescription = constructOneLineDescription("M ", nbr, chartObjectType, commonName, mag, size, constCode)

                Case catalogueType.ngc2021Typ
                    chartCatalogueType = catalogueType.ngc2021Typ
                    ' Called in this case before any NGC2021.pos entry is read.
                    xml.getAllNGC2021Types()
                    nbr = NGC2021.pos(i).no.ToString(CultureInfo.InvariantCulture)
                    chartObjectType = NGC2021.pos(i).chartObjectType
                    ' Size reads as "Xsize by Ysize" when a second dimension is present, for
                    ' example 12 and 5 give "12 by 5", and just "12" when Ysize is 0.
                    size = NGC2021.pos(i).Xsize.ToString
                    If NGC2021.pos(i).Ysize > 0 Then size = size & " by " & NGC2021.pos(i).Ysize.ToString
                    mag = NGC2021.pos(i).VMAG.ToString
                    constCode = NGC2021.pos(i).ConstCode
                    calc.DecimalToHMS(NGC2021.pos(i).Ra, tmpOne, tmpTwo, tmpThree)
                    raStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    calc.DecimalToHMS(NGC2021.pos(i).Dec, tmpOne, tmpTwo, tmpThree)
                    decStr = If(tmpOne < 0, "", "+") & tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    raDouble = NGC2021.pos(i).Ra
                    decDouble = NGC2021.pos(i).Dec
                    ' This case never sets commonName, so it stays empty from the reset and the
                    ' summary carries no name.
                    NGCorIC = NGC2021.pos(i).NGCorIC
                    NGCSubType = NGC2021.pos(i).Type
                    fullDescription = ngc.getNGC2021Description(i)
                    ' A value of "N" selects the "NGC " prefix; any other value, including empty,
                    ' gives "IC ".
                    If NGCorIC = "N" Then
                        oneLineDescription = constructOneLineDescription("NGC ", nbr, chartObjectType, commonName, mag, size, constCode)
                    Else
                        oneLineDescription = constructOneLineDescription("IC ", nbr, chartObjectType, commonName, mag, size, constCode)
                    End If

                ' Every entry in this catalogue is marked as NGC, and its chart type code doubles
                ' as the NGC subtype.
                Case catalogueType.ngcfinest
                    chartCatalogueType = catalogueType.ngcfinest
                    nbr = NGCFinest.pos(i).id
                    commonName = NGCFinest.pos(i).name
                    chartObjectType = NGCFinest.pos(i).chartObjectType
                    size = NGCFinest.pos(i).size
                    mag = NGCFinest.pos(i).Magnitude.ToString
                    constCode = NGCFinest.pos(i).ConstCode
                    calc.DecimalToHMS(NGCFinest.pos(i).Ra, tmpOne, tmpTwo, tmpThree)
                    raStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    calc.DecimalToHMS(NGCFinest.pos(i).Dec, tmpOne, tmpTwo, tmpThree)
                    decStr = If(tmpOne < 0, "", "+") & tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    raDouble = NGCFinest.pos(i).Ra
                    decDouble = NGCFinest.pos(i).Dec
                    NGCorIC = "N"
                    NGCSubType = NGCFinest.pos(i).chartObjectType
                    fullDescription = NGCFinest.pos(i).remarks
                    ' A magnitude of 0 is treated as absent; otherwise it is shown with one
                    ' decimal, so 9 becomes ". Mag: 9.0".
                    If NGCFinest.pos(i).Magnitude <> 0 Then fullDescription = fullDescription & ". Mag: " & NGCFinest.pos(i).Magnitude.ToString("#0.0", CultureInfo.InvariantCulture)
                    xtraDescription = ""
                    ' Cross references are appended to both descriptions; with MsrNbr "7" and
                    ' CaldwellNbr "9" the extra summary text becomes "Also M 7 and C 9", and with
                    ' only CaldwellNbr it becomes "Also C 9".
                    If NGCFinest.pos(i).MsrNbr.Length > 0 Then
                        fullDescription = fullDescription & ". Messier " & NGCFinest.pos(i).MsrNbr
                        xtraDescription = "Also M " & NGCFinest.pos(i).MsrNbr
                    End If
                    If NGCFinest.pos(i).CaldwellNbr.Length > 0 Then
                        fullDescription = fullDescription & ". Caldwell " & NGCFinest.pos(i).CaldwellNbr
                        If xtraDescription.Length > 0 Then
                            xtraDescription = xtraDescription & " and C " & NGCFinest.pos(i).CaldwellNbr
                        Else
                            xtraDescription = "Also C " & NGCFinest.pos(i).CaldwellNbr
                        End If
                    End If
                    oneLineDescription = constructOneLineDescription("NGC ", nbr, chartObjectType, commonName, mag, size, constCode, xtraDescription)
                Case catalogueType.brightQuasarsTyp
                    chartCatalogueType = catalogueType.brightQuasarsTyp
                    nbr = brightQuasars(i).ObjectName
                    ' Quasars have no size. Their magnitude is already text, so it goes in
                    ' unformatted.
                    chartObjectType = "QSR"
                    size = ""
                    mag = brightQuasars(i).mag
                    constCode = brightQuasars(i).constCode
                    calc.DecimalToHMS(brightQuasars(i).RA, tmpOne, tmpTwo, tmpThree)
                    raStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    calc.DecimalToHMS(brightQuasars(i).Dec, tmpOne, tmpTwo, tmpThree)
                    decStr = If(tmpOne < 0, "", "+") & tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    raDouble = brightQuasars(i).RA
                    decDouble = brightQuasars(i).Dec
                    fullDescription = "Quasar " & brightQuasars(i).ObjectName & " Mag " & brightQuasars(i).mag & " Abs Mag " & brightQuasars(i).M & ". " & brightQuasars(i).Notes
                    oneLineDescription = constructOneLineDescription("Quasar", nbr, chartObjectType, commonName, mag, size, constCode)
                ' The magnitude is fixed at "0", but constructOneLineDescription leaves magnitude
                ' out for "MTS", so it does not appear in the summary.
                Case catalogueType.meteorShowers
                    chartCatalogueType = catalogueType.meteorShowers
                    nbr = meteorShoweres(i).name
                    chartObjectType = "MTS"
                    size = ""
                    mag = "0"
                    constCode = meteorShoweres(i).radiantConstellation
                    calc.DecimalToHMS(meteorShoweres(i).RA, tmpOne, tmpTwo, tmpThree)
                    raStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    calc.DecimalToHMS(meteorShoweres(i).Dec, tmpOne, tmpTwo, tmpThree)
                    ' Declination is shown as whole degrees only, without minutes, for example
                    ' "+58".
                    decStr = If(tmpOne < 0, "", "+") & tmpOne.ToString("00", CultureInfo.InvariantCulture)
                    raDouble = meteorShoweres(i).RA
                    decDouble = meteorShoweres(i).Dec
                    fullDescription = "Meteor Shower " & meteorShoweres(i).name & " Peak " & meteorShoweres(i).dateOfMax & " ZHR " & meteorShoweres(i).ZHR & ". " & meteorShoweres(i).Notes
                    oneLineDescription = constructOneLineDescription("Meteor Shower", nbr, chartObjectType, commonName, mag, size, constCode)
                Case catalogueType.obsListTyp
                    chartCatalogueType = catalogueType.obsListTyp
                    nbr = ObsListObjects(i).designation
                    chartObjectType = ObsListObjects(i).chartObjectType
                    size = ObsListObjects(i).size
                    mag = ObsListObjects(i).Mag.ToString
                    constCode = ObsListObjects(i).constellation
                    calc.DecimalToHMS(ObsListObjects(i).Ra, tmpOne, tmpTwo, tmpThree)
                    raStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    calc.DecimalToHMS(ObsListObjects(i).Dec, tmpOne, tmpTwo, tmpThree)
                    decStr = If(tmpOne < 0, "", "+") & tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    raDouble = ObsListObjects(i).Ra
                    decDouble = ObsListObjects(i).Dec
                    ' The designation alone is the description, with ": " and the notes appended
                    ' only when notes are present.
                    fullDescription = ObsListObjects(i).designation
                    If ObsListObjects(i).notes.Length > 0 Then fullDescription = fullDescription & ": " & ObsListObjects(i).notes
                    oneLineDescription = constructOneLineDescription("Obs List", nbr, chartObjectType, commonName, mag, size, constCode)
                ' Planet data are parallel arrays indexed by i. commonName and constCode stay
                ' empty from the reset, so the summary has no name or constellation.
                Case catalogueType.planetTyp
                    chartCatalogueType = catalogueType.planetTyp
                    nbr = planetData.pname(i)
                    chartObjectType = "PLT"
                    ' "###.0" keeps one decimal and drops a leading zero, so 12.34 becomes "12.3"
                    ' and 0.8 becomes ".8".
                    size = planetData.Size(i).ToString("###.0", CultureInfo.InvariantCulture)
                    mag = planetData.Mag(i).ToString("###.0", CultureInfo.InvariantCulture)
                    calc.DecimalToHMS(planetData.Ra(i), tmpOne, tmpTwo, tmpThree)
                    raStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    calc.DecimalToHMS(planetData.Dec(i), tmpOne, tmpTwo, tmpThree)
                    decStr = If(tmpOne < 0, "", "+") & tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    raDouble = planetData.Ra(i)
                    decDouble = planetData.Dec(i)
                    ' Rise and set local times are split into hours and minutes in the same way as
                    ' the coordinates.
                    calc.DecimalToHMS(planetData.RiseLocalTime(i), tmpHrs, tmpMins, tmpSecs)
                    calc.DecimalToHMS(planetData.SetLocalTime(i), tmpHrs2, tmpMins2, tmpSecs2)
                    ' Builds a multi-line description separated by vbCrLf; "##0" makes a phase of
                    ' zero print as "0" rather than nothing.
                    fullDescription = "Phase: " & planetData.Phase(i).ToString("##0", CultureInfo.InvariantCulture) & " " & vbCrLf
                    fullDescription = fullDescription & "Rise: " & tmpHrs.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpMins.ToString("00", CultureInfo.InvariantCulture) & " " & vbCrLf
                    fullDescription = fullDescription & "Set: " & tmpHrs2.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpMins2.ToString("00", CultureInfo.InvariantCulture) & " " & vbCrLf
                    fullDescription = fullDescription & "Distance (AU): " & planetData.DistAU(i).ToString("##.0", CultureInfo.InvariantCulture) & " " & vbCrLf
                    fullDescription = fullDescription & "Elongation (deg): " & planetData.Elong(i).ToString("###", CultureInfo.InvariantCulture)
                    oneLineDescription = constructOneLineDescription("Planet", nbr, chartObjectType, commonName, mag, size, constCode)

                ' A star may have an empty name; the summary then reads "Star: " with no
                ' identifier or ". " after it.
                Case catalogueType.starTyp
                    chartCatalogueType = catalogueType.starTyp
                    nbr = stars.pos(i).Name
                    chartObjectType = "STAR"
                    size = ""
                    mag = Math.Round(stars.pos(i).MagVisual, 1).ToString(CultureInfo.InvariantCulture)
                    constCode = stars.pos(i).const_code
                    calc.DecimalToHMS(stars.pos(i).Ra, tmpOne, tmpTwo, tmpThree)
                    raStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    calc.DecimalToHMS(stars.pos(i).Dec, tmpOne, tmpTwo, tmpThree)
                    ' Here the sign comes from the DecSign field rather than from the numeric
                    ' value, and "+" is added only when DecSign is "+".
                    decStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    If stars.pos(i).DecSign = "+" Then decStr = "+" & decStr
                    raDouble = stars.pos(i).Ra
                    decDouble = stars.pos(i).Dec
                    If stars.pos(i).Name.Length > 0 Then
                        fullDescription = "Star: " & stars.pos(i).Name & " mag " & Math.Round(stars.pos(i).MagVisual, 1).ToString(CultureInfo.InvariantCulture)
                    Else
                        fullDescription = "Star mag " & Math.Round(stars.pos(i).MagVisual, 1).ToString(CultureInfo.InvariantCulture)
                    End If
                    If stars.pos(i).SpectralType.Length > 0 Then
                        fullDescription = fullDescription & ". Spectral type " & stars.pos(i).SpectralType
                    End If
                    ' The extra sentence is added only when the flag is exactly "Y".
                    If stars.pos(i).skyscan_align_yn = "Y" Then
                        fullDescription = fullDescription & ". A SkyScan alignment star."
                    End If
                    oneLineDescription = constructOneLineDescription("Star", nbr, chartObjectType, commonName, mag, size, constCode)

                ' No identifier or constellation is read for these stars, so nbr and constCode
                ' stay empty and the summary shows only the type prefix, magnitude and nothing
                ' else.
                Case catalogueType.starUCAC4
                    chartCatalogueType = catalogueType.starUCAC4
                    chartObjectType = "STAR"
                    size = ""
                    mag = Math.Round(starsUCAC4.pos(i).MagVisual, 1).ToString(CultureInfo.InvariantCulture)
                    calc.DecimalToHMS(starsUCAC4.pos(i).Ra, tmpOne, tmpTwo, tmpThree)
                    raStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    calc.DecimalToHMS(starsUCAC4.pos(i).Dec, tmpOne, tmpTwo, tmpThree)
                    decStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    If starsUCAC4.pos(i).DecSign = "+" Then decStr = "+" & decStr
                    raDouble = starsUCAC4.pos(i).Ra
                    decDouble = starsUCAC4.pos(i).Dec
                    fullDescription = "UCAC4 star mag " & Math.Round(starsUCAC4.pos(i).MagVisual, 1).ToString(CultureInfo.InvariantCulture)
                    oneLineDescription = constructOneLineDescription("Star", nbr, chartObjectType, commonName, mag, size, constCode)

                ' The displayed magnitude is MagVisualMax; the full description shows the range
                ' from it to magvisualMin.
                Case catalogueType.VarStarTyp
                    chartCatalogueType = catalogueType.VarStarTyp
                    nbr = variableStars.pos(i).ID
                    chartObjectType = "VS"
                    size = ""
                    mag = Math.Round(variableStars.pos(i).MagVisualMax, 1).ToString(CultureInfo.InvariantCulture)
                    constCode = variableStars.pos(i).const_code
                    calc.DecimalToHMS(variableStars.pos(i).Ra, tmpOne, tmpTwo, tmpThree)
                    raStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    calc.DecimalToHMS(variableStars.pos(i).Dec, tmpOne, tmpTwo, tmpThree)
                    decStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    If variableStars.pos(i).DecSign = "+" Then decStr = "+" & decStr
                    raDouble = variableStars.pos(i).Ra
                    decDouble = variableStars.pos(i).Dec
                    fullDescription = "Var Star: " & variableStars.pos(i).Name & " " & vbCrLf &
                        "Mag: " & Math.Round(variableStars.pos(i).MagVisualMax, 1).ToString(CultureInfo.InvariantCulture) &
                        " to " & variableStars.pos(i).magvisualMin & ". " & vbCrLf
                    ' Period and spectral type are appended only when they are non-empty strings.
                    If variableStars.pos(i).period <> "" Then fullDescription = fullDescription & "Period (days): " & variableStars.pos(i).period & ". "
                    If variableStars.pos(i).SpectralType <> "" Then fullDescription = fullDescription & "Spectral Type: " & variableStars.pos(i).SpectralType
                    oneLineDescription = constructOneLineDescription("Var Star", nbr, chartObjectType, commonName, mag, size, constCode)

                Case catalogueType.doubleStarTyp
                    chartCatalogueType = catalogueType.doubleStarTyp
                    nbr = doubleStars(i).ObjectName
                    chartObjectType = "DS"
                    size = ""
                    ' The magnitude shown is that of the first component only; both appear in the
                    ' full description.
                    mag = doubleStars(i).MagComponent1.ToString
                    constCode = doubleStars(i).ConstCode
                    calc.DecimalToHMS(doubleStars(i).Ra, tmpOne, tmpTwo, tmpThree)
                    raStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    calc.DecimalToHMS(doubleStars(i).Dec, tmpOne, tmpTwo, tmpThree)
                    decStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    If doubleStars(i).DecSign = "+" Then decStr = "+" & decStr
                    raDouble = doubleStars(i).Ra
                    decDouble = doubleStars(i).Dec
                    fullDescription = "Double star mags: " & doubleStars(i).MagComponent1 & " / " & doubleStars(i).MagComponent2 & " Sepration: " & doubleStars(i).Separation & " " & doubleStars(i).Notes
                    oneLineDescription = constructOneLineDescription("Dbl Star", nbr, chartObjectType, commonName, mag, size, constCode)

                ' No constellation is set, so the summary has none and the later constellation
                ' lookup uses an empty code.
                Case catalogueType.g2vStarTyp
                    chartCatalogueType = catalogueType.g2vStarTyp
                    nbr = G2VStars(i).hip
                    chartObjectType = "G2V"
                    size = ""
                    mag = G2VStars(i).Mag.ToString(CultureInfo.InvariantCulture)
                    constCode = ""
                    calc.DecimalToHMS(G2VStars(i).Ra, tmpOne, tmpTwo, tmpThree)
                    raStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    calc.DecimalToHMS(G2VStars(i).Dec, tmpOne, tmpTwo, tmpThree)
                    decStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
                    If G2VStars(i).DecSign = "+" Then decStr = "+" & decStr
                    raDouble = G2VStars(i).Ra
                    decDouble = G2VStars(i).Dec
                    fullDescription = "G2V star, HIP Id " & G2VStars(i).hip & ", Mag " & G2VStars(i).Mag.ToString(CultureInfo.InvariantCulture) & ", spectral type " & G2VStars(i).SpectralType
                    oneLineDescription = constructOneLineDescription("G2V Star", nbr, chartObjectType, commonName, mag, size, constCode)

                ' Reports the unknown type and falls through; the record returned then holds the
                ' position, the type and the reset empty values.
                Case Else
                    MsgBox("Invalid object type sent to currentObject.setValues() : " & pStarChartCatalogueObjectType.ToString)
            End Select
            ' Initialize runs before any field is assigned, so fields not set below keep whatever
            ' it gives them.
            tmpReturn.Initialize()
            tmpReturn.Xpos = pXpos
            tmpReturn.YPos = pYpos
            tmpReturn.code = nbr
            tmpReturn.type = pStarChartCatalogueObjectType
            tmpReturn.RA = raStr
            tmpReturn.Dec = decStr
            tmpReturn.fullDescription = fullDescription
            tmpReturn.oneLineDescription = oneLineDescription
            tmpReturn.mag = mag
            tmpReturn.size = size
            tmpReturn.chartObjectType = chartObjectType
            tmpReturn.RADouble = raDouble
            tmpReturn.DecDouble = decDouble
            tmpReturn.NGCorIC = NGCorIC
            tmpReturn.ngcType = NGCSubType
            tmpReturn.commonName = commonName
            tmpReturn.constCode = constCode
            ' The list is loaded before the search. Only constCode is upper-cased for the
            ' comparison, so "Uma" matches a stored "UMA". With no match (pos -1), ConstFullName
            ' is left as Initialize set it.
            xml.getAllConstellations()
            Dim pos As Integer = Array.FindIndex(constellations, Function(f) f.code = UCase(constCode))
            If pos >= 0 Then
                tmpReturn.ConstFullName = constellations(pos).Name
            End If
            Return tmpReturn
        Catch ex As Exception
            EvroRio.ValrilinMsg.UtlErr(ex.Message, MethodInfo.GetCurrentMethod.Name)
        End Try
    End Function
    ''' <summary>
    ''' Builds the record for the Sun from values the caller computed. The returned RA and Dec text
    ''' are pRAstr and pDecStr as given; the HH:MM strings formatted here only reach the Shared
    ''' raStr and decStr. The record's fullDescription is pDescription.
    ''' </summary>
    Public Shared Function setSunValues(ByVal pStarChartCatalogueObjectType As catalogueType, pXpos As Integer, pYpos As Integer, pCode As String, pRAstr As String, pDecStr As String, pDescription As String, pMag As String, pSize As String, pConstCode As String, pRa As Double, pDec As Double) As AllChartObjects
        Dim tmpReturn As New AllChartObjects
        Dim tmpOne As Integer, tmpTwo As Integer
        Dim tmpThree As Double

        chartCatalogueType = catalogueType.starTyp
        nbr = pCode
        chartObjectType = "STAR"
        size = pSize
        mag = pMag
        constCode = pConstCode
        calc.DecimalToHMS(pRa, tmpOne, tmpTwo, tmpThree)
        raStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
        calc.DecimalToHMS(pDec, tmpOne, tmpTwo, tmpThree)
        decStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
        ' Only a positive declination gets "+"; exactly zero gets no sign, and a negative one
        ' carries "-" from formatting.
        If pDec > 0 Then decStr = "+" & decStr
        raDouble = pRa
        decDouble = pDec
        ' The type "STAR" makes the summary start with "Star: " and the code, followed by "Sun" as
        ' the common name.
        oneLineDescription = constructOneLineDescription("Sun", nbr, chartObjectType, "Sun", pMag, pSize, pConstCode)

        tmpReturn.Initialize()
        tmpReturn.type = pStarChartCatalogueObjectType
        tmpReturn.Xpos = pXpos
        tmpReturn.YPos = pYpos
        tmpReturn.code = pCode
        tmpReturn.RA = pRAstr
        tmpReturn.Dec = pDecStr
        tmpReturn.fullDescription = pDescription
        tmpReturn.oneLineDescription = oneLineDescription
        tmpReturn.mag = pMag
        tmpReturn.size = pSize
        tmpReturn.chartObjectType = "STAR"
        tmpReturn.RADouble = pRa
        tmpReturn.DecDouble = pDec

        Return tmpReturn
    End Function
    ''' <summary>
    ''' Same as setSunValues for the Moon, except that chartCatalogueType is moon, the type code is
    ''' "MOON", and pDescription also ends the summary line.
    ''' </summary>
    Public Shared Function setMoonValues(ByVal pStarChartCatalogueObjectType As catalogueType, pXpos As Integer, pYpos As Integer, pCode As String, pRAstr As String, pDecStr As String, pDescription As String, pMag As String, pSize As String, pConstCode As String, pRa As Double, pDec As Double) As AllChartObjects
        Dim tmpReturn As New AllChartObjects
        Dim tmpOne As Integer, tmpTwo As Integer
        Dim tmpThree As Double

        chartCatalogueType = catalogueType.moon
        nbr = pCode
        chartObjectType = "MOON"
        size = pSize
        mag = pMag
        constCode = pConstCode
        calc.DecimalToHMS(pRa, tmpOne, tmpTwo, tmpThree)
        raStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
        calc.DecimalToHMS(pDec, tmpOne, tmpTwo, tmpThree)
        decStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
        If pDec > 0 Then decStr = "+" & decStr
        raDouble = pRa
        decDouble = pDec
        ' An empty ID and name give a summary with no ". " after "Moon: "; for example, pMag
        ' "-10", pDescription "Waxing" and the other arguments empty give "Moon: Mag -10. Waxing.
        ' ".
        oneLineDescription = constructOneLineDescription("Moon", "", chartObjectType, "", pMag, pSize, pConstCode, pDescription)

        tmpReturn.Initialize()
        tmpReturn.type = pStarChartCatalogueObjectType
        tmpReturn.Xpos = pXpos
        tmpReturn.YPos = pYpos
        tmpReturn.code = pCode
        tmpReturn.RA = pRAstr
        tmpReturn.Dec = pDecStr
        tmpReturn.fullDescription = pDescription
        tmpReturn.oneLineDescription = oneLineDescription
        tmpReturn.mag = pMag
        tmpReturn.size = pSize
        tmpReturn.chartObjectType = "MOON"
        tmpReturn.RADouble = pRa
        tmpReturn.DecDouble = pDec

        Return tmpReturn
    End Function
    ''' <summary>
    ''' Same as setSunValues for a comet: pCode is the identifier in the summary, and pCometName
    ''' becomes the record's fullDescription.
    ''' </summary>
    Public Shared Function setCometValues(ByVal pStarChartCatalogueObjectType As catalogueType, pXpos As Integer, pYpos As Integer, pCode As String, pRAstr As String, pDecStr As String, pCometName As String, pMag As String, pSize As String, pConstCode As String, pRa As Double, pDec As Double) As AllChartObjects
        Dim tmpReturn As New AllChartObjects
        Dim tmpOne As Integer, tmpTwo As Integer
        Dim tmpThree As Double

        chartCatalogueType = catalogueType.comets
        nbr = pCode
        chartObjectType = "CMT"
        size = pSize
        mag = pMag
        constCode = pConstCode
        calc.DecimalToHMS(pRa, tmpOne, tmpTwo, tmpThree)
        raStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
        calc.DecimalToHMS(pDec, tmpOne, tmpTwo, tmpThree)
        decStr = tmpOne.ToString("00", CultureInfo.InvariantCulture) & ":" & tmpTwo.ToString("00", CultureInfo.InvariantCulture)
        If pDec > 0 Then decStr = "+" & decStr
        raDouble = pRa
        decDouble = pDec
        oneLineDescription = constructOneLineDescription("Comet", pCode, chartObjectType, "", pMag, pSize, pConstCode)

        tmpReturn.Initialize()
        tmpReturn.type = pStarChartCatalogueObjectType
        tmpReturn.Xpos = pXpos
        tmpReturn.YPos = pYpos
        tmpReturn.code = pCode
        tmpReturn.RA = pRAstr
        tmpReturn.Dec = pDecStr
        tmpReturn.fullDescription = pCometName
        tmpReturn.oneLineDescription = oneLineDescription
        tmpReturn.mag = pMag
        tmpReturn.size = pSize
        tmpReturn.chartObjectType = "CMT"
        tmpReturn.RADouble = pRa
        tmpReturn.DecDouble = pDec

        Return tmpReturn
    End Function
    ''' <summary>
    ''' Builds the summary as a type prefix followed by optional sentences, each ending in ". ":
    ''' identifier, common name, constellation, magnitude, size and extra text. Empty parts are
    ''' skipped. Example: "GAL", pObjectType "M ", pID "31", magnitude "3.4" and the rest empty give
    ''' "Galaxy: M 31. Mag 3.4. ", with a trailing space.
    ''' </summary>
    Private Shared Function constructOneLineDescription(pObjectType As String, pID As String, pchartObjectType As String, pCommonName As String, pMag As String, pSize As String, pConstCode As String, Optional pOptionalExtra As String = "") As String
        Dim tmp2 As String = ""
        ' An empty type code returns an empty string, with no prefix or suffixes.
        If pchartObjectType.Length > 0 Then
            Select Case pchartObjectType
                Case "BS", "STAR", "GUIDE"
                    ' Star-like, comet, planet, quasar and similar types ignore pObjectType and
                    ' use only the ID after the prefix.
                    tmp2 = "Star: " & pID.Trim()
                Case "CMT"
                    tmp2 = "Comet: " & pID.Trim()
                Case "MOON"
                    tmp2 = "Moon: "
                Case "DS"
                    tmp2 = "Double star: " & pID.Trim()
                Case "G2V"
                    tmp2 = "G2V star: " & pID.Trim()
                Case "GAL"
                    ' Deep-sky types place the catalogue prefix (such as "M " or "NGC ") directly
                    ' before the ID.
                    tmp2 = "Galaxy: " & pObjectType & pID.Trim
                Case "GC"
                    tmp2 = "Globular cluster: " & pObjectType & pID.Trim
                Case "IC"
                    tmp2 = "IC object: " & pObjectType & pID.Trim
                Case "MTS"
                    tmp2 = "Meteor shower: " & pID.Trim
                Case "BN", "DN"
                    tmp2 = "Nebula: " & pObjectType & pID.Trim
                Case "NGC"
                    tmp2 = "NGC object: " & pObjectType & pID.Trim
                Case "OC"
                    tmp2 = "Open cluster: " & pObjectType & pID.Trim
                Case "PLT"
                    tmp2 = "Planet: " & pID.Trim
                Case "PN"
                    tmp2 = "Planetary nebula: " & pObjectType & pID.Trim
                Case "QSR"
                    tmp2 = "Quasar: " & pID.Trim
                Case "SN"
                    tmp2 = "Supernova remnant: " & pID.Trim
                Case "VS"
                    tmp2 = "Variable star: " & pID.Trim
                Case "UKN"
                    tmp2 = "Object: " & pObjectType & pID.Trim
                Case Else
                    ' An unrecognised code is reported, the prefix stays empty, and the suffixes
                    ' below are still appended.
                    EvroRio.ValrilinMsg.UtlErr("Invalid pchartObjectType of '" & pchartObjectType & "' passed to constructOneLineDescription()", "constructOneLineDescription")
            End Select

            ' The ". " after the prefix depends only on the ID, so a prefix with no ID, such as
            ' "Moon: ", runs straight into the next part.
            If pID.Trim().Length > 0 Then tmp2 = tmp2 & ". "
            If pCommonName.Trim.Length > 0 Then tmp2 += pCommonName.Trim & ". "
            If pConstCode.Trim().Length > 0 Then
                Dim tmp3 As String = ""
                ' The text validateConstCode writes into tmp3 through its second argument is
                ' printed, not the raw code.
                validateCodes.validateConstCode(pConstCode.Trim, tmp3)
                tmp2 += "In " & tmp3 & ". "
            End If
            ' Magnitude is left out when it is empty and always for meteor showers, whose
            ' magnitude is a placeholder.
            If pMag.Trim.Length > 0 And pchartObjectType <> "MTS" Then tmp2 += "Mag " & pMag.Trim & ". "
            If pSize.Trim.Length > 0 Then tmp2 += "Size " & pSize.Trim & ". "
            If pOptionalExtra.Trim.Length > 0 Then tmp2 += pOptionalExtra.Trim & ". "
        End If
        Return tmp2
    End Function

End Class
End Namespace
