' Describes a font as seven string attributes: type, point, pitch, unit, symbol, typeface and
' download font ID. All of them default to empty. CPclSetting owns one instance and reaches it
' through its own Copy and Equals. Copy builds a new object with all seven strings. Equals checks
' them in declaration order and returns False at the first exact-text mismatch.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common


Namespace AdminSetting.Permanent.Parameter

    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPclFont

#Region " Enum "

#End Region

        ' Private variable declaration
        Private myFontType As String
        ''' <summary>
        ''' Point and Pitch are stored as text, not numbers. Values like "10" and "10.0" are
        ''' therefore different as far as Equals is concerned, and nothing here parses or
        ''' range-checks them.
        ''' </summary>
        Private myPoint As String
        ''' <summary>
        ''' This class does not tie Pitch and Point to each other. Both can be set at once, and both
        ''' take part in Equals.
        ''' </summary>
        Private myPitch As String
        Private myUnit As String
        ''' <summary>
        ''' Symbol and Unit are free text with no set of allowed values defined in this class.
        ''' </summary>
        Private mySymbol As String
        Private myTypeface As String
        ''' <summary>
        ''' The download font ID is stored as text with no format checks here. It is the last field
        ''' compared by Equals.
        ''' </summary>
        Private myDownloadFontID As String


#Region "Public Property"

        Public Property FontType() As String
            Get
                Return myFontType
            End Get
            Set(ByVal value As String)
                myFontType = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access Point
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property Point() As String
            Get
                Return myPoint
            End Get
            Set(ByVal value As String)
                myPoint = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access Pitch
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property Pitch() As String
            Get
                Return myPitch
            End Get
            Set(ByVal value As String)
                myPitch = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access Unit
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property Unit() As String
            Get
                Return myUnit
            End Get
            Set(ByVal value As String)
                myUnit = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access Symbol
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property Symbol() As String
            Get
                Return mySymbol
            End Get
            Set(ByVal value As String)
                mySymbol = value
            End Set
        End Property

        ''' <summary>
        ''' Typeface has no separator comment in the source but behaves exactly like the other
        ''' string attributes.
        ''' </summary>
        Public Property Typeface() As String
            Get
                Return myTypeface
            End Get
            Set(ByVal value As String)
                myTypeface = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access DownloadFontID
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property DownloadFontID() As String
            Get
                Return myDownloadFontID
            End Get
            Set(ByVal value As String)
                myDownloadFontID = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Constructor
        '--------------------------------------------------------------------------------------------------------------------------------------
        Public Sub New()

            ' Default property values
            myFontType = ""
            myPoint = ""
            myPitch = ""
            myUnit = ""
            mySymbol = ""
            myTypeface = ""
            ' Each of the seven fields starts as an empty string. This matters because Equals
            ' calls String.Equals on each of this instance's own fields, and a Nothing field would
            ' throw there.
            myDownloadFontID = ""
        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        '''  Copy object value to new object
        ''' </summary>
        ''' <returns>Copied PclFont object</returns>
        Public Function Copy() As CPclFont

            ' The copy assigns all seven strings by reference. Strings are immutable, so later
            ' changes to one object never show up in the other.
            Dim objResult As New CPclFont()
            With objResult
                .FontType = FontType
                .Point = Point
                .Pitch = Pitch
                .Unit = Unit
                .Symbol = Symbol
                .Typeface = Typeface
                .DownloadFontID = DownloadFontID
            End With
            Return objResult

        End Function


        ''' <summary>
        '''  Compare value with other object
        ''' </summary>
        ''' <param name="objInfo">Object for comparing</param>
        ''' <returns>Result of comparing [True/False]</returns>
        Public Function Equals(ByVal objInfo As CPclFont) As Boolean

            With objInfo
                ' The seven checks run in declaration order. For example, two fonts that differ
                ' only in Symbol pass the FontType, Point, Pitch and Unit checks and return False
                ' at Symbol.
                If FontType.Equals(.FontType) = False Then Return False
                If Point.Equals(.Point) = False Then Return False
                If Pitch.Equals(.Pitch) = False Then Return False
                If Unit.Equals(.Unit) = False Then Return False
                If Symbol.Equals(.Symbol) = False Then Return False
                If Typeface.Equals(.Typeface) = False Then Return False
                ' DownloadFontID is checked last, so it affects the result only after the other
                ' six strings have matched.
                If DownloadFontID.Equals(.DownloadFontID) = False Then Return False

                ' This line is reached only when all seven strings match exactly, including their
                ' case.
                Return True
            End With


        End Function
#End Region
    End Class
End Namespace
