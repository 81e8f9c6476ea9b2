' Converts authentication settings, track records and user records from the v2.0 data model to the
' v3.2 model by running three single-step converters in a fixed order: v2.0 to v2.3, then v2.3 to
' v3.0, then v3.0 to v3.2. Each method passes one stage's return value straight into the next, so
' the intermediate objects live only inside the call. The first two stages always get Nothing as
' their destination, and only the caller's destination object or list reaches the final stage.
' Every member is Shared and no state is kept between calls.
Namespace V20toV32.UserAuth
''' <summary>
''' Chains the authentication-setting converters; the first stage comes from the separate v2
''' converter library.
''' </summary>
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As v3.DataObjectV32.Device.UserAuth.CAuthSetting) As v3.DataObjectV32.Device.UserAuth.CAuthSetting
        ' The innermost call runs first, so the v2.3 object is upgraded to v3.0 before dest is
        ' handed to the v3.0 to v3.2 stage, whose return value is passed back unchanged.
        Return V30toV32.UserAuth.CAuthSetting.ConvertItem(V23toV30.UserAuth.CAuthSetting.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)
    End Function
    ''' <summary>
    ''' Despite the List name, the signature takes and returns a single CActiveDirectoryDomainInfo,
    ''' pushed through the same three stages.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return V30toV32.UserAuth.CAuthSetting.ConvertList(V23toV30.UserAuth.CAuthSetting.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
    End Function
End Class
Public Class CTrack
    ''' <summary>
    ''' Each stage creates its own collection from the previous one, so no destination is involved
    ''' and the returned v3.2 collection is the product of the last stage.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
        Return v4.DataConvertV345.UnityToUnity.V30toV32.UserAuth.CTrack.CreateCollection(v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
    End Function
    ''' <summary>
    ''' Only the last stage moves items: the first two stages build intermediate collections with
    ''' CreateCollection, then the v3.0 collection goes into destList starting at intStartIndex. The
    ''' Integer returned is whatever the v3.0 to v3.2 MoveCollection returns.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return v4.DataConvertV345.UnityToUnity.V30toV32.UserAuth.CTrack.MoveCollection(v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
    End Function
    ''' <summary>
    ''' Here dest is ByVal, unlike the ByRef dest of most neighbouring converters, so if the final
    ''' stage replaces the object the caller sees the new one only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV32.Device.UserAuth.CTrackInfo) As v3.DataObjectV32.Device.UserAuth.CTrackInfo
        Return V30toV32.UserAuth.CTrack.ConvertItem(V23toV30.UserAuth.CTrack.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
    End Function
    ''' <summary>
    ''' Nothing is passed as the destination for the v2.3 and v3.0 stages, so only the caller's dest
    ''' can receive the v3.2 track setting.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
        Return V30toV32.UserAuth.CTrack.ConvertTrackSetting(V23toV30.UserAuth.CTrack.ConvertTrackSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
    End Function
    ''' <summary>
    ''' Same three-stage chain for the type counter, run through the CTrack converters of each
    ''' stage.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        Return V30toV32.UserAuth.CTrack.ConvertTypeCounter(V23toV30.UserAuth.CTrack.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function
    ''' <summary>
    ''' Size counter conversion follows the same order; the dest argument matters only to the v3.0
    ''' to v3.2 step.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        Return V30toV32.UserAuth.CTrack.ConvertSizeCounter(V23toV30.UserAuth.CTrack.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function
End Class
''' <summary>
''' Mirrors CTrack for user records, calling the CUser converters of each stage in the same order.
''' </summary>
Public Class CUser
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
        Return v4.DataConvertV345.UnityToUnity.V30toV32.UserAuth.CUser.CreateCollection(v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)))
    End Function
    ''' <summary>
    ''' As with tracks, the intermediate collections are created fresh and only the final stage
    ''' writes into destList from intStartIndex.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return v4.DataConvertV345.UnityToUnity.V30toV32.UserAuth.CUser.MoveCollection(v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex)
    End Function
    ''' <summary>
    ''' dest is ByVal here as well, so use the return value rather than the caller's variable to get
    ''' the converted user.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV32.Device.UserAuth.CUserInfo) As v3.DataObjectV32.Device.UserAuth.CUserInfo
        Return V30toV32.UserAuth.CUser.ConvertItem(V23toV30.UserAuth.CUser.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)
    End Function
    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
        Return V30toV32.UserAuth.CUser.ConvertAuthUserSetting(V23toV30.UserAuth.CUser.ConvertAuthUserSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest)
    End Function
    ''' <summary>
    ''' Same type counter types as in CTrack, but converted through the CUser stage converters.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        Return V30toV32.UserAuth.CUser.ConvertTypeCounter(V23toV30.UserAuth.CUser.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        Return V30toV32.UserAuth.CUser.ConvertSizeCounter(V23toV30.UserAuth.CUser.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function
End Class
End Namespace
