Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V23toV70.UserAuth

    ''' <summary>
    ''' Each member converts v2.3 user data to v3.0 with the DataConvertV30 converter and then to
    ''' v7.0 with the converter in this namespace. The v7.0 step alone shapes the result.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' v2.3 Object List create to v7.0 Object List
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV70.Device.UserAuth.CUserInfoCollection
            Return UnityToUnity.V30toV70.UserAuth.CUser.CreateCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), oAppOption)
        End Function

        ''' <summary>
        ''' v2.3 List convert and move destination List to v7.0
        ''' recovers earlier User settings.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV70.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' The whole list becomes a new v3.0 collection first. destList, intStartIndex and
            ' oAppOption are used only by the v3.0 to v7.0 step, and its Integer result is
            ' returned unchanged.
            Return UnityToUnity.V30toV70.UserAuth.CUser.MoveCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex, oAppOption)
        End Function

        ''' <summary>
        ''' v2.3 Object convert to v7.0 Object
        ''' recovers earlier User settings.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV70.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV70.Device.UserAuth.CUserInfo
            ' The v2.3 to v3.0 step receives Nothing, never dest. Because dest is ByVal, a
            ' replacement made by the last step reaches the caller only through the return value.
            Return UnityToUnity.V30toV70.UserAuth.CUser.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest, oAppOption)
        End Function

        ''' <summary>
        ''' v2.3 User AuthUserSetting object convert to v7.0
        ''' recovers earlier User settings.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting
            Return UnityToUnity.V30toV70.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest, oAppOption)
        End Function

        ''' <summary>
        ''' v2.3 User TypeCounter object convert to v7.0
        ''' recovers earlier User settings.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter
            ' The counter conversions are not given oAppOption at either step.
            Return UnityToUnity.V30toV70.UserAuth.CUser.ConvertTypeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' v2.3 User SizeCounter object convert to v7.0
        ''' recovers earlier User settings.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter
            Return UnityToUnity.V30toV70.UserAuth.CUser.ConvertSizeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class

End Namespace
