' Holds static helpers for the scan mail subject, mail content and program page name settings
' screens. Validator overloads run Validater on a scan or page name object and report a failure as
' an error resource string, which ImportDataValidator uses to flag bad imported page names. The
' edited checks compare the selected subject or content number in the current setting against the
' original before deferring to the collection's own IsEdited. Column factories build the list
' layouts that ResetListColumns applies to a ListView after clearing it.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library.Log
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define

Namespace Utility
Public Class CSubjectContent

	''' <summary>
	''' Form subject item
	''' </summary>
	Public Const SUBITEM_EDIT_MODE As Integer = 0
	Public Const SUBITEM_NUMBER As Integer = 1
	Public Const SUBITEM_NAME As Integer = 2

	''' <summary>
	''' CScan validator
	''' </summary>
	Public Shared Function Validator(ByVal objScan As DataObjectV67.Device.AdminSetting.Permanent.CScan, ByRef strErrorResource As String) As Boolean
		' Cleared first, so the caller gets an empty string whenever validation succeeds.
		strErrorResource = ""

		If Not Validater.Execute(objScan) Then
			' Validater's error status and format pattern value go to CValidateError.ToResource,
			' and the result reaches the caller through the ByRef argument.
			strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
			Return False
		End If

		Return True
	End Function

	''' <summary>
	''' CProgramPageName validate
	''' </summary>
	Public Shared Function Validator(ByVal objPageName As CProgramPageName, ByRef strErrorResource As String) As Boolean
		strErrorResource = ""

		' Same contract as the CScan overload, but page names are checked with Validater.Executes.
		If Not Validater.Executes(objPageName) Then
			strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
			Return False
		End If

		Return True
	End Function

	''' <summary>
	''' Import subject data validator
	''' </summary>
	Public Shared Sub ImportDataValidator(ByVal objPageNameList As CProgramPageNameList)
		Dim strErrorRes As String = "", i As Integer

		' Entries whose IsEntry is False are skipped. A failing entry is marked OnError and its
		' error resource is dropped, while passing entries keep their current EditFlag. An empty
		' list does nothing.
		For i = 0 To objPageNameList.Count - 1
			'Neu check dung ta xet toi Page Name
			If objPageNameList(i).IsEntry Then
				If Not Validator(objPageNameList(i), strErrorRes) Then
					objPageNameList(i).EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
				End If
			End If
		Next
	End Sub

	''' <summary>
	''' Check edit subject group
	''' </summary>
	Public Shared Function IsSubjectEdited(ByVal objDevicePermanentSetting As DataObjectV67.Device.AdminSetting.CDevicePermanentSetting, _
										   ByVal objOriginalDevicePermanentSetting As DataObjectV67.Device.AdminSetting.CDevicePermanentSetting) As Boolean

		Dim nSubjectSettingNo As Integer
		Dim nOriginalSubjectSettingNo As Integer

		' A SubjectNo that is not numeric counts as 0, so an empty value and "0" compare equal,
		' and "01" and "1" both become 1.
		If IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo) Then
			nSubjectSettingNo = CInt(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo)
		Else
			nSubjectSettingNo = 0
		End If

		If IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo) Then
			nOriginalSubjectSettingNo = CInt(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo)
		Else
			nOriginalSubjectSettingNo = 0
		End If

		' A change in the selected subject number alone marks the group as edited. Only when the
		' numbers match does the subject list's own IsEdited decide.
		If nSubjectSettingNo <> nOriginalSubjectSettingNo Then
			Return True
		End If

		' Only the current setting's list is asked here; the original setting is used just for the
		' number comparison.
		Return objDevicePermanentSetting.Scan.SubjectSettingList.IsEdited()

	End Function

	''' <summary>
	''' Check error subject group
	''' </summary>
	Public Shared Function IsSubjectError(ByVal objSubjectSettingCollection As CSubjectSettingCollection) As Boolean
		Return objSubjectSettingCollection.IsError()
	End Function

	''' <summary>
	''' Check edit content group
	''' </summary>
	Public Shared Function IsContentEdited(ByVal objDevicePermanentSetting As DataObjectV67.Device.AdminSetting.CDevicePermanentSetting, _
										   ByVal objOriginalDevicePermanentSetting As DataObjectV67.Device.AdminSetting.CDevicePermanentSetting) As Boolean

		Dim nContentSettingNo As Integer
		Dim nOriginallContentSettingNo As Integer

		' The same rule is applied to ContentNo. For example, a current value of "2" against an
		' original "" gives 2 versus 0, so the function returns True.
		If IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo) Then
			nContentSettingNo = CInt(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo)
		Else
			nContentSettingNo = 0
		End If

		If IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo) Then
			nOriginallContentSettingNo = CInt(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo)
		Else
			nOriginallContentSettingNo = 0
		End If


		If nContentSettingNo <> nOriginallContentSettingNo Then
			Return True
		End If

		' Reached only when both content numbers are equal.
		Return objDevicePermanentSetting.Scan.ContentSettingList.IsEdited()
	End Function

	''' <summary>
	''' Check error Context group
	''' </summary>
	Public Shared Function IsContentError(ByVal objContentSettingCollection As CContentSettingCollection) As Boolean
		Return objContentSettingCollection.IsError()
	End Function

	''' <summary>
	''' Context list
	''' </summary>
	Public Shared Function CreateListContentColumns() As CListView.CListColumnCollection
		Dim objListColumns As CListView.CListColumnCollection = New CListView.CListColumnCollection

		With objListColumns
			' Status and number use fixed widths; the mail text column is given -2 instead of a
			' pixel width.
			.Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
			.Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
			.Add(New CListView.CListColumn(2, CResource.GetResource("ListColumn_MailText", "", ""), -2, HorizontalAlignment.Left, True))
		End With

		Return objListColumns
	End Function

	''' <summary>
	''' Subject list
	''' </summary>
	Public Shared Function CreateListSubjectColumns() As CListView.CListColumnCollection
		Dim objListColumns As CListView.CListColumnCollection = New CListView.CListColumnCollection

		With objListColumns
			.Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
			.Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
			.Add(New CListView.CListColumn(2, CResource.GetResource("ListColumn_MailTitle", "", ""), -2, HorizontalAlignment.Left, True))
		End With

		Return objListColumns
	End Function

	''' <summary>
	''' Reset column
	''' </summary>
	Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
		Dim objListColumn As CListView.CListColumn

		With lstView
			' Clearing removes old items and columns first, so switching between the subject,
			' content and page name layouts on one ListView leaves no columns from the previous
			' layout.
			.Clear()

			For Each objListColumn In objListColumnCollection
				objListColumn.AddColumn(.Columns)
			Next
		End With
	End Sub

	''' <summary>
	''' Create List Name Object
	''' </summary>
	Public Shared Function CreateListPageNameColumns() As CListView.CListColumnCollection
		Dim objListColumns As CListView.CListColumnCollection = New CListView.CListColumnCollection

		With objListColumns
			.Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
			' Same layout as the subject and content lists, except the number column is 70 wide
			' instead of 40.
			.Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_No", "", ""), 70, HorizontalAlignment.Center, True))
			.Add(New CListView.CListColumn(2, CResource.GetResource("ListColumn_PageName", "", ""), -2, HorizontalAlignment.Left, True))
		End With

		Return objListColumns
	End Function

	'Check error program page name list group
	Public Shared Function IsPageNameError(ByVal objPageNameSettingCollection As CProgramPageNameList) As Boolean
		' Reads the list's own IsError state without examining individual entries here.
		Return objPageNameSettingCollection.IsError
	End Function

	'Check edit program page name list group
	Public Shared Function IsPageNameEdited(ByVal objPageNameSetting As CProgramPageNameList) As Boolean
		' Reads the list's own IsEdited state. Unlike IsSubjectEdited, no selected number is
		' compared against an original setting.
		Return objPageNameSetting.IsEdited
	End Function
End Class
End Namespace
