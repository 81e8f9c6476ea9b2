' Converts user records and their authentication settings, type counters and size counters from
' the v2.3 model to the v3.4.5 model via the v3.0 model. Every method first calls the V23toV30
' CUser converter and then the V30toV345 CUser converter of the same name. The first step is
' always given Nothing as its destination, and the final result is returned unchanged.
Namespace V23toV345.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection
            ' The whole v2.3 user list is converted to v3.0 before the v3.4.5 collection is built,
            ' so a failure in the first step stops the call before any v3.4.5 data exists.
            Dim colList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Dim colListRet As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CUser.CreateCollection(colList)
            Return colListRet
        End Function
        ''' <summary>
        ''' Only the source list is converted here. Appending into destList from intStartIndex, and
        ''' the meaning of the integer result, belong to the V30toV345 MoveCollection.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim colList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CUser.MoveCollection(colList, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' dest is ByVal here, unlike in the parameter converters below, so the caller must take
        ''' the converted user from the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo
            Dim itm As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CUser.ConvertItem(itm, dest)
        End Function
        ''' <summary>
        ''' Converts the user's authentication settings v2.3 to v3.0 to v3.4.5, and only the second
        ''' step gets the caller's dest.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class
End Namespace
