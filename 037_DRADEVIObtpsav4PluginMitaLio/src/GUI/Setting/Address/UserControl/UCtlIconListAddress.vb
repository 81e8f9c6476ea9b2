' Maps address-book entries (individual entries, group entries and program keys) to positions in
' this control's imgSendMode image list, so a list can show one icon per entry. Each shared
' GetImageIndex overload checks the entry's EditFlag first: not registered gives the empty-slot
' icon and deleted gives the delete icon. Any other flag falls through to an icon chosen by send
' mode, or to the one fixed group icon. Callers take the ImageList from Items and an index from
' GetImageIndex. Each index is only right while the images in imgSendMode keep the order these
' constants assume.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace GUI.Setting.Address.UserControl
    Public Class UCtlIconListAddress
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' Each constant is a position in imgSendMode, so moving or inserting an image there shows
        ''' the wrong icon without any error. Names with a Program prefix are used only for program
        ''' keys.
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
        ''' The code refers to this as IMAGE_INDEX_Delete; Visual Basic names ignore case, so that
        ''' is this constant.
        ''' </summary>
        Private Const IMAGE_INDEX_DELETE As Integer = 11
        Private Const IMAGE_INDEX_AbbrSipFax As Integer = 12
        Private Const IMAGE_INDEX_AbbrIPAddressFax As Integer = 13
        Private Const IMAGE_INDEX_ProgramSipFax As Integer = 14
        Private Const IMAGE_INDEX_ProgramIPAddressFax As Integer = 15
        Private Const IMAGE_INDEX_ProgramNO_ENTRY As Integer = 16
        Private Const IMAGE_INDEX_ProgramGroup As Integer = 17
        Private Const IMAGE_INDEX_ProgramAbbr As Integer = 18
        Private Const IMAGE_INDEX_ProgramWebDav As Integer = 19
        Private Const IMAGE_INDEX_AbbrWebDav As Integer = 20

        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' イメージリストを取得する
        ''' <remarks>
        ''' </remarks>
        ''' </summary>
        ''' <returns name=imgSendMode>
        ''' </returns>
        Public ReadOnly Property Items() As ImageList
            Get
                ' Callers need this list and the indexes below to come from the same control
                ' definition for the icons to match.
                Return imgSendMode
            End Get
        End Property
        ''' <summary>
        ''' エントリーなしのイメージインデックスを取得する
        ''' <remarks>
        ''' </remarks>
        ''' </summary>
        ''' <returns name=imgSendMode>
        ''' </returns>
        Public ReadOnly Property ImageIndexNoEntry() As Integer
            Get
                ' Lets a caller pick the empty-slot icon for a row that has no entry object to
                ' pass to GetImageIndex.
                Return IMAGE_INDEX_NO_ENTRY
            End Get
        End Property

        ''' <summary>
        ''' 個別宛先表の表示すべきイメージインデックスを取得する
        ''' <remarks>
        ''' </remarks>
        ''' </summary>
        ''' <returns name=objAbbr>
        ''' </returns>
        Public Shared Function GetImageIndex(ByVal objAbbr As CAbbr) As Integer
            ' Every branch below assigns index, so this starting value is never what gets
            ' returned.
            Dim index As Integer = IMAGE_INDEX_NO_ENTRY
            With objAbbr
                ' The edit state is checked before the send mode, so a deleted e-mail entry shows
                ' icon 11, not 5.
                Select Case .EditFlag
                    Case EEditFlag.NotRegistered
                        index = IMAGE_INDEX_NO_ENTRY
                    Case EEditFlag.Deleted
                        index = IMAGE_INDEX_Delete
                    ' Every edit state other than NotRegistered and Deleted reaches the send-mode
                    ' check and gets the same icon.
                    Case Else
                        Select Case .WhatIsMySendMode
                            Case SendModeType.Email
                                index = IMAGE_INDEX_Email
                            Case SendModeType.FTP
                                index = IMAGE_INDEX_Ftp
                            Case SendModeType.SMB
                                index = IMAGE_INDEX_Smb
                            Case SendModeType.Fax
                                index = IMAGE_INDEX_Fax
                            Case SendModeType.BOX
                                index = IMAGE_INDEX_Box
                            Case SendModeType.IFax
                                index = IMAGE_INDEX_Ifax
                            Case SendModeType.NotRegistered
                                index = IMAGE_INDEX_NO_ENTRY
                            ' Individual SIP and IP-address fax entries use icons 12 and 13, not
                            ' the program icons 14 and 15 that program keys get for the same
                            ' modes.
                            Case SendModeType.SipFax
                                index = IMAGE_INDEX_AbbrSipFax
                            Case SendModeType.IPAddressFax
                                index = IMAGE_INDEX_AbbrIPAddressFax
                            Case SendModeType.WebDav
                                index = IMAGE_INDEX_AbbrWebDav
                            ' Send modes not listed here, such as Abbr or GroupAbbr, show the
                            ' empty-slot icon 0.
                            Case Else
                                index = IMAGE_INDEX_NO_ENTRY
                        End Select
                End Select
            End With
            Return index
        End Function

        ''' <summary>
        ''' グループ宛先表の表示すべきイメージインデックスを取得する
        ''' <remarks>
        ''' </remarks>
        ''' </summary>
        ''' <returns name=objGroupAbbr>
        ''' </returns>
        Public Shared Function GetImageIndex(ByVal objGroupAbbr As CGroupAbbr) As Integer
            ' A group's members and send modes are not looked at; only its edit state picks the
            ' icon.
            Dim index As Integer = IMAGE_INDEX_NO_ENTRY
            With objGroupAbbr
                Select Case .EditFlag
                    Case EEditFlag.NotRegistered
                        index = IMAGE_INDEX_NO_ENTRY
                    Case EEditFlag.Deleted
                        index = IMAGE_INDEX_Delete
                    Case Else
                        ' Every group that is registered and not deleted gets the same icon, 8.
                        index = IMAGE_INDEX_GroupScan
                End Select
            End With
            Return index
        End Function

        ''' <summary>
        ''' プログラムの表示すべきイメージインデックスを取得する
        ''' <remarks>
        ''' </remarks>
        ''' </summary>
        ''' <returns name=objProgramKey>
        ''' </returns>
        Public Shared Function GetImageIndex(ByVal objProgramKey As CProgramKey) As Integer
            ' Follows the same order as the individual-entry overload, but several send modes map
            ' to program-only icons.
            Dim index As Integer = IMAGE_INDEX_NO_ENTRY
            With objProgramKey
                Select Case .EditFlag
                    Case EEditFlag.NotRegistered
                        index = IMAGE_INDEX_NO_ENTRY
                    Case EEditFlag.Deleted
                        index = IMAGE_INDEX_Delete
                    Case Else
                        Select Case .WhatIsMySendMode
                            Case SendModeType.Email
                                index = IMAGE_INDEX_Email
                            Case SendModeType.FTP
                                index = IMAGE_INDEX_Ftp
                            Case SendModeType.SMB
                                index = IMAGE_INDEX_Smb
                            Case SendModeType.Fax
                                index = IMAGE_INDEX_Fax
                            Case SendModeType.BOX
                                index = IMAGE_INDEX_Box
                            Case SendModeType.IFax
                                index = IMAGE_INDEX_Ifax
                            Case SendModeType.NotRegistered
                                ' Program keys have their own no-entry icon, distinct from the
                                ' empty-slot icon 0 that EEditFlag.NotRegistered gives.
                                index = IMAGE_INDEX_ProgramNO_ENTRY
                            Case SendModeType.SipFax
                                index = IMAGE_INDEX_ProgramSipFax
                            Case SendModeType.IPAddressFax
                                index = IMAGE_INDEX_ProgramIPAddressFax
                            ' A program key that points at an individual entry gets icon 18, and
                            ' one that points at a group gets icon 17. The individual-entry
                            ' overload has no case for either mode.
                            Case SendModeType.Abbr
                                index = IMAGE_INDEX_ProgramAbbr
                            Case SendModeType.GroupAbbr
                                index = IMAGE_INDEX_ProgramGroup
                            Case SendModeType.WebDav
                                index = IMAGE_INDEX_ProgramWebDav
                            ' Any send mode not listed falls back to the shared empty-slot icon 0,
                            ' not to the program no-entry icon 16.
                            Case Else
                                index = IMAGE_INDEX_NO_ENTRY
                        End Select
                End Select
            End With
            Return index
        End Function

    End Class
End Namespace
