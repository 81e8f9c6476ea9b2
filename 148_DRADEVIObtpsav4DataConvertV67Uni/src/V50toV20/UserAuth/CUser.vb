' Converts V5.0 user data objects (user info collections, single user entries, auth user settings
' and type and size counters) to their V2.0 forms by composing three one-step converters: V5.0 to
' V3.0, V3.0 to V2.3, then V2.3 to V2.0. Wherever a method takes oAppOption, only the first stage
' receives it, because the later stages are called without it. Intermediate stages get Nothing as
' their destination and build new objects, and only the final stage gets the caller's dest,
' destList or start index. The counter methods mirror those in CTrack but go through the CUser
' converter of each stage, and the class keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth

Namespace V50toV20.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Every stage builds a new collection, and oAppOption influences only the V5.0 to V3.0
        ''' step.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As CUserInfoCollection, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))

        End Function

        ''' <summary>
        ''' The first two stages build complete intermediate collections with CreateCollection. Only
        ''' the final V2.3 to V2.0 step is a move into destList starting at intStartIndex, and its
        ''' Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Here dest is ByVal, so this method cannot reassign the caller's variable. Rely on the
        ''' return value rather than on dest when dest is passed as Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(source As CUserInfo, dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo

            ' The inner call runs first and is the only one given oAppOption. Its V3.0 result
            ' feeds the V3.0 to V2.3 stage, and that result feeds the final stage together with
            ' dest.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)

        End Function

        ''' ---------------------------------------------------------------------------
        ''' <summary>
        '''     ユーザー設定変換処理</summary>
        ''' <param name="source">変換元DataObject</param>
        ''' <param name="dest">変換先DataObject</param>
        ''' <returns>変換先DataObject</returns>
        ''' <remarks>
        '''     ・Ver.2.0準拠DataObjectに対するデータの設定を行う</remarks>
        ''' ---------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            ' Obj holds the V2.3 auth user setting built by the middle stage, which receives
            ' Nothing as its destination.
            Dim Obj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            ' oAppOption is passed to the V5.0 to V3.0 stage only, and the V3.0 to V2.3 call takes
            ' no options argument.
            Obj = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V50toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing)
            ' The caller's ByRef dest is handed only to this final V2.3 to V2.0 conversion.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(Obj, dest)

        End Function

        ''' ---------------------------------------------------------------------------
        ''' <summary>
        '''     使用状況（タイプ別カウンタ）変換処理</summary>
        ''' <param name="source">変換元DataObject</param>
        ''' <param name="dest">変換先DataObject</param>
        ''' <returns>変換先DataObject</returns>
        ''' <remarks>
        '''     ・Ver.2.0準拠DataObjectに対するデータの設定を行う</remarks>
        ''' ---------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' Obj holds the V2.3 type-counter intermediate, and no options value is involved in
            ' counter conversion.
            Dim Obj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' Both inner stages use the CUser converters rather than the CTrack ones, even though
            ' the V5.0 source type matches CTrack.ConvertTypeCounter.
            Obj = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V50toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            ' This returns the V2.0 counter produced by the last stage, which receives the
            ' caller's dest.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(Obj, dest)

        End Function

        ''' ---------------------------------------------------------------------------
        ''' <summary>
        '''     使用状況（サイズ別カウンタ）変換処理</summary>
        ''' <param name="source">変換元DataObject</param>
        ''' <param name="dest">変換先DataObject</param>
        ''' <returns>変換先DataObject</returns>
        ''' <remarks>
        '''     ・Ver.2.0準拠DataObjectに対するデータの設定を行う</remarks>
        ''' ---------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                 ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                                                 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' Obj holds the V2.3 size-counter intermediate and exists only for the duration of
            ' this call.
            Dim Obj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' As with the type counter, each inner stage receives Nothing and builds a new object
            ' through the CUser converters.
            Obj = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V50toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            ' The caller's dest reaches only this final step, whose result is returned.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(Obj, dest)

        End Function

    End Class ' CUser

End Namespace
