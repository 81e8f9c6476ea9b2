' Static helpers for a settings screen that lists email subjects, email bodies and page names.
' Three column builders share the index constants below, and ResetListColumns loads whichever set
' the caller picks into a ListView. Both Validator overloads run Define.Validater. When it fails,
' they turn its ErrorStatus and ErrorFormatPatternValue into a resource string, and
' ImportDataValidator uses the page-name overload to mark imported entries that fail. The edit
' checks compare the selected subject or body number between the current and original settings
' before asking the list itself, and the error checks hand off to the collections.
Option Strict On
''' <summary>
''' 件名・本文のユーティリティクラス
''' </summary>
Namespace Utility
Public Class CSubjectContent
    '一覧_件名
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_NAME As Integer = 2

    ''' <summary>
    ''' 保存前の入力チェック処理
    ''' </summary>
    Public Shared Function Validator(ByVal objScan As DataObjectV613.Device.AdminSetting.Permanent.CScan, ByRef strErrorResource As String) As Boolean
        ' Cleared first, so a passing check leaves the ByRef argument empty instead of holding
        ' text from an earlier call.
        strErrorResource = ""

        ' The error properties are read right after the failing Execute, with no other validator
        ' call in between, so they describe this object.
        If Define.Validater.Execute(objScan) = False Then
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' 保存前の入力チェック処理
    ''' </summary>
    Public Shared Function Validator(ByVal objPageName As DataObjectV613.Device.Address.Parameter.CProgramPageName, ByRef strErrorResource As String) As Boolean
        strErrorResource = ""

        ' The page-name overload calls Executes rather than Execute and otherwise follows the same
        ' pattern as the scan overload.
        If Define.Validater.Executes(objPageName) = False Then
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' インポート前の入力チェック処理(エラーがある場合、チェックを入れない)
    ''' </summary>
    Public Shared Sub ImportDataValidator(ByVal objPageNameList As DataObjectV613.Device.Address.Parameter.CProgramPageNameList)
        ' One buffer serves every item, and its text is thrown away. Only the Boolean result
        ' decides whether an item is flagged.
        Dim strErrorResource As String = ""

        ' An empty list skips the loop, and nothing is changed.
        For devIndex As Integer = 0 To objPageNameList.Count - 1
            ' AndAlso short-circuits, so items whose IsEntry is False are never validated and keep
            ' their current EditFlag.
            If (objPageNameList.Item(devIndex).IsEntry = True) AndAlso _
               (Validator(objPageNameList.Item(devIndex), strErrorResource) = False) Then
                ' Only failures are written. An item that passes keeps whatever flag it already
                ' had, so an earlier OnError is not cleared here.
                objPageNameList.Item(devIndex).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
            End If
        Next
    End Sub


#Region "件名の一覧のデータ"
    ''' <summary>
    ''' 件名の編集チェック
    ''' </summary>
    Public Shared Function IsSubjectEdited(ByVal objDevicePermanentSetting As DataObjectV613.Device.AdminSetting.CDevicePermanentSetting, _
                                           ByVal objOriginalDevicePermanentSetting As DataObjectV613.Device.AdminSetting.CDevicePermanentSetting) As Boolean


        ' A SubjectNo that IsNumeric rejects, such as an empty string, counts as 0. So "" and "0"
        ' compare equal and do not count as an edit.
        Dim intNewFromManagerSubjectNumber As Integer
        If IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo) = True Then
            ' CInt rounds a fractional value such as "2.5" to the even integer 2, so "2.5" and "2"
            ' compare equal.
            intNewFromManagerSubjectNumber = CInt(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo)
        Else
            intNewFromManagerSubjectNumber = 0
        End If
        Dim intOldFromManagerSubjectNumber As Integer
        If IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo) = True Then
            intOldFromManagerSubjectNumber = CInt(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo)
        Else
            intOldFromManagerSubjectNumber = 0
        End If

        ' A change in the selected number is enough to count as an edit. For example, old "3" and
        ' new "5" return True without looking at the list.
        If intNewFromManagerSubjectNumber <> intOldFromManagerSubjectNumber Then
            Return True
        End If

        '件名の一覧のデータに修正があったのかどうかをチェック編集モードや件名のデータ
        Return objDevicePermanentSetting.Scan.SubjectSettingList.IsEdited()
    End Function

    ''' <summary>
    ''' 件名のエラーデータチェック
    ''' </summary>
    Public Shared Function IsSubjectError(ByVal objSubjectSettingCollection As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection) As Boolean
        ' The error check belongs to the collection, and this method just returns its result.
        Return objSubjectSettingCollection.IsError()
    End Function
#End Region

