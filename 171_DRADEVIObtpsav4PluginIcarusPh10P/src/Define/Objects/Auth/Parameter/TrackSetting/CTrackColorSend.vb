' Bundles three CDefineItem rules named Send, LimitOn and Limit, each created empty with the
' object and open to replacement. Copy hands the new object its own CDefineItem for each rule.
' Equals walks Send, LimitOn and Limit in order through CDefineItem.Equals; because that method
' compares the enumeration and pattern lists as objects, a fresh Copy matches its source while an
' independently filled object with identical values does not.
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.Auth.Parameter.TrackSetting
    ''' <summary>デバイス情報:TRACK カラー送信設定</summary>
    Public Class CTrackColorSend
#Region " テンポラリパラメータ "

        Private mySend As New CDefineItem
        ''' <summary>Send</summary>
        Public Property Send() As CDefineItem
            Get
                Return mySend
            End Get
            Set(ByVal value As CDefineItem)
                mySend = value
            End Set
        End Property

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
        Public Function Copy() As CTrackColorSend
            ' Copy calls Copy on each of the three CDefineItem instances, so a rule changed
            ' through the copy does not change here.
            Dim objTrackColorSend As New CTrackColorSend
            With objTrackColorSend
                ' Each If keeps a Nothing item as Nothing in the copy, so only set items are
                ' passed to CDefineItem.Copy.
                .Send = If(Me.Send Is Nothing, Nothing, Me.Send.Copy())
                .LimitOn = If(Me.LimitOn Is Nothing, Nothing, Me.LimitOn.Copy())
                .Limit = If(Me.Limit Is Nothing, Nothing, Me.Limit.Copy())
            End With
            Return objTrackColorSend
        End Function

        ''' <summary>同一オブジェクト検査</summary>
        ''' <param name="objInfo">検査対象オブジェクト</param>
        ''' <returns>True:同一 / False:対象と異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CTrackColorSend) As Boolean
            With objInfo
                ' objInfo must not be Nothing, nor may any item on this side; the first mismatch
                ' ends the check with False and later items are not compared.
                If Not (Me.Send.Equals(.Send)) Then Return False
                If Not (Me.LimitOn.Equals(.LimitOn)) Then Return False
                If Not (Me.Limit.Equals(.Limit)) Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
