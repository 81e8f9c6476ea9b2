' Models one consumable's state as a tree of objects. CConsumable holds name, type and color
' strings plus three child objects for the current level, the start date and the end forecast.
' Every class keeps its values as strings, initialises them to empty strings or fresh children in
' its constructor, and offers Copy and a typed Equals. CConsumable's Copy and Equals call the
' children's own Copy and Equals, so one call duplicates or compares the whole tree, provided no
' child has been set to Nothing.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    ''' Consumable情報
    <System.xml.serialization.xmltype(namespace:="DataObjectV67.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable

#Region "変数定義"
        #Region "Name"
        Private myName As String
        Public Property Name As String
            Get
                Return (myName)
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
#End Region

        #Region "CurrentLevel"
        ''' <summary>
        ''' This is a child object rather than a string. The constructor always supplies one, but
        ''' the setter accepts Nothing, which makes Copy and Equals throw.
        ''' </summary>
        Private myCurrentLevel As CConsumableCurrentLevel
        Public Property CurrentLevel As CConsumableCurrentLevel
            Get
                Return (myCurrentLevel)
            End Get
            Set(ByVal Value As CConsumableCurrentLevel)
                myCurrentLevel = Value
            End Set
        End Property
#End Region

#Region "StartDate"
        Private myStartDate As CStartDate
        Public Property StartDate As CStartDate
            Get
                Return (myStartDate)
            End Get
            Set(ByVal Value As CStartDate)
                myStartDate = Value
            End Set
        End Property

#End Region

#Region "EndForecast"
        Private myEndForecast As CEndForecast
        Public Property EndForecast As CEndForecast
            Get
                Return (myEndForecast)
            End Get
            Set(ByVal Value As CEndForecast)
                myEndForecast = Value
            End Set
        End Property
#End Region

#Region "Type"
        Private myType As String
        Public Property Type As String
            Get
                Return (myType)
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
#End Region

#Region "Color"
        Private myColor As String
        Public Property Color As String
            Get
                Return (myColor)
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property
#End Region
#End Region

#Region "コンストラクタ"
        Public Sub New()
            myName = ""
            ' Children are created up front so Copy and Equals can call into them without null
            ' checks.
            myCurrentLevel = New CConsumableCurrentLevel
            myStartDate = New CStartDate
            myEndForecast = New CEndForecast
            myType = ""
            myColor = ""
        End Sub
#End Region

#Region "Copy"
        Public Function Copy() As CConsumable
            Dim objResult As New CConsumable()
            With objResult
                .Name = Me.Name
                ' Each child is copied through its own Copy, so the result shares no mutable
                ' object with the source. Changing the copy's CurrentLevel.LevelPer therefore
                ' leaves the original untouched.
                .CurrentLevel = Me.CurrentLevel.Copy()
                .StartDate = Me.StartDate.Copy()
                .EndForecast = Me.EndForecast.Copy()
                .Type = Me.Type
                .Color = Me.Color
            End With
            Return (objResult)
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Compares Name, CurrentLevel, StartDate, EndForecast, Type and Color in that order and
        ''' returns False at the first difference. String parts compare ordinally, and children
        ''' compare with their typed Equals. A Nothing argument throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CConsumable) As Boolean
            With objInfo
                If (Not Name.Equals(.Name)) Then Return (False)
                ' The argument is typed CConsumableCurrentLevel, so this resolves to that class's
                ' field-by-field Equals rather than to Object.Equals reference comparison.
                If Not CurrentLevel.Equals(.CurrentLevel) Then Return (False)
                If Not StartDate.Equals(.StartDate) Then Return (False)
                If Not EndForecast.Equals(.EndForecast) Then Return (False)
                If (Not Type.Equals(.Type)) Then Return (False)
                If (Not Color.Equals(.Color)) Then Return (False)
            End With
            Return (True)
        End Function
