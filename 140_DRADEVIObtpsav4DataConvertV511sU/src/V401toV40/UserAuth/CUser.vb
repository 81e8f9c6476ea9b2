' Converts registered-user data for user authentication from V401 to V40 objects, covering whole
' user collections, collections filled from a start index, single users and their setting and
' counter parameters. Each method is a pass-through to the same-named method of
' DataConvertV401.UnityToUnity.V401toV40.UserAuth.CUser, whose result is returned as is. The class
' holds no fields, so calls are independent of each other.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V401toV40.UserAuth
''' <summary>
''' Class Name : CUser
''' Class Outline : CUser情報変換クラス
''' Create Date : 20100330
''' Update Date :
''' </summary>
Public Class CUser

#Region "CUserInfo Collection"

    ''' <summary>
    ''' UserInfoCollectionを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換されたUserInfoCollection</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection) _
                                              As DataObjectV40.Device.UserAuth.CUserInfoCollection

        ' The whole source collection is converted in one call, with no destination and no start
        ' index, in contrast to MoveCollection.
        CreateCollection = DataConvertV401.UnityToUnity.V401toV40.UserAuth.CUser.CreateCollection(sourceList)

    End Function

    ''' <summary>
    ''' ユーザ情報配列の情報を開始インデックから変換する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <param name="destList">変換先</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>変換した数</returns>
    ''' <remarks>
    ''' ユーザー情報が取得できる数分だけ変換する。
    ''' 変換数は製品によって上限が異なり、上限を超えるデータを渡しても、
    ''' 上限分のデータしか戻らないので注意する。
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection, _
                                        ByRef destList As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                                        ByVal intStartIndex As Integer) _
                                     As Integer
        ' destList goes on by reference and intStartIndex unchanged, and the integer result is the
        ' delegate's count. If users are taken in order, a start of 0 returning 30 means the next
        ' unconverted source entry is at index 30.
        MoveCollection = DataConvertV401.UnityToUnity.V401toV40.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function

#End Region

#Region "CUserInfo Item"

    ''' <summary>
    ''' CUserInfoの情報を変換する。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CUserInfo, _
                                        ByVal dest As DataObjectV40.Device.UserAuth.CUserInfo) _
                                    As DataObjectV40.Device.UserAuth.CUserInfo

        ' dest is ByVal here, while the other item converters in this class take it ByRef, so the
        ' caller's variable is never replaced by this call. Take the converted user from the
        ' return value.
        ConvertItem = DataConvertV401.UnityToUnity.V401toV40.UserAuth.CUser.ConvertItem(source, dest)

    End Function

#End Region

#Region "AuthUserSetting Item"

    ''' <summary>
    ''' AuthUserSettingの情報を変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換先</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) _
                        As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting

        ' The authentication user setting is converted with dest taken by reference, although the
        ' documentation names only source.
        ConvertAuthUserSetting = DataConvertV401.UnityToUnity.V401toV40.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

    End Function

#End Region

#Region "TypeCounter Item"

    ''' <summary>
    ''' 用紙カウンタ情報を変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

        ' The paper-type counter of a user is forwarded to the delegate's ConvertTypeCounter, and
        ' its return value is handed back.
        ConvertTypeCounter = DataConvertV401.UnityToUnity.V401toV40.UserAuth.CUser.ConvertTypeCounter(source, dest)

    End Function

#End Region

#Region "SizeCounter Item"

    ''' <summary>
    ''' 用紙カウンタ情報を変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

        ' The size counter uses the same source-and-dest forwarding as the type counter, with its
        ' own parameter type and delegate method.
        ConvertSizeCounter = DataConvertV401.UnityToUnity.V401toV40.UserAuth.CUser.ConvertSizeCounter(source, dest)

    End Function

#End Region

End Class
End Namespace
