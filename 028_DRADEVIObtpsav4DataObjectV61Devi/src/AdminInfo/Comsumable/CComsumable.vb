Namespace AdminInfo.Comsumable
    ''' <summary>
    ''' Comsumable Data
    ''' </summary>
    <System.Xml.Serialization.XmlType(namespace:="DataObjectV61.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable
#Region "Properties"
        ''' <summary>
        ''' The nested objects are created here so that Copy and Equals can dereference them on a
        ''' new object. If Nothing is assigned to CurrentLevel, StartDate or EndForecast, both
        ''' methods throw.
        ''' </summary>
        Private myName As String = ""
        Private myCurrentLevel As CConsumableCurrentLevel = New CConsumableCurrentLevel
        Private myStartDate As CStartDate = New CStartDate
        Private myEndForecast As CEndForecast = New CEndForecast
        Private myType As String = ""
        Private myColor As String = ""

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal Value As CConsumableCurrentLevel)
                myCurrentLevel = Value
            End Set
        End Property
        ''' <summary>
        '''  StartDate
        ''' </summary>
        Public Property StartDate() As CStartDate
            Get
                Return myStartDate
            End Get
            Set(ByVal Value As CStartDate)
                myStartDate = Value
            End Set
        End Property
        ''' <summary>
        '''  EndForecast
        ''' </summary>
        Public Property EndForecast() As CEndForecast
            Get
                Return myEndForecast
            End Get
            Set(ByVal Value As CEndForecast)
                myEndForecast = Value
            End Set
        End Property
        ''' <summary>
        '''  type
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        ''' <summary>
        '''  color
        ''' </summary>
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property
#End Region

#Region "Sub"
        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create the object when
        ''' reading.
        ''' </summary>
        Public Sub New()
            ' do nothing
        End Sub
        ''' <summary>
        '''  Cpy value into a new object
        ''' </summary>
        ''' <returns>Return a object with same value </returns>
        Public Function Copy() As CConsumable
            ' Prepare object to copy
            Dim objInfo As New CConsumable
            With objInfo
                '   copy all properties
                .Name = Me.Name
                ' The nested objects are copied and not shared. Changing the level or dates of the
                ' copy leaves the source unchanged.
                .CurrentLevel = Me.CurrentLevel.Copy
                .StartDate = Me.StartDate.Copy
                .EndForecast = Me.EndForecast.Copy
                .Type = Me.Type
                .Color = Me.Color
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' check value in a object </summary>
        ''' <param name="objInfo">object used to check with</param>
        ''' <returns>Return False if the object consist of different values</returns>
        Public Function Equals(ByVal objInfo As CConsumable) As Boolean
            ' Check if during copy any change occurred
            With objInfo
                ' objInfo must not be Nothing. Fields are checked in order and the first mismatch
                ' returns False. Strings compare ordinally and case-sensitively.
                If Not Me.Name.Equals(.Name) Then Return False
                ' Nested parts use their own field-by-field Equals. A Nothing nested object on
                ' either side throws, not returns False.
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
    ''' <summary>
    ''' Comsumable currentLevel Data
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV61.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel
#Region "Properties"
        ''' <summary>
        ''' Level values are kept as text with no range or format check. They compare as text, so
        ''' "50" and "050" are unequal.
        ''' </summary>
        Private myLevelPer As String = ""
        Private myLevelState As String = ""

        ''' <summary>
        '''  LevelPer
        ''' </summary>
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property
        ''' <summary>
        '''  LevelState
        ''' </summary>
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
        End Property

#End Region

#Region "Sub"
        Public Sub New()
            ' do nothing
        End Sub
        ''' <summary>
        ''' copy value into a new object</summary>
        ''' <returns>Return the new object</returns>
        Public Function Copy() As CConsumableCurrentLevel
            ' Prepare object to copy
            Dim objInfo As New CConsumableCurrentLevel
            With objInfo
                '   copy all properties
                .LevelPer = Me.LevelPer
                ' Both fields are strings, so the copy is independent.
                .LevelState = Me.LevelState
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' check value in a object </summary>
        ''' <param name="objInfo"> input object</param>
        ''' <returns>Return False if the object consist of different values</returns>
        Public Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            ' Check if during copy any change occurred
            With objInfo
                ' objInfo must not be Nothing.
                If Not Me.LevelPer.Equals(.LevelPer) Then Return False
                If Not Me.LevelState.Equals(.LevelState) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
    ''' <summary>
    '''  EndForecast
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV61.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast

#Region "Properties"
        ''' <summary>
        ''' Year, month and day are separate unvalidated strings. Equals compares text, so a Month
        ''' of "3" differs from "03".
        ''' </summary>
        Private myYear As String = ""
        Private myMonth As String = ""
        Private myDay As String = ""
        ''' <summary>
        '''  Year
        ''' </summary>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property
        ''' <summary>
        '''  Month
        ''' </summary>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property
        ''' <summary>
        '''  Day
        ''' </summary>
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal Value As String)
                myDay = Value
            End Set
        End Property

#End Region

#Region "Sub"
        Public Sub New()
            ' do nothing
        End Sub

        ''' <summary>
        ''' All parts are strings, so the copy shares nothing with the source.
        ''' </summary>
        Public Function Copy() As CEndForecast
            ' Prepare object to copy
            Dim objInfo As New CEndForecast
            With objInfo
                '   copy all properties
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return objInfo
        End Function
        Public Function Equals(ByVal objInfo As CEndForecast) As Boolean
            ' Check if during copy any change occurred
            With objInfo
                ' objInfo must not be Nothing. Parts are compared in the order year, month, day.
                If Not Me.Year.Equals(.Year) Then Return False
                If Not Me.Month.Equals(.Month) Then Return False
                If Not Me.Day.Equals(.Day) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
    ''' <summary>
    '''  StartDate
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV61.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate
        ''' <summary>
        ''' Same shape as CEndForecast but a separate type. The typed Equals of one cannot take the
        ''' other.
        ''' </summary>
        Private myYear As String = ""
        Private myMonth As String = ""
        Private myDay As String = ""
#Region "Properties"

        ''' <summary>
        '''  Year
        ''' </summary>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property
        ''' <summary>
        '''  Month
        ''' </summary>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property
        ''' <summary>
        '''  Day
        ''' </summary>
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal Value As String)
                myDay = Value
            End Set
        End Property
#End Region

#Region "Sub"
        Public Sub New()
            ' do nothing
        End Sub

        Public Function Copy() As CStartDate
            ' Prepare object to copy
            Dim objInfo As New CStartDate
            With objInfo
                '   copy all properties
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' objInfo must not be Nothing. Parts compare as text, case-sensitively.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStartDate) As Boolean
            ' Check if during copy any change occurred
            With objInfo
                If Not Me.Year.Equals(.Year) Then Return False
                If Not Me.Month.Equals(.Month) Then Return False
                If Not Me.Day.Equals(.Day) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class

End Namespace
