' Resets an address's abbreviation, group abbreviation and program key items and marks each reset
' item with an edit flag, and separately upper-cases the SMB host name of an address parameter.
' AllClear hands each pair of working and original collections to one of three private helpers
' that share one loop: they walk the working collection in order and read the original collection
' at the same position, so both collections must list their items in matching order. Items that
' are neither in error nor entries are left untouched. The SMB routine is independent of the
' clearing path and changes the passed object in place.
Namespace Utility
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' Class CAddressSetting
    ''' </summary>
    '-------------------------------------------------------------------------------
    Public Class CAddressSetting

        '-------------------------------------------------------------------------------
        ''' <summary>
        ''' AllClear
        ''' </summary>
        ''' <param name="objAddress">objAddress</param>
        ''' <param name="objOriginalAddress">objOriginalAddress</param>
        '-------------------------------------------------------------------------------
        Public Shared Sub AllClear( _
                             ByVal objAddress As DataObjectV42.Device.CAddress, _
                             ByVal objOriginalAddress As DataObjectV42.Device.CAddress)

            ' The working address is the one changed; the original address is only read, to decide
            ' the flag of items that are in error. The three calls touch separate collections, so
            ' their order does not change the result.
            AllClearAbbr(objAddress.AbbrCollection, objOriginalAddress.AbbrCollection)
            ' Group abbreviations follow the same rules as abbreviations, paired with the original
            ' address's group collection.
            AllClearGroupAbbr(objAddress.GroupAbbrCollection, objOriginalAddress.GroupAbbrCollection)
            ' Program keys are handled last with the same rules; after this call every error or
            ' entry item in all three working collections has been reset and given a new edit
            ' flag.
            AllClearProgramKey(objAddress.ProgramKeyCollection, objOriginalAddress.ProgramKeyCollection)

        End Sub

        '-------------------------------------------------------------------------------
        ''' <summary>
        ''' AllClearAbbr
        ''' </summary>
        ''' <param name="objAbbrCollection">objAbbrCollection</param>
        ''' <param name="objAbbrOriginalCollection">objAbbrOriginalCollection</param>
        '-------------------------------------------------------------------------------
        Private Shared Sub AllClearAbbr( _
            ByVal objAbbrCollection As DataObjectV42.Device.Address.CAbbrCollection, _
            ByVal objAbbrOriginalCollection As DataObjectV42.Device.Address.CAbbrCollection)

            ' Position counter into the original collection; it advances once per working item so
            ' the Nth working item is always compared with the Nth original item, which requires
            ' the original to hold at least as many items as the working collection.
            Dim nIndex As Integer = 0


            For Each objAbbr As DataObjectV42.Device.Address.CAbbr In objAbbrCollection
                With objAbbr
                    ' The error check comes first, so an item that is both in error and an entry
                    ' takes this branch, and its flag then depends on the original item rather
                    ' than on its own current edit flag.
                    If .IsError Then
                        ' The item is reset before its flag is assigned, so the flag written below
                        ' is the one left on the item afterwards.
                        .SetDefault(False)
                        ' Example: an erroneous item whose original at the same position was an
                        ' entry ends up Deleted; if that original was not an entry it ends up
                        ' NotRegistered.
                        If objAbbrOriginalCollection(nIndex).IsEntry Then
                            '-----------------------------------------------------------------------
                            'Edit Flag
                            '-----------------------------------------------------------------------
                            .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Else
                            '-----------------------------------------------------------------------
                            'Edit Flag
                            '-----------------------------------------------------------------------
                            .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        End If
                    ' Only entries that are not in error reach this branch; their original
                    ' counterpart is not consulted at all.
                    ElseIf .IsEntry Then
                        .SetDefault(False)
                        ' The flag tested here is read after SetDefault(False) has run on the
                        ' item.
                        Select Case .EditFlag
                            ' An entry flagged Appended becomes NotRegistered, while an entry with
                            ' any other flag value becomes Deleted.
                            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                                '-----------------------------------------------------------------------
                                'Edit Flag
                                '-----------------------------------------------------------------------
                                .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                '-----------------------------------------------------------------------
                                'Edit Flag
                                '-----------------------------------------------------------------------
                                .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                        End Select
                    End If
                End With
                ' Incremented for every working item, including untouched ones, so the positions
                ' in both collections stay aligned.
                nIndex += 1
            Next

        End Sub

        '-------------------------------------------------------------------------------
        ''' <summary>
        ''' AllClearGroupAbbr
        ''' </summary>
        ''' <param name="objGroupAbbrCollection">objGroupAbbrCollection</param>
        ''' <param name="objGroupAbbrOriginalCollection">objGroupAbbrOriginalCollection</param>
        '-------------------------------------------------------------------------------
        Private Shared Sub AllClearGroupAbbr( _
            ByVal objGroupAbbrCollection As DataObjectV42.Device.Address.CGroupAbbrCollection, _
            ByVal objGroupAbbrOriginalCollection As DataObjectV42.Device.Address.CGroupAbbrCollection)

            ' Same positional pairing as the abbreviation helper, here against the original group
            ' abbreviation collection, which must have an item at every position the working
            ' collection has.
            Dim nIndex As Integer = 0

            For Each objGrpAbbr As DataObjectV42.Device.Address.CGroupAbbr In objGroupAbbrCollection
                With objGrpAbbr
                    ' As with abbreviations, the error test wins over the entry test for a group
                    ' abbreviation that is both.
                    If .IsError Then
                        .SetDefault(False)
                        ' Example: an erroneous group abbreviation whose original at the same
                        ' index was an entry becomes Deleted, otherwise NotRegistered.
                        If objGroupAbbrOriginalCollection(nIndex).IsEntry Then
                            '-----------------------------------------------------------------------
                            'Edit Flag
                            '-----------------------------------------------------------------------
                            .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Else
                            '-----------------------------------------------------------------------
                            'Edit Flag
                            '-----------------------------------------------------------------------
                            .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        End If
                    ElseIf .IsEntry Then
                        .SetDefault(False)
                        ' The flag is read after the reset; Appended maps to NotRegistered and
                        ' every other value maps to Deleted.
                        Select Case .EditFlag
                            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                                '-----------------------------------------------------------------------
                                'Edit Flag
                                '-----------------------------------------------------------------------
                                .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                '-----------------------------------------------------------------------
                                'Edit Flag
                                '-----------------------------------------------------------------------
                                .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                        End Select
                    End If
                End With
                ' Advances for every group abbreviation so later items keep matching their
                ' originals.
                nIndex += 1
            Next

        End Sub

        '-------------------------------------------------------------------------------
        ''' <summary>
        ''' AllClearProgramKey
        ''' </summary>
        ''' <param name="objProgramKeyCollection">objProgramKeyCollection</param>
        ''' <param name="objProgramKeyOriginalCollection">objProgramKeyOriginalCollection</param>
        '-------------------------------------------------------------------------------
        Private Shared Sub AllClearProgramKey( _
            ByVal objProgramKeyCollection As DataObjectV42.Device.Address.CProgramKeyCollection, _
            ByVal objProgramKeyOriginalCollection As DataObjectV42.Device.Address.CProgramKeyCollection)

            ' Positional counter for the original program key collection; the working and original
            ' program key lists must be in the same order for the comparison to pair the right
            ' items.
            Dim nIndex As Integer = 0

            For Each objProgKey As DataObjectV42.Device.Address.CProgramKey In objProgramKeyCollection
                With objProgKey
                    ' The error test precedes the entry test, so an erroneous entry takes its flag
                    ' from the original program key.
                    If .IsError Then
                        .SetDefault(False)
                        ' Example: a program key in error whose original was an entry ends up
                        ' Deleted; one whose original was not an entry ends up NotRegistered.
                        If objProgramKeyOriginalCollection(nIndex).IsEntry Then
                            '-----------------------------------------------------------------------
                            'Edit Flag
                            '-----------------------------------------------------------------------
                            .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Else
                            '-----------------------------------------------------------------------
                            'Edit Flag
                            '-----------------------------------------------------------------------
                            .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        End If
                    ElseIf .IsEntry Then
                        .SetDefault(False)
                        ' The flag is read after SetDefault(False); Appended maps to NotRegistered
                        ' and any other value maps to Deleted.
                        Select Case .EditFlag
                            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                                '-----------------------------------------------------------------------
                                'Edit Flag
                                '-----------------------------------------------------------------------
                                .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                '-----------------------------------------------------------------------
                                'Edit Flag
                                '-----------------------------------------------------------------------
                                .EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                        End Select
                    End If
                End With
                ' Counted for every program key, including ones that match neither branch, so
                ' indices never drift.
                nIndex += 1
            Next

        End Sub

        '-------------------------------------------------------------------------------
        ''' <summary>
        ''' Convert the Smb host name to upper case.
        ''' </summary>
        ''' <param name="oAddressinfo">addressinfo</param>
        '-------------------------------------------------------------------------------
        Public Shared Sub UpdateSmbData(ByVal oAddressinfo As DataObjectV42.Device.Address.Parameter.CAddressInfo)
            ' The converted string is written back to the Host property of the passed object's
            ' SmbMode, so the caller sees the change through its own reference without any return
            ' value; other SmbMode values are not touched.
            oAddressinfo.SmbMode.Host = (CStringUtil.ConvertToUpper(oAddressinfo.SmbMode.Host))
        End Sub


    End Class

End Namespace
