' Holds two parameter rules, LimitOn and Limit, as CDefineItem objects that exist from
' construction and can be swapped through their properties. Copy builds a new holder from per-item
' copies. Equals compares the two items in order through CDefineItem.Equals, so an object and its
' fresh Copy compare equal while the lists inside the items are still shared.
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.Auth.Parameter.TrackSetting
    ''' <summary>デバイス情報:TRACK BOX設定数制限</summary>
    Public Class CTrackBoxLimit
#Region " テンポラリパラメータ "
        Private myLimitOn As New CDefineItem
        ''' <summary>LimitOn</summary>
        Public Property LimitOn() As CDefineItem
            Get
                Return myLimitOn
            End Get
            Set(ByVal value As CDefineItem)
                myLimitOn = value
            End Set
        End Property

        Private myLimit As New CDefineItem
        ''' <summary>Limit</summary>
        Public Property Limit() As CDefineItem
            Get
                Return myLimit
            End Get
            Set(ByVal value As CDefineItem)
                myLimit = value
            End Set
        End Property


        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub
#End Region

        ''' <summary>コピー</summary>
        ''' <returns>本クラスのValueオブジェクト</returns>
        Public Function Copy() As CTrackBoxLimit
            ' Copy calls Copy on each of the two CDefineItem instances, so a rule changed through
            ' the copy does not change here.
            Dim objTrackBoxLimit As New CTrackBoxLimit
            With objTrackBoxLimit
                ' A missing item stays Nothing in the copy instead of failing on the Copy call.
                .LimitOn = If(Me.LimitOn Is Nothing, Nothing, Me.LimitOn.Copy())
                .Limit = If(Me.Limit Is Nothing, Nothing, Me.Limit.Copy())
            End With
            Return objTrackBoxLimit
        End Function

        ''' <summary>同一オブジェクト検査</summary>
        ''' <param name="objInfo">検査対象オブジェクト</param>
        ''' <returns>True:同一 / False:対象と異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CTrackBoxLimit) As Boolean
            ' objInfo and both of this object's items must not be Nothing; the first item that
            ' differs returns False without checking the rest.
            With objInfo
                If Not (Me.LimitOn.Equals(.LimitOn)) Then Return False
                If Not (Me.Limit.Equals(.Limit)) Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
