' Converts V4.22 user-authentication objects (auth settings, domain info, track and user
' collections, items, settings and counters) down to the V2.0 model without mapping any fields
' itself. Each method chains three existing converters: V4.22→V3.0 and V3.0→V2.3 from the v4
' DataConvertV422 UnityToUnity namespace, then V2.3→V2.0 from the v2 DataConvertV23 namespace. The
' V3.0 and V2.3 objects are locals that live only for one call, and only the last stage sees the
' caller's dest or destList. No state is shared between calls, so the methods need no particular
' order.
Namespace V422toV20.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is handed only to the final V2.3→V2.0 step, and that step's return value becomes
        ''' this method's result; the earlier stages never see it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            Dim objv23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
            Dim objv202 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            ' objv202 is passed as an empty V3.0 target, so this step is given no existing object
            ' to fill and its return value is what carries forward as objv30.
            Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CAuthSetting.ConvertItem([source], objv202)
            Dim objv23_2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            ' Same arrangement for the V3.0→V2.3 step: objv23_2 goes in as Nothing and the
            ' returned V2.3 object is what the last stage converts.
            objv23 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(objv30, objv23_2)
            ConvertItem = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(objv23, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objv23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The calls nest, so the V4.22→V3.0 ConvertList runs first and its result feeds the
            ' V3.0→V2.3 ConvertList directly without a named temporary.
            objv23 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CAuthSetting.ConvertList(source))
            ConvertList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(objv23)
        End Function
    End Class
    Public Class CTrack
        ''' <summary>
        ''' Each stage converts the whole collection with its own CreateCollection, and the V2.0
        ''' collection returned by the last stage is returned as is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Dim objv23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            objv23 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CTrack.CreateCollection(sourceList))
            CreateCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(objv23)
        End Function

        ''' <summary>
        ''' The first two stages build complete intermediate collections with CreateCollection, with
        ''' no intermediate move; only the V2.3→V2.0 step moves items into the caller's destList
        ''' from intStartIndex, and its Integer result is passed back unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim objv23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            objv23 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CTrack.CreateCollection(sourceList))
            MoveCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(objv23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here, unlike the setting and counter converters, so the caller's variable
        ''' is never reassigned by this call and the result must be taken from the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
            Dim objv23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
            ' Both intermediate stages receive a literal Nothing as their target, so each returned
            ' object is what moves on to the next stage.
            objv23 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CTrack.ConvertItem([source], Nothing), Nothing)
            ConvertItem = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(objv23, dest)
        End Function

        ''' <summary>
        ''' Track settings follow the same three-stage path as CAuthSetting.ConvertItem: empty V3.0
        ''' and V2.3 targets, with the caller's dest reaching only the V2.3→V2.0 step.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Dim objv23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Dim objv202 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' objv202 here is a V3.0 track-setting target left as Nothing, so the V4.22→V3.0 track
            ' converter's return value is the object that moves on.
            Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CTrack.ConvertTrackSetting([source], objv202)
            Dim objv23_2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            objv23 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(objv30, objv23_2)
            ConvertTrackSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(objv23, dest)
        End Function

        ''' <summary>
        ''' Routed through the CTrack converters at every stage; CUser.ConvertTypeCounter takes the
        ''' same V4.22 type but goes through the CUser converters, so which class a caller uses
        ''' decides which conversion code runs.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim objv23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim objv202 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CTrack.ConvertTypeCounter([source], objv202)
            Dim objv23_2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            objv23 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(objv30, objv23_2)
            ConvertTypeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(objv23, dest)
        End Function

        ''' <summary>
        ''' Like ConvertTypeCounter above, the size counter goes through the CTrack converters at
        ''' all three stages, with only the last stage receiving dest.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim objv23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim objv202 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CTrack.ConvertSizeCounter([source], objv202)
            Dim objv23_2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            objv23 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(objv30, objv23_2)
            ConvertSizeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(objv23, dest)
        End Function


    End Class

    Public Class CUser

        ''' <summary>
        ''' User-info collections take the same nested path as CTrack.CreateCollection: each stage
        ''' converts the whole collection and the last stage's V2.0 collection is the result.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
            Dim objv23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            objv23 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CUser.CreateCollection(sourceList))
            CreateCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(objv23)
        End Function

        ''' <summary>
        ''' The source is turned into a full V2.3 collection first; only the V2.3→V2.0
        ''' MoveCollection writes into destList from intStartIndex, and its Integer result is
        ''' returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim objv23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            objv23 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CUser.CreateCollection(sourceList))
            MoveCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(objv23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' As in CTrack.ConvertItem, dest is ByVal, so the caller's variable is not reassigned
        ''' here; use the returned V2.0 user info.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
            Dim objv23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
            ' Both inner stages get Nothing as their target; the V4.22→V3.0 call runs first
            ' because it is the argument of the V3.0→V2.3 call.
            objv23 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CUser.ConvertItem([source], Nothing), Nothing)
            ConvertItem = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(objv23, dest)
        End Function
        ''' <summary>
        ''' Auth user settings use the three-stage path with empty intermediate targets; the
        ''' caller's dest is passed only to the V2.3→V2.0 CUser converter.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objv23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objv202 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CUser.ConvertAuthUserSetting([source], objv202)
            Dim objv23_2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            objv23 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(objv30, objv23_2)
            ConvertAuthUserSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(objv23, dest)
        End Function

        ''' <summary>
        ''' Same V4.22 counter type as CTrack.ConvertTypeCounter, but every stage here calls the
        ''' CUser converters.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim objv23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim objv202 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CUser.ConvertTypeCounter([source], objv202)
            Dim objv23_2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            objv23 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(objv30, objv23_2)
            ConvertTypeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(objv23, dest)
        End Function

        ''' <summary>
        ''' Same V4.22 size-counter type as CTrack.ConvertSizeCounter, but routed through the CUser
        ''' converters at each stage, with dest reaching only the last one.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim objv23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim objv202 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CUser.ConvertSizeCounter([source], objv202)
            Dim objv23_2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            objv23 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(objv30, objv23_2)
            ConvertSizeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(objv23, dest)
        End Function
    End Class
End Namespace
