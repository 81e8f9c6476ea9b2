' Supports the editing of e-mail subjects, body texts and program destination names: it builds
' their list-view columns, validates entries, and reports whether the settings were edited or hold
' errors. Both Validator overloads run the shared Validater and turn its error state into a
' resource message through CValidateError. ImportDataValidator applies the body overload to each
' entry of an imported list and flags the failures. IsSubjectEdited and IsContentEdited first
' compare the selected number in the edited and original settings, then fall back to the edited
' list's own IsEdited. The column-building functions return fresh collections, which
' ResetListColumns installs into a ListView after clearing it.
Imports System
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.CallType
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace Utility
    ''' <summary>
    ''' 件名と本文設定クラス
    ''' </summary>
    Public Class CSubjectContent

        ''' <summary>件名リスト内のサブアイテム位置[編集モード]</summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        ''' <summary>件名リスト内のサブアイテム位置[件名番号]</summary>
        Public Const SUBITEM_NUMBER As Integer = 1
        ''' <summary>件名リスト内のサブアイテム位置[件名]</summary>
        Public Const SUBITEM_NAME As Integer = 2

        ''' <summary>
        ''' 件名のチェック
        ''' </summary>
        ''' <param name="objScan">件名のデータクラス</param>
        ''' <param name="strErrorResource">エラーメッセージ</param>
        ''' <returns>True:検証成功、False:検証失敗</returns>
        Public Shared Function Validator(ByVal objScan As CScan, ByRef strErrorResource As String) As Boolean
            'チェック成功次への処理
            strErrorResource = ""
            ' The message is cleared first, so a passing check hands back an empty string.
            ' Validater is shared: Execute leaves its ErrorStatus and ErrorFormatPatternValue
            ' behind, so they are read right after the call, before another validation can
            ' overwrite them, and CValidateError turns them into a resource message.
            If Not Validater.Execute(objScan) Then
                '検証失敗
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' 本文のチェック
        ''' </summary>
        ''' <param name="objPageName">本文のデータクラス</param>
        ''' <param name="strErrorResource">エラーメッセージ</param>
        ''' <returns>True:検証成功、False:検証失敗</returns>
        Public Shared Function Validator(ByVal objPageName As CProgramPageName, ByRef strErrorResource As String) As Boolean
            'チェック成功次への処理
            strErrorResource = ""
            ' Same flow as the subject overload, but it calls Executes rather than Execute for a
            ' body entry.
            If Not Validater.Executes(objPageName) Then
                '検証失敗
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' 本文のインポート時のチェック
        ''' </summary>
        ''' <param name="objPageNameList">本文の一覧クラス</param>
        Public Shared Sub ImportDataValidator(ByVal objPageNameList As CProgramPageNameList)
            ' One message variable is reused for every entry and is never read afterwards; only
            ' the OnError flag records a failure.
            Dim strErrorResource As String = ""
            Dim idx As Integer
            For idx = 0 To objPageNameList.Count - 1
                ' Entries with IsEntry False are skipped. Items that pass keep their existing
                ' EditFlag, so this loop never clears an earlier OnError. An empty list does
                ' nothing.
                If objPageNameList.Item(idx).IsEntry = True Then
                    ' Resolves to the CProgramPageName overload, which resets the message for each
                    ' item before validating it.
                    If Validator(objPageNameList.Item(idx), strErrorResource) = False Then
                        objPageNameList.Item(idx).EditFlag = EEditFlag.OnError
                    End If
                End If
            Next
        End Sub


        ''' <summary>
        ''' 件名を編集されているかをチェックする
        ''' </summary>
        ''' <param name="objDevicePermanentSetting">編集されている件名のデータクラス</param>
        ''' <param name="objOriginalDevicePermanentSetting">オリジナル件名のデータクラス</param>
        ''' <returns>True:編集されている、False:編集されていない。</returns>
        Public Shared Function IsSubjectEdited(ByVal objDevicePermanentSetting As CDevicePermanentSetting, ByVal objOriginalDevicePermanentSetting As CDevicePermanentSetting) As Boolean
            ' The selected subject number is parsed from text. Anything IsNumeric rejects,
            ' including Nothing or an empty string, counts as 0, so blank and "0" compare equal. A
            ' decimal string such as "2.5" is rounded by CInt (to 2), and a numeric string beyond
            ' Integer range makes CInt throw.
            Dim intSubjectNo As Integer
            If IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo) Then
                intSubjectNo = CInt(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo)
            Else
                intSubjectNo = 0
            End If
            Dim intOriginalSubjectNo As Integer
            If IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo) Then
                intOriginalSubjectNo = CInt(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo)
            Else
                intOriginalSubjectNo = 0
            End If
            ' Example: edited "3" against original "" gives 3 versus 0, so the result is True
            ' without looking at the list. Equal numbers fall through to the list check.
            If intSubjectNo <> intOriginalSubjectNo Then
                Return True
            End If
            ' Only the edited settings' subject list is asked whether it changed; the original's
            ' list plays no part.
            Return objDevicePermanentSetting.Scan.SubjectSettingList.IsEdited()
        End Function

        ''' <summary>
        ''' 件名が削除される場合をチェックする
        ''' </summary>
        ''' <param name="objSubjectSettingCollection">件名設定コレクション</param>
        ''' <returns>True:削除される、False:編集されていない。</returns>
        Public Shared Function IsSubjectError(ByVal objSubjectSettingCollection As CSubjectSettingCollection) As Boolean
            ' The answer comes wholly from the collection's IsError; nothing is checked here.
            Return objSubjectSettingCollection.IsError()
        End Function

        ''' <summary>
        ''' 本文を編集されているかをチェックする
        ''' </summary>
        ''' <param name="objDevicePermanentSetting">編集されている件名のデータクラス</param>
        ''' <param name="objOriginalDevicePermanentSetting">オリジナル件名のデータクラス</param>
        ''' <returns>True:編集されている、False:編集されていない。</returns>
        Public Shared Function IsContentEdited(ByVal objDevicePermanentSetting As CDevicePermanentSetting, ByVal objOriginalDevicePermanentSetting As CDevicePermanentSetting) As Boolean
            ' Parsed the same way as the subject number: ContentNo text that IsNumeric rejects
            ' becomes 0, so Nothing, "" and "0" all count as the same value.
            Dim intContentNo As Integer
            If IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo) Then
                intContentNo = CInt(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo)
            Else
                intContentNo = 0
            End If
            Dim intOriginalContentNo As Integer
            If IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo) Then
                intOriginalContentNo = CInt(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo)
            Else
                intOriginalContentNo = 0
            End If
            ' A different body number alone is enough to report an edit; for example, "2" against
            ' "5" returns True before the body list is consulted.
            If intContentNo <> intOriginalContentNo Then
                Return True
            End If
            ' Equal numbers defer to the edited settings' ContentSettingList, not to any list of
            ' the original.
            Return objDevicePermanentSetting.Scan.ContentSettingList.IsEdited()
        End Function

        ''' <summary>
        ''' 本文が削除される場合をチェックする
        ''' </summary>
        ''' <param name="objContentSettingCollection">本文設定コレクション</param>
        ''' <returns>True:削除される、False:編集されていない。</returns>
        Public Shared Function IsContentError(ByVal objContentSettingCollection As CContentSettingCollection) As Boolean
            Return objContentSettingCollection.IsError()
        End Function

        ''' <summary>
        ''' 本文の列コレクションを生成する
        ''' </summary>
        ''' <returns>本文のリスト用の列コレクション</returns>
        Public Shared Function CreateListContentColumns() As CListView.CListColumnCollection

            ' Status, number and body-text columns sit at indices 0 to 2. The first two get fixed
            ' widths of 65 and 40, while the last gets -2; if AddColumn hands that width to a
            ' WinForms ColumnHeader, -2 makes the column auto-size.
            Dim objColumnCollection As New CListView.CListColumnCollection
            With objColumnCollection
                '状態 
                .Add(New CListView.CListColumn(0, _
                                               CResource.GetResource("ListColumn_Status", "", ""), _
                                               65, HorizontalAlignment.Left, True))
                'No.
                .Add(New CListView.CListColumn(1, _
                                               CResource.GetResource("ListColumn_No", "", ""), _
                                               40, HorizontalAlignment.Center, True))
                'メールの本文
                .Add(New CListView.CListColumn(2, _
                                               CResource.GetResource("ListColumn_MailText", "", ""), _
                        -2, HorizontalAlignment.Left, True))

            End With

            Return objColumnCollection

        End Function

        ''' <summary>
        ''' 件名の列コレクションを生成する
        ''' </summary>
        ''' <returns>件名のリスト用の列コレクション</returns>
        Public Shared Function CreateListSubjectColumns() As CListView.CListColumnCollection

            ' Same layout as the body columns but with the mail-title header. Indices 0, 1 and 2
            ' line up with SUBITEM_EDIT_MODE, SUBITEM_NUMBER and SUBITEM_NAME.
            Dim objColumnCollection As New CListView.CListColumnCollection
            With objColumnCollection
                '状態 
                .Add(New CListView.CListColumn(0, _
                                               CResource.GetResource("ListColumn_Status", "", ""), _
                                               65, HorizontalAlignment.Left, True))
                'No 
                .Add(New CListView.CListColumn(1, _
                                               CResource.GetResource("ListColumn_No", "", ""), _
                                               40, HorizontalAlignment.Center, True))
                'メールの件名
                .Add(New CListView.CListColumn(2, _
                                               CResource.GetResource("ListColumn_MailTitle", "", ""), _
                                               -2, HorizontalAlignment.Left, True))

            End With

            Return objColumnCollection

        End Function

        ''' <summary>
        ''' 件名と本文リストの列の再作成
        ''' </summary>
        ''' <param name="objListColumnCollection">列コレクション</param>
        ''' <param name="lstView">本文設定と件名の一覧</param>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
            With lstView
                ' ListView.Clear drops all items as well as columns, so the list's rows must be
                ' refilled after this call. Columns are then added in the collection's enumeration
                ' order.
                .Clear()
                Dim objColumn As CListView.CListColumn
                For Each objColumn In objListColumnCollection
                    objColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' プログラム宛先の列コレクションを生成する
        ''' </summary>
        ''' <returns>プログラム宛先リスト用の列コレクション</returns>
        Public Shared Function CreateListPageNameColumns() As CListView.CListColumnCollection
            ' Same three-column shape as the subject and body lists, except that the number column
            ' is 70 wide instead of 40.
            Dim objColumnCollection As New CListView.CListColumnCollection
            With objColumnCollection
                '状態 
                .Add(New CListView.CListColumn(0, _
                                               CResource.GetResource("ListColumn_Status", "", ""), _
                                               65, HorizontalAlignment.Left, True))
                ' No.
                .Add(New CListView.CListColumn(1, _
                                               CResource.GetResource("ListColumn_No", "", ""), _
                                               70, HorizontalAlignment.Center, True))
                ' プログラム宛先名称
                .Add(New CListView.CListColumn(2, _
                                               CResource.GetResource("ListColumn_PageName", "", ""), _
                                               -2, HorizontalAlignment.Left, True))

            End With

            Return objColumnCollection

        End Function

        ''' <summary>
        ''' プログラム宛先名称が削除される場合をチェックする
        ''' </summary>
        ''' <param name="objPageNameSettingCollection">プログラム宛先名称設定コレクション</param>
        ''' <returns>True:削除される、False:編集されていない。</returns>
        Public Shared Function IsPageNameError(ByVal objPageNameSettingCollection As CProgramPageNameList) As Boolean
            ' Like IsSubjectError and IsContentError, the answer comes wholly from the list's own
            ' IsError.
            Return objPageNameSettingCollection.IsError()
        End Function
        ''' <summary>
        ''' プログラム宛先名称を編集されているかをチェックする
        ''' </summary>
        ''' <param name="objPageNameSetting">編集されているプログラム宛先名称のデータクラス</param>
        ''' <returns>True:編集されている、False:編集されていない。</returns>
        Public Shared Function IsPageNameEdited(ByVal objPageNameSetting As CProgramPageNameList) As Boolean
            ' Unlike the subject and body checks, no original settings are compared and no
            ' selected number is parsed; only the list's IsEdited decides.
            Return objPageNameSetting.IsEdited()
        End Function

    End Class
End Namespace
