' Wraps one moon date, stored as an unparsed string, behind a get/set property that the
' constructor fills.
Namespace astro
    Public Class newAndFullMoonList
        Private _moonDate As String

        Public Property MoonDate() As String
            Get
                Return _moonDate
            End Get
            Set(ByVal Value As String)
                _moonDate = Value
            End Set
        End Property

        Sub New(ByVal pMoonDate As String)
            MoonDate = pMoonDate
        End Sub
    End Class
End Namespace
