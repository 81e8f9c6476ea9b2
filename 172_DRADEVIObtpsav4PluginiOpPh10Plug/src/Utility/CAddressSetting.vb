Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.base

Namespace Utility
Public Class CAddressSetting

    ''' <summary>
    ''' Gọi các function để xóa các phần tử Error và Entry đồng thời trả trạng thái về lúc đầu
    ''' </summary>
    Public Shared Sub AllClear(ByVal objAddress As CAddress, ByVal objOriginalAddress As CAddress)
        ' Each collection is paired only with the same kind of collection from the original
        ' address book.
        AllClearAbbr(objAddress.AbbrCollection(), objOriginalAddress.AbbrCollection)
        AllClearGroupAbbr(objAddress.GroupAbbrCollection, objOriginalAddress.GroupAbbrCollection)
        AllClearProgramKey(objAddress.ProgramKeyCollection, objOriginalAddress.ProgramKeyCollection)
    End Sub

    ''' <summary>
    ''' Chuyển các Abbr trạng thái Error và Entry về lúc đầu
    ''' </summary>
    Private Shared Sub AllClearAbbr(ByVal objAbbrCollection As CAbbrCollection, ByVal objAbbrOriginalCollection As CAbbrCollection)
        Dim i As Integer = 0
        Dim objAbbr As DataObjectV40.Device.Address.CAbbr
        For Each objAbbr In objAbbrCollection
            ' Items that are neither error nor entry are left unchanged.
            With objAbbr
                If .IsError Then
                    ' EditFlag is assigned after SetDefault, so the flag chosen below is the one
                    ' the item keeps.
                    .SetDefault(False)
                    ' Items are matched only by position. The original collection needs at least
                    ' as many items, in the same order. An error item goes to Deleted if the
                    ' original item was an entry, otherwise to NotRegistered.
                    If objAbbrOriginalCollection(i).IsEntry() Then
                        .EditFlag = EEditFlag.Deleted
                    Else
                        .EditFlag = EEditFlag.NotRegistered
                    End If
                ElseIf .IsEntry Then
                    .SetDefault(False)
                    Select Case .EditFlag
                        ' An Appended flag goes back to NotRegistered. Every other flag on an entry item,
                        ' including NotRegistered, becomes Deleted.
                        Case EEditFlag.Appended
                            .EditFlag = EEditFlag.NotRegistered
                        Case Else
                            .EditFlag = EEditFlag.Deleted
                    End Select
                End If
            End With
            ' Advanced for every item, whatever its state, so i always matches the position of
            ' objAbbr in the original collection.
            i += 1
        Next
    End Sub

    ''' <summary>
    ''' Chuyển các GroupAbbr trạng thái Error và Entry về lúc đầu
    ''' </summary>
    Private Shared Sub AllClearGroupAbbr(ByVal objGroupAbbrCollection As CGroupAbbrCollection, ByVal objGroupAbbrOriginalCollection As CGroupAbbrCollection)
        Dim i As Integer = 0
        Dim objGroupAbbr As DataObjectV40.Device.Address.CGroupAbbr
        For Each objGroupAbbr In objGroupAbbrCollection
            With objGroupAbbr
                If .IsError Then
                    .SetDefault(False)
                    ' Uses the same positional pairing and flag rules as AllClearAbbr.
                    If objGroupAbbrOriginalCollection(i).IsEntry() Then
                        .EditFlag = EEditFlag.Deleted
                    Else
                        .EditFlag = EEditFlag.NotRegistered
                    End If
                ElseIf .IsEntry Then
                    .SetDefault(False)
                    Select Case .EditFlag
                        Case EEditFlag.Appended
                            .EditFlag = EEditFlag.NotRegistered
                        Case Else
                            .EditFlag = EEditFlag.Deleted
                    End Select
                End If
            End With
            i += 1
        Next
    End Sub

    ''' <summary>
    ''' Chuyển các ProgramKey trạng thái Error và Entry về lúc đầu
    ''' </summary>
    Private Shared Sub AllClearProgramKey(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal objProgramKeyOriginalCollection As CProgramKeyCollection)
        Dim i As Integer = 0
        Dim objProgramKey As DataObjectV40.Device.Address.CProgramKey
        For Each objProgramKey In objProgramKeyCollection
            With objProgramKey
                If .IsError Then
                    .SetDefault(False)
                    ' Uses the same positional pairing and flag rules as AllClearAbbr.
                    If objProgramKeyOriginalCollection(i).IsEntry() Then
                        .EditFlag = EEditFlag.Deleted
                    Else
                        .EditFlag = EEditFlag.NotRegistered
                    End If
                ElseIf .IsEntry Then
                    .SetDefault(False)
                    Select Case .EditFlag
                        Case EEditFlag.Appended
                            .EditFlag = EEditFlag.NotRegistered
                        Case Else
                            .EditFlag = EEditFlag.Deleted
                    End Select
                End If
            End With
            i += 1
        Next
    End Sub

    ''' <summary>
    ''' Change data to upper case.
    ''' </summary>
    Public Shared Sub UpdateSmbData(ByVal oAddressinfo As CAddressInfo)

        'Update host.
        oAddressinfo.SmbMode.Host = CStringUtil.ConvertToUpper(oAddressinfo.SmbMode.Host)

    End Sub

End Class
End Namespace
