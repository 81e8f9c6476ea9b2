' Picks the icon shown for each authentication-setting record: magnetic card tracks, users,
' authentication servers and packet-filter address ranges, or a bare edit flag. Every
' GetImageIndex overload checks the edit state first. Deleted gives the delete icon, NotRegistered
' gives the no-entry icon, and any other state gives the icon for that kind of record. The
' returned numbers are positions in the image list that Items exposes, so that list's images must
' stay in the order of the constants.
Imports DRADEVIO.bt.psa.v4.DataObjectV71

Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlIconListAuth

#Region "定数"
    '無し
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 0
    '削除
    Private Const IMAGE_INDEX_DELETE As Integer = 1
    'マグネットカードリーダー
    Private Const IMAGE_INDEX_Track As Integer = 2
    'ユーザー認証
    Private Const IMAGE_INDEX_User As Integer = 3
    'ActiveDirectory認証
    Private Const IMAGE_INDEX_ActiveDirectory As Integer = 4
    'NTLMv1認証
    Private Const IMAGE_INDEX_NTLMv1 As Integer = 5
    'NTLMv2認証
    Private Const IMAGE_INDEX_NTLMv2 As Integer = 6
    'LDAP認証
    Private Const IMAGE_INDEX_LDAP As Integer = 7
    'パケットフィルタリング
    Private Const IMAGE_INDEX_PacketFiltering As Integer = 8

#End Region

    ''' <summary>
    ''' Gives callers the image list that every index returned by GetImageIndex points into.
    ''' </summary>
    Public ReadOnly Property Items() As Windows.Forms.ImageList
        Get
            Return Me.imgAuthSetting
        End Get
    End Property

    ''' <summary>
    ''' Instance access to the no-entry index, since the constant itself is private.
    ''' </summary>
    Public ReadOnly Property ImageIndexNoEntry() As Integer
        Get
            Return IMAGE_INDEX_NO_ENTRY
        End Get
    End Property

    ''' <summary>
    ''' For track records, any edit state other than Deleted or NotRegistered gives the card reader
    ''' icon. A Nothing argument throws on the EditFlag read.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objTrackInfo As Device.UserAuth.CTrackInfo) As Integer
        Dim rtn As Integer = IMAGE_INDEX_NO_ENTRY

        Select Case objTrackInfo.EditFlag
            Case Device.Common.CEnumDefine.EEditFlag.Deleted
                rtn = IMAGE_INDEX_DELETE
            Case Device.Common.CEnumDefine.EEditFlag.NotRegistered
                rtn = IMAGE_INDEX_NO_ENTRY
            Case Else
                rtn = IMAGE_INDEX_Track
        End Select

        Return rtn

    End Function

    ''' <summary>
    ''' Works the same way as the track overload, but any other edit state gives the user icon.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objUserInfo As Device.UserAuth.CUserInfo) As Integer
        Dim rtn As Integer = IMAGE_INDEX_NO_ENTRY

        Select Case objUserInfo.EditFlag
            Case Device.Common.CEnumDefine.EEditFlag.Deleted
                rtn = IMAGE_INDEX_DELETE
            Case Device.Common.CEnumDefine.EEditFlag.NotRegistered
                rtn = IMAGE_INDEX_NO_ENTRY
            Case Else
                rtn = IMAGE_INDEX_User
        End Select

        Return rtn

    End Function

    ''' <summary>
    ''' The edit state decides first, and only a record that is neither deleted nor unregistered is
    ''' looked at by server type. For example, an edited NTLMv2 server returns 6, while a deleted
    ''' one returns 1 whatever its type.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objAuthenticationServerInfo As Device.UserAuth.Parameter.CAuthenticationServerInfo) As Integer
        Dim rtn As Integer = IMAGE_INDEX_NO_ENTRY

        With objAuthenticationServerInfo
            Select Case .EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    rtn = IMAGE_INDEX_DELETE
                Case Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    rtn = IMAGE_INDEX_NO_ENTRY
                Case Else
                    Select Case .WhatIsMyServerType
                        Case Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            rtn = IMAGE_INDEX_ActiveDirectory
                        Case Device.Common.CEnumDefine.AuthServerType.Ntlm
                            rtn = IMAGE_INDEX_NTLMv1
                        Case Device.Common.CEnumDefine.AuthServerType.NTLMv2
                            rtn = IMAGE_INDEX_NTLMv2
                        ' Only Ldap maps to the LDAP icon; any other LDAP variant takes
                        ' the Case Else branch.
                        Case Device.Common.CEnumDefine.AuthServerType.Ldap
                            rtn = IMAGE_INDEX_LDAP
                        Case Else
                            ' A live server whose type matches none of the four cases gets the
                            ' blank icon, just as an unregistered record does.
                            rtn = IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With

        Return rtn

    End Function

    ''' <summary>
    ''' For address ranges, the remaining states, including edited and newly added entries, give the
    ''' packet-filtering icon.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objAddressRangeInfo As Device.AdminSetting.Network.Parameter.CAddressRange) As Integer
        Dim rtn As Integer = IMAGE_INDEX_NO_ENTRY

        Select Case objAddressRangeInfo.EditFlag
            Case Device.Common.CEnumDefine.EEditFlag.Deleted
                rtn = IMAGE_INDEX_DELETE
            ' Unlike tracks and users, an empty packet filter is treated like no entry here and shows no icon.
            Case Device.Common.CEnumDefine.EEditFlag.NotRegistered, Device.Common.CEnumDefine.EEditFlag.EmptyPacketFilterData
                rtn = IMAGE_INDEX_NO_ENTRY
            Case Else
                rtn = IMAGE_INDEX_PacketFiltering
        End Select

        Return rtn

    End Function

    '20150722 Add Start REQ-027 データベース復元機能追加
    ''' <summary>
    ''' 編集状態に対応するアイコンを返す
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetImageIndex(ByVal objEditFlag As Device.Common.CEnumDefine.EEditFlag) As Integer
        ' Uses the same mapping as the address-range overload but takes only the flag. A caller
        ' holding just the edit state therefore gets the packet-filtering icon for any state
        ' outside the three listed.
        Dim rtn As Integer = IMAGE_INDEX_NO_ENTRY

        Select Case objEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.Deleted
                rtn = IMAGE_INDEX_DELETE
            Case Device.Common.CEnumDefine.EEditFlag.NotRegistered, Device.Common.CEnumDefine.EEditFlag.EmptyPacketFilterData
                rtn = IMAGE_INDEX_NO_ENTRY
            Case Else
                rtn = IMAGE_INDEX_PacketFiltering
        End Select

        Return rtn

    End Function
    '20150722 End REQ-027 データベース復元機能追加


End Class
End Namespace
