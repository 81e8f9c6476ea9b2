' Converts user records, per-user authentication settings and type and size counters from V20 to
' V30 through two chained converters. The V20→V23 stage always runs first with a Nothing
' destination, and its output is the input of the same-named V23→V30 stage. Only the last stage
' gets the caller's destination, and each method returns that stage's result. The class holds no
' fields, so calls are independent and may come in any order.
Namespace V20toV30.UserAuth
Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        Return v4.DataConvertV74.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' A V23 collection is created from the V20 list before the V23→V30 MoveCollection copies it
    ''' into destList at intStartIndex. The returned Integer comes straight from that final call.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return v4.DataConvertV74.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Because dest is ByVal, a replacement made inside the callee is lost to the caller, so the
    ''' return value must be used. The typed Nothing makes the intermediate argument a V23 CUserInfo
    ''' for binding.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) As v3.DataObjectV30.Device.UserAuth.CUserInfo
        Return v4.DataConvertV74.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, CType(Nothing, v2.DataObjectV23.Device.UserAuth.CUserInfo)), dest)
    End Function

    ''' <summary>
    ''' The authentication user setting passes V20→V23→V30, with no V23 destination supplied.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        Return v4.DataConvertV74.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' Type counters are converted with the same two-step chain as the other members.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Return v4.DataConvertV74.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' Size counters are handled the same way, and dest goes only to the final stage.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Return v4.DataConvertV74.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
    End Function
End Class
End Namespace
