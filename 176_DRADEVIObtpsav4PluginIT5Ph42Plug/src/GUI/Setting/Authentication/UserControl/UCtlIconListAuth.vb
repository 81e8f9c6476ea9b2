' Maps authentication-setting entries to positions in the imgAuthSetting image list, which Items
' exposes so callers can pair an entry with its icon. Every GetImageIndex overload is shared and
' checks the edit flag first: Deleted gives the delete icon and NotRegistered gives the no-entry
' index. Other flags give an icon for the kind of entry, and authentication servers are further
' split by server type. Address ranges and bare flags also treat EmptyPacketFilterData as no
' entry.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace GUI.Setting.Authentication.UserControl
Partial Public Class UCtlIconListAuth

#Region "Def"
    ''' <summary>
    ''' Each value is a position in imgAuthSetting, so reordering the images in that list changes
    ''' which icon every returned index shows.
    ''' </summary>
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 0           '発見された時は無し(”")で書き込みます。
    Private Const IMAGE_INDEX_DELETE As Integer = 1             '削除対象者
    Private Const IMAGE_INDEX_Track As Integer = 2              'トラック情報
    Private Const IMAGE_INDEX_User As Integer = 3               'ユーザ
    Private Const IMAGE_INDEX_ActiveDirectory As Integer = 4    'アクティブディレクトリ
    Private Const IMAGE_INDEX_NTLMv1 As Integer = 5             'NTLMv1
    Private Const IMAGE_INDEX_NTLMv2 As Integer = 6             'NTLMv2
    Private Const IMAGE_INDEX_LDAP As Integer = 7               'LDAP
    Private Const IMAGE_INDEX_PacketFiltering As Integer = 8    'パケットフィルタリング
#End Region

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns the designer's image list field itself, so images added or removed through it change
    ''' what every index points to.
    ''' </summary>
    Public ReadOnly Property Items() As ImageList
        Get
            Return Me.imgAuthSetting
        End Get
    End Property

    ''' <summary>
    ''' Gives instance access to the index that the shared overloads return for NotRegistered
    ''' entries, for callers that hold only the control.
    ''' </summary>
    Public ReadOnly Property ImageIndexNoEntry() As Integer
        Get
            Return IMAGE_INDEX_NO_ENTRY
        End Get
    End Property

    ''' <summary>
    ''' Example: a Deleted track gives 1, a NotRegistered track gives 0, and any other flag,
    ''' EmptyPacketFilterData included, gives 2.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objTrackInfo As CTrackInfo) As Integer
        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        ' Reading EditFlag on a Nothing argument throws a NullReferenceException, and none of the
        ' object overloads guard against it.
        Select Case objTrackInfo.EditFlag
            Case CEnumDefine.EEditFlag.Deleted
                intImageIndex = IMAGE_INDEX_DELETE
            Case CEnumDefine.EEditFlag.NotRegistered
                intImageIndex = IMAGE_INDEX_NO_ENTRY
            Case Else
                intImageIndex = IMAGE_INDEX_Track
        End Select
        Return intImageIndex
    End Function

    ''' <summary>
    ''' Same rules as the track overload, with the user icon for any other flag, EmptyPacketFilterData included.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objUserInfo As CUserInfo) As Integer
        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        Select Case objUserInfo.EditFlag
            Case CEnumDefine.EEditFlag.Deleted
                intImageIndex = IMAGE_INDEX_DELETE
            Case CEnumDefine.EEditFlag.NotRegistered
                intImageIndex = IMAGE_INDEX_NO_ENTRY
            Case Else
                intImageIndex = IMAGE_INDEX_User
        End Select
        Return intImageIndex
    End Function

    ''' <summary>
    ''' The flag is checked before the server type, so a deleted server shows the delete icon
    ''' whatever its type. WhatIsMyServerType is called only for entries that are neither Deleted
    ''' nor NotRegistered.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo) As Integer
        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        With objAuthenticationServerInfo
            Select Case .EditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    intImageIndex = IMAGE_INDEX_DELETE
                Case CEnumDefine.EEditFlag.NotRegistered
                    intImageIndex = IMAGE_INDEX_NO_ENTRY
                Case Else
                    ' Example: an LDAP server whose flag is neither Deleted nor NotRegistered
                    ' gives 7, while Ntlm gives 5 and NTLMv2 gives 6.
                    Select Case .WhatIsMyServerType()
                        Case CEnumDefine.AuthServerType.ActiveDirectory
                            intImageIndex = IMAGE_INDEX_ActiveDirectory
                        Case CEnumDefine.AuthServerType.Ntlm
                            intImageIndex = IMAGE_INDEX_NTLMv1
                        Case CEnumDefine.AuthServerType.NTLMv2
                            intImageIndex = IMAGE_INDEX_NTLMv2
                        Case CEnumDefine.AuthServerType.LDAP
                            intImageIndex = IMAGE_INDEX_LDAP
                        ' A server type outside the four listed falls back to 0, so it shows like
                        ' an unregistered entry.
                        Case Else
                            intImageIndex = IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With

        Return intImageIndex
    End Function

    ''' <summary>
    ''' Example: a Deleted range gives 1, a NotRegistered range gives 0, and any other flag outside
    ''' the pair listed below gives 8.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objAddressRangeInfo As DataObjectV613.Device.AdminSetting.Network.Parameter.CAddressRange) As Integer
        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        Select Case objAddressRangeInfo.EditFlag
            Case CEnumDefine.EEditFlag.Deleted
                intImageIndex = IMAGE_INDEX_DELETE
            ' Here EmptyPacketFilterData also maps to the no-entry index. The track, user and server overloads
            ' send EmptyPacketFilterData to their kind icon instead.
            Case CEnumDefine.EEditFlag.NotRegistered, CEnumDefine.EEditFlag.EmptyPacketFilterData
                intImageIndex = IMAGE_INDEX_NO_ENTRY
            Case Else
                intImageIndex = IMAGE_INDEX_PacketFiltering
        End Select
        Return intImageIndex
    End Function


    ''' <summary>
    ''' For callers holding only a flag, this gives the same mapping as the address-range overload.
    ''' Any flag other than Deleted, NotRegistered and EmptyPacketFilterData gets the packet-filtering icon.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objEditFlag As CEnumDefine.EEditFlag) As Integer
        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.Deleted
                intImageIndex = IMAGE_INDEX_DELETE
            Case CEnumDefine.EEditFlag.NotRegistered, CEnumDefine.EEditFlag.EmptyPacketFilterData
                intImageIndex = IMAGE_INDEX_NO_ENTRY
            Case Else
                intImageIndex = IMAGE_INDEX_PacketFiltering
        End Select
        Return intImageIndex
    End Function
End Class
End Namespace
