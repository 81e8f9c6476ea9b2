' Converts user data from V34 objects to V20 objects. This covers user-info collections, single
' user entries, and the auth-user-setting, type-counter and size-counter parameters. Each method
' chains three converters in a fixed order (V34 to V30, V30 to V23, V23 to V20) and passes every
' stage's returned object to the next. No mapping is done here and no state is kept between calls.
' The V30 and V23 objects exist only inside one call. The collection methods build the whole V23
' collection before the last stage either creates a new V20 collection or moves the items into one
' the caller already holds.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataConvertV345

Namespace V34toV20.UserAuth
    ''' <summary>
    ''' CUserクラスコンバータークラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' CUserInfoCollectionクラスオブジェクトのコレクションを生成する
        ''' 三世代前のオブジェクトを二世代前のオブジェクトに変換する
        ''' </summary>
        ''' <param name="sourceList">三世代前のオブジェクトのコレクション</param>
        ''' <returns>二世代前のオブジェクトのコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection) _
                                                As v2.DataObject.Device.UserAuth.CUserInfoCollection
            ' Innermost first: the V34 list becomes a V30 collection, which the V30-to-V23
            ' converter then turns into the V23 collection held here.
            Dim Dest23Collection As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V34toV30.UserAuth.CUser.CreateCollection(sourceList))

            ' A new V20 collection comes back from this stage. The source collection is only read.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(Dest23Collection)

        End Function

        ''' <summary>
        ''' コレクション操作用コンバート関数
        ''' 三世代前のオブジェクトのコレクションを二世代前のコレクションに変換する
        ''' </summary>
        ''' <param name="sourceList">三世代前のオブジェクトのコレクション</param>
        ''' <param name="destList">二世代前のオブジェクトのコレクション</param>
        ''' <param name="intStartIndex">destコレクションのインデックス開始位置</param>
        ''' <returns>destコレクションのIndex位置。失敗した場合は－１を返す。</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The V34 list is converted all the way to a new V23 collection before destList is
            ' touched. Only the final stage places items into destList, starting at intStartIndex,
            ' and its returned index is passed back as is.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(V30toV23.UserAuth.CUser.CreateCollection(V34toV30.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 三世代前オブジェクトのCUserInfoクラスオブジェクトを二世代前オブジェクトに変換する
        ''' </summary>
        ''' <param name="source">三世代前オブジェクトのCUserInfoクラスオブジェクト</param>
        ''' <param name="dest">二世代前オブジェクトのCUserInfoクラスオブジェクト</param>
        ''' <returns>二世代前オブジェクトのCUserInfoクラスオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo) _
                                           As v2.DataObject.Device.UserAuth.CUserInfo
            ' dest is ByVal, so a replacement object created by the final stage reaches the caller
            ' only through the return value. The V30 and V23 stages receive Nothing rather than an
            ' existing object.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(V30toV23.UserAuth.CUser.ConvertItem(V34toV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' Parameter.CAuthUserSettingのコンバート処理を行う
        ''' </summary>
        ''' <param name="source">Parameter.CAuthUserSetting</param>
        ''' <param name="dest">Parameter.CAuthUserSetting</param>
        ''' <returns>Parameter.CAuthUserSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                      As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            'コンバート処理を実行する
            Dim v30out As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' v30out only gives the first stage a target. The next stage uses v30result.
            Dim v30result As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = V34toV30.UserAuth.CUser.ConvertAuthUserSetting(source, v30out)

            Dim v23out As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' The V23 step starts from an empty holder and converts the V30 result.
            Dim v23result As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(v30result, v23out)

            ' dest goes only to this last stage and is passed on through this method's ByRef
            ' parameter.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(v23result, dest)
        End Function

        ''' <summary>
        ''' Parameter.CTypeCounterクラスオブジェクトのコレクションのコンバート処理を行う
        ''' </summary>
        ''' <param name="source">Parameter.CTypeCounterコレクション</param>
        ''' <param name="dest">Parameter.CTypeCounterコレクション</param>
        ''' <returns>Parameter.CTypeCounterコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            'コンバート処理を実行する
            Dim v30out As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' The type counter uses the same three stages in the same order as the auth-user
            ' setting.
            Dim v30result As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V34toV30.UserAuth.CUser.ConvertTypeCounter(source, v30out)

            Dim v23out As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Converts the returned V30 object, not v30out, into V23 form.
            Dim v23result As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CUser.ConvertTypeCounter(v30result, v23out)

            ' Only the V20 stage receives the caller's dest. The intermediate objects are not
            ' returned.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(v23result, dest)
        End Function

        ''' <summary>
        ''' Parameter.CSizeCounterクラスオブジェクトのコレクションのコンバート処理を行う
        ''' </summary>
        ''' <param name="source">Parameter.CSizeCounterコレクション</param>
        ''' <param name="dest">Parameter.CSizeCounterコレクション</param>
        ''' <returns>Parameter.CSizeCounterコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            'コンバート処理を実行する
            Dim v30out As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' The size counter starts with the V34-to-V30 stage, and its returned value carries
            ' the chain forward.
            Dim v30result As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V34toV30.UserAuth.CUser.ConvertSizeCounter(source, v30out)

            Dim v23out As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' The V23 intermediate is built from the V30 result and begins as Nothing.
            Dim v23result As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CUser.ConvertSizeCounter(v30result, v23out)

            ' The returned value comes from the final V23-to-V20 stage, which alone gets the
            ' caller's dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(v23result, dest)
        End Function
    End Class

End Namespace
