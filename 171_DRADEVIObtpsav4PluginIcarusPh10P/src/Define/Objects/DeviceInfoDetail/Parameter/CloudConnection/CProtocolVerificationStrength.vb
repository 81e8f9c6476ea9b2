' Describes how strictly certificates are checked for one kind of connection, using four
' CDefineItem members for the expiration date, key direction, chain and revocation checks, all
' created with the instance. CHttpTunnelSetting holds three of these objects and CXmppSetting
' holds one. Their Copy and Equals call the methods here, which in turn delegate to each item's
' Copy and Equals in declaration order.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DeviceInfoDetail.Parameter.CloudConnection


    ''' <summary>
    ''' プロトコル検証強度
    ''' </summary>
    Public Class CProtocolVerificationStrength

#Region "field"

        ''' <summary>
        ''' 有効期限確認設定
        ''' </summary>
        Private myExpirationDate As New CDefineItem

        ''' <summary>
        ''' 鍵方向確認設定
        ''' </summary>
        Private myKeyDirections As New CDefineItem

        ''' <summary>
        ''' チェーン検証設定
        ''' </summary>
        Private myChain As New CDefineItem

        ''' <summary>
        ''' 失効確認設定
        ''' </summary>
        Private myLapseConfirmation As New CDefineItem
#End Region

#Region "property"

        ''' <summary>
        ''' 有効期限確認設定
        ''' </summary>
        Public Property ExpirationDate() As CDefineItem
            Get
                Return myExpirationDate
            End Get
            Set(ByVal value As CDefineItem)
                myExpirationDate = value
            End Set
        End Property

        ''' <summary>
        ''' 鍵方向確認設定
        ''' </summary>
        Public Property KeyDirections() As CDefineItem
            Get
                Return myKeyDirections
            End Get
            Set(ByVal value As CDefineItem)
                myKeyDirections = value
            End Set
        End Property

        ''' <summary>
        ''' チェーン検証設定
        ''' </summary>
        Public Property Chain() As CDefineItem
            Get
                Return myChain
            End Get
            Set(ByVal value As CDefineItem)
                myChain = value
            End Set
        End Property

        ''' <summary>
        ''' 失効確認設定
        ''' </summary>
        Public Property LapseConfirmation() As CDefineItem
            Get
                Return myLapseConfirmation
            End Get
            Set(ByVal value As CDefineItem)
                ' Accepts Nothing with no check, which would make Copy and Equals throw when they
                ' reach this item.
                myLapseConfirmation = value
            End Set
        End Property
#End Region

#Region "method"

        ''' <summary>
        ''' メンバー変数をコピーしたクロージャーを返却する
        ''' </summary>
        ''' <returns>コピーしたクロージャー</returns>
        Public Function Copy() As CProtocolVerificationStrength
            ' Assigning to the function name sets the result, and the four default items created
            ' by New are replaced with the items' own copies.
            Copy = New CProtocolVerificationStrength

            With Copy
                .ExpirationDate = Me.ExpirationDate.Copy()
                .KeyDirections = Me.KeyDirections.Copy()
                .Chain = Me.Chain.Copy()
                .LapseConfirmation = Me.LapseConfirmation.Copy()
            End With

        End Function

        ''' <summary>
        ''' Targetの内容が自身と等しいか判定します
        ''' </summary>
        ''' <param name="objInfo">比較したいメンバー</param>
        ''' <returns>判定結果</returns>
        Public Function Equals(ByVal objInfo As CProtocolVerificationStrength) As Boolean
            With objInfo
                ' The first differing check item returns False. For example, if only
                ' LapseConfirmation differs, three checks pass and the fourth returns False. A
                ' Nothing objInfo throws NullReferenceException on this first access.
                If (Me.ExpirationDate.Equals(.ExpirationDate) = False) Then Return False
                If (Me.KeyDirections.Equals(.KeyDirections) = False) Then Return False
                If (Me.Chain.Equals(.Chain) = False) Then Return False
                If (Me.LapseConfirmation.Equals(.LapseConfirmation) = False) Then Return False
            End With
            ' Reached only after all four items have compared equal.
            Return True
        End Function
#End Region

    End Class
End Namespace
