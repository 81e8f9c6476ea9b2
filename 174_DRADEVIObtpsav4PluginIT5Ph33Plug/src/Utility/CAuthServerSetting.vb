' Supplies list-view column layout, LDAP authentication method choices, and edit and error checks
' for the authentication servers in a server setting. CreateListColumns builds the columns from
' the SUBITEM indexes, and ResetListColumns applies them to a ListView. AllValidator walks the
' server list and calls Validator for each entry. Validator runs the Validater field checks and
' then IsDuplicate against the other entries' ServerName. A failing entry is marked with EditFlag
' OnError, and Validater's error fields describe the entry that was validated last.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define

Namespace Utility
	''' <summary>PSA±‹–¼Ý’èî•ñ</summary>
	Public Class CAuthServerSetting

#Region "·¬Ý’è"

		''' <summary>
		''' These indexes are used as the column identifiers, and their order 0 to 3 matches the
		''' order in which CreateListColumns adds the columns.
		''' </summary>
		Public Const SUBITEM_EDIT_MODE As Integer = 0
		Public Const SUBITEM_NUMBER As Integer = 1
		Public Const SUBITEM_NAME As Integer = 2
		Public Const SUBITEM_SERVER_TYPE As Integer = 3

#End Region

#Region "•Ó‹­Ý’è"

		''' <summary>
		''' Returns True when either the server list reports edits or the default-server flag is
		''' set, and False only when both are clear.
		''' </summary>
		Public Overloads Shared Function IsEdited(ByVal objServerSetting As CServerSetting) As Boolean
			If objServerSetting.AuthenticationServerInfoList.IsEdited = False AndAlso objServerSetting.DefaultServerModifyFlag = False Then
				Return False
			End If

			Return True
		End Function

		''' <summary>
		''' Only the server list's error state counts here; the default-server flag is ignored.
		''' </summary>
		Public Overloads Shared Function IsError(ByVal objServerSetting As CServerSetting) As Boolean
			Return objServerSetting.AuthenticationServerInfoList.IsError
		End Function

#End Region

#Region "ƒŠƒXƒg"

		''' <summary>ƒŠƒXƒgŒ`®Ý’èî•ñì¬</summary>
		Public Shared Function CreateListColumns() As CListColumnCollection

			Dim objListColumnCollection As New CListColumnCollection()

			With objListColumnCollection
				.Add(New CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, System.Windows.Forms.HorizontalAlignment.Left, True))
				.Add(New CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, System.Windows.Forms.HorizontalAlignment.Center, True))
				.Add(New CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_DomainName", "", ""), 100, System.Windows.Forms.HorizontalAlignment.Left, True))
				.Add(New CListColumn(SUBITEM_SERVER_TYPE, CResource.GetResource("ListColumn_ServerType", "", ""), -2, System.Windows.Forms.HorizontalAlignment.Left, True))
			End With

			Return objListColumnCollection
		End Function

		Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As System.Windows.Forms.ListView)
			Dim objListColumn As CListColumn

			With lstView
				' ListView.Clear removes all items as well as all columns, so any rows must be
				' filled in again after the columns are reset.
				.Clear()
				For Each objListColumn In objListColumnCollection
					objListColumn.AddColumn(.Columns)
				Next
			End With
		End Sub

#End Region

		Public Shared Function GetLdapAuthenticationItemList(ByVal IsFipsMode As Boolean) As ArrayList

			Dim objMethodList As New ArrayList()
			With objMethodList
				.Add(New bt.psa.v2.Library.Combo.CComboBoxListItem("Simple", CResource.GetResource("AuthenticationMethod_Simple", "", "")))
				' In FIPS mode only Simple is offered; otherwise the list holds Simple followed by
				' Sasl.
				If IsFipsMode = False Then
					.Add(New bt.psa.v2.Library.Combo.CComboBoxListItem("Sasl", CResource.GetResource("AuthenticationMethod_Sasl", "", "")))
				End If
			End With

			Return objMethodList
		End Function

		''' <param name="objAuthenticationServerInfoList"></param>
		''' <remarks></remarks>
		Public Shared Sub AllValidator(ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList)

			Dim i As Integer
			Dim strErrorResource As String = ""

			With objAuthenticationServerInfoList
				For i = 0 To .Count - 1
					' Entries whose IsEntry is False are skipped and keep their current EditFlag.
					If .Item(i).IsEntry = False Then
						Continue For
					End If
					' The error resource is overwritten on each call and then discarded, so
					' EditFlag is the only record of a failure.
					If Validator(.Item(i), i, objAuthenticationServerInfoList, strErrorResource) = False Then
						.Item(i).EditFlag = EEditFlag.OnError
					End If
				Next
			End With

		End Sub

		Public Shared Function Validator(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, ByVal intListIndex As Integer, ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList, ByRef strErrorResource As String) As Boolean

			strErrorResource = ""

			' The field checks run first, so when they fail the duplicate check is never reached
			' and the message comes from Validater's error status and pattern.
			If Validater.Execute(objAuthenticationServerInfo) = False Then

				strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)

				Return False
			End If

			' A duplicate name marks the entry OnError here as well, so direct callers also see
			' the flag, and the error item is pointed at ServerName.
			If IsDuplicate(objAuthenticationServerInfo, intListIndex, objAuthenticationServerInfoList) Then

				objAuthenticationServerInfo.EditFlag = EEditFlag.OnError

				strErrorResource = "ValidateError_ServerNameDuplicated"
				Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ServerName

				Return False
			End If

			' When both checks pass, the resource is still empty, so the method returns True.
			If strErrorResource = "" Then
				Return True
			End If

			Return False
		End Function

		Public Shared Function IsDuplicate(ByVal objAuthenticationServerInfo As CAuthenticationServerInfo, ByVal intListIndex As Integer, ByVal objAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean

			Dim i As Integer
			Dim boolSame As Boolean = False

			With objAuthenticationServerInfoList
				For i = 0 To .Count - 1
					With .Item(i)
						' Skipping the entry's own index stops it from matching itself. For
						' example, with names A, B, A and index 0, the loop reaches i = 2 and
						' returns True.
						If i = intListIndex Then
							Continue For
						End If

						' Blank names never match, so an entry with an empty ServerName is never
						' reported as a duplicate.
						If .ServerName = "" Then
							Continue For
						End If

						If .ServerName <> objAuthenticationServerInfo.ServerName Then
							Continue For
						End If

						boolSame = True

						Exit For
					End With
				Next
			End With

			Return boolSame
		End Function


	End Class

End Namespace
