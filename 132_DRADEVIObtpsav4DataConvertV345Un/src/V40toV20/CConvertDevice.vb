' Converts version 4.0 device and user-authentication objects into their version 2.0 forms. The
' two device methods hand their argument straight to the V40toV20 converter in v4.DataConvertV40.
' Every UserAuth method instead runs the data through three stages in a fixed order: V40toV30,
' then V30toV23, then the V23toV20 converter in v2.DataConvertV23. Each stage takes the previous
' stage's result, and the first two stages get Nothing as their destination, so only the last
' stage sees the caller's destination object or list. All members are Shared and no state is kept
' between calls.
Namespace V40toV20
    ''' <summary>
    ''' This class adds no mapping of its own, so changes to how a device converts belong in the
    ''' v4.DataConvertV40 converter it forwards to.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV20(ByVal _Device As v4.DataObjectV40.CDevice) As v2.DataObject.CDevice
            Return v4.DataConvertV40.UnityToUnity.V40toV20.CConvertDevice.DeviceToV20(_Device)
        End Function
        Public Shared Function DataDataToV20(ByVal [source] As v4.DataObjectV40.Device.CDeviceData) As v2.DataObject.Device.CDeviceData
            Return v4.DataConvertV40.UnityToUnity.V40toV20.CConvertDevice.DataDataToV20([source])
        End Function

    End Class
End Namespace

Namespace V40toV20.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' The v4 object becomes a v3.0 object and then a v2.3 object, each built with Nothing as
        ''' destination, and only the final V23toV20 stage receives dest. Because dest is ByRef, the
        ''' caller's variable itself is handed on to that stage.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal [source] As v4.DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting) As v2.DataObject.Device.UserAuth.CAuthSetting
            Dim temp As v2.DataObjectV23.Device.UserAuth.CAuthSetting = V30toV23.UserAuth.CAuthSetting.ConvertItem(V40toV30.UserAuth.CAuthSetting.ConvertItem([source], Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(temp, dest)
        End Function
        ''' <summary>
        ''' Despite the method name, this takes a single domain-info object, not a collection. It
        ''' passes that object through the same three stages with no destination argument and
        ''' returns whatever the V23toV20 stage produces.
        ''' </summary>
        Public Shared Function ConvertList(source As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim temp As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(V40toV30.UserAuth.CAuthSetting.ConvertList(source))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(temp)
        End Function
    End Class

    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            ' The v4 list is rebuilt in full twice, first as a v3.0 collection and then as a v2.3
            ' collection, before the final stage creates the v2.0 collection that is returned.
            Dim temp As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V40toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(temp)
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list is first turned into a temporary v2.3 collection by the two
            ' CreateCollection stages. Only the final stage's MoveCollection writes into destList,
            ' starting at intStartIndex, and its Integer result is returned unchanged. If either
            ' earlier stage throws, the call ends before destList is touched.
            Dim temp As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V40toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(temp, destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal [source] As v4.DataObjectV40.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
            ' Unlike the setting and counter methods, dest is ByVal here. If the final stage
            ' replaces the object, the caller sees the new one only through the return value.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(V30toV23.UserAuth.CTrack.ConvertItem(V40toV30.UserAuth.CTrack.ConvertItem([source], Nothing), Nothing), dest)
        End Function
        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Dim temp As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = V30toV23.UserAuth.CTrack.ConvertTrackSetting(V40toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(temp, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' Every stage uses its CTrack type-counter converter. The first two stages build their
            ' own intermediate objects from Nothing, so only dest is shared with the caller.
            Dim temp As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CTrack.ConvertTypeCounter(V40toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(temp, dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim temp As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CTrack.ConvertSizeCounter(V40toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(temp, dest)
        End Function
    End Class

    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection) As v2.DataObject.Device.UserAuth.CUserInfoCollection
            Dim temp As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V40toV30.UserAuth.CUser.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(temp)
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim temp As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V40toV30.UserAuth.CUser.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(temp, destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal [source] As v4.DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo) As v2.DataObject.Device.UserAuth.CUserInfo
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(V30toV23.UserAuth.CUser.ConvertItem(V40toV30.UserAuth.CUser.ConvertItem([source], Nothing), Nothing), dest)
        End Function
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Dim temp As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V40toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(temp, dest)
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' This has the same shape as CTrack.ConvertTypeCounter, but every stage uses its CUser
            ' converter rather than the CTrack one.
            Dim temp As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CUser.ConvertTypeCounter(V40toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(temp, dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' This matches CTrack.ConvertSizeCounter except that each stage calls its CUser
            ' size-counter converter.
            Dim temp As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CUser.ConvertSizeCounter(V40toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(temp, dest)
        End Function
    End Class
End Namespace
