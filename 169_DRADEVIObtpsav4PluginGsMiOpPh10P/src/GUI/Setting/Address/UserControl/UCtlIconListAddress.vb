' Turns address-book entries into positions in the image list that Items returns, so the list can
' show an icon for each entry. Each GetImageIndex overload looks at the entry's edit flag first.
' NotRegistered gives the empty icon and Deleted gives the delete icon. Only for other flags do
' the entry and program-key overloads look at the send mode, while any other group entry gets one
' fixed group icon. Any case that is not listed falls back to index 0.
Namespace GUI.Setting.Address.UserControl
Public Class UCtlIconListAddress

#Region "Constant"

    ''' <summary>
    ''' These numbers are positions in the image list returned by Items. Index 0 is also what every
    ''' GetImageIndex overload returns when no other case matches.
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
    ''' The delete icon sits at 11, between the program icons, so the numbers are not grouped by
    ''' kind. A new icon takes the next free number, 21, rather than being inserted and shifting the
    ''' others.
    ''' </summary>
    Private Const IMAGE_INDEX_DELETE As Integer = 11
    Private Const IMAGE_INDEX_AbbrSipFax As Integer = 12
    Private Const IMAGE_INDEX_AbbrIPAddressFax As Integer = 13
    Private Const IMAGE_INDEX_ProgramSipFax As Integer = 14
    Private Const IMAGE_INDEX_ProgramIPAddressFax As Integer = 15
    ''' <summary>
    ''' This is returned only by the program-key overload, when its send mode is NotRegistered. The
    ''' edit flag NotRegistered and the send mode None still give 0.
    ''' </summary>
    Private Const IMAGE_INDEX_ProgramNO_ENTRY As Integer = 16
    Private Const IMAGE_INDEX_ProgramGroup As Integer = 17
    Private Const IMAGE_INDEX_ProgramAbbr As Integer = 18

    Private Const IMAGE_INDEX_ProgramWebDav As Integer = 19
    Private Const IMAGE_INDEX_AbbrWebDav As Integer = 20


#End Region
#Region "public property"
    ''' <summary>
    ''' The image list whose positions the constants above refer to.
    ''' </summary>
    Public ReadOnly Property Items() As ImageList
        Get
            Return imgSendMode
        End Get
    End Property
    ''' <summary>
    ''' Gives callers the empty-entry index 0, since the constant itself is private.
    ''' </summary>
    Public ReadOnly Property ImageIndexNoEntry() As Int32
        Get
            Return IMAGE_INDEX_NO_ENTRY
        End Get
    End Property
#End Region
#Region "public function"

    ''' <summary>
    ''' The edit flag is checked before the send mode, so a Deleted entry shows 11 whatever its send
    ''' mode is. For example, a Modified entry with send mode FTP skips the outer cases and gets 3.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objAbbr As DataObjectV345.Device.Address.CAbbr) As Integer
        Dim iRet As Integer = IMAGE_INDEX_NO_ENTRY
        With objAbbr
            Select Case .EditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    iRet = IMAGE_INDEX_NO_ENTRY
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    iRet = IMAGE_INDEX_DELETE
                Case Else
                    ' The send mode is read only when the edit flag is neither NotRegistered nor
                    ' Deleted. Modes not listed here, such as Abbr or GroupAbbr, reach Case Else
                    ' and give 0.
                    Select Case .WhatIsMySendMode()
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.EMAIL
                            iRet = IMAGE_INDEX_Email
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.FTP
                            iRet = IMAGE_INDEX_Ftp
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.SMB
                            iRet = IMAGE_INDEX_Smb
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.FAX
                            iRet = IMAGE_INDEX_Fax
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.BOX
                            iRet = IMAGE_INDEX_Box
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.Ifax
                            iRet = IMAGE_INDEX_Ifax
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.NotRegistered
                            iRet = IMAGE_INDEX_NO_ENTRY
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.None
                            iRet = IMAGE_INDEX_NO_ENTRY
                        ' For an address entry, SipFax, IPAddressFax and WEBDAV give the entry
                        ' icons 12, 13 and 20. The program-key overload gives 14, 15 and 19 for
                        ' the same modes.
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.SipFax
                            iRet = IMAGE_INDEX_AbbrSipFax
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                            iRet = IMAGE_INDEX_AbbrIPAddressFax
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.WEBDAV
                            iRet = IMAGE_INDEX_AbbrWebDav
                        Case Else
                            iRet = IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With
        Return iRet
    End Function

    ''' <summary>
    ''' A group entry's send mode is never read. Any edit flag other than NotRegistered or Deleted
    ''' gives the group icon 8.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objGroupAbbr As DataObjectV345.Device.Address.CGroupAbbr) As Integer
        Dim iRet As Integer = IMAGE_INDEX_NO_ENTRY
        With objGroupAbbr
            Select Case .EditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    iRet = IMAGE_INDEX_NO_ENTRY
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    iRet = IMAGE_INDEX_DELETE
                Case Else
                    iRet = IMAGE_INDEX_GroupScan
            End Select
        End With
        Return iRet
    End Function

    ''' <summary>
    ''' Program keys use the same flag-first order. Email, FTP, SMB, FAX, BOX and Ifax give the same
    ''' icons as address entries, but NotRegistered, SipFax, IPAddressFax and WEBDAV get program
    ''' icons instead.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objProgramKey As DataObjectV345.Device.Address.CProgramKey) As Integer
        Dim iRet As Integer = IMAGE_INDEX_NO_ENTRY
        With objProgramKey
            Select Case .EditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    iRet = IMAGE_INDEX_NO_ENTRY
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    iRet = IMAGE_INDEX_DELETE
                Case Else
                    Select Case .WhatIsMySendMode()
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.EMAIL
                            iRet = IMAGE_INDEX_Email
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.FTP
                            iRet = IMAGE_INDEX_Ftp
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.SMB
                            iRet = IMAGE_INDEX_Smb
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.FAX
                            iRet = IMAGE_INDEX_Fax
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.BOX
                            iRet = IMAGE_INDEX_Box
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.Ifax
                            iRet = IMAGE_INDEX_Ifax
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.NotRegistered
                            ' Here, unlike the address overload, the send mode NotRegistered gives
                            ' 16, while None still gives 0.
                            iRet = IMAGE_INDEX_ProgramNO_ENTRY
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.None
                            iRet = IMAGE_INDEX_NO_ENTRY
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.SipFax
                            iRet = IMAGE_INDEX_ProgramSipFax
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                            iRet = IMAGE_INDEX_ProgramIPAddressFax
                        ' The send modes Abbr and GroupAbbr give 18 and 17 only in this overload.
                        ' The address-entry overload sends them to 0.
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.Abbr
                            iRet = IMAGE_INDEX_ProgramAbbr
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.GroupAbbr
                            iRet = IMAGE_INDEX_ProgramGroup
                        Case DataObjectV345.Device.Common.CEnumDefine.SendModeType.WEBDAV
                            iRet = IMAGE_INDEX_ProgramWebDav
                        Case Else
                            iRet = IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With
        Return iRet
    End Function

#End Region
End Class
End Namespace
