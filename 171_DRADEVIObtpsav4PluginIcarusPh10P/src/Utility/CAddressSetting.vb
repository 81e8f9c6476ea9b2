' Clears every abbreviated-dial, group and program-key slot of an edited address back to defaults,
' and sets each cleared slot's EditFlag to Deleted or NotRegistered. Each of the three passes
' walks the edited collection in order and pairs each item by position with the same index in the
' matching collection of the original address. That original value decides the flag for errored
' items. Items that are neither errored nor entries are left untouched. A separate helper rewrites
' the SMB host of an address-info object in place.
Option Explicit On
Option Strict Off

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address

Namespace Utility
    Public Class CAddressSetting

        ''' <summary>
        ''' The three passes touch disjoint collections, so their order does not matter. The
        ''' original address must hold collections at least as long as, and aligned with, the edited
        ''' ones.
        ''' </summary>
        Public Shared Sub AllClear(ByVal objAddress As DataObjectV65.Device.CAddress, ByVal objOriginalAddress As DataObjectV65.Device.CAddress)

            AllClearAbbr(objAddress.AbbrCollection, objOriginalAddress.AbbrCollection)

            AllClearGroupAbbr(objAddress.GroupAbbrCollection, objOriginalAddress.GroupAbbrCollection)

            AllClearProgramKey(objAddress.ProgramKeyCollection, objOriginalAddress.ProgramKeyCollection)

        End Sub

        ''' <summary>
        ''' For each errored or entry item, SetDefault(False) runs before EditFlag is assigned, so
        ''' the flag set here is the final one.
        ''' </summary>
        Private Shared Sub AllClearAbbr(ByVal objAbbrCollection As CAbbrCollection, ByVal objAbbrOriginalCollection As CAbbrCollection)

            Dim index As Integer = 0
            For Each objAbbr As DataObjectV65.Device.Address.CAbbr In objAbbrCollection

                With objAbbr
                    If .IsError() Then
                        ' ERROR -> DEFAULT
                        .SetDefault(False)
                        ' The item's own entry state is unreliable once it is in error, so the
                        ' original decides. For example, if item 3 errors and original item 3 was
                        ' an entry, it becomes Deleted; otherwise it becomes NotRegistered.
                        If objAbbrOriginalCollection.Item(index).IsEntry Then
                            .EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Else
                            .EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        End If
                    ElseIf .IsEntry Then
                        ' ENTRY
                        .SetDefault(False)
                        ' A flag of Appended becomes NotRegistered; any other flag, including NotRegistered, becomes
                        ' Deleted.
                        Select Case .EditFlag
                            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                                .EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                .EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                        End Select
                    End If
                End With

                ' Index advances for every item, including those left unchanged, so it always
                ' equals the For Each position used for the lookup in the original.
                index = index + 1
            Next
        End Sub

        ''' <summary>
        ''' Applies the same error and entry rules as the abbreviated-dial pass, against the group
        ''' collections.
        ''' </summary>
        Private Shared Sub AllClearGroupAbbr(ByVal objGroupAbbrCollection As CGroupAbbrCollection, ByVal objGroupAbbrOriginalCollection As CGroupAbbrCollection)

            Dim index As Integer = 0
            For Each objGroupAbbr As DataObjectV65.Device.Address.CGroupAbbr In objGroupAbbrCollection

                With objGroupAbbr
                    If .IsError() Then
                        ' ERROR -> DEFAULT
                        .SetDefault(False)
                        If objGroupAbbrOriginalCollection.Item(index).IsEntry Then
                            .EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Else
                            .EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        End If
                    ElseIf .IsEntry Then
                        ' ENTRY
                        .SetDefault(False)
                        ' An item appended only during this edit was never registered, so clearing
                        ' it yields NotRegistered rather than Deleted.
                        Select Case .EditFlag
                            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                                .EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                .EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                        End Select
                    End If
                End With

                index = index + 1
            Next
        End Sub

        ''' <summary>
        ''' Applies the same error and entry rules as the other passes, against the program-key
        ''' collections.
        ''' </summary>
        Private Shared Sub AllClearProgramKey(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal objProgramKeyOriginalCollection As CProgramKeyCollection)

            Dim index As Integer = 0
            For Each objProgramKey As DataObjectV65.Device.Address.CProgramKey In objProgramKeyCollection

                With objProgramKey
                    If .IsError Then
                        ' ERROR -> DEFAULT
                        .SetDefault(False)
                        ' The positional match depends on both program-key collections listing
                        ' keys in the same order.
                        If objProgramKeyOriginalCollection.Item(index).IsEntry Then
                            .EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Else
                            .EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        End If
                    ElseIf .IsEntry Then
                        ' ENTRY
                        .SetDefault(False)
                        Select Case .EditFlag
                            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                                .EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                .EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                        End Select
                    End If
                End With

                index = index + 1
            Next
        End Sub

        ''' <summary>
        ''' Mutates the passed object directly and returns nothing; only the SMB host field changes.
        ''' </summary>
        Public Shared Sub UpdateSmbData(ByVal oAddressinfo As DataObjectV65.Device.Address.Parameter.CAddressInfo)
            ' Assigns the converted host back to the same field, so calling this twice has the
            ' same effect as calling it once.
            oAddressinfo.SmbMode.Host = CStringUtil.ConvertToUpper(oAddressinfo.SmbMode.Host)
        End Sub
    End Class
End Namespace
