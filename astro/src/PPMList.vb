' Holds one star's catalogue values and, on construction, derives display strings for its
' position. The constructor stores its nine arguments through the properties. It then uses
' EvroRio.Calculatiions.DecimalToHMS to split ra (divided by 15 into hours) and dec into whole
' parts, and formats them as zero-padded hh:mm and signed dd:mm strings. Seconds are discarded.
' The derived properties stay settable on their own, so later changes to ra or dec do not update
' them.
Namespace astro
    Public Class PPMList
        Private _id As String
        Private _vmag As Double
        Private _spectralType As String
        Private _ra As Double
        Private _dec As Double
        Private _saoNbr As String
        Private _notes As String
        Private _starClass As String
        Private _starName As String
        ''' <summary>
        ''' Whole hours and minutes derived from ra; they are not kept in step if ra changes after
        ''' construction.
        ''' </summary>
        Private _raHrs As Integer
        Private _raMins As Integer
        Private _raStr As String
        ''' <summary>
        ''' Whole degrees and minutes derived from dec; they are stale in the same way if dec
        ''' changes after construction.
        ''' </summary>
        Private _decDegs As Integer
        Private _decMins As Integer
        Private _decStr As String

        Public Property id() As String
            Get
                Return _id
            End Get
            Set(ByVal Value As String)
                _id = Value
            End Set
        End Property
        Public Property vmag() As Double
            Get
                Return _vmag
            End Get
            Set(ByVal Value As Double)
                _vmag = Value
            End Set
        End Property
        Public Property spectralType() As String
            Get
                Return _spectralType
            End Get
            Set(ByVal Value As String)
                _spectralType = Value
            End Set
        End Property
        Public Property ra() As Double
            Get
                Return _ra
            End Get
            Set(ByVal Value As Double)
                _ra = Value
            End Set
        End Property
        Public Property dec() As Double
            Get
                Return _dec
            End Get
            Set(ByVal Value As Double)
                _dec = Value
            End Set
        End Property
        Public Property saoNbr() As String
            Get
                Return _saoNbr
            End Get
            Set(ByVal Value As String)
                _saoNbr = Value
            End Set
        End Property
        Public Property notes() As String
            Get
                Return _notes
            End Get
            Set(ByVal Value As String)
                _notes = Value
            End Set
        End Property
        Public Property starClass() As String
            Get
                Return _starClass
            End Get
            Set(ByVal Value As String)
                _starClass = Value
            End Set
        End Property
        Public Property starName() As String
            Get
                Return _starName
            End Get
            Set(ByVal Value As String)
                _starName = Value
            End Set
        End Property
        Public Property raHrs() As Integer
            Get
                Return _raHrs
            End Get
            Set(ByVal Value As Integer)
                _raHrs = Value
            End Set
        End Property
        Public Property raMins() As Integer
            Get
                Return _raMins
            End Get
            Set(ByVal Value As Integer)
                _raMins = Value
            End Set
        End Property
        Public Property decDegs() As Integer
            Get
                Return _decDegs
            End Get
            Set(ByVal Value As Integer)
                _decDegs = Value
            End Set
        End Property
        Public Property decMins() As Integer
            Get
                Return _decMins
            End Get
            Set(ByVal Value As Integer)
                _decMins = Value
            End Set
        End Property
        Public Property raStr() As String
            Get
                Return _raStr
            End Get
            Set(ByVal Value As String)
                _raStr = Value
            End Set
        End Property
        Public Property decStr() As String
            Get
                Return _decStr
            End Get
            Set(ByVal Value As String)
                _decStr = Value
            End Set
        End Property
        Public Sub New(ByVal pid As String, _
                        ByVal pvmag As Double, _
                        ByVal pSpectralType As String, _
                        ByVal pra As Double, _
                        ByVal pdec As Double, _
                        ByVal pSaoNbr As String, _
                        ByVal pnotes As String, _
                        ByVal pclass As String, _
                        ByVal pStarName As String _
                        )
            Dim calcO As New EvroRio.Calculatiions
            ' Receives the seconds from both conversions and is then ignored, so positions are
            ' shown only to whole minutes.
            Dim dblTemp As Double

            id = pid
            vmag = pvmag
            spectralType = pSpectralType
            ra = pra
            dec = pdec
            saoNbr = pSaoNbr
            notes = pnotes
            starClass = pclass
            starName = pStarName

            ' Dividing by 15 turns degrees into hours at 15 degrees per hour. Example: ra 187.5
            ' gives 12.5 hours, so raHrs is 12, raMins is 30 and raStr becomes "12:30".
            calcO.DecimalToHMS(ra / 15, raHrs, raMins, dblTemp)
            calcO.DecimalToHMS(dec, decDegs, decMins, dblTemp)

            ' The "00" format pads single digits, so 5 hours and 7 minutes give "05:07".
            raStr = Format(raHrs, "00") & ":" & Format(raMins, "00")
            ' Abs strips the sign from the degrees so that it can be prefixed once from dec
            ' itself. Example: dec 41.25 gives "41:15", which becomes "+41:15" on the next line.
            decStr = Format(Math.Abs(decDegs), "00") & ":" & Format(decMins, "00")
            ' Testing dec rather than decDegs keeps the minus for values between 0 and -1, whose
            ' whole degrees are 0. A dec of exactly 0 gets "+".
            If dec >= 0 Then decStr = "+" & decStr Else decStr = "-" & decStr

        End Sub
    End Class
End Namespace
