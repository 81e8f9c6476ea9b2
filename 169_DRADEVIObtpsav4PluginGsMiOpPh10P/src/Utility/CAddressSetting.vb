' Clears the abbreviation, group abbreviation and program key entries of an address, and
' upper-cases its SMB host name. AllClear passes each collection, together with the matching
' collection from the original address, to a helper, and all three helpers apply the same rules.
' Each cleared entry is reset with SetDefault(False). Its EditFlag then records whether stored
' data must be deleted or whether there was nothing registered. The original collections are read
' by position, so they must line up with the current ones item for item.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Namespace Utility
Public Class CAddressSetting
    ''' <summary>
    ''' Setting parameter AllClear
    ''' </summary>
    ''' <param name="objAddress">Address value</param>
    ''' <param name="objOriginalAddress">Original Address Value</param>
    Public Shared Sub AllClear(ByVal objAddress As Device.CAddress, ByVal objOriginalAddress As Device.CAddress)
        'Abbr
        AllClearAbbr(objAddress.AbbrCollection, objOriginalAddress.AbbrCollection)
        'GroupAbbr
        AllClearGroupAbbr(objAddress.GroupAbbrCollection, objOriginalAddress.GroupAbbrCollection)
        'ProgramKey
        AllClearProgramKey(objAddress.ProgramKeyCollection, objOriginalAddress.ProgramKeyCollection)
    End Sub

    ''' <summary>
    ''' Setting parameter AllClear
    ''' </summary>
    ''' <param name="objAbbrCollection">Abbr value</param>
    ''' <param name="objAbbrOriginalCollection">OriginalAbbr Value</param>
    Private Shared Sub AllClearAbbr(ByVal objAbbrCollection As Device.Address.CAbbrCollection, ByVal objAbbrOriginalCollection As Device.Address.CAbbrCollection)
        ' Counts the position of the current item so the entry at the same index in the original
        ' collection can be checked. The original collection must have an item at every index this
        ' loop reaches.
        Dim iCounter As Integer = 0
        For Each objColl As Device.Address.CAbbr In objAbbrCollection
            With objColl
                ' Errored entries are always reset, whatever their own IsEntry value. Their flag
                ' comes from the original data instead, because the errored state does not show
                ' whether anything was stored.
                If .IsError Then
                    'Initialize all Errors
                    .SetDefault(False)

                    ' If the original held an entry, it is flagged Deleted so the stored value
                    ' gets removed. Otherwise it is flagged NotRegistered, because there is
                    ' nothing stored to delete.
                    If objAbbrOriginalCollection(iCounter).IsEntry = True Then
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                    Else
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End If
                Else
                    ' Entries that are neither errored nor filled in are skipped, so their
                    ' EditFlag stays unchanged.
                    If .IsEntry Then
                        .SetDefault(False)

                        ' An entry flagged Appended was only added in this edit, so clearing it
                        ' simply returns it to NotRegistered. An entry with any other flag becomes
                        ' Deleted. For example, Appended becomes NotRegistered, while every other
                        ' flag becomes Deleted.
                        Select Case .EditFlag
                            Case Device.Common.CEnumDefine.EEditFlag.Appended
                                .EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                .EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                        End Select

                    End If
                End If
            End With
            ' Incremented for every item, skipped ones included, so the index stays aligned with
            ' the original collection.
            iCounter = iCounter + 1
        Next
    End Sub
    ''' <summary>
    ''' Setting parameter AllClear
    ''' </summary>
    ''' <param name="objGroupAbbrCollection">GroupAbbr value</param>
    ''' <param name="objGroupAbbrOriginalCollection">OriginalGroupAbbr Value</param>
    Private Shared Sub AllClearGroupAbbr(ByVal objGroupAbbrCollection As Device.Address.CGroupAbbrCollection, ByVal objGroupAbbrOriginalCollection As Device.Address.CGroupAbbrCollection)
        ' Applies the same index pairing and flag rules as the abbreviation loop, here to group
        ' abbreviations.
        Dim iCounter As Integer = 0
        For Each objColl As Device.Address.CGroupAbbr In objGroupAbbrCollection
            With objColl
                If .IsError Then
                    'Initialize all Errors
                    .SetDefault(False)

                    If objGroupAbbrOriginalCollection(iCounter).IsEntry = True Then
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                    Else
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End If
                Else
                    If .IsEntry Then
                        .SetDefault(False)

                        Select Case .EditFlag
                            Case Device.Common.CEnumDefine.EEditFlag.Appended
                                .EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                .EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                        End Select

                    End If
                End If
            End With
            iCounter = iCounter + 1
        Next
    End Sub
    ''' <summary>
    ''' Setting parameter AllClear
    ''' </summary>
    ''' <param name="objProgramKeyCollection">ProgramKey value</param>
    ''' <param name="objProgramKeyOriginalCollection">OriginalProgramKey Value</param>
    Private Shared Sub AllClearProgramKey(ByVal objProgramKeyCollection As Device.Address.CProgramKeyCollection, ByVal objProgramKeyOriginalCollection As Device.Address.CProgramKeyCollection)
        ' Applies the same index pairing and flag rules as the abbreviation loop, here to program
        ' keys.
        Dim iCounter As Integer = 0
        For Each objColl As Device.Address.CProgramKey In objProgramKeyCollection
            With objColl
                If .IsError Then
                    'Initialize all Errors
                    .SetDefault(False)

                    If objProgramKeyOriginalCollection(iCounter).IsEntry = True Then
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                    Else
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End If
                Else
                    If .IsEntry Then
                        .SetDefault(False)

                        Select Case .EditFlag
                            Case Device.Common.CEnumDefine.EEditFlag.Appended
                                .EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                .EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                        End Select

                    End If
                End If
            End With
            iCounter = iCounter + 1
        Next
    End Sub

    ' 2013.03.28 Add Start 420
    ''' <summary>
    ''' Update Smb data
    ''' </summary>
    ''' <param name="oAddressinfo">Address data</param>
    Public Shared Sub UpdateSmbData(ByVal oAddressinfo As Device.Address.Parameter.CAddressInfo)

        ' Replaces the SMB host with its upper-case form, so the stored value does not depend on
        ' the case used when it was entered.
        oAddressinfo.SmbMode.Host = CStringUtil.ConvertToUpper(oAddressinfo.SmbMode.Host)

    End Sub
    ' 2013.03.28 Add End 420

End Class
End Namespace
