' Converts V60 user-authentication data objects into the V20 shapes by chaining three converters:
' V60→V30, then V30→V23, then the V23→V20 converter from DataConvertV23. Each of the three classes
' calls the stage classes of the same name. Each method nests the first two stage calls inline and
' passes their V23 result to the last stage. The intermediate stages always receive Nothing as
' their destination, so only the final stage sees the caller's dest or destList. IsNeedTrack and
' oAppOption are passed only to the V60→V30 stage.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV60

Namespace V60toV20.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Only the final V23→V20 call receives dest; the two earlier stages are given Nothing as
        ''' destination, so the prior contents of dest matter only to that last stage.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObject.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DataObject.Device.UserAuth.CAuthSetting

            ' V60 → V30 → V23 の順に変換
            Dim target As DataObjectV23.Device.UserAuth.CAuthSetting = V30toV23.UserAuth.CAuthSetting.ConvertItem(V60toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing)

            ' The result is whatever the V23→V20 stage returns for dest, so callers should read
            ' the return value rather than assume dest was filled in place.
            ConvertItem = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(target, dest)

        End Function

        ''' <summary>
        ''' Despite the name, this converts one Active Directory domain-info object, not a
        ''' collection, by chaining the ConvertList methods of each stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim target As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(V60toV30.UserAuth.CAuthSetting.ConvertList(source))

            ConvertList = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(target)

        End Function

    End Class

    ''' <summary>
    ''' The type and size counter methods here route through the CTrack stage converters. CUser has
    ''' its own methods for the same V60 types, which route through the CUser stage converters
    ''' instead.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Each stage returns a complete collection, so the list is built once per version before
        ''' the V20 collection is returned.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV60.Device.UserAuth.CTrackInfoCollection) As DataObject.Device.UserAuth.CTrackInfoCollection

            Dim target As DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V60toV30.UserAuth.CTrack.CreateCollection(sourceList))

            CreateCollection = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(target)

        End Function

        ''' <summary>
        ''' The first two steps use CreateCollection, not a Move variant, and produce a standalone
        ''' V23 collection. Only the final stage moves it into destList starting at intStartIndex,
        ''' and the Integer it returns is passed back unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV60.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim target As DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V60toV30.UserAuth.CTrack.CreateCollection(sourceList))

            MoveCollection = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(target, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Unlike the other item converters, dest is ByVal here. A new object assigned to it by the
        ''' final stage cannot reach the caller's variable, so the converted item must be taken from
        ''' the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObject.Device.UserAuth.CTrackInfo) As DataObject.Device.UserAuth.CTrackInfo

            Dim target As DataObjectV23.Device.UserAuth.CTrackInfo = V30toV23.UserAuth.CTrack.ConvertItem(V60toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

            ConvertItem = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(target, dest)

        End Function

        ''' <summary>
        ''' Same three-stage chain as ConvertItem, applied to the track-setting parameter block; the
        ''' ByRef dest reaches only the V23→V20 call.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting) As DataObject.Device.UserAuth.Parameter.CTrackSetting

            Dim target As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = V30toV23.UserAuth.CTrack.ConvertTrackSetting(V60toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

            ConvertTrackSetting = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(target, dest)

        End Function

        ''' <summary>
        ''' Type-counter conversion through the CTrack stage chain; the CUser class has a separate
        ''' version that goes through the CUser stages.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter

            Dim target As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CTrack.ConvertTypeCounter(V60toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)

            ConvertTypeCounter = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(target, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim target As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CTrack.ConvertSizeCounter(V60toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

            ConvertSizeCounter = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(target, dest)

        End Function

    End Class


    ''' <summary>
    ''' Each method that takes oAppOption forwards it into the V60→V30 step only; the later stages
    ''' never receive it.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Only the innermost call gets oAppOption; the V30→V23 and V23→V20 collection steps each
        ''' take just the previous collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV60.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.CUserInfoCollection

            Dim target As DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V60toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

            CreateCollection = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(target)

        End Function

        ''' <summary>
        ''' As in CTrack.MoveCollection, the V60 list is first turned into a complete V23 collection
        ''' through CreateCollection. The final stage then inserts it into destList from
        ''' intStartIndex, and its Integer result is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV60.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim target As DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V60toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

            MoveCollection = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(target, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is ByVal, so the caller must take the converted user from the return value;
        ''' oAppOption is used only by the first stage.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObject.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.CUserInfo

            Dim target As DataObjectV23.Device.UserAuth.CUserInfo = V30toV23.UserAuth.CUser.ConvertItem(V60toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)

            ConvertItem = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(target, dest)

        End Function

        ''' <summary>
        ''' The ByRef dest goes only to the final stage and oAppOption only to the first.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            Dim target As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V60toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing)

            ConvertAuthUserSetting = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(target, dest)

        End Function

        ''' <summary>
        ''' User counters go through the CUser stage classes, not CTrack, even though the V60 and
        ''' V20 types are the same as in CTrack.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter

            Dim target As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CUser.ConvertTypeCounter(V60toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)

            ConvertTypeCounter = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(target, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim target As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CUser.ConvertSizeCounter(V60toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)

            ConvertSizeCounter = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(target, dest)

        End Function

    End Class

End Namespace
