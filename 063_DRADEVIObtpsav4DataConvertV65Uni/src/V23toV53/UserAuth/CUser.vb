' Converts user data from the V23 object model to the V53 one by chaining two converters. The
' V23toV30 converter in the v3 library runs first, and the V30toV53 converter turns its V30 output
' into the returned V53 object. The application options object is passed only to the second stage,
' and only by the methods that accept it. The counter converters take no options. Nothing is
' stored between calls, and the caller's destination object is never given to the first stage.
Imports System.Xml.Serialization

Namespace V23toV53.UserAuth
Public Class CUser
    ''' <summary>
    ''' oAppOption is not used in the V23 to V30 step; only the V30toV53 CreateCollection receives
    ''' it together with the intermediate list.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
        Dim DestList30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        Dim DestList53 As DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.UserAuth.CUser

        DestList30 = psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        Return DestList53.CreateCollection(DestList30, oAppOption)
    End Function

    ''' <summary>
    ''' The whole source list becomes a V30 list before any placement happens. intStartIndex,
    ''' destList and oAppOption go only to the second stage, whose Integer result is returned as is.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Dim DestList30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        Dim DestList53 As DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.UserAuth.CUser

        DestList30 = psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        Return DestList53.MoveCollection(DestList30, destList, intStartIndex, oAppOption)
    End Function

    ''' <summary>
    ''' dest is ByVal, so if the second stage replaces it, the caller sees the new object only
    ''' through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
        Dim UserItem30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
        Dim DestUser53 As DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.UserAuth.CUser

        ' Passing Nothing leaves the V30 destination to the first converter; the caller's dest is
        ' used only by the V30toV53 step.
        UserItem30 = psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

        Return DestUser53.ConvertItem(UserItem30, dest, oAppOption)
    End Function

    ''' <summary>
    ''' The auth user setting takes the same path, and oAppOption again reaches only the second
    ''' stage while dest is forwarded ByRef.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
        Dim AuthUserSetting30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        Dim AuthUsersetting53 As DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.UserAuth.CUser
        AuthUserSetting30 = psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
        Return AuthUsersetting53.ConvertAuthUserSetting(AuthUserSetting30, dest, oAppOption)
    End Function

    ''' <summary>
    ''' No application options are involved for type counters; dest is typed with the shorter
    ''' v4.DataObjectV53 name for the same V53 class.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        Dim TypeCounter30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Dim TypeCounter53 As DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.UserAuth.CUser

        TypeCounter30 = psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        Return TypeCounter53.ConvertTypeCounter(TypeCounter30, dest)
    End Function

    ''' <summary>
    ''' Size counters are converted V23 to V30 without a destination, then V30 to V53 into the
    ''' caller's dest.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        Dim SizeCounter30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Dim SizeCounter53 As DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.UserAuth.CUser
        SizeCounter30 = psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        Return SizeCounter53.ConvertSizeCounter(SizeCounter30, dest)
    End Function

End Class
End Namespace
