' Converts V20 user-authentication user data (user info items, their collections, auth user
' settings, and type and size counters) into V41 objects. Each Shared method forwards to the
' same-named method of DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser. No
' state is kept between calls, so the methods have no required order. Results come back unchanged,
' and ByRef destinations go to the callee as they are.
Namespace V20toV41.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection( _
       ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) _
        As V4.DataObjectV41.Device.UserAuth.CUserInfoCollection

            ' The V41 converter builds the whole collection from sourceList; nothing here handles
            ' an empty or Nothing list separately.
            Dim ret As V4.DataObjectV41.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.CreateCollection(sourceList)
            Return ret

        End Function


        Public Shared Function MoveCollection( _
                ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                ByRef destList As V4.DataObjectV41.Device.UserAuth.CUserInfoCollection, _
                ByVal intStartIndex As Integer) As Integer

            ' intStartIndex and destList go to the V41 MoveCollection unchanged, and its integer
            ' result is returned as is.
            Dim ret As Integer = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
            Return ret

        End Function

        Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
        ByVal dest As V4.DataObjectV41.Device.UserAuth.CUserInfo) As V4.DataObjectV41.Device.UserAuth.CUserInfo

            ' Because dest is ByVal, the callee can only alter that object's members, not hand the
            ' caller a new object through it; callers should use the return value.
            Dim ret As V4.DataObjectV41.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.ConvertItem(source, dest)
            Return ret

        End Function

        Public Shared Function ConvertAuthUserSetting( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByRef dest As V4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting) _
        As V4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting

            ' The setting and both counters are converted by the V41 CUser methods, with dest
            ' ByRef so it is shared directly with the callee.
            Dim ret As V4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
            Return ret

        End Function

        Public Shared Function ConvertTypeCounter( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As V4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) _
        As V4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

            Dim ret As V4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.ConvertTypeCounter(source, dest)
            Return ret

        End Function

        Public Shared Function ConvertSizeCounter( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As V4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) _
        As V4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

            Dim ret As V4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.ConvertSizeCounter(source, dest)
            Return ret

        End Function

    End Class
End Namespace
