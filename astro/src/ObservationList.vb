' Adds the shared currentObject to the observation list, and checks hand-entered observation
' records field by field. AddCurrentObjectToObsList builds a text designation from the object's
' catalogue type and splits its RA and Dec into whole sexagesimal parts with carries. It passes
' them to XMLHelper to write one record, then asks the shared GetXMLData instance to load the
' observation list again. isObservationRecordValid takes the same fields as strings and chains
' private checks with AndAlso, so the first failing check shows its own error and the rest are
' skipped. Each failure path either shows a ValrilinMsg error or reports through UtlErr before the
' check yields False.
Option Explicit On

Imports System.Reflection
Imports EvroRio.ValrilinMsg
Imports EvroRio.ChartObjectsDataSets

Namespace astro
    ''' <summary>
    ''' NotInheritable, and every member is Shared, so callers use it through the class name and
    ''' never through an instance.
    ''' </summary>
    Public NotInheritable Class ObservationList

        ''' <summary>
        ''' One GetXMLData instance is created when the class is first used and shared by every
        ''' call. AddCurrentObjectToObsList asks it to reload the observation list.
        ''' </summary>
        Private Shared ReadOnly xml As New GetXMLData
        ''' <summary>
        ''' Takes no arguments: the catalogue type, number, names, coordinates, magnitude, size and
        ''' description all come from the shared currentObject.
        ''' </summary>
        Public Shared Sub AddCurrentObjectToObsList()
            ' The % variables are Integer and the # variables are Double. The seconds arrive as
            ' Double and are rounded into the Integer copies below.
            Dim h%, min%, iSecs%, dblSecs#
            Dim sDSign$
            Dim iDDeg%, iDMin%, iDSec%, dblDSec#
            Dim sObjDesc$


            Try
                'If the current object has been removed by a filter etc then it cannot be added
                'to the observation list. Added 30-MAr-2016
                If currentObject.chartCatalogueType = catalogueType.removedByFilter Then _
                    Exit Sub

                Dim calc As New EvroRio.Calculatiions
                sObjDesc = ""
                Dim helper As New XMLHelper
                ' Maps the catalogue type to a text prefix that ends in a space, and both NGC
                ' catalogue types get "NGC ". Example: a Messier object numbered 31 with the
                ' common name Andromeda Galaxy becomes "M 31 Andromeda Galaxy".
                Select Case currentObject.chartCatalogueType
                    Case EvroRio.ChartObjectsDataSets.catalogueType.Caldwell
                        sObjDesc = "C "
                    Case EvroRio.ChartObjectsDataSets.catalogueType.ch_Messier
                        sObjDesc = "M "
                    Case EvroRio.ChartObjectsDataSets.catalogueType.ch_NGC
                        sObjDesc = "NGC "
                    Case EvroRio.ChartObjectsDataSets.catalogueType.ngc
                        sObjDesc = "NGC "
                    Case EvroRio.ChartObjectsDataSets.catalogueType.planets
                        sObjDesc = "Planet "
                    Case EvroRio.ChartObjectsDataSets.catalogueType.singleStars
                        sObjDesc = "Star "
                    Case EvroRio.ChartObjectsDataSets.catalogueType.stDoubleStars
                        sObjDesc = "Dbl Star "
                    Case EvroRio.ChartObjectsDataSets.catalogueType.stVarStars
                        sObjDesc = "Var Star "
                    Case EvroRio.ChartObjectsDataSets.catalogueType.suns
                        sObjDesc = "G2V star "
                    Case EvroRio.ChartObjectsDataSets.catalogueType.cometDatas
                        sObjDesc = "Comet "
                    Case EvroRio.ChartObjectsDataSets.catalogueType.quasars1
                        sObjDesc = "Quasar "
                    Case EvroRio.ChartObjectsDataSets.catalogueType.meteorShowers
                        sObjDesc = "Meteor shower "
                    Case Else
                        ' A catalogue type not listed above gets no prefix and is reported through
                        ' UtlErr.
                        UtlErr("Invalid chartCatalogueType of " & currentObject.chartCatalogueType & _
                                                "passed to AddCurrentObjectToList()", "AddOCurrentbjectToList")
                End Select
                sObjDesc = sObjDesc & currentObject.nbr
                ' The name is appended only when it is non-empty, so an object without one ends
                ' with its number and has no trailing space.
                If currentObject.commonName.Length > 0 Then
                    sObjDesc = sObjDesc & " " & currentObject.commonName
                End If

                ' RA and Dec are each split into a whole first part, whole minutes and fractional
                ' seconds. The seconds are rounded next, which is why the carry checks below are
                ' needed.
                calc.DecimalToHMS(currentObject.raDouble, h%, min%, dblSecs#)
                calc.DecimalToHMS(currentObject.decDouble, iDDeg%, iDMin%, dblDSec#)
                ' CInt rounds to the nearest whole number and sends halves to the even neighbour,
                ' so 59.7 seconds becomes 60 and 58.5 becomes 58.
                iSecs = CInt(dblSecs)
                iDSec = CInt(dblDSec)
                ' The sign is kept separately in sDSign, so here the degrees become a magnitude.
                ' Taking the absolute value before the carry makes a minute carry raise that
                ' magnitude. Example: with 12 degrees, 59 minutes and 59.8 seconds on the negative
                ' side, the seconds carry to 60 minutes and the result is 13 00 00 with sign "-".
                iDDeg = Math.Abs(iDDeg)
                ' A part rounded up to 60 carries into the next larger part.
                If iSecs = 60 Then
                    iSecs = 0
                    min += 1
                End If
                ' Hours wrap with Mod 24. For example, 23:59:59.7 becomes 00:00:00, not 24:00:00.
                If min = 60 Then
                    min = 0
                    h = (h + 1) Mod 24
                End If
                If iDSec = 60 Then
                    iDSec = 0
                    iDMin += 1
                End If
                ' Degrees are not wrapped: the carry only adds one to the magnitude.
                If iDMin = 60 Then
                    iDMin = 0
                    iDDeg += 1
                End If

                ' The sign comes from decDouble and not from the degree part, so a Dec of -0.5,
                ' whose whole degrees are 0, still gets "-".
                If currentObject.decDouble < 0.0 Then
                    sDSign = "-"
                Else
                    sDSign = "+"
                End If


                ' The arguments follow the same order as the fields that isObservationRecordValid
                ' checks. The two empty strings sit in the two positions after size, and
                ' fullDescription takes the last position.
                helper.addMyObjectsRectoXMLFile(sObjDesc, _
                    currentObject.constCode, _
                    currentObject.chartObjectType, _
                    h, min, iSecs, sDSign, iDDeg, iDMin, iDSec, currentObject.mag, currentObject.size, _
                    "", "", currentObject.fullDescription)

                ' Runs only after the record has been written, so what it loads reflects the new
                ' entry.
                xml.getAllObservationList(True)

            Catch ex As Exception
                ' Any failure, including one from the XML write, is reported with the method name
                ' and not rethrown, so callers get no signal beyond UtlErr.
                UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            End Try
        End Sub
        ''' <summary>
        ''' Returns True only when each chained check passes. pImagingNotes and pObservationNotes
        ''' take part in no check.
        ''' </summary>
        Public Shared Function isObservationRecordValid(ByVal pDesignation As String, _
                                                    ByVal pConstellationCode As String, _
                                                    ByVal pType As String, _
                                                    ByVal pRaHrs As String, _
                                                    ByVal pRaMins As String, _
                                                    ByVal pRASecs As String, _
                                                    ByVal pDecSign As String, _
                                                    ByVal pDecDegs As String, _
                                                    ByVal pDecMins As String, _
                                                    ByVal pDecSecs As String, _
                                                    ByVal pMag As String, _
                                                    ByVal pSize As String, _
                                                    ByVal pDistance As String, _
                                                    ByVal pImagingNotes As String, _
                                                    ByVal pObservationNotes As String _
                                                    ) As Boolean
            ' AndAlso stops at the first False, so the user sees one error at a time, in this
            ' order. isDecGood runs only after the three Dec parts have each parsed as integers
            ' and passed their range checks. The type is checked last, although it is the third
            ' parameter.
            Return (isDesignationGood(pDesignation) AndAlso isConstellationGood(pConstellationCode) _
            AndAlso isRaHrsGood(pRaHrs) AndAlso isRaMinsGood(pRaMins) AndAlso isRASecsGood(pRASecs) _
            AndAlso isDecSignGood(pDecSign) AndAlso isDecDegsGood(pDecDegs) AndAlso isDecMinsGood(pDecMins) _
            AndAlso isDecSecsGood(pDecSecs) AndAlso isDecGood(pDecDegs, pDecMins, pDecSecs) _
            AndAlso isMagGood(pMag) AndAlso isDistanceGood(pDistance) AndAlso isSizeGood(pSize) _
            AndAlso isTypeGood(pType))
        End Function
        ''' <summary>
        ''' The parameter is ByRef here and in the helpers below, but no helper assigns to it. A
        ''' Nothing value throws on .Length and lands in the Catch, after which the function returns
        ''' the Boolean default, False.
        ''' </summary>
        Private Shared Function isDesignationGood(ByRef pValue As String) As Boolean
            Try
                If pValue.Length = 0 Then
                    ValrilinMsg("Designation is mandatory", "Error", MsgType.Error)
                    Return False
                End If
                Return True
            Catch ex As Exception
                UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            End Try
        End Function
        ''' <summary>
        ''' The constellation code is optional: an empty string passes, and anything else must be
        ''' accepted by validateCodes.validateConstCode.
        ''' </summary>
        Private Shared Function isConstellationGood(ByRef pValue As String) As Boolean
            Try
                If pValue.Length = 0 Then Return True
                If False = validateCodes.validateConstCode(pValue, "") Then
                    ValrilinMsg("Invalid constellation code of '" & pValue & "'", "Error", MsgType.Error)
                    Return False
                Else
                    Return True
                End If
            Catch ex As Exception
                UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            End Try
        End Function
        ''' <summary>
        ''' Unlike the constellation code, the type is mandatory, and a non-empty value must then
        ''' pass validateCodes.validateDeepSkyObjectType.
        ''' </summary>
        Private Shared Function isTypeGood(ByRef pValue As String) As Boolean
            Try
                If pValue.Length = 0 Then
                    ValrilinMsg("Object type is mandatory", "Error", MsgType.Error)
                    Return False
                End If
                If False = validateCodes.validateDeepSkyObjectType(pValue, "O") Then
                    ValrilinMsg("Invalid object type code of '" & pValue & "'", "Error", MsgType.Error)
                    Return False
                Else
                    Return True
                End If
            Catch ex As Exception
                UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            End Try
        End Function
        ''' <summary>
        ''' Runs three steps: the value must be non-empty, must parse as an Integer under the
        ''' invariant culture, and must lie from 0 to 23. Non-numeric text raises FormatException,
        ''' which gets its own message here. A number too big for Integer raises OverflowException
        ''' instead, which only the outer Catch handles.
        ''' </summary>
        Private Shared Function isRaHrsGood(ByRef pValue As String) As Boolean
            Try
                If pValue.Length = 0 Then
                    ValrilinMsg("RA Hours is mandatory", "Error", MsgType.Error)
                    Return False
                End If
                Try
                    Integer.Parse(pValue, System.Globalization.CultureInfo.InvariantCulture)
                Catch ex As FormatException
                    ValrilinMsg("Invalid format - RA hours must be an integer", "Error", MsgType.Error)
                    Return False
                End Try
                ' Convert.ToInt16 parses the text again. Text that fits an Integer but not an
                ' Int16, such as 40000, throws OverflowException here and goes to UtlErr rather
                ' than to the range message. Negative numbers such as -1 parse and then fail the
                ' range test.
                If Convert.ToInt16(pValue, System.Globalization.CultureInfo.InvariantCulture) < 0 Or Convert.ToInt16(pValue, System.Globalization.CultureInfo.InvariantCulture) > 23 Then
                    ValrilinMsg("Invalid format - RA hours must be between 0 and 23", "Error", MsgType.Error)
                    Return False
                End If
                Return True
            Catch ex As Exception
                UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            End Try
        End Function
        ''' <summary>
        ''' Follows the same pattern as isRaHrsGood, with an upper limit of 59.
        ''' </summary>
        Private Shared Function isRaMinsGood(ByRef pValue As String) As Boolean
            Try
                If pValue.Length = 0 Then
                    ValrilinMsg("RA minutes is mandatory", "Error", MsgType.Error)
                    Return False
                End If
                Try
                    Integer.Parse(pValue, System.Globalization.CultureInfo.InvariantCulture)
                Catch ex As FormatException
                    ValrilinMsg("Invalid format - RA minutes must be an integer", "Error", MsgType.Error)
                    Return False
                End Try
                If Convert.ToInt16(pValue, System.Globalization.CultureInfo.InvariantCulture) < 0 Or Convert.ToInt16(pValue, System.Globalization.CultureInfo.InvariantCulture) > 59 Then
                    ValrilinMsg("Invalid format - RA minutes must be between 0 and 59", "Error", MsgType.Error)
                    Return False
                End If
                Return True
            Catch ex As Exception
                UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            End Try
        End Function
        ''' <summary>
        ''' Seconds must be whole here, so "12.5" fails with the integer message.
        ''' </summary>
        Private Shared Function isRASecsGood(ByRef pValue As String) As Boolean
            Try
                If pValue.Length = 0 Then
                    ValrilinMsg("RA seconds is mandatory", "Error", MsgType.Error)
                    Return False
                End If
                Try
                    Integer.Parse(pValue, System.Globalization.CultureInfo.InvariantCulture)
                Catch ex As FormatException
                    ValrilinMsg("Invalid format - RA seconds must be an integer", "Error", MsgType.Error)
                    Return False
                End Try
                If Convert.ToInt16(pValue, System.Globalization.CultureInfo.InvariantCulture) < 0 Or Convert.ToInt16(pValue, System.Globalization.CultureInfo.InvariantCulture) > 59 Then
                    ValrilinMsg("Invalid format - RA seconds must be between 0 and 59", "Error", MsgType.Error)
                    Return False
                End If

                Return True
            Catch ex As Exception
                UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            End Try
        End Function
        Private Shared Function isDecSignGood(ByRef pValue As String) As Boolean
            Try
                If pValue.Length = 0 Then
                    ValrilinMsg("Dec sign is mandatory", "Error", MsgType.Error)
                    Return False
                End If
                ' Accepts exactly "+" or "-". A value with padding, such as " +", fails this test.
                If pValue <> "+" And pValue <> "-" Then
                    ValrilinMsg("Dec sign must be + or -", "Error", MsgType.Error)
                    Return False
                End If
                Return True
            Catch ex As Exception
                UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            End Try
        End Function
        ''' <summary>
        ''' Degrees hold only the magnitude, because the sign is its own field. The range is
        ''' therefore 0 to 90, and "-12" is rejected.
        ''' </summary>
        Private Shared Function isDecDegsGood(ByRef pValue As String) As Boolean
            Try
                If pValue.Length = 0 Then
                    ValrilinMsg("Dec degrees is mandatory", "Error", MsgType.Error)
                    Return False
                End If
                Try
                    Integer.Parse(pValue, System.Globalization.CultureInfo.InvariantCulture)
                Catch ex As FormatException
                    ValrilinMsg("Invalid format - Dec degrees must be an integer", "Error", MsgType.Error)
                    Return False
                End Try
                If Convert.ToInt16(pValue, System.Globalization.CultureInfo.InvariantCulture) < 0 Or Convert.ToInt16(pValue, System.Globalization.CultureInfo.InvariantCulture) > 90 Then
                    ValrilinMsg("Invalid format - Dec degrees must be between 0 and 90", "Error", MsgType.Error)
                    Return False
                End If
                Return True
            Catch ex As Exception
                UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            End Try
        End Function
        ''' <summary>
        ''' Follows the same pattern as the RA minutes, with a range of 0 to 59.
        ''' </summary>
        Private Shared Function isDecMinsGood(ByRef pValue As String) As Boolean
            Try
                If pValue.Length = 0 Then
                    ValrilinMsg("Dec minutes is mandatory", "Error", MsgType.Error)
                    Return False
                End If
                Try
                    Integer.Parse(pValue, System.Globalization.CultureInfo.InvariantCulture)
                Catch ex As FormatException
                    ValrilinMsg("Invalid format - Dec minutes must be an integer", "Error", MsgType.Error)
                    Return False
                End Try
                If Convert.ToInt16(pValue, System.Globalization.CultureInfo.InvariantCulture) < 0 Or Convert.ToInt16(pValue, System.Globalization.CultureInfo.InvariantCulture) > 59 Then
                    ValrilinMsg("Invalid format - Dec minutes must be between 0 and 59", "Error", MsgType.Error)
                    Return False
                End If

                Return True
            Catch ex As Exception
                UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            End Try
        End Function
        ''' <summary>
        ''' This check already requires whole seconds before isDecGood parses the same text as a
        ''' Double.
        ''' </summary>
        Private Shared Function isDecSecsGood(ByRef pValue As String) As Boolean
            Try
                If pValue.Length = 0 Then
                    ValrilinMsg("Dec seconds is mandatory", "Error", MsgType.Error)
                    Return False
                End If
                Try
                    Integer.Parse(pValue, System.Globalization.CultureInfo.InvariantCulture)
                Catch ex As FormatException
                    ValrilinMsg("Invalid format - Dec seconds must be an integer", "Error", MsgType.Error)
                    Return False
                End Try
                If Convert.ToInt16(pValue, System.Globalization.CultureInfo.InvariantCulture) < 0 Or Convert.ToInt16(pValue, System.Globalization.CultureInfo.InvariantCulture) > 59 Then
                    ValrilinMsg("Invalid format - Dec seconds must be between 0 and 59", "Error", MsgType.Error)
                    Return False
                End If

                Return True
            Catch ex As Exception
                UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            End Try
        End Function
        ''' <summary>
        ''' Checks the combined Dec rather than its parts. Parts that each pass on their own, such
        ''' as 90 degrees with 30 minutes, are still rejected when HmsToDecimal combines them to
        ''' more than 90.
        ''' </summary>
        Private Shared Function isDecGood(ByRef plDecHrs As String, ByRef pDecMins As String, ByRef pDecSecs As String) As Boolean
            Try
                Dim calc As New EvroRio.Calculatiions
                Try
                    Integer.Parse(plDecHrs, System.Globalization.CultureInfo.InvariantCulture)
                    Integer.Parse(pDecMins, System.Globalization.CultureInfo.InvariantCulture)
                    ' Reached through isObservationRecordValid, these parses always succeed,
                    ' because the part checks have already run. Called directly with bad text,
                    ' they give the range message.
                    Double.Parse(pDecSecs, System.Globalization.CultureInfo.InvariantCulture)
                Catch ex As FormatException
                    ValrilinMsg("Dec must be between 0 and 90", "Error", MsgType.Error)
                    Return False
                End Try
                ' Only the upper bound is tested. Through isObservationRecordValid the parts have
                ' already been held to 0 to 90 and 0 to 59.
                If calc.HmsToDecimal(CInt(plDecHrs), CInt(pDecMins), CDbl(pDecSecs)) > 90 Then
                    ValrilinMsg("Dec must be between 0 and 90", "Error", MsgType.Error)
                    Return False
                End If
                Return True
            Catch ex As Exception
                UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            End Try
        End Function
        Private Shared Function isMagGood(ByRef pValue As String) As Boolean

            Try
                ' Magnitude is optional, and an empty string passes. Any other value must parse as
                ' a Single under the invariant culture, so "6.5" and "-1.4" pass and "bright"
                ' fails. No range is enforced.
                If pValue.Length = 0 Then Return True
                Try
                    Single.Parse(pValue, System.Globalization.CultureInfo.InvariantCulture)
                Catch ex As FormatException
                    ValrilinMsg("Mag must be nothing or a number", "Error", MsgType.Error)
                    Return False
                End Try
                Return True
            Catch ex As Exception
                UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            End Try
        End Function
        Private Shared Function isDistanceGood(ByRef pValue As String) As Boolean
            Try
                ' Accepts any distance text, including empty text, because the parameter is not
                ' read.
                Return True
            Catch ex As Exception
                UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            End Try
        End Function
        Private Shared Function isSizeGood(ByRef pValue As String) As Boolean

            Try
                ' Likewise accepts any size text without reading it.
                Return True
            Catch ex As Exception
                UtlErr(ex.Message, MethodBase.GetCurrentMethod.Name)
            End Try
        End Function
    End Class
End Namespace
