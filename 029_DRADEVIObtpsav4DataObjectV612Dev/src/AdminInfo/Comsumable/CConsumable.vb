' Describes one consumable: name, type and color strings, plus three nested objects for the
' current level, the start date and the forecast end date. The constructor creates all three
' nested objects, so none is Nothing on a new instance. Copy calls each nested object's Copy,
' which gives a copy that shares no nested instance with the original. Equals hands each nested
' comparison to that type's Equals. Those nested Equals methods read their argument's properties,
' so both objects must hold non-Nothing nested objects.
Namespace AdminInfo.Comsumable

    ''' <summary>
    ''' 消耗品情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable

#Region "フィールド"

        ''' <summary>
        ''' 名称
        ''' </summary>
        Private myName As String
        ''' <summary>
        ''' 現在の残量
        ''' </summary>
        Private myCurrentLevel As CConsumableCurrentLevel
        ''' <summary>
        ''' 使用開始日
        ''' </summary>
        Private myStartDate As CStartDate
        ''' <summary>
        ''' 終了予測日
        ''' </summary>
        Private myEndForecast As CEndForecast
        ''' <summary>
        ''' 種類
        ''' </summary>
        Private myType As String
        ''' <summary>
        ''' 色
        ''' </summary>
        Private myColor As String

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' 名称の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' 現在の残量の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal Value As CConsumableCurrentLevel)
                ' The reference is stored as given, so the caller and this object share the same
                ' level instance. Copy and Equals call methods on it and expect it not to be
                ' Nothing.
                myCurrentLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' 使用開始日の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property StartDate() As CStartDate
            Get
                Return myStartDate
            End Get
            Set(ByVal Value As CStartDate)
                ' Like CurrentLevel, the start date object is shared with whoever assigned it.
                ' Copy breaks that link for the copy only.
                myStartDate = Value
            End Set
        End Property

        ''' <summary>
        ''' 終了予測日の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EndForecast() As CEndForecast
            Get
                Return myEndForecast
            End Get
            Set(ByVal Value As CEndForecast)
                myEndForecast = Value
            End Set
        End Property

        ''' <summary>
        ''' 種類の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' 色の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myName = ""
            ' Creating the nested objects here lets Copy and Equals call into them on a new
            ' instance without checks for Nothing.
            myCurrentLevel = New CConsumableCurrentLevel
            myStartDate = New CStartDate
            myEndForecast = New CEndForecast
            myType = ""
            myColor = ""
        End Sub

#End Region

#Region "インスタンスメソッド"

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CConsumable
            Dim objCopy As New CConsumable
            With objCopy
                .Name = Me.Name
                ' Copying the nested object, not the reference, keeps later edits apart. For
                ' example, setting LevelPer on the copy's CurrentLevel leaves the original's level
                ' unchanged.
                .CurrentLevel = Me.CurrentLevel.Copy
                .StartDate = Me.StartDate.Copy
                .EndForecast = Me.EndForecast.Copy
                .Type = Me.Type
                .Color = Me.Color
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 同値比較する
        ''' </summary>
        ''' <param name="objInfo">比較用パラメータ</param>
        ''' <returns>True:同値/False:非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean
            ' objInfo must not be Nothing; reading .Name from it would throw
            ' NullReferenceException.
            With objInfo

                ' Fields are checked in order, and the first mismatch returns False. The string
                ' fields use exact, case-sensitive comparison.
                If Me.Name.Equals(.Name) = False Then Return False
                ' The argument is typed as CConsumableCurrentLevel, so overload resolution picks
                ' that class's typed Equals. The comparison therefore covers the level's fields,
                ' not object identity.
                If Me.CurrentLevel.Equals(.CurrentLevel) = False Then Return False
                If Me.StartDate.Equals(.StartDate) = False Then Return False
                ' The start date is compared only with the start date, and the forecast only with
                ' the forecast. The two date types share a layout but are never compared across.
                If Me.EndForecast.Equals(.EndForecast) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Color.Equals(.Color) = False Then Return False

            End With
            ' Reached only when all three strings and all three nested objects match.
            Return True
        End Function

#End Region

    End Class

End Namespace
