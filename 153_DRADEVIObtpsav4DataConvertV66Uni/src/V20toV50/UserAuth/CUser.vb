' Converts V20 user-authentication user records into the V50 object model by chaining the
' V20-to-V23, V23-to-V30 and V30-to-V50 converters, passing the application options only to the
' last step. CreateCollection, ConvertItem and ConvertAuthUserSetting then overwrite six V50
' function-limit flags with the single V20 IsEnableOther value, read from the original V20 object
' rather than from the chained result. The counter converters reuse the track converters for the
' first two steps and the user converter for the last. Every method is shared and keeps no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V20toV50.UserAuth
    Public Class CUser

#Region "Collection"

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection _
                                                , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                ) As CUserInfoCollection

            ' oAppOption is supplied only to the V30-to-V50 step; the V23 and V30 steps take just
            ' the list.
            Dim result As CUserInfoCollection = DataConvertV66.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection( _
                    DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
            ' As in ConvertItem, the six flags of each user copy the V20 IsEnableOther value.
            For i As Integer = 0 To sourceList.Count - 1
                ' The loop indexes result by the position of each source user, so it relies on the
                ' converted collection keeping the source order and holding at least
                ' sourceList.Count items; otherwise result(i) can fail or pair the wrong users.
                ' Example: a V20 user with IsEnableOther True ends with all six V50 flags True,
                ' whatever the final step had set.
                With result(i).AuthUserSetting.FunctionLimit
                    .IsEnableAddressManualInput = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableScanToUsb = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableMobilePrint = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableWebBrowser = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableUsbRead = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableAuthDevice = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                End With
            Next
            Return result

        End Function

        ''' <summary>
        ''' Takes the same route to V30 as CreateCollection, then hands the list, destList,
        ''' intStartIndex and oAppOption to the V30-to-V50 move step and returns its integer. No
        ''' function-limit flags are copied from the V20 source here, so the moved users keep
        ''' whatever the final step produced.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                       ByRef destList As CUserInfoCollection, _
                                       ByVal intStartIndex As Integer _
                                       , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                       ) As Integer

            Dim interList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            interList = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            Return DataConvertV66.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(interList, destList, intStartIndex, oAppOption)

        End Function

#End Region

#Region "Members"

        ''' <summary>
        ''' Converts one user: the two intermediate steps get Nothing as destination, the final step
        ''' gets dest and oAppOption, and the six function-limit flags are then set from the V20
        ''' source.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo _
                                             , ByVal dest As CUserInfo, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo
            ' ADD BY 20121104 For DCON No.15342,15310 ----------------------------------------------------------------------------------Start
            Dim obj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = Nothing
            ' source is read again after the chain, so source.AuthUserSetting and its
            ' FunctionLimit must be set, and the final step must return an object, or the flag
            ' assignments raise a NullReferenceException.
            obj = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem( _
            source, Nothing), Nothing)
            ' ADD BY  20121104 For DCON No.15342,15310 ------------------------------------------------------------------------------------End
            Dim objDest As CUserInfo
            'Add 2014/01/20 datacorrect_ID00001
            objDest = DataConvertV66.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(obj, dest, oAppOption)
            'Dataparct_ID00001 Set Each Function limit Setting.
            objDest.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDest.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDest.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDest.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDest.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDest.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

            ' The returned object is the one produced by the final step with the overrides
            ' applied; once this point is reached its six flags all equal the V20 IsEnableOther
            ' value.
            Return objDest
            'End Add 2014/01/20 datacorrect_ID00001

        End Function

        '------------------------------------------------------------------------------
        'Function   :	ConvertAuthUserSetting
        'Content    :	ユーザー認証設定情報情報変換
        '------------------------------------------------------------------------------
        'History 	:  2012/04/09 バグ未満短縮修正
        'Contest    :  2014/08/15 datacorrect_ID00001(Viewer No.04 Update)
        '------------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting _
                                             , ByRef dest As CAuthUserSetting, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting

            ' ADD BY 20121104 For DCON No.15342,15310 --------------------------------------Start
            Dim obj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' Same chain at the setting level; the flags are copied from source.FunctionLimit
            ' directly, because source here is already the setting object rather than a whole
            ' user.
            obj = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting( _
            source, Nothing), Nothing)
            ' ADD BY 20121104 For DCON No.15342,15310 ------------------------------------------End
            'Add 2014/01/20 datacorrect_ID00001
            Dim objDest As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            'Add 2014/01/20 datacorrect_ID00001
            objDest = DataConvertV66.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(obj, dest, oAppOption)

            'Dataparct_ID00001 Set Each Function limit Setting.
            objDest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            objDest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            objDest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            objDest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            objDest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            objDest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            ' Example: IsEnableOther False in the V20 setting yields all six flags False in the
            ' returned V50 setting, even if the final step had set some of them True.
            Return objDest

        End Function
        '------------------------------------------------------------------------------
        'Function  :	ConvertTypeCounter
        'Content:	数量カウンタ情報を変換する
        '------------------------------------------------------------------------------
        'History 	: 2012/04/09 バグ未満対応
        '------------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As CTypeCounter) As CTypeCounter

            Dim obj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' The first two steps call the CTrack converters for the type counter; only the final
            ' V30-to-V50 step calls the CUser converter.
            obj = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter( _
            source, Nothing), Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter(obj, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As CSizeCounter) As CSizeCounter

            Dim obj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Size counters take the same mixed route: CTrack for the V23 and V30 steps, CUser for
            ' the V50 step, which also receives the caller's dest.
            obj = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter( _
            source, Nothing), Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter(obj, dest)
        End Function

#End Region

    End Class
End Namespace
