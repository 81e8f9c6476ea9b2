' Converts user-authentication track and user data from the V23 object model to the V53 model by
' chaining two converters. Each method first turns its V23 input into the matching V30 object with
' the V23toV30 converter. It then hands that V30 object to the V30toV53 converter and returns what
' that produces. No state is kept between calls, and the V30 intermediate exists only inside one
' call. CTrack covers track collections, single tracks, track settings and counters. CUser covers
' the same shapes for users and forwards a CAppOption to the second stage where that stage accepts
' one. The stages run in this order because the second converter takes only V30 input.
Namespace V23toV53.UserAuth

#Region "Track"
    ''' <summary>
    ''' Shared, stateless methods for track data. Every method here has the same two-stage shape, so
    ''' the field mapping itself lives in the V23toV30 and V30toV53 CTrack converters that these
    ''' methods call.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Builds a new V53 collection from a V23 collection. The whole source list is first
        ''' converted into a V30 collection, and that intermediate is then converted in one call.
        ''' The result therefore holds whatever the V30toV53 CreateCollection puts in it, and
        ''' sourceList is not written here.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection _
                                                ) As bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim obj2 As bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' The V30 collection from the step above is the only link between the stages; nothing
            ' else from sourceList reaches the V30toV53 converter.
            obj2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(obj1)
            Return obj2
        End Function

        ''' <summary>
        ''' Converts sourceList and places the results into an existing V53 list starting at
        ''' intStartIndex, returning the count that the V30toV53 MoveCollection reports. destList is
        ''' ByRef and is passed straight through to the second stage. The V23 list is still
        ''' converted in full to a V30 collection first; only the second stage uses the start index.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                               ByRef destList As bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                               ByVal intStartIndex As Integer _
                                                ) As Integer
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim intLoopCnt As Integer
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' intLoopCnt is returned unchanged, so its meaning is whatever the V30toV53
            ' MoveCollection defines.
            intLoopCnt = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection(obj1, destList, intStartIndex)
            Return intLoopCnt
        End Function

        ''' <summary>
        ''' Converts one track. dest is ByVal here, unlike the setting and counter methods below, so
        ''' if the second stage swaps in a different object, the caller sees it only through the
        ''' return value. Callers should use the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                            ByVal dest As bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo _
                                            ) As bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
            ' obj1 starts as Nothing and is given to the first stage as its destination. The V30
            ' track that feeds the second stage is that stage's return value, not the Nothing
            ' passed in.
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = Nothing
            Dim obj2 As bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, obj1)
            obj2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(obj1, dest)
            Return obj2
        End Function

        ''' <summary>
        ''' Converts a track setting through V30. source reaches the first stage through obj, and
        ''' the caller's ByRef dest goes to the V30toV53 stage together with the V30 result.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting _
                                                   ) As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            Dim obj As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = source
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim obj2 As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(obj, obj1)
            obj2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting(obj1, dest)
            Return obj2
        End Function

        ''' <summary>
        ''' Same two-stage pattern for the type counter. Both stages here use the CTrack converters,
        ''' while CUser below has its own ConvertTypeCounter for the same parameter types.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Dim obj As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim obj2 As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(obj, obj1)
            obj2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter(obj1, dest)
            Return obj2
        End Function

        ''' <summary>
        ''' Size-counter counterpart of ConvertTypeCounter above, again routed through the CTrack
        ''' converters of both stages.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
                                                  ) As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim obj As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim obj2 As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(obj, obj1)
            obj2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter(obj1, dest)
            Return obj2
        End Function

    End Class
#End Region

#Region "User"
    ''' <summary>
    ''' User counterpart of CTrack with the same two-stage flow. The extra CAppOption argument is
    ''' never passed to the V23toV30 step; it goes only to the V30toV53 step, so application options
    ''' can affect only the second conversion.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Builds a new V53 user collection. sourceList is converted to V30 without options, then
        ''' oAppOption goes with the V30 collection into the V30toV53 CreateCollection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                ) As bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim obj2 As bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            obj2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(obj1, oAppOption)
            Return obj2
        End Function

        ''' <summary>
        ''' Fills the caller's V53 user list from intStartIndex onward and returns the second
        ''' stage's count. Like CTrack.MoveCollection, it converts the whole V23 list to V30 before
        ''' any placement, and destList is passed through ByRef.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                               ByRef destList As bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                               ByVal intStartIndex As Integer, _
                                               ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                ) As Integer
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim intLoopCnt As Integer
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            intLoopCnt = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(obj1, destList, intStartIndex, oAppOption)
            Return intLoopCnt
        End Function

        ''' <summary>
        ''' Converts one user. dest is ByVal, so the caller gets any replacement object only through
        ''' the return value, and oAppOption is used in the second stage only.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                            ByVal dest As bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, _
                                            ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                            ) As bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = Nothing
            Dim obj2 As bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            ' As in CTrack.ConvertItem, the first stage gets Nothing as its destination, and its
            ' return value becomes the V30 user passed onward.
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, obj1)
            obj2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(obj1, dest, oAppOption)
            Return obj2
        End Function

        ''' <summary>
        ''' Converts the authentication user setting with the caller's ByRef dest. It is the only
        ''' parameter converter in CUser that forwards oAppOption to the V30toV53 stage.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                      ) As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            Dim obj As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim obj2 As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(obj, obj1)
            obj2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(obj1, dest, oAppOption)
            Return obj2
        End Function

        ''' <summary>
        ''' The user counter conversions take no CAppOption, so none reaches either stage. Both
        ''' stages use the CUser converters rather than the CTrack ones.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Dim obj As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim obj2 As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(obj, obj1)
            obj2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(obj1, dest)
            Return obj2
        End Function

        ''' <summary>
        ''' Size counterpart of ConvertTypeCounter above, with the same two CUser stages and no
        ''' options.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
                                                  ) As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim obj As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim obj2 As bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(obj, obj1)
            obj2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(obj1, dest)
            Return obj2
        End Function

    End Class
#End Region

End Namespace
