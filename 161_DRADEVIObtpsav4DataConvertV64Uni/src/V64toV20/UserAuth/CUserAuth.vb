' Converts user-authentication data from the V64 object model down to the V20 model by chaining
' three existing converters: V64 to V30, then V30 to V23, then V23 to V20. Each method passes
' Nothing as the destination for the V30 and V23 hops, so those intermediate objects are always
' built fresh. Only the final V23-to-V20 hop receives the caller's dest or destList. The tracking
' flag and the app option go only to the first hop. All methods are Shared and keep no state
' between calls.
Imports KMV64 = DRADEVIO.bt.psa.v4.DataObjectV64
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports KMV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports KMV30 = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V64toV30
Imports KM30toV23 = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV23
Imports KM23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Imports KMV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V64toV20.UserAuth
''' <summary>
''' Authentication-setting conversions, each routed through the V30 and V23 authentication-setting
''' converters.
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' dest is ByRef here, so if the V23-to-V20 converter replaces it, the caller's variable sees
    ''' the new object. The returned object is whatever that last hop produces for dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As KMV64.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As KMV20.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) As KMV20.Device.UserAuth.CAuthSetting
        ' IsNeedTrack reaches only this first hop; the later hops have no tracking parameter and
        ' work on whatever the V30 object already holds.
        Dim sourceV30 As V30.Device.UserAuth.CAuthSetting = KMV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
        Dim sourceV23 As V23.Device.UserAuth.CAuthSetting = KM30toV23.UserAuth.CAuthSetting.ConvertItem(sourceV30, Nothing)
        Return KM23toV20.UserAuth.CAuthSetting.ConvertItem(sourceV23, dest)
    End Function

    ''' <summary>
    ''' Despite its name, this converts one Active Directory domain info object, not a collection.
    ''' None of the three hops gets a destination, so each one returns an object of its own.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As KMV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As KMV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim sourceV23 As V23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
            KM30toV23.UserAuth.CAuthSetting.ConvertList(KMV30.UserAuth.CAuthSetting.ConvertList(source))

        Return KM23toV20.UserAuth.CAuthSetting.ConvertList(sourceV23)
    End Function

End Class

''' <summary>
''' Tracking conversions, covering records, collections, settings and counters, all through the
''' CTrack converters at each hop.
''' </summary>
Public Class CTrack


    ''' <summary>
    ''' Builds a new V20 collection by converting the whole V64 collection at each hop, so the data
    ''' is held in three collections at once.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As KMV64.Device.UserAuth.CTrackInfoCollection) _
                                As KMV20.Device.UserAuth.CTrackInfoCollection

        Dim sourceListV23 As V23.Device.UserAuth.CTrackInfoCollection = _
          KM30toV23.UserAuth.CTrack.CreateCollection(KMV30.UserAuth.CTrack.CreateCollection(sourceList))
        Return KM23toV20.UserAuth.CTrack.CreateCollection(sourceListV23)


    End Function

    ''' <summary>
    ''' The whole source is first converted into a new V23 collection with CreateCollection. Only
    ''' the last hop uses MoveCollection, so intStartIndex and destList take effect only there. Its
    ''' Integer result is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As KMV64.Device.UserAuth.CTrackInfoCollection, _
                               ByRef destList As KMV20.Device.UserAuth.CTrackInfoCollection, _
                               ByVal intStartIndex As Integer) As Integer

        Dim sourceListV23 As V23.Device.UserAuth.CTrackInfoCollection = _
          KM30toV23.UserAuth.CTrack.CreateCollection(KMV30.UserAuth.CTrack.CreateCollection(sourceList))
        Return KM23toV20.UserAuth.CTrack.MoveCollection(sourceListV23, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' Unlike the other item converters, dest is ByVal here. If the last hop replaces it, the
    ''' caller sees the new object only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As KMV64.Device.UserAuth.CTrackInfo, _
                                ByVal dest As KMV20.Device.UserAuth.CTrackInfo) _
                                As KMV20.Device.UserAuth.CTrackInfo

        Dim sourcev23 As v23.Device.UserAuth.CTrackInfo = _
            KM30toV23.UserAuth.CTrack.ConvertItem(KMV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)


        Return KM23toV20.UserAuth.CTrack.ConvertItem(sourcev23, dest)

    End Function

    ''' <summary>
    ''' Converts a tracking-setting parameter. Only the caller's dest is handed on, and only at the
    ''' final hop.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As KMV64.Device.UserAuth.Parameter.CTrackSetting, _
                                        ByRef dest As KMV20.Device.UserAuth.Parameter.CTrackSetting) _
                                        As KMV20.Device.UserAuth.Parameter.CTrackSetting

        Dim sourcev23 As v23.Device.UserAuth.Parameter.CTrackSetting = _
                    KM30toV23.UserAuth.CTrack.ConvertTrackSetting(KMV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

        Return KM23toV20.UserAuth.CTrack.ConvertTrackSetting(sourcev23, dest)


    End Function

    ''' <summary>
    ''' Type counters are routed through CTrack's converters here, while CUser.ConvertTypeCounter
    ''' routes the same V64 type through CUser's. The two may therefore give different results.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As KMV64.Device.UserAuth.Parameter.CTypeCounter, _
                                       ByRef dest As KMV20.Device.UserAuth.Parameter.CTypeCounter) _
                                       As KMV20.Device.UserAuth.Parameter.CTypeCounter


        Dim sourcev23 As v23.Device.UserAuth.Parameter.CTypeCounter = _
                    KM30toV23.UserAuth.CTrack.ConvertTypeCounter(KMV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
        Return KM23toV20.UserAuth.CTrack.ConvertTypeCounter(sourcev23, dest)

    End Function

    ''' <summary>
    ''' Size counter conversion follows the same pattern: the V30 and V23 hops create new objects,
    ''' and the caller's dest is filled only at the last hop.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As KMV64.Device.UserAuth.Parameter.CSizeCounter, _
                                       ByRef dest As KMV20.Device.UserAuth.Parameter.CSizeCounter) _
                                       As KMV20.Device.UserAuth.Parameter.CSizeCounter

        Dim sourcev23 As v23.Device.UserAuth.Parameter.CSizeCounter = _
                     KM30toV23.UserAuth.CTrack.ConvertSizeCounter(KMV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

        Return KM23toV20.UserAuth.CTrack.ConvertSizeCounter(sourcev23, dest)


    End Function

End Class


''' <summary>
''' User conversions. Every method that handles user records also takes an app option, and only the
''' V64-to-V30 hop uses it.
''' </summary>
Public Class CUser

    ''' <summary>
    ''' oAppOption shapes the first conversion. The V23 and V20 hops then work only on what that hop
    ''' produced.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As KMV64.Device.UserAuth.CUserInfoCollection, _
                                ByVal oAppOption As CAppOption) _
                                As KMV20.Device.UserAuth.CUserInfoCollection

        Dim sourceListV23 As V23.Device.UserAuth.CUserInfoCollection = _
            KM30toV23.UserAuth.CUser.CreateCollection(KMV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
        Return KM23toV20.UserAuth.CUser.CreateCollection(sourceListV23)


    End Function

    ''' <summary>
    ''' As in CTrack.MoveCollection, the full intermediate V23 collection is built first.
    ''' intStartIndex applies only when entries are moved into destList at the V20 hop.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As KMV64.Device.UserAuth.CUserInfoCollection, _
                                ByRef destList As KMV20.Device.UserAuth.CUserInfoCollection, _
                                ByVal intStartIndex As Integer, _
                                ByVal oAppOption As CAppOption) As Integer

        Dim sourceListV23 As V23.Device.UserAuth.CUserInfoCollection = _
            KM30toV23.UserAuth.CUser.CreateCollection(KMV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
        Return KM23toV20.UserAuth.CUser.MoveCollection(sourceListV23, destList, intStartIndex)


    End Function

    ''' <summary>
    ''' dest is ByVal, so the caller should take the returned object rather than rely on dest being
    ''' replaced.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As KMV64.Device.UserAuth.CUserInfo, _
                                ByVal dest As KMV20.Device.UserAuth.CUserInfo, _
                                ByVal oAppOption As CAppOption) _
                                As KMV20.Device.UserAuth.CUserInfo

        Dim sourcev23 As V23.Device.UserAuth.CUserInfo = _
                KM30toV23.UserAuth.CUser.ConvertItem(KMV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
        Return KM23toV20.UserAuth.CUser.ConvertItem(sourcev23, dest)


    End Function


    ''' <summary>
    ''' Converts authentication-user settings. The app option affects only the V64-to-V30 step, and
    ''' the caller's dest is filled only by the V23-to-V20 step.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As KMV64.Device.UserAuth.Parameter.CAuthUserSetting, _
                                   ByRef dest As KMV20.Device.UserAuth.Parameter.CAuthUserSetting, _
                                   ByVal oAppOption As CAppOption) _
                                   As KMV20.Device.UserAuth.Parameter.CAuthUserSetting

        Dim sourceV23 As V23.Device.UserAuth.Parameter.CAuthUserSetting = _
            KM30toV23.UserAuth.CUser.ConvertAuthUserSetting(KMV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing)
        Return KM23toV20.UserAuth.CUser.ConvertAuthUserSetting(sourceV23, dest)


    End Function

    ''' <summary>
    ''' Has the same signature as CTrack.ConvertTypeCounter but calls the CUser converters at every
    ''' hop. Use this one for user counters.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As KMV64.Device.UserAuth.Parameter.CTypeCounter, _
                                       ByRef dest As KMV20.Device.UserAuth.Parameter.CTypeCounter) _
                                       As KMV20.Device.UserAuth.Parameter.CTypeCounter

        Dim sourcev23 As v23.Device.UserAuth.Parameter.CTypeCounter = _
           KM30toV23.UserAuth.CUser.ConvertTypeCounter(KMV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)

        Return KM23toV20.UserAuth.CUser.ConvertTypeCounter(sourcev23, dest)

    End Function

    ''' <summary>
    ''' Size counter conversion for user data, routed through the CUser converters at each hop.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As KMV64.Device.UserAuth.Parameter.CSizeCounter, _
                                       ByRef dest As KMV20.Device.UserAuth.Parameter.CSizeCounter) _
                                       As KMV20.Device.UserAuth.Parameter.CSizeCounter


        Dim sourcev23 As v23.Device.UserAuth.Parameter.CSizeCounter = _
                                   KM30toV23.UserAuth.CUser.ConvertSizeCounter(KMV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
        Return KM23toV20.UserAuth.CUser.ConvertSizeCounter(sourcev23, dest)

    End Function

End Class

End Namespace
