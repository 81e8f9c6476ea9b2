' Models one consumable reported by a device: its name, type and color strings, a current level,
' and a start date and a forecast end date, each split into year, month and day strings.
' CConsumable creates one instance of each of its three child classes along with itself. Its Copy
' and Equals call the children's own Copy and Equals, so a copy shares no child object with the
' original. All values are kept as text; nothing here parses or validates them. The four classes
' share one XML namespace.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable

    <XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable

        ''' <summary>
        ''' The empty default keeps the Name comparison in Equals working for a consumable whose
        ''' name was never set.
        ''' </summary>
        Private myName As String = ""
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        ''' <summary>
        ''' The child object is created with its parent, so CurrentLevel is already set on a new
        ''' object; Copy and Equals call members on it without checking it first.
        ''' </summary>
        Private myCurrentLevel As CConsumableCurrentLevel = New CConsumableCurrentLevel()
        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return Me.myCurrentLevel
            End Get
            Set(ByVal value As CConsumableCurrentLevel)
                Me.myCurrentLevel = value
            End Set
        End Property

        ''' <summary>
        ''' StartDate and EndForecast have the same three fields but are separate types, so neither
        ''' property accepts the other's object.
        ''' </summary>
        Private myStartDate As CStartDate = New CStartDate()
        Public Property StartDate() As CStartDate
            Get
                Return Me.myStartDate
            End Get
            Set(ByVal value As CStartDate)
                Me.myStartDate = value
            End Set
        End Property

        Private myEndForecast As CEndForecast = New CEndForecast()
        Public Property EndForecast() As CEndForecast
            Get
                Return Me.myEndForecast
            End Get
            Set(ByVal value As CEndForecast)
                Me.myEndForecast = value
            End Set
        End Property

        ''' <summary>
        ''' Type and Color are free text; nothing in this class limits the values they may hold.
        ''' </summary>
        Private myType As String = ""
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        Private myColor As String = ""
        Public Property Color() As String
            Get
                Return Me.myColor
            End Get
            Set(ByVal value As String)
                Me.myColor = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Create an instace and returns.
        ''' </summary>
        ''' <returns>Returns the generated instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CConsumable
            ' Each child is duplicated through its own Copy, so changing copy.StartDate.Year later
            ' leaves the original's year untouched; assigning Me.StartDate directly would make
            ' both objects share one date.
            Dim retInfo As New CConsumable
            With retInfo
                .Name = Me.Name
                .CurrentLevel = Me.CurrentLevel.Copy
                .StartDate = Me.StartDate.Copy
                .EndForecast = Me.EndForecast.Copy
                .Type = Me.Type
                .Color = Me.Color
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' To compare the instances.
        ''' </summary>
        ''' <param name="objInfo">The instance to compare.</param>
        ''' <returns>True - The instances are same.<br/>
        ''' False - The instances are not same.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CConsumable) As Boolean
            ' Strings are compared first by ordinal Equals, and then each child through its own
            ' Equals, which compares its parts as text. A StartDate whose Month is "4" therefore
            ' differs from one whose Month is "04", and the checks stop at the first difference.
            With objInfo
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.CurrentLevel.Equals(.CurrentLevel) Then Return False
                If Not Me.StartDate.Equals(.StartDate) Then Return False
                If Not Me.EndForecast.Equals(.EndForecast) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Color.Equals(.Color) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Holds the level as two strings; LevelPer is never turned into a number, so "50" and "50.0"
    ''' count as different levels.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel

        Private myLevelPer As String = ""
        Public Property LevelPer() As String
            Get
                Return Me.myLevelPer
            End Get
            Set(ByVal value As String)
                Me.myLevelPer = value
            End Set
        End Property

        Private myLevelState As String = ""
        Public Property LevelState() As String
            Get
                Return Me.myLevelState
            End Get
            Set(ByVal value As String)
                Me.myLevelState = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Create an instace and returns.
        ''' </summary>
        ''' <returns>Returns the generated instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CConsumableCurrentLevel
            ' Both strings are assigned directly, and because strings are immutable the copy still
            ' stands on its own.
            Dim retInfo As New CConsumableCurrentLevel
            With retInfo
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' To compare the instances.
        ''' </summary>
        ''' <param name="objInfo">The instance to compare.</param>
        ''' <returns>True - The instances are same.<br/>
        ''' False - The instances are not same.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            ' LevelPer is compared before LevelState, and a mismatch in LevelPer returns False
            ' without reading LevelState.
            With objInfo
                If Not Me.LevelPer.Equals(.LevelPer) Then Return False
                If Not Me.LevelState.Equals(.LevelState) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Year, month and day are separate strings, and nothing here checks that together they form a
    ''' valid day of the calendar.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast

        Private myYear As String = ""
        Public Property Year() As String
            Get
                Return Me.myYear
            End Get
            Set(ByVal value As String)
                Me.myYear = value
            End Set
        End Property

        Private myMonth As String = ""
        Public Property Month() As String
            Get
                Return Me.myMonth
            End Get
            Set(ByVal value As String)
                Me.myMonth = value
            End Set
        End Property

        Private myDay As String = ""
        Public Property Day() As String
            Get
                Return Me.myDay
            End Get
            Set(ByVal value As String)
                Me.myDay = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Create an instace and returns.
        ''' </summary>
        ''' <returns>Returns the generated instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEndForecast
            ' All three parts are copied, so the new forecast compares equal to this one until
            ' either is changed.
            Dim retInfo As New CEndForecast
            With retInfo
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' To compare the instances.
        ''' </summary>
        ''' <param name="objInfo">The instance to compare.</param>
        ''' <returns>True - The instances are same.<br/>
        ''' False - The instances are not same.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CEndForecast) As Boolean
            With objInfo
                If Not Me.Year.Equals(.Year) Then Return False
                If Not Me.Month.Equals(.Month) Then Return False
                If Not Me.Day.Equals(.Day) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Shares CEndForecast's layout and its rules: three independent strings, each copied and
    ''' compared as text.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate

        Private myYear As String = ""
        Public Property Year() As String
            Get
                Return Me.myYear
            End Get
            Set(ByVal value As String)
                Me.myYear = value
            End Set
        End Property

        Private myMonth As String = ""
        Public Property Month() As String
            Get
                Return Me.myMonth
            End Get
            Set(ByVal value As String)
                Me.myMonth = value
            End Set
        End Property

        Private myDay As String = ""
        Public Property Day() As String
            Get
                Return Me.myDay
            End Get
            Set(ByVal value As String)
                Me.myDay = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Create an instace and returns.
        ''' </summary>
        ''' <returns>Returns the generated instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStartDate
            Dim retInfo As New CStartDate
            With retInfo
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' To compare the instances.
        ''' </summary>
        ''' <param name="objInfo">The instance to compare.</param>
        ''' <returns>True - The instances are same.<br/>
        ''' False - The instances are not same.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CStartDate) As Boolean
            ' The dates match only when all three strings match exactly, for example Day "1"
            ' against "01" returns False.
            With objInfo
                If Not Me.Year.Equals(.Year) Then Return False
                If Not Me.Month.Equals(.Month) Then Return False
                If Not Me.Day.Equals(.Day) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
