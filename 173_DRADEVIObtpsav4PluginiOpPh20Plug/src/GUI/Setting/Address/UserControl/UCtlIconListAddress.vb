' Supplies the icons for address-book entries: an image list held by the control, plus shared
' lookups that turn an abbreviated address, a group or a program key into a position in that list.
' Each lookup checks the entry's edit state first, so unregistered and deleted entries get their
' own icons whatever they send by. Only otherwise does a lookup look at the send mode. Because the
' lookups are shared, callers can work out an index without an instance and then read the image
' from the list exposed by Items. Any send mode a lookup does not name falls back to the no-entry
' icon.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine
Namespace GUI.Setting.Address.UserControl
Public Class UCtlIconListAddress

    ''' <summary>
    ''' These are icon positions: each value picks an image by its place, so the images behind Items
    ''' must stay in this order. Position 0 is the empty-slot icon that every lookup falls back to.
    ''' </summary>
    Const IMAGE_INDEX_NO_ENTRY As Integer = 0
    Const IMAGE_INDEX_Box As Integer = 1
    Const IMAGE_INDEX_Fax As Integer = 2
    Const IMAGE_INDEX_Ftp As Integer = 3
    Const IMAGE_INDEX_Ifax As Integer = 4
    Const IMAGE_INDEX_Email As Integer = 5
    Const IMAGE_INDEX_Smb As Integer = 6
    Const IMAGE_INDEX_GroupFax As Integer = 7
    Const IMAGE_INDEX_GroupScan As Integer = 8
    Const IMAGE_INDEX_ProgramFax As Integer = 9
    Const IMAGE_INDEX_ProgramScan As Integer = 10
    Const IMAGE_INDEX_DELETE As Integer = 11
    Const IMAGE_INDEX_AbbrSipFax As Integer = 12
    Const IMAGE_INDEX_AbbrIPAddressFax As Integer = 13
    Const IMAGE_INDEX_ProgramSipFax As Integer = 14
    Const IMAGE_INDEX_ProgramIPAddressFax As Integer = 15
    Const IMAGE_INDEX_ProgramNO_ENTRY As Integer = 16
    Const IMAGE_INDEX_ProgramGroup As Integer = 17
    Const IMAGE_INDEX_ProgramAbbr As Integer = 18
    Const IMAGE_INDEX_ProgramWebDav As Integer = 19
    Const IMAGE_INDEX_AbbrWebDav As Integer = 20

    ''' --------------------------------------
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' --------------------------------------
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public ReadOnly Property Items() As ImageList
        Get
            ' Hands back the control's own ImageList object, so anything a caller adds or removes
            ' also changes what this control shows.
            Return Me.imgSendMode
        End Get
    End Property
    Public ReadOnly Property ImageIndexNoEntry() As Integer
        Get
            ' Lets callers that hold an instance learn the fallback position 0 without reaching
            ' the private constants.
            Return IMAGE_INDEX_NO_ENTRY
        End Get
    End Property
    ' 2010.08.25 ChangeIcon Date + Bin Start
    Public Shared Function GetImageIndex(ByVal objAbbr As CAbbr) As Integer
        ' Every branch below assigns a value, so this 0 never survives; it only gives the variable
        ' a definite starting value.
        Dim iimageIndex As Integer = 0
        With objAbbr
            ' The edit state wins over the send mode; for example, an Email entry flagged Deleted
            ' returns 11, not 5.
            Select Case .EditFlag

                Case EEditFlag.NotRegistered
                    iimageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                Case EEditFlag.Deleted
                    iimageIndex = UCtlIconListAddress.IMAGE_INDEX_DELETE
                Case Else
                    Select Case .WhatIsMySendMode

                        Case SendModeType.Email
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_Email
                        Case SendModeType.Ftp
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_Ftp
                        Case SendModeType.Smb
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_Smb
                        Case SendModeType.Fax
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_Fax
                        Case SendModeType.Box
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_Box
                        Case SendModeType.Ifax
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_Ifax
                        ' Both an unregistered mode and no mode at all show the empty-slot icon 0
                        ' here, unlike the program-key lookup.
                        Case SendModeType.NotRegistered, SendModeType.None
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                            ' v3.2 Fax sip
                        Case SendModeType.SipFax
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_AbbrIPAddressFax
                        Case SendModeType.IPAddressFax
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_AbbrSipFax
                        Case SendModeType.WebDav
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_AbbrWebDav
                            ' ----------------------------------------
                        Case Else
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                    End Select

            End Select
        End With
        Return iimageIndex

    End Function
    ' 2010.08.25 ChangeIcon Date + Bin End
    Public Shared Function GetImageIndex(ByVal objGroupAbbr As CGroupAbbr) As Integer
        Dim iimageIndex As Integer = 0
        With objGroupAbbr
            ' Only the edit state decides a group's icon; its send mode is never read.
            Select Case .EditFlag

                Case EEditFlag.NotRegistered
                    iimageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                Case EEditFlag.Deleted
                    iimageIndex = UCtlIconListAddress.IMAGE_INDEX_DELETE
                Case Else
                    ' 8 is the value of IMAGE_INDEX_GroupScan, so every group that is neither
                    ' unregistered nor deleted shows that one icon.
                    iimageIndex = 8
            End Select
        End With
        Return iimageIndex

    End Function
    ''' <summary>
    ''' Follows the same edit-state-first rule as the address lookup, but also names the Abbr,
    ''' GroupAbbr and WebDav modes, which map to the program icons 18, 17 and 19.
    ''' </summary>
    Public Shared Function GetImageIndex(ByVal objProgramKey As CProgramKey) As Integer
        Dim iimageIndex As Integer = 0
        With objProgramKey
            Select Case .EditFlag

                Case EEditFlag.NotRegistered
                    iimageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                Case EEditFlag.Deleted
                    iimageIndex = UCtlIconListAddress.IMAGE_INDEX_DELETE
                Case Else

                    Select Case .WhatIsMySendMode

                        Case SendModeType.Email
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_Email
                        Case SendModeType.Ftp
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_Ftp
                        Case SendModeType.Smb
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_Smb
                        Case SendModeType.Fax
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_Fax
                        Case SendModeType.Box
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_Box
                        Case SendModeType.Ifax
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_Ifax
                        ' An unregistered program key shows the program-specific empty icon 16,
                        ' while None still shows the plain 0; for example, a key whose edit flag
                        ' is Modified and whose mode is NotRegistered returns 16.
                        Case SendModeType.NotRegistered
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramNO_ENTRY
                        Case SendModeType.None
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                        Case SendModeType.SipFax
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramIPAddressFax
                        Case SendModeType.IPAddressFax
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramSipFax
                        Case SendModeType.Abbr
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramAbbr
                        Case SendModeType.GroupAbbr
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramGroup
                        Case SendModeType.WebDav
                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_ProgramWebDav

                        ' Any other mode falls back to the plain empty-slot icon 0.
                        Case Else

                            iimageIndex = UCtlIconListAddress.IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With
        Return iimageIndex

    End Function

End Class
End Namespace
