' Converts user-authentication data from the V20 data objects to the V30 data objects by passing
' each value through the V23 model in two hops. Every method first calls the matching
' DataConvertV23 V20toV23 converter, which produces the intermediate V23 object. It then hands
' that object, together with the caller's destination, to the matching DataConvertV66 V23toV30
' converter. The classes hold no state, so the methods can be called in any order. CTrack and
' CUser convert the same counter parameter types, but each routes them through its own class's
' converters in both hops.
Imports DataV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV30.UserAuth
''' <summary>
''' Bridges the authentication settings and the Active Directory domain information of a V20 device
''' to V30.
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' Convert for Item
    ''' </summary>
    ''' <param name="source">Source Data</param>        
    ''' <param name="dest">Destination Data</param>
    ''' <returns>Destination Data</returns>
    Public Shared Function ConvertItem(ByVal source As DataV20.Device.UserAuth.CAuthSetting _
                                       , ByRef dest As DataObjectV30.Device.UserAuth.CAuthSetting) As DataObjectV30.Device.UserAuth.CAuthSetting
        ' Nothing is passed as the V23 destination, so the intermediate object is whatever the
        ' V20toV23 converter returns.
        Dim objV23 As DataObjectV23.Device.UserAuth.CAuthSetting = _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
        ' The caller's dest goes only to this second hop, and this function returns the second
        ' hop's result, not the first hop's.
        Return DataConvertV66.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(objV23, dest)
    End Function


    ''' <summary>
    ''' Convert for List CActiveDirectoryDomainInfo
    ''' </summary>
    ''' <param name="source">Source Data</param>        
    ''' <param name="dest">Destination Data</param>
    ''' <returns>Destination Data</returns>
    Public Shared Function ConvertList(ByVal source As DataV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                       , ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The V20 domain info goes through the V23 CAuthSetting ConvertList with Nothing as
        ' destination, so the V23 value comes only from its return.
        Dim objV23 As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
        ' Only the V30 hop receives the caller's dest, which is passed on ByRef as given.
        Return DataConvertV66.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(objV23, dest)
    End Function

End Class

''' <summary>
''' Bridges track records and their track-setting, type-counter and size-counter parameters from V20
''' to V30.
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' Create Collection
    ''' </summary>
    ''' <param name="sourceList">Source Data</param>
    ''' <returns>Destination Data</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataV20.Device.UserAuth.CTrackInfoCollection) As DataObjectV30.Device.UserAuth.CTrackInfoCollection
        ' The whole V20 collection is rebuilt as a V23 collection before any V30 object is made.
        Dim objV23 As DataObjectV23.Device.UserAuth.CTrackInfoCollection = _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
        ' The V30 collection comes from the V23toV30 CreateCollection, so no collection owned by
        ' the caller is touched.
        Return DataConvertV66.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(objV23)
    End Function


    ''' <summary>
    ''' Move Collection
    ''' </summary>
    ''' <param name="sourceList">Source Data</param>
    ''' <param name="destList">Destination Data</param>
    ''' <param name="intStartIndex">Start Index</param>
    Public Shared Function MoveCollection(ByVal sourceList As DataV20.Device.UserAuth.CTrackInfoCollection _
                                          , ByRef destList As DataObjectV30.Device.UserAuth.CTrackInfoCollection _
                                          , ByVal intStartIndex As Integer) As Integer
        ' The first hop uses CreateCollection rather than MoveCollection, so destList and
        ' intStartIndex play no part in it and only reach the V30 hop.
        Dim objV23 As DataObjectV23.Device.UserAuth.CTrackInfoCollection = _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
        ' The Integer returned is the V23toV30 MoveCollection result, passed back unchanged, and
        ' destList and intStartIndex are forwarded exactly as given.
        Return DataConvertV66.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(objV23, destList, intStartIndex)
    End Function


    ''' <summary>
    ''' Convert for Item
    ''' </summary>
    ''' <param name="source">Source Data</param>        
    ''' <param name="dest">Destination Data</param>
    ''' <returns>Destination Data</returns>
    Public Shared Function ConvertItem(ByVal source As DataV20.Device.UserAuth.CTrackInfo _
                                       , ByVal dest As DataObjectV30.Device.UserAuth.CTrackInfo) As DataObjectV30.Device.UserAuth.CTrackInfo
        ' Track items convert through the V23 CTrack converter with Nothing as the intermediate
        ' destination.
        Dim objV23 As DataObjectV23.Device.UserAuth.CTrackInfo = _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
        ' Unlike most methods here, dest is ByVal. If the V30 converter replaces the object rather
        ' than filling it, the caller sees the new object only through this return value.
        Return DataConvertV66.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(objV23, dest)
    End Function


    ''' <summary>
    ''' Convert for Item Track Setting
    ''' </summary>
    ''' <param name="source">Source Data</param>        
    ''' <param name="dest">Destination Data</param>
    ''' <returns>Destination Data</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DataV20.Device.UserAuth.Parameter.CTrackSetting _
                                               , ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        ' Track settings take the same two hops, through the CTrack converters of each stage.
        Dim objV23 As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        ' dest is forwarded ByRef, just as the caller supplied it.
        Return DataConvertV66.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(objV23, dest)
    End Function


    ''' <summary>
    ''' Convert for Item Type Counter
    ''' </summary>
    ''' <param name="source">Source Data</param>        
    ''' <param name="dest">Destination Data</param>
    ''' <returns>Destination Data</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataV20.Device.UserAuth.Parameter.CTypeCounter _
                                              , ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' The type counter goes through the CTrack converters, while CUser has its own route for
        ' the same parameter type.
        Dim objV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        ' The result is whatever the V30 CTrack converter returns for the caller's dest.
        Return DataConvertV66.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(objV23, dest)
    End Function


    ''' <summary>
    ''' Convert for Item Size Counter
    ''' </summary>
    ''' <param name="source">Source Data</param>        
    ''' <param name="dest">Destination Data</param>
    ''' <returns>Destination Data</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataV20.Device.UserAuth.Parameter.CSizeCounter _
                                              , ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        ' Size counters follow the same CTrack route as type counters.
        Dim objV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        ' As elsewhere, only the second hop receives the caller's destination.
        Return DataConvertV66.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(objV23, dest)
    End Function

End Class

''' <summary>
''' Bridges user records and their auth-user-setting, type-counter and size-counter parameters from
''' V20 to V30, with the same shape as CTrack.
''' </summary>
Public Class CUser

    ''' <summary>
    ''' Create Collection
    ''' </summary>
    ''' <param name="sourceList">Source Data</param>
    ''' <returns>Destination Data</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataV20.Device.UserAuth.CUserInfoCollection) As DataObjectV30.Device.UserAuth.CUserInfoCollection
        ' The V20 user collection is first turned into a complete V23 collection.
        Dim objV23 As DataObjectV23.Device.UserAuth.CUserInfoCollection = _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
        ' The V30 collection is created by the V23toV30 CUser converter and returned to the
        ' caller.
        Return DataConvertV66.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(objV23)
    End Function


    ''' <summary>
    ''' Move Collection
    ''' </summary>
    ''' <param name="sourceList">Source Data</param>
    ''' <param name="destList">Destination Data</param>
    ''' <param name="intStartIndex">Start Index</param>
    Public Shared Function MoveCollection(ByVal sourceList As DataV20.Device.UserAuth.CUserInfoCollection _
                                          , ByRef destList As DataObjectV30.Device.UserAuth.CUserInfoCollection _
                                          , ByVal intStartIndex As Integer) As Integer
        ' As in CTrack.MoveCollection, the first hop builds a whole new V23 collection, so
        ' destList and intStartIndex affect only the V30 hop.
        Dim objV23 As DataObjectV23.Device.UserAuth.CUserInfoCollection = _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
        ' Returns the Integer result of the V23toV30 CUser MoveCollection unchanged.
        Return DataConvertV66.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(objV23, destList, intStartIndex)
    End Function


    ''' <summary>
    ''' Convert for Item
    ''' </summary>
    ''' <param name="source">Source Data</param>        
    ''' <param name="dest">Destination Data</param>
    ''' <returns>Destination Data</returns>
    Public Shared Function ConvertItem(ByVal source As DataV20.Device.UserAuth.CUserInfo _
                                       , ByVal dest As DataObjectV30.Device.UserAuth.CUserInfo) As DataObjectV30.Device.UserAuth.CUserInfo
        ' User items take the V23 CUser route with Nothing as the intermediate destination.
        Dim objV23 As DataObjectV23.Device.UserAuth.CUserInfo = _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
        ' dest is ByVal, so the caller's own variable is never reassigned here, and the converted
        ' V30 user should be taken from the return value.
        Return DataConvertV66.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(objV23, dest)
    End Function


    ''' <summary>
    ''' Convert for Item Auth User Setting
    ''' </summary>
    ''' <param name="source">Source Data</param>        
    ''' <param name="dest">Destination Data</param>
    ''' <returns>Destination Data</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataV20.Device.UserAuth.Parameter.CAuthUserSetting _
                                                  , ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        ' Auth user settings convert through the CUser converter at both stages.
        Dim objV23 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
        ' The caller's dest goes only to the V30 hop, passed ByRef.
        Return DataConvertV66.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objV23, dest)
    End Function


    ''' <summary>
    ''' Convert for Item Type Counter
    ''' </summary>
    ''' <param name="source">Source Data</param>        
    ''' <param name="dest">Destination Data</param>
    ''' <returns>Destination Data</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataV20.Device.UserAuth.Parameter.CTypeCounter _
                                              , ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' These counters use the CUser converters, not the CTrack ones, even though the parameter
        ' types are the same.
        Dim objV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        ' The result of the V30 CUser converter is returned for the caller's dest.
        Return DataConvertV66.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(objV23, dest)
    End Function


    ''' <summary>
    ''' Convert for Item Size Counter
    ''' </summary>
    ''' <param name="source">Source Data</param>        
    ''' <param name="dest">Destination Data</param>
    ''' <returns>Destination Data</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataV20.Device.UserAuth.Parameter.CSizeCounter _
                                              , ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        ' Size counters take the CUser route at the V23 stage, with Nothing as destination.
        Dim objV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        ' Only this last call sees the caller's dest.
        Return DataConvertV66.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(objV23, dest)
    End Function

End Class
End Namespace
