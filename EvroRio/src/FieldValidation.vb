Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace EvroRio
''' <summary>
''' The key filters return 0 and beep for a rejected key, and return the code unchanged otherwise.
''' The caller is expected to drop a key that comes back as 0.
''' </summary>
Public NotInheritable Class FieldValidation
    Const MIN_DATE As Short = 1900
    Const MAX_DATE As Short = 2100
    Public Const Working As Short = 0
    Public Const Normal As Short = 1
    ''' <summary>
    ''' Only the first character and the first character after the first space are capitalised, and
    ''' everything else is lowered. "new york city" gives "New York city". An empty string gives "".
    ''' </summary>
    Public Shared Function UtlInitCap(pstr As String) As String
        Dim pos As Integer

        Dim strtemp As String = ""

        ' ***** This procedure returns the initial value of each word beginning from the Left

        'All left hand letters to upper case
        If Len(pstr) > 0 Then
            strtemp = UCase(Mid$(pstr, 1, 1)) & LCase(Mid$(pstr, 2))
        End If
        pos = InStr(1, strtemp, " ", CompareMethod.Binary)
        If pos > 0 Then
            strtemp = Mid$(strtemp, 1, pos) & UCase(Mid$(strtemp, pos + 1, 1)) & Mid$(strtemp, pos + 2)
        End If
        Return strtemp
    End Function
    ' validate text input
    Public Shared Function UtlAlphaOnly(pKeyAscii As Short) As Short
        '*****************************************************************
        '*****   This function returns the Unicode (as opposed to ACII) character
        '***** corresponding to the numeric Unicode value pKeyAscii.
        '***** Either uppercase or lowercase characters are allowed, plus the
        '***** space character and the delete (backspace) character.
        '*****************************************************************
        If ((pKeyAscii < 65 Or pKeyAscii > 122 Or (pKeyAscii >= 91 And pKeyAscii <= 96)) And pKeyAscii <> 32 And pKeyAscii <> 8 And pKeyAscii <> 9) Then
            UtlAlphaOnly = 0
            Beep()
        Else
            UtlAlphaOnly = pKeyAscii
        End If

    End Function
    Public Shared Function UtlAlphaNumOnly(pKeyAscii As Short) As Short
        '*****************************************************************
        '***** This function returns the Unicode (as opposed to ACII) character
        '***** corresponding to the numeric Unicode value pKeyAscii.
        '***** All the numbers and lower and uppercase characters are allowed, plus the
        '***** space character and the delete (backspace) character.
        '*****************************************************************
        If ((pKeyAscii < 48 Or pKeyAscii > 122 Or (pKeyAscii >= 91 And pKeyAscii <= 96) Or (pKeyAscii >= 58 And pKeyAscii <= 64)) And pKeyAscii <> 32 And pKeyAscii <> 8 And pKeyAscii <> 9) Then
            UtlAlphaNumOnly = 0
            Beep()
        Else
            UtlAlphaNumOnly = pKeyAscii
        End If
    End Function
    Public Shared Function UtlNumericOnly(pKeyAscii As Short, Optional pSign As Boolean = False) As Short
        '*****************************************************************
        '*****   This function returns the Unicode (as opposed to ACII) character
        '***** corresponding to the numeric Unicode value pKeyAscii.
        '***** Digits 0 through 9 are allowed, plus the
        '***** delete (backspace) character.
        '***** If present, plus and minus signs are also allowed.
        '*****************************************************************
        'check sign first
        If pSign = True And (pKeyAscii = 43 Or pKeyAscii = 45) Then
            UtlNumericOnly = pKeyAscii
        ElseIf ((pKeyAscii < 48 Or pKeyAscii > 57) And pKeyAscii <> 8 And pKeyAscii <> 9) Then
            UtlNumericOnly = 0
            Beep()
        Else
            UtlNumericOnly = pKeyAscii
        End If
    End Function
    Public Shared Function UtlRealOnly(pKeyAscii As Short, Optional pSign As Boolean = False) As Short
        '*****************************************************************
        '*****   This function returns the Unicode (as opposed to ACII) character
        '***** corresponding to the numeric Unicode value pKeyAscii.
        '***** Digits 0 through 9 are allowed, plus the
        '***** delete (backspace) character.
        '*****   In addition, decimal points (periods) and commas are allowed.
        '***** If present, plus and minus signs are also allowed.
        '*****************************************************************
        'check sign first
        If pSign = True And (pKeyAscii = 43 Or pKeyAscii = 45) Then
            UtlRealOnly = pKeyAscii
        ElseIf ((pKeyAscii < 48 Or pKeyAscii > 57) And pKeyAscii <> 8 And pKeyAscii <> 46 And pKeyAscii <> 44 And pKeyAscii <> 9) Then
            UtlRealOnly = 0
            Beep()
        Else
            UtlRealOnly = pKeyAscii
        End If
    End Function
    Public Shared Function UtlValidateReal(pValue As String) As Boolean
        '*****************************************************************
        '***** This procedure checks to ensure that a text string represents
        '***** a valid real number.
        '*****************************************************************
        Try
            ' CDbl parses with the current culture, so whether "1,5" passes depends on system
            ' settings. An empty string throws and returns False.
            Dim d = CDbl(pValue)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Shared Function UtlValidDate(pstrVal As Object,
                              ByRef Pdate As Date,
                              ByRef Pday As Integer,
                              ByRef pMonth As Integer,
                              ByRef pYear As Integer,
                              ByRef pErrStr As String) As Boolean

        ' ****** check that valid date with  range 1900 to 2100
        pErrStr = "Inavlid date - check format and check that year is between " & MIN_DATE.ToString(CultureInfo.InvariantCulture) & "  " & MAX_DATE.ToString(CultureInfo.InvariantCulture)
        Try
            ' The format is checked before conversion so that format errors get their own message.
            ' The Catch handles failures of CDate itself.
            If Not IsDate(pstrVal) Then
                pErrStr = "Inavlid date format"
                Return False
            End If
            ' The outputs are filled before the range test, so they hold the parsed date even when
            ' the year is rejected.
            Pdate = CDate(pstrVal)
            Pday = CInt(DatePart("d", Pdate))
            pMonth = CInt(DatePart("m", Pdate))
            pYear = CInt(DatePart("yyyy", Pdate))
            ' Both limits are inclusive: 1900 and 2100 pass.
            If pYear < MIN_DATE Or pYear > MAX_DATE Then
                pErrStr = "Date must be between years " & MIN_DATE.ToString(CultureInfo.InvariantCulture) & " " & MAX_DATE.ToString(CultureInfo.InvariantCulture)
                Return False
            End If

            Return True
        Catch ex As Exception
            pErrStr = "Date must be between years " & MIN_DATE.ToString(CultureInfo.InvariantCulture) & " " & MAX_DATE.ToString(CultureInfo.InvariantCulture)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same checks as UtlValidDate, with caller-given inclusive year limits.
    ''' </summary>
    Public Shared Function UtlValidDateRange(pstrVal As Object,
                              pMinYear As Integer,
                              pMaxYear As Integer,
                              ByRef Pdate As Date,
                              ByRef Pday As Integer,
                              ByRef pMonth As Integer,
                              ByRef pYear As Integer,
                              ByRef pErrStr As String) As Boolean

        ' ****** check that valid date with  range pMinYear to pMaxYear
        pErrStr = "Inavlid date - check format and check that year is between " &
                   pMinYear.ToString(CultureInfo.InvariantCulture) & "  " &
                   pMaxYear.ToString(CultureInfo.InvariantCulture)
        Try
            If Not IsDate(pstrVal) Then
                pErrStr = "Inavlid date format"
                Return False
            End If
            Pdate = CDate(pstrVal)
            Pday = CInt(DatePart("d", Pdate))
            pMonth = CInt(DatePart("m", Pdate))
            pYear = CInt(DatePart("yyyy", Pdate))
            If pYear < pMinYear Or pYear > pMaxYear Then
                pErrStr = "Date must be between years " &
                   pMinYear.ToString(CultureInfo.InvariantCulture) & " " &
                   pMaxYear.ToString(CultureInfo.InvariantCulture)
                Return False
            End If

            Return True
        Catch ex As Exception
            pErrStr = "Date must be between years " &
                  pMinYear.ToString(CultureInfo.InvariantCulture) & " " &
                  pMaxYear.ToString(CultureInfo.InvariantCulture)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Minus signs may appear anywhere and any number of times, so "1-2--" returns True. A decimal
    ''' point or a plus sign fails, and "" returns False.
    ''' </summary>
    Public Shared Function UtlIsNumber(pNumber As String) As Boolean
        If pNumber = "" Then Return False
        Dim Pattern As String = "[^0-9-]"
        Dim objRegExp As Regex = New Regex(Pattern)
        ' Return True if the string holds only digits and minus signs
        Return Not (objRegExp.IsMatch((pNumber)))
    End Function
    Public Shared Function UtlValidTime(pstrVal As String, ByRef pHr As Integer, ByRef pMin As Integer) As Boolean
        Try

            ' The input is appended to a fixed date, so any time format that CDate accepts in the
            ' current culture passes. 1/1 reads the same whether month or day comes first. Seconds
            ' are dropped.
            Dim pDate As Date = CDate("1/1/2000" & " " & pstrVal)
            pHr = CInt(DatePart("h", pDate))
            pMin = CInt(DatePart("n", pDate))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Only a one-character string holding an ASCII digit returns True; "" and longer strings
    ''' return False.
    ''' </summary>
    Public Shared Function UtlIsDigit(pchr As String) As Boolean
        Select Case pchr
            Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ' Get todays date as a short date string
    Public Shared Function UtlGetTodayShortDate() As String
        Return Today.ToShortDateString()
    End Function

    ' To get todays time as a short time string
    Public Shared Function UtlGetTodayShortTime() As String
        Return Now.ToShortTimeString()
    End Function

    ''' <summary>
    ''' Working (0) shows the wait cursor, and every other value restores the default. Errors are
    ''' suppressed.
    ''' </summary>
    Public Shared Sub UtlChangeCursor(pType As Short)
        On Error Resume Next    'if error don't abort - may get an error if called to set cursor to blank in unload
        Select Case pType
            Case Working
                Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Case Normal
                Windows.Forms.Cursor.Current = Cursors.Default
            Case Else
                Windows.Forms.Cursor.Current = Cursors.Default
        End Select
    End Sub

    ''' <summary>
    ''' Both limits are inclusive. pStr is the field label shown in the error message.
    ''' </summary>
    Public Shared Function ValNbrRange(pStr As String, pLow As Double, pHigh As Double, pVal As Double) As Boolean
        ' ****** check that value is between low and high limits and display value if error
        If pVal < pLow Or pVal > pHigh Then
            AwbMsg.AwbOKMsg(pStr & " must be between " & Str(pLow) & " and " &
            Str(pHigh), "Validation", AwbMsg.MsgType.Errors)
            Return False
        Else
            Return True
        End If
    End Function


End Class
End Namespace
