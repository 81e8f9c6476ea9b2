' Converts user records, authentication user settings, and type and size counters from v422 to
' v23, always through the v30 model. Each method calls the v422-to-v30 converter in UserAuth.CUser
' and passes its result to the v30-to-v23 converter, so the field mappings live in those two
' classes. Single-object methods start the first step from Nothing and give the caller's dest only
' to the second step. Both list methods first build a complete v30 collection.
Namespace V422toV23.UserAuth
Public Class CUser

    ''' <summary>
    ''' ユーザー情報リストを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元ユーザー情報リスト(v422)</param>
    ''' <returns>変換先ユーザー情報リスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV422.Device.UserAuth.CUserInfoCollection) As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
        ' The v30 collection is a temporary hand-off and is dropped once the second step returns.
        Dim newInfoV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        newInfoV30 = v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CUser.CreateCollection(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(newInfoV30)
    End Function
    ''' <summary>
    ''' ユーザー情報リストを変換して変換先リストに設定する
    ''' </summary>
    ''' <param name="sourceList">変換元ユーザー情報リスト(v422)</param>
    ''' <param name="destList">変換先ユーザー情報リスト</param>
    ''' <param name="intStartIndex">リスト設定開始位置(0スタート)</param>
    ''' <returns>次順位リスト設定開始位置</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV422.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim newInfoV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        ' The first step is CreateCollection, not a move, so the entire source list becomes a new
        ' v30 collection before destList is touched.
        newInfoV30 = v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CUser.CreateCollection(sourceList)
        ' intStartIndex is the zero-based slot in destList where placing begins. The returned next
        ' start index comes from the v30-to-v23 MoveCollection and can be passed back when another
        ' source list is appended to the same destList.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(newInfoV30, destList, intStartIndex)
    End Function
    ''' <summary>
    ''' ユーザー情報を変換する
    ''' </summary>
    ''' <param name="source">変換元ユーザー情報(v422)</param>
    ''' <param name="dest">変換先ユーザー情報(v23)</param>
    ''' <returns>変換後ユーザー情報(v23)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV422.Device.UserAuth.CUserInfo, _
                                       ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo) As v2.DataObjectV23.Device.UserAuth.CUserInfo
        ' Because dest is ByVal, a new user object made by the second step in place of dest
        ' reaches the caller only as the return value, so callers should use what this method
        ' returns.
        Dim newInfoV30 As v3.DataObjectV30.Device.UserAuth.CUserInfo
        ' No existing v30 user is supplied to the first step, so the object it returns becomes the
        ' intermediate.
        newInfoV30 = v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CUser.ConvertItem(source, Nothing)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(newInfoV30, dest)
    End Function
    ''' <summary>
    ''' 認証ユーザー設定を変換する
    ''' </summary>
    ''' <param name="source">変換元認証ユーザー設定(v422)</param>
    ''' <param name="dest">変換先認証ユーザー設定(v23)</param>
    ''' <returns>変換後認証ユーザー設定(v23)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        ' Seeded with Nothing. Only the returned v30 setting is carried into the second step,
        ' which is where the caller's dest is supplied.
        Dim newInfoV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        newInfoV30 = v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CUser.ConvertAuthUserSetting(source, newInfoV30)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(newInfoV30, dest)
    End Function
    ''' <summary>
    ''' 種類別カウンタを変換する
    ''' </summary>
    ''' <param name="source">変換元種類別カウンタ(v422)</param>
    ''' <param name="dest">変換先種類別カウンタ(v23)</param>
    ''' <returns>変換後種類別カウンタ(v23)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim newInfoV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        newInfoV30 = v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CUser.ConvertTypeCounter(source, newInfoV30)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(newInfoV30, dest)
    End Function
    ''' <summary>
    ''' サイズ別カウンタを変換する
    ''' </summary>
    ''' <param name="source">変換元サイズ別カウンタ(v422)</param>
    ''' <param name="dest">変換先サイズ別カウンタ(v23)</param>
    ''' <returns>変換後サイズ別カウンタ(v23)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        ' This follows the same two-step route as the type counter: the v30 counter is only an
        ' intermediate, and the converted v23 counter comes from the return value.
        Dim newInfoV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        newInfoV30 = v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CUser.ConvertSizeCounter(source, newInfoV30)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(newInfoV30, dest)
    End Function

End Class
End Namespace
