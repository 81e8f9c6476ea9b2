' Clears every abbreviation, group abbreviation and program key entry of an address, and
' upper-cases the SMB host name. AllClear is the entry point. It passes each edited collection,
' with its matching collection from the original address, to one of three private helpers that
' share the same rules. Each helper marks the entries it clears with an edit flag: Deleted if the
' device holds the entry, or NotRegistered if it does not. The helpers pair items by position, so
' each original collection must hold at least as many items as the edited one, in the same order.
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device

Namespace Utility
    Public Class CAddressSetting

        Public Shared Sub AllClear(ByVal objAddress As Device.CAddress, _
                                   ByVal objOriginalAddress As Device.CAddress)
            AllClearAbbr(objAddress.AbbrCollection, objOriginalAddress.AbbrCollection)
            AllClearGroupAbbr(objAddress.GroupAbbrCollection, objOriginalAddress.GroupAbbrCollection)
            AllClearProgramKey(objAddress.ProgramKeyCollection, objOriginalAddress.ProgramKeyCollection)

        End Sub

        Private Shared Sub AllClearAbbr(ByVal objAbbrCollection As Device.Address.CAbbrCollection, _
                                        ByVal objAbbrOriginalCollection As Device.Address.CAbbrCollection)

            ' For Each gives no index, so i counts along with the loop to find the original item
            ' at the same position.
            Dim i As Integer = 0
            For Each objAbbr As Device.Address.CAbbr In objAbbrCollection
                ' For an item in error, the original item's IsEntry decides the flag, not this
                ' item's own state. For example, if item 3 errs and original item 3 is registered,
                ' item 3 becomes Deleted; otherwise it becomes NotRegistered.
                If objAbbr.IsError = True Then
                    objAbbr.SetDefault(False)
                    If objAbbrOriginalCollection.Item(i).IsEntry = True Then
                        objAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                    Else
                        objAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End If
                ElseIf objAbbr.IsEntry = True Then
                    objAbbr.SetDefault(False)
                    ' An appended entry, which the device does not hold, is only emptied; any other
                    ' registered entry is set to be deleted from the device.
                    Select Case objAbbr.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Appended
                            objAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        Case Else
                            objAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                    End Select

                End If
                ' This only drops the loop's local reference; the item stays in the collection
                ' with its new flag.
                objAbbr = Nothing
                i = i + 1
            Next

        End Sub

        ''' <summary>
        ''' Applies the same error, registration and Appended rules as AllClearAbbr to group
        ''' abbreviations, with the same positional pairing.
        ''' </summary>
        Private Shared Sub AllClearGroupAbbr(ByVal objGroupAbbrCollection As Device.Address.CGroupAbbrCollection, _
                                             ByVal objGroupAbbrOriginalCollection As Device.Address.CGroupAbbrCollection)

            Dim i As Integer = 0
            For Each objGroupAbbr As Device.Address.CGroupAbbr In objGroupAbbrCollection
                If objGroupAbbr.IsError = True Then
                    objGroupAbbr.SetDefault(False)
                    If objGroupAbbrOriginalCollection.Item(i).IsEntry = True Then
                        objGroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                    Else
                        objGroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End If
                ElseIf objGroupAbbr.IsEntry = True Then
                    objGroupAbbr.SetDefault(False)
                    Select Case objGroupAbbr.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Appended
                            objGroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        Case Else
                            objGroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                    End Select

                End If
                objGroupAbbr = Nothing
                i = i + 1
            Next

        End Sub

        ''' <summary>
        ''' Applies the same rules as AllClearAbbr to program keys, pairing each key with the
        ''' original key at the same position.
        ''' </summary>
        Private Shared Sub AllClearProgramKey(ByVal objProgramKeyCollection As Device.Address.CProgramKeyCollection, _
                                              ByVal objProgramKeyOriginalCollection As Device.Address.CProgramKeyCollection)

            Dim i As Integer = 0
            For Each objProgramKey As Device.Address.CProgramKey In objProgramKeyCollection
                If objProgramKey.IsError = True Then
                    objProgramKey.SetDefault(False)
                    If objProgramKeyOriginalCollection.Item(i).IsEntry = True Then
                        objProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                    Else
                        objProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End If
                ElseIf objProgramKey.IsEntry = True Then
                    objProgramKey.SetDefault(False)
                    Select Case objProgramKey.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Appended
                            objProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        Case Else
                            objProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                    End Select
                End If
                objProgramKey = Nothing
                i = i + 1
            Next

        End Sub

        ''' <summary>
        ''' Overwrites the host in place with its upper-case form, so later code reads the converted
        ''' value from the same SmbMode object.
        ''' </summary>
        Public Shared Sub UpdateSmbData(ByVal oAddressinfo As Device.Address.Parameter.CAddressInfo)
            oAddressinfo.SmbMode.Host = CStringUtil.ConvertToUpper(oAddressinfo.SmbMode.Host)
        End Sub
    End Class
End Namespace
