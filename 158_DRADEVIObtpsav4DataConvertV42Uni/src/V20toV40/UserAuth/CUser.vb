' Converts v2.0 user-info records, authentication user settings and per-user type and size
' counters into v4.0 objects. Each method feeds its input through the CUser converters of three
' packages in a fixed order (v2.0 to v2.3, v2.3 to v3.0, v3.0 to v4.0), because each stage accepts
' only the previous stage's output type. Nothing is cached or shared between calls, and the
' caller's destination reaches only the final stage.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Namespace V20toV40.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As Device.UserAuth.CUserInfoCollection
            ' The nested call runs inside out: v2.0 to v2.3 first, then v2.3 to v3.0, so the
            ' variable named objSrcV23 ends up holding the v3.0 collection.
            Dim objSrcV23 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CUser.CreateCollection(objSrcV23)
        End Function
        ''' <summary>
        ''' A complete v3.0 copy of sourceList is built before the final stage, so destList is
        ''' handed over only after both earlier conversions have returned. The Integer result comes
        ''' back unchanged from the v3.0-to-v4.0 MoveCollection.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim objSrcV23 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CUser.MoveCollection(objSrcV23, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' dest is taken ByVal, so the returned CUserInfo is the only way to get the converted
        ''' record back.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As Device.UserAuth.CUserInfo) As Device.UserAuth.CUserInfo
            ' Both intermediate targets are Nothing, and the CType fixes the first one to the v2.3
            ' CUserInfo type for the call.
            Dim objSrcV23 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo)), Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CUser.ConvertItem(objSrcV23, dest)
        End Function
        ''' <summary>
        ''' The authentication user setting follows the same chain, and the v2.3 and v3.0 objects
        ''' are local and dropped once the v4.0 result is returned.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As Device.UserAuth.Parameter.CAuthUserSetting) As Device.UserAuth.Parameter.CAuthUserSetting
            Dim objSrcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim objSrcV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            objSrcV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, objSrcV23)
            objSrcV30 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objSrcV23, objSrcV30)
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CUser.ConvertAuthUserSetting(objSrcV30, dest)
        End Function
        ''' <summary>
        ''' Each stage routes through the CUser converters, separately from the same-named CTrack
        ''' methods, even though the source and result classes are the same.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Device.UserAuth.Parameter.CTypeCounter) As Device.UserAuth.Parameter.CTypeCounter
            Dim objSrcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim objSrcV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            objSrcV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, objSrcV23)
            objSrcV30 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(objSrcV23, objSrcV30)
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CUser.ConvertTypeCounter(objSrcV30, dest)

        End Function
        ''' <summary>
        ''' Size counters follow the identical pattern: dest is ByRef, but only the last stage
        ''' receives it.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Device.UserAuth.Parameter.CSizeCounter) As Device.UserAuth.Parameter.CSizeCounter
            Dim objSrcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim objSrcV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            objSrcV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, objSrcV23)
            objSrcV30 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(objSrcV23, objSrcV30)
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CUser.ConvertSizeCounter(objSrcV30, dest)

        End Function
    End Class
End Namespace
