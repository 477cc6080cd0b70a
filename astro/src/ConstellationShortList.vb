' Holds one constellation's summary data as plain get/set properties over private fields, with no
' checks or conversions. The constructor sets the name, the code, the RA span flag and both
' midpoints. The star list, the area and the Messier list keep their defaults (Nothing, 0 and
' Nothing) until a caller assigns them.
Namespace astro
    Public Class ConstellationShortList
        Private _name As String
        Private _code As String
        ''' <summary>
        ''' Kept as the String that was passed in, not as a Boolean, and nothing here checks its
        ''' value.
        ''' </summary>
        Private _span_ra_0hr_yn As String
        Private _ra_mid_point As Double
        Private _dec_mid_point As Double
        Private _first_mag_stars As String
        ''' <summary>
        ''' Holds whole square degrees and stays 0 until areaSqDegrees is assigned, because the
        ''' constructor does not set it.
        ''' </summary>
        Private _area_sq_degrees As Integer
        Private _messier_objects As String

        Public Property code() As String
            Get
                Return _code
            End Get
            Set(ByVal Value As String)
                _code = Value
            End Set
        End Property
        Public Property name() As String
            Get
                Return _name
            End Get
            Set(ByVal Value As String)
                _name = Value
            End Set
        End Property
        Public Property spanRa0hrYn() As String
            Get
                Return _span_ra_0hr_yn
            End Get
            Set(ByVal Value As String)
                _span_ra_0hr_yn = Value
            End Set
        End Property
        Public Property raMidPoint() As Double
            Get
                Return _ra_mid_point
            End Get
            Set(ByVal Value As Double)
                _ra_mid_point = Value
            End Set
        End Property

        Public Property firstMagStars() As String
            Get
                Return _first_mag_stars
            End Get
            Set(ByVal Value As String)
                _first_mag_stars = Value
            End Set
        End Property

        Public Property areaSqDegrees() As Integer
            Get
                Return _area_sq_degrees
            End Get
            Set(ByVal Value As Integer)
                _area_sq_degrees = Value
            End Set
        End Property
        Public Property messierObjects() As String
            Get
                Return _messier_objects
            End Get
            Set(ByVal Value As String)
                _messier_objects = Value
            End Set
        End Property

        Public Property decMidPoint() As Double
            Get
                Return _dec_mid_point
            End Get
            Set(ByVal Value As Double)
                _dec_mid_point = Value
            End Set
        End Property

        ''' <summary>
        ''' Takes the name before the code, the reverse of the field order, and assigns through the
        ''' properties rather than the fields. Callers who need firstMagStars, areaSqDegrees or
        ''' messierObjects must set them after construction.
        ''' </summary>
        Sub New(ByVal pname As String, ByVal pcode As String, ByVal pspanRA0hrYn As String, ByVal pRAMidPoint As Double, pDecMidPoint As Double)
            code = pcode
            name = pname
            spanRa0hrYn = pspanRA0hrYn
            raMidPoint = pRAMidPoint
            decMidPoint = pDecMidPoint
        End Sub
    End Class
End Namespace