#End Region
    End Class


    ''' Consumable状態"CurrentLevel"
    <System.xml.serialization.xmltype(namespace:="DataObjectV67.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel
#Region "変数定義"

#Region "LevelPer"

        ''' <summary>
        ''' The level is stored as text, not as a number, so Equals treats "50" and "050" as
        ''' different values.
        ''' </summary>
        Private myLevelPer As String
        Public Property LevelPer As String
            Get
                Return (myLevelPer)
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property
#End Region

#Region "LevelState"
        Private myLevelState As String
        Public Property LevelState As String
            Get
                Return (myLevelState)
            End Get
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
        End Property
#End Region
#End Region

#Region "コンストラクタ"
        Public Sub New()
            myLevelPer = ""
            myLevelState = ""
        End Sub
#End Region

#Region "Copy"
        Public Function Copy() As CConsumableCurrentLevel
            Dim objResult As New CConsumableCurrentLevel()
            With objResult
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With
            Return (objResult)
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Uses an exact string comparison of LevelPer, then LevelState. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            With objInfo
                If (Not LevelPer.Equals(.LevelPer)) Then Return (False)
                If (Not LevelState.Equals(.LevelState)) Then Return (False)
            End With
            Return (True)
        End Function
#End Region
    End Class

    ''' Consumableのendforecast
    <System.xml.serialization.xmltype(namespace:="DataObjectV67.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast

#Region "変数定義"
#Region "Year"
        ''' <summary>
        ''' Date parts are kept as separate strings with no range checks, so any text is accepted.
        ''' </summary>
        Private myYear As String
        Public Property Year() As String
            Get
                Return (myYear)
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property
#End Region

#Region "Month"
        Private myMonth As String
        Public Property Month() As String
            Get
                Return (myMonth)
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property
#End Region

#Region "Day"
        Private myDay As String
        Public Property Day() As String
            Get
                Return (myDay)
            End Get
            Set(ByVal Value As String)
                myDay = Value
            End Set
        End Property
#End Region
#End Region
#Region "コンストラクタ"
        Public Sub New()
            myYear = ""
            myMonth = ""
            myDay = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' Each part is a string, so plain assignment gives the new instance independent values.
        ''' </summary>
        Public Function Copy() As CEndForecast
            Dim objResult As New CEndForecast()
            With objResult
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return (objResult)
        End Function
#End Region
#Region "Equals"
        ''' <summary>
        ''' Compares Year, Month and Day as strings, so Month "3" and Month "03" make two forecasts
        ''' unequal even when they name the same day.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CEndForecast) As Boolean
            With objInfo
                If (Not Year.Equals(.Year)) Then Return (False)
                If (Not Month.Equals(.Month)) Then Return (False)
                If (Not Day.Equals(.Day)) Then Return (False)
            End With
            Return (True)
        End Function
#End Region
    End Class

    ''' Consumableのstartdate
    <System.xml.serialization.xmltype(namespace:="DataObjectV67.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate

#Region "変数定義"
#Region "Year"
        ''' <summary>
        ''' Has the same layout and behaviour as CEndForecast but is a distinct type, so a start
        ''' date and an end forecast cannot be assigned to each other's property.
        ''' </summary>
        Private myYear As String
        Public Property Year() As String
            Get
                Return (myYear)
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property
#End Region

#Region "Month"
        Private myMonth As String
        Public Property Month() As String
            Get
                Return (myMonth)
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property
#End Region

#Region "Day"
        Private myDay As String
        Public Property Day() As String
            Get
                Return (myDay)
            End Get
            Set(ByVal Value As String)
                myDay = Value
            End Set
        End Property
#End Region
#End Region
#Region "コンストラクタ"
        Public Sub New()
            myYear = ""
            myMonth = ""
            myDay = ""
        End Sub
#End Region

#Region "Copy"
        Public Function Copy() As CStartDate
            Dim objResult As New CStartDate()
            With objResult
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return (objResult)
        End Function

#End Region

#Region "Equals"
        ''' <summary>
        ''' Performs a field-by-field ordinal comparison; objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStartDate) As Boolean
            With objInfo
                If (Not Year.Equals(.Year)) Then Return (False)
                If (Not Month.Equals(.Month)) Then Return (False)
                If (Not Day.Equals(.Day)) Then Return (False)
            End With
            Return (True)
        End Function
#End Region
    End Class

End Namespace
