' Converts version 2 user-authentication user records and their parameter objects to version 3.2.
' Each value passes through three single-step converters in turn: 2.0 to 2.3, 2.3 to 3.0, and 3.0
' to 3.2. The innermost call runs first, and its output becomes the next call's input. Only the
' outermost step receives the caller's destination, because the two inner steps are given Nothing.
' Adding another version step means inserting one more nested call in every method.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV32.UserAuth
    ''' <summary>
    ''' [DataConvert.UnityToUnity.V2.UserAuth.CUser]
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection

            ' Two full intermediate collections, one at version 2.3 and one at 3.0, are built and
            ' then discarded on the way to the returned 3.2 collection.
            Return V30toV32.UserAuth.CUser.CreateCollection(V23toV30.UserAuth.CUser.CreateCollection(V20toV23.UserAuth.CUser.CreateCollection(sourceList)))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The source is first turned into a version 3.0 collection. The final stage then
            ' places its items into destList from intStartIndex onward and supplies the returned
            ' integer.
            Return V30toV32.UserAuth.CUser.MoveCollection(V23toV30.UserAuth.CUser.CreateCollection(V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
            ' Because dest is ByVal, the caller sees a new object only through the return value,
            ' not through its own variable.
            Return V30toV32.UserAuth.CUser.ConvertItem(V23toV30.UserAuth.CUser.ConvertItem(V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
            ' Here dest is ByRef and reaches only the 3.2 step.
            Return V30toV32.UserAuth.CUser.ConvertAuthUserSetting(V23toV30.UserAuth.CUser.ConvertAuthUserSetting(V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            Return V30toV32.UserAuth.CUser.ConvertTypeCounter(V23toV30.UserAuth.CUser.ConvertTypeCounter(V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            Return V30toV32.UserAuth.CUser.ConvertSizeCounter(V23toV30.UserAuth.CUser.ConvertSizeCounter(V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
