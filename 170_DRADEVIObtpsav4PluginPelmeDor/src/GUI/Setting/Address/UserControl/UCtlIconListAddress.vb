' Maps address-book entries to icon positions for an address list. Each shared GetImageIndex
' overload checks the entry's EditFlag first: an entry that is only referenced gets position 0 and
' a deleted one gets the delete icon. Otherwise CAbbr entries and program keys pick an icon by
' their send mode, and group entries always get one group icon. CAbbr entries and program keys use
' separate icons for some of the same send modes. Items exposes the ImageList these positions
' belong to, and ImageIndexNoEntry exposes the empty-entry position.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace GUI.Setting.Address.UserControl
Partial Public Class UCtlIconListAddress
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Positions of the icons used by the overloads below, and every overload returns one of these
    ''' values, so the images in Items have to keep this order.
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
    Private Const IMAGE_INDEX_AbbrSipFax As Integer = 12
    Private Const IMAGE_INDEX_AbbrIPAddressFax As Integer = 13
    Private Const IMAGE_INDEX_ProgramSipFax As Integer = 14
    Private Const IMAGE_INDEX_ProgramIPAddressFax As Integer = 15
    Private Const IMAGE_INDEX_ProgramNO_ENTRY As Integer = 16
    Private Const IMAGE_INDEX_ProgramGroup As Integer = 17
    Private Const IMAGE_INDEX_ProgramAbbr As Integer = 18
    ''' <summary>
    ''' Derived rather than literal: 15 + 4 = 19, which follows ProgramAbbr (18), and AbbrWebDav is
    ''' then 20; changing IMAGE_INDEX_ProgramIPAddressFax moves both WebDav icons.
    ''' </summary>
    Private Const IMAGE_INDEX_ProgramWebDav As Integer = IMAGE_INDEX_ProgramIPAddressFax + 4
    Private Const IMAGE_INDEX_AbbrWebDav As Integer = IMAGE_INDEX_ProgramWebDav + 1

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns the control's own image list object, so changes made through it affect this
    ''' control's images.
    ''' </summary>
    Public ReadOnly Property Items() As System.Windows.Forms.ImageList
        Get
            Return imgSendMode
        End Get
    End Property

    ''' <summary>
    ''' Instance view of the shared constant, so a caller holding the control can get the
    ''' empty-entry position without calling an overload.
    ''' </summary>
    Public ReadOnly Property ImageIndexNoEntry() As Integer
        Get
            Return IMAGE_INDEX_NO_ENTRY
        End Get
    End Property

    ''' <summary>
    ''' Shared, so an icon can be chosen without an instance of the control. A Nothing objAbbr
    ''' throws NullReferenceException when EditFlag is read.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objAbbr As DataObjectV62.Device.Address.CAbbr) As Integer
        Dim imageIndex As Integer = 0

        With objAbbr
            Select Case objAbbr.EditFlag
                ' The literal 0 equals IMAGE_INDEX_NO_ENTRY, so an entry that is only referenced
                ' looks the same as an empty one.
                Case Device.Common.CEnumDefine.EEditFlag.NotRegistered   '参照のみの場合
                    'メモリの確保とダイレクトエントリは flag では管理できない
                    imageIndex = 0
                ' Tested before the send mode, so a deleted entry shows the delete icon whatever
                ' its send mode.
                Case Device.Common.CEnumDefine.EEditFlag.Deleted   '削除の場合
                    imageIndex = IMAGE_INDEX_DELETE
                ' Any other flag, such as Appended or Modified, falls through to the send-mode
                ' icon, so added and changed entries look alike here.
                Case Else   '変更した場合
                    'なんどもリクエストを送信するので状態であらわしてしまう
                    Select Case .WhatIsMySendMode
                        Case Device.Common.CEnumDefine.SendModeType.Email
                            imageIndex = IMAGE_INDEX_Email  'Email
                        Case Device.Common.CEnumDefine.SendModeType.Ftp
                            imageIndex = IMAGE_INDEX_Ftp    'Ftp
                        Case Device.Common.CEnumDefine.SendModeType.Smb
                            imageIndex = IMAGE_INDEX_Smb    'Smb
                        Case Device.Common.CEnumDefine.SendModeType.Fax
                            imageIndex = IMAGE_INDEX_Fax    'Fax
                        Case Device.Common.CEnumDefine.SendModeType.Box
                            imageIndex = IMAGE_INDEX_Box    'Box
                        Case Device.Common.CEnumDefine.SendModeType.Ifax
                            imageIndex = IMAGE_INDEX_Ifax   'Ifax
                            'Add start 2013/03/04
                        Case Device.Common.CEnumDefine.SendModeType.WebDav
                            ' WebDav uses the CAbbr variant (20), not the program-key one (19).
                            imageIndex = IMAGE_INDEX_AbbrWebDav
                            'Add end 2013/03/04

                        Case Device.Common.CEnumDefine.SendModeType.NotRegistered
                            ' NotRegistered deliberately shares the empty-entry icon with unknown send
                            ' modes.
                            imageIndex = IMAGE_INDEX_NO_ENTRY

                            '--------------------Add Start 
                        Case Device.Common.CEnumDefine.SendModeType.SipFax
                            ' CAbbr entries use the Abbr fax icons (12 and 13), where program keys
                            ' use the Program ones (14 and 15).
                            imageIndex = IMAGE_INDEX_AbbrSipFax
                            '--------------------Add End 

                            'Add by 2015/01/06 start
                        Case Device.Common.CEnumDefine.SendModeType.IPAddressFax
                            imageIndex = IMAGE_INDEX_AbbrIPAddressFax
                            'Add by 2015/01/06 end

                        Case Else
                            ' A send mode not listed above shows as empty instead of raising an
                            ' error.
                            imageIndex = IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With

        Return imageIndex
    End Function

    ''' <summary>
    ''' Group entries have no send-mode check: every group that is neither only referenced nor
    ''' deleted gets the scan group icon (8).
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objGroupAbbr As DataObjectV62.Device.Address.CGroupAbbr) As Integer
        Dim imageIndex As Integer = 0

        With objGroupAbbr
            Select Case objGroupAbbr.EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.NotRegistered   '参照のみの場合
                    'メモリの確保やダイレクトエントリはflagでは管理できない
                    imageIndex = 0
                Case Device.Common.CEnumDefine.EEditFlag.Deleted   '削除の場合
                    imageIndex = IMAGE_INDEX_DELETE
                Case Else   '変更した場合
                    imageIndex = IMAGE_INDEX_GroupScan    'ScanGroup
            End Select
        End With

        Return imageIndex
    End Function

    ''' <summary>
    ''' Follows the CAbbr rules with the program-key icon set, and also covers keys whose send mode
    ''' is Abbr or GroupAbbr, which get 18 and 17.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objProgramKey As DataObjectV62.Device.Address.CProgramKey) As Integer
        Dim imageIndex As Integer = 0

        With objProgramKey
            Select Case objProgramKey.EditFlag
                Case Device.Common.CEnumDefine.EEditFlag.NotRegistered   '参照のみの場合
                    'メモリの確保やダイレクトエントリはflagでは管理できない
                    imageIndex = 0
                Case Device.Common.CEnumDefine.EEditFlag.Deleted   '削除の場合
                    imageIndex = IMAGE_INDEX_DELETE
                Case Else   '変更した場合
                    Select Case .WhatIsMySendMode
                        Case Device.Common.CEnumDefine.SendModeType.Email
                            imageIndex = IMAGE_INDEX_Email  'Email
                        Case Device.Common.CEnumDefine.SendModeType.Ftp
                            imageIndex = IMAGE_INDEX_Ftp    'Ftp
                        Case Device.Common.CEnumDefine.SendModeType.Smb
                            imageIndex = IMAGE_INDEX_Smb    'Smb
                        Case Device.Common.CEnumDefine.SendModeType.Fax
                            imageIndex = IMAGE_INDEX_Fax    'Fax
                        Case Device.Common.CEnumDefine.SendModeType.Box
                            imageIndex = IMAGE_INDEX_Box    'Box
                        Case Device.Common.CEnumDefine.SendModeType.Ifax
                            imageIndex = IMAGE_INDEX_Ifax   'Ifax
                        Case Device.Common.CEnumDefine.SendModeType.NotRegistered
                            ' A NotRegistered send mode gets the program-key empty icon (16),
                            ' where the CAbbr overload uses 0 for the same mode.
                            imageIndex = IMAGE_INDEX_ProgramNO_ENTRY
                        Case Device.Common.CEnumDefine.SendModeType.None    'ProgramScan
                            ' None shows as an empty entry (0), not as
                            ' IMAGE_INDEX_ProgramScan.
                            imageIndex = 0

                            'Chg by 2015/01/06 start
                        Case Device.Common.CEnumDefine.SendModeType.SipFax
                            imageIndex = IMAGE_INDEX_ProgramSipFax
                            'Chg by 2015/01/06 end

                            'Add by 2015/01/06 start
                        Case Device.Common.CEnumDefine.SendModeType.IPAddressFax
                            imageIndex = IMAGE_INDEX_ProgramIPAddressFax
                            'Add by 2015/01/06 end

                        Case Device.Common.CEnumDefine.SendModeType.Abbr
                            imageIndex = IMAGE_INDEX_ProgramAbbr
                        Case Device.Common.CEnumDefine.SendModeType.GroupAbbr
                            imageIndex = IMAGE_INDEX_ProgramGroup

                        Case Device.Common.CEnumDefine.SendModeType.WebDav
                            imageIndex = IMAGE_INDEX_ProgramWebDav


                        ' Send modes not listed fall back to 0, the same as None.
                        Case Else
                            imageIndex = 0

                    End Select
            End Select
        End With

        Return imageIndex
    End Function

End Class

End Namespace
