' Resets the individual, group and program-key address lists of a CAddress to defaults, choosing
' each item's edit flag so later processing sees the right change. AllClear runs the three list
' clears in turn, and each one compares an item with the item at the same position in a second,
' original CAddress. Items flagged IsError are always reset, with the flag taken from the
' original's IsEntry. Items holding an entry are reset, with the flag taken from their own current
' flag. UpdateSmbData separately rewrites an SMB host in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common

Namespace Utility
    Public Class CAddressSetting

        ''' <summary>
        ''' 全項目クリア
        ''' </summary>
        ''' <param name="objAddress"></param>
        ''' <remarks></remarks>
        Public Shared Sub AllClear(ByVal objAddress As CAddress, ByVal objOriginalAddress As CAddress)
            ' The three clears are independent, so their order does not matter; objOriginalAddress
            ' is only read, never changed.
            AllClearAbbr(objAddress.AbbrCollection, objOriginalAddress.AbbrCollection)
            AllClearGroupAbbr(objAddress.GroupAbbrCollection, objOriginalAddress.GroupAbbrCollection)
            AllClearProgramKey(objAddress.ProgramKeyCollection, objOriginalAddress.ProgramKeyCollection)
        End Sub

#Region "Private Member"
        ''' <summary>個別宛先を全項目クリア</summary>
        ''' <param name="objAbbrCollection"></param>
        ''' <remarks></remarks>
        Private Shared Sub AllClearAbbr(ByVal objAbbrCollection As Address.CAbbrCollection, ByVal objAbbrOriginalCollection As Address.CAbbrCollection)
            ' i is the position shared with objAbbrOriginalCollection, which is read by index, so
            ' the original list is expected to line up item for item with the edited one.
            Dim i As Integer = 0
            For Each objItem As Address.CAbbr In objAbbrCollection
                With objItem
                    ' An error item is reset even if it holds no entry; its own flag is replaced,
                    ' so the original decides, e.g. original(3).IsEntry = True gives Modified.
                    If .IsError Then
                        .SetDefault(False)

                        ' If the original held an entry, the now-default item is marked
                        ' Modified; otherwise it goes back to NotRegistered.
                        If objAbbrOriginalCollection(i).IsEntry Then
                            .EditFlag = CEnumDefine.EEditFlag.Modified
                        Else
                            .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                        End If
                    ' Items that are neither in error nor entries are left untouched, flag
                    ' included.
                    ElseIf .IsEntry Then
                        ' SetDefault runs before the flag is read, so the Select below relies on
                        ' it leaving EditFlag as it was.
                        .SetDefault(False)
                        ' An item added in this session (Appended) falls back to NotRegistered;
                        ' any other existing entry becomes Modified.
                        Select Case .EditFlag
                            Case CEnumDefine.EEditFlag.Appended
                                .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                .EditFlag = CEnumDefine.EEditFlag.Modified
                        End Select
                    End If
                End With
                ' i advances for every item, skipped ones too, or the original lookup would drift
                ' out of line.
                i += 1
            Next
        End Sub
        ''' <summary>グループを全項目クリア</summary>
        ''' <param name="objGroupAbbrCollection"></param>
        ''' <remarks></remarks>
        Private Shared Sub AllClearGroupAbbr(ByVal objGroupAbbrCollection As Address.CGroupAbbrCollection, ByVal objGroupAbbrOriginalCollection As Address.CGroupAbbrCollection)
            ' Same rules as AllClearAbbr, applied to group entries against
            ' objGroupAbbrOriginalCollection.
            Dim i As Integer = 0
            For Each objItem As Address.CGroupAbbr In objGroupAbbrCollection
                With objItem
                    If .IsError Then
                        .SetDefault(False)

                        If objGroupAbbrOriginalCollection(i).IsEntry Then
                            .EditFlag = CEnumDefine.EEditFlag.Modified
                        Else
                            .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                        End If
                    ' For example, a group added in this session (Appended) returns to
                    ' NotRegistered, while one already registered becomes Modified.
                    ElseIf .IsEntry Then
                        .SetDefault(False)
                        Select Case .EditFlag
                            Case CEnumDefine.EEditFlag.Appended
                                .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                .EditFlag = CEnumDefine.EEditFlag.Modified
                        End Select
                    End If
                End With
                i += 1
            Next
        End Sub
        ''' <summary>プログラムを全項目クリア</summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <remarks></remarks>
        Private Shared Sub AllClearProgramKey(ByVal objProgramKeyCollection As Address.CProgramKeyCollection, ByVal objProgramKeyOriginalCollection As Address.CProgramKeyCollection)
            ' Same rules as AllClearAbbr, applied to program keys against
            ' objProgramKeyOriginalCollection.
            Dim i As Integer = 0
            For Each objItem As Address.CProgramKey In objProgramKeyCollection
                With objItem
                    If .IsError Then
                        .SetDefault(False)
                        If objProgramKeyOriginalCollection(i).IsEntry Then
                            .EditFlag = CEnumDefine.EEditFlag.Modified
                        Else
                            .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                        End If
                    ElseIf .IsEntry Then
                        .SetDefault(False)
                        Select Case .EditFlag
                            Case CEnumDefine.EEditFlag.Appended
                                .EditFlag = CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                .EditFlag = CEnumDefine.EEditFlag.Modified
                        End Select
                    End If
                End With
                ' Kept outside the With block so every item, whatever its state, moves the shared
                ' position on.
                i += 1
            Next
        End Sub

        ''' <summary>SMB宛先情報を更新
        ''' </summary>
        ''' <param name="oAddressinfo"></param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateSmbData(ByVal oAddressinfo As Address.Parameter.CAddressInfo)
            ' The host is overwritten in place with the result of CStringUtil.ConvertToUpper; the
            ' rest of SmbMode is left as it was.
            oAddressinfo.SmbMode.Host = CStringUtil.ConvertToUpper(oAddressinfo.SmbMode.Host)
        End Sub

#End Region
    End Class
End Namespace
