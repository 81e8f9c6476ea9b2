' Resets items of a CAddress and marks each reset item with the edit flag it should carry;
' separately, it uppercases an SMB host name. AllClear is the public entry for the reset and
' passes the Abbr, GroupAbbr and ProgramKey collections, in that order, to three private routines
' that follow one pattern. Each routine walks the edited collection alongside the matching
' collection of objOriginalAddress, pairing items only by position through a running index. Items
' in error or marked as entries go through SetDefault(False) and are then flagged Appended or
' Modified; any other item is left as it is. UpdateSmbData is not on that path and only rewrites
' the host of the SmbMode it is given.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter

Namespace Utility
    ''' <summary>
    ''' Holds only Shared members and no fields, so every input arrives through the parameters and
    ''' nothing is kept between calls.
    ''' </summary>
    Public Class CAddressSetting

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Address update Data
        ''' </summary>
        ''' <param name="objAddress">Address</param>
        ''' --------------------------------------------------------------------
        Public Shared Sub AllClear(ByVal objAddress As CAddress, ByVal objOriginalAddress As CAddress)
            '***************************************************************************
            '*   Abbr
            '***************************************************************************
            AllClearAbbr(objAddress.AbbrCollection, objOriginalAddress.AbbrCollection)

            '***************************************************************************
            '*   GroupAbbr
            '***************************************************************************
            AllClearGroupAbbr(objAddress.GroupAbbrCollection, objOriginalAddress.GroupAbbrCollection)

            '***************************************************************************
            '*   ProgramKey
            '***************************************************************************
            AllClearProgramKey(objAddress.ProgramKeyCollection, objOriginalAddress.ProgramKeyCollection)
        End Sub

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Address update Data Abbr
        ''' </summary>
        ''' <param name="objAbbrCollection">AbbrColection</param>
        ''' --------------------------------------------------------------------
        Private Shared Sub AllClearAbbr(ByVal objAbbrCollection As CAbbrCollection, ByVal objAbbrOriginalCollection As CAbbrCollection)
            ' Position of the current item, used to read the item at the same index in
            ' objAbbrOriginalCollection, so both collections must list their items in the same
            ' order.
            Dim nCount As Integer = 0
            Dim objAbbr As DataObjectV401.Device.Address.CAbbr

            '***************************************************************************
            '*   Default Data Setting
            '***************************************************************************
            For Each objAbbr In objAbbrCollection
                With objAbbr
                    ' Error is tested before IsEntry, so an item that is both in error and an
                    ' entry takes this branch, and its flag comes from the original collection
                    ' rather than from its own EditFlag.
                    If .IsError = True Then
                        '***************************************************************************
                        '*   error data
                        '***************************************************************************
                        .SetDefault(False)

                        '***************************************************************************
                        '*   edit flag
                        '***************************************************************************
                        If objAbbrOriginalCollection(nCount).IsEntry Then
                            ' The original item at this position was an entry, so the reset is
                            ' recorded as a change; for example, if item 3 is in error and
                            ' original item 3 has IsEntry True, item 3 ends as Modified.
                            .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                        Else
                            ' No entry at this position in the original, so the reset item is
                            ' recorded as an addition; the original collection must hold an item
                            ' at index nCount for each error item.
                            .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                        End If

                    ' Reached only for items not in error; items that are neither in error nor
                    ' entries skip both branches and keep their data and EditFlag unchanged.
                    ElseIf .IsEntry = True Then
                        '***************************************************************************
                        '*   setting data
                        '***************************************************************************
                        .SetDefault(False)

                        '***************************************************************************
                        '*   edit flag
                        '***************************************************************************
                        Select Case .EditFlag
                            ' An entry never edited before is marked new. Any other flag becomes
                            ' Modified.
                            Case CEnumDefine.EEditFlag.Registered
                                .EditFlag = CEnumDefine.EEditFlag.Appended

                            ' Whatever other flag the entry carries is overwritten, so an entry
                            ' already flagged Appended also ends as Modified.
                            Case Else
                                .EditFlag = CEnumDefine.EEditFlag.Modified
                        End Select
                    End If
                End With

                ' Incremented for every item, including untouched ones, so nCount stays equal to
                ' the position used to index the original collection.
                nCount += 1
            Next
        End Sub

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Address update Data GroupAbbr
        ''' </summary>
        ''' <param name="objGroupAbbrCollection">GroupAbbrColection</param>
        ''' --------------------------------------------------------------------
        Private Shared Sub AllClearGroupAbbr(ByVal objGroupAbbrCollection As CGroupAbbrCollection, ByVal objGroupAbbrOriginalCollection As CGroupAbbrCollection)
            ' Same positional pairing as in AllClearAbbr: nCount indexes
            ' objGroupAbbrOriginalCollection, which must line up item for item with
            ' objGroupAbbrCollection.
            Dim nCount As Integer = 0
            Dim objGroupAbbr As DataObjectV401.Device.Address.CGroupAbbr

            '***************************************************************************
            '*   default setting
            '***************************************************************************
            For Each objGroupAbbr In objGroupAbbrCollection
                With objGroupAbbr

                    ' Error state outranks IsEntry here too; the flag for an error item is decided
                    ' by the original group item, not by its current EditFlag.
                    If .IsError = True Then
                        '***************************************************************************
                        '*   error data
                        '***************************************************************************
                        .SetDefault(False)

                        '***************************************************************************
                        '*   edit flag
                        '***************************************************************************
                        If objGroupAbbrOriginalCollection(nCount).IsEntry Then
                            .EditFlag = CEnumDefine.EEditFlag.Modified
                        Else
                            ' Example: an error item at index 0 whose original item 0 is not an
                            ' entry ends as Appended.
                            .EditFlag = CEnumDefine.EEditFlag.Appended
                        End If

                    ' Entries that are not in error are reset as well, but their flag is derived
                    ' from the EditFlag they carry now, without looking at the original
                    ' collection.
                    ElseIf .IsEntry = True Then
                        '***************************************************************************
                        '*   setting data
                        '***************************************************************************
                        .SetDefault(False)

                        '***************************************************************************
                        '*   edit flag
                        '***************************************************************************
                        Select Case .EditFlag
                            Case CEnumDefine.EEditFlag.Registered
                                .EditFlag = CEnumDefine.EEditFlag.Appended

                            Case Else
                                ' Any flag other than Registered, Appended included, becomes
                                ' Modified.
                                .EditFlag = CEnumDefine.EEditFlag.Modified
                        End Select
                    End If
                End With

                ' Kept outside the If so positions stay aligned even when an item is skipped.
                nCount += 1

            Next
        End Sub

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Address update Data ProgramKey
        ''' </summary>
        ''' <param name="objProgramKeyCollection">ProgramKeyColection</param>
        ''' --------------------------------------------------------------------
        Private Shared Sub AllClearProgramKey(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal objProgramKeyOriginalCollection As CProgramKeyCollection)
            ' Index into objProgramKeyOriginalCollection; program keys follow the same rules as
            ' abbreviations and group abbreviations.
            Dim nCount As Integer = 0
            Dim objProgramKey As DataObjectV401.Device.Address.CProgramKey

            '***************************************************************************
            '*   default Data setting
            '***************************************************************************
            For Each objProgramKey In objProgramKeyCollection
                With objProgramKey

                    ' Error items are handled first, and their result depends only on whether the
                    ' original program key at the same position was an entry.
                    If .IsError = True Then
                        '***************************************************************************
                        '*   error data
                        '***************************************************************************
                        .SetDefault(False)

                        '***************************************************************************
                        '*   edit flag
                        '***************************************************************************
                        If objProgramKeyOriginalCollection(nCount).IsEntry Then
                            ' Example: original key 5 was an entry, so an error key 5 is reset and
                            ' flagged Modified.
                            .EditFlag = CEnumDefine.EEditFlag.Modified
                        Else
                            .EditFlag = CEnumDefine.EEditFlag.Appended
                        End If

                    ' Only entries that are not in error get here; their original counterpart is
                    ' not consulted.
                    ElseIf .IsEntry = True Then
                        '***************************************************************************
                        '*   setting data
                        '***************************************************************************
                        .SetDefault(False)

                        '***************************************************************************
                        '*   edit flag
                        '***************************************************************************
                        Select Case .EditFlag
                            Case CEnumDefine.EEditFlag.Registered
                                ' A Registered key is flagged Appended after the reset, the same
                                ' outcome an error key gets when its original was not an entry.
                                .EditFlag = CEnumDefine.EEditFlag.Appended

                            Case Else
                                .EditFlag = CEnumDefine.EEditFlag.Modified
                        End Select
                    End If
                End With

                ' Advances once per item in the edited collection, whichever branch ran.
                nCount += 1

            Next
        End Sub

        ''' <summary>
        ''' Normalises the SMB host name in place by replacing SmbMode.Host with the result of
        ''' CStringUtil.ConvertToUpper; nothing else in oAddressinfo is changed, and AllClear does
        ''' not call this routine.
        ''' </summary>
        Public Shared Sub UpdateSmbData(ByVal oAddressinfo As CAddressInfo)
            oAddressinfo.SmbMode.Host = CStringUtil.ConvertToUpper(oAddressinfo.SmbMode.Host)

        End Sub
    End Class
End Namespace
