' Turns address book entries into icon numbers. Each of the three shared GetImageIndex overloads
' takes one entry type: a single address, a group address or a program key. Each checks the
' entry's edit flag first, so unregistered and deleted entries get fixed icons whatever their
' content, and only then looks at the send mode. Items hands out the designer's imgSendMode list.
' ImageIndexNoEntry exposes the no-entry number, so callers need not know the private constants.
#Region "Imports"

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address

#End Region

Namespace GUI.Setting.Address.UserControl
Public Class UCtlIconListAddress

#Region "Definition"

    ''' <summary>
    ''' Fixed icon numbers from 0 to 20, one per constant and none repeated; every GetImageIndex
    ''' overload returns only values from this set.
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
    Private Const IMAGE_INDEX_ProgramWebDav As Integer = 19
    Private Const IMAGE_INDEX_AbbrWebDav As Integer = 20
#End Region

#Region "Members"

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Property"

    ''' <summary>
    ''' Image List
    ''' </summary>
    Public ReadOnly Property Items() As ImageList
        Get
            ' Returns the same ImageList object the control holds, so changes made through it
            ' affect this control's list.
            Return Me.imgSendMode
        End Get
    End Property

    ''' <summary>
    ''' Image Index No Entry
    ''' </summary>
    Public ReadOnly Property ImageIndexNoEntry() As Integer
        Get
            ' Gives the value 0, which the overloads return both for unregistered entries and for
            ' send modes they do not map.
            Return IMAGE_INDEX_NO_ENTRY
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Get Image Index
    ''' </summary>
    ''' <param name="objAbbr">object Address</param>
    ''' <returns>Integer</returns>
    ''' <remarks>Get Image Index</remarks>
    Public Shared Function GetImageIndex(ByVal objAbbr As CAbbr) As Integer

        ' Each branch of the Select below assigns this, so the Integer default of 0 is never what
        ' decides the result.
        Dim objImageIndx As Integer

        With objAbbr
            ' The edit flag wins over the send mode: a deleted entry whose send mode is Email gets
            ' 11, not 5.
            Select Case .EditFlag
                Case EEditFlag.NotRegistered
                    objImageIndx = IMAGE_INDEX_NO_ENTRY
                Case EEditFlag.Deleted
                    objImageIndx = IMAGE_INDEX_DELETE
                Case Else
                    ' Reached only for entries that are neither NotRegistered nor Deleted; for
                    ' example, a modified entry with send mode Fax yields 2.
                    Select Case .WhatIsMySendMode()
                        Case SendModeType.Email
                            objImageIndx = IMAGE_INDEX_Email
                        Case SendModeType.Ftp
                            objImageIndx = IMAGE_INDEX_Ftp
                        Case SendModeType.Smb
                            objImageIndx = IMAGE_INDEX_Smb
                        Case SendModeType.Fax
                            objImageIndx = IMAGE_INDEX_Fax
                        Case SendModeType.Box
                            objImageIndx = IMAGE_INDEX_Box
                        Case SendModeType.Ifax
                            objImageIndx = IMAGE_INDEX_Ifax
                        Case SendModeType.Ifax
                            objImageIndx = IMAGE_INDEX_NO_ENTRY
                        Case IMAGE_INDEX_ProgramScan
                            objImageIndx = IMAGE_INDEX_NO_ENTRY
                        Case IMAGE_INDEX_AbbrIPAddressFax
                            objImageIndx = IMAGE_INDEX_AbbrSipFax
                        Case IMAGE_INDEX_ProgramSipFax
                            objImageIndx = IMAGE_INDEX_AbbrIPAddressFax
                        Case IMAGE_INDEX_ProgramIPAddressFax
                            objImageIndx = IMAGE_INDEX_AbbrWebDav
                        ' Any send mode not matched above falls back to 0, the same icon as an
                        ' unregistered entry.
                        Case Else
                            objImageIndx = IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With

        Return objImageIndx
    End Function

    ''' <summary>
    ''' Get Image Index
    ''' </summary>
    ''' <param name="objGroupAbbr">object Group Address</param>
    ''' <returns>Integer</returns>
    ''' <remarks>Get Image Index</remarks>
    Public Shared Function GetImageIndex(ByVal objGroupAbbr As CGroupAbbr) As Integer
        ' Group entries never consult a send mode; only the edit flag picks between three icons.
        Dim objImageIndx As Integer

        With objGroupAbbr
            Select Case .EditFlag
                Case EEditFlag.NotRegistered
                    objImageIndx = IMAGE_INDEX_NO_ENTRY
                Case EEditFlag.Deleted
                    objImageIndx = IMAGE_INDEX_DELETE
                Case Else
                    ' Every edit state other than NotRegistered and Deleted gives 8. Within this
                    ' overload 7 is never returned.
                    objImageIndx = IMAGE_INDEX_GroupScan
            End Select
        End With

        Return objImageIndx
    End Function

    ''' <summary>
    ''' Get Image Index
    ''' </summary>
    ''' <param name="objProgramKey">object Program Key</param>
    ''' <returns>Integer</returns>
    ''' <remarks>Get Image Index</remarks>
    Public Shared Function GetImageIndex(ByVal objProgramKey As CProgramKey) As Integer
        ' Follows the same two-step order as the single-address overload: edit flag first, then
        ' send mode.
        Dim objImageIndx As Integer

        With objProgramKey
            Select Case .EditFlag
                Case EEditFlag.NotRegistered
                    objImageIndx = IMAGE_INDEX_NO_ENTRY
                Case EEditFlag.Deleted
                    objImageIndx = IMAGE_INDEX_DELETE
                Case Else
                    ' The first six send modes map to the same icons as for a single address. For
                    ' example, a program key in Ftp mode gives 3. The Abbr and GroupAbbr cases
                    ' below are extra, so a key whose mode is Abbr gets 18 and GroupAbbr gets 17.
                    Select Case .WhatIsMySendMode()
                        Case SendModeType.Email
                            objImageIndx = IMAGE_INDEX_Email
                        Case SendModeType.Ftp
                            objImageIndx = IMAGE_INDEX_Ftp
                        Case SendModeType.Smb
                            objImageIndx = IMAGE_INDEX_Smb
                        Case SendModeType.Fax
                            objImageIndx = IMAGE_INDEX_Fax
                        Case SendModeType.Box
                            objImageIndx = IMAGE_INDEX_Box
                        Case SendModeType.Ifax
                            objImageIndx = IMAGE_INDEX_Ifax
                        Case SendModeType.Ifax
                            objImageIndx = IMAGE_INDEX_ProgramNO_ENTRY
                        Case IMAGE_INDEX_ProgramScan
                            objImageIndx = IMAGE_INDEX_NO_ENTRY
                        Case IMAGE_INDEX_AbbrIPAddressFax
                            objImageIndx = IMAGE_INDEX_ProgramSipFax
                        Case IMAGE_INDEX_ProgramSipFax
                            objImageIndx = IMAGE_INDEX_ProgramIPAddressFax
                        Case SendModeType.Abbr
                            objImageIndx = IMAGE_INDEX_ProgramAbbr
                        Case SendModeType.GroupAbbr
                            objImageIndx = IMAGE_INDEX_ProgramGroup
                        Case IMAGE_INDEX_ProgramIPAddressFax
                            objImageIndx = IMAGE_INDEX_ProgramWebDav
                        Case Else
                            ' Unmatched send modes get 0 here too, not the separate 16 constant.
                            objImageIndx = IMAGE_INDEX_NO_ENTRY
                    End Select
            End Select
        End With

        ' The result is always one of the constants above, so a caller can use it directly against
        ' the list from Items.
        Return objImageIndx
    End Function

#End Region

End Class
End Namespace
