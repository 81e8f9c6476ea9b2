' Helpers for the email subject and body settings. They validate a CScan and detect edits by first
' comparing the selected default number of two device settings and then checking the edit flag on
' the list. They also report list inconsistencies and build and install the ListView columns for
' the subject and body lists. Both column builders use the SUBITEM constants as indexes, so rows
' filled with the same indexes line up with the headers. ResetListColumns clears the control
' first, so call it before rows are added.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl.CListView
Imports System.Windows.Forms

Namespace Utility
''' <summary>
'''  件名本文設定に関連するちょっとしたUtilityクラス
''' </summary>
''' <remarks></remarks>
Public Class CSubjectContent

	''' <summary>
	''' 件名用ListView項目番号
	''' </summary>
	''' <remarks></remarks>
	Public Const SUBITEM_EDIT_MODE As Integer = 0
	''' <summary>
	''' CreateListContentColumns and CreateListSubjectColumns share these indexes, so changing one
	''' moves that column in both lists.
	''' </summary>
	Public Const SUBITEM_NUMBER As Integer = 1
	Public Const SUBITEM_NAME As Integer = 2


	''' <summary>
	'''     引数にあるCScanクラスのBasicSetting設定を検証する
	''' </summary>
	''' <param name="objScan">
	'''     検証するCScanクラス
	''' </param>
	''' <param name="strErrorResource">
	'''     [OUT]検証エラーのリソース文字列
	''' </param>
	''' <returns>
	'''     全てのパラメータが有効であればTrue, 無効なパラメータが含まれていればFalseを返す
	''' </returns>
	''' <remarks></remarks>
	Public Shared Function Validator(ByVal objScan As CScan, ByRef strErrorResource As String) As Boolean

		' This is cleared first, so the OUT value is empty whenever True is returned, even if the
		' caller passed in text.
		strErrorResource = ""

		' Execute leaves the failure details on the shared Define.Validater, so ErrorStatus and
		' ErrorFormatPatternValue must be read straight after this call, before the validator runs
		' again.
		If Define.Validater.Execute(objScan) = False Then

			strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)

			Return False
		End If

		Return True
	End Function

	''' <summary>
	'''  件名に差分が発生しているか
	''' </summary>
	''' <param name="objDevicePermanentSetting">対象機器の設定</param>
	''' <param name="objOriginalDevicePermanentSetting">比較対象となる機器の設定</param>
	''' <returns>差分があればtrue、なければfalse</returns>
	''' <remarks></remarks>
	Public Shared Function IsSubjectEdited(ByVal objDevicePermanentSetting As CDevicePermanentSetting, ByVal objOriginalDevicePermanentSetting As CDevicePermanentSetting) As Boolean
		Dim intEditIndex As Integer
		' A SubjectNo that is not numeric, including empty or Nothing, counts as 0. Numeric text
		' goes through CType, so "2.5" becomes 2 by VB's round-half-to-even. For example, an
		' edited value of "3" against an original of "" compares 3 with 0, and the method returns
		' True.
		If IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo) Then
			intEditIndex = CType(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo, Integer)
		Else
			intEditIndex = 0
		End If

		Dim intOriginalIndex As Integer
		If IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo) Then
			intOriginalIndex = CType(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo, Integer)
		Else
			intOriginalIndex = 0
		End If

		'初期設定差分チェック
		If intEditIndex <> intOriginalIndex Then
			' A changed default number decides the result on its own. The IsEdited flag on the
			' list is read only when both numbers match, and only on the edited setting.
			Return True
		End If

		'定型件名PDIL差分チェック
		Return (objDevicePermanentSetting.Scan.SubjectSettingList.IsEdited)
	End Function

	''' <summary>
	'''  件名に不整合が発生しているか
	''' </summary>
	''' <param name="objSubjectSettingCollection">対象機器の設定</param>
	''' <returns>不整合が含まれている場合true、整合している設定のみの場合false</returns>
	''' <remarks></remarks>
	Public Shared Function IsSubjectError(ByVal objSubjectSettingCollection As CSubjectSettingCollection) As Boolean
		' This only forwards the collection's IsError flag. Passing Nothing raises a
		' NullReferenceException.
		Return objSubjectSettingCollection.IsError
	End Function


	''' <summary>
	'''  本文に差分が発生しているか
	''' </summary>
	''' <param name="objDevicePermanentSetting">対象機器の設定</param>
	''' <param name="objOriginalDevicePermanentSetting">比較対象となる機器の設定</param>
	''' <returns>差分があればtrue、なければfalse</returns>
	''' <remarks></remarks>
	Public Shared Function IsContentEdited(ByVal objDevicePermanentSetting As CDevicePermanentSetting, ByVal objOriginalDevicePermanentSetting As CDevicePermanentSetting) As Boolean

		Dim intEditIndex As Integer
		' This applies the same rule as IsSubjectEdited to ContentNo. Non-numeric values count as
		' 0, so "" and "0" compare equal and neither marks the body as edited.
		If IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo) Then
			intEditIndex = CType(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo, Integer)
		Else
			intEditIndex = 0
		End If

		Dim intOriginalIndex As Integer
		If IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo) Then
			intOriginalIndex = CType(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo, Integer)
		Else
			intOriginalIndex = 0
		End If

		'初期設定差分チェック
		If intEditIndex <> intOriginalIndex Then
			Return True
		End If

		'定型本文PDIL差分チェック
		Return (objDevicePermanentSetting.Scan.ContentSettingList.IsEdited)

	End Function

	''' <summary>
	'''  本文に不整合が発生しているか
	''' </summary>
	''' <param name="objContentSettingCollection">対象機器の設定</param>
	''' <returns>不整合が含まれている場合true、整合している設定のみの場合false</returns>
	''' <remarks></remarks>
	Public Shared Function IsContentError(ByVal objContentSettingCollection As CContentSettingCollection) As Boolean
		Return objContentSettingCollection.IsError
	End Function

	''' <summary>
	''' 定型本文一覧表示用のListViewカラム生成
	''' </summary>
	''' <returns>Emailカラムコレクション</returns>
	''' <remarks></remarks>
	Public Shared Function CreateListContentColumns() As CListColumnCollection
		Dim objListColumnCollection As New CListColumnCollection
		With objListColumnCollection
			.Add(New CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
			.Add(New CListColumn(SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
			' The layout matches the subject columns except for the header resource key of the
			' name column.
			.Add(New CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_MailText", "", ""), -2, HorizontalAlignment.Left, True))
		End With

		Return objListColumnCollection
	End Function

	''' <summary>
	''' 定型件名一覧表示用のListViewカラム生成
	''' </summary>
	''' <returns>Emailカラムコレクション</returns>
	''' <remarks></remarks>
	Public Shared Function CreateListSubjectColumns() As CListColumnCollection
		Dim objListColumnCollection As New CListColumnCollection
		With objListColumnCollection
			.Add(New CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
			.Add(New CListColumn(SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
			.Add(New CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_MailTitle", "", ""), -2, HorizontalAlignment.Left, True))
		End With

		Return objListColumnCollection
	End Function
	''' <summary>
	''' 指定コントロールにカラムヘッダを設定
	''' </summary>
	''' <param name="objListColumnCollection">設定するカラムコレクション</param>
	''' <param name="lstView">設定するコントロール</param>
	''' <remarks></remarks>
	Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
		With lstView
			' Clear also removes the ListView's items, so calling this on a filled list discards
			' its rows.
			.Clear()
			For Each objListColumn As CListColumn In objListColumnCollection
				objListColumn.AddColumn(.Columns)
			Next
		End With
	End Sub

End Class
End Namespace
