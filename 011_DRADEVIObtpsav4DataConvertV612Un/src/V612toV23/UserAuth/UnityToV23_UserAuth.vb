' Converts user-authentication data from V612 objects to V23 ones: users, tracking entries, and
' authentication settings with their counters. Each conversion takes two steps. A V612toV30
' converter builds a V30 object with Nothing as its destination, then the matching V30toV23
' converter produces the result, so only the V23 step touches the caller's destination. Some CUser
' and CAuthSetting methods take extra inputs, an application option or a tracking flag, that are
' used only in the first step.
Imports System.Runtime.InteropServices

Namespace V612toV23.UserAuth
Public Class CUser

    ''' <summary>
    ''' oAppOption shapes only the V612-to-V30 step; the V30toV23 collection call receives no
    ''' options.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
        Dim des30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V612toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Dim des23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(des30)
        Return des23
    End Function

    ''' <summary>
    ''' Builds a complete V30 collection with the V612toV30 CreateCollection first. It then hands
    ''' that collection, with destList and intStartIndex, to the V30toV23 MoveCollection and returns
    ''' that call's integer result unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                          ) As Integer
        Dim des30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V612toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Dim _rtn As Integer = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(des30, destList, intStartIndex)
        Return _rtn
    End Function


    ''' <summary>
    ''' dest is ByVal here, so if the V30toV23 step replaces the object, the caller does not see the
    ''' new one through dest and must use the return value. _23 holds the intermediate V30 user.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.CUserInfo
        Dim _23 As v3.DataObjectV30.Device.UserAuth.CUserInfo = V612toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
        Dim _rtn As v2.DataObjectV23.Device.UserAuth.CUserInfo = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(_23, dest)
        Return _rtn
    End Function

    ''' <summary>
    ''' oAppOption reaches only the first step, while the ByRef dest goes straight to the V30toV23
    ''' call.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        ' create v30data
        Dim _tmpDest30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = V612toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
        ' v30data -> v23
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(_tmpDest30, dest)
    End Function

    ''' <summary>
    ''' Counter conversion needs no application option, unlike this class's user and auth-setting
    ''' conversions.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        ' create v30data
        Dim _tmpDest30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V612toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        ' v30data -> v23
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(_tmpDest30, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        ' create v30data
        Dim _tmpDest30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V612toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        ' v30data -> v23
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(_tmpDest30, dest)
    End Function

End Class

''' <summary>
''' Follows the same two-step pattern as CUser, for tracking entries, and takes no application
''' option.
''' </summary>
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV612.Device.UserAuth.CTrackInfoCollection) As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
        Dim des30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V612toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Dim des23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(des30)
        Return des23
    End Function

    ''' <summary>
    ''' The whole source collection is converted to V30 before destList is passed anywhere, so a
    ''' failure in the first step leaves destList untouched by this call.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV612.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim des30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V612toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Dim _rtn As Integer = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(des30, destList, intStartIndex)
        Return _rtn
    End Function
    ''' <summary>
    ''' As in CUser.ConvertItem, dest is ByVal, so a replacement object made by the V30toV23 step
    ''' reaches the caller only as the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo) As v2.DataObjectV23.Device.UserAuth.CTrackInfo
        ' v612 -> v30
        Dim _DestV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo = V612toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        ' v30 -> v23
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(_DestV30, dest)
    End Function
    ''' <summary>
    ''' dest is ByRef and goes straight to the V30toV23 step. The V30 setting made in between is
    ''' never exposed to the caller.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, _
                                              ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        ' create v30data
        Dim _tmpDest30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = V612toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        ' v30data -> v23
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(_tmpDest30, dest)
    End Function

    ''' <summary>
    ''' CTrack uses its own V612toV30 and V30toV23 counter converters, separate from CUser's, even
    ''' though the signatures match.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        ' create v30data
        Dim _tmpDest30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V612toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        ' v30data -> v23
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(_tmpDest30, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        ' create v30data
        Dim _tmpDest30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V612toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        ' v30data -> v23
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(_tmpDest30, dest)
    End Function
End Class

Public Class CAuthSetting
    ''' <summary>
    ''' IsNeedTrack is handed only to the V612-to-V30 step and has no further effect on the V30toV23
    ''' conversion.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV612.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As v2.DataObjectV23.Device.UserAuth.CAuthSetting

        Dim DesV30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting

        DesV30 = V612toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)

        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(DesV30, dest)
    End Function

    ''' <summary>
    ''' Converts one Active Directory domain info object, not a list, by way of its V30 form.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim DesV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        DesV30 = V612toV30.UserAuth.CAuthSetting.ConvertList(source)

        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DesV30)
    End Function
End Class

End Namespace
