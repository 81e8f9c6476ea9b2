' Provides shared helpers for two address screens: CAddressRange validates and counts network
' address-range records and builds the list-view columns that show them, while CAddressSetting
' clears an edited address book. No instance state is kept; every member is Shared and works only
' on the objects passed in. CreateListColumns builds a column set whose ids are the SUBITEM
' constants, and ResetListColumns applies such a set to a ListView. Clearing walks abbreviations,
' group abbreviations and program keys alongside an original copy, marking each cleared slot
' Deleted or NotRegistered depending on what that slot held in the original.
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.Web
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter.CAddressRecord
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common

Namespace Utility
    Public Class CAddressRange

        ''' <summary>
        ''' Indexes 0 to 6 serve both as sub-item positions and as the column ids given to
        ''' CListColumn, in the left-to-right order CreateListColumns adds them.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NO As Integer = 1
        Public Const SUBITEM_ENABLE_DISABLE As Integer = 2
        Public Const SUBITEM_INBOUND_OUTBOUND As Integer = 3
        Public Const SUBITEM_ALLOW_DENY As Integer = 4
        Public Const SUBITEM_ADDRESS_TYPE As Integer = 5
        Public Const SUBITEM_FILTER_RANGE As Integer = 6

        ''' <summary>
        ''' Runs the shared Define.Validater on one record. On failure the record is flagged OnError
        ''' in place and strErrorResource receives text built from the validator's error status and
        ''' format pattern; on success neither argument is touched, so any earlier error string in
        ''' the caller's variable survives.
        ''' </summary>
        Public Shared Function Validator(ByRef objUserInfo As DataObjectV67.Device.AdminSetting.Network.Parameter.CAddressRange, ByRef strErrorResource As String) As Boolean

            ' ErrorStatus and ErrorFormatPatternValue are read from the same validator object
            ' after Execute returns, so they describe the check that just failed.
            If Define.Validater.Execute(objUserInfo) = False Then
                objUserInfo.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            Return True
        End Function

        Public Shared Function IsDuplicate() As Boolean
            Return True
        End Function
        ''' <summary>
        ''' Counts occupied slots against a fixed capacity of 100. Only records whose IsEntry is
        ''' True are counted, so records present in the collection but not entries count as empty;
        ''' for example 37 entries give intEntryCount 37 and intEmptyCount 63.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objAddressRangeCollection As DataObjectV67.Device.AdminSetting.Network.Parameter.CAddressRangeCollection, ByRef intMaxCount As Integer _
                                    , ByRef intEntryCount As Integer _
                                    , ByRef intEmptyCount As Integer)
            ' All three outputs are overwritten first, so values passed in by the caller are
            ' ignored.
            intMaxCount = 100
            intEntryCount = 0
            intEmptyCount = 0


            For Each objAddressRange As DataObjectV67.Device.AdminSetting.Network.Parameter.CAddressRange In objAddressRangeCollection
                With objAddressRange

                    If .IsEntry() Then
                        intEntryCount += 1
                    End If

                End With
            Next

            ' Derived from the fixed maximum, not from the collection's own size.
            intEmptyCount = intMaxCount - intEntryCount
        End Sub

        Public Shared Function IsEdited(ByVal objAddressRangeCollection As DataObjectV67.Device.AdminSetting.Network.Parameter.CAddressRangeCollection) As Boolean
            Return objAddressRangeCollection.IsEdited
        End Function

        Public Shared Function IsError(ByVal objAddressRangeCollection As DataObjectV67.Device.AdminSetting.Network.Parameter.CAddressRangeCollection) As Boolean
            Return objAddressRangeCollection.IsError
        End Function

        Public Shared Function GetEmptyCount() As Integer
            Dim intEmptyCount As Integer = 0
            Return intEmptyCount
        End Function

        ''' <summary>
        ''' Builds seven left-aligned columns in SUBITEM order: status with width 65, number with
        ''' width 40, and the other five with width 90 each; headers are looked up by resource key.
        ''' </summary>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection

            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(CAddressRange.SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", , ), 65, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CAddressRange.SUBITEM_NO, Library.CResource.GetResource("ListColumn_No", , ), 40, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CAddressRange.SUBITEM_ENABLE_DISABLE, Library.CResource.GetResource("ListColumn_Enable_Disable", , ), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CAddressRange.SUBITEM_INBOUND_OUTBOUND, Library.CResource.GetResource("ListColumn_Inbound_Outbound", , ), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CAddressRange.SUBITEM_ALLOW_DENY, Library.CResource.GetResource("ListColumn_Allow_Deny", , ), 90, HorizontalAlignment.Left, True))

                .Add(New MainControl.CListView.CListColumn(CAddressRange.SUBITEM_ADDRESS_TYPE, Library.CResource.GetResource("ListColumn_Address_Type", , ), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CAddressRange.SUBITEM_FILTER_RANGE, Library.CResource.GetResource("ListColumn_Filter_Range", , ), 90, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' ListView.Clear removes items as well as columns, so rows must be reloaded after this
        ''' call; columns are then re-added in the collection's enumeration order, which for
        ''' CreateListColumns output matches the SUBITEM indexes.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, _
                                           ByVal lstView As ListView)
            With lstView
                .Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
        Public Shared Function GetPasteEnableData() As DataObjectV67.Device.AdminSetting.Network.Parameter.CAddressRangeCollection
            Dim objPasteEnableUserInfoCollection As New DataObjectV67.Device.AdminSetting.Network.Parameter.CAddressRangeCollection

            Return objPasteEnableUserInfoCollection
        End Function

        Private Shared Function PasteItem(ByVal objAddressRange As CAddressRange) As DataObjectV67.Device.AdminSetting.Network.Parameter.CAddressRange

            Dim objItem As New DataObjectV67.Device.AdminSetting.Network.Parameter.CAddressRange
            With objItem

            End With

            Return objItem
        End Function

    End Class
    Public Class CAddressSetting
        ''' <summary>
        ''' The original address is only read, by position, to decide how to flag records that are
        ''' in error. Abbreviations, group abbreviations and program keys are cleared independently,
        ''' in that order.
        ''' </summary>
        Public Shared Sub AllClear(ByVal objAddress As DataObjectV67.Device.CAddress, ByVal objOriginalAddress As DataObjectV67.Device.CAddress)
            'Abbr
            AllClearAbbr(objAddress.AbbrCollection, objOriginalAddress.AbbrCollection)
            AllClearGroupAbbr(objAddress.GroupAbbrCollection, objOriginalAddress.GroupAbbrCollection)
            AllClearProgramKey(objAddress.ProgramKeyCollection, objOriginalAddress.ProgramKeyCollection)
        End Sub

        ''' <summary>
        ''' Walks the edited abbreviations with a parallel index into the original collection, so
        ''' the original must hold at least as many items in the same slot order. Slots that are
        ''' neither in error nor entries keep their current values and flag.
        ''' </summary>
        Private Shared Sub AllClearAbbr(ByVal objAbbrCollection As DataObjectV67.Device.Address.CAbbrCollection, ByVal objAbbrOriginalCollection As DataObjectV67.Device.Address.CAbbrCollection)
            Dim intIndexAbbrCollection As Integer = 0

            For Each objAbbr As DataObjectV67.Device.Address.CAbbr In objAbbrCollection
                With objAbbr
                    ' For a record in error the new flag comes from the original slot rather than
                    ' from its own EditFlag: if that slot held an entry the clear becomes a
                    ' deletion, otherwise the slot returns to NotRegistered.
                    If .IsError() Then
                        .SetDefault(False)
                        If objAbbrOriginalCollection.Item(intIndexAbbrCollection).IsEntry Then
                            .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Else
                            .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        End If
                    ElseIf .IsEntry() Then
                        .SetDefault(False)
                        ' Example: an entry flagged Appended goes back to NotRegistered, while an
                        ' entry with any other flag becomes Deleted.
                        Select Case .EditFlag
                            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                                .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                        End Select
                    End If
                End With
                ' Advances for every slot, including untouched ones, so the index stays aligned
                ' with the original collection.
                intIndexAbbrCollection += 1
            Next
        End Sub

        ''' <summary>
        ''' Applies the same clearing rules as AllClearAbbr to group abbreviations, with the same
        ''' positional pairing against the original collection.
        ''' </summary>
        Private Shared Sub AllClearGroupAbbr(ByVal objGroupAbbrCollection As DataObjectV67.Device.Address.CGroupAbbrCollection, ByVal objGroupAbbrOriginalCollection As DataObjectV67.Device.Address.CGroupAbbrCollection)
            Dim intIndexGroupAbbrCollection As Integer = 0

            For Each objGroupAbbr As DataObjectV67.Device.Address.CGroupAbbr In objGroupAbbrCollection
                With objGroupAbbr
                    If .IsError() Then
                        .SetDefault(False)
                        If objGroupAbbrOriginalCollection.Item(intIndexGroupAbbrCollection).IsEntry Then
                            .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted

                        Else
                            .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                        End If
                    ElseIf .IsEntry() Then
                        .SetDefault(False)
                        Select Case .EditFlag
                            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                                .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                        End Select
                    End If
                End With
                intIndexGroupAbbrCollection += 1
            Next
        End Sub

        ''' <summary>
        ''' Applies the same clearing rules as AllClearAbbr to program keys, with the same
        ''' positional pairing against the original collection.
        ''' </summary>
        Private Shared Sub AllClearProgramKey(ByVal objProgramKeyCollection As DataObjectV67.Device.Address.CProgramKeyCollection, ByVal objProgramKeyOriginalCollection As DataObjectV67.Device.Address.CProgramKeyCollection)
            Dim intIndexProgramKeyCollection As Integer = 0

            For Each objProgramKey As DataObjectV67.Device.Address.CProgramKey In objProgramKeyCollection
                With objProgramKey
                    If .IsError() Then
                        .SetDefault(False)
                        If objProgramKeyOriginalCollection.Item(intIndexProgramKeyCollection).IsEntry Then
                            .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Else
                            .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        End If
                    ElseIf .IsEntry() Then
                        .SetDefault(False)
                        Select Case .EditFlag
                            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                                .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                        End Select
                    End If
                End With
                intIndexProgramKeyCollection += 1
            Next
        End Sub

        ''' <summary>
        ''' Rewrites the SMB host name in upper case in place through CStringUtil; the other SmbMode
        ''' fields are left as they are.
        ''' </summary>
        Public Shared Sub UpdateSmbData(oAddressinfo As DataObjectV67.Device.Address.Parameter.CAddressInfo)
            oAddressinfo.SmbMode.Host = CStringUtil.ConvertToUpper(oAddressinfo.SmbMode.Host)
        End Sub

    End Class

End Namespace
