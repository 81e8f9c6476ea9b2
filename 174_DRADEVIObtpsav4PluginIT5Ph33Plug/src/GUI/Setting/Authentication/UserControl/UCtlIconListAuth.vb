' Chooses which icon from the control's image list represents an authentication record: track,
' user, authentication server or address range. Each shared GetImageIndex overload first checks
' the record's edit flag. Not-registered records get the blank no-entry icon, deleted records get
' the delete icon, and anything else gets an icon for its kind. Callers draw with the ImageList
' returned by Items and use ImageIndexNoEntry when they want the blank icon without knowing the
' constant.
Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlIconListAuth

#Region " Member Variable "

    ''' <summary>
    ''' These constants are positions in imgAuthSetting, the ImageList returned by Items, so they
    ''' must stay in step with the order of its images.
    ''' </summary>
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 0
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    ' カードリーダーの登録情報と、IDとPINが入ったパターンで共通アイコン
    Private Const IMAGE_INDEX_Track As Integer = 2
    Private Const IMAGE_INDEX_User As Integer = 3
    Private Const IMAGE_INDEX_ActiveDirectory As Integer = 4
    Private Const IMAGE_INDEX_NTLMv1 As Integer = 5
    Private Const IMAGE_INDEX_NTLMv2 As Integer = 6
    Private Const IMAGE_INDEX_LDAP As Integer = 7
    ' IP/MACアドレスの登録情報
    Private Const IMAGE_INDEX_PacketFiltering As Integer = 8

#End Region

#Region " Public Procedure "
    Public Sub New()
        MyBase.new()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    Public ReadOnly Property Items() As ImageList
        Get
            Return imgAuthSetting
        End Get
    End Property

    Public ReadOnly Property ImageIndexNoEntry() As Integer
        Get
            Return IMAGE_INDEX_NO_ENTRY
        End Get
    End Property

    Public Shared Function GetImageIndex(ByVal objTrackInfo As DataObjectV67.Device.UserAuth.CTrackInfo) As Integer
        ' Starting from the no-entry index means an unmatched path still yields a blank icon
        ' rather than another image.
        Dim intWork As Integer = IMAGE_INDEX_NO_ENTRY
        With objTrackInfo
            ' Example: a track whose EditFlag is Deleted returns 1. Any flag other than
            ' NotRegistered or Deleted returns 2, the shared track icon.
            Select Case .EditFlag
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    intWork = IMAGE_INDEX_NO_ENTRY
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    intWork = IMAGE_INDEX_DELETE
                Case Else
                    intWork = IMAGE_INDEX_Track

            End Select
        End With
        Return intWork
    End Function

    ''' <summary>
    ''' Same flag rule as for tracks, but any live user record gets index 3.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objUserInfo As DataObjectV67.Device.UserAuth.CUserInfo) As Integer
        Dim intWork As Integer = IMAGE_INDEX_NO_ENTRY
        With objUserInfo
            Select Case .EditFlag
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    intWork = IMAGE_INDEX_NO_ENTRY
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    intWork = IMAGE_INDEX_DELETE
                Case Else
                    intWork = IMAGE_INDEX_User

            End Select
        End With
        Return intWork
    End Function

    Public Shared Function GetImageIndex(ByVal objAuthenticationServerInfo As DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo) As Integer
        Dim intWork As Integer = IMAGE_INDEX_NO_ENTRY
        With objAuthenticationServerInfo
            Select Case .EditFlag
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    intWork = IMAGE_INDEX_NO_ENTRY
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    intWork = IMAGE_INDEX_DELETE
                Case Else
                    ' Live servers are told apart by their reported server type. A type outside
                    ' Active Directory, NTLM, NTLMv2 and LDAP falls back to the blank icon 0.
                    Select Case .WhatIsMyServerType()
                        Case DataObjectV67.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            intWork = IMAGE_INDEX_ActiveDirectory
                        Case DataObjectV67.Device.Common.CEnumDefine.AuthServerType.Ntlm
                            intWork = IMAGE_INDEX_NTLMv1
                        Case DataObjectV67.Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                            intWork = IMAGE_INDEX_NTLMv2
                        Case DataObjectV67.Device.Common.CEnumDefine.AuthServerType.Ldap
                            intWork = IMAGE_INDEX_LDAP
                        Case Else
                            intWork = IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With
        Return intWork
    End Function

    Public Shared Function GetImageIndex(ByVal objAddressRangeInfo As DataObjectV67.Device.AdminSetting.Network.Parameter.CAddressRange) As Integer
        Dim intWork As Integer = IMAGE_INDEX_NO_ENTRY
        With objAddressRangeInfo
            Select Case .EditFlag
                ' Address ranges treat EmptyPacketFilterData like NotRegistered, so those rows
                ' show the blank icon 0.
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.EmptyPacketFilterData
                    ' 装置登録の場合、表示専用行のマウスオーバーに表示しないアイコンは空白とする
                    intWork = IMAGE_INDEX_NO_ENTRY
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    intWork = IMAGE_INDEX_DELETE
                Case Else
                    ' Any other live address range gets index 8, the address-registration icon.
                    intWork = IMAGE_INDEX_PacketFiltering

            End Select
        End With
        Return intWork
    End Function
#End Region

End Class
End Namespace
