' Shared helpers for the scan prefix and suffix settings. They validate a CScan setting through
' the shared validator, report whether the prefix or suffix collections are edited or in error,
' and build the list view columns and install them.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl

Namespace Utility

	Public Class CPrefixSuffix

		''' <summary>
		''' Sub-item indexes matching the order in which CreateListColumns adds the columns.
		''' </summary>
		Public Const SUBITEM_EDIT_MODE As Integer = 0
		Public Const SUBITEM_NUMBER As Integer = 1
		Public Const SUBITEM_PREFIX As Integer = 2
		Public Const SUBITEM_SUFFIX As Integer = 3


#Region "Public Shared Methods"

		''' <summary>
		''' The error details are read from the shared Define.Validater right after Execute, because
		''' they live on the validator rather than in its return value.
		''' </summary>
		Public Shared Function Validator(ByVal objScan As CScan, ByRef strErrorResource As String) As Boolean
			' Cleared first so that a successful call never returns a key left from an earlier
			' call.
			strErrorResource = ""

			' CH
			If Not Define.Validater.Execute(objScan) Then
				strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)

				Return False
			End If

			Return True
		End Function

		''' <summary>
		''' Each of these four checks hands the question to the collection's own IsEdited or
		''' IsError.
		''' </summary>
		Public Shared Function IsPrefixEdited(ByVal objPrefixSettingCollection As Parameter.CPrefixSettingCollection) As Boolean
			Return objPrefixSettingCollection.IsEdited()
		End Function

		Public Shared Function IsPrefixError(ByVal objPrefixSettingCollection As Parameter.CPrefixSettingCollection) As Boolean
			Return objPrefixSettingCollection.IsError()
		End Function

		Public Shared Function IsSuffixEdited(ByVal objSuffixSettingCollection As Parameter.CSuffixSettingCollection) As Boolean
			Return objSuffixSettingCollection.IsEdited()
		End Function

		Public Shared Function IsSuffixError(ByVal objSuffixSettingCollection As Parameter.CSuffixSettingCollection) As Boolean
			Return objSuffixSettingCollection.IsError()
		End Function

		''' <summary>
		''' The status and number columns are 65 and 40 wide, and the prefix and suffix columns 100
		''' each, with headers taken from resources.
		''' </summary>
		Public Shared Function CreateListColumns() As CListView.CListColumnCollection
			Dim objListColumnCollection As CListView.CListColumnCollection

			objListColumnCollection = New CListView.CListColumnCollection

			With objListColumnCollection
				.Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
				.Add(New CListView.CListColumn(SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
				.Add(New CListView.CListColumn(SUBITEM_PREFIX, Library.CResource.GetResource("ListColumn_Prefix", "", ""), 100, HorizontalAlignment.Left, True))
				.Add(New CListView.CListColumn(SUBITEM_SUFFIX, Library.CResource.GetResource("ListColumn_Suffix", "", ""), 100, HorizontalAlignment.Left, True))
			End With

			Return objListColumnCollection
		End Function

		''' <summary>
		''' ListView.Clear drops both items and columns, so rows must be added again after the
		''' columns are rebuilt.
		''' </summary>
		Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
			Dim objListColumn As CListView.CListColumn

			With lstView
				.Clear()

				For Each objListColumn In objListColumnCollection
					objListColumn.AddColumn(.Columns)
				Next
			End With
		End Sub

#End Region

	End Class

End Namespace
