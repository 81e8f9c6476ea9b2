' Converts user authentication data from V53 down to V23 by way of V30, covering auth settings,
' track records and user records with their counters. Every method first runs the matching V53 to
' V30 converter in this assembly, then hands that result to the V30 to V23 converter of the same
' name, so the V30 object is only an intermediate. Where a method takes application options, they
' reach only the first step. Destinations are forwarded to the second step as received, so whether
' a Nothing destination gets created is decided there, not here.
Imports System.Xml.Serialization

Namespace V53toV23.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v2.DataObjectV23.Device.UserAuth.CAuthSetting
        Dim val30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        ' IsNeedTrack is consumed only here; the second step has no such parameter, so any choice
        ' that depends on it is made while building the V30 object.
        val30 = V53toV30.UserAuth.CAuthSetting.ConvertItem(source, val30, IsNeedTrack)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(val30, dest)
    End Function

    ''' <summary>
    ''' Takes a single domain info object, not a collection, and returns its V23 counterpart built
    ''' from the V30 form.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim val30 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V53toV30.UserAuth.CAuthSetting.ConvertList(source)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(val30)
    End Function
End Class

''' <summary>
''' Converts track information in three shapes: whole collections, single entries, and the setting
''' and counter parameters attached to them.
''' </summary>
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
        Dim val30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(val30)
    End Function

    ''' <summary>
    ''' The whole source list is converted to V30 first, whatever intStartIndex is. The start index
    ''' and the integer result belong entirely to the V30 to V23 MoveCollection. destList is ByRef,
    ''' so that step may replace the caller's collection.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim val30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(val30, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo) As v2.DataObjectV23.Device.UserAuth.CTrackInfo
        ' Nothing is passed as the V30 destination, so the V30 object comes solely from the first
        ' step's return value. dest is ByVal here, so the caller sees any newly created
        ' destination only through the return value.
        Dim val30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo = V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(val30, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        Dim val30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        ' val30 goes in as Nothing and is overwritten by the return value, so the ByRef argument
        ' carries nothing into the first step.
        val30 = V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, val30)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(val30, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim val30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        val30 = V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, val30)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(val30, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim val30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        val30 = V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, val30)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(val30, dest)
    End Function
End Class

''' <summary>
''' Converts user records and their settings and counters; unlike CTrack, each V53 to V30 call here
''' also takes the application options.
''' </summary>
Public Class CUser
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
        Dim val30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(val30)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' As in CTrack.MoveCollection, the full list is converted before the V30 to V23 step
        ' applies the start index.
        Dim val30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(val30, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.CUserInfo
        ' No V30 destination is supplied, and dest is ByVal, so a destination created further down
        ' reaches the caller only as the return value.
        Dim val30 As v3.DataObjectV30.Device.UserAuth.CUserInfo = V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(val30, dest)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        Dim val30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        val30 = V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, val30, oAppOption)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(val30, dest)
    End Function

    ''' <summary>
    ''' These counter converters go through CUser's V53 to V30 and V30 to V23 methods rather than
    ''' CTrack's, although both classes accept the same parameter types.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim val30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        val30 = V53toV30.UserAuth.CUser.ConvertTypeCounter(source, val30)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(val30, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim val30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        val30 = V53toV30.UserAuth.CUser.ConvertSizeCounter(source, val30)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(val30, dest)
    End Function
End Class
End Namespace
