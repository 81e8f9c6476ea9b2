' Converts user information, its collection, the authenticated-user setting and the type and size
' counters from the V63 model to V23. Each method converts to V30 with the V4 converter and then
' to V23 with the V3 converter. The application options object goes only to the first stage, and
' only the collection, item and user-setting methods take it; the counter methods do not.
Namespace V63toV23.UserAuth
    '''<summary>
    '''CUser Conversion
    '''</summary>
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As V4.DataObjectV63.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As V2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim oObjectV30 As V3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim oObjectV23 As V2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            ' oAppOption affects only the V63-to-V30 step, and the V30-to-V23 collection step
            ' receives just the converted collection.
            oObjectV30 = V4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            oObjectV23 = V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(oObjectV30)

            Return oObjectV23
        End Function ' CreateCollection
        Public Shared Function MoveCollection(ByVal sourceList As V4.DataObjectV63.Device.UserAuth.CUserInfoCollection, ByRef destList As V2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim oObjectV30 As V3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim intCount As Integer

            ' The source is converted in full to V30 before the second stage's MoveCollection
            ' receives destList and intStartIndex. The count that stage returns is passed back
            ' unchanged.
            oObjectV30 = V4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            intCount = V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(oObjectV30, destList, intStartIndex)

            Return intCount
        End Function ' MoveCollection
        ''' <summary>
        ''' dest is ByVal, so the reassignment below is not seen by the caller, and the converted
        ''' user comes back only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V4.DataObjectV63.Device.UserAuth.CUserInfo, ByVal dest As V2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As V2.DataObjectV23.Device.UserAuth.CUserInfo
            Dim oObjectV30 As V3.DataObjectV30.Device.UserAuth.CUserInfo

            ' Nothing is the first stage's destination, so any object the caller passes as dest
            ' reaches only the V30-to-V23 step.
            oObjectV30 = V4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
            dest = V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(oObjectV30, dest)

            Return dest
        End Function
        Public Shared Function ConvertAuthUserSetting(ByVal source As V4.DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As V2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objectV63 As V4.DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim objectV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' As in ConvertItem, the options reach only the first stage and the caller's dest goes
            ' only to the final call, whose result is returned directly.
            objectV30 = V4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CUser.ConvertAuthUserSetting(objectV63, Nothing, oAppOption)
            Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(objectV30, dest)
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As V4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim objectV63 As V4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter = source
            Dim objectV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Counters are converted with CUser's own stage methods and need no options; otherwise
            ' the structure matches ConvertAuthUserSetting.
            objectV30 = V4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CUser.ConvertTypeCounter(objectV63, Nothing)
            Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(objectV30, dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As V4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim objectV63 As V4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter = source
            Dim objectV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            objectV30 = V4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CUser.ConvertSizeCounter(objectV63, Nothing)
            Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(objectV30, dest)
        End Function

    End Class
End Namespace
