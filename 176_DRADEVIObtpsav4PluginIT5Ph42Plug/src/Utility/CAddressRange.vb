' Shared helpers for the screen that edits a list of network address-range filter entries.
' Validator checks one entry and, on failure, marks it failed and returns an error resource.
' DataCount counts filled entries against a fixed capacity, and IsEdited and IsError pass on the
' collection's own flags. CreateListColumns builds the column definitions keyed by the SUBITEM
' constants, and ResetListColumns rebuilds a ListView's header from them.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define
Imports Constant = DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Constant
Imports NetworkParameter = DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter

Namespace Utility

Public Class CAddressRange

	''' <summary>
	''' Each constant is the column index passed to CreateListColumns, so list code can address a
	''' sub-item by meaning rather than position.
	''' </summary>
	Public Const SUBITEM_EDIT_MODE As Integer = 0
	Public Const SUBITEM_NO As Integer = 1
	Public Const SUBITEM_ENABLE_DISABLE As Integer = 2
	Public Const SUBITEM_INBOUND_OUTBOUND As Integer = 3
	Public Const SUBITEM_ALLOW_DENY As Integer = 4
	Public Const SUBITEM_ADDRESS_TYPE As Integer = 5
	Public Const SUBITEM_FILTER_RANGE As Integer = 6

    ''' <summary>
    ''' Failure is reported two ways: the entry's EditFlag becomes Failure and strErrorResource gets
    ''' the message. On success neither is touched, so the caller's string keeps any earlier value.
    ''' </summary>
    Public Shared Function Validator(ByRef objUserInfo As NetworkParameter.CAddressRange, ByRef strErrorResource As String) As Boolean

		If (Not Validater.Execute(objUserInfo)) Then
			objUserInfo.EditFlag = CEnumDefine.EEditFlag.Failure
			' The shared Validater's ErrorStatus and ErrorFormatPatternValue are read straight
			' after Execute, so they describe this entry.
			strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
			Return False
		End If

		Return True
	End Function

    Public Shared Function IsDuplicate() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Only entries whose IsEntry is true are counted, and the capacity is fixed at 100. For
    ''' example, a collection with 37 filled entries gives a max count of 100, an entry count of 37
    ''' and an empty count of 63.
    ''' </summary>
    Public Shared Sub DataCount(ByVal objAddressRangeCollection As CAddressRangeCollection, ByRef intMaxCount As Integer, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer)
        intMaxCount = 100
        intEntryCount = 0
        intEmptyCount = 0
        For Each objAddressRange As NetworkParameter.CAddressRange In objAddressRangeCollection
            If (objAddressRange.IsEntry) Then
                intEntryCount += 1
            End If
        Next
        intEmptyCount = intMaxCount - intEntryCount
    End Sub

    Public Shared Function IsEdited(ByVal objAddressRangeCollection As CAddressRangeCollection) As Boolean
        Return objAddressRangeCollection.IsEdited
    End Function

    Public Shared Function IsError(ByVal objAddressRangeCollection As CAddressRangeCollection) As Boolean
        Return objAddressRangeCollection.IsError
    End Function

    Public Shared Function GetEmptyCount() As Integer

        Return 0
    End Function

    ''' <summary>
    ''' The status column is 65 wide, No is 40 and the rest are 90. All columns are left-aligned and
    ''' get the same final True flag.
    ''' </summary>
    Public Shared Function CreateListColumns() As CListView.CListColumnCollection
		Dim objListColumns As New CListView.CListColumnCollection

		objListColumns.Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
		objListColumns.Add(New CListView.CListColumn(SUBITEM_NO, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Left, True))
		objListColumns.Add(New CListView.CListColumn(SUBITEM_ENABLE_DISABLE, CResource.GetResource("ListColumn_Enable_Disable", "", ""), 90, HorizontalAlignment.Left, True))
		objListColumns.Add(New CListView.CListColumn(SUBITEM_INBOUND_OUTBOUND, CResource.GetResource("ListColumn_Inbound_Outbound", "", ""), 90, HorizontalAlignment.Left, True))
		objListColumns.Add(New CListView.CListColumn(SUBITEM_ALLOW_DENY, CResource.GetResource("ListColumn_Allow_Deny", "", ""), 90, HorizontalAlignment.Left, True))
		objListColumns.Add(New CListView.CListColumn(SUBITEM_ADDRESS_TYPE, CResource.GetResource("ListColumn_Address_Type", "", ""), 90, HorizontalAlignment.Left, True))
		objListColumns.Add(New CListView.CListColumn(SUBITEM_FILTER_RANGE, CResource.GetResource("ListColumn_Filter_Range", "", ""), 90, HorizontalAlignment.Left, True))

		Return objListColumns
	End Function

	Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
		With lstView
			' ListView.Clear removes all items as well as the columns, so rows must be loaded
			' again after the header is rebuilt.
			.Clear()
			For Each objListColumn As CListView.CListColumn In objListColumnCollection
				objListColumn.AddColumn(.Columns)
			Next
		End With
	End Sub

	Public Shared Function GetPasteEnableData() As CAddressRangeCollection
		Dim objAddressRangeCollection As New CAddressRangeCollection()

		Return objAddressRangeCollection
	End Function

	Private Shared Function PasteItem(ByVal objAddressRange As CAddressRange) As NetworkParameter.CAddressRange
		Dim objObject As New NetworkParameter.CAddressRange()

		Return objObject
	End Function

End Class
End Namespace
