' Converts v2.0 user information, its collections, and its authentication user setting and counter
' parameters into the v4.01 model. It goes through the CUser converters of the v2.0 to v2.3, v2.3
' to v3.0 and v3.0 to v4.01 stages, in that order. For single users and auth user settings, the
' chain's result is then adjusted: two v4.01 function limit flags are set from the v2.0
' IsEnableOther flag after the final stage has run. The collection methods in this file do not
' apply that adjustment.
Namespace V20toV401.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Builds the v2.3 and v3.0 collections in one nested expression and returns the v4.01
        ''' collection built from the v3.0 one.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection

            Dim tmpV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection( _
                sourceList))

            Return v4.DataConvertV345.UnityToUnity.V30toV401.UserAuth.CUser.CreateCollection(tmpV30)

        End Function

        ''' <summary>
        ''' Uses the same nested conversion as CreateCollection, after which the v3.0 to v4.01 stage
        ''' moves the users into destList from intStartIndex; its Integer result is returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection, _
                ByVal intStartIndex As Integer) As Integer

            Dim tmpV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection( _
                sourceList))

            Return v4.DataConvertV345.UnityToUnity.V30toV401.UserAuth.CUser.MoveCollection(tmpV30, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is ByVal, so the caller's own variable is never reassigned here; callers should use
        ''' the returned object, which is also the one the flag copy below writes to.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                    ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo

            Dim tmpV30 As v3.DataObjectV30.Device.UserAuth.CUserInfo = v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)

            Dim tmpDest401 As v4.DataObjectV401.Device.UserAuth.CUserInfo = v4.DataConvertV345.UnityToUnity.V30toV401.UserAuth.CUser.ConvertItem(tmpV30, dest)

            ' Both flags take source's IsEnableOther value, overriding whatever the chain
            ' produced; for example, IsEnableOther = True gives True for both. This step must
            ' follow the final stage so that the stage's result is the one adjusted. It also
            ' requires non-Nothing AuthUserSetting and FunctionLimit on both source and the
            ' returned object.
            tmpDest401.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            tmpDest401.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther

            Return tmpDest401
        End Function

        ''' <summary>
        ''' Converts one auth user setting through each stage's CUser.ConvertAuthUserSetting, then
        ''' applies the same flag copy as ConvertItem.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting
            Dim tmpV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim tmpV401, tmpV40 As v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting
            Dim tmpV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            Dim tmpV2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim tmpV20toV22 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(tmpV20, tmpV2)

            Dim tmpV23 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            tmpV30 = v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(tmpV20toV22, tmpV23)

            tmpV40 = v4.DataConvertV345.UnityToUnity.V30toV401.UserAuth.CUser.ConvertAuthUserSetting(tmpV30, dest)

            ' If IsEnableOther is False in the v2.0 source, both flags end up False on the
            ' returned object; source.FunctionLimit and tmpV40.FunctionLimit must not be Nothing.
            tmpV40.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            tmpV40.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            ' tmpV401 and tmpV40 have the same type, and after this line both hold the same
            ' reference.
            tmpV401 = tmpV40
            Return tmpV401
        End Function

        ''' <summary>
        ''' Type counters pass through CUser.ConvertTypeCounter at each stage with no flag
        ''' adjustment; CTrack has a method with the same types that uses its own converters.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
            Dim tmpV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = source
            Dim tmpV4 As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
            Dim tmpV3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            Dim tmpV2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim tmpV20toV22 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(tmpV20, tmpV2)

            Dim tmpV23 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            tmpV3 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(tmpV20toV22, tmpV23)

            tmpV4 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV401.UserAuth.CUser.ConvertTypeCounter(tmpV3, dest)
            Return tmpV4
        End Function

        ''' <summary>
        ''' Size counters follow the same chain through CUser.ConvertSizeCounter; only the final
        ''' stage sees dest, and its result is returned.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
            Dim tmpV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = source
            Dim tmpV4 As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
            Dim tmpV3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            Dim tmpV2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim tmpV20toV22 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(tmpV20, tmpV2)

            Dim tmpV23 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            tmpV3 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(tmpV20toV22, tmpV23)

            tmpV4 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV401.UserAuth.CUser.ConvertSizeCounter(tmpV3, dest)
            Return tmpV4
        End Function
    End Class
End Namespace
