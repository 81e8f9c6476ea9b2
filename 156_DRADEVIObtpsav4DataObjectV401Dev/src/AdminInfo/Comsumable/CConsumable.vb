' Describes one consumable item: name, type and color strings, a current-level object, a start
' date and an end forecast. Each of the four classes has a Copy that builds a new instance, and a
' typed Equals that compares fields in order and stops at the first mismatch. CConsumable
' delegates both operations to its three nested objects. Dates are held as separate year, month
' and day strings and are never parsed. All four classes are serialized under an XML namespace
' containing the spelling Comsumable, the same as the .NET namespace.
Namespace AdminInfo.Comsumable
    ''' <summary>
    ''' The Namespace string here sets the XML namespace of the serialized element. Serialized data
    ''' written with this value will only match if the string is kept exactly as it is.
    ''' </summary>
    <System.Serializable(), _
          System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable

#Region "メンバー"

        ''' <summary>
        ''' 消耗品名
        ''' </summary>
        ''' <remarks></remarks>
        Private myName As String = ""

        ''' <summary>
        ''' 消耗品名
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' 現在の消耗品の残量
        ''' </summary>
        ''' <remarks>アイテムごとに保持設定されている</remarks>
        Private myCurrentLevel As New CConsumableCurrentLevel

        ''' <summary>
        ''' 現在の消耗品の残量
        ''' </summary>
        ''' <remarks>アイテムごとに保持設定されている</remarks>
        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                ' Returns the live nested object, so changing its properties changes this
                ' consumable. The field is created at construction and is non-null unless a caller
                ' assigns Nothing.
                Return myCurrentLevel
            End Get
            Set(ByVal value As CConsumableCurrentLevel)
                myCurrentLevel = value
            End Set
        End Property

        ''' <summary>
        ''' 開始日付
        ''' </summary>
        ''' <remarks>アイテムごとに保持設定されている</remarks>
        Private myStartDate As New CStartDate

        ''' <summary>
        ''' 開始日付
        ''' </summary>
        ''' <remarks>アイテムごとに保持設定されている</remarks>
        Public Property StartDate() As CStartDate
            Get
                ' Like CurrentLevel, this returns the shared nested instance rather than a copy.
                Return myStartDate
            End Get
            Set(ByVal value As CStartDate)
                myStartDate = value
            End Set
        End Property

        ''' <summary>
        ''' 残量になる予測の日付
        ''' </summary>
        ''' <remarks>アイテムごとに保持設定されている</remarks>
        Private myEndForecast As New CEndForecast

        ''' <summary>
        ''' 残量になる予測の日付
        ''' </summary>
        ''' <remarks>アイテムごとに保持設定されている</remarks>
        Public Property EndForecast() As CEndForecast
            Get
                ' Returns the live CEndForecast instance. Callers that need an independent value
                ' should call Copy on the whole consumable.
                Return myEndForecast
            End Get
            Set(ByVal value As CEndForecast)
                myEndForecast = value
            End Set
        End Property

        ''' <summary>
        ''' 消耗品の種類
        ''' </summary>
        ''' <remarks>アイテムごとに保持設定されている</remarks>
        Private myType As String = ""

        ''' <summary>
        ''' 消耗品の種類
        ''' </summary>
        ''' <remarks>アイテムごとに保持設定されている</remarks>
        Public Property Type() As String
            Get
                ' A free-form string. Nothing checks it against a fixed set of values.
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' 消耗品の色
        ''' </summary>
        ''' <remarks>アイテムごとに保持設定されている</remarks>
        Private myColor As String = ""

        ''' <summary>
        ''' 消耗品の色
        ''' </summary>
        ''' <remarks>アイテムごとに保持設定されている</remarks>
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal value As String)
                myColor = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
#End Region

