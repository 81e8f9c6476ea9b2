' Maps an address-book entry, a group entry or a program key to the number of the icon shown for
' it, and exposes the image list that holds those icons. Each shared GetImageIndex overload looks
' at the entry's edit flag first. An appended entry gets the blank icon and a deleted one gets the
' deletion icon, whatever its type. Only for other flags does the send mode, or for groups a fixed
' icon, decide the result. The instance members give callers the image list and the blank index.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Namespace GUI.Setting.Address.UserControl
Public Class UCtlIconListAddress

#Region "Constant"
    ''' <summary>
    ''' These numbers are positions in the image list returned by Items, so each constant has to
    ''' match the order of that list's images. Index 0 is also used for appended entries and for
    ''' entries with no usable send mode.
    ''' </summary>
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 0   '全てのアドレス帳側を使う
    Private Const IMAGE_INDEX_Box = 1	                'アドレス　Box
    Private Const IMAGE_INDEX_Fax = 2	                'アドレス　FAX
    Private Const IMAGE_INDEX_Ftp = 3	                'アドレス　FTP
    Private Const IMAGE_INDEX_Ifax = 4	                'アドレス　iFAX
    Private Const IMAGE_INDEX_Email = 5	                'アドレス　Email
    Private Const IMAGE_INDEX_Smb = 6 	                'アドレス　SMB
    Private Const IMAGE_INDEX_GroupFax = 7	            'アドレス　GroupFax
    Private Const IMAGE_INDEX_GroupScan = 8	            'アドレス　GroupScan
    Private Const IMAGE_INDEX_ProgramFax = 9	        'プログラムで使えるFAX
    Private Const IMAGE_INDEX_ProgramScan = 10	        'プログラムで使えるSCAN
    Private Const IMAGE_INDEX_DELETE = 11	            '編集中に削除したアドレス
    Private Const IMAGE_INDEX_AbbrSipFax = 12           'SIP FAX アドレス
    Private Const IMAGE_INDEX_AbbrIPAddressFax = 13     'IPADDRESS FAX アドレス
    Private Const IMAGE_INDEX_ProgramSipFax = 14        'SIP FAX プログラム
    Private Const IMAGE_INDEX_ProgramIPAddressFax = 15  'IPADDRESS FAX プログラム
    Private Const IMAGE_INDEX_ProgramNO_ENTRY = 16      'プログラムで使えるSCAN
    Private Const IMAGE_INDEX_ProgramGroup = 17         'プログラムグループ
    Private Const IMAGE_INDEX_ProgramAbbr = 18          'プログラムアドレス
    Private Const IMAGE_INDEX_ProgramWebDav = 19        'プログラムWebDav
    Private Const IMAGE_INDEX_AbbrWebDav = 20           'アドレス帳WebDav

#End Region

#Region "Method"
    ''' <summary>
    ''' Gives callers this control's image list, which the indexes returned by GetImageIndex point
    ''' into.
    ''' </summary>
    Public ReadOnly Property Items As ImageList
        Get
            Return Me.imgSendMode
        End Get
    End Property

    ''' <summary>
    ''' Lets instance users read the blank index without reaching the private constant.
    ''' </summary>
    Public ReadOnly Property ImageIndexNoEntry As Integer
        Get
            Return IMAGE_INDEX_NO_ENTRY
        End Get
    End Property

    ''' <summary>
    ''' アイコン番号取得（アドレス帳）
    ''' </summary>
    ''' <param name="objAbbr">表示対象のデータ</param>
    ''' <returns>アイコン番号</returns>
    ''' <remarks></remarks>
    Public Shared Function GetImageIndex(ByVal objAbbr As DataObjectV42.Device.Address.CAbbr) As Integer
        ' Starts at the blank icon, but every branch below assigns a value, so this default only
        ' guards the return.
        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        '編集状態を優先する
        With objAbbr
            ' Edit state wins over send mode. Appended yields 0 and Deleted yields 11, while
            ' Modified, error or any other flag falls through to the send-mode lookup. A modified
            ' FTP entry therefore still returns 3.
            Select Case .EditFlag
                Case CEnumDefine.EEditFlag.Appended
                    intImageIndex = IMAGE_INDEX_NO_ENTRY
                Case CEnumDefine.EEditFlag.Deleted
                    intImageIndex = IMAGE_INDEX_DELETE
                Case Else
                    Select Case .WhatIsMySendMode
                        Case CEnumDefine.SendModeType.Email
                            intImageIndex = IMAGE_INDEX_Email
                        Case CEnumDefine.SendModeType.Ftp
                            intImageIndex = IMAGE_INDEX_Ftp
                        Case CEnumDefine.SendModeType.Smb
                            intImageIndex = IMAGE_INDEX_Smb
                        Case CEnumDefine.SendModeType.Fax
                            intImageIndex = IMAGE_INDEX_Fax
                        Case CEnumDefine.SendModeType.Box
                            intImageIndex = IMAGE_INDEX_Box
                        Case CEnumDefine.SendModeType.Ifax
                            intImageIndex = IMAGE_INDEX_Ifax
                        ' In the address book, unregistered, absent and unknown send modes all
                        ' share the blank icon 0. Program keys instead keep a separate icon for
                        ' unregistered.
                        Case CEnumDefine.SendModeType.NotRegistered
                            intImageIndex = IMAGE_INDEX_NO_ENTRY
                        Case CEnumDefine.SendModeType.None
                            intImageIndex = IMAGE_INDEX_NO_ENTRY
                        Case CEnumDefine.SendModeType.SipFax
                            intImageIndex = IMAGE_INDEX_AbbrSipFax
                        Case CEnumDefine.SendModeType.IPAddressFax
                            intImageIndex = IMAGE_INDEX_AbbrIPAddressFax
                        Case CEnumDefine.SendModeType.WebDav
                            intImageIndex = IMAGE_INDEX_AbbrWebDav
                        Case Else
                            intImageIndex = IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With

        Return intImageIndex

    End Function

    ''' <summary>
    ''' アイコン番号取得（グループアドレス帳）
    ''' </summary>
    ''' <param name="objGroupAbbr">表示対象のデータ</param>
    ''' <returns>アイコン番号</returns>
    ''' <remarks></remarks>
    Public Shared Function GetImageIndex(ByVal objGroupAbbr As DataObjectV42.Device.Address.CGroupAbbr) As Integer
        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        '編集状態を優先する
        With objGroupAbbr
            ' A group has no send mode to check. Past the Appended and Deleted cases, every group
            ' returns 8, even one marked as modified.
            Select Case .EditFlag
                Case CEnumDefine.EEditFlag.Appended
                    intImageIndex = IMAGE_INDEX_NO_ENTRY
                Case CEnumDefine.EEditFlag.Deleted
                    intImageIndex = IMAGE_INDEX_DELETE
                Case Else
                    intImageIndex = IMAGE_INDEX_GroupScan
            End Select
        End With

        Return intImageIndex

    End Function

    ''' <summary>
    ''' アイコン番号取得（プログラムキー）
    ''' </summary>
    ''' <param name="objProgramKey">表示対象のデータ</param>
    ''' <returns>アイコン番号</returns>
    ''' <remarks></remarks>
    Public Shared Function GetImageIndex(ByVal objProgramKey As DataObjectV42.Device.Address.CProgramKey) As Integer
        Dim intImageIndex As Integer = IMAGE_INDEX_NO_ENTRY
        '編集状態を優先する
        With objProgramKey
            ' Uses the same edit-flag priority as the address-book overload. The send-mode cases
            ' below swap in program-specific icons for SIP fax, IP-address fax and WebDav, and add
            ' Abbr and GroupAbbr cases that only program keys have.
            Select Case .EditFlag
                Case CEnumDefine.EEditFlag.Appended
                    intImageIndex = IMAGE_INDEX_NO_ENTRY
                Case CEnumDefine.EEditFlag.Deleted
                    intImageIndex = IMAGE_INDEX_DELETE
                Case Else
                    Select Case .WhatIsMySendMode
                        Case CEnumDefine.SendModeType.Email
                            intImageIndex = IMAGE_INDEX_Email
                        Case CEnumDefine.SendModeType.Ftp
                            intImageIndex = IMAGE_INDEX_Ftp
                        Case CEnumDefine.SendModeType.Smb
                            intImageIndex = IMAGE_INDEX_Smb
                        Case CEnumDefine.SendModeType.Fax
                            intImageIndex = IMAGE_INDEX_Fax
                        Case CEnumDefine.SendModeType.Box
                            intImageIndex = IMAGE_INDEX_Box
                        Case CEnumDefine.SendModeType.Ifax
                            intImageIndex = IMAGE_INDEX_Ifax
                        ' Unlike in the address book, an unregistered program key gets its own
                        ' icon 16, while None and unknown modes still fall back to 0.
                        Case CEnumDefine.SendModeType.NotRegistered
                            intImageIndex = IMAGE_INDEX_ProgramNO_ENTRY
                        Case CEnumDefine.SendModeType.None
                            intImageIndex = IMAGE_INDEX_NO_ENTRY
                        Case CEnumDefine.SendModeType.SipFax
                            intImageIndex = IMAGE_INDEX_ProgramSipFax
                        Case CEnumDefine.SendModeType.IPAddressFax
                            intImageIndex = IMAGE_INDEX_ProgramIPAddressFax
                        ' A program key that points at an address-book entry gets 18, and one that
                        ' points at a group gets 17. The address-book overload has no such cases
                        ' and would return 0 for these modes.
                        Case CEnumDefine.SendModeType.Abbr
                            intImageIndex = IMAGE_INDEX_ProgramAbbr
                        Case CEnumDefine.SendModeType.GroupAbbr
                            intImageIndex = IMAGE_INDEX_ProgramGroup
                        Case CEnumDefine.SendModeType.WebDav
                            intImageIndex = IMAGE_INDEX_ProgramWebDav
                        Case Else
                            intImageIndex = IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With
        Return intImageIndex
    End Function
#End Region

End Class
End Namespace
