' Converts user information from V30 to V20, covering user collections, single users, and the
' authentication user setting, type counter and size counter parameters. Every method is a
' two-step chain: the V30toV23 CUser converter in DataConvertV521 produces a V23 value, and the
' V23toV20 CUser converter in DataConvertV23 turns it into the V20 result. The counter methods use
' CUser's own converters, not CTrack's, even though the parameter types match those in CTrack.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V30toV20.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The source is first converted in full into a new V23 collection. The move into
            ' destList from intStartIndex, and the returned Integer, both come from the V23toV20
            ' step.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is passed ByVal, so the caller should take the result from the return value,
        ''' because a replacement assigned downstream does not reach the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                    As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            ' The intermediate step receives Nothing as its destination, so the caller's ByRef
            ' dest is touched only by the V23toV20 step.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                       ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                                       As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' The V23 counter produced by the first step exists only for this call.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                       ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                                       As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class
End Namespace
