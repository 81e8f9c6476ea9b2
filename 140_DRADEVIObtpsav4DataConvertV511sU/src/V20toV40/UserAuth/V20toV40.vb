' Upgrades user-authentication data objects from the v2 model to the V40 model by passing each
' object through three existing converters in a fixed chain: V20toV23, then V23toV30, then
' V30toV40. Every method has the same shape: each hop's output is the next hop's input, so the
' order cannot change, and the types of the two local intermediates fix which version each hop
' must produce. Only the final hop receives the caller's destination; the two earlier hops get
' Nothing as their destination. CAuthSetting, CTrack and CUser mirror the classes of the same
' names in the three underlying converter namespaces.
Namespace V20toV40.UserAuth

    ''' <summary>
    ''' Converts authentication settings and the Active Directory domain object, calling the
    ''' CAuthSetting class of each hop.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' The result is whatever the V30toV40 hop returns. Because dest is ByRef and passed
        ''' straight to that hop, the caller's variable is updated too if that hop reassigns it
        ''' through a ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

            ' The first hop lifts the v2 object to V23. It lives in the v2 DataConvertV23
            ' namespace, while the next two hops come from DataConvertV511s.
            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            ' Nothing is the destination here and in the previous hop, so the caller's dest goes
            ' only to the hop whose output type matches it.
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(sourceV23, Nothing)
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertItem(sourceV30, dest)

        End Function


        ''' <summary>
        ''' The argument is one CActiveDirectoryDomainInfo object. It passes through each hop's
        ''' ConvertList in the same order and with the same dest handling as ConvertItem.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(sourceV23, Nothing)
            ConvertList = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList(sourceV30, dest)

        End Function

    End Class


    ''' <summary>
    ''' Converts track information: whole collections, single CTrackInfo records, and the
    ''' CTrackSetting, CTypeCounter and CSizeCounter parameter objects.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Each hop's CreateCollection takes the previous hop's collection, and the one from the
        ''' last hop is returned. No destination is involved at any step.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) _
                                   As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection

            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = Nothing

            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceV23)
            CreateCollection = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CTrack.CreateCollection(sourceV30)

        End Function


        ''' <summary>
        ''' Moves into an existing V40 collection instead of returning one. destList and
        ''' intStartIndex go only to the last hop, and the Integer that hop returns is passed back
        ''' unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) _
                                              As Integer


            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = Nothing

            ' The first two hops call CreateCollection, not MoveCollection, so complete V23 and
            ' V30 collections are built before anything is placed into destList.
            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceV23)
            MoveCollection = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CTrack.MoveCollection(sourceV30, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' Here dest is ByVal. If a hop replaces the object it receives, the caller's variable
        ''' keeps its old reference, so callers must use the returned value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo

            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = Nothing
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = Nothing

            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(sourceV23, Nothing)
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertItem(sourceV30, dest)

        End Function


        ''' <summary>
        ''' Converts the CTrackSetting parameter object through each hop's
        ''' CTrack.ConvertTrackSetting; the caller's dest reaches only the V30toV40 hop.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) _
                                                   As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting

            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(sourceV23, Nothing)
            ConvertTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTrackSetting(sourceV30, dest)

        End Function


        ''' <summary>
        ''' These counter conversions route through CTrack in every hop. The same-typed methods on
        ''' CUser route through CUser instead, so the class the caller picks decides the path, not
        ''' the parameter types.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(sourceV23, Nothing)
            ConvertTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTypeCounter(sourceV30, dest)

        End Function


        ''' <summary>
        ''' Same chain for CSizeCounter; the V40 result comes from the V30toV40
        ''' CTrack.ConvertSizeCounter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(sourceV23, Nothing)
            ConvertSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertSizeCounter(sourceV30, dest)

        End Function

    End Class


    ''' <summary>
    ''' Converts user information: collections, single CUserInfo records, and the CAuthUserSetting,
    ''' CTypeCounter and CSizeCounter parameters, each via the CUser class of every hop.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' The three CreateCollection calls run in version order. An empty or Nothing input is
        ''' handled however those hops handle it, because this method adds no check of its own.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) _
                                   As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection

            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = Nothing

            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceV23)
            CreateCollection = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CUser.CreateCollection(sourceV30)

        End Function


        ''' <summary>
        ''' As in CTrack.MoveCollection, only the last hop writes into destList from intStartIndex.
        ''' The first two hops build complete intermediate collections.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) _
                                              As Integer


            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = Nothing

            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceV23)
            ' The returned Integer is exactly the V30toV40 hop's result.
            MoveCollection = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CUser.MoveCollection(sourceV30, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' dest is ByVal here, unlike the ByRef dest of the parameter converters below, so only the
        ''' return value reliably carries a replaced object back to the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo

            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = Nothing
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = Nothing

            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(sourceV23, Nothing)
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CUser.ConvertItem(sourceV30, dest)

        End Function


        ''' <summary>
        ''' Converts the per-user CAuthUserSetting. The V23 and V30 intermediates are locals and go
        ''' out of scope once the V40 object is returned.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                      As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting

            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(sourceV23, Nothing)
            ConvertAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CUser.ConvertAuthUserSetting(sourceV30, dest)

        End Function


        ''' <summary>
        ''' User-side counterpart of CTrack.ConvertTypeCounter: it takes the same v2 and V40 types,
        ''' but every hop is called on CUser.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(sourceV23, Nothing)
            ConvertTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CUser.ConvertTypeCounter(sourceV30, dest)

        End Function


        ''' <summary>
        ''' User-side counterpart of CTrack.ConvertSizeCounter, routed through CUser in every hop.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            sourceV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(sourceV23, Nothing)
            ConvertSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CUser.ConvertSizeCounter(sourceV30, dest)

        End Function

    End Class

End Namespace