#Region "コピー処理"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks>インスタンスをコピーする</remarks>
        Public Function Copy() As CConsumable

            ' The new instance already has default nested objects. The lines below replace them
            ' with copies of this instance's objects.
            Dim objCopy As New CConsumable

            With objCopy
                '消耗品名
                .Name = Me.Name
                ' Each nested object is copied through its own Copy, so the result shares no
                ' mutable object with the source.
                .CurrentLevel = Me.CurrentLevel.Copy
                .StartDate = Me.StartDate.Copy
                .EndForecast = Me.EndForecast.Copy
                ' Type and Color are strings, so assigning them is enough for an independent copy.
                .Type = Me.Type
                .Color = Me.Color
            End With

            Return objCopy

        End Function
#End Region

#Region "等価処理"
        ''' <summary>
        ''' オブジェクトの等価比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対照となるオブジェクト</param>
        ''' <returns>等価判別結果(等価:True、非等価:False)</returns>
        ''' <remarks>
        ''' <para>作成情報：2012/05/01</para>
        ''' <para>更新情報：</para>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean

            ' objInfo is not checked for Nothing. It must be non-null, and so must this instance's
            ' strings and nested objects.
            With objInfo

                '消耗品名
                If Me.Name.Equals(.Name) = False Then Return False
                ' Because the argument has the nested type, VB picks the typed Equals overload
                ' instead of Object.Equals. That overload compares values, not references.
                If Me.CurrentLevel.Equals(.CurrentLevel) = False Then Return False
                If Me.StartDate.Equals(.StartDate) = False Then Return False
                If Me.EndForecast.Equals(.EndForecast) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
                ' The last check. Field order only affects which mismatch ends the comparison
                ' first.
                If Me.Color.Equals(.Color) = False Then Return False

            End With

            ' This line is reached only when the name, all three nested objects, the type and the
            ' color all matched.
            Return True

        End Function
#End Region

    End Class

    ''' <summary>
    ''' Holds the remaining level as two strings: a percentage and a state. No numeric conversion is
    ''' done.
    ''' </summary>
    <System.Serializable(), _
          System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel

#Region "メンバー"

        ''' <summary>
        ''' 残量パーセント
        ''' </summary>
        ''' <remarks></remarks>
        Private myLevelPer As String = ""

        ''' <summary>
        ''' 残量パーセント
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LevelPer() As String
            Get
                ' The percentage is kept as text, so "50" and "050" are different values for
                ' Equals.
                Return myLevelPer
            End Get
            Set(ByVal value As String)
                myLevelPer = value
            End Set
        End Property

        ''' <summary>
        ''' 残量状態
        ''' </summary>
        ''' <remarks></remarks>
        Private myLevelState As String = ""

        ''' <summary>
        ''' 残量状態
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LevelState() As String
            Get
                ' The state is an unrestricted string that starts empty.
                Return myLevelState
            End Get
            Set(ByVal value As String)
                myLevelState = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
#End Region

#Region "コピー処理"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks>インスタンスをコピーする</remarks>
        Public Function Copy() As CConsumableCurrentLevel

            ' A new instance with both strings copied. Being strings, they need no deeper copy.
            Dim objCopy As New CConsumableCurrentLevel

            With objCopy
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With

            Return objCopy

        End Function
#End Region

#Region "等価処理"
        ''' <summary>
        ''' オブジェクトの等価比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対照となるオブジェクト</param>
        ''' <returns>等価判別結果(等価:True、非等価:False)</returns>
        ''' <remarks>
        ''' <para>作成情報：2012/05/01</para>
        ''' <para>更新情報：</para>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean

            ' objInfo is not checked for Nothing. It must be non-null, and this instance's strings
            ' must be non-null.
            With objInfo

                If Me.LevelPer.Equals(.LevelPer) = False Then Return False
                If Me.LevelState.Equals(.LevelState) = False Then Return False

            End With

            ' This line is reached only when both the percentage and the state text matched.
            Return True

        End Function
