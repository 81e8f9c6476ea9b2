' Forwards the V23 to V30 conversion of user information to the same-named DataConvertV30 class.
' It covers whole collections, moving a collection into an existing destination from a start
' index, single users, and each user's authentication setting, type counter and size counter. The
' shape mirrors the track converter. Each method is a single call whose result is the library's
' return value, and no state is held between calls.
Namespace V23toV30.UserAuth
Public Class CUser

    ''' <summary>ユーザー情報コレクション</summary>
    ''' <param name="sourceList">コピー元</param>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

        ' Only the source list is given, so the converted V30 collection is available only through
        ' the return value.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
    End Function

    ''' <summary>ユーザー情報コレクション</summary>
    ''' <param name="sourceList">コピー元</param>
    ''' <param name="destList">コピー先</param>
    ''' <param name="intStartIndex">コピー先開始位置</param>
    ''' <returns>次のコピー開始位置</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

        ' The returned index is documented as the next copy start position. Feeding it back as
        ' intStartIndex appends a further source list after this one in the same ByRef destList.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' CUserInfoオブジェクト変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                                 ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo

        ' dest is ByVal here, unlike the ByRef destinations elsewhere in this class, so a
        ' replacement object made by the library is seen only through the return value.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' CAuthUserSettingオブジェクト変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

        ' Converts the user's authentication setting part on its own. dest is ByRef, so the
        ' caller's variable follows any replacement.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
    End Function

    ''' <summary>
    ''' CTypeCounterオブジェクト変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        ' Converts a user's type counter, using the same ByRef pass-through as the other part
        ' converters.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
    End Function

    ''' <summary>
    ''' CSizeCounterオブジェクト変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        ' Converts a user's size counter on its own, so counters can be converted without
        ' converting the whole user.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
    End Function
End Class
End Namespace
