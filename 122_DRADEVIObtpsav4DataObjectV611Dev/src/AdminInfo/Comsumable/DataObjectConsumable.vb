' Describes one consumable for XML mapping: name, type and colour as strings, plus three nested
' objects for the remaining level and for the start and forecast replacement dates. The nested
' objects are created along with their parent, so a new CConsumable has none of them set to
' Nothing. Copy calls each nested object's own Copy, producing a deep copy that can be changed
' without touching the source. Equals compares the strings ordinally and hands each nested part to
' its own Equals. The date types keep year, month and day as separate unparsed strings, so no
' calendar validation happens here.
Imports System



Namespace AdminInfo.Comsumable

    ''' <summary>実装</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable
        ''' <summary>
        ''' String fields start empty, not Nothing, so Equals can call String.Equals on them for an
        ''' object built by the constructor.
        ''' </summary>
        Private myName As String = ""  '品名
        ''' <summary>
        ''' The nested objects are created with the parent; Copy and Equals call into each of them,
        ''' so they must stay non-Nothing for those methods to succeed.
        ''' </summary>
        Private myCurrentLevel As New CConsumableCurrentLevel   '現状
        Private myStartDate As New CStartDate   '使用開始年月日
        Private myEndForecast As New CEndForecast   '交換時期
        Private myType As String = "" '種類
        Private myColor As String = "" 'Color

        ''' <summary>品名</summary>
        ''' <value>String型</value>
        ''' <returns>String型を返します</returns>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>現状</summary>
        ''' <value>CConsumableCurrentLevelオブジェクト</value>
        ''' <returns>格納されているCConsumableCurrentLevelオブジェクトを返します。</returns>
        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                ' Returns the held object itself, not a copy, so changes made through the returned
                ' reference alter this consumable.
                Return myCurrentLevel
            End Get
            Set(ByVal Value As CConsumableCurrentLevel)
                ' Stores the reference as given, so the caller and this object then share one
                ' CConsumableCurrentLevel; pass a Copy if independent state is wanted. Nothing is
                ' accepted here but makes Copy and Equals throw NullReferenceException.
                myCurrentLevel = Value
            End Set
        End Property

        ''' <summary>使用開始年月日</summary>
        ''' <value>CStartDateオブジェクト</value>
        ''' <returns>格納されているCStartDateオブジェクトを返します。</returns>
        Public Property StartDate() As CStartDate
            Get
                Return myStartDate
            End Get
            Set(ByVal Value As CStartDate)
                ' Stores the caller's reference without copying, so later changes to that
                ' CStartDate show through this property.
                myStartDate = Value
            End Set
        End Property

        ''' <summary>交換時期</summary>
        ''' <value>CEndForecastオブジェクト</value>
        ''' <returns>格納されているCEndForecastオブジェクトを返します。</returns>
        Public Property EndForecast() As CEndForecast
            Get
                Return myEndForecast
            End Get
            Set(ByVal Value As CEndForecast)
                ' Same sharing as StartDate: the CEndForecast reference is stored as given.
                myEndForecast = Value
            End Set
        End Property

        ''' <summary>種類</summary>
        ''' <value>String</value>
        ''' <returns>Stringを返します。</returns>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>色</summary>
        ''' <value>String</value>
        ''' <returns>Stringを返します。</returns>
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property

        '*****************************************************************************
        ' クラス         : CConsumable
        ' 機能           : コンストラクタ
        ' 返り値         : なし
        ' 機能説明       : 新しいCConsumableオブジェクトの初期化を行う
        ' 備考           : なし
        '*****************************************************************************
        Public Sub New()
        End Sub

        '*****************************************************************************
        ' クラス         : CConsumable
        ' 関数名         : Copy
        ' 機能           : 内容を別オブジェクトにコピー
        ' 返り値         : CConsumableオブジェクト
        ' 機能説明       : 内容を別オブジェクトにコピーします。
        ' 備考           : なし
        '*****************************************************************************
        Public Function Copy() As CConsumable
            ' The new instance's constructor path already created fresh nested objects; the lines
            ' below replace those with copies of this object's parts.
            Dim cInfo As New CConsumable
            With cInfo
                .Name = Me.Name
                ' Nested parts are copied through their own Copy rather than assigned, so changing
                ' the copy's level or dates later never alters this object.
                .CurrentLevel = Me.CurrentLevel.Copy
                .StartDate = Me.StartDate.Copy
                .EndForecast = Me.EndForecast.Copy
                .Type = Me.Type
                .Color = Me.Color
            End With

            ' The returned object shares no references with this one apart from immutable strings.
            Return cInfo
        End Function

        '*****************************************************************************
        ' クラス         : CConsumable
        ' 関数名         : Equals
        ' 機能           : 値の比較
        ' 返り値         : True（同じ）, False（異なる）
        ' 機能説明       : 指定された情報と一致するかを返します。
        ' 備考           : なし
        '*****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean
            ' objInfo must not be Nothing. Parts are compared in declaration order and the first
            ' mismatch returns False; for example, equal names but LevelPer "50" against "40" stop
            ' at the CurrentLevel check.
            With objInfo
                If Me.Name.Equals(.Name) = False Then Return False
                ' Calls the typed Equals of CConsumableCurrentLevel, which compares both of its
                ' strings.
                If Me.CurrentLevel.Equals(.CurrentLevel) = False Then Return False
                If Me.StartDate.Equals(.StartDate) = False Then Return False
                If Me.EndForecast.Equals(.EndForecast) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Color.Equals(.Color) = False Then Return False
            End With

            ' Reached only when all six parts matched.
            Return True
        End Function

    End Class

    ''' <summary>現状</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel
        ''' <summary>
        ''' Both values are kept as strings exactly as supplied; nothing here converts LevelPer to a
        ''' number or checks its range.
        ''' </summary>
        Private myLevelPer As String = ""  '残量[%]
        Private myLevelState As String = "" '残量[定性]

        ''' <summary>残量[%]</summary>
        ''' <value>String型</value>
        ''' <returns>String型を返します</returns>
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property

        ''' <summary>残量[定性]</summary>
        ''' <value>String</value>
        ''' <returns>Stringを返します。</returns>
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
        End Property


        '*****************************************************************************
        ' クラス         : CConsumableCurrentLevel
        ' 機能           : コンストラクタ
        ' 返り値         : なし
        ' 機能説明       : 新しいCConsumableCurrentLevelオブジェクトの初期化を行う
        ' 備考           : なし
        '*****************************************************************************
        Public Sub New()
        End Sub

        '*****************************************************************************
        ' クラス         : CConsumableCurrentLevel
        ' 関数名         : Copy
        ' 機能           : 内容を別オブジェクトにコピー
        ' 返り値         : CConsumableCurrentLevelオブジェクト
        ' 機能説明       : 内容を別オブジェクトにコピーします。
        ' 備考           : なし
        '*****************************************************************************
        Public Function Copy() As CConsumableCurrentLevel
            ' Returns a new instance holding the same two strings; since strings are immutable,
            ' the result is independent of this object.
            Dim cInfo As New CConsumableCurrentLevel
            With cInfo
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With

            Return cInfo
        End Function

        '*****************************************************************************
        ' クラス         : CConsumableCurrentLevel
        ' 関数名         : Equals
        ' 機能           : 値の比較
        ' 返り値         : True（同じ）, False（異なる）
        ' 機能説明       : 指定された情報と一致するかを返します。
        ' 備考           : なし
        '*****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            ' objInfo must not be Nothing. Ordinal comparison makes "50" and "050" different even
            ' though both could read as the same level.
            With objInfo
                If Me.LevelPer.Equals(.LevelPer) = False Then Return False
                If Me.LevelState.Equals(.LevelState) = False Then Return False
            End With

            Return True
        End Function


    End Class

    ''' <summary>交換時期</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast
        ''' <summary>
        ''' Year, month and day are separate strings, so a forecast with only some parts filled in
        ''' is allowed and no date is ever built or validated.
        ''' </summary>
        Private myYear As String = "" '年
        Private myMonth As String = "" '月
        Private myDay As String = "" '日

        ''' <summary>年</summary>
        ''' <value>String型</value>
        ''' <returns>String型を返します</returns>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property

        ''' <summary>月</summary>
        ''' <value>String</value>
        ''' <returns>Stringを返します。</returns>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property

        ''' <summary>日</summary>
        ''' <value>String</value>
        ''' <returns>Stringを返します。</returns>
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal Value As String)
                myDay = Value
            End Set
        End Property

        '*****************************************************************************
        ' クラス         : CEndForecast
        ' 機能           : コンストラクタ
        ' 返り値         : なし
        ' 機能説明       : 新しいCEndForecastオブジェクトの初期化を行う
        ' 備考           : なし
        '*****************************************************************************
        Public Sub New()
        End Sub

        '*****************************************************************************
        ' クラス         : CEndForecast
        ' 関数名         : Copy
        ' 機能           : 内容を別オブジェクトにコピー
        ' 返り値         : CEndForecastオブジェクト
        ' 機能説明       : 内容を別オブジェクトにコピーします。
        ' 備考           : なし
        '*****************************************************************************
        Public Function Copy() As CEndForecast
            ' Copies the three parts field by field with no normalising, so a month of "1" stays
            ' "1" rather than becoming "01".
            Dim cInfo As New CEndForecast
            With cInfo
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With

            Return cInfo
        End Function

        '*****************************************************************************
        ' クラス         : CEndForecast
        ' 関数名         : Equals
        ' 機能           : 値の比較
        ' 返り値         : True（同じ）, False（異なる）
        ' 機能説明       : 指定された情報と一致するかを返します。
        ' 備考           : なし
        '*****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CEndForecast) As Boolean
            ' objInfo must not be Nothing. Parts are compared as text, so month "1" and "01" count
            ' as different although they name the same month.
            With objInfo
                If Me.Year.Equals(.Year) = False Then Return False
                If Me.Month.Equals(.Month) = False Then Return False
                If Me.Day.Equals(.Day) = False Then Return False
            End With

            Return True
        End Function


    End Class

    ''' <summary>使用開始年月日</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate
        ''' <summary>
        ''' Same three-string shape as CEndForecast but a separate type, so the typed Equals
        ''' overloads cannot compare a start date with a forecast date.
        ''' </summary>
        Private myYear As String = "" '年
        Private myMonth As String = "" '月
        Private myDay As String = "" '日

        ''' <summary>年</summary>
        ''' <value>String型</value>
        ''' <returns>String型を返します</returns>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property

        ''' <summary>月</summary>
        ''' <value>String</value>
        ''' <returns>Stringを返します。</returns>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property

        ''' <summary>日</summary>
        ''' <value>String</value>
        ''' <returns>Stringを返します。</returns>
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal Value As String)
                myDay = Value
            End Set
        End Property

        '*****************************************************************************
        ' クラス         : CStartDate
        ' 機能           : コンストラクタ
        ' 返り値         : なし
        ' 機能説明       : 新しいCStartDateオブジェクトの初期化を行う
        ' 備考           : なし
        '*****************************************************************************
        Public Sub New()
        End Sub

        '*****************************************************************************
        ' クラス         : CStartDate
        ' 関数名         : Copy
        ' 機能           : 内容を別オブジェクトにコピー
        ' 返り値         : CStartDateオブジェクト
        ' 機能説明       : 内容を別オブジェクトにコピーします。
        ' 備考           : なし
        '*****************************************************************************
        Public Function Copy() As CStartDate
            ' Field-by-field copy of the three date strings into a fresh CStartDate.
            Dim cInfo As New CStartDate
            With cInfo
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With

            Return cInfo
        End Function

        '*****************************************************************************
        ' クラス         : CStartDate
        ' 関数名         : Equals
        ' 機能           : 値の比較
        ' 返り値         : True（同じ）, False（異なる）
        ' 機能説明       : 指定された情報と一致するかを返します。
        ' 備考           : なし
        '*****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CStartDate) As Boolean
            ' objInfo must not be Nothing; year, month and day are compared ordinally in that
            ' order and the first difference returns False.
            With objInfo
                If Me.Year.Equals(.Year) = False Then Return False
                If Me.Month.Equals(.Month) = False Then Return False
                If Me.Day.Equals(.Day) = False Then Return False
            End With

            ' Reached only when year, month and day all matched as text.
            Return True
        End Function


    End Class

End Namespace
