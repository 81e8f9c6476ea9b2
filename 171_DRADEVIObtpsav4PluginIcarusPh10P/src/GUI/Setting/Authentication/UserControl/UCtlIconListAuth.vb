' Maps authentication entries to positions in the imgAuthSetting image list, so a list view can
' draw one icon per entry. The three shared GetImageIndex overloads follow one rule. A Deleted
' edit flag gives the delete mark, NotRegistered gives the empty icon, and any other flag gives an
' icon for the entry's kind. The index constants must match the image order in imgAuthSetting,
' which Items exposes to callers.
Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlIconListAuth

#Region "Public Method"

    '使用するイメージファイルの取得用プロパティ
    Public ReadOnly Property Items() As ImageList
        Get
            Return imgAuthSetting
        End Get
    End Property

    '何もない場合のイメージインデックスを返す
    Public ReadOnly Property ImageIndexNoEntry() As Integer
        Get
            ' Lets callers compare a GetImageIndex result with the empty-icon index without
            ' knowing the constant.
            Return IMAGE_INDEX_NO_ENTRY
        End Get
    End Property


#End Region

#Region "Private Const"

    '空アイコンのインデックス番号
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 0

    '削除マークのインデックス番号
    Private Const IMAGE_INDEX_DELETE As Integer = 1

    'Trackのインデックス番号
    Private Const IMAGE_INDEX_Track As Integer = 2

    'Userのインデックス番号
    Private Const IMAGE_INDEX_User As Integer = 3

    'ActiveDirectoryのインデックス番号
    Private Const IMAGE_INDEX_ActiveDirectory As Integer = 4

    'NTLM v1のインデックス番号
    Private Const IMAGE_INDEX_NTLMv1 As Integer = 5

    'NTLM v2のインデックス番号
    Private Const IMAGE_INDEX_NTLMv2 As Integer = 6

    'LDAPのインデックス番号
    Private Const IMAGE_INDEX_LDAP As Integer = 7

#End Region

#Region "Public Overloaded Method"


    '使用するイメージファイルの添え字を返す
    Public Overloads Shared Function GetImageIndex(ByVal objTrackInfo As DataObjectV65.Device.UserAuth.CTrackInfo) As Integer

        ' The Deleted mark overrides the entry kind. An entry flagged NotRegistered shows the same empty icon
        ' as no entry. A Nothing argument throws when EditFlag is read.
        Dim intRet As Integer = IMAGE_INDEX_NO_ENTRY

        With objTrackInfo
            Select Case .EditFlag
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                    intRet = IMAGE_INDEX_DELETE
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    intRet = IMAGE_INDEX_NO_ENTRY
                Case Else
                    ' Any flag other than Deleted or NotRegistered shows the track icon, index 2.
                    intRet = IMAGE_INDEX_Track
            End Select
        End With

        Return intRet

    End Function

    '誰の情報なのかを返す(User or Track)
    Public Overloads Shared Function GetImageIndex(ByVal objUserInfo As DataObjectV65.Device.UserAuth.CUserInfo) As Integer

        Dim intRet As Integer = IMAGE_INDEX_NO_ENTRY

        With objUserInfo
            Select Case .EditFlag
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                    intRet = IMAGE_INDEX_DELETE
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    intRet = IMAGE_INDEX_NO_ENTRY
                Case Else
                    ' Same precedence as the track overload, but a live entry shows the user icon,
                    ' index 3.
                    intRet = IMAGE_INDEX_User
            End Select
        End With

        Return intRet

    End Function

    '認証サーバー情報の種類を返す
    Public Overloads Shared Function GetImageIndex(ByVal objAuthenticationServerInfo As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo) As Integer

        Dim intRet As Integer = IMAGE_INDEX_NO_ENTRY

        With objAuthenticationServerInfo
            Select Case .EditFlag
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                    intRet = IMAGE_INDEX_DELETE
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    intRet = IMAGE_INDEX_NO_ENTRY
                Case Else
                    ' The server type is asked only for entries that are neither Deleted nor
                    ' NotRegistered. For example, NTLMv2 gives 6 and LDAP gives 7, while any type
                    ' outside the four listed falls back to the empty icon 0.
                    Select Case .WhatIsMyServerType()
                        Case DataObjectV65.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            intRet = IMAGE_INDEX_ActiveDirectory
                        Case DataObjectV65.Device.Common.CEnumDefine.AuthServerType.Ntlm
                            intRet = IMAGE_INDEX_NTLMv1
                        Case DataObjectV65.Device.Common.CEnumDefine.AuthServerType.NTLMv2
                            intRet = IMAGE_INDEX_NTLMv2
                        Case DataObjectV65.Device.Common.CEnumDefine.AuthServerType.LDAP
                            intRet = IMAGE_INDEX_LDAP
                        Case Else
                            intRet = IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With

        Return intRet

    End Function

#End Region
End Class
End Namespace
