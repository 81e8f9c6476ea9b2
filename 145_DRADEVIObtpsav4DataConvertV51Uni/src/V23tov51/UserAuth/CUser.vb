' Converts v2.3 user information to v5.1: whole collections, single users, the authenticated-user
' setting, and the per-type and size counters. Each method converts its input with the V23toV30
' UserAuth CUser converter, then passes the v3.0 result to the same-named V30tov51 CUser method.
' The device option object is accepted only by the user and authenticated-user methods. It goes
' solely to the v5.1 stage, because the v2.3 to v3.0 calls take none. Intermediate v3.0 objects
' are temporaries, and no state is shared between calls, so the methods can be called in any
' order.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth

Namespace V23tov51.UserAuth
    '指定されたリストのみ利用できる
    Public Class CUser

#Region " ユーザー情報 "


        ''' <summary>
        ''' コレクション型にコンバート
        ''' </summary>
        ''' <param name="sourceList">対象のコレクション</param>
        ''' <returns>新しいコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV51.Device.UserAuth.CUserInfoCollection
            Dim v30TemplateList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The option object is not used here; the v3.0 collection is built from the source
            ' alone, and oAppOption is applied only in the next call.
            v30TemplateList = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            Dim v51TemplateList As v4.DataObjectV51.Device.UserAuth.CUserInfoCollection
            ' The v5.1 list is produced from the temporary v3.0 list together with the option
            ' object and is returned as is.
            v51TemplateList = v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CUser.CreateCollection(v30TemplateList, oAppOption)

            Return v51TemplateList
        End Function 'CreateCollection


        ''' <summary>
        ''' 汎用的なコピー 基本的にコレクションへのコピー
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">変換開始位置</param>
        ''' <returns>変換後の位置(零を含まない)</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v4.DataObjectV51.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                              ) As Integer
            Dim v30ResourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' As in CreateCollection, the whole source is first turned into a fresh v3.0
            ' collection. Only the v5.1 MoveCollection writes into destList from intStartIndex and
            ' uses oAppOption, and its integer result is returned as is.
            v30ResourceList = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CUser.MoveCollection(v30ResourceList, _
                                                                                        destList, intStartIndex, oAppOption)
        End Function

        ''' <summary>
        ''' Here dest is ByVal, so a reassignment made by the v5.1 converter does not reach the
        ''' caller's variable; read the converted user from the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                  ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo

            Dim v30UserInfo As v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' Nothing goes in as the v3.0 destination, so the first stage has no object to fill,
            ' and its return value is what the v5.1 stage receives.
            v30UserInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            Dim v51UserInfo As v4.DataObjectV51.Device.UserAuth.CUserInfo
            v51UserInfo = v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CUser.ConvertItem(v30UserInfo, dest, oAppOption)
            Return v51UserInfo
        End Function


#End Region

#Region " Parameter.CAuthUserSetting "

        ''' <summary>
        '''「認証ユーザーの設定」のコンバート
        ''' </summary>
        ''' <param name="source"> 設定の読み込み元のクラス</param>
        ''' <param name="dest">  設定の書込み先のクラス</param>
        ''' <param name="oAppOption"> 複合機のオプション</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                        ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                              ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting
            Dim v23Obj As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = source
            ' The v3.0 destination starts as Nothing. Both the ByRef dest and oAppOption are used
            ' only by the v5.1 stage.
            Dim v30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim v30obj As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(v23Obj, v30Dest)

            Return v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CUser.ConvertAuthUserSetting(v30obj, dest, oAppOption)
        End Function

#End Region

#Region " Parameter.CTypeCounter "
        ''' <summary>
        ''' 部門管理別枚数設定のコンバート
        ''' </summary>
        ''' <param name="source"> 設定の読み込み元のクラス</param>
        ''' <param name="dest">設定の書込み先のクラス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter
            ' Unlike the user methods, the counter conversions take no option object, so both
            ' stages see only the counter data. They use the CUser converters, while CTrack has
            ' same-named methods that go through the CTrack converters.
            Dim v23Obj As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim v30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim v30obj As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(v23Obj, v30Dest)

            Return v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CUser.ConvertTypeCounter(v30obj, dest)
        End Function
#End Region

#Region " Parameter.CSizeCounter "
        ''' <summary>
        ''' サイズ集計のコンバート
        ''' </summary>
        ''' <param name="source"> 設定の読み込み元のクラス</param>
        ''' <param name="dest">設定の書込み先のクラス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter
            Dim v23Obj As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            ' Same two-stage route as ConvertTypeCounter for the size counter, with Nothing as the
            ' v3.0 destination and dest forwarded only to the v5.1 stage.
            Dim v30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim v30obj As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(v23Obj, v30Dest)

            Return v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CUser.ConvertSizeCounter(v30obj, dest)
        End Function
#End Region

    End Class

End Namespace
