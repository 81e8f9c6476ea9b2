' Converts V53 user records, user collections, authenticated-user settings and the user type and
' size counters to V20 objects. Each method runs the V53-to-V30 step, then the V30-to-V23 step,
' then the V23-to-V20 step, passing each result on as the next step's source. The application
' option object is used only by the first step, and only for user records, collections and
' authenticated-user settings; the counter converters take no option at all.
Namespace V53toV20.UserAuth
Public Class CUser

    ''' <summary>
    ''' objV30 and obj start as Nothing and are passed as destinations to the first two steps. The
    ''' caller's dest is handed only to the final step, and because it is ByVal here, any
    ''' replacement made there reaches the caller only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfo
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = Nothing
        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(source, objV30, oAppOption)
        Dim obj As v2.DataObjectV23.Device.UserAuth.CUserInfo = Nothing
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(v4.DataConvertV70.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(objV30, obj), dest)
    End Function
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfoCollection
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(v4.DataConvertV70.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))
    End Function

    ''' <summary>
    ''' The first two steps call CreateCollection on the whole of sourceList, with oAppOption used
    ''' only in the first. Only the last step uses destList and intStartIndex, and its Integer is
    ''' returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(v4.DataConvertV70.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' oAppOption is passed only to the V53-to-V30 step, and the later steps receive no option.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, objV30, oAppOption)
        Dim obj As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        obj = v4.DataConvertV70.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(objV30, obj)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(obj, dest)
    End Function

    ''' <summary>
    ''' Same shape as CTrack.ConvertTypeCounter in this namespace, but it goes through the CUser
    ''' converter at each step, and no application option is needed at any step.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(source, objV30)
        Dim obj As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        obj = v4.DataConvertV70.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(objV30, obj)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(obj, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(source, objV30)
        Dim obj As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        obj = v4.DataConvertV70.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(objV30, obj)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(obj, dest)
    End Function

End Class
End Namespace
