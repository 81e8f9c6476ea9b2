' Builds the two-entry permit/prohibit choice lists for the job restriction settings: priority
' change, job delete, address, magnification, sender change and overlay printing. It also passes
' edit and error state through from an operation-level object. Every list method builds a new
' ArrayList on each call. Each list holds two CComboBoxListItem entries: the value CStr(False),
' which is "False", for permit at index 0, then CStr(True), which is "True", for prohibit at index
' 1. Display text comes from the Permission and Prohibition resources. The methods share no state,
' so they can be called in any order.
Imports System
Imports System.Collections
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Namespace Utility

    ''' <summary>
    ''' 全ジョブ実行制限クラス
    ''' </summary>
    Public Class CAuthProhibitionSetting

#Region "共通項目"

        ''' <summary>
        ''' 優先度変更制限用リストアイテム取得処理
        ''' </summary>
        Public Shared Function GetPriorityJobChangeLockItemList() As ArrayList

            '制限するか否か
            Dim m_LimitActionItemList As New ArrayList
            ' The value strings are what CStr gives for False and True, so CBool on a selected
            ' item's value returns the matching Boolean.
            With m_LimitActionItemList
                '制限しない
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("Permission", "", "")))
                '制限する
                .Add(New CComboBoxListItem(CStr(True), Library.CResource.GetResource("Prohibition", "", "")))
            End With

            ' A new list is built on every call, so a change one caller makes to it is not seen by
            ' any other caller.
            Return m_LimitActionItemList

        End Function

        ''' <summary>
        ''' ジョブ削除制限用リストアイテム取得処理
        ''' </summary>
        Public Shared Function GetDeleteJobLockItemList() As ArrayList

            '制限するか否か
            Dim m_LimitActionItemList As New ArrayList
            ' Same two entries in the same order as the priority-change list, but built as a
            ' separate list rather than shared.
            With m_LimitActionItemList
                '制限しない
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("Permission", "", "")))
                '制限する
                .Add(New CComboBoxListItem(CStr(True), Library.CResource.GetResource("Prohibition", "", "")))
            End With

            Return m_LimitActionItemList

        End Function

#End Region


#Region "コピー"

        ''' <summary>
        ''' アドレス 制限用リストアイテム取得処理
        ''' </summary>
        Public Shared Function GetAddressLockItemList() As ArrayList

            '制限するか否か
            Dim m_LimitActionItemList As New ArrayList
            ' Permit at index 0 and prohibit at index 1, as in every list in this class.
            With m_LimitActionItemList
                '制限しない
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("Permission", "", "")))
                '制限する
                .Add(New CComboBoxListItem(CStr(True), Library.CResource.GetResource("Prohibition", "", "")))
            End With

            ' Returned as a new instance, like the other lists here.
            Return m_LimitActionItemList

        End Function

        ''' <summary>
        ''' 変倍率 制限用リストアイテム取得処理
        ''' </summary>
        Public Shared Function GetMagnificationLockItemList() As ArrayList

            '制限するか否か
            Dim m_LimitActionItemList As New ArrayList
            With m_LimitActionItemList
                '制限しない
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("Permission", "", "")))
                '制限する
                .Add(New CComboBoxListItem(CStr(True), Library.CResource.GetResource("Prohibition", "", "")))
            End With

            Return m_LimitActionItemList

        End Function

        ''' <summary>
        ''' 差出人変更 制限用リストアイテム取得処理
        ''' </summary>
        Public Shared Function GetFromAddressLockItemList() As ArrayList

            '制限するか否か
            Dim m_LimitActionItemList As New ArrayList
            ' The value text is "False" for permit and "True" for prohibit, the same as in the
            ' other lists.
            With m_LimitActionItemList
                '制限しない
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("Permission", "", "")))
                '制限する
                .Add(New CComboBoxListItem(CStr(True), Library.CResource.GetResource("Prohibition", "", "")))
            End With

            Return m_LimitActionItemList

        End Function

        ''' <summary>
        ''' オーバレイ印字制限用リストアイテム取得処理
        ''' </summary>
        Public Shared Function GetOverlayLockItemList() As ArrayList

            '制限するか否か
            Dim m_LimitActionItemList As New ArrayList
            ' Same permit/prohibit pair and order as the lists above.
            With m_LimitActionItemList
                '制限しない
                .Add(New CComboBoxListItem(CStr(False), Library.CResource.GetResource("Permission", "", "")))
                '制限する
                .Add(New CComboBoxListItem(CStr(True), Library.CResource.GetResource("Prohibition", "", "")))
            End With

            Return m_LimitActionItemList

        End Function

#End Region


        ''' <summary>
        ''' 編集の有無
        ''' </summary>
        Public Shared Function IsEdited(ByVal objOperationLevel As DataObjectV401.Device.AdminSetting.Permanent.COperationLevel) As Boolean

            ' Passes the operation-level object's own flag through with no extra checks; a Nothing
            ' argument raises NullReferenceException.
            Return objOperationLevel.IsEdited

        End Function
        ''' <summary>
        ''' エラー有無
        ''' </summary>
        Public Shared Function IsError(ByVal objOperationLevel As DataObjectV401.Device.AdminSetting.Permanent.COperationLevel) As Boolean

            ' Passes the object's own error flag through unchanged; a Nothing argument raises
            ' NullReferenceException as in IsEdited.
            Return objOperationLevel.IsError

        End Function

    End Class
End Namespace
