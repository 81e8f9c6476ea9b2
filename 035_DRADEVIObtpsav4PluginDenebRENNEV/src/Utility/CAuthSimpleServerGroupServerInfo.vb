' Supplies the list-view columns and validation used when editing the simple server group server
' entries of the device's user authentication settings. IsEdited and IsError delegate to
' SimpleServerGroupServerInfoList. CreateListColumns builds the four columns keyed by the SUBITEM
' constants, and ResetListColumns rebuilds a ListView's columns from such a collection. Validation
' consists only of the generic Validater check.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define

Namespace Utility

	Public Class CAuthSimpleServerGroupServerInfo

#Region "Fields"
		''' <summary>
		''' Column identifiers 0 to 3, added in order as status, number, server kind and server
		''' address.
		''' </summary>
		Public Const SUBITEM_STATUS As Integer = 0
		Public Const SUBITEM_NUMBER As Integer = 1
		Public Const SUBITEM_SERVER_GROUP_SERVER_SERVERKIND As Integer = 2
		Public Const SUBITEM_SERVER_GROUP_SERVER_SERVERADDRESS As Integer = 3
#End Region

#Region "Constructor"
		Public Sub New()
		End Sub
#End Region

#Region "Public Method"
		''' <summary>
		''' Judge if the list is changed.
		''' </summary>
		Public Shared Function IsEdited(ByVal objServerGroupSetting As v4.DataObjectV71.Device.UserAuth.Parameter.CServerGroupSetting) As Boolean
			Return objServerGroupSetting.SimpleServerGroupServerInfoList.IsEdited()
		End Function

		''' <summary>
		''' Judge if the list has any error.
		''' </summary>
		Public Shared Function IsError(ByVal objServerGroupSetting As v4.DataObjectV71.Device.UserAuth.Parameter.CServerGroupSetting) As Boolean
			Return objServerGroupSetting.SimpleServerGroupServerInfoList.IsError()
		End Function

		''' <summary>
		''' Create the list columns
		''' </summary>
		''' <returns>
		''' <see cref="CListView.CListColumnCollection"/>
		''' </returns>
		''' <remarks>[Status][Number][ServerKind][serverAddress]</remarks>
		Public Shared Function CreateListColumns() As CListView.CListColumnCollection
			Dim objListColumnCollection As New CListView.CListColumnCollection()

			With objListColumnCollection

				' Header text comes from a resource lookup by key; widths are 65, 35, 120 and 150,
				' with only the number column right-aligned.
				.Add(New CListView.CListColumn(SUBITEM_STATUS, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
				.Add(New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 35, HorizontalAlignment.Right, True))
				.Add(New CListView.CListColumn(SUBITEM_SERVER_GROUP_SERVER_SERVERKIND, CResource.GetResource("ListColumn_SimpleServerGroupServer_ServerKind", "", ""), 120, HorizontalAlignment.Left, True))
				.Add(New CListView.CListColumn(SUBITEM_SERVER_GROUP_SERVER_SERVERADDRESS, CResource.GetResource("ListColumn_SimpleServerGroupServer_ServerAddress", "", ""), 150, HorizontalAlignment.Left, True))

			End With

			Return objListColumnCollection
		End Function

		''' <summary>
		''' Reset the list columns.
		''' </summary>
		''' <param name="objListColumnCollection">
		''' <see cref="CListView.CListColumnCollection"/>
		''' </param>
		''' <param name="lstView"><see cref="ListView"/></param>
		Public Shared Sub ResetListColumns( _
		ByVal objListColumnCollection As CListView.CListColumnCollection, _
		ByVal lstView As ListView)
			With lstView
				' Clear removes the ListView's items as well as its columns, so rows must be
				' reloaded once the columns are rebuilt.
				.Clear()

				For Each objListColumn As CListView.CListColumn In objListColumnCollection
					objListColumn.AddColumn(.Columns)
				Next
			End With
		End Sub


		''' <summary>
		''' Only Validater.Execute is applied, with no comparison against other entries of the list.
		''' On failure, strErrorResource receives the resource key built from Validater's error
		''' status and format value; on success it stays empty.
		''' </summary>
		Public Shared Function Validator(ByVal objAuthSimpleServerGroupServerInfo As v4.DataObjectV71.Device.UserAuth.Parameter.CSimpleServerGroupServerInfo, ByVal intListIndex As Integer, ByRef strErrorResource As String) As Boolean
			strErrorResource = ""
			If Not Validater.Execute(objAuthSimpleServerGroupServerInfo) Then
				strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
				Return False
			End If

			If strErrorResource = "" Then
				Return True
			Else
				Return False
			End If

		End Function

#End Region

	End Class

End Namespace
