' Holds a consumable's remaining amount in two text forms, a percentage and a category, with copy
' and compare. Neither value is converted to a number here, and the empty string that the
' constructor sets marks an unset value.
Namespace AdminInfo.Comsumable

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Comsumable")> Public Class CConsumableCurrentLevel

#Region "プライベート変数"
    Private myLevelPer As String
    Private myLevelState As String
#End Region


#Region "パブリックプロパティ"

    ''' <summary>消耗品の残り容量をパーセンテージで表したもの<br/>設定なしはブランク＝String.Emptyとする</summary>
    Public Property LevelPer() As String
        Get
            Return myLevelPer
        End Get
        Set(ByVal Value As String)
            myLevelPer = Value
        End Set
    End Property


    ''' <summary>消耗品の残り容量をカテゴリーで表したもの<br/>設定なしはブランク＝String.Emptyとする</summary>
    Public Property LevelState() As String
        Get
            Return myLevelState
        End Get
        Set(ByVal Value As String)
            myLevelState = Value
        End Set
    End Property


#End Region

#Region "コンストラクター(ConsumableCurrentLevel)"
    ''' <summary>コンストラクター</summary>
    Public Sub New()
        ' Both fields start empty, so a new instance can be compared without null checks.
        myLevelPer = ""
        myLevelState = ""
    End Sub
#End Region

#Region "パブリックメソッド"
    ' オペレータ = のオーバーロードができないのでメソッドとして代用 
    ''' <summary>消耗品の残り容量のコピーをします</summary>
    ''' <returns>同一のプロパティーを持つCConsumableCurrentLevelオブジェクト</returns>
    ''' <remarks>メンバー変数がコピーされたCConsumableCurrentLevelオブジェクトを返します</remarks>
    Public Function Copy() As CConsumableCurrentLevel
        Dim objCopy As New CConsumableCurrentLevel()
        With objCopy
            .LevelPer = LevelPer
            .LevelState = LevelState
        End With
        Return objCopy
    End Function

    ''' <summary>消耗品の残り容量の比較をします</summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:一致 False:不一致</returns>
    ''' <remarks>メンバー変数の比較をします</remarks>
    Public Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
        With objInfo
            ' This is a text comparison, so a LevelPer of "5" does not equal "05" or "5%", and an
            ' unset "" equals only another "".
            If Not LevelPer.Equals(.LevelPer) Then Return False
            If Not LevelState.Equals(.LevelState) Then Return False
        End With
        Return True
    End Function
#End Region

End Class

End Namespace
