' Models one consumable item as a name, a type, a color, a remaining-level record and two
' calendar-date records for start and end forecast, with every leaf value held as a string. Each
' class creates its strings and its nested records in its constructor. Copy and Equals depend on
' that, because they call into each member without null checks. CConsumable.Copy copies strings by
' assignment and delegates to the nested records' Copy, giving an instance that shares no mutable
' member with the source. Every Equals walks members in declaration order, using ordinal
' String.Equals or the nested Equals, and returns False at the first difference.
Imports System.Xml.Serialization
Namespace AdminInfo.Comsumable

    ''' <summary>
    ''' 消耗品情報クラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV42.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable

        ''' <summary>消耗品名を取得または設定します</summary>
        Private myName As String
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>残量データを取得または設定します</summary>
        Private myCurrentLevel As CConsumableCurrentLevel
        ''' <summary>
        ''' The setter stores the given object itself. If the same CConsumableCurrentLevel instance
        ''' is assigned to two consumables, changing it through one changes what the other reports.
        ''' </summary>
        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal Value As CConsumableCurrentLevel)
                myCurrentLevel = Value
            End Set
        End Property

        ''' <summary>使用開始日を取得または設定します</summary>
        Private myStartDate As CStartDate
        ''' <summary>
        ''' CStartDate and CEndForecast have identical members but are distinct types, so one cannot
        ''' be assigned to the other's property. Passing one to the other's Equals falls through to
        ''' Object.Equals and compares references, which gives False for two separate objects.
        ''' </summary>
        Public Property StartDate() As CStartDate
            Get
                Return myStartDate
            End Get
            Set(ByVal Value As CStartDate)
                myStartDate = Value
            End Set
        End Property

        ''' <summary>残量終了期日を取得または設定します</summary>
        Private myEndForecast As CEndForecast
        Public Property EndForecast() As CEndForecast
            Get
                Return myEndForecast
            End Get
            Set(ByVal Value As CEndForecast)
                myEndForecast = Value
            End Set
        End Property

        ''' <summary>消耗品種別を取得または設定します</summary>
        Private myType As String
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>色を取得または設定します</summary>
        Private myColor As String
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property

        ''' <summary>
        '''　Sets Members and Instance
        ''' </summary>
        Public Sub New()
            ' The nested records are created here so that Copy and Equals can call their methods
            ' straight away. Each string member starts as a string rather than Nothing.
            myName = ""
            myCurrentLevel = New CConsumableCurrentLevel()
            myStartDate = New CStartDate()
            myEndForecast = New CEndForecast()
            myType = ""
            myColor = ""
        End Sub

        ''' <summary>
        ''' オブジェクトのデータをコピーした別オブジェクトを返す(新規に生成される)
        ''' </summary>
        ''' <returns>Copy Object</returns>
        Public Function Copy() As CConsumable
            ' The constructor has already made new nested records; they are replaced below with
            ' copies from Me, so the result shares none of them with the source.
            Dim retCConsumable As CConsumable = New CConsumable()
            With retCConsumable
                .Name = Me.Name
                .CurrentLevel = Me.CurrentLevel.Copy()
                .StartDate = Me.StartDate.Copy()
                .EndForecast = Me.EndForecast.Copy()
                .Type = Me.Type
                .Color = Me.Color
            End With
            Return retCConsumable
        End Function

        ''' <summary>
        ''' 全てのデータが等しい場合、同じインスタンスで有ればTrue、異なればFalseを返す
        ''' </summary>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so names that differ only in letter
                ' case are treated as different consumables.
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                ' The nested records are compared by their own Equals, each of which compares its
                ' string parts as text.
                If Not Me.CurrentLevel.Equals(.CurrentLevel) Then
                    Return False
                End If
                If Not Me.StartDate.Equals(.StartDate) Then
                    Return False
                End If
                If Not Me.EndForecast.Equals(.EndForecast) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Color.Equals(.Color) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Consumableの残量設定
    ''' </summary>
    <XmlType(Namespace:="DataObjectV42.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel

        ''' <summary>残量値を取得または設定します</summary>
        Private myLevelPer As String
        ''' <summary>
        ''' The level is kept as text, so Equals compares it character by character. "50" and "050"
        ''' therefore count as different levels even though they read as the same number.
        ''' </summary>
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property

        ''' <summary>残量ステータスを取得または設定します</summary>
        Private myLevelState As String
        ''' <summary>
        ''' Free text with no set of allowed values checked here; any string assigned is stored and
        ''' compared as is.
        ''' </summary>
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
        End Property

        ''' <summary>
        '''　Sets Members and Instance
        ''' </summary>
        Public Sub New()
            ' Both members start as strings so that Equals never calls a method on Nothing for a
            ' freshly built instance.
            myLevelPer = ""
            myLevelState = ""
        End Sub

        ''' <summary>
        ''' オブジェクトのデータをコピーした別オブジェクトを返す(新規に生成される)
        ''' </summary>
        ''' <returns>Copy Object</returns>
        Public Function Copy() As CConsumableCurrentLevel
            ' Two string assignments give a fully independent copy.
            Dim retCConsumableCurrentLevel As CConsumableCurrentLevel = New CConsumableCurrentLevel()
            With retCConsumableCurrentLevel
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With
            Return retCConsumableCurrentLevel
        End Function

        ''' <summary>
        ''' 全てのデータが等しい場合、同じインスタンスで有ればTrue、異なればFalseを返す
        ''' </summary>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            With objInfo
                If Not Me.LevelPer.Equals(.LevelPer) Then
                    Return False
                End If
                If Not Me.LevelState.Equals(.LevelState) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' 消耗品の残量期限
    ''' </summary>
    <XmlType(Namespace:="DataObjectV42.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast

        ''' <summary>年を取得または設定します</summary>
        Private myYear As String
        ''' <summary>
        ''' Year, Month and Day are separate strings with no range or calendar check. A value such
        ''' as Month "13" is stored exactly as given.
        ''' </summary>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property

        ''' <summary>月を取得または設定します</summary>
        Private myMonth As String
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property

        ''' <summary>日を取得または設定します</summary>
        Private myDay As String
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal Value As String)
                myDay = Value
            End Set
        End Property

        ''' <summary>
        '''　Sets Members and Instance
        ''' </summary>
        Public Sub New()
            ' All three parts start as strings, which keeps Equals and Copy working on a fresh
            ' instance.
            myYear = ""
            myMonth = ""
            myDay = ""
        End Sub

        ''' <summary>
        ''' オブジェクトのデータをコピーした別オブジェクトを返す(新規に生成される)
        ''' </summary>
        ''' <returns>Copy Object</returns>
        Public Function Copy() As CEndForecast
            ' The three parts are immutable strings, so assignment alone makes the copy
            ' independent.
            Dim retCEndForecast As CEndForecast = New CEndForecast()
            With retCEndForecast
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return retCEndForecast
        End Function

        ''' <summary>
        ''' 全てのデータが等しい場合、同じインスタンスで有ればTrue、異なればFalseを返す
        ''' </summary>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CEndForecast) As Boolean
            With objInfo
                If Not Me.Year.Equals(.Year) Then
                    Return False
                End If
                If Not Me.Month.Equals(.Month) Then
                    Return False
                End If
                If Not Me.Day.Equals(.Day) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' 消耗品の使い始めた日
    ''' </summary>
    <XmlType(Namespace:="DataObjectV42.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate

        ''' <summary>年を取得または設定します</summary>
        Private myYear As String
        ''' <summary>
        ''' Stored without parsing, like the other parts. The Is operator compares references, so
        ''' Equals is the way to compare two CStartDate values.
        ''' </summary>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property

        ''' <summary>月を取得または設定します</summary>
        Private myMonth As String
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property

        ''' <summary>日を取得または設定します</summary>
        Private myDay As String
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal Value As String)
                myDay = Value
            End Set
        End Property

        ''' <summary>
        '''　Sets Members and Instance
        ''' </summary>
        Public Sub New()
            ' The parts start as strings so that a newly constructed CStartDate can be compared at
            ' once.
            myYear = ""
            myMonth = ""
            myDay = ""
        End Sub

        ''' <summary>
        ''' オブジェクトのデータをコピーした別オブジェクトを返す(新規に生成される)
        ''' </summary>
        ''' <returns>Copy Object</returns>
        Public Function Copy() As CStartDate
            ' The result holds the same three strings but is a separate object from Me.
            Dim retCStartDate As CStartDate = New CStartDate()
            With retCStartDate
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return retCStartDate
        End Function

        ''' <summary>
        ''' 全てのデータが等しい場合、同じインスタンスで有ればTrue、異なればFalseを返す
        ''' </summary>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CStartDate) As Boolean
            With objInfo
                If Not Me.Year.Equals(.Year) Then
                    Return False
                End If
                If Not Me.Month.Equals(.Month) Then
                    Return False
                End If
                If Not Me.Day.Equals(.Day) Then
                    Return False
                End If
            End With
            ' Reached only when all three date parts have matched as text.
            Return True
        End Function
    End Class

End Namespace
