' Holds the settings for receiving content and application distribution, namely server address,
' port number, user name and password, each a CDefineItem created with the instance. The
' properties hand out and accept the item objects by reference without checks. Copy builds a new
' instance whose four members come from each item's own Copy. Equals compares the four items in
' the same order, returning False at the first difference.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter


Namespace Define.Objects.DeviceInfoDetail.Parameter.CloudConnection

    ''' <summary>
    ''' コンテンツ・アプリケーション配布受信設定
    ''' </summary>
    Public Class CIndividualSetting

#Region "field"

        ''' <summary>
        ''' サーバーアドレス設定
        ''' </summary>
        Private myServerAddress As New CDefineItem

        ''' <summary>
        ''' ポート番号(9100未使用時)
        ''' </summary>
        Private myPortNumber As New CDefineItem

        ''' <summary>
        ''' ユーザー名
        ''' </summary>
        Private myUserName As New CDefineItem

        ''' <summary>
        ''' パスワード
        ''' </summary>
        Private myPassword As New CDefineItem
#End Region

#Region "property"

        ''' <summary>
        ''' サーバーアドレス設定
        ''' </summary>
        Public Property ServerAddress() As CDefineItem
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As CDefineItem)
                myServerAddress = value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号(9100未使用時)
        ''' </summary>
        Public Property PortNumber() As CDefineItem
            Get
                Return myPortNumber
            End Get
            Set(ByVal value As CDefineItem)
                myPortNumber = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー名
        ''' </summary>
        Public Property UserName() As CDefineItem
            Get
                Return myUserName
            End Get
            Set(ByVal value As CDefineItem)
                myUserName = value
            End Set
        End Property

        ''' <summary>
        ''' パスワード
        ''' </summary>
        Public Property Password() As CDefineItem
            Get
                ' The password item is stored and returned exactly like the other items; nothing
                ' in this class masks or transforms it.
                Return myPassword
            End Get
            Set(ByVal value As CDefineItem)
                myPassword = value
            End Set
        End Property

#End Region

#Region "method"

        ''' <summary>
        ''' メンバー変数をコピーしたクロージャーを返却する
        ''' </summary>
        ''' <returns>コピーしたクロージャー</returns>
        Public Function Copy() As CIndividualSetting
            ' The function name is the return variable, so this new instance is what the caller
            ' receives once the With block has set all four members.
            Copy = New CIndividualSetting

            With Copy
                .ServerAddress = Me.ServerAddress.Copy()
                .PortNumber = Me.PortNumber.Copy()
                .UserName = Me.UserName.Copy()
                ' The password is copied along with the other items, so the returned instance
                ' carries its own password item as produced by CDefineItem.Copy.
                .Password = Me.Password.Copy()
            End With

        End Function

        ''' <summary>
        ''' Targetの内容が自身と等しいか判定します
        ''' </summary>
        ''' <param name="objInfo">比較したいメンバー</param>
        ''' <returns>判定結果</returns>
        Public Function Equals(ByVal objInfo As CIndividualSetting) As Boolean
            With objInfo
                ' A Nothing objInfo throws NullReferenceException here. Otherwise the password is
                ' compared last, and only when address, port and user name all match.
                If (Me.ServerAddress.Equals(.ServerAddress) = False) Then Return False
                If (Me.PortNumber.Equals(.PortNumber) = False) Then Return False
                If (Me.UserName.Equals(.UserName) = False) Then Return False
                If (Me.Password.Equals(.Password) = False) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
