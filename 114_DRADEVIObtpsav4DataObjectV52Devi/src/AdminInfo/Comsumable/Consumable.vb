' Describes a consumable item: its name, type and colour as strings, plus three nested objects for
' its current level, start date and forecast end date. CConsumable.Copy and Equals delegate to the
' nested objects' own Copy and Equals, which copy or compare their string fields one by one. As a
' result a copy shares no nested object with its source and compares equal to it. All values are
' stored as text, so comparisons are textual rather than numeric or calendar-based. CStartDate and
' CEndForecast have the same fields but are separate types, each with its own XML type.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable

    ''' <summary>
    ''' 消耗品詳細情報
    ''' </summary>
    <XmlType( _
       Namespace:="DataObjectV52.Device.AdminInfo.Comsumable" _
       )> _
    Public Class CConsumable

#Region "Properties"
        ''' <summary>
        ''' Every string field starts empty and every nested object is created up front, so Copy and
        ''' Equals can call members on them without null checks as long as no setter has assigned
        ''' Nothing.
        ''' </summary>
        Private myName As String = ""
        ''' <summary>
        ''' 消耗品の名称
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' Replacing the level through the setter swaps the whole object rather than updating its
        ''' fields.
        ''' </summary>
        Private myCurrentLevel As New CConsumableCurrentLevel
        ''' <summary>
        ''' 消耗品の状態
        ''' </summary>
        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal Value As CConsumableCurrentLevel)
                myCurrentLevel = Value
            End Set
        End Property

        Private myStartDate As New CStartDate
        ''' <summary>
        ''' 消耗品使用開始日
        ''' </summary>
        Public Property StartDate() As CStartDate
            Get
                Return myStartDate
            End Get
            Set(ByVal Value As CStartDate)
                myStartDate = Value
            End Set
        End Property

        Private myEndForecast As New CEndForecast
        ''' <summary>
        ''' 必要交換日予測
        ''' </summary>
        Public Property EndForecast() As CEndForecast
            Get
                Return myEndForecast
            End Get
            Set(ByVal Value As CEndForecast)
                myEndForecast = Value
            End Set
        End Property

        Private myType As String = ""
        ''' <summary>
        ''' 種類
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Private myColor As String = ""
        ''' <summary>
        ''' 適用色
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

#Region "Method"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インスタンスのディープコピーを行う
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CConsumable
            ' Strings are assigned directly, while the three nested objects go through their own
            ' Copy, so later edits to the copy's level or dates do not reach this instance.
            Dim objCopy As CConsumable = New _
                    CConsumable()

            With objCopy
                .Name = Me.Name
                .CurrentLevel = Me.CurrentLevel.Copy
                .StartDate = Me.StartDate.Copy
                .EndForecast = Me.EndForecast.Copy
                .Type = Me.Type
                .Color = Me.Color
            End With

            Return objCopy
        End Function


        ''' <summary>
        ''' 等価判定
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean
            With objInfo
                ' Fields are compared in the order they are copied, and the first mismatch returns
                ' False; because the nested Equals compare text, a level of 50 and one of 050
                ' count as different.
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

    ''' <summary>
    ''' 消耗品状態
    ''' </summary>
    <XmlType( _
       Namespace:="DataObjectV52.Device.AdminInfo.Comsumable" _
       )> _
    Public Class CConsumableCurrentLevel

#Region "Properties"
        ''' <summary>
        ''' The remaining amount is held as text, not as a number: 5 and 5.0 are different values to
        ''' Equals, and no range or numeric check is applied.
        ''' </summary>
        Private myLevelPer As String = ""
        ''' <summary>
        ''' 残量(%)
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
        ''' The state text is free-form; any value, including an empty one, is accepted and compared
        ''' ordinally.
        ''' </summary>
        Private myLevelState As String = ""
        ''' <summary>
        ''' 残量状態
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

#Region "Method"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インスタンスのディープコピーを行う
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CConsumableCurrentLevel
            Dim objCopy As CConsumableCurrentLevel = New _
                    CConsumableCurrentLevel()

            With objCopy
                ' Both strings are assigned directly, so changes made later to the copy cannot
                ' reach this instance.
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 等価判定
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            With objInfo
                ' The percentage is compared before the state; objInfo must not be Nothing.
                If Not Me.LevelPer.Equals(.LevelPer) Then Return False
                If Not Me.LevelState.Equals(.LevelState) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' 必要交換日予測
    ''' </summary>
    <XmlType( _
       Namespace:="DataObjectV52.Device.AdminInfo.Comsumable" _
       )> _
    Public Class CEndForecast

#Region "Properties"
        ''' <summary>
        ''' Year, month and day are separate strings, so month 3 and month 03 compare unequal, and
        ''' combinations that are not real dates are stored as given.
        ''' </summary>
        Private myYear As String = ""
        ''' <summary>
        ''' 年
        ''' </summary>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property

        Private myMonth As String = ""
        ''' <summary>
        ''' 月
        ''' </summary>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property

        Private myDay As String = ""
        ''' <summary>
        ''' 日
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

#Region "Method"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インスタンスのディープコピーを行う
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CEndForecast
            Dim objCopy As CEndForecast = New _
                    CEndForecast()

            With objCopy
                ' Assigning each part directly gives a copy that is equal under Equals and
                ' independent of this instance, because strings cannot be changed in place.
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With

            Return objCopy
        End Function


        ''' <summary>
        ''' 等価判定
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEndForecast) As Boolean
            With objInfo
                ' Parts are compared as year, then month, then day; the first differing part
                ' returns False without the rest being checked.
                If Not Me.Year.Equals(.Year) Then Return False
                If Not Me.Month.Equals(.Month) Then Return False
                If Not Me.Day.Equals(.Day) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' 消耗品使用開始日
    ''' </summary>
    <XmlType( _
       Namespace:="DataObjectV52.Device.AdminInfo.Comsumable" _
       )> _
    Public Class CStartDate

#Region "Properties"
        ''' <summary>
        ''' Same layout as CEndForecast, but as a separate type it serializes under its own XML type
        ''' name and cannot be passed where a CEndForecast is expected.
        ''' </summary>
        Private myYear As String = ""
        ''' <summary>
        ''' 年
        ''' </summary>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property

        Private myMonth As String = ""
        ''' <summary>
        ''' 月
        ''' </summary>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property

        Private myDay As String = ""
        ''' <summary>
        ''' 日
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

#Region "Method"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インスタンスのディープコピーを行う
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CStartDate
            Dim objCopy As CStartDate = New _
                    CStartDate()

            With objCopy
                ' Each date part is assigned as is; no normalisation such as zero padding is
                ' applied.
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return objCopy
        End Function


        ''' <summary>
        ''' 等価判定
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStartDate) As Boolean
            With objInfo
                ' objInfo must not be Nothing; because the comparison is textual, an empty part
                ' equals only another empty part.
                If Not Me.Year.Equals(.Year) Then Return False
                If Not Me.Month.Equals(.Month) Then Return False
                If Not Me.Day.Equals(.Day) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
