' Carries the initial settings, a company ID item and a device confirmation item, as two
' CDefineItem members created with the instance. Copy returns a new instance whose members are the
' items' own copies. Equals reports True only when both items compare equal through their own
' Equals, checking CompanyId first.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DeviceInfoDetail.Parameter.CloudConnection

    ''' <summary>
    ''' 初期設定
    ''' </summary>
    Public Class CInitialSetting

#Region "field"
        ''' <summary>
        ''' 会社ID
        ''' </summary>
        Private myCompanyId As New CDefineItem
        ''' <summary>
        ''' 機器確認方法
        ''' </summary>
        Private myConfirmationKey As New CDefineItem
#End Region

#Region "property"

        ''' <summary>
        ''' 会社ID
        ''' </summary>
        Public Property CompanyId() As CDefineItem
            Get
                Return myCompanyId
            End Get
            Set(ByVal value As CDefineItem)
                ' Any object, including Nothing, is accepted; Nothing would later make Copy and
                ' Equals throw NullReferenceException.
                myCompanyId = value
            End Set
        End Property

        ''' <summary>
        ''' 機器確認方法
        ''' </summary>
        Public Property ConfirmationKey() As CDefineItem
            Get
                Return myConfirmationKey
            End Get
            Set(ByVal value As CDefineItem)
                myConfirmationKey = value
            End Set
        End Property
#End Region

#Region "method"

        ''' <summary>
        ''' メンバー変数をコピーしたクロージャーを返却する
        ''' </summary>
        ''' <returns>コピーしたクロージャー</returns>
        Public Function Copy() As CInitialSetting
            ' Assigning the function name sets the return value, and the With block then replaces
            ' the two default members with copies.
            Copy = New CInitialSetting

            With Copy
                .CompanyId = Me.CompanyId.Copy()
                .ConfirmationKey = Me.ConfirmationKey.Copy()
            End With

        End Function

        ''' <summary>
        ''' Targetの内容が自身と等しいか判定します
        ''' </summary>
        ''' <param name="objInfo">比較したいメンバー</param>
        ''' <returns>判定結果</returns>
        Public Function Equals(ByVal objInfo As CInitialSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing. A CompanyId mismatch returns False at once, so
                ' ConfirmationKey is compared only when the company IDs match.
                If (Me.CompanyId.Equals(.CompanyId) = False) Then Return False
                If (Me.ConfirmationKey.Equals(.ConfirmationKey) = False) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
