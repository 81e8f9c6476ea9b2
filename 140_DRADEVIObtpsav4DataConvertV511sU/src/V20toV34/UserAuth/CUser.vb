' Converts v2.0 user records and their authentication and counter settings to v3.4 through the
' V20toV23, V23toV30 and V30toV34 CUser converters, in that order, each taking the prior step's
' result. Collections are rebuilt at every step. Single items and parameters pass Nothing, or a
' local that starts as Nothing, as the destination of the two intermediate steps. Only the final
' step receives the caller's destination collection, object or start index, and its result is what
' each method returns.
Namespace V20toV34.UserAuth
    ''' <summary>
	''' CUserオブジェクトに対してのコンバートを実行する
	''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' The calls run from the inside out: the v2.0 list becomes a v2.3 collection, then a v3.0
        ''' collection, then the returned v3.4 CUserInfoCollection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection

            Return V30toV34.UserAuth.CUser.CreateCollection(V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)))

        End Function

        ''' <summary>
        ''' The whole source is first converted into a fresh v3.0 collection. Only the V30toV34 step
        ''' moves those entries into destList starting at intStartIndex, and its Integer result is
        ''' returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                ByVal intStartIndex As Integer) As Integer

            Return V30toV34.UserAuth.CUser.MoveCollection(V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), _
                                                           destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Here dest is passed ByVal, so the caller's variable keeps its object even if the final
        ''' step returns a different one. Callers should use the return value.
        ''' </summary>
        Public Shared Function ConvertItem( _
                            ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
                            ByVal dest As v4.DataObjectV34.Device.UserAuth.CUserInfo) _
                            As v4.DataObjectV34.Device.UserAuth.CUserInfo

            ' Passing Nothing as the destination for the V20toV23 and V23toV30 calls means neither
            ' intermediate step is given an existing object to fill.
            Return V30toV34.UserAuth.CUser.ConvertItem(V23toV30.UserAuth.CUser.ConvertItem( _
                        v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' 認証ユーザー設定をコンバートする
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting( _
                                                  ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                  As v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting


            ' Authentication-user settings follow the same pattern. Each local starts as Nothing,
            ' goes in as dest, and is replaced by the step's return value.
            Dim v23AuthUserSetting As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim v30AuthUserSetting As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            v23AuthUserSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, v23AuthUserSetting)

            v30AuthUserSetting = V23toV30.UserAuth.CUser.ConvertAuthUserSetting(v23AuthUserSetting, v30AuthUserSetting)

            Return V30toV34.UserAuth.CUser.ConvertAuthUserSetting(v30AuthUserSetting, dest)

        End Function
        ''' <summary>
        ''' タイプ別カウンタ−設定をコンバートする
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
                                                  ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter

            ' These calls use the type-counter methods of the CUser step converters, which are
            ' separate from the CTrack ones that take the same v2.0 and v3.4 types.
            Dim v23TypeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim v30TypeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            v23TypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, v23TypeCounter)

            v30TypeCounter = V23toV30.UserAuth.CUser.ConvertTypeCounter(v23TypeCounter, v30TypeCounter)

            Return V30toV34.UserAuth.CUser.ConvertTypeCounter(v30TypeCounter, dest)

        End Function

        ''' <summary>
        ''' サイズ別カウンター設定をコンバートする
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter

            ' The types fix the order. The v2.3 size counter is the only input to the v3.0 step,
            ' and the v3.0 result is the only input to the final step.
            Dim v23SizeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim v30SizeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            v23SizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, v23SizeCounter)

            v30SizeCounter = V23toV30.UserAuth.CUser.ConvertSizeCounter(v23SizeCounter, v30SizeCounter)

            Return V30toV34.UserAuth.CUser.ConvertSizeCounter(v30SizeCounter, dest)

        End Function

    End Class

End Namespace
