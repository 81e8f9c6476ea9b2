' Maps CAbbr, CGroupAbbr and CProgramKey entries to positions in the imgSendMode image list, so
' that a list can show one icon per entry. Each shared GetImageIndex overload checks the entry's
' edit flag first: a deleted entry always gets the delete icon and an appended one the no-entry
' icon, and only otherwise does the send mode decide. The integer constants are positions inside
' that image list, so their order must match the order of the images it holds. Items hands out the
' list itself, and ImageIndexNoEntry gives callers the fallback position without exposing the
' private constants.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common

Namespace GUI.Setting.Address.UserControl
Public Class UCtlIconListAddress

#Region " メンバー定数宣言 "
    ''' <summary>
    ''' Each value is a zero-based index into imgSendMode, so inserting an image anywhere but at the
    ''' end shifts every later index and makes entries show the wrong icons.
    ''' </summary>
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 0
    Private Const IMAGE_INDEX_Box As Integer = 1
    Private Const IMAGE_INDEX_Fax As Integer = 2
    Private Const IMAGE_INDEX_Ftp As Integer = 3
    Private Const IMAGE_INDEX_Ifax As Integer = 4
    Private Const IMAGE_INDEX_Email As Integer = 5
    Private Const IMAGE_INDEX_Smb As Integer = 6
    Private Const IMAGE_INDEX_GroupFax As Integer = 7
    Private Const IMAGE_INDEX_GroupScan As Integer = 8
    Private Const IMAGE_INDEX_ProgramFax As Integer = 9
    Private Const IMAGE_INDEX_ProgramScan As Integer = 10
    Private Const IMAGE_INDEX_DELETE As Integer = 11
    ''' <summary>
    ''' Indices 12 to 20 give separate abbreviated and program variants of the same send mode, so
    ''' each GetImageIndex overload draws on its own set.
    ''' </summary>
    Private Const IMAGE_INDEX_AbbrSipFax As Integer = 12
    Private Const IMAGE_INDEX_AbbrIPAddressFax As Integer = 13
    Private Const IMAGE_INDEX_ProgramSipFax As Integer = 14
    Private Const IMAGE_INDEX_ProgramIPAddressFax As Integer = 15
    Private Const IMAGE_INDEX_ProgramNO_ENTRY As Integer = 16
    Private Const IMAGE_INDEX_ProgramGroup As Integer = 17
    Private Const IMAGE_INDEX_ProgramAbbr As Integer = 18
    Private Const IMAGE_INDEX_ProgramWebDav As Integer = 19
    Private Const IMAGE_INDEX_AbbrWebDav As Integer = 20

#End Region

#Region " メンバー変数宣言 "

#End Region

#Region " コンストラクタ／デストラクタ "
#End Region

#Region " メンバー関数 "

#Region " プロパティ "
    ''' <summary>
    ''' Returns the image list itself, so a list can use it as its image source and look up the
    ''' indices from GetImageIndex in it.
    ''' </summary>
    Public ReadOnly Property Items() As System.Windows.Forms.ImageList
        Get
            Return Me.imgSendMode
        End Get
    End Property

    ''' <summary>
    ''' Lets code outside the class use the fallback index 0, since the constant is private.
    ''' </summary>
    Public ReadOnly Property ImageIndexNoEntry() As Integer
        Get
            Return UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
        End Get
    End Property

    ''' <summary>
    ''' Gives the edit flag priority over the send mode. For example, an EMail entry whose EditFlag
    ''' is Deleted gets 11, while an unchanged EMail entry gets 5.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objAbbr As CAbbr) As Integer
        ' Assigning to the function name sets the return value, and this first assignment makes 0
        ' the result on any path that sets nothing else.
        GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY

        With objAbbr
            Select Case .EditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_DELETE
                Case CEnumDefine.EEditFlag.Appended
                    GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                ' Only entries that are neither deleted nor appended reach the send-mode check.
                Case Else
                    Select Case .WhatIsMySendMode
                        Case CEnumDefine.SendModeType.EMail

                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_Email

                        Case CEnumDefine.SendModeType.Ftp

                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_Ftp

                        Case CEnumDefine.SendModeType.SMB

                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_Smb

                        Case CEnumDefine.SendModeType.Fax

                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_Fax

                        Case CEnumDefine.SendModeType.Box

                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_Box
                        Case CEnumDefine.SendModeType.Ifax
                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_Ifax

                        ' None and NotRegistered both map to the plain no-entry icon here, unlike the
                        ' program-key overload.
                        Case CEnumDefine.SendModeType.None

                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                        Case CEnumDefine.SendModeType.NotRegistered
                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                        ' SIP and IP address fax use the abbreviated-address icons 12 and 13, not
                        ' the program icons 14 and 15.
                        Case CEnumDefine.SendModeType.SipFax
                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_AbbrSipFax
                        Case CEnumDefine.SendModeType.IpAddressFax
                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_AbbrIPAddressFax
                        Case CEnumDefine.SendModeType.WebDav
                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_AbbrWebDav
                        ' Any other mode falls back to 0, including Abbr and GroupAbbr, which only
                        ' the program-key overload handles.
                        Case Else
                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With
    End Function

    ''' <summary>
    ''' Group entries get one icon whatever their contents: 8, unless the entry is deleted (11) or
    ''' appended (0).
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objGroupAbbr As CGroupAbbr) As Integer
        GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY

        With objGroupAbbr
            Select Case .EditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_DELETE
                Case CEnumDefine.EEditFlag.Appended
                    GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                Case Else
                    GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_GroupScan
            End Select
        End With
    End Function

    ''' <summary>
    ''' Follows the same steps as the CAbbr overload, but a program key can also refer to an
    ''' abbreviated or group entry, and several modes map to the Program icons.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objProgramKey As CProgramKey) As Integer
        GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY

        With objProgramKey
            Select Case .EditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_DELETE
                Case CEnumDefine.EEditFlag.Appended
                    GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                Case Else
                    Select Case .WhatIsMySendMode
                        Case CEnumDefine.SendModeType.EMail

                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_Email

                        Case CEnumDefine.SendModeType.Ftp

                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_Ftp

                        Case CEnumDefine.SendModeType.SMB

                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_Smb

                        Case CEnumDefine.SendModeType.Fax
                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_Fax

                        Case CEnumDefine.SendModeType.Box
                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_Box

                        Case CEnumDefine.SendModeType.Ifax
                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_Ifax

                        ' None gives 16 here rather than 0, so an empty program key is shown
                        ' differently from an unregistered one, which still gets 0.
                        Case CEnumDefine.SendModeType.None

                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramNO_ENTRY
                        Case CEnumDefine.SendModeType.NotRegistered
                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                        Case CEnumDefine.SendModeType.SipFax
                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramSipFax
                        Case CEnumDefine.SendModeType.IpAddressFax
                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramIPAddressFax
                        ' Abbr and GroupAbbr are handled only in this overload and give 18 and 17.
                        Case CEnumDefine.SendModeType.Abbr
                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramAbbr
                        Case CEnumDefine.SendModeType.GroupAbbr
                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramGroup
                        Case CEnumDefine.SendModeType.WebDav
                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramWebDav
                        Case Else
                            GetImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select

        End With
    End Function

#End Region

#Region " コンストラクタ／デストラクタ "
#End Region

#Region " ＩＣｏｍｐａｒａｂｌｅ実装関数 "
#End Region

#Region " プロパティ "
#End Region

#Region " その他 Public メソッド "
#End Region

#Region " その他 Private メソッド "
#End Region

#End Region

End Class
End Namespace
