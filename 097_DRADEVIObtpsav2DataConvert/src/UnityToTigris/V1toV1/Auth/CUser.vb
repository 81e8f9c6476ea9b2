Option Strict On
Option Explicit On

Imports PSAV1 = DRADEVIO.PSA

Namespace UnityToTigris.V1toV1.Auth
    ''' <summary>
    ''' Unity-Tigris Data Convert Class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' Create CUserDataCollection
        ''' </summary>
        ''' <param name="objUnityUserCollection">User Information Collection</param>
        ''' <returns>CUserDataCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal objUnityUserCollection As PSAV1.User.Data.UserInfoDataCollection) As PSAV1.Tigris.Auth.Data.CUserDataCollection

            'Create Collection instance
            Dim objTigrisUserCollection As New PSAV1.Tigris.Auth.Data.CUserDataCollection
            'Create Item
            Dim objTigrisUser As PSAV1.Tigris.Auth.Data.Info.CUserInfo
            ' Only users flagged Add, None or Edit are converted. Other flags, such as Delete or
            ' Empty, are dropped, so the result can hold fewer items than the source.
            For Each objUnityUser As PSAV1.User.Data.Info.UserInfo In objUnityUserCollection
                'Create Item instance
                objTigrisUser = New PSAV1.Tigris.Auth.Data.Info.CUserInfo
                ' 登録削除情報をチェック
                Select Case objUnityUser.EditFlag
                    Case PSAV1.Common.CEnumDefine.EDirtyFlag.Add, PSAV1.Common.CEnumDefine.EDirtyFlag.None, PSAV1.Common.CEnumDefine.EDirtyFlag.Edit
                        'Add Item
                        objTigrisUserCollection.Add(ConvertItem(objUnityUser, objTigrisUser))
                End Select
            Next
            'Return CUserDataCollection object
            Return objTigrisUserCollection
        End Function

        ''' <summary>
        ''' Move CUserDataCollection
        ''' </summary>
        ''' <param name="objUnityUserCollection">User Information Collection</param>
        ''' <param name="objTigrisUserCollection">Tigris Data Collection</param>
        ''' <param name="intStartIndex">start index</param>
        ''' <returns>Move Item count</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal objUnityUserCollection As PSAV1.User.Data.UserInfoDataCollection, _
                                              ByVal objTigrisUserCollection As PSAV1.Tigris.Auth.Data.CUserDataCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Free slots are target items from intStartIndex on that are flagged Empty or Delete,
            ' taken in index order. Example: start 2 with flags Add, Empty, Edit, Delete at
            ' indexes 2 to 5 gives slots 3 and 5, so two convertible users fill 3 then 5 and 2 is
            ' returned.
            Dim intIndex As Integer                     'loop counter
            Dim aryTargetIndex() As Integer = Nothing   'reusable item index(tigris collection)
            Dim intTargetIndex As Integer = 0           'reusable item number
            Dim intSourceIndex As Integer = 0           'edit item index(unity collection)
            'check start position
            If intStartIndex < objTigrisUserCollection.Count Then
                'loop in end of collection
                With objTigrisUserCollection
                    For intIndex = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case PSAV1.Common.CEnumDefine.EDirtyFlag.Empty, PSAV1.Common.CEnumDefine.EDirtyFlag.Delete
                                'store reusable item
                                ReDim Preserve aryTargetIndex(intTargetIndex)
                                ' The array grows by one per free slot. It stays Nothing when none
                                ' is found, and the conversion loop below is then skipped.
                                aryTargetIndex(intTargetIndex) = intIndex
                                intTargetIndex = intTargetIndex + 1
                        End Select
                    Next
                End With
                'reusable item is exist
                If intTargetIndex > 0 Then
                    'loop unity collection
                    For Each objUnityUser As PSAV1.User.Data.Info.UserInfo In objUnityUserCollection
                        ' 登録削除情報をチェック
                        Select Case objUnityUser.EditFlag
                            ' Each converted user takes the next collected slot. Conversion stops
                            ' once the free slots found are used up.
                            Case PSAV1.Common.CEnumDefine.EDirtyFlag.Add, PSAV1.Common.CEnumDefine.EDirtyFlag.None, PSAV1.Common.CEnumDefine.EDirtyFlag.Edit
                                If intSourceIndex >= intTargetIndex Then Exit For
                                'convert item
                                ConvertItem(objUnityUser, objTigrisUserCollection.Item(aryTargetIndex(intSourceIndex)))
                                ' This counts converted users, which is also the number of slots
                                ' used. It stays 0 when intStartIndex is at or past the end of the
                                ' collection.
                                intSourceIndex = intSourceIndex + 1
                        End Select
                    Next
                End If
            End If
            'Return Move Item Count
            Return intSourceIndex
        End Function

        ''' <summary>
        ''' conver item
        ''' </summary>
        ''' <param name="objUnityUser">User information</param>
        ''' <param name="objTigrisUser">Tigris Data Collection</param>
        ''' <returns>CUserInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal objUnityUser As PSAV1.User.Data.Info.UserInfo, _
                                           ByRef objTigrisUser As PSAV1.Tigris.Auth.Data.Info.CUserInfo) As PSAV1.Tigris.Auth.Data.Info.CUserInfo

            With objTigrisUser
                'set default value
                .SetDefault()
                '編集フラグ
                Select Case .EditFlag
                    ' A reused slot is marked as a change: a deleted slot becomes Edit and an
                    ' empty one becomes Add. Any other flag is left as it is.
                    Case PSAV1.Common.CEnumDefine.EDirtyFlag.Delete
                        .EditFlag = PSAV1.Common.CEnumDefine.EDirtyFlag.Edit
                    Case PSAV1.Common.CEnumDefine.EDirtyFlag.Empty
                        .EditFlag = PSAV1.Common.CEnumDefine.EDirtyFlag.Add
                End Select
                'ユーザー名
                .UserName = objUnityUser.UserSetting.UserName
                'パスワード
                .UserPassword = objUnityUser.UserSetting.Password
                'Eメール
                .EMail = objUnityUser.UserSetting.Notification.UserMailAddress

            End With
            'Return CUserInfo object
            Return objTigrisUser
        End Function

    End Class
End Namespace
