' Picks the icon shown for an address-book entry: abbreviated dials (CAbbr), group dials
' (CGroupAbbr) and program keys (CProgramKey). Each GetImageIndex overload checks the entry's edit
' flag first. A not-registered entry gets index 0 and a deleted one gets 11. Any other group dial
' always gets 8, while abbreviated dials and program keys are looked up by their send-mode number.
' Items hands out the designer's image list, and the shared overloads return integers from 0 to 20
' that the private constants at the end of the class name.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address

Namespace GUI.Setting.Address.UserControl
Public Class UCtlIconListAddress

    Public Sub New()
        InitializeComponent()
    End Sub

    '''--------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Icon Image Liste
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------------------
    Public ReadOnly Property Items() As System.Windows.Forms.ImageList
        Get
            ' The image-list reference itself is returned, so any change a caller makes to the
            ' list is seen by this control too.
            Return Me.imgSendMode
        End Get
    End Property

    ''' <summary>
    ''' No Entry Icon Image 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ImageIndexNoEntry() As Integer
        Get
            ' Exposes the private constant 0 to outside code, which cannot read the constant
            ' directly.
            Return UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
        End Get
    End Property

    ''' <summary>
    ''' Witch Image Type
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetImageIndex(ByVal objAbbr As CAbbr) As Integer
        ' Starting at 0 means any flag or send mode the cases below do not match falls back to the
        ' no-entry icon.
        Dim ImageIndex As Integer = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY

        'Get Edit Flag
        With objAbbr
            ' The edit flag is checked before the send mode, so a deleted entry shows the delete
            ' icon (11) whatever its send mode is.
            Select Case .EditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    ImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ImageIndex = UCtlIconListAddress.IMAGE_INDEX_DELETE

                Case Else
                    'Get SendMode
                    Select Case .WhatIsMySendMode
                        ' Send modes 0 to 5 map to fixed indexes that match the constant names: 0
                        ' to 5 (Email), 1 to 3 (Ftp), 2 to 6 (Smb), 3 to 2 (Fax), 4 to 1 (Box) and
                        ' 5 to 4 (Ifax).
                        Case 0
                            ImageIndex = 5
                        Case 1
                            ImageIndex = 3
                        Case 2
                            ImageIndex = 6
                        Case 3
                            ImageIndex = 2
                        Case 4
                            ImageIndex = 1
                        Case 5
                            ImageIndex = 4
                        Case 9
                            ImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                        ' These case labels reuse icon constants as send-mode values. Mode 10
                        ' gives 0, mode 13 gives 12, mode 14 gives 13 and mode 15 gives 20, the
                        ' AbbrWebDav icon. Renumbering a constant therefore changes which mode
                        ' matches as well as which icon is returned.
                        Case UCtlIconListAddress.IMAGE_INDEX_ProgramScan
                            ImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                        Case UCtlIconListAddress.IMAGE_INDEX_AbbrIPAddressFax
                            ImageIndex = UCtlIconListAddress.IMAGE_INDEX_AbbrSipFax
                        Case UCtlIconListAddress.IMAGE_INDEX_ProgramSipFax ' IP-FAX対応
                            ImageIndex = UCtlIconListAddress.IMAGE_INDEX_AbbrIPAddressFax  ' IP-FAX対応
                        Case UCtlIconListAddress.IMAGE_INDEX_ProgramIPAddressFax
                            ImageIndex = UCtlIconListAddress.IMAGE_INDEX_AbbrWebDav
                        Case Else
                            ImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With

        Return ImageIndex
    End Function

    ''' <summary>
    ''' Witch Image Type
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetImageIndex(ByVal objGroupAbbr As CGroupAbbr) As Integer
        Dim ImageIndex As Integer = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY

        'Get Edit Flag
        With objGroupAbbr
            Select Case .EditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    ImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ImageIndex = UCtlIconListAddress.IMAGE_INDEX_DELETE

                ' Any group dial that is neither not registered nor deleted gets 8, the value that
                ' IMAGE_INDEX_GroupScan names, whatever its contents.
                Case Else
                    'Group Dial
                    ImageIndex = 8
            End Select
        End With

        Return ImageIndex
    End Function

    ''' <summary>
    ''' Witch Image Type
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetImageIndex(ByVal objProgramKey As CProgramKey) As Integer
        Dim ImageIndex As Integer = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY

        'Get Edit Flag
        With objProgramKey
            Select Case .EditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    ImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ImageIndex = UCtlIconListAddress.IMAGE_INDEX_DELETE

                Case Else
                    'Get SendMode
                    Select Case .WhatIsMySendMode
                        ' Modes 0 to 5 use the same mapping as the abbreviated-dial overload. The
                        ' program-key differences are that mode 9 gives 16 rather than 0, and mode
                        ' 13 gives 14 rather than 12.
                        Case 0
                            ImageIndex = 5
                        Case 1
                            ImageIndex = 3
                        Case 2
                            ImageIndex = 6
                        Case 3
                            ImageIndex = 2
                        Case 4
                            ImageIndex = 1
                        Case 5
                            ImageIndex = 4
                        Case 9
                            ImageIndex = 16
                        ' As in the abbreviated-dial overload, the constants serve as mode values
                        ' here. For a program key, mode 14 gives 15 and mode 15 gives 19, the
                        ' ProgramWebDav icon.
                        Case UCtlIconListAddress.IMAGE_INDEX_ProgramScan
                            ImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                        Case UCtlIconListAddress.IMAGE_INDEX_AbbrIPAddressFax
                            ImageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramSipFax
                        Case UCtlIconListAddress.IMAGE_INDEX_ProgramSipFax ' IP-FAX対応
                            ImageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramIPAddressFax
                        ' Select Case takes the first label that matches, and every label in this
                        ' block is a distinct number, so placing modes 6 and 7 after mode 14 does
                        ' not change the result: mode 6 gives 18 and mode 7 gives 17.
                        Case 6
                            ImageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramAbbr
                        Case 7
                            ImageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramGroup
                        Case UCtlIconListAddress.IMAGE_INDEX_ProgramIPAddressFax
                            ImageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramWebDav
                        Case Else
                            ImageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With

        Return ImageIndex
    End Function

    ''' <summary>
    ''' These constants name the values the overloads return. Several of them also act as send-mode
    ''' case labels, so editing one here moves both a matched mode and a returned icon.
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
    Private Const IMAGE_INDEX_ProgramSipFax As Integer = 14 ' IP-ADDRESS FAX対応
    Private Const IMAGE_INDEX_ProgramIPAddressFax As Integer = 15 ' IP-ADDRESS FAX対応
    Private Const IMAGE_INDEX_ProgramNO_ENTRY As Integer = 16
    Private Const IMAGE_INDEX_ProgramGroup As Integer = 17
    Private Const IMAGE_INDEX_ProgramAbbr As Integer = 18
    Private Const IMAGE_INDEX_ProgramWebDav As Integer = 19
    Private Const IMAGE_INDEX_AbbrWebDav As Integer = 20
End Class
End Namespace
