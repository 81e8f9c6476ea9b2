' Static helpers for an address-range list: checking one entry, counting filled and free slots
' against a fixed capacity, asking a collection whether it holds edits or errors, and building the
' list view's columns. The SUBITEM constants give each column's index. CreateListColumns builds a
' column collection, and ResetListColumns puts that collection onto a ListView, so the first
' call's result is meant to feed the second. Validation reads its outcome from the shared
' Define.Validater rather than from a return object.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.ObjectConverter

Namespace Utility
    Public Class CAddressRange

        ''' <summary>
        ''' Column indexes 0 to 6. CreateListColumns adds the columns in this same order, so each
        ''' constant also matches the column's position once ResetListColumns has run.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NO As Integer = 1
        Public Const SUBITEM_ENABLE_DISABLE As Integer = 2
        Public Const SUBITEM_INBOUND_OUTBOUND As Integer = 3
        Public Const SUBITEM_ALLOW_DENY As Integer = 4
        Public Const SUBITEM_ADDRESS_TYPE As Integer = 5
        Public Const SUBITEM_FILTER_RANGE As Integer = 6

#Region "Validate"

        ''' <summary>
        ''' Runs Define.Validater on one entry. On failure it flags the entry OnError, fills
        ''' strErrorResource and returns False. On success it returns True and leaves both the
        ''' entry's flag and strErrorResource as they were, so callers should read strErrorResource
        ''' only after a False result.
        ''' </summary>
        Public Shared Function Validator( _
                               ByRef objUserInfo As DataObjectV71.Device.AdminSetting.Network.Parameter.CAddressRange, _
                               ByRef strErrorResource As String _
                               ) As Boolean

            If (Not Define.Validater.Execute(objUserInfo)) Then
                objUserInfo.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
                ' ErrorStatus and ErrorFormatPatternValue are read from the validater's state as
                ' left by the Execute call just above. Another validation run between the two
                ' would replace them with its own outcome.
                strErrorResource = CValidateError.ToResource(
                         Define.Validater.ErrorStatus,
                         Define.Validater.ErrorFormatPatternValue
                         )
                Return False
            End If
            Return True

        End Function

        Public Shared Function IsDuplicate() As Boolean
            Return True
        End Function

#End Region


        ''' <summary>
        ''' Capacity is fixed at 100 whatever the collection holds. The entry count is the number of
        ''' items whose IsEntry is true, and empty is capacity minus entries. For example, 37
        ''' entries give intEmptyCount = 63. An empty collection gives 0 entries and 100 empty.
        ''' There is no clamp, so 105 entries would give -5.
        ''' </summary>
        Public Shared Sub DataCount( _
                            ByVal objAddressRangeCollection As DataObjectV71.Device.AdminSetting.Network.Parameter.CAddressRangeCollection, _
                            ByRef intMaxCount As Integer, _
                            ByRef intEntryCount As Integer, _
                            ByRef intEmptyCount As Integer)

            intMaxCount = 100
            intEntryCount = 0
            intEmptyCount = 0
            ' Count Entry
            For Each tmpAddressRange As DataObjectV71.Device.AdminSetting.Network.Parameter.CAddressRange In objAddressRangeCollection
                ' Items whose IsEntry is false still occupy the collection but count toward
                ' neither total, so they show up only as part of the empty figure.
                If tmpAddressRange.IsEntry() Then
                    intEntryCount += 1
                End If
            Next

            ' Count Empty
            intEmptyCount = intMaxCount - intEntryCount

        End Sub

        ''' <summary>
        ''' The answer comes entirely from the collection's own IsEdited.
        ''' </summary>
        Public Shared Function IsEdited( _
        ByVal objAddressRangeCollection As DataObjectV71.Device.AdminSetting.Network.Parameter.CAddressRangeCollection _
        ) As Boolean
            Return objAddressRangeCollection.IsEdited()
        End Function

        ''' <summary>
        ''' The answer comes entirely from the collection's own IsError.
        ''' </summary>
        Public Shared Function IsError( _
        ByVal objAddressRangeCollection As DataObjectV71.Device.AdminSetting.Network.Parameter.CAddressRangeCollection _
        ) As Boolean
            Return objAddressRangeCollection.IsError()
        End Function

        Public Shared Function GetEmptyCount() As Integer
            Return 0
        End Function

#Region "List View"

        ''' <summary>
        ''' Builds seven left-aligned columns whose header texts are looked up by resource key.
        ''' Status is 65 wide, No is 40, and the other five are 90. Each column is tagged with its
        ''' SUBITEM index.
        ''' </summary>
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            Dim objListColumnCollection As New CListView.CListColumnCollection

            ' Set Column Header
            objListColumnCollection.Add(
                    New CListView.CListColumn(
                            SUBITEM_EDIT_MODE,
                            CResource.GetResource("ListColumn_Status", "", ""),
                            65,
                            HorizontalAlignment.Left,
                            True
                    ))

            objListColumnCollection.Add(
                    New CListView.CListColumn(
                            SUBITEM_NO,
                            CResource.GetResource("ListColumn_No", "", ""),
                            40,
                            HorizontalAlignment.Left,
                            True
                    ))

            objListColumnCollection.Add(
                    New CListView.CListColumn(
                            SUBITEM_ENABLE_DISABLE,
                            CResource.GetResource("ListColumn_Enable_Disable", "", ""),
                            90,
                            HorizontalAlignment.Left,
                            True
                    ))

            objListColumnCollection.Add(
                    New CListView.CListColumn(
                            SUBITEM_INBOUND_OUTBOUND,
                            CResource.GetResource("ListColumn_Inbound_Outbound", "", ""),
                            90,
                            HorizontalAlignment.Left,
                            True
                    ))

            objListColumnCollection.Add(
                    New CListView.CListColumn(
                            SUBITEM_ALLOW_DENY,
                            CResource.GetResource("ListColumn_Allow_Deny", "", ""),
                            90,
                            HorizontalAlignment.Left,
                            True
                    ))

            objListColumnCollection.Add(
                    New CListView.CListColumn(
                            SUBITEM_ADDRESS_TYPE,
                            CResource.GetResource("ListColumn_Address_Type", "", ""),
                            90,
                            HorizontalAlignment.Left,
                            True
                    ))

            objListColumnCollection.Add(
                    New CListView.CListColumn(
                            SUBITEM_FILTER_RANGE,
                            CResource.GetResource("ListColumn_Filter_Range", "", ""),
                            90,
                            HorizontalAlignment.Left,
                            True
                            ))

            Return objListColumnCollection

        End Function

        ''' <summary>
        ''' ListView.Clear removes both items and columns, so any rows already shown are lost. The
        ''' view is then rebuilt from scratch: each column adds itself to Columns in collection
        ''' order, which keeps the positions in step with the SUBITEM indexes.
        ''' </summary>
        Public Shared Sub ResetListColumns( _
                                    ByVal objListColumnCollection As CListView.CListColumnCollection, _
                                    ByVal lstView As ListView)

            With lstView
                .Clear()
                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With

        End Sub

#End Region

#Region "Cut & Paste"

        Public Shared Function GetPasteEnableData() As DataObjectV71.Device.AdminSetting.Network.Parameter.CAddressRangeCollection
            ' Create Data Collection
            Dim objAddressRangeCollection As New DataObjectV71.Device.AdminSetting.Network.Parameter.CAddressRangeCollection
            Return objAddressRangeCollection
        End Function

        ''' <summary>
        ''' Paste item
        ''' </summary>
        ''' <param name="objAddressRange">Address_Range object</param>
        ''' <returns>New address range</returns>
        Private Shared Function PasteItem(ByVal objAddressRange As CAddressRange) As DataObjectV71.Device.AdminSetting.Network.Parameter.CAddressRange
            ' Create new Address Range
            Dim objNewAddressRange As New DataObjectV71.Device.AdminSetting.Network.Parameter.CAddressRange
            Return objNewAddressRange

        End Function

#End Region

    End Class

End Namespace
