' Converts user-authentication user data from V23 to V69 through a V30 intermediate. Every method
' runs its V23 input through the V23toV30 converter and passes the result to the V30toV69
' converter. The application options object travels only to the second stage, so it can shape the
' V30-to-V69 mapping but never the V23-to-V30 step. The two counter conversions take no options at
' all. The methods share no state, so they can be called in any order.
Namespace V23toV69.UserAuth
Public Class CUser
    ''' <summary>
    ''' The V23 list becomes a full V30 collection first. oAppOption, a V2 plugin option object, is
    ''' then passed unchanged to the V69 stage together with that collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfoCollection
        Dim S30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CUser.CreateCollection(S30, oAppOption)
    End Function

    ''' <summary>
    ''' Builds the temporary V30 collection without options, then lets the V30toV69 stage move its
    ''' items into destList from intStartIndex under oAppOption. destList is ByRef and forwarded,
    ''' and the Integer result is returned untouched.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Dim S30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CUser.MoveCollection(S30, destList, intStartIndex, oAppOption)
    End Function

    ''' <summary>
    ''' dest is ByVal, so a reference replaced by the second stage never reaches the caller's
    ''' variable; rely on the returned object. The typed Nothing pins the first call to the V30
    ''' CUserInfo signature.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfo
        Dim S30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo))
        Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CUser.ConvertItem(S30, dest, oAppOption)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting
        Dim S2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = source
        ' The first stage gets Nothing as its destination and no options. dest, passed ByRef, and
        ' oAppOption are both used only by the V30toV69 stage.
        Dim S30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(S2, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CUser.ConvertAuthUserSetting(S30, dest, oAppOption)
    End Function

    ''' <summary>
    ''' No options are passed at either stage, so the converted type counter cannot depend on
    ''' oAppOption settings at this layer.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter
        Dim S2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
        Dim S30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(S2, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CUser.ConvertTypeCounter(S30, dest)
    End Function

    ''' <summary>
    ''' Like ConvertTypeCounter, the size counter conversion ignores application options. Only the
    ''' final stage sees the caller's dest.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter
        Dim S2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
        Dim S30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(S2, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth.CUser.ConvertSizeCounter(S30, dest)
    End Function

End Class
End Namespace