#Region "本文の一覧のデータ"


    ''' <summary>
    ''' 本文の編集チェック
    ''' </summary>
    Public Shared Function IsContentEdited(ByVal objDevicePermanentSetting As DataObjectV613.Device.AdminSetting.CDevicePermanentSetting, _
                                           ByVal objOriginalDevicePermanentSetting As DataObjectV613.Device.AdminSetting.CDevicePermanentSetting) As Boolean

        Dim intNewFromManagerContentNumber As Integer
        ' Same rule as for subjects: a non-numeric ContentNo counts as 0 on both sides before the
        ' comparison.
        If IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo) = True Then
            intNewFromManagerContentNumber = CInt(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo)
        Else
            intNewFromManagerContentNumber = 0
        End If
        Dim intOldFromManagerContentNumber As Integer
        If IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo) = True Then
            intOldFromManagerContentNumber = CInt(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo)
        Else
            intOldFromManagerContentNumber = 0
        End If
        ' A different body number alone returns True. Equal numbers fall through to the list's own
        ' edit state.
        If intNewFromManagerContentNumber <> intOldFromManagerContentNumber Then
            Return True
        End If
        '本文の一覧のデータに修正があったのかどうかをチェック編集モードや本文のデータ
        Return objDevicePermanentSetting.Scan.ContentSettingList.IsEdited()
    End Function

    ''' <summary>
    ''' デバイスの電子メール本文リストのいずれか１つでもエラーがあるかどうかを返します。
    ''' </summary>
    ''' <param name="objContentSettingCollection">デバイスの電子メール本文情報</param>
    ''' <returns>デバイスの電子メール本文リストのいずれか１つでもエラーがある場合、Trueを返します。</returns>
    Public Shared Function IsContentError(ByVal objContentSettingCollection As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection) As Boolean
        ' The result comes straight from the collection; nothing is checked here.
        Return objContentSettingCollection.IsError()
    End Function
#End Region

    ''' <summary>
    ''' 件名・本文の一覧のコラムを作成する。
    ''' </summary>
    Public Shared Function CreateListContentColumns() As MainControl.CListView.CListColumnCollection
        '件名・本文画面では、備考が不要のため、備考をデザイン上で削除している

        Dim objColumns As New MainControl.CListView.CListColumnCollection From { _
                                                    New MainControl.CListView.CListColumn(CSubjectContent.SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True), _
                                                    New MainControl.CListView.CListColumn(CSubjectContent.SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True), _
                                                    New MainControl.CListView.CListColumn(CSubjectContent.SUBITEM_NAME, Library.CResource.GetResource("ListColumn_MailText", "", ""), -2, HorizontalAlignment.Left, True)
                                                   }

        '戻り値
        Return objColumns

    End Function

    ''' <summary>
    ''' 件名一覧のコラムを作成する。
    ''' </summary>
    Public Shared Function CreateListSubjectColumns() As MainControl.CListView.CListColumnCollection
        ' Matches the body column set except for the third header's resource key, so a change to
        ' widths or alignment usually belongs in both builders.
        Dim objColumns As New MainControl.CListView.CListColumnCollection From { _
                                                    New MainControl.CListView.CListColumn(CSubjectContent.SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True), _
                                                    New MainControl.CListView.CListColumn(CSubjectContent.SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True), _
                                                    New MainControl.CListView.CListColumn(CSubjectContent.SUBITEM_NAME, Library.CResource.GetResource("ListColumn_MailTitle", "", ""), -2, HorizontalAlignment.Left, True)
                                                   }

        '戻り値
        Return objColumns
    End Function

    ''' <summary>
    ''' 件名一覧表のカラムをリセットする。
    ''' </summary>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
        ' ListView.Clear removes items as well as columns, so the caller must reload rows after
        ' resetting the columns.
        With lstView
            .Clear()

            ' Columns are added in collection order, which the builders set to indexes 0, 1 and 2,
            ' so each header lines up with the SubItems index of the same constant.
            For Each objColumn As MainControl.CListView.CListColumn In objListColumnCollection
                objColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

    ''' <summary>
    ''' ページ名一覧のコラムを作成する。
    ''' </summary>
    Public Shared Function CreateListPageNameColumns() As MainControl.CListView.CListColumnCollection

        ' Uses a wider number column (70) than the subject and body lists (40); otherwise the
        ' layout is the same.
        Dim objColumns As New MainControl.CListView.CListColumnCollection From { _
                                                    New MainControl.CListView.CListColumn(CSubjectContent.SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True), _
                                                    New MainControl.CListView.CListColumn(CSubjectContent.SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No", "", ""), 70, HorizontalAlignment.Center, True), _
                                                    New MainControl.CListView.CListColumn(CSubjectContent.SUBITEM_NAME, Library.CResource.GetResource("ListColumn_PageName", "", ""), -2, HorizontalAlignment.Left, True)
                                                   }
        '戻り値
        Return objColumns

    End Function

#Region "ページ名のの一覧のデータ"
    ''' <summary>
    ''' ページ名のエラーデータチェック
    ''' </summary>
    Public Shared Function IsPageNameError(ByVal objPageNameSettingCollection As DataObjectV613.Device.Address.Parameter.CProgramPageNameList) As Boolean
        ' Takes the same CProgramPageNameList type that ImportDataValidator flags, and returns the
        ' list's own error result.
        Return objPageNameSettingCollection.IsError()
    End Function

    ''' <summary>
    ''' ページ名の編集チェック
    ''' </summary>
    Public Shared Function IsPageNameEdited(ByVal objPageNameSetting As DataObjectV613.Device.Address.Parameter.CProgramPageNameList) As Boolean
        '画面のによるデータを戻り値となる
        Return objPageNameSetting.IsEdited()
    End Function
#End Region

End Class
End Namespace
