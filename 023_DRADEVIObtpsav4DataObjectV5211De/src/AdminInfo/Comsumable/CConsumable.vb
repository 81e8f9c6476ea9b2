' Describes one consumable as a name, a type string, a color string, a current level and two
' dates, where the level and the dates are separate objects nested inside it. CConsumable owns one
' CConsumableCurrentLevel, one CStartDate and one CEndForecast, each created in its field
' initializer, so a new instance starts with empty objects rather than Nothing in those slots.
' Copy walks down this tree, calling each nested object's own Copy to give a deep copy, and Equals
' walks the same tree, handing off to each nested object's typed Equals. Both classes carry the
' same XML namespace for serialization.
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    ''' <summary>各消耗品の情報</summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.AdminInfo.Comsumable")>
    Public Class CConsumable

#Region "定義部"

        ' 消耗品名
        Private myName As String = ""
        ' 現在量
        Private myCurrentLevel As New CConsumableCurrentLevel
        ' 消耗品交換日
        Private myStartDate As New CStartDate
        ' 寿命予測日
        Private myEndForecast As New CEndForecast
        ' 生産状態
        Private myType As String = ""
        ' 色種別
        Private myColor As String = ""

#End Region

#Region "プロパティ"

        ''' <summary>消耗品名</summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal _Value As String)
                myName = _Value
            End Set
        End Property

        ''' <summary>現在量</summary>
        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal _Value As CConsumableCurrentLevel)
                myCurrentLevel = _Value
            End Set
        End Property

        ''' <summary>消耗品交換日</summary>
        Public Property StartDate() As CStartDate
            Get
                Return myStartDate
            End Get
            Set(ByVal _Value As CStartDate)
                myStartDate = _Value
            End Set
        End Property

        ''' <summary>寿命予測日</summary>
        Public Property EndForecast() As CEndForecast
            Get
                Return myEndForecast
            End Get
            Set(ByVal _Value As CEndForecast)
                myEndForecast = _Value
            End Set
        End Property

        ''' <summary>生産状態</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal _Value As String)
                myType = _Value
            End Set
        End Property

        ''' <summary>色種別</summary>
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal _Value As String)
                myColor = _Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' The constructor adds no work of its own: field initializers have already created empty
        ''' nested objects and empty strings. A public parameterless constructor is what
        ''' XmlSerializer needs to build instances while reading XML.
        ''' </summary>
        Public Sub New()
        End Sub

        '--------------------------------------------------------------------------------------------------
        '機能：自身のコピーを作成する
        '引数：なし
        '戻値：コピーオブジェクト
        '備考：なし
        '--------------------------------------------------------------------------------------------------
        Public Function Copy() As CConsumable
            Dim objNewInfo As New CConsumable

            With objNewInfo
                .Name = Me.Name
                ' Nested objects go through their own Copy rather than being shared by reference,
                ' so changing the copy's level or dates afterwards leaves this object untouched.
                ' Each nested property must be non-Nothing here; one that a caller set to Nothing
                ' makes this call fail.
                .CurrentLevel = Me.CurrentLevel.Copy
                .StartDate = Me.StartDate.Copy
                .EndForecast = Me.EndForecast.Copy
                .Type = Me.Type
                .Color = Me.Color
            End With
            Copy = objNewInfo
            ' Clearing the local leaves the returned reference intact, because Copy already holds
            ' it.
            objNewInfo = Nothing
        End Function

        '--------------------------------------------------------------------------------------------------
        '機能：情報を比較するメソッド
        '　　　指定されたオブジェクトと内容が一致するか比較します。
        '引数：objInfo = 比較したいオブジェクト
        '戻値：True = 内容が同じ、False = 内容が異なる
        '備考：なし
        '--------------------------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CConsumable) As Boolean

            ' Members are checked in declaration order and the first difference returns False.
            ' Nested members use the typed Equals overloads of their own classes, which compare
            ' contents, so two consumables holding separately created but identical StartDate
            ' objects are equal. objInfo must not be Nothing.
            With objInfo
                ' Name
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                ' CurrentLevel
                If Not Me.CurrentLevel.Equals(.CurrentLevel) Then
                    Return False
                End If
                ' StartDate
                If Not Me.StartDate.Equals(.StartDate) Then
                    Return False
                End If
                ' EndForecast
                If Not Me.EndForecast.Equals(.EndForecast) Then
                    Return False
                End If
                ' Type
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                ' Color
                If Not Me.Color.Equals(.Color) Then
                    Return False
                End If
            End With
            ' All six members matched, meaning the same name, type and color text, the same
            ' LevelPer and LevelState, and identical year, month and day strings in both dates.
            Return True
        End Function


    End Class
End Namespace


Namespace AdminInfo.Comsumable
    ''' <summary>消耗品の現在量</summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.AdminInfo.Comsumable")>
    Public Class CConsumableCurrentLevel

        ' 現在量（％）
        Private myLevelPer As String = ""
        ' 現在量（状態量）
        Private myLevelState As String = ""

        ''' <summary>現在量（％）</summary>
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal _Value As String)
                myLevelPer = _Value
            End Set
        End Property

        ''' <summary>現在量（状態量）</summary>
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal _Value As String)
                myLevelState = _Value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------
        '機能：自身のコピーを作成する
        '引数：なし
        '戻値：コピーオブジェクト
        '備考：なし
        '--------------------------------------------------------------------------------------------------
        Public Function Copy() As CConsumableCurrentLevel
            ' Both values are strings, so assigning them to the new object is enough for an
            ' independent copy, as strings cannot be changed in place.
            Dim objNewInfo As New CConsumableCurrentLevel

            With objNewInfo
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With
            Copy = objNewInfo
            ' As in CConsumable.Copy, the return variable keeps the new object after the local is
            ' cleared.
            objNewInfo = Nothing
        End Function

        '--------------------------------------------------------------------------------------------------
        '機能：情報を比較するメソッド
        '　　　指定されたオブジェクトと内容が一致するか比較します。
        '引数：objInfo = 比較したいオブジェクト
        '戻値：True = 内容が同じ、False = 内容が異なる
        '備考：なし
        '--------------------------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean

            ' Comparison is by text, not by number: a LevelPer of "50" and one of "050" count as
            ' different. objInfo must not be Nothing, and LevelPer is checked before LevelState.
            With objInfo
                ' LevelPer
                If Not Me.LevelPer.Equals(.LevelPer) Then
                    Return False
                End If
                ' LevelState
                If Not Me.LevelState.Equals(.LevelState) Then
                    Return False
                End If
            End With
            ' Reached only when both the percentage text and the state text matched.
            Return True
        End Function
    End Class
End Namespace
