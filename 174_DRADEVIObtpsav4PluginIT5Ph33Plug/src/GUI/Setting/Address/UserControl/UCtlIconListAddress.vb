' Picks an icon position for an address-book entry. Three shared GetImageIndex overloads accept a
' single abbreviated address, a group, or a program key. Each checks the entry's edit flag first
' and looks at its send mode only when the flag is neither Appended nor Deleted. The private
' constants are the only source of these positions, so outside callers use ImageIndexNoEntry for
' the blank icon and Items for the image list itself.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine

Namespace GUI.Setting.Address.UserControl
    Public Class UCtlIconListAddress

#Region "Constants"

    ''' <summary>
    ''' Each constant is a fixed icon position. The values run from 0 to 20 with no gaps or repeats,
    ''' so changing one changes the icon that every matching entry shows.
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
    ''' <summary>
    ''' All three overloads return this index for an entry whose edit flag is Deleted, whatever its
    ''' send mode.
    ''' </summary>
    Private Const IMAGE_INDEX_DELETE As Integer = 11
    '20140521 ADD START
    Private Const IMAGE_INDEX_AbbrSipFax As Integer = 12
    Private Const IMAGE_INDEX_AbbrIPAddressFax As Integer = 13
    Private Const IMAGE_INDEX_ProgramSipFax As Integer = 14
    Private Const IMAGE_INDEX_ProgramIPAddressFax As Integer = 15
    '20140521 ADD END
    '20140707 ADD START
    Private Const IMAGE_INDEX_ProgramNO_ENTRY As Integer = 16
    '20140707 ADD END
    '20140718 ADD START
    Private Const IMAGE_INDEX_ProgramGroup As Integer = 17
    Private Const IMAGE_INDEX_ProgramAbbr As Integer = 18
    '20140718 ADD END
    '20151105 ADD START
    'Icon追加
    Private Const IMAGE_INDEX_ProgramWebDav As Integer = 19
    Private Const IMAGE_INDEX_AbbrWebDav As Integer = 20
    '20151105 ADD E N D

#End Region

#Region "Method and Properties"

    '20140521 ADD START
    '改修内容:Address type “IP address fax”追加
    Public Overloads Shared Function GetImageIndex(ByVal objAbbr As CAbbr) As Integer
        ' Starts at 0, the no-entry index, and every branch below overwrites it.
        Dim nIndex As Integer = 0

        With objAbbr
            ' Edit state outranks send mode, so an Appended entry shows the no-entry icon before
            ' its send mode is read. Passing Nothing throws here, when EditFlag is read.
            Select Case .EditFlag
                Case EEditFlag.Appended
                    nIndex = IMAGE_INDEX_NO_ENTRY
                Case EEditFlag.Deleted
                    nIndex = IMAGE_INDEX_DELETE
                Case Else
                    Select Case .WhatIsMySendMode
                        Case SendModeType.Email
                            nIndex = IMAGE_INDEX_Email
                        Case SendModeType.Ftp
                            nIndex = IMAGE_INDEX_Ftp
                        Case SendModeType.Smb
                            nIndex = IMAGE_INDEX_Smb
                        Case SendModeType.Fax
                            nIndex = IMAGE_INDEX_Fax
                        Case SendModeType.Box
                            nIndex = IMAGE_INDEX_Box
                        Case SendModeType.Ifax
                            nIndex = IMAGE_INDEX_Ifax
                        ' NotRegistered and None share the no-entry icon with Appended entries.
                        Case SendModeType.NotRegistered
                            nIndex = IMAGE_INDEX_NO_ENTRY
                        Case SendModeType.None
                            ' 開発中
                            nIndex = IMAGE_INDEX_NO_ENTRY
                        Case SendModeType.SipFax
                            nIndex = IMAGE_INDEX_AbbrSipFax
                            '改修内容:Address type “IP address fax”追加
                        Case SendModeType.IPAddressFax
                            nIndex = IMAGE_INDEX_AbbrIPAddressFax
                            '20151105 ADD START
                            'Icon追加
                        Case SendModeType.WebDav
                            nIndex = IMAGE_INDEX_AbbrWebDav
                            '20151105 ADD E N D
                        Case Else
                            nIndex = IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With

        Return nIndex
    End Function
    '20140521 ADD END

    Public Overloads Shared Function GetImageIndex(ByVal objGroupAbbr As CGroupAbbr) As Integer
        Dim nIndex As Integer

        With objGroupAbbr
            Select Case .EditFlag
                Case EEditFlag.Appended
                    nIndex = IMAGE_INDEX_NO_ENTRY
                Case EEditFlag.Deleted
                    nIndex = IMAGE_INDEX_DELETE
                ' A group that is neither Appended nor Deleted always returns 8, whatever its send
                ' function, so this overload can only return 0, 11 or 8.
                Case Else
                    'グループの場合は、送信機能に関係なく固定に
                    nIndex = IMAGE_INDEX_GroupScan

            End Select
        End With

        Return nIndex
    End Function

    '20140521 ADD START
    '改修内容:Address type “IP address fax”追加
    Public Overloads Shared Function GetImageIndex(ByVal objProgramKey As CProgramKey) As Integer
        Dim nIndex As Integer = 0

        With objProgramKey
            Select Case .EditFlag
                Case EEditFlag.Appended
                    nIndex = IMAGE_INDEX_NO_ENTRY
                Case EEditFlag.Deleted
                    nIndex = IMAGE_INDEX_DELETE
                Case Else
                    ' Same order as the address overload, but several modes map to program icons.
                    ' For example, a key whose flag is neither Appended nor Deleted and whose mode
                    ' is WebDav returns 19, while a CAbbr with WebDav returns 20.
                    Select Case .WhatIsMySendMode
                        Case SendModeType.Email
                            nIndex = IMAGE_INDEX_Email
                        Case SendModeType.Ftp
                            nIndex = IMAGE_INDEX_Ftp
                        Case SendModeType.Smb
                            nIndex = IMAGE_INDEX_Smb
                        Case SendModeType.Fax
                            nIndex = IMAGE_INDEX_Fax
                        Case SendModeType.Box
                            nIndex = IMAGE_INDEX_Box
                        Case SendModeType.Ifax
                            nIndex = IMAGE_INDEX_Ifax
                            '20140707 ADD START
                        Case SendModeType.NotRegistered
                            nIndex = IMAGE_INDEX_ProgramNO_ENTRY
                            '20140707 ADD END
                        Case SendModeType.None
                            ' 開発中
                            nIndex = IMAGE_INDEX_NO_ENTRY
                        Case SendModeType.SipFax
                            nIndex = IMAGE_INDEX_ProgramSipFax
                        Case SendModeType.IPAddressFax
                            nIndex = IMAGE_INDEX_ProgramIPAddressFax
                            '20140718 ADD START
                        Case SendModeType.Abbr
                            ' A program key can point to a single address or to a group, and each
                            ' has its own icon (18 and 17); the address overload has no such
                            ' cases.
                            nIndex = IMAGE_INDEX_ProgramAbbr
                        Case SendModeType.GroupAbbr
                            nIndex = IMAGE_INDEX_ProgramGroup
                            '20140718 ADD END
                            '20151105 ADD START
                            'Icon追加
                        Case SendModeType.WebDav
                            nIndex = IMAGE_INDEX_ProgramWebDav
                            '20151105 ADD E N D
                        Case Else
                            nIndex = IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With

        Return nIndex
    End Function
    '20140521 ADD END

    Public ReadOnly Property Items() As ImageList
        Get
            ' Returns the control's imgSendMode list, which callers pair with the indices the
            ' GetImageIndex overloads return.
            Return imgSendMode
        End Get
    End Property

    ''' <summary>
    ''' Gives instance callers the no-entry index 0 without exposing the private constants.
    ''' </summary>
    Public ReadOnly Property ImageIndexNoEntry() As Integer
        Get
            Return IMAGE_INDEX_NO_ENTRY
        End Get
    End Property

#End Region

End Class
End Namespace
