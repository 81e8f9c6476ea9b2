' Converts V2.0 user-authentication objects into V3.0 form by chaining two converters: each method
' runs the matching V2.0-to-V2.3 converter, then passes its result to the V2.3-to-V3.0 converter
' of the same name. The class keeps no fields, so calls are independent and may come in any order.
' The first stage always gets Nothing as its destination, so only the V2.3-to-V3.0 stage sees the
' caller's destination object.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V20toV30.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            Return V23toV30.UserAuth.CUser.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list becomes a V2.3 collection before anything is moved. destList
            ' and intStartIndex go unchanged to the V2.3-to-V3.0 MoveCollection, and its Integer
            ' result is returned as is.
            Return V23toV30.UserAuth.CUser.MoveCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo) As CUserInfo
            ' dest is ByVal here, so the caller's variable is never reassigned by this wrapper.
            ' The converted item reaches the caller only through the return value or changes made
            ' to the object dest refers to.
            Return V23toV30.UserAuth.CUser.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' The parameter converters take dest ByRef and forward it ByRef, so a new object
            ' assigned in the V2.3-to-V3.0 stage also replaces the caller's variable.
            Return V23toV30.UserAuth.CUser.ConvertAuthUserSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Return V23toV30.UserAuth.CUser.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Return V23toV30.UserAuth.CUser.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