#End Region

    End Class

    ''' <summary>
    ''' Holds a forecast date as three separate strings for year, month and day, which are never
    ''' validated or combined.
    ''' </summary>
    <System.Serializable(), _
          System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast

#Region "メンバー"

        ''' <summary>
        ''' 年
        ''' </summary>
        ''' <remarks></remarks>
        Private myYear As String = ""

        ''' <summary>
        ''' 年
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Year() As String
            Get
                ' Year text exactly as supplied. Its format is not enforced here.
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property

        ''' <summary>
        ''' 月
        ''' </summary>
        ''' <remarks></remarks>
        Private myMonth As String = ""

        ''' <summary>
        ''' 月
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property

        ''' <summary>
        ''' 日
        ''' </summary>
        ''' <remarks></remarks>
        Private myDay As String = ""

        ''' <summary>
        ''' 日
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal value As String)
                myDay = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
#End Region

#Region "コピー処理"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks>インスタンスをコピーする</remarks>
        Public Function Copy() As CEndForecast

            ' Copies the year, month and day strings into a new instance.
            Dim objCopy As New CEndForecast

            With objCopy
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With

            Return objCopy

        End Function
#End Region

#Region "等価処理"
        ''' <summary>
        ''' オブジェクトの等価比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対照となるオブジェクト</param>
        ''' <returns>等価判別結果(等価:True、非等価:False)</returns>
        ''' <remarks>
        ''' <para>作成情報：2012/05/01</para>
        ''' <para>更新情報：</para>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CEndForecast) As Boolean

            ' objInfo is not checked for Nothing. It must be non-null, and this instance's three
            ' strings must be non-null.
            With objInfo

                ' Compared as text: a month of "7" does not equal "07", even though both mean the
                ' same month.
                If Me.Year.Equals(.Year) = False Then Return False
                If Me.Month.Equals(.Month) = False Then Return False
                If Me.Day.Equals(.Day) = False Then Return False

            End With

            ' This line is reached only when year, month and day all matched as exact strings.
            Return True

        End Function
#End Region

    End Class

    ''' <summary>
    ''' Has the same shape as CEndForecast, but it is a separate type, so neither class's typed
    ''' Equals accepts the other.
    ''' </summary>
    <System.Serializable(), _
          System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate

#Region "メンバー"

        ''' <summary>
        ''' 年
        ''' </summary>
        ''' <remarks></remarks>
        Private myYear As String = ""

        ''' <summary>
        ''' 年
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property

        ''' <summary>
        ''' 月
        ''' </summary>
        ''' <remarks></remarks>
        Private myMonth As String = ""

        ''' <summary>
        ''' 月
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property

        ''' <summary>
        ''' 日
        ''' </summary>
        ''' <remarks></remarks>
        Private myDay As String = ""

        ''' <summary>
        ''' 日
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal value As String)
                myDay = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
#End Region

#Region "コピー処理"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks>インスタンスをコピーする</remarks>
        Public Function Copy() As CStartDate

            ' Copies the three date strings into a new instance.
            Dim objCopy As New CStartDate

            With objCopy
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With

            Return objCopy

        End Function
#End Region

#Region "等価処理"
        ''' <summary>
        ''' オブジェクトの等価比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対照となるオブジェクト</param>
        ''' <returns>等価判別結果(等価:True、非等価:False)</returns>
        ''' <remarks>
        ''' <para>作成情報：2012/05/01</para>
        ''' <para>更新情報：</para>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CStartDate) As Boolean

            ' objInfo is not checked for Nothing. It must be non-null, and this instance's three
            ' strings must be non-null.
            With objInfo

                ' Ordinal text comparison of each part. A difference only in zero-padding makes
                ' the dates unequal.
                If Me.Year.Equals(.Year) = False Then Return False
                If Me.Month.Equals(.Month) = False Then Return False
                If Me.Day.Equals(.Day) = False Then Return False

            End With

            ' This line is reached only when all three parts matched.
            Return True

        End Function
#End Region

    End Class

End Namespace
