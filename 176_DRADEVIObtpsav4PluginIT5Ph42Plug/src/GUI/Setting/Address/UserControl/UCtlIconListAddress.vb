' Picks icon index values for address-book entries, group entries and program keys, and exposes
' the image list those icons sit in through Items. Each of the three shared GetImageIndex
' overloads first checks the object's EditFlag. A Deleted flag gives the delete icon and a
' Registered flag gives the empty icon. Only other flags reach a choice by entry kind: plain
' entries and program keys ask WhatIsMySendMode, while groups take the group icon. The overloads
' read only their argument, so callers need no control instance unless they want the image list
' itself; passing Nothing raises a NullReferenceException when EditFlag is read.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address

Namespace GUI.Setting.Address.UserControl
Public Class UCtlIconListAddress

#Region "定数定義"
    ''' <summary>
    ''' Icon index values returned by ImageIndexNoEntry and the GetImageIndex overloads; index 0,
    ''' the empty icon, is the fallback for every unmatched case.
    ''' </summary>
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 0   '未設定
    Private Const IMAGE_INDEX_Box As Integer = 1        'ボックス
    Private Const IMAGE_INDEX_Fax As Integer = 2        'ファクス
    Private Const IMAGE_INDEX_Ftp As Integer = 3        'FTP
    Private Const IMAGE_INDEX_Ifax As Integer = 4       'IFAX
    Private Const IMAGE_INDEX_Email As Integer = 5      'メール
    Private Const IMAGE_INDEX_Smb As Integer = 6        'SMB
    Private Const IMAGE_INDEX_GroupFax As Integer = 7   'グループファクス
    Private Const IMAGE_INDEX_GroupScan As Integer = 8  'グループ
    Private Const IMAGE_INDEX_ProgramFax As Integer = 9       'プログラムファクス
    Private Const IMAGE_INDEX_ProgramScan As Integer = 10     'プログラムスキャン
    Private Const IMAGE_INDEX_DELETE As Integer = 11   '削除
    'C73用
    ''' <summary>
    ''' 短縮 SIP-Fax
    ''' </summary>
    Private Const IMAGE_INDEX_AbbrSipFax As Integer = 12
    ''' <summary>
    ''' 短縮 IP Address-Fax
    ''' </summary>
    Private Const IMAGE_INDEX_AbbrIPAddressFax As Integer = 13
    ''' <summary>
    ''' プログラム SIP-Fax
    ''' </summary>
    Private Const IMAGE_INDEX_ProgramSipFax As Integer = 14
    ''' <summary>
    ''' プログラム IP Address-Fax
    ''' </summary>
    Private Const IMAGE_INDEX_ProgramIPAddressFax As Integer = 15
    ''' <summary>
    ''' プログラム　未設定
    ''' </summary>
    Private Const IMAGE_INDEX_ProgramNO_ENTRY As Integer = 16
    ''' <summary>
    ''' プログラム　グループ
    ''' </summary>
    Private Const IMAGE_INDEX_ProgramGroup As Integer = 17
    ''' <summary>
    ''' プログラム　短縮
    ''' </summary>
    Private Const IMAGE_INDEX_ProgramAbbr As Integer = 18
    ''' <summary>
    ''' プログラム WebDav
    ''' </summary>
    Private Const IMAGE_INDEX_ProgramWebDav As Integer = 19

    ''' <summary>
    ''' 短縮 WebDav
    ''' </summary>
    Private Const IMAGE_INDEX_AbbrWebDav As Integer = 20

#End Region

    ''' <summary>
    ''' アイコン画像リスト
    ''' </summary>
    Public ReadOnly Property Items() As ImageList
        Get
            ' Returns the control's own ImageList reference, so callers share this instance and
            ' changes made through it show wherever the control's images are used.
            Return imgSendMode
        End Get
    End Property

    ''' <summary>
    ''' 未設定イメージ番号
    ''' </summary>
    Public ReadOnly Property ImageIndexNoEntry() As Integer
        Get
            Return IMAGE_INDEX_NO_ENTRY
        End Get
    End Property

    ''' <summary>
    ''' 宛先イメージ番号取得
    ''' </summary>
    ''' <param name="objAbbr">宛先情報オブジェクト</param>
    ''' <returns>対応するイメージー番号</returns>
    Public Shared Function GetImageIndex(ByVal objAbbr As CAbbr) As Integer

        ' Default of index 0, which is also the result for a Registered flag, a NotRegistered mode
        ' or any unmatched mode.
        Dim strImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        With objAbbr

            ' The edit flag wins over the send mode, so a Deleted entry shows the delete icon (11)
            ' whatever its mode.
            Select Case .EditFlag
                Case EEditFlag.Deleted
                    strImageIndex = IMAGE_INDEX_DELETE
                Case EEditFlag.Registered
                    strImageIndex = IMAGE_INDEX_NO_ENTRY
                Case Else
                    ' Example: with a flag that is neither Deleted nor Registered, a
                    ' WhatIsMySendMode result of SendModeType.FTP yields index 3 and
                    ' SendModeType.Email yields index 5.
                    Select Case .WhatIsMySendMode()
                        Case SendModeType.Email
                            strImageIndex = IMAGE_INDEX_Email
                        Case SendModeType.FTP
                            strImageIndex = IMAGE_INDEX_Ftp
                        Case SendModeType.SMB
                            strImageIndex = IMAGE_INDEX_Smb
                        Case SendModeType.FAX
                            strImageIndex = IMAGE_INDEX_Fax
                        Case SendModeType.Box
                            strImageIndex = IMAGE_INDEX_Box
                        Case SendModeType.Ifax
                            strImageIndex = IMAGE_INDEX_Ifax
                        ' Unregistered plain entries use the general empty icon (0), while the
                        ' program-key overload uses a separate program empty icon.
                        Case SendModeType.NotRegistered
                            strImageIndex = IMAGE_INDEX_NO_ENTRY
                        Case IMAGE_INDEX_ProgramScan
                            strImageIndex = IMAGE_INDEX_NO_ENTRY
                        Case IMAGE_INDEX_AbbrIPAddressFax
                            strImageIndex = IMAGE_INDEX_AbbrSipFax
                        Case IMAGE_INDEX_ProgramSipFax
                            strImageIndex = IMAGE_INDEX_AbbrIPAddressFax
                        Case IMAGE_INDEX_ProgramIPAddressFax
                            strImageIndex = IMAGE_INDEX_AbbrWebDav
                        ' Unknown modes fall back to the empty icon instead of raising an error,
                        ' so new send modes show as blank until a case is added.
                        Case Else
                            strImageIndex = IMAGE_INDEX_NO_ENTRY
                    End Select

            End Select

        End With

        Return strImageIndex

    End Function

    ''' <summary>
    ''' グループ宛先イメージ番号取得
    ''' </summary>
    ''' <param name="objGroupAbbr">グループ宛先情報オブジェクト</param>
    ''' <returns>対応するイメージー番号</returns>
    Public Shared Function GetImageIndex(ByVal objGroupAbbr As CGroupAbbr) As Integer

        Dim strImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        With objGroupAbbr

            ' Same flag check as the other overloads: Deleted gives 11 and Registered gives 0
            ' before any group-specific choice.
            Select Case .EditFlag
                Case EEditFlag.Deleted
                    strImageIndex = IMAGE_INDEX_DELETE
                Case EEditFlag.Registered
                    strImageIndex = IMAGE_INDEX_NO_ENTRY
                Case Else
                    ' Groups have no per-mode icon, so every group with another flag maps to index
                    ' 8.
                    strImageIndex = IMAGE_INDEX_GroupScan
            End Select
        End With

        Return strImageIndex

    End Function

    ''' <summary>
    ''' プログラム宛先イメージ番号取得
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objProgramKey As CProgramKey) As Integer
        Dim strImageIndex As Integer = IMAGE_INDEX_NO_ENTRY

        With objProgramKey

            Select Case .EditFlag
                Case EEditFlag.Deleted
                    strImageIndex = IMAGE_INDEX_DELETE
                Case EEditFlag.Registered
                    strImageIndex = IMAGE_INDEX_NO_ENTRY
                Case Else
                    ' Program keys share the Email, FTP, SMB, FAX, Box and Ifax icons with plain
                    ' entries, but they also handle the Abbr and GroupAbbr modes.
                    Select Case .WhatIsMySendMode()
                        Case SendModeType.Email
                            strImageIndex = IMAGE_INDEX_Email
                        Case SendModeType.FTP
                            strImageIndex = IMAGE_INDEX_Ftp
                        Case SendModeType.SMB
                            strImageIndex = IMAGE_INDEX_Smb
                        Case SendModeType.FAX
                            strImageIndex = IMAGE_INDEX_Fax
                        Case SendModeType.Box
                            strImageIndex = IMAGE_INDEX_Box
                        Case SendModeType.Ifax
                            strImageIndex = IMAGE_INDEX_Ifax
                        Case SendModeType.NotRegistered
                            ' Unlike the plain-entry overload, an unregistered program key gets
                            ' the program-specific empty icon, index 16.
                            strImageIndex = IMAGE_INDEX_ProgramNO_ENTRY
                        Case IMAGE_INDEX_ProgramScan
                            strImageIndex = IMAGE_INDEX_NO_ENTRY
                        Case IMAGE_INDEX_AbbrIPAddressFax
                            strImageIndex = IMAGE_INDEX_ProgramSipFax
                        Case IMAGE_INDEX_ProgramSipFax
                            strImageIndex = IMAGE_INDEX_ProgramIPAddressFax
                        ' SendModeType.Abbr and SendModeType.GroupAbbr are handled only in this
                        ' overload and map to 18 and 17; a plain entry with those modes falls to
                        ' 0.
                        Case SendModeType.Abbr
                            strImageIndex = IMAGE_INDEX_ProgramAbbr
                        Case SendModeType.GroupAbbr
                            strImageIndex = IMAGE_INDEX_ProgramGroup
                        Case IMAGE_INDEX_ProgramIPAddressFax
                            strImageIndex = IMAGE_INDEX_ProgramWebDav
                        Case Else
                            strImageIndex = IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select

        End With

        Return strImageIndex
    End Function

End Class
End Namespace
