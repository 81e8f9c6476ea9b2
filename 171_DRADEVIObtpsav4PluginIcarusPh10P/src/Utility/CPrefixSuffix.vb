#Region " Option & Import "

Imports System.Windows.Forms
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library

#End Region

Namespace Utility

	''' <summary>
	''' Prefix & Suffix Common Class
	''' </summary>
	''' <remarks></remarks>
	Public Class CPrefixSuffix
		''' <summary>
		''' These are subitem indexes for the list view. CreateListColumns adds the columns in this
		''' order, so each value also matches the column's position; keep the two in step when
		''' changing either.
		''' </summary>
		Public Const SUBITEM_EDIT_MODE As Integer = 0
		Public Const SUBITEM_NUMBER As Integer = 1
		Public Const SUBITEM_PREFIX As Integer = 2
		Public Const SUBITEM_SUFFIX As Integer = 3

#Region "Prefix&Suffix local setting"

		Public Shared Function Validator(ByVal objScan As CScan, ByRef strErrorResource As String) As Boolean
			' Cleared first so the caller sees an empty string whenever True is returned.
			strErrorResource = ""
			'@@@@@@@@@@@@@@@validate on the specific local product@@@@@@@@@@@@@@@@@@
			If Not Validater.Execute(objScan) Then
				strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
				' Exit Function leaves the Boolean result at its default, so this path returns
				' False with strErrorResource set.
				Exit Function
			End If

			Return True
		End Function

		'''	<summary>Setting of Prefix function is edited or not edited. </summary>
		'''	<remarks></remarks>
		Public Shared Function IsPrefixEdited(ByVal objPrefixSettingCollection As CPrefixSettingCollection) As Boolean
			Return objPrefixSettingCollection.IsEdited()
		End Function

		'''	<summary>Setting of Prefix function is error or not error. </summary>
		'''	<remarks></remarks>
		Public Shared Function IsPrefixError(ByVal objPrefixSettingCollection As CPrefixSettingCollection) As Boolean
			Return objPrefixSettingCollection.IsError()
		End Function

		'''	<summary>Setting of Suffix function is edited or not edited. </summary>
		'''	<remarks></remarks>
		Public Shared Function IsSuffixEdited(ByVal objSuffixSettingCollection As CSuffixSettingCollection) As Boolean
			Return objSuffixSettingCollection.IsEdited()
		End Function

		'''	<summary>Setting of Suffix function is error or not error. </summary>
		'''	<remarks></remarks>
		Public Shared Function IsSuffixError(ByVal objSuffixSettingCollection As CSuffixSettingCollection) As Boolean
			Return objSuffixSettingCollection.IsError()
		End Function

#End Region

#Region "List View Setting"
		'''	<summary>Create Columns of List View </summary>
		'''	<remarks>
		'''	<list type="bullet">
		'''	<item>Create Columns of List View</item>
		'''	</list>
		'''	</remarks>
		Public Shared Function CreateListColumns() As CListView.CListColumnCollection
			Dim objListColumnCollection As New CListView.CListColumnCollection
			With objListColumnCollection
				' Columns are added in SUBITEM_* order 0 to 3, with widths 65, 40, 100 and 100.
				.Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left, True))
				.Add(New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No"), 40, HorizontalAlignment.Center, True))
				.Add(New CListView.CListColumn(SUBITEM_PREFIX, CResource.GetResource("ListColumn_Prefix"), 100, HorizontalAlignment.Left, True))
				.Add(New CListView.CListColumn(SUBITEM_SUFFIX, CResource.GetResource("ListColumn_Suffix"), 100, HorizontalAlignment.Left, True))
			End With

			Return objListColumnCollection
		End Function

		'''	<summary>Reset Columns of List View </summary>
		'''	<remarks>
		'''	<list type="bullet">
		'''	<item>Reset Columns of List View</item>
		'''	</list>
		'''	</remarks>
		Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
			With lstView
				' ListView.Clear removes all items as well as all columns, so rows must be added
				' again after a reset.
				.Clear()
				' Columns come back in the collection's order, so the collection from
				' CreateListColumns restores the SUBITEM_* layout.
				For Each objColumn As CListView.CListColumn In objListColumnCollection
					objColumn.AddColumn(.Columns)
				Next
			End With
		End Sub
#End Region
	End Class

End Namespace
