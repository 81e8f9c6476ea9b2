' Describes one consumable item: its name, type and color as strings, plus three nested objects
' for its current level, start date and forecast end date. The constructor creates fresh nested
' objects and empty strings. Copy rebuilds the nested parts through their own Copy methods and
' copies the strings directly. Equals checks all six members in a fixed order and stops at the
' first mismatch.
Namespace AdminInfo.Comsumable

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable

#Region " Declare Variables "

        Private myName As String
        Private myCurrentLevel As CConsumableCurrentLevel
        Private myStartDate As CStartDate
        Private myEndForecast As CEndForecast
        Private myType As String
        Private myColor As String

#End Region

#Region " Utilities "

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the given reference, so assigning one consumable's CurrentLevel to
        ''' another makes both share the same level object; the other nested properties behave the
        ''' same way.
        ''' </summary>
        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return Me.myCurrentLevel
            End Get
            Set(ByVal Value As CConsumableCurrentLevel)
                Me.myCurrentLevel = Value
            End Set
        End Property

        Public Property StartDate() As CStartDate
            Get
                Return Me.myStartDate
            End Get
            Set(ByVal Value As CStartDate)
                Me.myStartDate = Value
            End Set
        End Property

        Public Property EndForecast() As CEndForecast
            Get
                Return Me.myEndForecast
            End Get
            Set(ByVal Value As CEndForecast)
                Me.myEndForecast = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property Color() As String
            Get
                Return Me.myColor
            End Get
            Set(ByVal Value As String)
                Me.myColor = Value
            End Set
        End Property

        ''' <summary>
        ''' Every member is set here so that Copy and Equals, which call into all six, work on a
        ''' freshly created object.
        ''' </summary>
        Public Sub New()

            myName = ""
            myCurrentLevel = New CConsumableCurrentLevel
            myStartDate = New CStartDate
            myEndForecast = New CEndForecast
            myType = ""
            myColor = ""

        End Sub

#End Region

#Region " Methods "

        '-------------------------------------------------------------------------------
        '   Copy
        '-------------------------------------------------------------------------------
        Public Function Copy() As CConsumable

            ' The local variable has the same name as the class; inside this method that name
            ' refers to the new instance, not the type.
            Dim CConsumable As CConsumable = New CConsumable

            With CConsumable
                .Name = Me.Name
                ' Nested members get new objects from their own Copy; the strings are shared,
                ' which is harmless because they are immutable.
                .CurrentLevel = Me.CurrentLevel.Copy
                .StartDate = Me.StartDate.Copy
                .EndForecast = Me.EndForecast.Copy
                .Type = Me.Type
                .Color = Me.Color
            End With

            Copy = CConsumable

        End Function

        '-------------------------------------------------------------------------------
        '   Equals
        '-------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CConsumable) As Boolean

            With objInfo
                ' The order is Name, CurrentLevel, StartDate, EndForecast, Type, Color. Strings
                ' are compared ordinally and case-sensitively, and nested members use their own
                ' typed Equals.
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.CurrentLevel.Equals(.CurrentLevel) Then Return False
                If Not Me.StartDate.Equals(.StartDate) Then Return False
                If Not Me.EndForecast.Equals(.EndForecast) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Color.Equals(.Color) Then Return False
            End With

            Return True

        End Function

#End Region

    End Class

End Namespace
