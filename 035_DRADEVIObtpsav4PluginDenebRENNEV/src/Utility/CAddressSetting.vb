' Resets every abbreviation, group abbreviation and program key slot of an address object and
' gives each touched slot an edit flag, judged against a parallel original copy of the same
' address; it also upper-cases an SMB host name. AllClear is the entry point and hands each
' collection, with its matching original collection, to a private helper. The three helpers share
' one set of rules and pair working and original items purely by position, so both collections
' must list the same slots in the same order.
Namespace Utility
    Public Class CAddressSetting

        ''' <summary>
        ''' Both objects are needed; the original is only read, to choose the flag for slots that
        ''' are currently in error.
        ''' </summary>
        Public Shared Sub AllClear(ByVal objAddress As DataObjectV71.Device.CAddress, ByVal objOriginalAddress As DataObjectV71.Device.CAddress)
            ' 個別に処理
            CAddressSetting.AllClearAbbr(objAddress.AbbrCollection, objOriginalAddress.AbbrCollection)
            CAddressSetting.AllClearGroupAbbr(objAddress.GroupAbbrCollection, objOriginalAddress.GroupAbbrCollection)
            CAddressSetting.AllClearProgramKey(objAddress.ProgramKeyCollection, objOriginalAddress.ProgramKeyCollection)
        End Sub

        ''' <summary>
        ''' Walks the working collection with a running index nCnt, so item k is checked against
        ''' original item k; the original must hold at least as many items. Slots that are neither
        ''' in error nor an entry are left unchanged.
        ''' </summary>
        Private Shared Sub AllClearAbbr(ByVal objAbbrCollection As DataObjectV71.Device.Address.CAbbrCollection,
                                        ByVal objAbbrOriginalCollection As DataObjectV71.Device.Address.CAbbrCollection)
            Dim nCnt As Integer = 0
            For Each objAbbr As DataObjectV71.Device.Address.CAbbr In objAbbrCollection
                ' An error slot is reset and flagged by what the original held: if original slot 3
                ' was an entry, slot 3 becomes Modified; if it was empty, slot 3 becomes Appended.
                If objAbbr.IsError Then
                    objAbbr.SetDefault(False)
                    If objAbbrOriginalCollection.Item(nCnt).IsEntry Then
                        objAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    Else
                        objAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                    End If
                ElseIf objAbbr.IsEntry Then
                    objAbbr.SetDefault(False)
                    ' For an entry slot, the current flag decides the new one: Deleted becomes
                    ' Appended, and any other flag, including Appended, becomes Modified.
                    Select Case objAbbr.EditFlag
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                            objAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case Else
                            objAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    End Select
                End If
                objAbbr = Nothing
                ' The index advances in step with For Each, which keeps the pairing with the
                ' original collection.
                nCnt += 1
            Next
        End Sub

        ''' <summary>
        ''' The same rules as AllClearAbbr, applied to group abbreviations.
        ''' </summary>
        Private Shared Sub AllClearGroupAbbr(ByVal objGroupAbbrCollection As DataObjectV71.Device.Address.CGroupAbbrCollection,
                                        ByVal objGroupAbbrOriginalCollection As DataObjectV71.Device.Address.CGroupAbbrCollection)
            Dim nCnt As Integer = 0
            For Each objGroupAbbr As DataObjectV71.Device.Address.CGroupAbbr In objGroupAbbrCollection
                If objGroupAbbr.IsError Then
                    objGroupAbbr.SetDefault(False)
                    If objGroupAbbrOriginalCollection.Item(nCnt).IsEntry Then
                        objGroupAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    Else
                        objGroupAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                    End If
                ElseIf objGroupAbbr.IsEntry Then
                    objGroupAbbr.SetDefault(False)
                    Select Case objGroupAbbr.EditFlag
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                            objGroupAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case Else
                            objGroupAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    End Select
                End If
                objGroupAbbr = Nothing
                nCnt += 1
            Next
        End Sub

        ''' <summary>
        ''' The same rules again, applied to program keys.
        ''' </summary>
        Private Shared Sub AllClearProgramKey(ByVal objProgramKeyCollection As DataObjectV71.Device.Address.CProgramKeyCollection,
                                        ByVal objProgramKeyOriginalCollection As DataObjectV71.Device.Address.CProgramKeyCollection)
            Dim nCnt As Integer = 0
            For Each objProgramKey As DataObjectV71.Device.Address.CProgramKey In objProgramKeyCollection
                If objProgramKey.IsError Then
                    objProgramKey.SetDefault(False)
                    If objProgramKeyOriginalCollection.Item(nCnt).IsEntry Then
                        objProgramKey.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    Else
                        objProgramKey.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                    End If
                ElseIf objProgramKey.IsEntry Then
                    objProgramKey.SetDefault(False)
                    Select Case objProgramKey.EditFlag
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                            objProgramKey.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case Else
                            objProgramKey.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    End Select
                End If
                objProgramKey = Nothing
                nCnt += 1
            Next
        End Sub

        ''' <summary>
        ''' Replaces the SMB host with the result of CStringUtil.ConvertToUpper and writes it back
        ''' into the same parameter object.
        ''' </summary>
        Public Shared Sub UpdateSmbData(ByVal oAddressinfo As DataObjectV71.Device.Address.Parameter.CAddressInfo)
            oAddressinfo.SmbMode.Host = CStringUtil.ConvertToUpper(oAddressinfo.SmbMode.Host)
        End Sub

    End Class

End Namespace
