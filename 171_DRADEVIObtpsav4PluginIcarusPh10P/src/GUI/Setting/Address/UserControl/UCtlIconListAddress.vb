' Picks which icon an address-book entry should show, as an index into the image list that Items
' returns. Each GetImageIndex overload checks the entry's EditFlag first, so a NotRegistered entry
' gives 0 and a Deleted one gives 11, whatever its send mode. Only after that do the CAbbr and
' CProgramKey overloads map WhatIsMySendMode to a per-mode icon; the CGroupAbbr overload never
' reads a send mode. The overloads are Shared and keep no state, so callers need no instance for
' them; Items and ImageIndexNoEntry do need the control. Every returned number is a position in
' that list, so its images must sit in the order of the IMAGE_INDEX constants.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' ImageList生成クラス
''' </summary>
''' <remarks></remarks>
Public Class UCtlIconListAddress
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Each constant is a position in the image list from Items, so changing a value or reordering
    ''' the images changes the icon callers show.
    ''' </summary>
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 0    'NO_EMTRY（情報なし）
    Private Const IMAGE_INDEX_Box As Integer = 1        'Device Save(Box)
    Private Const IMAGE_INDEX_Fax As Integer = 2         'Fax
    Private Const IMAGE_INDEX_Ftp As Integer = 3         'Ftp
    Private Const IMAGE_INDEX_Ifax As Integer = 4        'Ifax
    Private Const IMAGE_INDEX_Email As Integer = 5       'Email
    Private Const IMAGE_INDEX_Smb As Integer = 6         'File
    Private Const IMAGE_INDEX_GroupFax As Integer = 7           'GroupFax
    Private Const IMAGE_INDEX_GroupScan As Integer = 8           'Group
    Private Const IMAGE_INDEX_ProgramFax As Integer = 9         'ProgramFax
    Private Const IMAGE_INDEX_ProgramScan As Integer = 10       'Program
    Private Const IMAGE_INDEX_DELETE As Integer = 11           'DELETE
    ''' <summary>
    ''' 変数定義
    ''' </summary>
    ''' <remarks>2011/12/09 定数追加</remarks>
    Private Const IMAGE_INDEX_AbbrSipFax As Integer = 12       '短縮Sipファクス
    ''' <summary>
    ''' Address entries use 12 and 13 for SIP and IP-address fax, while program keys use their own
    ''' 14 and 15 for the same send modes.
    ''' </summary>
    Private Const IMAGE_INDEX_AbbrIPAddressFax As Integer = 13 '短縮IPアドレスファクス
    Private Const IMAGE_INDEX_ProgramSipFax As Integer = 14 'プログラムSipファクス
    Private Const IMAGE_INDEX_ProgramIPAddressFax As Integer = 15 'プログラムIPアドレスファクス
    Private Const IMAGE_INDEX_ProgramNO_ENTRY As Integer = 16 'プログラム未登録

    ''' <summary>
    ''' V1.3
    ''' </summary>
    ''' <remarks></remarks>
    Private Const IMAGE_INDEX_ProgramGroup As Integer = 17
    Private Const IMAGE_INDEX_ProgramAbbr As Integer = 18

    ''' <summary>
    ''' WebDav has one icon per entry kind: program keys get 19 and address entries get 20.
    ''' </summary>
    Private Const IMAGE_INDEX_ProgramWebDav As Integer = 19
    Private Const IMAGE_INDEX_AbbrWebDav As Integer = 20



#Region "プロパティ"
    ''' <summary>
    ''' Imageリストインスタンス
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Items() As ImageList
        Get
            ' This returns the control's own list, not a copy, so adding or removing images
            ' through Items shifts the positions the constants depend on.
            Return Me.imgSendMode
        End Get
    End Property
#End Region

#Region "メソッド／関数"

    ''' <summary>
    ''' NO_EMTRYアイコンのImageListインデックス取得
    ''' </summary>
    ''' <returns>NO_EMTRYアイコンのImageListインデックス</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ImageIndexNoEntry() As Integer
        Get
            ' Same value returned for a CAbbr or CProgramKey whose EditFlag is NotRegistered, so
            ' callers can compare against it.
            Return IMAGE_INDEX_NO_ENTRY
        End Get
    End Property

    ''' <summary>
    ''' アイコンのImageListインデックス取得（短縮項目（宛先情報））
    ''' </summary>
    ''' <param name="objAbbr">項目インスタンス</param>
    ''' <returns>アイコンのImageListインデックス</returns>
    '''<create>2011/12/09 2011年後期対応</create>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetImageIndex(ByVal objAbbr As CAbbr) As Integer
        ' Starts at 0, the empty icon, but every branch below assigns a value, so this default is
        ' never what gets returned.
        Dim intRet As Integer = 0

        ' If objAbbr is Nothing, reading .EditFlag throws, because no check is made first.
        With objAbbr
            '　項目毎のEditFlag値によりチェック
            Select Case .EditFlag
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    intRet = IMAGE_INDEX_NO_ENTRY
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                    '　DELETE
                    intRet = IMAGE_INDEX_DELETE
                ' Only entries that are neither unregistered nor deleted reach the send-mode
                ' check. For example, a deleted SMB entry yields 11, not 6.
                Case Else
                    Select Case .WhatIsMySendMode
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.SMB
                            intRet = IMAGE_INDEX_Smb
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.FTP
                            intRet = IMAGE_INDEX_Ftp
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.WebDav
                            ' WebDav maps to 20 here, but the CProgramKey overload maps the same
                            ' mode to 19.
                            intRet = IMAGE_INDEX_AbbrWebDav
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.IFAX
                            intRet = IMAGE_INDEX_Ifax
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.EMAIL
                            intRet = IMAGE_INDEX_Email
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.Fax
                            intRet = IMAGE_INDEX_Fax
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.BOX
                            intRet = IMAGE_INDEX_Box
                        ' Entries whose send mode is None or not registered have no icon of their own and show as empty.
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.None
                            intRet = IMAGE_INDEX_NO_ENTRY
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered
                            intRet = IMAGE_INDEX_NO_ENTRY
                        ' SIP and IP-address fax use the abbreviation icons 12 and 13 here, while
                        ' program keys get 14 and 15 for the same modes.
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.SipFax
                            intRet = IMAGE_INDEX_AbbrSipFax '短縮Sipファクス
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                            intRet = IMAGE_INDEX_AbbrIPAddressFax '短縮IPアドレスファクス
                        ' For address entries, Abbr and GroupAbbr fall here and get the empty
                        ' icon. Only program keys map them.
                        Case Else
                            intRet = IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With

        Return intRet

    End Function

    ''' <summary>
    ''' 短縮項目(グループ宛先情報)でアイコンのImageListインデックス取得
    ''' </summary>
    ''' <returns>アイコンのImageListインデックス</returns>
    ''' <remarks>
    ''' <para>created   2011/12/19  新規作成</para>
    ''' </remarks>
    Public Overloads Shared Function GetImageIndex(ByVal objGroupAbbr As CGroupAbbr) As Integer

        ' Every branch below sets this, so the 0 start value is never returned.
        Dim intRet As Integer = 0

        ' If objGroupAbbr is Nothing, reading .EditFlag throws.
        With objGroupAbbr

            '　項目毎のEditFlag値によりチェック
            Select Case .EditFlag
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    intRet = IMAGE_INDEX_NO_ENTRY
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                    '　DELETE
                    intRet = IMAGE_INDEX_DELETE

                ' Any other edit flag gives the group icon 8. The group's send mode is never read,
                ' so all live groups share one icon.
                Case Else
                    intRet = IMAGE_INDEX_GroupScan
            End Select
        End With

        Return intRet

    End Function

    ''' <summary>
    ''' アイコンのImageListインデックス取得
    ''' </summary>
    ''' <param name="objProgramKey">項目インスタンス</param>
    ''' <returns>アイコンのImageListインデックス</returns>
    ''' <remarks>1.3で変更</remarks>
    Public Overloads Shared Function GetImageIndex(ByVal objProgramKey As CProgramKey) As Integer
        ' Every branch below assigns this value, so the 0 start value does not reach the return.
        Dim intRet As Integer = 0

        With objProgramKey
            '　項目毎のEditFlag値によりチェック
            Select Case .EditFlag
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    intRet = IMAGE_INDEX_NO_ENTRY
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                    '　DELETE
                    intRet = IMAGE_INDEX_DELETE
                Case Else
                    ' This gives the same results as the CAbbr overload for SMB, FTP, IFAX, EMAIL,
                    ' Fax, BOX and None. It differs for WebDav (19), SipFax (14), IPAddressFax
                    ' (15) and NotRegistered (16), and it also maps Abbr and GroupAbbr.
                    Select Case .WhatIsMySendMode
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.SMB
                            intRet = IMAGE_INDEX_Smb
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.FTP
                            intRet = IMAGE_INDEX_Ftp
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.WebDav
                            intRet = IMAGE_INDEX_ProgramWebDav
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.IFAX
                            intRet = IMAGE_INDEX_Ifax
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.EMAIL
                            intRet = IMAGE_INDEX_Email
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.Fax
                            intRet = IMAGE_INDEX_Fax
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.BOX
                            intRet = IMAGE_INDEX_Box
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.None
                            intRet = IMAGE_INDEX_NO_ENTRY
                        ' Unlike address entries, an unregistered send mode on a program key shows the program
                        ' not-registered icon (16), not the plain empty one (0).
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered
                            intRet = IMAGE_INDEX_ProgramNO_ENTRY 'プログラム未登録
                        ' A program key whose send mode is Abbr gets 18, and one whose mode is
                        ' GroupAbbr gets 17. The same modes give 0 in the CAbbr overload.
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.Abbr
                            intRet = IMAGE_INDEX_ProgramAbbr
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.GroupAbbr
                            intRet = IMAGE_INDEX_ProgramGroup
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.SipFax
                            intRet = IMAGE_INDEX_ProgramSipFax 'プログラムSipファクス
                        Case DataObjectV65.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                            intRet = IMAGE_INDEX_ProgramIPAddressFax 'プログラムIPアドレスファクス
                        ' Any send mode not listed above falls back to the empty icon 0, not to
                        ' the program not-registered icon 16.
                        Case Else
                            intRet = IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With

        ' The result is always one of the IMAGE_INDEX constants, so it stays within 0 to 20 as
        ' long as the list holds that many images.
        Return intRet

    End Function

#End Region

End Class
End Namespace
