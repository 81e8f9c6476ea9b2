' Converts user-authentication track and user data from the V2.3 data objects to the V5.4 ones by
' going through V3.0. Every method first calls the V23toV30 converter in the imported CV30
' library, then hands that V3.0 result to the matching V30toV54 method of this project and returns
' what it gives back. The classes keep no state, so each shared method call stands alone. The
' CUser methods pass CAppOption only to the second step, so the V2.3 to V3.0 step never sees
' application options. Collection methods convert the whole source list before any splitting.
Imports D20DO = DRADEVIO.bt.psa.v2.DataObject
Imports D20DOC = DRADEVIO.bt.psa.v2.DataObject.Collection
Imports D20DOE = DRADEVIO.bt.psa.v2.DataObject.Enum
Imports D23DO = DRADEVIO.bt.psa.v2.DataObjectV23
Imports D23DOE = DRADEVIO.bt.psa.v2.DataObjectV23.Enum
Imports D30DO = DRADEVIO.bt.psa.v3.DataObjectV30
Imports [DO] = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DOC = DRADEVIO.bt.psa.v4.DataObjectV54.Collection
Imports DOE = DRADEVIO.bt.psa.v4.DataObjectV54.Enum
Imports CV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V23toV54.UserAuth

    Public Class CTrack

        ''' <summary>CTrackInfoCollectionの作成</summary>
        Public Shared Function CreateCollection(ByVal sourceList As D23DO.Device.UserAuth.CTrackInfoCollection) As [DO].Device.UserAuth.CTrackInfoCollection
            ' The V3.0 collection is only an intermediate value: it is neither returned nor kept
            ' after the second step.
            Dim tmp30 = CV30.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return V30toV54.UserAuth.CTrack.CreateCollection(tmp30)
        End Function

        ''' <summary>CTrackInfoCollectionを分割する</summary>
        Public Shared Function MoveCollection(ByVal sourceList As D23DO.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As [DO].Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list is converted before the split, so intStartIndex is applied to
            ' positions in the V3.0 collection. Each call repeats the full V2.3 conversion even
            ' when only a tail is moved. The Integer result comes unchanged from the V30toV54
            ' step.
            Dim tmp30 = CV30.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return V30toV54.UserAuth.CTrack.MoveCollection(tmp30, destList, intStartIndex)
        End Function

        ''' <summary>CTrackInfoオブジェクトの変換</summary>
        Public Shared Function ConvertItem(ByVal source As D23DO.Device.UserAuth.CTrackInfo, ByVal dest As [DO].Device.UserAuth.CTrackInfo) As [DO].Device.UserAuth.CTrackInfo
            ' Nothing is passed as the V3.0 destination, so the caller's dest is used only in the
            ' second step. Because dest is ByVal here, a new object assigned to it downstream does
            ' not reach the caller's variable, so callers must use the return value.
            Dim tmp30 = CV30.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return V30toV54.UserAuth.CTrack.ConvertItem(tmp30, dest)
        End Function

        ''' <summary>CTrackSettingオブジェクトの変換</summary>
        Public Shared Function ConvertTrackSetting(ByVal source As D23DO.Device.UserAuth.Parameter.CTrackSetting, _
                                           ByRef dest As [DO].Device.UserAuth.Parameter.CTrackSetting) As [DO].Device.UserAuth.Parameter.CTrackSetting
            ' Same two-step pattern as ConvertItem, but dest is ByRef and is forwarded as is to
            ' the V30toV54 step.
            Dim tmp30 = CV30.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return V30toV54.UserAuth.CTrack.ConvertTrackSetting(tmp30, dest)
        End Function

        ''' <summary>CTypeCounterオブジェクトの変換</summary>
        Public Shared Function ConvertTypeCounter(ByVal source As D23DO.Device.UserAuth.Parameter.CTypeCounter, _
                                           ByRef dest As [DO].Device.UserAuth.Parameter.CTypeCounter) As [DO].Device.UserAuth.Parameter.CTypeCounter
            Dim tmp30 = CV30.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return V30toV54.UserAuth.CTrack.ConvertTypeCounter(tmp30, dest)
        End Function

        ''' <summary>CSizeCounterオブジェクトの変換</summary>
        Public Shared Function ConvertSizeCounter(ByVal source As D23DO.Device.UserAuth.Parameter.CSizeCounter, _
                                           ByRef dest As [DO].Device.UserAuth.Parameter.CSizeCounter) As [DO].Device.UserAuth.Parameter.CSizeCounter
            Dim tmp30 = CV30.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return V30toV54.UserAuth.CTrack.ConvertSizeCounter(tmp30, dest)
        End Function

    End Class

    Public Class CUser

        ''' <summary>CUserInfoCollectionの作成</summary>
        Public Shared Function CreateCollection(ByVal sourceList As D23DO.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As [DO].Device.UserAuth.CUserInfoCollection
            ' Both steps are nested in one expression here. Despite its name, tmp30 holds the
            ' final V5.4 collection returned by V30toV54, not an intermediate V3.0 one.
            Dim tmp30 = V30toV54.UserAuth.CUser.CreateCollection(CV30.V23toV30.UserAuth.CUser.CreateCollection(sourceList), oAppOption)
            Return tmp30
        End Function

        ''' <summary>CUserInfoCollectionを分割する</summary>
        Public Shared Function MoveCollection(ByVal sourceList As D23DO.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As [DO].Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) As Integer
            ' oAppOption is needed only by the V30toV54 step; the V2.3 conversion of the full list
            ' runs without it, and intStartIndex then counts positions in that V3.0 collection.
            Dim tmp30 = CV30.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return V30toV54.UserAuth.CUser.MoveCollection(tmp30, destList, intStartIndex, oAppOption)
        End Function

        ''' <summary>CUserInfoオブジェクトの変換</summary>
        Public Shared Function ConvertItem(ByVal source As D23DO.Device.UserAuth.CUserInfo, ByVal dest As [DO].Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) As [DO].Device.UserAuth.CUserInfo
            ' As in CTrack.ConvertItem, dest is ByVal, so rely on the returned object rather than
            ' the caller's variable.
            Dim tmp30 = CV30.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            Return V30toV54.UserAuth.CUser.ConvertItem(tmp30, dest, oAppOption)
        End Function

        ''' <summary>CAuthUserSettingオブジェクトの変換</summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As D23DO.Device.UserAuth.Parameter.CAuthUserSetting, _
                                           ByRef dest As [DO].Device.UserAuth.Parameter.CAuthUserSetting, _
                                           ByVal oAppOption As CAppOption) As [DO].Device.UserAuth.Parameter.CAuthUserSetting
            Dim tmp30 = CV30.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            Return V30toV54.UserAuth.CUser.ConvertAuthUserSetting(tmp30, dest, oAppOption)
        End Function

        ''' <summary>CTypeCounterオブジェクトの変換</summary>
        Public Shared Function ConvertTypeCounter(ByVal source As D23DO.Device.UserAuth.Parameter.CTypeCounter, _
                                           ByRef dest As [DO].Device.UserAuth.Parameter.CTypeCounter) As [DO].Device.UserAuth.Parameter.CTypeCounter
            ' The parameter types match CTrack.ConvertTypeCounter, yet this routes to the CUser
            ' converters in both steps, so the two classes can convert the same counter type
            ' differently.
            Dim tmp30 = CV30.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return V30toV54.UserAuth.CUser.ConvertTypeCounter(tmp30, dest)
        End Function

        ''' <summary>CSizeCounterオブジェクトの変換</summary>
        Public Shared Function ConvertSizeCounter(ByVal source As D23DO.Device.UserAuth.Parameter.CSizeCounter, _
                                           ByRef dest As [DO].Device.UserAuth.Parameter.CSizeCounter) As [DO].Device.UserAuth.Parameter.CSizeCounter
            Dim tmp30 = CV30.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return V30toV54.UserAuth.CUser.ConvertSizeCounter(tmp30, dest)
        End Function

    End Class

End Namespace
